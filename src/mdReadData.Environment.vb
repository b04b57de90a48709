' Fills the environment page of frmMain's data grid from an Environment_Data record. On the first
' call after another page was shown (pageLoad not 12), it hides the extra columns and appends one
' labelled row per environment field. After that, it only rewrites the value column. Values are
' written only when all four unit combo boxes (pressure, temperature, wind speed, altitude) have a
' selection, and each value is converted to the chosen unit. When any combo is empty, the empty
' ones are painted red and the grid keeps whatever values it showed before.
Partial Module mdReadData

    Sub readEnvironment(ByVal env As Environment_Data)
        Dim tmp As Double = 0
        Dim strTmp As String = ""

        Dim x As Integer = 0
        With frmMain.dgData
            'turn on column headers
            .ColumnHeadersVisible = True

            ' pageLoad records which page the grid is laid out for, so the column setup and row
            ' labels are built only once per switch to this page. Repeated refreshes of the
            ' environment page skip straight to the value update instead of appending another set
            ' of rows.
            If pageLoad <> 12 Then
                pageLoad = 12
                ' make second and third and fourth columns invisible
                frmMain.dgData.Columns("clData2").Visible = False
                frmMain.dgData.Columns("clData3").Visible = False
                frmMain.dgData.Columns("clData4").Visible = False

                ' Only column 0 (labels) and clData1 (values) stay visible, so the value column is
                ' widened to hold texts such as the measurement-unit names.
                frmMain.dgData.Columns("clData1").Width = 150

                ' Each new row is a clone of grid row 0, so the grid must already hold at least
                ' one row. Labels exist only for x from 0 to 24, so any row past index 24 would be
                ' added with an empty label.
                For x = 0 To nAirEnv - 1
                    Dim newRow As DataGridViewRow = frmMain.dgData.Rows(0).Clone
                    If x = 0 Then newRow.Cells(0).Value = "Measurement units"
                    If x = 1 Then newRow.Cells(0).Value = "Aircraft wind X"
                    If x = 2 Then newRow.Cells(0).Value = "Aircraft wind Y"
                    If x = 3 Then newRow.Cells(0).Value = "Aircraft wind Z"
                    If x = 4 Then newRow.Cells(0).Value = "Ambient density"
                    If x = 5 Then newRow.Cells(0).Value = "Ambient in cloud"
                    If x = 6 Then newRow.Cells(0).Value = "Ambient precipitation"
                    If x = 7 Then newRow.Cells(0).Value = "Ambient precipitation rate"
                    If x = 8 Then newRow.Cells(0).Value = "Ambient pressure"
                    If x = 9 Then newRow.Cells(0).Value = "Ambient temperature"
                    If x = 10 Then newRow.Cells(0).Value = "Ambient wind direction"
                    If x = 11 Then newRow.Cells(0).Value = "Ambient wind velocity"
                    If x = 12 Then newRow.Cells(0).Value = "Ambient wind X (east/west)"
                    If x = 13 Then newRow.Cells(0).Value = "Ambient wind Y (vertical)"
                    If x = 14 Then newRow.Cells(0).Value = "Ambient wind Z (north/south)"
                    If x = 15 Then newRow.Cells(0).Value = "Ambient visibility distance"
                    If x = 16 Then newRow.Cells(0).Value = "Barometric press"
                    If x = 17 Then newRow.Cells(0).Value = "Ground velocity"
                    If x = 18 Then newRow.Cells(0).Value = "Pressure altitude"
                    If x = 19 Then newRow.Cells(0).Value = "Sea level pressure"
                    If x = 20 Then newRow.Cells(0).Value = "Standard atmospheric temp"
                    If x = 21 Then newRow.Cells(0).Value = "Surface condition"
                    If x = 22 Then newRow.Cells(0).Value = "Surface type"
                    If x = 23 Then newRow.Cells(0).Value = "Total air temp"
                    If x = 24 Then newRow.Cells(0).Value = "Windshield rain"

                    frmMain.dgData.Rows.Add(newRow)
                Next

                ' The headers are set only inside the first-load branch, because later calls reuse
                ' the same layout.
                With frmMain
                    .dgData.Columns(0).HeaderText = "Environment"
                    .dgData.Columns(1).HeaderText = "Data"
                End With
            End If

            ' All four unit selections are required because many rows depend on one of them. With
            ' a blank combo, the conversion checks below would leave values in the stored units
            ' without any sign of it. The combos are reset to white and blue here, which clears
            ' any red marking from an earlier incomplete call.
            If frmMain.cboAirEnvPressure.Text <> "" And frmMain.cboAirEnvTemp.Text <> "" And
                    frmMain.cboAirEnvWindspeed.Text <> "" And frmMain.cboEnvAlt.Text <> "" Then
                frmMain.cboAirEnvPressure.ForeColor = Color.MediumBlue
                frmMain.cboAirEnvPressure.BackColor = Color.White
                frmMain.cboAirEnvTemp.ForeColor = Color.MediumBlue
                frmMain.cboAirEnvTemp.BackColor = Color.White
                frmMain.cboAirEnvWindspeed.ForeColor = Color.MediumBlue
                frmMain.cboAirEnvWindspeed.BackColor = Color.White
                frmMain.cboEnvAlt.ForeColor = Color.MediumBlue
                frmMain.cboEnvAlt.BackColor = Color.White
                ' The value for label x is written to grid row x, column 1. The If x = n blocks
                ' must therefore keep the same numbering as the label list above.
                For x = 0 To nAirEnv - 1
                    ' measure is compared against 0, 1 and 2 only. Any other code leaves the cell
                    ' unchanged.
                    If x = 0 Then
                        tmp = env.measure


                        If tmp = 0 Then .Item(1, x).Value = "U.S. system (feet/inches)"
                        If tmp = 1 Then .Item(1, x).Value = "Hybrid (feet/millibars)"
                        If tmp = 2 Then .Item(1, x).Value = "Metric (metres/millibars)"

                    End If

                    ' Wind-type values are passed through KT_to_MPH or KT_to_KMH when the
                    ' wind-speed combo reads "MPH" or "KmH". Any other selection shows the stored
                    ' value as it is.
                    If x = 1 Then
                        tmp = env.aircraft_wind_x
                        If frmMain.cboAirEnvWindspeed.Text = "MPH" Then tmp = KT_to_MPH(tmp)
                        If frmMain.cboAirEnvWindspeed.Text = "KmH" Then tmp = KT_to_KMH(tmp)
                        ' "##0.00" always gives two decimals and at least one integer digit:
                        ' 3.14159 shows as "3.14", 0.5 as "0.50" and 1234.5 as "1234.50".
                        .Item(1, x).Value = tmp.ToString("##0.00")
                    End If
                    If x = 2 Then
                        tmp = env.aircraft_wind_y
                        If frmMain.cboAirEnvWindspeed.Text = "MPH" Then tmp = KT_to_MPH(tmp)
                        If frmMain.cboAirEnvWindspeed.Text = "KmH" Then tmp = KT_to_KMH(tmp)
                        .Item(1, x).Value = tmp.ToString("##0.00")
                    End If
                    If x = 3 Then
                        tmp = env.aircraft_wind_z
                        If frmMain.cboAirEnvWindspeed.Text = "MPH" Then tmp = KT_to_MPH(tmp)
                        If frmMain.cboAirEnvWindspeed.Text = "KmH" Then tmp = KT_to_KMH(tmp)
                        .Item(1, x).Value = tmp.ToString("##0.00")
                    End If
                    ' Density has no unit combo, so it is shown without conversion.
                    If x = 4 Then
                        tmp = env.ambient_density
                        .Item(1, x).Value = tmp.ToString("##0.00")
                    End If
                    If x = 5 Then
                        ' The flag is held in a Double and tested through its string form. Only an
                        ' exact 0 gives "false"; any other value, including 0.5 or -1, gives
                        ' "true".
                        tmp = env.ambient_in_cloud 'bool
                        If tmp.ToString = "0" Then
                            strTmp = "false"
                        Else
                            strTmp = "true"
                        End If
                        .Item(1, x).Value = strTmp
                    End If
                    If x = 6 Then
                        tmp = env.ambient_precip
                        ' The numeric code is used directly as the index into precip_type, so it
                        ' must lie within that lookup's range.
                        .Item(1, x).Value = precip_type(tmp).ToString
                    End If
                    ' The rate row reads ambient_precip first. When that code is 2, the row shows
                    ' "none" whatever ambient_precip_rate holds; otherwise the rate code indexes
                    ' precip_rate.
                    If x = 7 Then
                        tmp = env.ambient_precip
                        If tmp = 2 Then
                            strTmp = "none"
                            .Item(1, x).Value = strTmp
                        Else
                            tmp = env.ambient_precip_rate
                            .Item(1, x).Value = precip_rate(tmp).ToString
                        End If
                    End If
                    If x = 8 Then
                        tmp = env.ambient_pressure
                        ' Pressures are converted through MB_to_HG only for the exact text
                        ' "In/Hg". Any other pressure choice shows the stored value.
                        If frmMain.cboAirEnvPressure.Text = "In/Hg" Then tmp = MB_to_HG(tmp)
                        .Item(1, x).Value = tmp.ToString("##0.00")
                    End If
                    If x = 9 Then
                        tmp = env.ambient_temperature
                        ' Temperatures are converted through C_to_F only when the combo reads
                        ' "Fahrenheit". Otherwise the stored value is shown.
                        If frmMain.cboAirEnvTemp.Text = "Fahrenheit" Then tmp = C_to_F(tmp)
                        .Item(1, x).Value = tmp.ToString("##0.00")
                    End If
                    ' The wind direction is shown without conversion, because the wind-speed unit
                    ' does not apply to an angle.
                    If x = 10 Then
                        tmp = env.ambient_wind_direction
                        .Item(1, x).Value = tmp.ToString("##0.00")
                    End If
                    If x = 11 Then
                        tmp = env.ambient_wind_velocity
                        If frmMain.cboAirEnvWindspeed.Text = "MPH" Then tmp = KT_to_MPH(tmp)
                        If frmMain.cboAirEnvWindspeed.Text = "KmH" Then tmp = KT_to_KMH(tmp)
                        .Item(1, x).Value = tmp.ToString("##0.00")
                    End If
                    If x = 12 Then
                        tmp = env.ambient_wind_x
                        If frmMain.cboAirEnvWindspeed.Text = "MPH" Then tmp = KT_to_MPH(tmp)
                        If frmMain.cboAirEnvWindspeed.Text = "KmH" Then tmp = KT_to_KMH(tmp)
                        .Item(1, x).Value = tmp.ToString("##0.00")
                    End If
                    If x = 13 Then
                        tmp = env.ambient_wind_y
                        If frmMain.cboAirEnvWindspeed.Text = "MPH" Then tmp = KT_to_MPH(tmp)
                        If frmMain.cboAirEnvWindspeed.Text = "KmH" Then tmp = KT_to_KMH(tmp)
                        .Item(1, x).Value = tmp.ToString("##0.00")
                    End If
                    If x = 14 Then
                        tmp = env.ambient_wind_z
                        If frmMain.cboAirEnvWindspeed.Text = "MPH" Then tmp = KT_to_MPH(tmp)
                        If frmMain.cboAirEnvWindspeed.Text = "KmH" Then tmp = KT_to_KMH(tmp)
                        .Item(1, x).Value = tmp.ToString("##0.00")
                    End If
                    ' "##000.00" pads to at least three integer digits, so a visibility of 5 shows
                    ' as "005.00" and 12345.6 as "12345.60".
                    If x = 15 Then
                        tmp = env.ambient_visibility
                        .Item(1, x).Value = tmp.ToString("##000.00")
                    End If

                    ' Barometric pressure follows the same pressure-unit rule as the ambient and
                    ' sea-level pressures.
                    If x = 16 Then
                        tmp = env.baro_pressure
                        If frmMain.cboAirEnvPressure.Text = "In/Hg" Then tmp = MB_to_HG(tmp)
                        .Item(1, x).Value = tmp.ToString("##0.00")
                    End If
                    If x = 17 Then
                        tmp = env.ground_velocity
                        If frmMain.cboAirEnvWindspeed.Text = "MPH" Then tmp = KT_to_MPH(tmp)
                        If frmMain.cboAirEnvWindspeed.Text = "KmH" Then tmp = KT_to_KMH(tmp)
                        .Item(1, x).Value = tmp.ToString("##0.00")
                    End If
                    If x = 18 Then
                        ' Altitude uses its own combo. The value is converted through MTR_to_FT
                        ' only for "Feet", and the "###0.00" format gives 250.5 as "250.50".
                        tmp = env.pressureAlt
                        If frmMain.cboEnvAlt.Text = "Feet" Then tmp = MTR_to_FT(tmp)
                        .Item(1, x).Value = tmp.ToString("###0.00")
                    End If
                    If x = 19 Then
                        tmp = env.sea_level_pressure
                        If frmMain.cboAirEnvPressure.Text = "In/Hg" Then tmp = MB_to_HG(tmp)
                        .Item(1, x).Value = tmp.ToString("##0.00")
                    End If
                    If x = 20 Then
                        tmp = env.std_atm_temp
                        If frmMain.cboAirEnvTemp.Text = "Fahrenheit" Then tmp = C_to_F(tmp)
                        .Item(1, x).Value = tmp.ToString("##0.00")
                    End If
                    ' The surface condition and surface type codes index runwaySurfaceCondition
                    ' and runwaySurface directly, so an out-of-range code fails on the lookup.
                    If x = 21 Then
                        tmp = env.surface_condition
                        .Item(1, x).Value = runwaySurfaceCondition(tmp).ToString
                    End If
                    If x = 22 Then
                        tmp = env.ground_surface
                        .Item(1, x).Value = runwaySurface(tmp).ToString
                    End If
                    If x = 23 Then
                        tmp = env.total_air_temp
                        If frmMain.cboAirEnvTemp.Text = "Fahrenheit" Then tmp = C_to_F(tmp)
                        .Item(1, x).Value = tmp.ToString("##0.00")
                    End If
                    ' Windshield rain uses the same string test as the in-cloud flag: only an
                    ' exact 0 reads "false".
                    If x = 24 Then
                        tmp = env.windshield_rain
                        If tmp.ToString = "0" Then
                            strTmp = "false"
                        Else
                            strTmp = "true"
                        End If
                        .Item(1, x).Value = strTmp
                    End If
                Next
            Else
                ' Each combo is checked on its own, so only the empty ones turn red and the filled
                ' ones return to white. No grid value is written on this path.
                If frmMain.cboAirEnvPressure.Text = "" Then
                    frmMain.cboAirEnvPressure.BackColor = Color.Red
                    frmMain.cboAirEnvPressure.ForeColor = Color.Black
                Else
                    frmMain.cboAirEnvPressure.BackColor = Color.White
                    frmMain.cboAirEnvPressure.ForeColor = Color.MediumBlue
                End If

                If frmMain.cboAirEnvTemp.Text = "" Then
                    frmMain.cboAirEnvTemp.BackColor = Color.Red
                    frmMain.cboAirEnvTemp.ForeColor = Color.Black
                Else
                    frmMain.cboAirEnvTemp.BackColor = Color.White
                    frmMain.cboAirEnvTemp.ForeColor = Color.MediumBlue
                End If

                If frmMain.cboAirEnvWindspeed.Text = "" Then
                    frmMain.cboAirEnvWindspeed.BackColor = Color.Red
                    frmMain.cboAirEnvWindspeed.ForeColor = Color.Black
                Else
                    frmMain.cboAirEnvWindspeed.BackColor = Color.White
                    frmMain.cboAirEnvWindspeed.ForeColor = Color.MediumBlue
                End If

                If frmMain.cboEnvAlt.Text = "" Then
                    frmMain.cboEnvAlt.BackColor = Color.Red
                    frmMain.cboEnvAlt.ForeColor = Color.Black
                Else
                    frmMain.cboEnvAlt.BackColor = Color.White
                    frmMain.cboEnvAlt.ForeColor = Color.MediumBlue
                End If
            End If
        End With

    End Sub

End Module
