' Copies the turbine readings of the second and third engines into the data grid on frmMain, one
' grid column per engine and one row per reading. Each routine takes a filled turbine structure.
' It leaves at once unless the module-level eng_type is 1 and noEngines covers its engine, and it
' then runs only when the pressure, temperature and quantity unit boxes all hold a choice. It
' walks rows 0 to nTurbineItems - 1 and writes the matching field into each: flags become on/off
' or true/false words, values get the unit conversion the combo boxes ask for, and each row has
' its own decimal places. The two routines differ only in their structure type, their engine-count
' test and the grid column they fill. Option Strict Off lets the file rely on implicit narrowing
' conversions and late binding.
Option Strict Off
Option Explicit On
Imports LockheedMartin.Prepar3D.SimConnect
Partial Module mdReadData

    ''' <summary>
    ''' Fills column 2 of frmMain.dgData from engine 2's data. Item(2, i) is indexed directly, so
    ''' the grid must already hold a column 2 and at least nTurbineItems rows. Only row indexes 0 to
    ''' 32 are mapped to a field, and if nTurbineItems is below 33 the later readings are never
    ''' written.
    ''' </summary>
    Public Sub readTurbine2(ByVal turbine As Engine2_Turbine_Data)
        Dim fValue As Double
        Dim i As Integer
        Dim strValue As String

        fValue = 0
        i = 0
        strValue = ""

        ' Only engine type 1 with at least two engines gets this column filled. Otherwise nothing
        ' is written, and the column keeps whatever it last showed.
        If (eng_type <> 1) Or (noEngines < 2) Then Exit Sub

        ' All three unit boxes must have a selection before anything is written, so a blank box
        ' leaves the column unchanged. cboTurbThrust, used at row 16, is not part of this test, so
        ' an empty thrust box just leaves thrust unconverted.
        If (frmMain.cboTurbPressure.Text <> "") And (frmMain.cboTurbTemp.Text <> "") And (frmMain.cboTurbQty.Text <> "") Then

            ' The loop index doubles as the grid row, so the grid rows must be laid out in the
            ' same order as the If blocks below. Each pass with i from 0 to 32 matches exactly one
            ' block, and higher passes match none.
            For i = 0 To nTurbineItems - 1
                If i = 0 Then
                    fValue = turbine.turb_anti_ice
                    ' Flags are tested through their text. A value of exactly zero formats as "0"
                    ' and gives the off word, while any other value, such as 1 or 0.5, counts as
                    ' on.
                    If fValue.ToString = "0" Then
                        strValue = "off"
                    Else
                        strValue = "on"
                    End If
                    frmMain.dgData.Item(2, i).Value = strValue
                End If

                If i = 1 Then
                    fValue = turbine.turb_master_alternator
                    If fValue.ToString = "0" Then
                        strValue = "off"
                    Else
                        strValue = "on"
                    End If
                    frmMain.dgData.Item(2, i).Value = strValue
                End If

                If i = 2 Then
                    ' Rows 2, 6, 9 and 29 use true/false words while the switch rows use on/off,
                    ' so the grid shows the word rather than the number.
                    fValue = turbine.turb_afterburner
                    If fValue.ToString = "0" Then
                        strValue = "false"
                    Else
                        strValue = "true"
                    End If
                    frmMain.dgData.Item(2, i).Value = strValue
                End If

                If i = 3 Then
                    fValue = turbine.turb_afterburner_percent_active
                    ' The ##0.00 format keeps at least one integer digit and two decimals, so
                    ' 87.456 shows as 87.46 and 0.004 as 0.00.
                    frmMain.dgData.Item(2, i).Value = fValue.ToString("##0.00")
                End If

                If i = 4 Then
                    fValue = turbine.turb_afterburner_stage_active
                    ' This row uses plain ToString, so a stage of 2 shows as 2 and 1.5 as 1.5,
                    ' with no padding to fixed decimals.
                    frmMain.dgData.Item(2, i).Value = fValue.ToString
                End If

                If i = 5 Then
                    fValue = turbine.turb_bleed_air
                    ' Bleed air is converted only when Psf is chosen. With Psi or any other text
                    ' it is shown as read, with one decimal, so 42.36 becomes 42.4.
                    If frmMain.cboTurbPressure.Text = "Psf" Then
                        fValue = PSI_to_PSF(fValue)
                    End If
                    frmMain.dgData.Item(2, i).Value = fValue.ToString("##0.0")
                End If

                If i = 6 Then
                    fValue = turbine.turb_combustion
                    If fValue.ToString = "0" Then
                        strValue = "false"
                    Else
                        strValue = "true"
                    End If
                    frmMain.dgData.Item(2, i).Value = strValue
                End If

                If i = 7 Then
                    fValue = turbine.turb_egt
                    ' EGT goes through R_to_C for Celsius or R_to_F for Fahrenheit, and any other
                    ' selection shows the value as read. The result is then rounded to one
                    ' decimal.
                    If frmMain.cboTurbTemp.Text = "Celsius" Then
                        fValue = R_to_C(fValue)
                    ElseIf frmMain.cboTurbTemp.Text = "Fahrenheit" Then
                        fValue = R_to_F(fValue)
                    End If
                    frmMain.dgData.Item(2, i).Value = fValue.ToString("##0.0")
                End If

                If i = 8 Then
                    fValue = turbine.turb_epr
                    ' EPR gets three decimals, so 1.23456 shows as 1.235.
                    frmMain.dgData.Item(2, i).Value = fValue.ToString("##0.000")
                End If

                If i = 9 Then
                    fValue = turbine.turb_generator_active
                    If fValue.ToString = "0" Then
                        strValue = "false"
                    Else
                        strValue = "true"
                    End If
                    frmMain.dgData.Item(2, i).Value = strValue
                End If

                If i = 10 Then
                    fValue = turbine.turb_generator_switch
                    If fValue.ToString = "0" Then
                        strValue = "off"
                    Else
                        strValue = "on"
                    End If
                    frmMain.dgData.Item(2, i).Value = strValue
                End If

                If i = 11 Then
                    fValue = turbine.turb_hydraulic_pressure
                    ' Hydraulic pressure converts in the opposite direction from bleed air. Only a
                    ' Psi selection changes it, through PSF_to_PSI, and a Psf selection shows the
                    ' raw value.
                    If frmMain.cboTurbPressure.Text = "Psi" Then
                        fValue = PSF_to_PSI(fValue)
                    End If
                    frmMain.dgData.Item(2, i).Value = fValue.ToString("##0.00")
                End If

                If i = 12 Then
                    fValue = turbine.turb_hydraulic_qty
                    frmMain.dgData.Item(2, i).Value = fValue.ToString("##0.00")
                End If

                If i = 13 Then
                    ' The ignition switch has three labelled positions: 0 is off, 1 is on and 2 is
                    ' auto. They are compared as text, so a value of 1.0 still formats as "1" and
                    ' matches.
                    fValue = turbine.turb_ignition_switch
                    If fValue.ToString = "0" Then
                        strValue = "off"
                    End If
                    If fValue.ToString = "1" Then
                        strValue = "on"
                    End If
                    If fValue.ToString = "2" Then
                        strValue = "auto"
                    End If
                    frmMain.dgData.Item(2, i).Value = strValue
                End If

                If i = 14 Then
                    fValue = turbine.turb_ignition_on
                    If fValue.ToString = "0" Then
                        strValue = "off"
                    Else
                        strValue = "on"
                    End If
                    frmMain.dgData.Item(2, i).Value = strValue
                End If

                If i = 15 Then
                    fValue = turbine.turb_itt
                    ' ITT has only a Fahrenheit conversion, via C_to_F, and no Celsius branch. A
                    ' Celsius selection, or any other choice, shows it unchanged.
                    If frmMain.cboTurbTemp.Text = "Fahrenheit" Then
                        fValue = C_to_F(fValue)
                    End If
                    frmMain.dgData.Item(2, i).Value = fValue.ToString("##0.00")
                End If

                If i = 16 Then
                    fValue = turbine.turb_jet_thrust
                    ' Thrust uses its own combo box. Kilograms applies LB_to_KG, and any other
                    ' text, including an empty box, shows the value as read.
                    If frmMain.cboTurbThrust.Text = "Kilograms" Then
                        fValue = LB_to_KG(fValue)
                    End If
                    frmMain.dgData.Item(2, i).Value = fValue.ToString("##0.00")
                End If

                If i = 17 Then
                    fValue = turbine.turb_n1
                    frmMain.dgData.Item(2, i).Value = fValue.ToString("##0.00")
                End If

                If i = 18 Then
                    fValue = turbine.turb_n1_corrected
                    frmMain.dgData.Item(2, i).Value = fValue.ToString("##0.00")
                End If

                If i = 19 Then
                    fValue = turbine.turb_n2
                    frmMain.dgData.Item(2, i).Value = fValue.ToString("##0.00")
                End If

                If i = 20 Then
                    fValue = turbine.turb_n2_corrected
                    frmMain.dgData.Item(2, i).Value = fValue.ToString("##0.00")
                End If

                If i = 21 Then
                    fValue = turbine.turb_master_starter_switch
                    If fValue.ToString = "0" Then
                        strValue = "off"
                    Else
                        strValue = "on"
                    End If
                    frmMain.dgData.Item(2, i).Value = strValue
                End If

                If i = 22 Then
                    ' From here on, rows 22 to 28 and 30 to 32 are plain numbers with two decimals
                    ' and no unit conversion. Only row 29 becomes a word.
                    fValue = turbine.turb_max_torque
                    frmMain.dgData.Item(2, i).Value = fValue.ToString("##0.00")
                End If

                If i = 23 Then
                    fValue = turbine.turb_primary_nozzle
                    frmMain.dgData.Item(2, i).Value = fValue.ToString("##0.00")
                End If

                If i = 24 Then
                    fValue = turbine.turb_reverse_nozzle
                    frmMain.dgData.Item(2, i).Value = fValue.ToString("##0.00")
                End If

                If i = 25 Then
                    fValue = turbine.turb_rpm
                    frmMain.dgData.Item(2, i).Value = fValue.ToString("##0.00")
                End If

                If i = 26 Then
                    fValue = turbine.turb_max_rpm
                    frmMain.dgData.Item(2, i).Value = fValue.ToString("##0.00")
                End If


                If i = 27 Then
                    fValue = turbine.turb_rpm_max_reached
                    frmMain.dgData.Item(2, i).Value = fValue.ToString("##0.00")
                End If

                If i = 28 Then
                    fValue = turbine.turb_starter
                    frmMain.dgData.Item(2, i).Value = fValue.ToString("##0.00")
                End If

                If i = 29 Then
                    fValue = turbine.turb_starter_active
                    If fValue.ToString = "0" Then
                        strValue = "false"
                    Else
                        strValue = "true"
                    End If
                    frmMain.dgData.Item(2, i).Value = strValue
                End If

                If i = 30 Then
                    fValue = turbine.turb_throttle_lever
                    frmMain.dgData.Item(2, i).Value = fValue.ToString("##0.00")
                End If

                If i = 31 Then
                    fValue = turbine.turb_vibration
                    frmMain.dgData.Item(2, i).Value = fValue.ToString("##0.00")
                End If

                ' Row 32 is the last row this routine maps. Any grid row at index 33 or above
                ' fails every test in the loop and is left as it was.
                If i = 32 Then
                    fValue = turbine.turb_gen_vibration
                    frmMain.dgData.Item(2, i).Value = fValue.ToString("##0.00")
                End If
            Next i
        End If
    End Sub

    ''' <summary>
    ''' Uses the same row mapping as readTurbine2, but reads an Engine3_Turbine_Data, writes column
    ''' 3 and needs noEngines of at least 3. Any change to row order, words or formatting has to be
    ''' made in both routines to keep the columns lined up.
    ''' </summary>
    Public Sub readTurbine3(ByVal turbine As Engine3_Turbine_Data)
        Dim fValue As Double
        Dim i As Integer
        Dim strValue As String

        fValue = 0
        i = 0
        strValue = ""

        ' A twin-engine aircraft passes readTurbine2's test but stops here, since a noEngines of 2
        ' is below 3.
        If (eng_type <> 1) Or (noEngines < 3) Then Exit Sub

        ' This is the same unit-box gate as in readTurbine2, tested only after the engine check,
        ' so failing either check leaves column 3 unchanged.
        If (frmMain.cboTurbPressure.Text <> "") And (frmMain.cboTurbTemp.Text <> "") And (frmMain.cboTurbQty.Text <> "") Then

            For i = 0 To nTurbineItems - 1
                If i = 0 Then
                    fValue = turbine.turb_anti_ice
                    If fValue.ToString = "0" Then
                        strValue = "off"
                    Else
                        strValue = "on"
                    End If
                    ' Column index 3 is the only difference from readTurbine2's writes. A grid
                    ' with fewer than four columns makes this DataGridView indexer throw.
                    frmMain.dgData.Item(3, i).Value = strValue
                End If

                If i = 1 Then
                    fValue = turbine.turb_master_alternator
                    If fValue.ToString = "0" Then
                        strValue = "off"
                    Else
                        strValue = "on"
                    End If
                    frmMain.dgData.Item(3, i).Value = strValue
                End If

                If i = 2 Then
                    fValue = turbine.turb_afterburner
                    If fValue.ToString = "0" Then
                        strValue = "false"
                    Else
                        strValue = "true"
                    End If
                    frmMain.dgData.Item(3, i).Value = strValue
                End If

                If i = 3 Then
                    fValue = turbine.turb_afterburner_percent_active
                    frmMain.dgData.Item(3, i).Value = fValue.ToString("##0.00")
                End If

                If i = 4 Then
                    fValue = turbine.turb_afterburner_stage_active
                    frmMain.dgData.Item(3, i).Value = fValue.ToString
                End If

                If i = 5 Then
                    fValue = turbine.turb_bleed_air
                    If frmMain.cboTurbPressure.Text = "Psf" Then
                        fValue = PSI_to_PSF(fValue)
                    End If
                    frmMain.dgData.Item(3, i).Value = fValue.ToString("##0.0")
                End If

                If i = 6 Then
                    fValue = turbine.turb_combustion
                    If fValue.ToString = "0" Then
                        strValue = "false"
                    Else
                        strValue = "true"
                    End If
                    frmMain.dgData.Item(3, i).Value = strValue
                End If

                If i = 7 Then
                    fValue = turbine.turb_egt
                    If frmMain.cboTurbTemp.Text = "Celsius" Then
                        fValue = R_to_C(fValue)
                    ElseIf frmMain.cboTurbTemp.Text = "Fahrenheit" Then
                        fValue = R_to_F(fValue)
                    End If
                    ' One decimal place, so an EGT of 1234.56 after any conversion shows as
                    ' 1234.6.
                    frmMain.dgData.Item(3, i).Value = fValue.ToString("##0.0")
                End If

                If i = 8 Then
                    fValue = turbine.turb_epr
                    frmMain.dgData.Item(3, i).Value = fValue.ToString("##0.000")
                End If

                If i = 9 Then
                    fValue = turbine.turb_generator_active
                    If fValue.ToString = "0" Then
                        strValue = "false"
                    Else
                        strValue = "true"
                    End If
                    frmMain.dgData.Item(3, i).Value = strValue
                End If

                If i = 10 Then
                    fValue = turbine.turb_generator_switch
                    If fValue.ToString = "0" Then
                        strValue = "off"
                    Else
                        strValue = "on"
                    End If
                    frmMain.dgData.Item(3, i).Value = strValue
                End If

                If i = 11 Then
                    fValue = turbine.turb_hydraulic_pressure
                    If frmMain.cboTurbPressure.Text = "Psi" Then
                        fValue = PSF_to_PSI(fValue)
                    End If
                    ' Two decimals, so a hydraulic pressure of 2987.456 shows as 2987.46 whichever
                    ' unit is chosen.
                    frmMain.dgData.Item(3, i).Value = fValue.ToString("##0.00")
                End If

                If i = 12 Then
                    fValue = turbine.turb_hydraulic_qty
                    frmMain.dgData.Item(3, i).Value = fValue.ToString("##0.00")
                End If

                If i = 13 Then
                    fValue = turbine.turb_ignition_switch
                    If fValue.ToString = "0" Then
                        strValue = "off"
                    End If
                    If fValue.ToString = "1" Then
                        strValue = "on"
                    End If
                    If fValue.ToString = "2" Then
                        strValue = "auto"
                    End If
                    frmMain.dgData.Item(3, i).Value = strValue
                End If

                If i = 14 Then
                    fValue = turbine.turb_ignition_on
                    If fValue.ToString = "0" Then
                        strValue = "off"
                    Else
                        strValue = "on"
                    End If
                    frmMain.dgData.Item(3, i).Value = strValue
                End If

                If i = 15 Then
                    fValue = turbine.turb_itt
                    If frmMain.cboTurbTemp.Text = "Fahrenheit" Then
                        fValue = C_to_F(fValue)
                    End If
                    frmMain.dgData.Item(3, i).Value = fValue.ToString("##0.00")
                End If

                If i = 16 Then
                    fValue = turbine.turb_jet_thrust
                    ' With Kilograms chosen, thrust goes through LB_to_KG before the two-decimal
                    ' format. Otherwise the raw value is formatted.
                    If frmMain.cboTurbThrust.Text = "Kilograms" Then
                        fValue = LB_to_KG(fValue)
                    End If
                    frmMain.dgData.Item(3, i).Value = fValue.ToString("##0.00")
                End If

                If i = 17 Then
                    fValue = turbine.turb_n1
                    frmMain.dgData.Item(3, i).Value = fValue.ToString("##0.00")
                End If

                If i = 18 Then
                    fValue = turbine.turb_n1_corrected
                    frmMain.dgData.Item(3, i).Value = fValue.ToString("##0.00")
                End If

                If i = 19 Then
                    fValue = turbine.turb_n2
                    frmMain.dgData.Item(3, i).Value = fValue.ToString("##0.00")
                End If

                If i = 20 Then
                    fValue = turbine.turb_n2_corrected
                    frmMain.dgData.Item(3, i).Value = fValue.ToString("##0.00")
                End If

                If i = 21 Then
                    fValue = turbine.turb_master_starter_switch
                    If fValue.ToString = "0" Then
                        strValue = "off"
                    Else
                        strValue = "on"
                    End If
                    frmMain.dgData.Item(3, i).Value = strValue
                End If

                If i = 22 Then
                    fValue = turbine.turb_max_torque
                    frmMain.dgData.Item(3, i).Value = fValue.ToString("##0.00")
                End If

                If i = 23 Then
                    fValue = turbine.turb_primary_nozzle
                    frmMain.dgData.Item(3, i).Value = fValue.ToString("##0.00")
                End If

                If i = 24 Then
                    fValue = turbine.turb_reverse_nozzle
                    frmMain.dgData.Item(3, i).Value = fValue.ToString("##0.00")
                End If

                If i = 25 Then
                    fValue = turbine.turb_rpm
                    frmMain.dgData.Item(3, i).Value = fValue.ToString("##0.00")
                End If

                If i = 26 Then
                    fValue = turbine.turb_max_rpm
                    frmMain.dgData.Item(3, i).Value = fValue.ToString("##0.00")
                End If


                If i = 27 Then
                    fValue = turbine.turb_rpm_max_reached
                    frmMain.dgData.Item(3, i).Value = fValue.ToString("##0.00")
                End If

                If i = 28 Then
                    fValue = turbine.turb_starter
                    frmMain.dgData.Item(3, i).Value = fValue.ToString("##0.00")
                End If

                ' Row 29 is the only word-valued row after row 21. Zero reads false and anything
                ' else reads true.
                If i = 29 Then
                    fValue = turbine.turb_starter_active
                    If fValue.ToString = "0" Then
                        strValue = "false"
                    Else
                        strValue = "true"
                    End If
                    frmMain.dgData.Item(3, i).Value = strValue
                End If

                If i = 30 Then
                    fValue = turbine.turb_throttle_lever
                    frmMain.dgData.Item(3, i).Value = fValue.ToString("##0.00")
                End If

                If i = 31 Then
                    fValue = turbine.turb_vibration
                    frmMain.dgData.Item(3, i).Value = fValue.ToString("##0.00")
                End If

                ' This is the last mapped row. As in readTurbine2, rows from index 33 up get
                ' nothing written in column 3.
                If i = 32 Then
                    fValue = turbine.turb_gen_vibration
                    frmMain.dgData.Item(3, i).Value = fValue.ToString("##0.00")
                End If
            Next i
        End If
    End Sub

End Module
