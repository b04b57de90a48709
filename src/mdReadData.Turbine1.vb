' Fills the main form's data grid with one engine's turbine readings, taken from an
' Engine1_Turbine_Data structure, and colours the four turbine unit selectors. Each call first
' checks eng_type; only type 1 goes on. The rows are built only when pageLoad shows the turbine
' page is not already loaded, and every call after that just overwrites the values in column 1.
' Before any value is written the rows must exist, and the row numbers used for the values must
' match the order of the labels. A value is written only when noEngines is positive and all four
' unit selectors have text; otherwise any selector left empty turns red.
#Region "Imports"
Imports System
Imports System.Runtime.InteropServices
Imports LockheedMartin.Prepar3D.SimConnect
#End Region

Partial Module mdReadData

    ''' <summary>
    ''' Writes only to column 1, so a single call fills the Engine 1 column; the other engine
    ''' columns are shown or hidden here but never given values.
    ''' </summary>
    Public Sub readTurbine1(turbine As mdStruct.Engine1_Turbine_Data)
        ' The three locals are shared by every branch of the value loop, so s still holds its text
        ' from an earlier row until another branch sets it again.
        Dim i As Integer = 0
        Dim d As Double = 0
        Dim s As String = Nothing

        ' Runs before the engine type check, so the headers are visible in both branches.
        frmMain.dgData.ColumnHeadersVisible = True

        ' Only eng_type 1 fills the grid. Any other type hides the data columns and the turbine
        ' group box and returns, so the rows and values are left untouched; pageLoad is cleared so
        ' that the page is built again for a jet.
        If eng_type <> 1 Then
            frmMain.dgData.Columns("clData1").Visible = False
            frmMain.dgData.Columns("clData2").Visible = False
            frmMain.dgData.Columns("clData3").Visible = False
            frmMain.dgData.Columns("clData4").Visible = False
            frmMain.dgData.Columns(0).HeaderText = "No Data"
            frmMain.dgData.Columns(1).HeaderText = ""
            frmMain.dgData.Columns(2).HeaderText = ""
            frmMain.dgData.Columns(3).HeaderText = ""
            frmMain.dgData.Columns(4).HeaderText = ""
            frmMain.grpTurbine.Visible = False
            pageLoad = -1
            Exit Sub
        Else
            ' Only the jet branch hides grpBlank; the other branch leaves it as it was.
            frmMain.grpBlank.Visible = False
            frmMain.grpTurbine.Visible = True
        End If

        'Add items to grid
        If pageLoad <> 6 And noEngines > 0 Then 'Page 6 = Turbine
            ' Set before the rows are built, so later calls with pageLoad still 6 skip the
            ' rebuild. Setting it to -1 in the branch above forces a rebuild the next time a jet
            ' is shown.
            pageLoad = 6
            ' The clone below reads Rows(0) right after this clear, so building the rows depends
            ' on a row still being at index 0 once the grid is cleared.
            frmMain.dgData.Rows.Clear()
            ' The label set for index i becomes row i, and the value loop writes to dgData(1, i)
            ' by that same index. The labels run from 0 to 32, so nTurbineItems above 33 leaves
            ' rows without labels, and a smaller value drops the last labels.
            For i = 0 To nTurbineItems - 1
                Dim row As DataGridViewRow = frmMain.dgData.Rows(0).Clone
                If i = 0 Then row.Cells(0).Value = "Anti-ice"
                If i = 1 Then row.Cells(0).Value = "Alternator (master)"
                If i = 2 Then row.Cells(0).Value = "Afterburner"
                If i = 3 Then row.Cells(0).Value = "Afterburner (percent active)"
                If i = 4 Then row.Cells(0).Value = "Afterburner (stage active)"
                If i = 5 Then row.Cells(0).Value = "Bleed air"
                If i = 6 Then row.Cells(0).Value = "Combustion"
                If i = 7 Then row.Cells(0).Value = "EGT"
                If i = 8 Then row.Cells(0).Value = "EPR"
                If i = 9 Then row.Cells(0).Value = "Generator active"
                If i = 10 Then row.Cells(0).Value = "Generator Switch"
                If i = 11 Then row.Cells(0).Value = "Hydraulic pressure"
                If i = 12 Then row.Cells(0).Value = "Hydraulic quantity (percent)"
                If i = 13 Then row.Cells(0).Value = "Ignition switch"
                If i = 14 Then row.Cells(0).Value = "Ignition on"
                If i = 15 Then row.Cells(0).Value = "ITT"
                If i = 16 Then row.Cells(0).Value = "Jet thrust"
                If i = 17 Then row.Cells(0).Value = "N1"
                If i = 18 Then row.Cells(0).Value = "N1 (corrected)"
                If i = 19 Then row.Cells(0).Value = "N2"
                If i = 20 Then row.Cells(0).Value = "N2 (corrected)"
                If i = 21 Then row.Cells(0).Value = "Master starter switch"
                If i = 22 Then row.Cells(0).Value = "Max torque"
                If i = 23 Then row.Cells(0).Value = "Primary Nozzle"
                If i = 24 Then row.Cells(0).Value = "Reverse Nozzle"
                If i = 25 Then row.Cells(0).Value = "RPM"
                If i = 26 Then row.Cells(0).Value = "RPM max"
                If i = 27 Then row.Cells(0).Value = "RPM max reached"
                If i = 28 Then row.Cells(0).Value = "Starter"
                If i = 29 Then row.Cells(0).Value = "Starter active"
                If i = 30 Then row.Cells(0).Value = "Throttle lever"
                If i = 31 Then row.Cells(0).Value = "Vibration (turbine)"
                If i = 32 Then row.Cells(0).Value = "Vibration (gen. engine)"
                frmMain.dgData.Rows.Add(row)

            Next

            ' All five headers are blanked, then the label column and the visible engine columns
            ' are set again below.
            frmMain.dgData.Columns(0).HeaderText = ""
            frmMain.dgData.Columns(1).HeaderText = ""
            frmMain.dgData.Columns(2).HeaderText = ""
            frmMain.dgData.Columns(3).HeaderText = ""
            frmMain.dgData.Columns(4).HeaderText = ""

            ' Header n and column clDatan are set in pairs. Engine 1 is always shown, and each
            ' higher engine is added only when noEngines passes its count.
            frmMain.dgData.Columns("clData1").Visible = True
            frmMain.dgData.Columns("clData2").Visible = False
            frmMain.dgData.Columns("clData3").Visible = False
            frmMain.dgData.Columns("clData4").Visible = False

            frmMain.dgData.Columns(0).HeaderText = "Source"

            frmMain.dgData.Columns(1).HeaderText = "Engine 1"

            ' Example: noEngines = 2 shows clData1 and clData2 with the headers Engine 1 and
            ' Engine 2. Any count of 4 or more shows all four columns.
            If noEngines > 1 Then
                frmMain.dgData.Columns(2).HeaderText = "Engine 2"
                frmMain.dgData.Columns("clData2").Visible = True
            End If
            If noEngines > 2 Then
                frmMain.dgData.Columns(3).HeaderText = "Engine 3"
                frmMain.dgData.Columns("clData3").Visible = True
            End If
            If noEngines > 3 Then
                frmMain.dgData.Columns(4).HeaderText = "Engine 4"
                frmMain.dgData.Columns("clData4").Visible = True
            End If
        End If

        'Update values
        If noEngines > 0 And frmMain.cboTurbPressure.Text <> "" And frmMain.cboTurbTemp.Text <> "" _
            And frmMain.cboTurbQty.Text <> "" And frmMain.cboTurbThrust.Text <> "" Then
            ' All four selectors are reset to white here, so a box that turned red on an earlier
            ' call goes back to normal once every selector has text.
            frmMain.cboTurbPressure.BackColor = Color.White
            frmMain.cboTurbPressure.ForeColor = Color.MediumBlue
            frmMain.cboTurbTemp.BackColor = Color.White
            frmMain.cboTurbTemp.ForeColor = Color.MediumBlue
            frmMain.cboTurbQty.BackColor = Color.White
            frmMain.cboTurbQty.ForeColor = Color.MediumBlue
            frmMain.cboTurbThrust.BackColor = Color.White
            frmMain.cboTurbThrust.ForeColor = Color.MediumBlue
            For i = 0 To nTurbineItems - 1
                If i = 0 Then
                    d = turbine.turb_anti_ice
                    ' Only an exact zero gives "off". Any other value, even a fraction such as
                    ' 0.5, gives "on". The same test drives the other on/off and true/false rows.
                    If d.ToString = "0" Then
                        s = "off"
                    Else
                        s = "on"
                    End If
                    frmMain.dgData(1, i).Value = s
                End If
                If i = 1 Then
                    d = turbine.turb_master_alternator
                    If d.ToString = "0" Then
                        s = "off"
                    Else
                        s = "on"
                    End If
                    frmMain.dgData(1, i).Value = s
                End If
                If i = 2 Then
                    d = turbine.turb_afterburner
                    If d.ToString = "0" Then
                        s = "false"
                    Else
                        s = "true"
                    End If
                    frmMain.dgData(1, i).Value = s
                End If
                If i = 3 Then
                    d = turbine.turb_afterburner_percent_active
                    ' "##0.00" always shows two decimals and at least one integer digit, and it
                    ' puts no limit on the integer digits. Example: 0.456 shows "0.46" and 1234.5
                    ' shows "1234.50".
                    frmMain.dgData(1, i).Value = d.ToString("##0.00")
                End If
                If i = 4 Then
                    d = turbine.turb_afterburner_stage_active
                    ' Default formatting with no fixed decimals, so a stage of 2 shows "2".
                    frmMain.dgData(1, i).Value = d.ToString
                End If
                If i = 5 Then
                    d = turbine.turb_bleed_air
                    ' Bleed air is taken as psi and converted only when "Psf" is chosen. Hydraulic
                    ' pressure below works the other way round.
                    If frmMain.cboTurbPressure.Text = "Psf" Then d = PSI_to_PSF(d)
                    frmMain.dgData(1, i).Value = d.ToString("##0.0")
                End If
                If i = 6 Then
                    d = turbine.turb_combustion
                    If d.ToString = "0" Then
                        s = "false"
                    Else
                        s = "true"
                    End If
                    frmMain.dgData(1, i).Value = s
                End If
                If i = 7 Then
                    d = turbine.turb_egt
                    ' EGT is taken as Rankine. A selection other than Celsius or Fahrenheit shows
                    ' the raw value.
                    If frmMain.cboTurbTemp.Text = "Celsius" Then
                        d = R_to_C(d)
                    ElseIf frmMain.cboTurbTemp.Text = "Fahrenheit" Then
                        d = R_to_F(d)
                    End If
                    frmMain.dgData(1, i).Value = d.ToString("##0.0")
                End If
                If i = 8 Then
                    d = turbine.turb_epr
                    ' Three decimals for EPR, so 1.4567 shows "1.457".
                    frmMain.dgData(1, i).Value = d.ToString("##0.000")
                End If
                If i = 9 Then
                    d = turbine.turb_generator_active
                    If d.ToString = "0" Then
                        s = "false"
                    Else
                        s = "true"
                    End If
                    frmMain.dgData(1, i).Value = s
                End If
                If i = 10 Then
                    d = turbine.turb_generator_switch
                    If d.ToString = "0" Then
                        s = "off"
                    Else
                        s = "on"
                    End If
                    frmMain.dgData(1, i).Value = s
                End If
                If i = 11 Then
                    d = turbine.turb_hydraulic_pressure
                    ' Hydraulic pressure is taken as psf and converted only when "Psi" is chosen.
                    ' Any other selection shows it unchanged.
                    If frmMain.cboTurbPressure.Text = "Psi" Then d = PSF_to_PSI(d)
                    frmMain.dgData(1, i).Value = d.ToString("##0.00")
                End If
                If i = 12 Then
                    d = turbine.turb_hydraulic_qty
                    ' cboTurbQty must have text to pass the check above, but its text is not used
                    ' here; the quantity is shown as it is.
                    frmMain.dgData(1, i).Value = d.ToString("##0.00")
                End If
                If i = 13 Then
                    d = turbine.turb_ignition_switch
                    ' A value other than 0, 1 or 2 sets no text, so the cell gets whatever s last
                    ' held, which is the text from row 10 because rows 11 and 12 do not set s.
                    If d.ToString = "0" Then s = "off"
                    If d.ToString = "1" Then s = "on"
                    If d.ToString = "2" Then s = "auto"
                    frmMain.dgData(1, i).Value = s
                End If
                If i = 14 Then
                    d = turbine.turb_ignition_on
                    If d.ToString = "0" Then
                        s = "off"
                    Else
                        s = "on"
                    End If
                    frmMain.dgData(1, i).Value = s
                End If
                If i = 15 Then
                    d = turbine.turb_itt
                    ' ITT is taken as Celsius, unlike EGT, so only Fahrenheit converts it;
                    ' "Celsius" and any other selection show the raw value.
                    If frmMain.cboTurbTemp.Text = "Fahrenheit" Then d = C_to_F(d)
                    frmMain.dgData(1, i).Value = d.ToString("##0.00")
                End If
                If i = 16 Then
                    d = turbine.turb_jet_thrust
                    ' Thrust is taken as pounds and converted only when "Kilograms" is chosen.
                    If frmMain.cboTurbThrust.Text = "Kilograms" Then d = LB_to_KG(d)
                    frmMain.dgData(1, i).Value = d.ToString("##0.00")
                End If
                If i = 17 Then
                    d = turbine.turb_n1
                    frmMain.dgData(1, i).Value = d.ToString("##0.00")
                End If
                If i = 18 Then
                    d = turbine.turb_n1_corrected
                    frmMain.dgData(1, i).Value = d.ToString("##0.00")
                End If
                If i = 19 Then
                    d = turbine.turb_n2
                    frmMain.dgData(1, i).Value = d.ToString("##0.00")
                End If
                If i = 20 Then
                    d = turbine.turb_n2_corrected
                    frmMain.dgData(1, i).Value = d.ToString("##0.00")
                End If
                If i = 21 Then
                    d = turbine.turb_master_starter_switch
                    If d.ToString = "0" Then
                        s = "off"
                    Else
                        s = "on"
                    End If
                    frmMain.dgData(1, i).Value = s
                End If
                If i = 22 Then
                    d = turbine.turb_max_torque
                    frmMain.dgData(1, i).Value = d.ToString("##0.00")
                End If
                If i = 23 Then
                    d = turbine.turb_primary_nozzle
                    frmMain.dgData(1, i).Value = d.ToString("##0.00")
                End If
                If i = 24 Then
                    d = turbine.turb_reverse_nozzle
                    frmMain.dgData(1, i).Value = d.ToString("##0.00")
                End If
                If i = 25 Then
                    d = turbine.turb_rpm
                    frmMain.dgData(1, i).Value = d.ToString("##0.00")
                End If
                If i = 26 Then
                    d = turbine.turb_max_rpm
                    frmMain.dgData(1, i).Value = d.ToString("##0.00")
                End If
                If i = 27 Then
                    ' Formatted as a number rather than turned into true or false.
                    d = turbine.turb_rpm_max_reached
                    frmMain.dgData(1, i).Value = d.ToString("##0.00")
                End If
                If i = 28 Then
                    d = turbine.turb_starter
                    ' The starter is shown as a number; the starter active row below is the one
                    ' shown as true or false.
                    frmMain.dgData(1, i).Value = d.ToString("##0.00")
                End If
                If i = 29 Then
                    d = turbine.turb_starter_active
                    If d.ToString = "0" Then
                        s = "false"
                    Else
                        s = "true"
                    End If
                    frmMain.dgData(1, i).Value = s
                End If
                If i = 30 Then
                    d = turbine.turb_throttle_lever
                    frmMain.dgData(1, i).Value = d.ToString("##0.00")
                End If
                If i = 31 Then
                    d = turbine.turb_vibration
                    frmMain.dgData(1, i).Value = d.ToString("##0.00")
                End If
                If i = 32 Then
                    d = turbine.turb_gen_vibration
                    frmMain.dgData(1, i).Value = d.ToString("##0.00")
                End If
            Next
        Else
            ' This branch also runs when noEngines is 0. In that case no values are written, and
            ' any selector that has text is set to white. Each selector is checked on its own, so
            ' only the empty ones turn red with black text.
            If frmMain.cboTurbPressure.Text = "" Then
                frmMain.cboTurbPressure.BackColor = Color.Red
                frmMain.cboTurbPressure.ForeColor = Color.Black
            Else
                frmMain.cboTurbPressure.BackColor = Color.White
                frmMain.cboTurbPressure.ForeColor = Color.MediumBlue
            End If
            If frmMain.cboTurbTemp.Text = "" Then
                frmMain.cboTurbTemp.BackColor = Color.Red
                frmMain.cboTurbTemp.ForeColor = Color.Black
            Else
                frmMain.cboTurbTemp.BackColor = Color.White
                frmMain.cboTurbTemp.ForeColor = Color.MediumBlue
            End If
            If frmMain.cboTurbQty.Text = "" Then
                frmMain.cboTurbQty.BackColor = Color.Red
                frmMain.cboTurbQty.ForeColor = Color.Black
            Else
                frmMain.cboTurbQty.BackColor = Color.White
                frmMain.cboTurbQty.ForeColor = Color.MediumBlue
            End If
            If frmMain.cboTurbThrust.Text = "" Then
                frmMain.cboTurbThrust.BackColor = Color.Red
                frmMain.cboTurbThrust.ForeColor = Color.Black
            Else
                frmMain.cboTurbThrust.BackColor = Color.White
                frmMain.cboTurbThrust.ForeColor = Color.MediumBlue
            End If
        End If

    End Sub

End Module
