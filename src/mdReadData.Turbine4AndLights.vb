' Fills the shared main-form grid with readings for the fourth turbine engine and for the aircraft
' lights. readTurbine4 adds no rows: it only writes column 4 of rows that already exist, and it
' returns early unless the engine type is 1, at least four engines exist and the unit combos are
' chosen. readLights builds its 15 labelled rows once, tracked by the module-level pageLoad value
' 7. On every call it fills column 1 when the angles combo has a selection, or paints that combo
' red otherwise. In both routines the row index i selects the field, so the module-level counts
' nTurbineItems and nLightsItems must fit the indexes handled.
Option Strict Off
Option Explicit On

Imports System.Math

Partial Module mdReadData

    ''' <summary>
    ''' Each pass of the loop matches exactly one index block. That block reads one field of
    ''' turbine, converts it according to the unit combo where one applies, and formats it into
    ''' column 4. Row order is therefore fixed by the index numbers below.
    ''' </summary>
    Public Sub readTurbine4(ByVal turbine As mdStruct.Engine4_Turbine_Data)
        Dim tempF As Double = 0.0
        Dim i As Integer = 0
        Dim tempS As String = vbNullString

        ' Or evaluates both sides, and the test is a simple guard. Nothing is written unless
        ' eng_type is 1 and noEngines is 4 or more, so aircraft with fewer engines leave column 4
        ' untouched.
        If (eng_type <> 1 Or noEngines < 4) Then
            Exit Sub
        End If
        ' Pressure, temperature and quantity units must all be chosen before any value is written.
        ' The thrust combo is not checked here, so an empty thrust choice just leaves thrust in
        ' pounds at index 16.
        If frmMain.cboTurbPressure.Text = vbNullString Or
           frmMain.cboTurbTemp.Text = vbNullString Or
           frmMain.cboTurbQty.Text = vbNullString Then
            Exit Sub
        End If
        ' Indexes 0 to 32 are handled. If nTurbineItems is larger, the extra rows get nothing; if
        ' it is smaller, the later fields are never shown.
        For i = 0 To nTurbineItems - 1
            If i = 0 Then
                tempF = turbine.turb_anti_ice
                ' Flags are compared by their string form. A Double of 0 prints as "0", so any
                ' other value, such as 1 or 0.5, shows "on".
                If tempF.ToString = "0" Then tempS = "off" Else tempS = "on"
                frmMain.dgData(4, i).Value = tempS
            End If
            If i = 1 Then
                tempF = turbine.turb_master_alternator
                If tempF.ToString = "0" Then tempS = "off" Else tempS = "on"
                frmMain.dgData(4, i).Value = tempS
            End If
            If i = 2 Then
                tempF = turbine.turb_afterburner
                If tempF.ToString = "0" Then tempS = "false" Else tempS = "true"
                frmMain.dgData(4, i).Value = tempS
            End If
            If i = 3 Then
                tempF = turbine.turb_afterburner_percent_active
                ' "##0.00" keeps at least one integer digit and two decimals, so 0.5 shows as
                ' "0.50" and 1234.567 as "1234.57".
                frmMain.dgData(4, i).Value = tempF.ToString("##0.00")
            End If
            If i = 4 Then
                tempF = turbine.turb_afterburner_stage_active
                ' The default ToString is used here, so a fractional stage value shows all of its
                ' digits.
                frmMain.dgData(4, i).Value = tempF.ToString
            End If
            If i = 5 Then
                tempF = turbine.turb_bleed_air
                ' Bleed air is taken as psi and converted only when Psf is chosen. Hydraulic
                ' pressure at index 11 is handled the other way round: it is taken as psf and
                ' converted when Psi is chosen.
                If frmMain.cboTurbPressure.Text = "Psf" Then tempF = PSI_to_PSF(tempF)
                frmMain.dgData(4, i).Value = tempF.ToString("##0.0")
            End If
            If i = 6 Then
                tempF = turbine.turb_combustion
                If tempF.ToString = "0" Then tempS = "false" Else tempS = "true"
                frmMain.dgData(4, i).Value = tempS
            End If
            If i = 7 Then
                tempF = turbine.turb_egt
                ' EGT is taken as Rankine and converted for Celsius or Fahrenheit. Any other
                ' selection shows the raw value.
                If frmMain.cboTurbTemp.Text = "Celsius" Then
                    tempF = R_to_C(tempF)
                ElseIf frmMain.cboTurbTemp.Text = "Fahrenheit" Then
                    tempF = R_to_F(tempF)
                End If
                frmMain.dgData(4, i).Value = tempF.ToString("##0.0")
            End If
            If i = 8 Then
                tempF = turbine.turb_epr
                frmMain.dgData(4, i).Value = tempF.ToString("##0.000")
            End If
            If i = 9 Then
                tempF = turbine.turb_generator_active
                If tempF.ToString = "0" Then tempS = "false" Else tempS = "true"
                frmMain.dgData(4, i).Value = tempS
            End If
            If i = 10 Then
                tempF = turbine.turb_generator_switch
                If tempF.ToString = "0" Then tempS = "off" Else tempS = "on"
                frmMain.dgData(4, i).Value = tempS
            End If
            If i = 11 Then
                tempF = turbine.turb_hydraulic_pressure
                ' The same combo drives both pressure rows, but here the stored value is psf, so
                ' converting to Psi makes the two rows show the same unit.
                If frmMain.cboTurbPressure.Text = "Psi" Then tempF = PSF_to_PSI(tempF)
                frmMain.dgData(4, i).Value = tempF.ToString("##0.00")
            End If
            If i = 12 Then
                tempF = turbine.turb_hydraulic_qty
                frmMain.dgData(4, i).Value = tempF.ToString("##0.00")
            End If
            If i = 13 Then
                tempF = turbine.turb_ignition_switch
                ' The switch has three positions: 0 is off, 1 is on and 2 is auto. A value outside
                ' these three leaves tempS as it was, so the cell gets whatever text the last
                ' assignment left.
                If tempF.ToString = "0" Then tempS = "off"
                If tempF.ToString = "1" Then tempS = "on"
                If tempF.ToString = "2" Then tempS = "auto"
                frmMain.dgData(4, i).Value = tempS
            End If
            If i = 14 Then
                tempF = turbine.turb_ignition_on
                If tempF.ToString = "0" Then tempS = "off" Else tempS = "on"
                frmMain.dgData(4, i).Value = tempS
            End If
            If i = 15 Then
                tempF = turbine.turb_itt
                ' ITT is taken as Celsius, unlike EGT, and only Fahrenheit converts it. A Celsius
                ' selection or any other shows the stored number.
                If frmMain.cboTurbTemp.Text = "Fahrenheit" Then tempF = C_to_F(tempF)
                frmMain.dgData(4, i).Value = tempF.ToString("##0.00")
            End If
            If i = 16 Then
                tempF = turbine.turb_jet_thrust
                ' Thrust is taken as pounds and converted only when Kilograms is chosen. Any other
                ' selection, including an empty one, shows pounds.
                If frmMain.cboTurbThrust.Text = "Kilograms" Then tempF = LB_to_KG(tempF)
                frmMain.dgData(4, i).Value = tempF.ToString("##0.00")
            End If
            If i = 17 Then
                tempF = turbine.turb_n1
                frmMain.dgData(4, i).Value = tempF.ToString("##0.00")
            End If
            If i = 18 Then
                tempF = turbine.turb_n1_corrected
                frmMain.dgData(4, i).Value = tempF.ToString("##0.00")
            End If
            If i = 19 Then
                tempF = turbine.turb_n2
                frmMain.dgData(4, i).Value = tempF.ToString("##0.00")
            End If
            If i = 20 Then
                tempF = turbine.turb_n2_corrected
                frmMain.dgData(4, i).Value = tempF.ToString("##0.00")
            End If
            If i = 21 Then
                tempF = turbine.turb_master_starter_switch
                If tempF.ToString = "0" Then tempS = "off" Else tempS = "on"
                frmMain.dgData(4, i).Value = tempS
            End If
            If i = 22 Then
                tempF = turbine.turb_max_torque
                frmMain.dgData(4, i).Value = tempF.ToString("##0.00")
            End If
            If i = 23 Then
                tempF = turbine.turb_primary_nozzle
                frmMain.dgData(4, i).Value = tempF.ToString("##0.00")
            End If
            If i = 24 Then
                tempF = turbine.turb_reverse_nozzle
                frmMain.dgData(4, i).Value = tempF.ToString("##0.00")
            End If
            If i = 25 Then
                tempF = turbine.turb_rpm
                frmMain.dgData(4, i).Value = tempF.ToString("##0.00")
            End If
            If i = 26 Then
                tempF = turbine.turb_max_rpm
                frmMain.dgData(4, i).Value = tempF.ToString("##0.00")
            End If
            If i = 27 Then
                tempF = turbine.turb_rpm_max_reached
                frmMain.dgData(4, i).Value = tempF.ToString("##0.00")
            End If
            If i = 28 Then
                tempF = turbine.turb_starter
                frmMain.dgData(4, i).Value = tempF.ToString("##0.00")
            End If
            If i = 29 Then
                tempF = turbine.turb_starter_active
                If tempF.ToString = "0" Then tempS = "false" Else tempS = "true"
                frmMain.dgData(4, i).Value = tempS
            End If
            If i = 30 Then
                tempF = turbine.turb_throttle_lever
                frmMain.dgData(4, i).Value = tempF.ToString("##0.00")
            End If
            If i = 31 Then
                tempF = turbine.turb_vibration
                frmMain.dgData(4, i).Value = tempF.ToString("##0.00")
            End If
            If i = 32 Then
                tempF = turbine.turb_gen_vibration
                frmMain.dgData(4, i).Value = tempF.ToString("##0.00")
            End If
        Next i
    End Sub

    ''' <summary>
    ''' Builds the lights layout on first use, then on each call writes one state or angle per row
    ''' into column 1. The row order follows the index numbers used both when labelling and when
    ''' filling.
    ''' </summary>
    Public Sub readLights(ByVal lights As mdStruct.Lights_Data)
        Dim i As Integer = 0
        Dim tempF As Double = 0.0
        Dim tempS As String = vbNullString

        ' Headers are turned on at every call, not only when the layout is built, so they stay
        ' visible whatever page was shown before.
        frmMain.dgData.ColumnHeadersVisible = True

        ' pageLoad marks which layout the grid currently holds. A value of 7 means the light rows
        ' already exist, so later calls skip building and do not add the 15 rows again. Any other
        ' value triggers a rebuild.
        If pageLoad <> 7 Then
            pageLoad = 7
            frmMain.dgData.Columns("clData2").Visible = False
            frmMain.dgData.Columns("clData3").Visible = False
            frmMain.dgData.Columns("clData4").Visible = False

            For i = 0 To nLightsItems - 1
                ' Row 0 is used as a template for each new row, so the grid must already hold at
                ' least one row. Each clone gets its label in cell 0 and is then appended.
                Dim row1 As DataGridViewRow = frmMain.dgData.Rows(0).Clone()
                If i = 0 Then row1.Cells(0).Value = "Beacon"
                If i = 1 Then row1.Cells(0).Value = "Brake light"
                If i = 2 Then row1.Cells(0).Value = "Cabin"
                If i = 3 Then row1.Cells(0).Value = "General"
                If i = 4 Then row1.Cells(0).Value = "Headlight"
                If i = 5 Then row1.Cells(0).Value = "Landing"
                If i = 6 Then row1.Cells(0).Value = "Landing (Heading)"
                If i = 7 Then row1.Cells(0).Value = "Landing (Pitch)"
                If i = 8 Then row1.Cells(0).Value = "Logo"
                If i = 9 Then row1.Cells(0).Value = "Nav"
                If i = 10 Then row1.Cells(0).Value = "Panel"
                If i = 11 Then row1.Cells(0).Value = "Recognition"
                If i = 12 Then row1.Cells(0).Value = "Strobe"
                If i = 13 Then row1.Cells(0).Value = "Taxi"
                If i = 14 Then row1.Cells(0).Value = "Wing"
                frmMain.dgData.Rows.Add(row1)
            Next i
            ' Only clData1 stays visible alongside column 0. The header texts are set by column
            ' position, so columns 0 and 1 must be the label and state columns.
            frmMain.dgData.Columns("clData1").Visible = True
            frmMain.dgData.Columns(0).HeaderText = "Light"
            frmMain.dgData.Columns(1).HeaderText = "State"
        End If
        ' Every value, not only the two angles, waits on a selection in the angles combo. With
        ' none chosen, the combo turns red and the rows keep whatever they last showed.
        If frmMain.cboLightsAngles.Text <> vbNullString Then
            frmMain.cboLightsAngles.BackColor = Color.White
            frmMain.cboLightsAngles.ForeColor = Color.MediumBlue
            For i = 0 To nLightsItems - 1
                If i = 0 Then
                    tempF = lights.beacon
                    ' Light flags count as on only when they are exactly 1. Any other value, such
                    ' as 2 or 0.5, shows "off", which is unlike the nonzero test used for the
                    ' turbine flags.
                    If tempF = 1 Then tempS = "on" Else tempS = "off"
                    frmMain.dgData(1, i).Value = tempS
                End If
                If i = 1 Then
                    tempF = lights.brake
                    If tempF = 1 Then tempS = "on" Else tempS = "off"
                    frmMain.dgData(1, i).Value = tempS
                End If
                If i = 2 Then
                    tempF = lights.cabin
                    If tempF = 1 Then tempS = "on" Else tempS = "off"
                    frmMain.dgData(1, i).Value = tempS
                End If
                If i = 3 Then
                    tempF = lights.general
                    If tempF = 1 Then tempS = "on" Else tempS = "off"
                    frmMain.dgData(1, i).Value = tempS
                End If
                If i = 4 Then
                    tempF = lights.headlight
                    If tempF = 1 Then tempS = "on" Else tempS = "off"
                    frmMain.dgData(1, i).Value = tempS
                End If
                If i = 5 Then
                    tempF = lights.landing
                    If tempF = 1 Then tempS = "on" Else tempS = "off"
                    frmMain.dgData(1, i).Value = tempS
                End If
                If i = 6 Then
                    tempF = lights.hdg
                    ' "##00.0" keeps at least two integer digits and one decimal, so 5.2 shows as
                    ' "05.2" and -3.2 as "-03.2". No unit conversion is applied, whatever the
                    ' angles combo shows.
                    frmMain.dgData(1, i).Value = tempF.ToString("##00.0")
                End If
                If i = 7 Then
                    tempF = lights.pitch
                    frmMain.dgData(1, i).Value = tempF.ToString("##00.0")
                End If
                If i = 8 Then
                    tempF = lights.logo
                    If tempF = 1 Then tempS = "on" Else tempS = "off"
                    frmMain.dgData(1, i).Value = tempS
                End If
                If i = 9 Then
                    tempF = lights.nav
                    If tempF = 1 Then tempS = "on" Else tempS = "off"
                    frmMain.dgData(1, i).Value = tempS
                End If
                If i = 10 Then
                    tempF = lights.panel
                    If tempF = 1 Then tempS = "on" Else tempS = "off"
                    frmMain.dgData(1, i).Value = tempS
                End If
                If i = 11 Then
                    tempF = lights.recognition
                    If tempF = 1 Then tempS = "on" Else tempS = "off"
                    frmMain.dgData(1, i).Value = tempS
                End If
                If i = 12 Then
                    tempF = lights.strobe
                    If tempF = 1 Then tempS = "on" Else tempS = "off"
                    frmMain.dgData(1, i).Value = tempS
                End If
                If i = 13 Then
                    tempF = lights.taxi
                    If tempF = 1 Then tempS = "on" Else tempS = "off"
                    frmMain.dgData(1, i).Value = tempS
                End If
                If i = 14 Then
                    tempF = lights.wing
                    If tempF = 1 Then tempS = "on" Else tempS = "off"
                    frmMain.dgData(1, i).Value = tempS
                End If
            Next i
        Else
            frmMain.cboLightsAngles.BackColor = Color.Red
            frmMain.cboLightsAngles.ForeColor = Color.Black
        End If
    End Sub


End Module
