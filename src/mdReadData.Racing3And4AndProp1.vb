' Copies racing data for engines 3 and 4, and propeller 1 data, from the structures passed in into
' the shared grid frmMain.dgData, converting units according to the unit combo boxes on frmMain.
' The two racing readers write only into column 3 or 4 of rows that must already exist, and they
' return early when there are too few engines or no racing fuel unit is chosen. readProp1 first
' decides whether the aircraft gets propeller data at all; if not, it blanks the grid and resets
' pageLoad to -1. Otherwise, when pageLoad is not 4, it rebuilds the rows and headers once, sets
' pageLoad to 4, and then fills column 1. The routines share module state (noEngines, eng_type,
' pageLoad, nRacingItems, nPropItems) and the form's controls, so the grid layout they assume
' depends on which page was built last.
Partial Module mdReadData

    ''' <summary>
    ''' Writes engine 3's racing values into grid column 3, one row per item index from 0 to
    ''' nRacingItems - 1. Only indices 0 to 9 have a branch, so rows past 9 are left untouched. If
    ''' nRacingItems is below 10, the later items are never written.
    ''' </summary>
    Public Sub readRecipEngine3Racing(ByVal engine As mdStruct.Engine3_Recip_Racing_Data)
        Dim tmpValue As Double = 0
        Dim index As Integer = 0
        Dim sTmp As String = ""

        ' With fewer than three engines this column has no meaning, so nothing is written and the
        ' grid keeps whatever it showed before.
        If noEngines < 3 Then Exit Sub
        ' With no unit chosen the routine exits. Any non-empty unit other than "UK gallons" or
        ' "Lbs" leaves the stored value unconverted, so that case shows the source quantity as it
        ' is.
        If frmMain.cboRacingFuel.Text = "" Then Exit Sub

        ' Each index matches at most one of the If blocks below, so every row gets exactly one
        ' value.
        For index = 0 To nRacingItems - 1
            If index = 0 Then
                tmpValue = engine.engine3_anti_det_qty
                ' The same three-way unit choice is repeated for the anti-detonation and nitrous
                ' quantities. "##0.00" always gives two decimals and at least one integer digit,
                ' e.g. 5.456 gives "5.46", 0 gives "0.00" and 1234.5 gives "1234.50".
                If frmMain.cboRacingFuel.Text = "UK gallons" Then
                    tmpValue = US_to_UKGal(tmpValue)
                ElseIf frmMain.cboRacingFuel.Text = "Lbs" Then
                    tmpValue = USGal_to_Lbs_FSGAS(tmpValue)
                End If
                frmMain.dgData.Item(3, index).Value = tmpValue.ToString("##0.00")
            End If
            If index = 1 Then
                tmpValue = engine.engine3_anti_det_qty_max
                If frmMain.cboRacingFuel.Text = "UK gallons" Then
                    tmpValue = US_to_UKGal(tmpValue)
                ElseIf frmMain.cboRacingFuel.Text = "Lbs" Then
                    tmpValue = USGal_to_Lbs_FSGAS(tmpValue)
                End If
                frmMain.dgData.Item(3, index).Value = tmpValue.ToString("##0.00")
            End If
            If index = 2 Then
                tmpValue = engine.engine3_cylinder_health
                ' Treated as a flag through its string form: a Double of zero formats as "0", so
                ' only zero shows "false". Any other value, such as 0.5 or 100, shows "true".
                If tmpValue.ToString = "0" Then
                    sTmp = "false"
                Else
                    sTmp = "true"
                End If
                frmMain.dgData.Item(3, index).Value = sTmp
            End If
            If index = 3 Then
                tmpValue = engine.engine3_detonating
                If tmpValue.ToString = "0" Then
                    sTmp = "false"
                Else
                    sTmp = "true"
                End If
                frmMain.dgData.Item(3, index).Value = sTmp
            End If
            If index = 4 Then
                tmpValue = engine.engine3_emergency_boost

                If tmpValue.ToString = "0" Then
                    sTmp = "false"
                Else
                    sTmp = "true"
                End If
                frmMain.dgData.Item(3, index).Value = sTmp
            End If
            If index = 5 Then
                ' Counts go through the same two-decimal format, so 4 cylinders show as "4.00".
                tmpValue = engine.engine3_num_cylinders
                frmMain.dgData.Item(3, index).Value = tmpValue.ToString("##0.00")
            End If
            If index = 6 Then
                tmpValue = engine.engine3_num_cylinders_failed
                frmMain.dgData.Item(3, index).Value = tmpValue.ToString("##0.00")
            End If
            If index = 7 Then
                tmpValue = engine.engine3_nitrous_tank_qty
                If frmMain.cboRacingFuel.Text = "UK gallons" Then
                    tmpValue = US_to_UKGal(tmpValue)
                ElseIf frmMain.cboRacingFuel.Text = "Lbs" Then
                    tmpValue = USGal_to_Lbs_FSGAS(tmpValue)
                End If
                frmMain.dgData.Item(3, index).Value = tmpValue.ToString("##0.00")
            End If
            If index = 8 Then
                tmpValue = engine.engine3_nitrous_tank_qty_max
                If frmMain.cboRacingFuel.Text = "UK gallons" Then
                    tmpValue = US_to_UKGal(tmpValue)
                ElseIf frmMain.cboRacingFuel.Text = "Lbs" Then
                    tmpValue = USGal_to_Lbs_FSGAS(tmpValue)
                End If
                frmMain.dgData.Item(3, index).Value = tmpValue.ToString("##0.00")
            End If
            If index = 9 Then
                ' Zero reads as "closed"; any other value reads as "open".
                tmpValue = engine.engine3_nitrous_valve
                If tmpValue.ToString = "0" Then
                    sTmp = "closed"
                Else
                    sTmp = "open"
                End If
                frmMain.dgData.Item(3, index).Value = sTmp
            End If
        Next
    End Sub

    ''' <summary>
    ''' Same as the engine 3 reader, but it writes engine 4's racing values into grid column 4, for
    ''' the same rows 0 to 9 and with the same unit and flag rules.
    ''' </summary>
    Public Sub readRecipEngine4Racing(ByVal engine As mdStruct.Engine4_Recip_Racing_Data)
        Dim tmpValue As Double = 0
        Dim index As Integer = 0
        ' No initial value is needed because each flag branch assigns sTmp before it is written to
        ' the grid.
        Dim sTmp As String

        ' Column 4 is filled only when at least four engines are reported.
        If noEngines < 4 Then Exit Sub
        If frmMain.cboRacingFuel.Text = "" Then Exit Sub

        For index = 0 To nRacingItems - 1
            If index = 0 Then
                tmpValue = engine.engine4_anti_det_qty
                If frmMain.cboRacingFuel.Text = "UK gallons" Then
                    tmpValue = US_to_UKGal(tmpValue)
                ElseIf frmMain.cboRacingFuel.Text = "Lbs" Then
                    tmpValue = USGal_to_Lbs_FSGAS(tmpValue)
                End If
                ' Same two-decimal formatting as the engine 3 column, so the two racing columns
                ' line up.
                frmMain.dgData.Item(4, index).Value = tmpValue.ToString("##0.00")
            End If
            If index = 1 Then
                tmpValue = engine.engine4_anti_det_qty_max
                If frmMain.cboRacingFuel.Text = "UK gallons" Then
                    tmpValue = US_to_UKGal(tmpValue)
                ElseIf frmMain.cboRacingFuel.Text = "Lbs" Then
                    tmpValue = USGal_to_Lbs_FSGAS(tmpValue)
                End If
                frmMain.dgData.Item(4, index).Value = tmpValue.ToString("##0.00")
            End If
            If index = 2 Then
                tmpValue = engine.engine4_cylinder_health
                If tmpValue.ToString = "0" Then
                    sTmp = "false"
                Else
                    sTmp = "true"
                End If
                frmMain.dgData.Item(4, index).Value = sTmp
            End If
            If index = 3 Then
                tmpValue = engine.engine4_detonating
                If tmpValue.ToString = "0" Then
                    sTmp = "false"
                Else
                    sTmp = "true"
                End If
                frmMain.dgData.Item(4, index).Value = sTmp
            End If
            If index = 4 Then
                tmpValue = engine.engine4_emergency_boost
                If tmpValue.ToString = "0" Then
                    sTmp = "false"
                Else
                    sTmp = "true"
                End If
                frmMain.dgData.Item(4, index).Value = sTmp
            End If
            If index = 5 Then
                tmpValue = engine.engine4_num_cylinders
                frmMain.dgData.Item(4, index).Value = tmpValue.ToString("##0.00")
            End If
            If index = 6 Then
                tmpValue = engine.engine4_num_cylinders_failed
                frmMain.dgData.Item(4, index).Value = tmpValue.ToString("##0.00")
            End If
            If index = 7 Then
                tmpValue = engine.engine4_nitrous_tank_qty
                If frmMain.cboRacingFuel.Text = "UK gallons" Then
                    tmpValue = US_to_UKGal(tmpValue)
                ElseIf frmMain.cboRacingFuel.Text = "Lbs" Then
                    tmpValue = USGal_to_Lbs_FSGAS(tmpValue)
                End If
                frmMain.dgData.Item(4, index).Value = tmpValue.ToString("##0.00")
            End If
            If index = 8 Then
                tmpValue = engine.engine4_nitrous_tank_qty_max
                If frmMain.cboRacingFuel.Text = "UK gallons" Then
                    tmpValue = US_to_UKGal(tmpValue)
                ElseIf frmMain.cboRacingFuel.Text = "Lbs" Then
                    tmpValue = USGal_to_Lbs_FSGAS(tmpValue)
                End If
                frmMain.dgData.Item(4, index).Value = tmpValue.ToString("##0.00")
            End If
            If index = 9 Then
                tmpValue = engine.engine4_nitrous_valve
                ' Zero means "closed" and anything else means "open", as for engine 3.
                If tmpValue.ToString = "0" Then
                    sTmp = "closed"
                Else
                    sTmp = "open"
                End If
                frmMain.dgData.Item(4, index).Value = sTmp
            End If
        Next
    End Sub


    ''' <summary>
    ''' Shows propeller 1 data in grid column 1. The rows and headers are built only on the first
    ''' call after the page changes, and values are written only once both the angle unit and the
    ''' thrust unit are chosen.
    ''' </summary>
    Public Sub readProp1(ByVal props As mdStruct.Prop1_Data)
        Dim tmpValue As Double = 0
        Dim index As Integer = 0
        Dim sTmp As String = Nothing

        ' Data to only appear on propeller aircraft
        frmMain.dgData.ColumnHeadersVisible = True
        ' Or evaluates every condition. Any eng_type from 1 to 4, or no engines at all, takes the
        ' "No Data" path; any other eng_type with at least one engine continues.
        If noEngines < 1 Or eng_type = 1 Or eng_type = 2 Or eng_type = 3 Or eng_type = 4 Then
            frmMain.dgData.Columns(0).HeaderText = "No Data"
            frmMain.dgData.Columns(1).HeaderText = ""
            frmMain.dgData.Columns(2).HeaderText = ""
            frmMain.dgData.Columns(3).HeaderText = ""
            frmMain.dgData.Columns(4).HeaderText = ""

            ' Hiding the four data columns leaves only column 0, which carries the "No Data"
            ' header.
            frmMain.dgData.Columns("clData1").Visible = False
            frmMain.dgData.Columns("clData2").Visible = False
            frmMain.dgData.Columns("clData3").Visible = False
            frmMain.dgData.Columns("clData4").Visible = False

            ' The props group is hidden on this path, but grpBlank is only changed in the Else
            ' branch. pageLoad is cleared so that the page is built again for a propeller.
            frmMain.grpProps.Visible = False
            pageLoad = -1
            Exit Sub
        Else
            ' On the propeller path the blank group is hidden and the props group shown, the
            ' reverse of the other branch.
            frmMain.grpBlank.Visible = False
            frmMain.grpProps.Visible = True
        End If

        ' pageLoad = 4 marks the propeller layout as built, so the rows are rebuilt only when
        ' another page, or the reset to -1 above, has changed it. The noEngines test always passes
        ' here, because fewer than one engine already exited.
        If pageLoad <> 4 And noEngines > 0 Then
            pageLoad = 4
            ' The existing rows are cleared before the propeller labels are added, so earlier
            ' pages leave no rows behind.
            frmMain.dgData.Rows.Clear()
            frmMain.dgData.Columns("clData1").Visible = True

            ' Add rows to datagrid
            For index = 0 To nPropItems - 1
                Dim row As DataGridViewRow
                ' Each new row is cloned from the grid's first row, so it takes that row's cell
                ' layout.
                row = frmMain.dgData.Rows(0).Clone
                If index = 0 Then
                    row.Cells(0).Value = "Autocruise active"
                End If
                If index = 1 Then
                    row.Cells(0).Value = "Autofeather armed"
                End If
                If index = 2 Then
                    row.Cells(0).Value = "Beta"
                End If
                If index = 3 Then
                    row.Cells(0).Value = "Beta max"
                End If
                If index = 4 Then
                    row.Cells(0).Value = "Beta min"
                End If
                If index = 5 Then
                    row.Cells(0).Value = "Beta min reverse"
                End If
                If index = 6 Then
                    row.Cells(0).Value = "De-ice switch"
                End If
                If index = 7 Then
                    row.Cells(0).Value = "Feathered"
                End If
                If index = 8 Then
                    row.Cells(0).Value = "Feathering inhibited"
                End If
                If index = 9 Then
                    row.Cells(0).Value = "Feather switch"
                End If
                If index = 10 Then
                    row.Cells(0).Value = "Lever position"
                End If
                If index = 11 Then
                    row.Cells(0).Value = "RPM"
                End If
                If index = 12 Then
                    row.Cells(0).Value = "RPM max"
                End If
                If index = 13 Then
                    row.Cells(0).Value = "Rotation angle"
                End If
                If index = 14 Then
                    row.Cells(0).Value = "Sync active"
                End If
                If index = 15 Then
                    row.Cells(0).Value = "Sync delta lever"
                End If
                If index = 16 Then
                    row.Cells(0).Value = "Thrust"
                End If
                ' If nPropItems is larger than 17, the extra rows are still added but get no
                ' label.
                frmMain.dgData.Rows.Add(row)
            Next

            ' All headers are blanked first, so headers left over from an earlier page never
            ' survive into this layout.
            frmMain.dgData.Columns(0).HeaderText = ""
            frmMain.dgData.Columns(1).HeaderText = ""
            frmMain.dgData.Columns(2).HeaderText = ""
            frmMain.dgData.Columns(3).HeaderText = ""
            frmMain.dgData.Columns(4).HeaderText = ""

            ' Columns 2 to 4 are hidden and then shown again only as far as the engine count
            ' reaches. For example, with noEngines = 2 the headers read Source, Prop 1 and Prop 2,
            ' and clData3 and clData4 stay hidden.
            frmMain.dgData.Columns("clData2").Visible = False
            frmMain.dgData.Columns("clData3").Visible = False
            frmMain.dgData.Columns("clData4").Visible = False

            frmMain.dgData.Columns(0).HeaderText = "Source"

            ' This always sets the header, since noEngines is at least 1 on this path.
            If noEngines > 0 Then frmMain.dgData.Columns(1).HeaderText = "Prop 1"
            If noEngines > 1 Then
                frmMain.dgData.Columns(2).HeaderText = "Prop 2"
                frmMain.dgData.Columns("clData2").Visible = True
            End If
            If noEngines > 2 Then
                frmMain.dgData.Columns(3).HeaderText = "Prop 3"
                frmMain.dgData.Columns("clData3").Visible = True
            End If
            If noEngines > 3 Then
                frmMain.dgData.Columns(4).HeaderText = "Prop 4"
                frmMain.dgData.Columns("clData4").Visible = True
            End If
        End If

        ' Values are written only when both unit boxes have a selection. Otherwise the empty box
        ' is marked red below and column 1 keeps its previous contents.
        If frmMain.cboPropAngles.Text <> "" And frmMain.cboPropThrust.Text <> "" Then
            ' Both boxes are reset to the normal white and blue look, so any red warning from an
            ' earlier call is cleared.
            frmMain.cboPropAngles.BackColor = Color.White
            frmMain.cboPropAngles.ForeColor = Color.MediumBlue
            frmMain.cboPropThrust.BackColor = Color.White
            frmMain.cboPropThrust.ForeColor = Color.MediumBlue

            For index = 0 To nPropItems - 1

                If index = 0 Then
                    tmpValue = props.prop1_autocruise_active
                    If tmpValue.ToString = "0" Then
                        sTmp = "false"
                    Else
                        sTmp = "true"
                    End If
                    ' Each flag is shown as "false" for zero and "true" for anything else; the
                    ' de-ice and feather switches use "off" and "on" instead.
                    frmMain.dgData.Item(1, index).Value = sTmp
                End If
                If index = 1 Then
                    tmpValue = props.prop1_autofeather_armed
                    If tmpValue.ToString = "0" Then
                        sTmp = "false"
                    Else
                        sTmp = "true"
                    End If
                    frmMain.dgData.Item(1, index).Value = sTmp
                End If
                If index = 2 Then
                    tmpValue = props.prop1_beta
                    ' Beta angles, and the rotation angle further down, are converted by
                    ' Rad_to_Deg only when "Degrees" is selected. Any other selection shows the
                    ' stored value unconverted.
                    If frmMain.cboPropAngles.Text = "Degrees" Then tmpValue = Rad_to_Deg(tmpValue)
                    frmMain.dgData.Item(1, index).Value = tmpValue.ToString("##0.00")
                End If
                If index = 3 Then
                    tmpValue = props.prop1_beta_max
                    If frmMain.cboPropAngles.Text = "Degrees" Then tmpValue = Rad_to_Deg(tmpValue)
                    frmMain.dgData.Item(1, index).Value = tmpValue.ToString("##0.00")
                End If
                If index = 4 Then
                    tmpValue = props.prop1_beta_min
                    If frmMain.cboPropAngles.Text = "Degrees" Then tmpValue = Rad_to_Deg(tmpValue)
                    frmMain.dgData.Item(1, index).Value = tmpValue.ToString("##0.00")
                End If
                If index = 5 Then
                    tmpValue = props.prop1_beta_min_reverse
                    If frmMain.cboPropAngles.Text = "Degrees" Then tmpValue = Rad_to_Deg(tmpValue)
                    frmMain.dgData.Item(1, index).Value = tmpValue.ToString("##0.00")
                End If
                If index = 6 Then
                    tmpValue = props.prop1_deice_switch
                    If tmpValue.ToString = "0" Then
                        sTmp = "off"
                    Else
                        sTmp = "on"
                    End If
                    frmMain.dgData.Item(1, index).Value = sTmp
                End If
                If index = 7 Then
                    tmpValue = props.prop1_feathered
                    If tmpValue.ToString = "0" Then
                        sTmp = "false"
                    Else
                        sTmp = "true"
                    End If
                    frmMain.dgData.Item(1, index).Value = sTmp
                End If
                If index = 8 Then
                    tmpValue = props.prop1_feathering_inhibit
                    If tmpValue.ToString = "0" Then
                        sTmp = "false"
                    Else
                        sTmp = "true"
                    End If
                    frmMain.dgData.Item(1, index).Value = sTmp
                End If
                If index = 9 Then
                    tmpValue = props.prop1_feather_switch
                    If tmpValue.ToString = "0" Then
                        sTmp = "off"
                    Else
                        sTmp = "on"
                    End If
                    frmMain.dgData.Item(1, index).Value = sTmp
                End If
                If index = 10 Then
                    tmpValue = props.prop1_lever_pos
                    ' Lever position and both RPM values use one decimal, e.g. 2400 shows as
                    ' "2400.0".
                    frmMain.dgData.Item(1, index).Value = tmpValue.ToString("##0.0")
                End If
                If index = 11 Then
                    tmpValue = props.prop1_rpm
                    frmMain.dgData.Item(1, index).Value = tmpValue.ToString("##0.0")
                End If
                If index = 12 Then
                    tmpValue = props.prop1_rpm_max
                    frmMain.dgData.Item(1, index).Value = tmpValue.ToString("##0.0")
                End If
                If index = 13 Then
                    tmpValue = props.prop1_rotation_angle
                    If frmMain.cboPropAngles.Text = "Degrees" Then tmpValue = Rad_to_Deg(tmpValue)
                    frmMain.dgData.Item(1, index).Value = tmpValue.ToString("##0.00")
                End If
                If index = 14 Then
                    tmpValue = props.prop1_sync_active
                    If tmpValue.ToString = "0" Then
                        sTmp = "false"
                    Else
                        sTmp = "true"
                    End If
                    frmMain.dgData.Item(1, index).Value = sTmp
                End If
                If index = 15 Then
                    tmpValue = props.prop1_sync_delta_lever
                    ' This row alone uses ToString with no format, so it shows the value's full
                    ' default text, e.g. 0.125 stays "0.125" instead of being rounded.
                    frmMain.dgData.Item(1, index).Value = tmpValue.ToString()
                End If
                If index = 16 Then
                    tmpValue = props.prop1_thrust
                    ' Thrust is converted with LB_to_KG only when "Kilograms" is selected;
                    ' otherwise the stored value is shown.
                    If frmMain.cboPropThrust.Text = "Kilograms" Then tmpValue = LB_to_KG(tmpValue)
                    frmMain.dgData.Item(1, index).Value = tmpValue.ToString("##0.00")
                End If
            Next
        Else
            ' Each box is checked on its own. Choosing one unit clears its red marking while the
            ' other box stays red until it is chosen too.
            If frmMain.cboPropAngles.Text = "" Then
                frmMain.cboPropAngles.BackColor = Color.Red
                frmMain.cboPropAngles.ForeColor = Color.Black
            Else
                frmMain.cboPropAngles.BackColor = Color.White
                frmMain.cboPropAngles.ForeColor = Color.MediumBlue
            End If
            If frmMain.cboPropThrust.Text = "" Then
                frmMain.cboPropThrust.BackColor = Color.Red
                frmMain.cboPropThrust.ForeColor = Color.Black
            Else
                frmMain.cboPropThrust.BackColor = Color.White
                frmMain.cboPropThrust.ForeColor = Color.MediumBlue
            End If
        End If
    End Sub

End Module
