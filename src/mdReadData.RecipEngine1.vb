' Fills the main form's data grid with piston-engine readings taken from an Engine1_Recip_Data
' structure. For any eng_type other than 0, readRecipEngine1 blanks the grid and leaves. Otherwise
' it builds the row labels and the engine column headers once, using pageLoad as a flag shared
' with the form's other pages. On every call after that it writes formatted values into the Engine
' 1 column. Values are written only while noEngines is above zero and all three unit selectors
' (air pressure, pressure, temperature) have a choice; until then, each empty selector is painted
' red.
Option Strict Off
Option Explicit On

Imports System.Math
Imports LockheedMartin.Prepar3D.SimConnect

Partial Module mdReadData

    ''' <summary>
    ''' Called with a fresh engine snapshot each time; the row index i ties each label built in the
    ''' first loop to the value written in the second, so both loops must keep the same order.
    ''' </summary>
    Public Sub readRecipEngine1(ByVal engine As mdStruct.Engine1_Recip_Data)

        ' value holds each reading as a Double before conversion and formatting, and s holds the
        ' text for on/off and true/false rows; both are reused for every row.
        Dim value As Double = 0.0#
        Dim i As Int32 = 0
        Dim s As String = Nothing

        ' Headers are made visible on both paths, so the "No Data" header set below for a
        ' non-piston engine is also shown.
        frmMain.dgData.ColumnHeadersVisible = True

        ' Any eng_type other than 0 hides all data columns and returns before grpRecip is shown,
        ' so no rows are built and no values are written. pageLoad is cleared so that the page is
        ' built again for a piston engine.
        If eng_type <> 0 Then
            frmMain.dgData.Columns("clData1").Visible = False
            frmMain.dgData.Columns("clData2").Visible = False
            frmMain.dgData.Columns("clData3").Visible = False
            frmMain.dgData.Columns("clData4").Visible = False

            frmMain.dgData.Columns(0).HeaderText = "No Data"
            frmMain.dgData.Columns(1).HeaderText = ""
            frmMain.dgData.Columns(2).HeaderText = ""
            frmMain.dgData.Columns(3).HeaderText = ""
            frmMain.dgData.Columns(4).HeaderText = ""
            pageLoad = -1

            Exit Sub
        End If

        ' The piston group box replaces the blank one only once the eng_type check has passed.
        frmMain.grpBlank.Visible = False
        frmMain.grpRecip.Visible = True

        ' A pageLoad of 3 marks the grid as already built for this page, so later calls skip the
        ' rebuild and only refresh values. Headers and column visibility are also set only here,
        ' so a change in noEngines shows up only after pageLoad has been changed elsewhere.
        If pageLoad <> 3 Then

            pageLoad = 3
            ' Clearing drops the rows of whichever page was shown before, so the labels below are
            ' not added twice.
            frmMain.dgData.Rows.Clear()

            For i = 0 To (nRecipItems - 1)

                Dim lrow As System.Windows.Forms.DataGridViewRow

                ' Each new row is cloned from row 0, so a row must still exist at index 0 after
                ' Clear; the clone copies that row's layout, not its values.
                lrow = CType(frmMain.dgData.Rows(0).Clone, System.Windows.Forms.DataGridViewRow)

                If i = 0 Then lrow.Cells(0).Value = "Master Ignition Switch"
                ' Index 1 gets an empty label, and the value loop has no branch for it, so it
                ' stays as a blank spacer row.
                If i = 1 Then lrow.Cells(0).Value = ""
                If i = 2 Then lrow.Cells(0).Value = "Anti-ice"
                If i = 3 Then lrow.Cells(0).Value = "Alternate air"
                If i = 4 Then lrow.Cells(0).Value = "Braking power"
                If i = 5 Then lrow.Cells(0).Value = "Carb temperature"
                If i = 6 Then lrow.Cells(0).Value = "Combustion"
                If i = 7 Then lrow.Cells(0).Value = "Coolant reservoir"
                If i = 8 Then lrow.Cells(0).Value = "Coolant available (percent)"
                If i = 9 Then lrow.Cells(0).Value = "Cowl flaps"
                If i = 10 Then lrow.Cells(0).Value = "Cylinder head temp"
                If i = 11 Then lrow.Cells(0).Value = "EGT"
                If i = 12 Then lrow.Cells(0).Value = "Generator active"
                If i = 13 Then lrow.Cells(0).Value = "Generator switch"
                If i = 14 Then lrow.Cells(0).Value = "Hydraulic pressure"
                If i = 15 Then lrow.Cells(0).Value = "Hydraulic quantity"
                If i = 16 Then lrow.Cells(0).Value = "Magneto (left)"
                If i = 17 Then lrow.Cells(0).Value = "Magneto (right)"
                If i = 18 Then lrow.Cells(0).Value = "Manifold pressure"
                If i = 19 Then lrow.Cells(0).Value = "Mixture lever"
                If i = 20 Then lrow.Cells(0).Value = "Mixture ratio"
                If i = 21 Then lrow.Cells(0).Value = "Master alternator switch"
                If i = 22 Then lrow.Cells(0).Value = "Primer"
                If i = 23 Then lrow.Cells(0).Value = "Radiator temp"
                If i = 24 Then lrow.Cells(0).Value = "RPM"
                If i = 25 Then lrow.Cells(0).Value = "RPM max"
                If i = 26 Then lrow.Cells(0).Value = "RPM reached"
                If i = 27 Then lrow.Cells(0).Value = "Starter"
                If i = 28 Then lrow.Cells(0).Value = "Starter active"
                If i = 29 Then lrow.Cells(0).Value = "Starter torque"
                If i = 30 Then lrow.Cells(0).Value = "Throttle lever"
                If i = 31 Then lrow.Cells(0).Value = "Throttle lower limit (reverse thrust)"
                If i = 32 Then lrow.Cells(0).Value = "Turbocharger failed"
                If i = 33 Then lrow.Cells(0).Value = "Wastegate"
                If i = 34 Then lrow.Cells(0).Value = "Turbocharger temperature"
                ' Rows are appended in loop order, so row i of the grid holds label i.
                frmMain.dgData.Rows.Add(lrow)
            Next

            ' All five headers are reset before the engine count sets them again, so no "No Data"
            ' text or old engine header is left over.
            frmMain.dgData.Columns(0).HeaderText = ""
            frmMain.dgData.Columns(1).HeaderText = ""
            frmMain.dgData.Columns(2).HeaderText = ""
            frmMain.dgData.Columns(3).HeaderText = ""
            frmMain.dgData.Columns(4).HeaderText = ""

            ' Only the first data column is always shown; columns 2 to 4 are unhidden below when
            ' noEngines exceeds 1, 2 or 3. For example, noEngines = 2 shows "Engine 1" and "Engine
            ' 2" and keeps clData3 and clData4 hidden.
            frmMain.dgData.Columns("clData1").Visible = True
            frmMain.dgData.Columns("clData2").Visible = False
            frmMain.dgData.Columns("clData3").Visible = False
            frmMain.dgData.Columns("clData4").Visible = False

            frmMain.dgData.Columns(0).HeaderText = "Source"

            If noEngines > 0 Then
                frmMain.dgData.Columns(1).HeaderText = "Engine 1"
            End If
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

        ' ********************************************************************************************

        If (noEngines > 0) And (frmMain.cboRecipAirpressure.Text <> "") And (frmMain.cboRecipPressure.Text <> "") And (frmMain.cboRecipTemp.Text <> "") Then

            ' A selector with a choice is painted white on medium blue, which clears any red left
            ' by the else branch of an earlier call.
            frmMain.cboRecipAirpressure.BackColor = Color.White
            frmMain.cboRecipAirpressure.ForeColor = Color.MediumBlue
            frmMain.cboRecipPressure.BackColor = Color.White
            frmMain.cboRecipPressure.ForeColor = Color.MediumBlue
            frmMain.cboRecipTemp.BackColor = Color.White
            frmMain.cboRecipTemp.ForeColor = Color.MediumBlue

            ' Each index runs through independent If blocks and matches at most one of them. Only
            ' column 1 (Engine 1) is written in this method, and index 1 has no block, so its cell
            ' is left as cloned.
            For i = 0 To nRecipItems - 1

                If i = 0 Then
                    value = engine.master_ignition
                    ' A reading counts as off only when its text is exactly "0"; any other value,
                    ' such as 1 or 0.5, shows "on".
                    If value.ToString = "0" Then
                        s = "off"
                    Else
                        s = "on"
                    End If
                    frmMain.dgData.Item(1, i).Value = s
                End If

                If i = 2 Then
                    value = engine.engine1_anti_ice
                    If value.ToString = "0" Then
                        s = "off"
                    Else
                        s = "on"
                    End If
                    frmMain.dgData.Item(1, i).Value = s
                End If

                If i = 3 Then
                    value = engine.engine1_alternate_air
                    ' Alternate air is shown with the default Double text rather than a fixed
                    ' pattern, so 1 shows as "1" and 0.25 as "0.25".
                    frmMain.dgData.Item(1, i).Value = value.ToString
                End If

                If i = 4 Then
                    value = engine.engine1_brake_power
                    ' The "##0.00" pattern always gives two decimals and at least one integer
                    ' digit: 152.456 shows "152.46", 0.5 shows "0.50" and -3.2 shows "-3.20".
                    frmMain.dgData.Item(1, i).Value = value.ToString("##0.00")
                End If

                If i = 5 Then

                    value = engine.engine1_carb_temp
                    ' The temperature selector's text must be exactly "Fahrenheit" for C_to_F to
                    ' run; any other choice shows the reading as stored. The same test is used for
                    ' cylinder head, EGT, radiator and turbocharger temperatures.
                    If frmMain.cboRecipTemp.Text = "Fahrenheit" Then
                        value = C_to_F(value)
                    End If
                    frmMain.dgData.Item(1, i).Value = value.ToString("##0.00")

                End If

                If i = 6 Then
                    ' Rows read as states use "true"/"false" wording, and switch-like rows use
                    ' "on"/"off"; in both cases the test is the same text comparison with "0".
                    value = engine.engine1_combustion
                    If value.ToString = "0" Then
                        s = "false"
                    Else
                        s = "true"
                    End If
                    frmMain.dgData.Item(1, i).Value = s
                End If

                If i = 7 Then
                    value = engine.engine1_coolant_res
                    frmMain.dgData.Item(1, i).Value = value.ToString("##0.00")
                End If

                If i = 8 Then
                    value = engine.engine1_coolant_pct
                    frmMain.dgData.Item(1, i).Value = value.ToString("##0.00")
                End If

                If i = 9 Then
                    value = engine.engine1_cowl_flaps
                    frmMain.dgData.Item(1, i).Value = value.ToString("##0.00")
                End If
                If i = 10 Then
                    value = engine.engine1_cht
                    If frmMain.cboRecipTemp.Text = "Fahrenheit" Then
                        value = C_to_F(value)
                    End If
                    frmMain.dgData.Item(1, i).Value = value.ToString("##0.00")
                End If

                If i = 11 Then
                    value = engine.engine1_egt
                    If frmMain.cboRecipTemp.Text = "Fahrenheit" Then
                        value = C_to_F(value)
                    End If
                    frmMain.dgData.Item(1, i).Value = value.ToString("##0.00")
                End If

                If i = 12 Then
                    value = engine.engine1_gen_active
                    If value.ToString = "0" Then
                        s = "false"
                    Else
                        s = "true"
                    End If
                    frmMain.dgData.Item(1, i).Value = s
                End If

                If i = 13 Then
                    value = engine.engine1_gen_switch
                    If value.ToString = "0" Then
                        s = "off"
                    Else
                        s = "on"
                    End If
                    frmMain.dgData.Item(1, i).Value = s
                End If

                If i = 14 Then
                    ' Hydraulic pressure goes through PSF_to_PSI only when the pressure selector
                    ' reads "Psi"; any other choice leaves the value as read.
                    value = engine.engine1_hyd_press
                    If frmMain.cboRecipPressure.Text = "Psi" Then
                        value = PSF_to_PSI(value)
                    End If
                    frmMain.dgData.Item(1, i).Value = value.ToString("##0.00")
                End If

                If i = 15 Then
                    value = engine.engine1_hyd_qty
                    frmMain.dgData.Item(1, i).Value = value.ToString("##0.00")
                End If

                If i = 16 Then
                    value = engine.engine1_mag_left
                    If value.ToString = "0" Then
                        s = "off"
                    Else
                        s = "on"
                    End If
                    frmMain.dgData.Item(1, i).Value = s
                End If

                If i = 17 Then
                    value = engine.engine1_mag_right
                    If value.ToString = "0" Then
                        s = "off"
                    Else
                        s = "on"
                    End If
                    frmMain.dgData.Item(1, i).Value = s
                End If

                If i = 18 Then

                    value = engine.engine1_manifold_press
                    ' The air pressure selector chooses "mb" or "mm/hg"; "in/hg" shows the value
                    ' as read.
                    If frmMain.cboRecipAirpressure.Text = "mb" Then
                        value = HG_to_MB(value)
                    ElseIf frmMain.cboRecipAirpressure.Text = "mm/hg" Then
                        value = INHG_to_MMHG(value)
                    End If
                    ' The manifold pressure is converted before formatting, so the two decimals
                    ' apply to the unit the user chose.
                    frmMain.dgData.Item(1, i).Value = value.ToString("##0.00")

                End If

                If i = 19 Then
                    value = engine.engine1_mixture_lever
                    frmMain.dgData.Item(1, i).Value = value.ToString("##0.00")
                End If

                If i = 20 Then
                    value = engine.engine1_mixture_ratio
                    ' Mixture ratio uses four decimals instead of two, so 0.07345 shows "0.0735"
                    ' where "##0.00" would give "0.07".
                    frmMain.dgData.Item(1, i).Value = value.ToString("##0.0000")
                End If

                If i = 21 Then
                    value = engine.engine1_master_alt
                    If value.ToString = "0" Then
                        s = "off"
                    Else
                        s = "on"
                    End If
                    frmMain.dgData.Item(1, i).Value = s
                End If

                If i = 22 Then
                    value = engine.engine1_primer
                    If value.ToString = "0" Then
                        s = "false"
                    Else
                        s = "true"
                    End If
                    frmMain.dgData.Item(1, i).Value = s
                End If

                If i = 23 Then
                    value = engine.engine1_radiator_temp
                    ' The -200 test runs on the raw reading, before any Fahrenheit conversion, so
                    ' it applies in the stored unit: -250 shows "n/a", while -150 is converted (if
                    ' Fahrenheit is chosen) and formatted.
                    If value < -200 Then
                        frmMain.dgData.Item(1, i).Value = "n/a"
                    Else
                        If frmMain.cboRecipTemp.Text = "Fahrenheit" Then
                            value = C_to_F(value)
                        End If
                        frmMain.dgData.Item(1, i).Value = value.ToString("##0.00")
                    End If
                End If

                If i = 24 Then
                    value = engine.engine1_rpm
                    frmMain.dgData.Item(1, i).Value = value.ToString("##0.00")
                End If

                If i = 25 Then
                    value = engine.engine1_rpm_max
                    frmMain.dgData.Item(1, i).Value = value.ToString("##0.00")
                End If

                If i = 26 Then
                    value = engine.engine1_rpm_reached
                    ' The reading is divided by 10 before display: 25000 shows "2500.00" and 7
                    ' shows "0.70".
                    frmMain.dgData.Item(1, i).Value = (value / 10).ToString("##0.00")
                End If

                If i = 27 Then
                    value = engine.engine1_starter
                    If value.ToString = "0" Then
                        s = "false"
                    Else
                        s = "true"
                    End If
                    frmMain.dgData.Item(1, i).Value = s
                End If

                If i = 28 Then
                    value = engine.engine1_starter_active
                    If value.ToString = "0" Then
                        s = "off"
                    Else
                        s = "on"
                    End If
                    frmMain.dgData.Item(1, i).Value = s
                End If

                If i = 29 Then
                    value = engine.engine1_starter_torque
                    frmMain.dgData.Item(1, i).Value = value.ToString("##0.00")
                End If

                If i = 30 Then
                    value = engine.engine1_throttle_lever
                    frmMain.dgData.Item(1, i).Value = value.ToString("##0.00")
                End If


                If i = 31 Then
                    ' Shown as read with two decimals; a negative limit keeps its sign, so -0.25
                    ' shows "-0.25".
                    value = engine.engine1_throttle_lower_limit
                    frmMain.dgData.Item(1, i).Value = value.ToString("##0.00")
                End If

                If i = 32 Then
                    value = engine.engine1_turbo_failed
                    If value.ToString = "0" Then
                        s = "false"
                    Else
                        s = "true"
                    End If
                    frmMain.dgData.Item(1, i).Value = s
                End If

                If i = 33 Then
                    value = engine.engine1_wastegate
                    frmMain.dgData.Item(1, i).Value = value.ToString("##0.00")
                End If

                If i = 34 Then

                    ' Converted only when the temperature selector reads "Fahrenheit", as for the
                    ' other temperature rows.
                    value = engine.engine1_turbo_temp
                    If frmMain.cboRecipTemp.Text = "Fahrenheit" Then
                        value = C_to_F(value)
                    End If
                    frmMain.dgData.Item(1, i).Value = value.ToString("##0.00")

                End If

            Next
        Else

            ' ********************************************************************************************

            If frmMain.cboRecipAirpressure.Text = "" Then
                ' This branch is reached when noEngines is zero or any selector is empty. Each
                ' selector is checked on its own: empty ones turn red on black and chosen ones go
                ' back to white on medium blue. No grid values are written on this path, so cells
                ' keep whatever they last held.
                frmMain.cboRecipAirpressure.BackColor = Color.Red
                frmMain.cboRecipAirpressure.ForeColor = Color.Black
            Else
                frmMain.cboRecipAirpressure.BackColor = Color.White
                frmMain.cboRecipAirpressure.ForeColor = Color.MediumBlue
            End If

            ' The pressure selector gets the same red or white treatment, whatever the other two
            ' show.
            If frmMain.cboRecipPressure.Text = "" Then
                frmMain.cboRecipPressure.BackColor = Color.Red
                frmMain.cboRecipPressure.ForeColor = Color.Black
            Else
                frmMain.cboRecipPressure.BackColor = Color.White
                frmMain.cboRecipPressure.ForeColor = Color.MediumBlue
            End If

            ' The temperature selector is checked last. With noEngines at zero and all three
            ' chosen, all three stay white and the grid is still not updated.
            If frmMain.cboRecipTemp.Text = "" Then
                frmMain.cboRecipTemp.BackColor = Color.Red
                frmMain.cboRecipTemp.ForeColor = Color.Black
            Else
                frmMain.cboRecipTemp.BackColor = Color.White
                frmMain.cboRecipTemp.ForeColor = Color.MediumBlue
            End If

        End If

    End Sub

End Module
