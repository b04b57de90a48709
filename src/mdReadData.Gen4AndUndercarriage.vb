' Turns two structures of simulator values into readable text in the shared grid on frmMain: one
' for the fourth generator, one for the undercarriage. readGen4 only overwrites column 4 of rows
' that must already exist, and only when noEngines is at least four. readUndercarriage builds its
' own labelled rows once per switch to page 11, tracked in the shared pageLoad, then refreshes
' column 1 on each call while a pressure unit is chosen in cboUCPressure. Both routines turn
' flag-like Doubles into words by testing whether Value.ToString equals "0", and format
' measurements with "##0.00".
Option Explicit On

Partial Module mdReadData

    ''' <summary>
    ''' Fills column 4 for the fourth generator. It reads five members of electrics into rows 17 to
    ''' 21 and puts a "-" in every other row index from 0 to 34. Any row index from 35 up to
    ''' nElectricalItems - 1 is left as it was. Rows are never added here, so the grid must already
    ''' hold at least nElectricalItems rows with a column index 4. Otherwise the Item indexer throws
    ''' ArgumentOutOfRangeException.
    ''' </summary>
    Public Sub readGen4(electrics As mdStruct.Gen4_Data)
        Dim i As Integer = 0
        Dim Value As Double = 0
        Dim TextValue As String = Nothing

        ' With fewer than four engines nothing is written, so column 4 keeps whatever it showed
        ' before this call.
        If noEngines >= 4 Then
            ' Each index matches at most one of the If blocks below, so each cell in column 4 is
            ' written at most once per call.
            For i = 0 To nElectricalItems - 1
                If i = 0 Then
                    ' Rows 0 to 16 have no fourth-generator value and get a dash. The "-"c literal
                    ' is a Char, so the cell's Value holds a Char rather than a String.
                    frmMain.dgData.Item(4, i).Value = "-"c
                End If
                If i = 1 Then
                    frmMain.dgData.Item(4, i).Value = "-"c
                End If
                If i = 2 Then
                    frmMain.dgData.Item(4, i).Value = "-"c
                End If
                If i = 3 Then
                    frmMain.dgData.Item(4, i).Value = "-"c
                End If
                If i = 4 Then
                    frmMain.dgData.Item(4, i).Value = "-"c
                End If
                If i = 5 Then
                    frmMain.dgData.Item(4, i).Value = "-"c
                End If
                If i = 6 Then
                    frmMain.dgData.Item(4, i).Value = "-"c
                End If
                If i = 7 Then
                    frmMain.dgData.Item(4, i).Value = "-"c
                End If
                If i = 8 Then
                    frmMain.dgData.Item(4, i).Value = "-"c
                End If
                If i = 9 Then
                    frmMain.dgData.Item(4, i).Value = "-"c
                End If
                If i = 10 Then
                    frmMain.dgData.Item(4, i).Value = "-"c
                End If
                If i = 11 Then
                    frmMain.dgData.Item(4, i).Value = "-"c
                End If
                If i = 12 Then
                    frmMain.dgData.Item(4, i).Value = "-"c
                End If
                If i = 13 Then
                    frmMain.dgData.Item(4, i).Value = "-"c
                End If
                If i = 14 Then
                    frmMain.dgData.Item(4, i).Value = "-"c
                End If
                If i = 15 Then
                    frmMain.dgData.Item(4, i).Value = "-"c
                End If
                If i = 16 Then
                    frmMain.dgData.Item(4, i).Value = "-"c
                End If
                If i = 17 Then
                    ' Only an exact zero prints as "0", so only 0 gives "false". Values such as 1,
                    ' 0.5 or -2 all give "true", and so does NaN, whose text is "NaN".
                    Value = electrics.gen4_active
                    If Value.ToString = "0" Then
                        TextValue = "false"
                    Else
                        TextValue = "true"
                    End If
                    frmMain.dgData.Item(4, i).Value = TextValue
                End If
                If i = 18 Then
                    Value = electrics.gen4_bus_amps
                    ' "##0.00" always shows two decimals and at least one integer digit. For
                    ' example, 0.5 shows as "0.50" and 1234.5 as "1234.50", because the # signs do
                    ' not cap the number of integer digits. The decimal separator follows the
                    ' current culture.
                    frmMain.dgData.Item(4, i).Value = Value.ToString("##0.00")
                End If
                If i = 19 Then
                    Value = electrics.gen4_bus_switch
                    ' Same zero test as row 17, but the words are off/on. Any non-zero switch
                    ' value reads "on".
                    If Value.ToString = "0" Then
                        TextValue = "off"
                    Else
                        TextValue = "on"
                    End If
                    frmMain.dgData.Item(4, i).Value = TextValue
                End If
                If i = 20 Then
                    Value = electrics.gen4_bus_volts
                    frmMain.dgData.Item(4, i).Value = Value.ToString("##0.00")
                End If
                If i = 21 Then
                    Value = electrics.gen4_switch
                    If Value.ToString = "0" Then
                        TextValue = "off"
                    Else
                        TextValue = "on"
                    End If
                    frmMain.dgData.Item(4, i).Value = TextValue
                End If
                ' Rows 22 to 34 also have no fourth-generator value and get the dash placeholder.
                If i = 22 Then
                    frmMain.dgData.Item(4, i).Value = "-"c
                End If
                If i = 23 Then
                    frmMain.dgData.Item(4, i).Value = "-"c
                End If
                If i = 24 Then
                    frmMain.dgData.Item(4, i).Value = "-"c
                End If
                If i = 25 Then
                    frmMain.dgData.Item(4, i).Value = "-"c
                End If
                If i = 26 Then
                    frmMain.dgData.Item(4, i).Value = "-"c
                End If
                If i = 27 Then
                    frmMain.dgData.Item(4, i).Value = "-"c
                End If
                If i = 28 Then
                    frmMain.dgData.Item(4, i).Value = "-"c
                End If
                If i = 29 Then
                    frmMain.dgData.Item(4, i).Value = "-"c
                End If
                If i = 30 Then
                    frmMain.dgData.Item(4, i).Value = "-"c
                End If
                If i = 31 Then
                    frmMain.dgData.Item(4, i).Value = "-"c
                End If
                If i = 32 Then
                    frmMain.dgData.Item(4, i).Value = "-"c
                End If
                If i = 33 Then
                    frmMain.dgData.Item(4, i).Value = "-"c
                End If
                If i = 34 Then
                    frmMain.dgData.Item(4, i).Value = "-"c
                End If
            Next i
        End If
    End Sub

    ''' <summary>
    ''' Shows undercarriage data in column 1 of the grid. The first call after another page builds
    ''' the layout: it sets pageLoad to 11, shows only clData1, appends one labelled row per index
    ''' and sets the header text. Every call then writes the values for indices 0 to nUCItems - 1,
    ''' but only if cboUCPressure has text. If the box is empty, the values are not refreshed and
    ''' the box is coloured red instead.
    ''' </summary>
    Public Sub readUndercarriage(uc As mdStruct.Undercarriage_Data)
        Dim Value As Double = 0
        Dim TextValue As String = ""
        Dim i As Integer = 0

        ' Headers are made visible on every call, including calls that keep the existing layout.
        frmMain.dgData.ColumnHeadersVisible = True
        ' pageLoad is shared state. Once it is 11, later calls skip the rebuild and only refresh
        ' values, so the label rows are appended just once per switch to this page.
        If Not pageLoad = 11 Then
            pageLoad = 11
            ' Of the four data columns, only clData1 stays visible. Values are written to column
            ' index 1 below, and that column's header is set to "Data" at the end of the rebuild.
            frmMain.dgData.Columns("clData1").Visible = True
            frmMain.dgData.Columns("clData2").Visible = False
            frmMain.dgData.Columns("clData3").Visible = False
            frmMain.dgData.Columns("clData4").Visible = False

            For i = 0 To nUCItems - 1
                ' Rows(0) must exist or this throws. Cloning it gives a new row with the same cell
                ' layout. Adding row 0 itself again would fail, because a row already in a grid
                ' cannot be added a second time.
                Dim dgRow1 As DataGridViewRow = frmMain.dgData.Rows(0).Clone
                ' Labels cover indices 0 to 52. Their order must match the index-to-member mapping
                ' in the value loop, or values appear beside the wrong label. If nUCItems is above
                ' 53, the extra rows get no label from this code.
                If i = 0 Then dgRow1.Cells(0).Value = "Antiskid brakes"
                If i = 1 Then dgRow1.Cells(0).Value = "Aux centre steer pct"
                If i = 2 Then dgRow1.Cells(0).Value = "Aux gear steer angle"
                If i = 3 Then dgRow1.Cells(0).Value = "Aux wheel rot angle"
                If i = 4 Then dgRow1.Cells(0).Value = "Aux wheel pos +/-"
                If i = 5 Then dgRow1.Cells(0).Value = "Aux wheel rpm"
                If i = 6 Then dgRow1.Cells(0).Value = "Autobrake switch"
                If i = 7 Then dgRow1.Cells(0).Value = "Brake indicator"
                If i = 8 Then dgRow1.Cells(0).Value = "Brake left position"
                If i = 9 Then dgRow1.Cells(0).Value = "Brake right position"
                If i = 10 Then dgRow1.Cells(0).Value = "Centre wheel rot angle"
                If i = 11 Then dgRow1.Cells(0).Value = "Centre wheel rpm"
                If i = 12 Then dgRow1.Cells(0).Value = "Centre wheel pos +/-"
                If i = 13 Then dgRow1.Cells(0).Value = "Centre wheel steer angle"
                If i = 14 Then dgRow1.Cells(0).Value = "Centre wheel steer pct"
                If i = 15 Then dgRow1.Cells(0).Value = "Damaged by speed"
                If i = 16 Then dgRow1.Cells(0).Value = "Emergency handle pos"
                If i = 17 Then dgRow1.Cells(0).Value = "Floats"
                If i = 18 Then dgRow1.Cells(0).Value = "Float left retracted"
                If i = 19 Then dgRow1.Cells(0).Value = "Float right retracted"
                If i = 20 Then dgRow1.Cells(0).Value = "Float retract switch"
                If i = 21 Then dgRow1.Cells(0).Value = "Gear handle pos"
                If i = 22 Then dgRow1.Cells(0).Value = "Gear pct extended"
                If i = 23 Then dgRow1.Cells(0).Value = "Gear speed exceeded"
                If i = 24 Then dgRow1.Cells(0).Value = "Gear warning"
                If i = 25 Then dgRow1.Cells(0).Value = "Hydraulic pressure"
                If i = 26 Then dgRow1.Cells(0).Value = "Left steer angle"
                If i = 27 Then dgRow1.Cells(0).Value = "Left centre steer pct"
                If i = 28 Then dgRow1.Cells(0).Value = "Left wheel pos +/-"
                If i = 29 Then dgRow1.Cells(0).Value = "Left wheel rot angle"
                If i = 30 Then dgRow1.Cells(0).Value = "Left wheel rpm"
                If i = 31 Then dgRow1.Cells(0).Value = "Nosewheel lock"
                If i = 32 Then dgRow1.Cells(0).Value = "Parking brake available"
                If i = 33 Then dgRow1.Cells(0).Value = "Parking brake indicator"
                If i = 34 Then dgRow1.Cells(0).Value = "Parking brake position"
                If i = 35 Then dgRow1.Cells(0).Value = "Retractable"
                If i = 36 Then dgRow1.Cells(0).Value = "Right steer angle"
                If i = 37 Then dgRow1.Cells(0).Value = "Right centre steer pct"
                If i = 38 Then dgRow1.Cells(0).Value = "Right wheel pos +/-"
                If i = 39 Then dgRow1.Cells(0).Value = "Right wheel rot angle"
                If i = 40 Then dgRow1.Cells(0).Value = "Right wheel rpm"
                If i = 41 Then dgRow1.Cells(0).Value = "Skis"
                If i = 42 Then dgRow1.Cells(0).Value = "Skids"
                If i = 43 Then dgRow1.Cells(0).Value = "Tailwheel lock"
                If i = 44 Then dgRow1.Cells(0).Value = "Tiller input"
                If i = 45 Then dgRow1.Cells(0).Value = "Water rudder handle pos"
                If i = 46 Then dgRow1.Cells(0).Value = "Water rudder left angle"
                If i = 47 Then dgRow1.Cells(0).Value = "Water rudder left pct"
                If i = 48 Then dgRow1.Cells(0).Value = "Water rudder left set"
                If i = 49 Then dgRow1.Cells(0).Value = "Water rudder right angle"
                If i = 50 Then dgRow1.Cells(0).Value = "Water rudder right pct"
                If i = 51 Then dgRow1.Cells(0).Value = "Water rudder right set"
                If i = 52 Then dgRow1.Cells(0).Value = "Wheels?"

                ' Rows.Add appends after any rows the grid already holds. The value loop writes to
                ' rows from index 0, so the label row for index i and the value cell for index i
                ' line up only when these are the first rows in the grid.
                frmMain.dgData.Rows.Add(dgRow1)
            Next i

            ' The header text is set only during a rebuild, because it does not change between
            ' refreshes.
            frmMain.dgData.Columns(0).HeaderText = "Source"
            frmMain.dgData.Columns(1).HeaderText = "Data"
        End If
        ' An empty unit box stops the refresh, and the cells keep their previous values. Any
        ' non-empty text lets the values through, but only the exact text "Psi" changes how
        ' hydraulic pressure is shown.
        If Not frmMain.cboUCPressure.Text = "" Then
            ' The white background and blue text undo the red error colouring set in the Else
            ' branch after an earlier call with an empty box.
            frmMain.cboUCPressure.BackColor = Color.White 'Error box white
            frmMain.cboUCPressure.ForeColor = Color.MediumBlue
            ' The value loop writes column 1 of rows 0 to nUCItems - 1, so those rows must exist.
            ' That holds after the rebuild above only if nUCItems rows were added to an otherwise
            ' empty grid.
            For i = 0 To nUCItems - 1
                If i = 0 Then
                    ' Flags follow the same rule as in readGen4: an exact zero gives the first
                    ' word, and any other value, including fractions and NaN, gives the second.
                    Value = uc.antiskid_brakes
                    If Value.ToString = "0" Then
                        TextValue = "off"
                    Else
                        TextValue = "on"
                    End If
                    frmMain.dgData.Item(1, i).Value = TextValue
                End If
                If i = 1 Then
                    Value = uc.gear_aux_steer_pct
                    frmMain.dgData.Item(1, i).Value = Value.ToString("##0.00")
                End If
                If i = 2 Then
                    Value = uc.gear_aux_steer_angle
                    frmMain.dgData.Item(1, i).Value = Value.ToString("##0.00")
                End If
                If i = 3 Then
                    Value = uc.aux_wheel_rotation_angle
                    frmMain.dgData.Item(1, i).Value = Value.ToString("##0.00")
                End If
                If i = 4 Then
                    Value = uc.gear_aux_pos
                    frmMain.dgData.Item(1, i).Value = Value.ToString("##0.00")
                End If
                If i = 5 Then
                    Value = uc.aux_wheel_rpm
                    frmMain.dgData.Item(1, i).Value = Value.ToString("##0.00")
                End If
                If i = 6 Then
                    Value = uc.autobrake_switch
                    If Value.ToString = "0" Then
                        TextValue = "off"
                    Else
                        TextValue = "on"
                    End If
                    frmMain.dgData.Item(1, i).Value = TextValue
                End If
                If i = 7 Then
                    Value = uc.brake_ind
                    If Value.ToString = "0" Then
                        TextValue = "off"
                    Else
                        TextValue = "on"
                    End If
                    frmMain.dgData.Item(1, i).Value = TextValue
                End If
                If i = 8 Then
                    Value = uc.brake_left_pos
                    ' Both brake positions use a plain ToString with no format. For example,
                    ' 0.123456 shows all its digits, unlike the two-decimal rows around it.
                    frmMain.dgData.Item(1, i).Value = Value.ToString
                End If
                If i = 9 Then
                    Value = uc.brake_right_pos
                    frmMain.dgData.Item(1, i).Value = Value.ToString
                End If
                If i = 10 Then
                    Value = uc.centre_wheel_rotation_angle
                    frmMain.dgData.Item(1, i).Value = Value.ToString("##0.00")
                End If
                If i = 11 Then
                    Value = uc.centre_wheel_rpm
                    frmMain.dgData.Item(1, i).Value = Value.ToString("##0.00")
                End If
                If i = 12 Then
                    Value = uc.gear_centre_pos
                    frmMain.dgData.Item(1, i).Value = Value.ToString("##0.00")
                End If
                If i = 13 Then
                    Value = uc.gear_centre_steer_angle
                    frmMain.dgData.Item(1, i).Value = Value.ToString("##0.00")
                End If
                If i = 14 Then
                    Value = uc.gear_centre_steer_pct
                    frmMain.dgData.Item(1, i).Value = Value.ToString("##0.00")
                End If
                If i = 15 Then
                    Value = uc.gear_damage_by_speed
                    If Value.ToString = "0" Then
                        TextValue = "false"
                    Else
                        TextValue = "true"
                    End If
                    frmMain.dgData.Item(1, i).Value = TextValue
                End If
                If i = 16 Then
                    ' The emergency handle reads "up" only at exactly 0. Any other value, such as
                    ' 1 or 0.3, reads "down".
                    Value = uc.emergency_handle_pos
                    If Value.ToString = "0" Then
                        TextValue = "up"
                    Else
                        TextValue = "down"
                    End If
                    frmMain.dgData.Item(1, i).Value = TextValue
                End If
                If i = 17 Then
                    Value = uc.is_floats
                    If Value.ToString = "0" Then
                        TextValue = "false"
                    Else
                        TextValue = "true"
                    End If
                    frmMain.dgData.Item(1, i).Value = TextValue
                End If
                If i = 18 Then
                    Value = uc.retract_left_float
                    frmMain.dgData.Item(1, i).Value = Value.ToString("##0.00")
                End If
                If i = 19 Then
                    Value = uc.retract_right_float
                    frmMain.dgData.Item(1, i).Value = Value.ToString("##0.00")
                End If
                If i = 20 Then
                    Value = uc.retract_float_switch
                    If Value.ToString = "0" Then
                        TextValue = "off"
                    Else
                        TextValue = "on"
                    End If
                    frmMain.dgData.Item(1, i).Value = TextValue
                End If
                If i = 21 Then
                    ' The gear handle uses the same up/down mapping as the emergency handle.
                    Value = uc.handle_pos
                    If Value.ToString = "0" Then
                        TextValue = "up"
                    Else
                        TextValue = "down"
                    End If
                    frmMain.dgData.Item(1, i).Value = TextValue
                End If
                If i = 22 Then
                    Value = uc.gear_extended_pct
                    frmMain.dgData.Item(1, i).Value = Value.ToString("##0.00")
                End If
                If i = 23 Then
                    Value = uc.gear_speed_exceeded
                    If Value.ToString = "0" Then
                        TextValue = "false"
                    Else
                        TextValue = "true"
                    End If
                    frmMain.dgData.Item(1, i).Value = TextValue
                End If
                If i = 24 Then
                    ' Gear warning has three named states, matched exactly. For 0, 1 and 2 the
                    ' cell gets "unknown", "normal" and "amphibian". For any other value, such as
                    ' 3 or 1.5, none of the tests match, so TextValue keeps the word set for row
                    ' 23 earlier in the same pass.
                    Value = uc.gear_warning
                    If Value.ToString = "0" Then
                        TextValue = "unknown"
                    End If
                    If Value.ToString = "1" Then
                        TextValue = "normal"
                    End If
                    If Value.ToString = "2" Then
                        TextValue = "amphibian"
                    End If
                    frmMain.dgData.Item(1, i).Value = TextValue
                End If
                If i = 25 Then
                    ' The raw hydpress value is shown when the unit box holds any non-empty text
                    ' other than "Psi". With "Psi" it is first passed through PSF_to_PSI and then
                    ' formatted to two decimals.
                    Value = uc.hydpress
                    If frmMain.cboUCPressure.Text = "Psi" Then
                        Value = PSF_to_PSI(Value)
                    End If
                    frmMain.dgData.Item(1, i).Value = Value.ToString("##0.00")
                End If
                If i = 26 Then
                    Value = uc.gear_left_steer_angle
                    frmMain.dgData.Item(1, i).Value = Value.ToString("##0.00")
                End If
                If i = 27 Then
                    Value = uc.gear_left_steer_pct
                    frmMain.dgData.Item(1, i).Value = Value.ToString("##0.00")
                End If
                If i = 28 Then
                    Value = uc.gear_left_pos
                    frmMain.dgData.Item(1, i).Value = Value.ToString("##0.00")
                End If
                If i = 29 Then
                    Value = uc.left_wheel_rotation_angle
                    frmMain.dgData.Item(1, i).Value = Value.ToString("##0.00")
                End If
                If i = 30 Then
                    Value = uc.left_wheel_rpm
                    frmMain.dgData.Item(1, i).Value = Value.ToString("##0.00")
                End If
                If i = 31 Then
                    ' Both lock rows read "unlocked" only at exactly 0, and "locked" for any other
                    ' value.
                    Value = uc.nosewheel_lock
                    If Value.ToString = "0" Then
                        TextValue = "unlocked"
                    Else
                        TextValue = "locked"
                    End If
                    frmMain.dgData.Item(1, i).Value = TextValue
                End If
                If i = 32 Then
                    ' Parking-brake availability uses no/yes rather than true/false, with the same
                    ' zero test.
                    Value = uc.parking_available
                    If Value.ToString = "0" Then
                        TextValue = "no"
                    Else
                        TextValue = "yes"
                    End If
                    frmMain.dgData.Item(1, i).Value = TextValue
                End If
                If i = 33 Then
                    Value = uc.parking_ind
                    If Value.ToString = "0" Then
                        TextValue = "off"
                    Else
                        TextValue = "on"
                    End If
                    frmMain.dgData.Item(1, i).Value = TextValue
                End If
                If i = 34 Then
                    Value = uc.parking_pos
                    If Value.ToString = "0" Then
                        TextValue = "off"
                    Else
                        TextValue = "on"
                    End If
                    frmMain.dgData.Item(1, i).Value = TextValue
                End If
                If i = 35 Then
                    Value = uc.is_retractable
                    If Value.ToString = "0" Then
                        TextValue = "false"
                    Else
                        TextValue = "true"
                    End If
                    frmMain.dgData.Item(1, i).Value = TextValue
                End If
                If i = 36 Then
                    Value = uc.gear_right_steer_angle
                    frmMain.dgData.Item(1, i).Value = Value.ToString("##0.00")
                End If
                If i = 37 Then
                    Value = uc.gear_right_steer_pct
                    frmMain.dgData.Item(1, i).Value = Value.ToString("##0.00")
                End If
                If i = 38 Then
                    Value = uc.gear_right_pos
                    frmMain.dgData.Item(1, i).Value = Value.ToString("##0.00")
                End If
                If i = 39 Then
                    Value = uc.right_wheel_rotation_angle
                    frmMain.dgData.Item(1, i).Value = Value.ToString("##0.00")
                End If
                If i = 40 Then
                    Value = uc.right_wheel_rpm
                    frmMain.dgData.Item(1, i).Value = Value.ToString("##0.00")
                End If
                If i = 41 Then
                    Value = uc.is_skis
                    If Value.ToString = "0" Then
                        TextValue = "false"
                    Else
                        TextValue = "true"
                    End If
                    frmMain.dgData.Item(1, i).Value = TextValue
                End If
                If i = 42 Then
                    ' Skids are read only when eng_type equals 3. For every other eng_type the row
                    ' shows "false" whatever is_skids holds.
                    If Not eng_type = 3 Then
                        TextValue = "false"
                    Else
                        Value = uc.is_skids
                        If Value.ToString = "0" Then
                            TextValue = "false"
                        Else
                            TextValue = "true"
                        End If
                    End If
                    frmMain.dgData.Item(1, i).Value = TextValue
                End If
                If i = 43 Then
                    Value = uc.tailwheel_lock
                    If Value.ToString = "0" Then
                        TextValue = "unlocked"
                    Else
                        TextValue = "locked"
                    End If
                    frmMain.dgData.Item(1, i).Value = TextValue
                End If
                If i = 44 Then
                    Value = uc.steer_input
                    frmMain.dgData.Item(1, i).Value = Value.ToString("##0.00")
                End If
                If i = 45 Then
                    Value = uc.water_rudder_handle_pos
                    frmMain.dgData.Item(1, i).Value = Value.ToString("##0.00")
                End If
                If i = 46 Then
                    Value = uc.water_left_rudder_steer
                    frmMain.dgData.Item(1, i).Value = Value.ToString("##0.00")
                End If
                If i = 47 Then
                    Value = uc.water_left_rudder_steer_pct
                    frmMain.dgData.Item(1, i).Value = Value.ToString("##0.00")
                End If
                If i = 48 Then
                    ' Both water-rudder "set" rows are formatted as numbers with two decimals, not
                    ' mapped to words like the other flags.
                    Value = uc.water_left_rudder_extended
                    frmMain.dgData.Item(1, i).Value = Value.ToString("##0.00")
                End If
                If i = 49 Then
                    Value = uc.water_right_rudder_steer
                    frmMain.dgData.Item(1, i).Value = Value.ToString("##0.00")
                End If
                If i = 50 Then
                    Value = uc.water_right_rudder_steer_pct
                    frmMain.dgData.Item(1, i).Value = Value.ToString("##0.00")
                End If
                If i = 51 Then
                    Value = uc.water_right_rudder_extended
                    frmMain.dgData.Item(1, i).Value = Value.ToString("##0.00")
                End If
                If i = 52 Then
                    ' Index 52 is the last label built in the rebuild, so this is the last row the
                    ' value loop writes a value to.
                    Value = uc.is_wheels
                    If Value.ToString = "0" Then
                        TextValue = "false"
                    Else
                        TextValue = "true"
                    End If
                    frmMain.dgData.Item(1, i).Value = TextValue
                End If
            Next i
        Else
            ' The red background with black text marks the unit box as needing a choice. In this
            ' case no cell is touched on this call.
            frmMain.cboUCPressure.BackColor = Color.Red
            frmMain.cboUCPressure.ForeColor = Color.Black
        End If
    End Sub

End Module
