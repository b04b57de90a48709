' Copies readings of the second and third reciprocating engine from their data records into that
' engine's own column of the main form's data grid, one grid row per reading. Each routine walks a
' row index from zero up to nRecipItems minus one. For each index it recognises, it pulls the
' matching field, converts it if one of the three unit combo boxes asks for it, and writes it as
' text. Both routines share the grid layout: column 2 belongs to engine 2, column 3 to engine 3,
' and a given row holds the same kind of reading in both. They also share the guards: noEngines
' must reach the engine's number and all three unit boxes must hold a selection, or the column is
' left exactly as it was.
Option Strict Off
Option Explicit On

Imports LockheedMartin.Prepar3D.SimConnect

Partial Module mdReadData

	''' <summary>
	''' Fills grid column 2 from the engine-2 record. Nothing clears the column first, so when a
	''' guard below fails, the cells keep whatever the last successful call wrote.
	''' </summary>
	Public Sub readRecipEngine2(ByVal engine As mdStruct.Engine2_Recip_Data)
		
		' Every field is read into this Double before conversion and formatting, so each reading
		' is printed by Double's own ToString rules whatever the field's declared type.
		Dim siValue As Double = 0
		Dim i As Integer = 0
		' Shared text for the two-state rows. Each such branch assigns it before writing, so no
		' word carries over from one row to the next.
		Dim strValue As String = Nothing
		
        ' An aircraft with fewer than two engines skips the whole body, so column 2 is never
        ' written for it.
        If noEngines >= 2 Then
            ' All three unit selections must be non-empty because the rows below choose their
            ' conversions from the temperature, hydraulic pressure and manifold pressure boxes.
            ' And is not short-circuit here, so all three Text properties are read on every call.
            If frmMain.cboRecipAirpressure.Text <> "" And frmMain.cboRecipPressure.Text <> "" And frmMain.cboRecipTemp.Text <> "" Then
                ' The loop index is the grid row. Rows are matched by separate If tests rather
                ' than an Else chain, and no two tests share an index, so each index hits at most
                ' one branch. Index 1 and any index above 34 have no branch and keep their old
                ' cell text. If nRecipItems is below 35, the higher readings are never written;
                ' with 20, the loop stops after row 19.
                For i = 0 To nRecipItems - 1
                    If i = 0 Then
                        ' Row 0 gets a fixed dash instead of a reading.
                        frmMain.dgData.Item(2, i).Value = "-"
                    End If
                    If i = 2 Then
                        siValue = engine.engine2_anti_ice
                        ' Two-state readings are judged by their text form: only a value that
                        ' prints as "0" counts as off, so 1, 0.5 or -1 all show "on".
                        If siValue.ToString() = "0" Then
                            strValue = "off"
                        Else
                            strValue = "on"
                        End If
                        frmMain.dgData.Item(2, i).Value = strValue
                    End If
                    If i = 3 Then
                        siValue = engine.engine2_alternate_air
                        ' Unlike most numeric rows, this one uses the default Double text with no
                        ' fixed decimals, so 1 shows as "1" and 0.25 as "0.25".
                        frmMain.dgData.Item(2, i).Value = siValue.ToString()
                    End If
                    If i = 4 Then
                        siValue = engine.engine2_brake_power
                        ' The "##0.00" pattern always prints at least one integer digit and
                        ' exactly two rounded decimals: 0.5 becomes "0.50" and 312.456 becomes
                        ' "312.46". The decimal separator follows the current culture.
                        frmMain.dgData.Item(2, i).Value = siValue.ToString("##0.00")
                    End If
                    If i = 5 Then
                        siValue = engine.engine2_carb_temp
                        ' Temperature rows go through C_to_F only when the box text is exactly
                        ' "Fahrenheit"; any other selection shows the field as delivered. The same
                        ' rule repeats for rows 10, 11, 23 and 34.
                        If frmMain.cboRecipTemp.Text = "Fahrenheit" Then
                            siValue = C_to_F(siValue)
                        End If
                        frmMain.dgData.Item(2, i).Value = siValue.ToString("##0.00")
                    End If
                    If i = 6 Then
                        siValue = engine.engine2_combustion
                        ' This row and rows 12, 22, 27 and 32 use the words "true" and "false".
                        ' The other two-state rows use "on" and "off", so the wording depends on
                        ' the row, not on the value.
                        If siValue.ToString() = "0" Then
                            strValue = "false"
                        Else
                            strValue = "true"
                        End If
                        frmMain.dgData.Item(2, i).Value = strValue
                    End If
                    If i = 7 Then
                        ' Rows 7 to 9 take no unit conversion whatever the boxes say; they are
                        ' only formatted.
                        siValue = engine.engine2_coolant_res
                        frmMain.dgData.Item(2, i).Value = siValue.ToString("##0.00")
                    End If
                    If i = 8 Then
                        siValue = engine.engine2_coolant_pct
                        frmMain.dgData.Item(2, i).Value = siValue.ToString("##0.00")
                    End If
                    If i = 9 Then
                        siValue = engine.engine2_cowl_flaps
                        frmMain.dgData.Item(2, i).Value = siValue.ToString("##0.00")
                    End If
                    If i = 10 Then
                        siValue = engine.engine2_cht
                        If frmMain.cboRecipTemp.Text = "Fahrenheit" Then
                            siValue = C_to_F(siValue)
                        End If
                        frmMain.dgData.Item(2, i).Value = siValue.ToString("##0.00")
                    End If
                    If i = 11 Then
                        siValue = engine.engine2_egt
                        If frmMain.cboRecipTemp.Text = "Fahrenheit" Then
                            siValue = C_to_F(siValue)
                        End If
                        frmMain.dgData.Item(2, i).Value = siValue.ToString("##0.00")
                    End If
                    If i = 12 Then
                        siValue = engine.engine2_gen_active
                        If siValue.ToString() = "0" Then
                            strValue = "false"
                        Else
                            strValue = "true"
                        End If
                        frmMain.dgData.Item(2, i).Value = strValue
                    End If
                    If i = 13 Then
                        siValue = engine.engine2_gen_switch
                        If siValue.ToString() = "0" Then
                            strValue = "off"
                        Else
                            strValue = "on"
                        End If
                        frmMain.dgData.Item(2, i).Value = strValue
                    End If
                    If i = 14 Then
                        siValue = engine.engine2_hyd_press
                        ' Hydraulic pressure goes through PSF_to_PSI only for the "Psi" choice;
                        ' any other text in the pressure box shows the raw field.
                        If frmMain.cboRecipPressure.Text = "Psi" Then
                            siValue = PSF_to_PSI(siValue)
                        End If
                        frmMain.dgData.Item(2, i).Value = siValue.ToString("##0.00")
                    End If
                    If i = 15 Then
                        siValue = engine.engine2_hyd_qty
                        frmMain.dgData.Item(2, i).Value = siValue.ToString("##0.00")
                    End If
                    If i = 16 Then
                        siValue = engine.engine2_mag_left
                        If siValue.ToString() = "0" Then
                            strValue = "off"
                        Else
                            strValue = "on"
                        End If
                        frmMain.dgData.Item(2, i).Value = strValue
                    End If
                    If i = 17 Then
                        siValue = engine.engine2_mag_right
                        If siValue.ToString() = "0" Then
                            strValue = "off"
                        Else
                            strValue = "on"
                        End If
                        frmMain.dgData.Item(2, i).Value = strValue
                    End If
                    If i = 18 Then
                        siValue = engine.engine2_manifold_press
                        ' Manifold pressure has three outcomes. "mb" uses HG_to_MB, "mm/hg" uses
                        ' INHG_to_MMHG, and any other selection leaves the raw field. This reading
                        ' follows the air-pressure box, not the hydraulic one.
                        If frmMain.cboRecipAirpressure.Text = "mb" Then
                            siValue = HG_to_MB(siValue)
                        ElseIf frmMain.cboRecipAirpressure.Text = "mm/hg" Then
                            siValue = INHG_to_MMHG(siValue)
                        End If
                        frmMain.dgData.Item(2, i).Value = siValue.ToString("##0.00")
                    End If
                    If i = 19 Then
                        siValue = engine.engine2_mixture_lever
                        frmMain.dgData.Item(2, i).Value = siValue.ToString("##0.00")
                    End If
                    If i = 20 Then
                        siValue = engine.engine2_mixture_ratio
                        ' The mixture ratio gets four decimals rather than two, so 0.07354 shows
                        ' as "0.0735" where "##0.00" would give "0.07".
                        frmMain.dgData.Item(2, i).Value = siValue.ToString("##0.0000")
                    End If
                    If i = 21 Then
                        siValue = engine.engine2_master_alt
                        If siValue.ToString() = "0" Then
                            strValue = "off"
                        Else
                            strValue = "on"
                        End If
                        frmMain.dgData.Item(2, i).Value = strValue
                    End If
                    If i = 22 Then
                        siValue = engine.engine2_primer
                        If siValue.ToString() = "0" Then
                            strValue = "false"
                        Else
                            strValue = "true"
                        End If
                        frmMain.dgData.Item(2, i).Value = strValue
                    End If
                    If i = 23 Then
                        siValue = engine.engine2_radiator_temp

                        ' Values below -200 count as no reading and show "n/a". The test runs on
                        ' the raw field before any conversion, so the cut-off does not move with
                        ' the Fahrenheit choice: -250 gives "n/a", while -150 is still converted
                        ' and shown.
                        If siValue < -200 Then
                            frmMain.dgData.Item(2, i).Value = "n/a"
                        Else
                            If frmMain.cboRecipTemp.Text = "Fahrenheit" Then
                                siValue = C_to_F(siValue)
                            End If
                            frmMain.dgData.Item(2, i).Value = siValue.ToString("##0.00")
                        End If
                    End If
                    If i = 24 Then
                        ' The RPM rows are formatted only and never converted.
                        siValue = engine.engine2_rpm
                        frmMain.dgData.Item(2, i).Value = siValue.ToString("##0.00")
                    End If
                    If i = 25 Then
                        siValue = engine.engine2_rpm_max
                        frmMain.dgData.Item(2, i).Value = siValue.ToString("##0.00")
                    End If
                    If i = 26 Then
                        siValue = engine.engine2_rpm_reached
                        ' The stored value is divided by ten before display, so 12345 shows as
                        ' "1234.50".
                        frmMain.dgData.Item(2, i).Value = (siValue / 10).ToString("##0.00")
                    End If

                    If i = 27 Then
                        siValue = engine.engine2_starter
                        ' Starter uses "true" and "false", while the next row, starter active,
                        ' uses "on" and "off".
                        If siValue.ToString() = "0" Then
                            strValue = "false"
                        Else
                            strValue = "true"
                        End If
                        frmMain.dgData.Item(2, i).Value = strValue
                    End If
                    If i = 28 Then
                        siValue = engine.engine2_starter_active
                        If siValue.ToString() = "0" Then
                            strValue = "off"
                        Else
                            strValue = "on"
                        End If
                        frmMain.dgData.Item(2, i).Value = strValue
                    End If
                    If i = 29 Then
                        siValue = engine.engine2_starter_torque
                        frmMain.dgData.Item(2, i).Value = siValue.ToString("##0.00")
                    End If
                    If i = 30 Then
                        siValue = engine.engine2_throttle_lever
                        frmMain.dgData.Item(2, i).Value = siValue.ToString("##0.00")
                    End If
                    If i = 31 Then
                        siValue = engine.engine2_throttle_lower_limit
                        frmMain.dgData.Item(2, i).Value = siValue.ToString("##0.00")
                    End If
                    If i = 32 Then
                        siValue = engine.engine2_turbo_failed
                        If siValue.ToString() = "0" Then
                            strValue = "false"
                        Else
                            strValue = "true"
                        End If
                        frmMain.dgData.Item(2, i).Value = strValue
                    End If
                    If i = 33 Then
                        siValue = engine.engine2_wastegate
                        frmMain.dgData.Item(2, i).Value = siValue.ToString("##0.00")
                    End If
                    If i = 34 Then
                        siValue = engine.engine2_turbo_temp
                        If frmMain.cboRecipTemp.Text = "Fahrenheit" Then
                            siValue = C_to_F(siValue)
                        End If
                        frmMain.dgData.Item(2, i).Value = siValue.ToString("##0.00")
                    End If
                Next i
            End If
        End If
        Exit Sub
		
		
	End Sub
	
	''' <summary>
	''' Does the same as readRecipEngine2, but for the engine-3 record and grid column 3, and only
	''' once noEngines is at least three. The row-to-field mapping, conversions and formats match
	''' the engine-2 routine row for row, so keeping the two columns aligned means editing both
	''' routines together.
	''' </summary>
	Public Sub readRecipEngine3(ByVal engine As mdStruct.Engine3_Recip_Data)
		
		Dim siValue As Double = 0
		Dim i As Integer = 0
		Dim strValue As String = Nothing
		
        ' One- and two-engine aircraft skip this body and leave column 3 as it was.
        If noEngines >= 3 Then
            ' This is the same all-three-boxes test as for engine 2. Because both routines read
            ' the same boxes, an empty box freezes both columns at once.
            If frmMain.cboRecipAirpressure.Text <> "" And frmMain.cboRecipPressure.Text <> "" And frmMain.cboRecipTemp.Text <> "" Then
                For i = 0 To nRecipItems - 1
                    If i = 0 Then
                        ' Row 0 again gets the dash placeholder. Row 1 is not written here either.
                        frmMain.dgData.Item(3, i).Value = "-"
                    End If
                    If i = 2 Then
                        siValue = engine.engine3_anti_ice
                        ' Same rule as engine 2: only a reading whose text is "0" shows "off"; any
                        ' other value shows "on".
                        If siValue.ToString() = "0" Then
                            strValue = "off"
                        Else
                            strValue = "on"
                        End If
                        frmMain.dgData.Item(3, i).Value = strValue
                    End If
                    If i = 3 Then
                        siValue = engine.engine3_alternate_air
                        ' Plain ToString again, so the number of decimals in this row varies with
                        ' the value, unlike its neighbours.
                        frmMain.dgData.Item(3, i).Value = siValue.ToString()
                    End If
                    If i = 4 Then
                        siValue = engine.engine3_brake_power
                        frmMain.dgData.Item(3, i).Value = siValue.ToString("##0.00")
                    End If
                    If i = 5 Then
                        siValue = engine.engine3_carb_temp
                        If frmMain.cboRecipTemp.Text = "Fahrenheit" Then
                            siValue = C_to_F(siValue)
                        End If
                        frmMain.dgData.Item(3, i).Value = siValue.ToString("##0.00")
                    End If
                    If i = 6 Then
                        siValue = engine.engine3_combustion
                        If siValue.ToString() = "0" Then
                            strValue = "false"
                        Else
                            strValue = "true"
                        End If
                        frmMain.dgData.Item(3, i).Value = strValue
                    End If
                    If i = 7 Then
                        siValue = engine.engine3_coolant_res
                        frmMain.dgData.Item(3, i).Value = siValue.ToString("##0.00")
                    End If
                    If i = 8 Then
                        siValue = engine.engine3_coolant_pct
                        frmMain.dgData.Item(3, i).Value = siValue.ToString("##0.00")
                    End If
                    If i = 9 Then
                        siValue = engine.engine3_cowl_flaps
                        frmMain.dgData.Item(3, i).Value = siValue.ToString("##0.00")
                    End If
                    If i = 10 Then
                        siValue = engine.engine3_cht
                        If frmMain.cboRecipTemp.Text = "Fahrenheit" Then
                            siValue = C_to_F(siValue)
                        End If
                        frmMain.dgData.Item(3, i).Value = siValue.ToString("##0.00")
                    End If
                    If i = 11 Then
                        siValue = engine.engine3_egt
                        If frmMain.cboRecipTemp.Text = "Fahrenheit" Then
                            siValue = C_to_F(siValue)
                        End If
                        frmMain.dgData.Item(3, i).Value = siValue.ToString("##0.00")
                    End If
                    If i = 12 Then
                        siValue = engine.engine3_gen_active
                        If siValue.ToString() = "0" Then
                            strValue = "false"
                        Else
                            strValue = "true"
                        End If
                        frmMain.dgData.Item(3, i).Value = strValue
                    End If
                    If i = 13 Then
                        siValue = engine.engine3_gen_switch
                        If siValue.ToString() = "0" Then
                            strValue = "off"
                        Else
                            strValue = "on"
                        End If
                        frmMain.dgData.Item(3, i).Value = strValue
                    End If
                    If i = 14 Then
                        siValue = engine.engine3_hyd_press
                        ' Converted only for the exact "Psi" choice, as in column 2.
                        If frmMain.cboRecipPressure.Text = "Psi" Then
                            siValue = PSF_to_PSI(siValue)
                        End If
                        frmMain.dgData.Item(3, i).Value = siValue.ToString("##0.00")
                    End If
                    If i = 15 Then
                        siValue = engine.engine3_hyd_qty
                        frmMain.dgData.Item(3, i).Value = siValue.ToString("##0.00")
                    End If
                    If i = 16 Then
                        siValue = engine.engine3_mag_left
                        If siValue.ToString() = "0" Then
                            strValue = "off"
                        Else
                            strValue = "on"
                        End If
                        frmMain.dgData.Item(3, i).Value = strValue
                    End If
                    If i = 17 Then
                        siValue = engine.engine3_mag_right
                        If siValue.ToString() = "0" Then
                            strValue = "off"
                        Else
                            strValue = "on"
                        End If
                        frmMain.dgData.Item(3, i).Value = strValue
                    End If
                    If i = 18 Then
                        siValue = engine.engine3_manifold_press
                        ' Same three-way choice on the air-pressure box: "mb", "mm/hg", or raw for
                        ' anything else.
                        If frmMain.cboRecipAirpressure.Text = "mb" Then
                            siValue = HG_to_MB(siValue)
                        ElseIf frmMain.cboRecipAirpressure.Text = "mm/hg" Then
                            siValue = INHG_to_MMHG(siValue)
                        End If
                        frmMain.dgData.Item(3, i).Value = siValue.ToString("##0.00")
                    End If
                    If i = 19 Then
                        siValue = engine.engine3_mixture_lever
                        frmMain.dgData.Item(3, i).Value = siValue.ToString("##0.00")
                    End If
                    If i = 20 Then
                        siValue = engine.engine3_mixture_ratio
                        ' Four decimals, matching the engine-2 mixture ratio row.
                        frmMain.dgData.Item(3, i).Value = siValue.ToString("##0.0000")
                    End If
                    If i = 21 Then
                        siValue = engine.engine3_master_alt
                        If siValue.ToString() = "0" Then
                            strValue = "off"
                        Else
                            strValue = "on"
                        End If
                        frmMain.dgData.Item(3, i).Value = strValue
                    End If
                    If i = 22 Then
                        siValue = engine.engine3_primer
                        If siValue.ToString() = "0" Then
                            strValue = "false"
                        Else
                            strValue = "true"
                        End If
                        frmMain.dgData.Item(3, i).Value = strValue
                    End If
                    If i = 23 Then
                        siValue = engine.engine3_radiator_temp

                        ' The -200 cut-off again applies to the raw value before any Fahrenheit
                        ' conversion, so a sentinel reading never reaches C_to_F.
                        If siValue < -200 Then
                            frmMain.dgData.Item(3, i).Value = "n/a"
                        Else
                            If frmMain.cboRecipTemp.Text = "Fahrenheit" Then
                                siValue = C_to_F(siValue)
                            End If
                            frmMain.dgData.Item(3, i).Value = siValue.ToString("##0.00")
                        End If


                    End If
                    If i = 24 Then
                        siValue = engine.engine3_rpm
                        frmMain.dgData.Item(3, i).Value = siValue.ToString("##0.00")
                    End If
                    If i = 25 Then
                        siValue = engine.engine3_rpm_max
                        frmMain.dgData.Item(3, i).Value = siValue.ToString("##0.00")
                    End If
                    If i = 26 Then
                        siValue = engine.engine3_rpm_reached
                        ' As for engine 2, the value is shown divided by ten: 9870 becomes
                        ' "987.00".
                        frmMain.dgData.Item(3, i).Value = (siValue / 10).ToString("##0.00")
                    End If
                    If i = 27 Then
                        siValue = engine.engine3_starter
                        If siValue.ToString() = "0" Then
                            strValue = "false"
                        Else
                            strValue = "true"
                        End If
                        frmMain.dgData.Item(3, i).Value = strValue
                    End If
                    If i = 28 Then
                        siValue = engine.engine3_starter_active
                        If siValue.ToString() = "0" Then
                            strValue = "off"
                        Else
                            strValue = "on"
                        End If
                        frmMain.dgData.Item(3, i).Value = strValue
                    End If
                    If i = 29 Then
                        siValue = engine.engine3_starter_torque
                        frmMain.dgData.Item(3, i).Value = siValue.ToString("##0.00")
                    End If
                    If i = 30 Then
                        siValue = engine.engine3_throttle_lever
                        frmMain.dgData.Item(3, i).Value = siValue.ToString("##0.00")
                    End If
                    If i = 31 Then
                        siValue = engine.engine3_throttle_lower_limit
                        frmMain.dgData.Item(3, i).Value = siValue.ToString("##0.00")
                    End If
                    If i = 32 Then
                        siValue = engine.engine3_turbo_failed
                        If siValue.ToString() = "0" Then
                            strValue = "false"
                        Else
                            strValue = "true"
                        End If
                        frmMain.dgData.Item(3, i).Value = strValue
                    End If
                    If i = 33 Then
                        siValue = engine.engine3_wastegate
                        frmMain.dgData.Item(3, i).Value = siValue.ToString("##0.00")
                    End If
                    ' This is the highest row either routine writes, and the Fahrenheit rule
                    ' applies here as well. Grid rows past this index are never touched by this
                    ' module's engine-2 or engine-3 routines.
                    If i = 34 Then
                        siValue = engine.engine3_turbo_temp
                        If frmMain.cboRecipTemp.Text = "Fahrenheit" Then
                            siValue = C_to_F(siValue)
                        End If
                        frmMain.dgData.Item(3, i).Value = siValue.ToString("##0.00")
                    End If
                Next i
            End If
        End If


        Exit Sub
		
		
	End Sub
	
	
End Module
