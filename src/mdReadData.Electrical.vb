' Fills the main form's data grid with the simulator's electrical state, one row per item and one
' column per generator. readElectrical runs first. When the grid is not yet in the electrical
' layout, it appends and labels the rows, sets the headers and shows only as many generator
' columns as noEngines needs; it then writes the main and generator-1 values into column 1.
' readGen2 and readGen3 then write columns 2 and 3 for the same row indices, putting data only in
' the five generator rows (17 to 21) and a dash in every other row. All three share
' frmMain.dgData, nElectricalItems and noEngines, and they rely on the rows that readElectrical
' creates already being in the grid.
Partial Module mdReadData
    ' ----------------------------------------------
    ' Read Electrical data on P3D variables
    '-----------------------------------------------
    Public Sub readElectrical(electrics As mdStruct.Electrical_Data)
        ' Shared loop counter, reused by the row-building pass and then by the value-writing pass.
        Dim i As Integer = 0
        ' Every field read below is assigned to this Double before it is tested or formatted, so
        ' the on/off tests and the amount format work on the widened value.
        Dim cur_val As Double = 0
        ' Holds the text for flag-like items; every branch that uses it sets it in both the If and
        ' the Else arm, so a value left over from an earlier row is never written.
        Dim out_val As String = Nothing
        ' Each new row is a clone of row 0, so the grid must already hold at least one row before
        ' the first build, otherwise Rows(0) throws ArgumentOutOfRangeException.
        Dim dg_row As DataGridViewRow

        frmMain.dgData.ColumnHeadersVisible = True ' from 3.1.7.0 - HideColHeaders now deprecated

        ' Add rows to display grid 
        If pageLoad <> 10 Then
            ' The marker is set before building, so later calls skip this whole block and only
            ' refresh values; the rows appended below must therefore stay in the grid between
            ' calls.
            pageLoad = 10

            ' Rows are built for indices 0 through nElectricalItems - 1, while the labels below
            ' cover indices 0 to 34. With nElectricalItems = 35 each new row gets a label; any
            ' index above 34 gets no label from this method, and a smaller count leaves the later
            ' labels unused.
            Dim nRows = (nElectricalItems - 1)
            For i = 0 To nRows

                ' Cloning the first row gives each new row the same cell layout as the existing
                ' row, after which only cell 0 is set to the item name.
                dg_row = frmMain.dgData.Rows(0).Clone

                ' The index of each label here must match the index used in the value pass below
                ' and in readGen2 and readGen3; adding or reordering an item means shifting the
                ' same index in all three places.
                If i = 0 Then
                    dg_row.Cells(0).Value = "Autobrakes circuit"
                End If
                If i = 1 Then
                    dg_row.Cells(0).Value = "Autofeather circuit"
                End If
                If i = 2 Then
                    dg_row.Cells(0).Value = "Autopilot circuit"
                End If
                If i = 3 Then
                    dg_row.Cells(0).Value = "Avionics bus amps"
                End If
                If i = 4 Then
                    dg_row.Cells(0).Value = "Avionics bus volts"
                End If
                If i = 5 Then
                    dg_row.Cells(0).Value = "Avionics circuit"
                End If
                If i = 6 Then
                    dg_row.Cells(0).Value = "Avionics switch"
                End If
                If i = 7 Then
                    dg_row.Cells(0).Value = "Battery amps"
                End If
                If i = 8 Then
                    dg_row.Cells(0).Value = "Battery bus amps"
                End If
                If i = 9 Then
                    dg_row.Cells(0).Value = "Battery bus switch"
                End If
                If i = 10 Then
                    dg_row.Cells(0).Value = "Battery bus volts"
                End If
                If i = 11 Then
                    dg_row.Cells(0).Value = "Battery charging"
                End If
                If i = 12 Then
                    dg_row.Cells(0).Value = "Battery switch"
                End If
                If i = 13 Then
                    dg_row.Cells(0).Value = "Battery voltage"
                End If
                If i = 14 Then
                    dg_row.Cells(0).Value = "Flap motor circuit"
                End If
                If i = 15 Then
                    dg_row.Cells(0).Value = "Gear motor circuit"
                End If
                If i = 16 Then
                    dg_row.Cells(0).Value = "Gear warning circuit"
                End If
                If i = 17 Then
                    dg_row.Cells(0).Value = "Generator active"
                End If
                If i = 18 Then
                    dg_row.Cells(0).Value = "Generator bus load"
                End If
                If i = 19 Then
                    dg_row.Cells(0).Value = "Generator bus switch"
                End If
                If i = 20 Then
                    dg_row.Cells(0).Value = "Generator bus volts"
                End If
                If i = 21 Then
                    dg_row.Cells(0).Value = "Generator switch"
                End If
                If i = 22 Then
                    dg_row.Cells(0).Value = "GPU active"
                End If
                If i = 23 Then
                    dg_row.Cells(0).Value = "GPU switch"
                End If
                If i = 24 Then
                    dg_row.Cells(0).Value = "Hot battery bus load"
                End If
                If i = 25 Then
                    dg_row.Cells(0).Value = "Hot battery bus volts"
                End If
                If i = 26 Then
                    dg_row.Cells(0).Value = "Hydraulic pump circuit"
                End If
                If i = 27 Then
                    dg_row.Cells(0).Value = "Main bus amps"
                End If
                If i = 28 Then
                    dg_row.Cells(0).Value = "Main bus volts"
                End If
                If i = 29 Then
                    dg_row.Cells(0).Value = "Marker beacon circuit"
                End If
                If i = 30 Then
                    dg_row.Cells(0).Value = "Panel circuit"
                End If
                If i = 31 Then
                    dg_row.Cells(0).Value = "Pitot heat circuit"
                End If
                If i = 32 Then
                    dg_row.Cells(0).Value = "Prop sync circuit"
                End If
                If i = 33 Then
                    dg_row.Cells(0).Value = "Standby vacuum circuit"
                End If
                If i = 34 Then
                    dg_row.Cells(0).Value = "Total load"
                End If
                ' Rows.Add appends after the rows already present, so the new rows follow the
                ' template row rather than replacing it.
                frmMain.dgData.Rows.Add(dg_row)
            Next

            ' All five headers are blanked first, so a column hidden for this engine count keeps
            ' no leftover text from an earlier layout.
            frmMain.dgData.Columns(0).HeaderText = ""
            frmMain.dgData.Columns(1).HeaderText = ""
            frmMain.dgData.Columns(2).HeaderText = ""
            frmMain.dgData.Columns(3).HeaderText = ""
            frmMain.dgData.Columns(4).HeaderText = ""

            ' The three extra generator columns start hidden and are only shown by the engine
            ' tests below. Visibility is set by column name, while header text is set by position
            ' 2 to 4, so clData2 to clData4 are expected at those positions.
            frmMain.dgData.Columns("clData2").Visible = False
            frmMain.dgData.Columns("clData3").Visible = False
            frmMain.dgData.Columns("clData4").Visible = False

            ' Column 0 holds the item names set during the row build; column 1 carries the main
            ' and generator-1 values written on every call.
            frmMain.dgData.Columns(0).HeaderText = "Source"

            frmMain.dgData.Columns(1).HeaderText = "Main / Gen 1"

            ' Worked example: noEngines = 2 passes only this first test, so Source, Main / Gen 1
            ' and Generator 2 are visible and clData3 and clData4 stay hidden. noEngines = 4
            ' passes all three tests and shows every column.
            If noEngines > 1 Then
                frmMain.dgData.Columns("clData2").Visible = True
                frmMain.dgData.Columns(2).HeaderText = "Generator 2"

            End If
            If noEngines > 2 Then
                frmMain.dgData.Columns("clData3").Visible = True
                frmMain.dgData.Columns(3).HeaderText = "Generator 3"

            End If
            If noEngines > 3 Then
                frmMain.dgData.Columns("clData4").Visible = True
                frmMain.dgData.Columns(4).HeaderText = "Generator 4"

            End If

        End If

        ' Write row data
        Dim nElectricalRows = nElectricalItems - 1
        ' This pass runs on every call, whether or not the layout was just built, and writes only
        ' column 1. Each index test selects one field, so each row is written once per call.
        For i = 0 To nElectricalRows

            If i = 0 Then
                cur_val = electrics.circuit_autobrakes
                ' The flag counts as off only when its Double text is exactly "0"; any other
                ' value, such as 1 or 0.5, shows as on.
                If cur_val.ToString = "0" Then
                    out_val = "off"
                Else
                    out_val = "on"
                End If
                ' The value goes to column 1 of row index i, the same index that drove the label
                ' choice in the build pass.
                frmMain.dgData.Item(1, i).Value = out_val

            End If
            If i = 1 Then
                cur_val = electrics.circuit_autofeather
                If cur_val.ToString = "0" Then
                    out_val = "off"
                Else
                    out_val = "on"
                End If
                frmMain.dgData.Item(1, i).Value = out_val

            End If

            If i = 2 Then
                cur_val = electrics.circuit_autopilot
                If cur_val.ToString = "0" Then
                    out_val = "off"
                Else
                    out_val = "on"
                End If
                frmMain.dgData.Item(1, i).Value = out_val

            End If
            If i = 3 Then
                cur_val = electrics.avionics_bus_amps
                ' Amounts use the format "##0.00": at least one integer digit and exactly two
                ' decimals. For example, 3.5 becomes "3.50", 0.004 becomes "0.00" and 1234.5
                ' becomes "1234.50", because the leading # placeholders do not cap the width. The
                ' decimal separator follows the current culture.
                frmMain.dgData.Item(1, i).Value = cur_val.ToString("##0.00")

            End If
            If i = 4 Then
                cur_val = electrics.avionics_bus_volts
                frmMain.dgData.Item(1, i).Value = cur_val.ToString("##0.00")

            End If
            If i = 5 Then
                cur_val = electrics.circuit_avionics
                If cur_val.ToString = "0" Then
                    out_val = "off"
                Else
                    out_val = "on"
                End If
                frmMain.dgData.Item(1, i).Value = out_val

            End If
            If i = 6 Then
                cur_val = electrics.avionics_switch
                If cur_val.ToString = "0" Then
                    out_val = "off"
                Else
                    out_val = "on"
                End If
                frmMain.dgData.Item(1, i).Value = out_val

            End If
            ' The row labelled "Battery amps" shows the battery_load field.
            If i = 7 Then
                cur_val = electrics.battery_load
                frmMain.dgData.Item(1, i).Value = cur_val.ToString("##0.00")

            End If
            If i = 8 Then
                cur_val = electrics.battery_bus_amps
                frmMain.dgData.Item(1, i).Value = cur_val.ToString("##0.00")

            End If
            If i = 9 Then
                cur_val = electrics.battery_bus_switch
                If cur_val.ToString = "0" Then
                    out_val = "off"
                Else
                    out_val = "on"
                End If
                frmMain.dgData.Item(1, i).Value = out_val

            End If
            If i = 10 Then
                cur_val = electrics.battery_bus_volts
                frmMain.dgData.Item(1, i).Value = cur_val.ToString("##0.00")

            End If
            ' State items such as charging and active use "true"/"false" instead of "on"/"off",
            ' with the same exact-"0" test.
            If i = 11 Then
                cur_val = electrics.battery_charging
                If cur_val.ToString = "0" Then
                    out_val = "false"
                Else
                    out_val = "true"
                End If
                frmMain.dgData.Item(1, i).Value = out_val

            End If
            If i = 12 Then
                cur_val = electrics.master_battery_switch
                If cur_val.ToString = "0" Then
                    out_val = "off"
                Else
                    out_val = "on"
                End If
                frmMain.dgData.Item(1, i).Value = out_val

            End If
            If i = 13 Then
                cur_val = electrics.battery_voltage
                frmMain.dgData.Item(1, i).Value = cur_val.ToString("##0.00")

            End If
            If i = 14 Then
                cur_val = electrics.circuit_flap_motor
                If cur_val.ToString = "0" Then
                    out_val = "off"
                Else
                    out_val = "on"
                End If
                frmMain.dgData.Item(1, i).Value = out_val

            End If
            If i = 15 Then
                cur_val = electrics.circuit_gear_motor
                If cur_val.ToString = "0" Then
                    out_val = "off"
                Else
                    out_val = "on"
                End If
                frmMain.dgData.Item(1, i).Value = out_val

            End If
            If i = 16 Then
                cur_val = electrics.circuit_gear_warning
                If cur_val.ToString = "0" Then
                    out_val = "off"
                Else
                    out_val = "on"
                End If
                frmMain.dgData.Item(1, i).Value = out_val

            End If
            ' Rows 17 to 21 form the generator block; readGen2 and readGen3 fill the same five
            ' rows in their own columns, so these indices must stay aligned with theirs.
            If i = 17 Then
                cur_val = electrics.gen1_active
                If cur_val.ToString = "0" Then
                    out_val = "false"
                Else
                    out_val = "true"
                End If
                frmMain.dgData.Item(1, i).Value = out_val

            End If
            ' The row labelled "Generator bus load" shows gen1_bus_amps, formatted as an amount.
            If i = 18 Then
                cur_val = electrics.gen1_bus_amps
                frmMain.dgData.Item(1, i).Value = cur_val.ToString("##0.00")

            End If
            If i = 19 Then
                cur_val = electrics.gen1_bus_switch
                If cur_val.ToString = "0" Then
                    out_val = "off"
                Else
                    out_val = "on"
                End If
                frmMain.dgData.Item(1, i).Value = out_val

            End If
            If i = 20 Then
                cur_val = electrics.gen1_bus_volts
                frmMain.dgData.Item(1, i).Value = cur_val.ToString("##0.00")

            End If
            If i = 21 Then
                cur_val = electrics.gen1_switch
                If cur_val.ToString = "0" Then
                    out_val = "off"
                Else
                    out_val = "on"
                End If
                frmMain.dgData.Item(1, i).Value = out_val

            End If
            ' GPU active is shown as true/false, unlike the GPU switch on the next row, which uses
            ' on/off.
            If i = 22 Then
                cur_val = electrics.gpu_active
                If cur_val.ToString = "0" Then
                    out_val = "false"
                Else
                    out_val = "true"
                End If
                frmMain.dgData.Item(1, i).Value = out_val

            End If
            If i = 23 Then
                cur_val = electrics.gpu_switch
                If cur_val.ToString = "0" Then
                    out_val = "off"
                Else
                    out_val = "on"
                End If
                frmMain.dgData.Item(1, i).Value = out_val

            End If
            ' Both hot battery rows use the two-decimal amount format: hot_battery_amps under the
            ' "load" label and hot_battery_volts under the "volts" label.
            If i = 24 Then
                cur_val = electrics.hot_battery_amps
                frmMain.dgData.Item(1, i).Value = cur_val.ToString("##0.00")

            End If
            If i = 25 Then
                cur_val = electrics.hot_battery_volts
                frmMain.dgData.Item(1, i).Value = cur_val.ToString("##0.00")

            End If
            If i = 26 Then
                cur_val = electrics.circuit_hydraulic_pump
                If cur_val.ToString = "0" Then
                    out_val = "off"
                Else
                    out_val = "on"
                End If
                frmMain.dgData.Item(1, i).Value = out_val

            End If
            If i = 27 Then
                cur_val = electrics.main_bus_amps
                frmMain.dgData.Item(1, i).Value = cur_val.ToString("##0.00")

            End If
            If i = 28 Then
                cur_val = electrics.main_bus_volts
                frmMain.dgData.Item(1, i).Value = cur_val.ToString("##0.00")

            End If
            If i = 29 Then
                cur_val = electrics.circuit_marker_beacon
                If cur_val.ToString = "0" Then
                    out_val = "off"
                Else
                    out_val = "on"
                End If
                frmMain.dgData.Item(1, i).Value = out_val

            End If
            If i = 30 Then
                cur_val = electrics.circuit_general_panel
                If cur_val.ToString = "0" Then
                    out_val = "off"
                Else
                    out_val = "on"
                End If
                frmMain.dgData.Item(1, i).Value = out_val

            End If
            If i = 31 Then
                cur_val = electrics.circuit_pitot_heat
                If cur_val.ToString = "0" Then
                    out_val = "off"
                Else
                    out_val = "on"
                End If
                frmMain.dgData.Item(1, i).Value = out_val

            End If
            If i = 32 Then
                cur_val = electrics.circuit_prop_sync
                If cur_val.ToString = "0" Then
                    out_val = "off"
                Else
                    out_val = "on"
                End If
                frmMain.dgData.Item(1, i).Value = out_val

            End If
            If i = 33 Then
                cur_val = electrics.circuit_standby_vacuum
                If cur_val.ToString = "0" Then
                    out_val = "off"
                Else
                    out_val = "on"
                End If
                frmMain.dgData.Item(1, i).Value = out_val

            End If
            ' Total load is the last labelled index, 34; any row index beyond it gets no value in
            ' this pass.
            If i = 34 Then
                cur_val = electrics.total_load
                frmMain.dgData.Item(1, i).Value = cur_val.ToString("##0.00")
            End If

        Next
    End Sub

    ''' <summary>
    ''' Writes generator 2 data into column 2 of the rows built by readElectrical, and does nothing
    ''' when noEngines is below 2, which matches the test that makes clData2 visible. Only rows 17
    ''' to 21 take values from electrics; every other row gets a "-" placeholder. It must run after
    ''' readElectrical has built the rows, because Item(2, i) throws for a row index not yet in the
    ''' grid.
    ''' </summary>
    Public Sub readGen2(electrics As mdStruct.Gen2_Data)
        Dim i As Integer
        Dim cur_val As Double = 0
        Dim out_val As String = Nothing

        ' Write Gen_2 data values
        If noEngines >= 2 Then
            ' Uses the same row count as readElectrical, so each row written here is one that
            ' readElectrical created.
            Dim nElectricalRows = nElectricalItems - 1
            For i = 0 To nElectricalRows
                If i = 0 Then
                    ' Placeholders are stored as the Char "-"c, while the generator rows below
                    ' store Strings.
                    frmMain.dgData.Item(2, i).Value = "-"c
                End If
                If i = 1 Then
                    frmMain.dgData.Item(2, i).Value = "-"c

                End If
                If i = 2 Then
                    frmMain.dgData.Item(2, i).Value = "-"c

                End If
                If i = 3 Then
                    frmMain.dgData.Item(2, i).Value = "-"c

                End If
                If i = 4 Then
                    frmMain.dgData.Item(2, i).Value = "-"c

                End If
                If i = 5 Then
                    frmMain.dgData.Item(2, i).Value = "-"c

                End If
                If i = 6 Then
                    frmMain.dgData.Item(2, i).Value = "-"c

                End If
                If i = 7 Then
                    frmMain.dgData.Item(2, i).Value = "-"c

                End If
                If i = 8 Then
                    frmMain.dgData.Item(2, i).Value = "-"c

                End If
                If i = 9 Then
                    frmMain.dgData.Item(2, i).Value = "-"c

                End If
                If i = 10 Then
                    frmMain.dgData.Item(2, i).Value = "-"c

                End If
                If i = 11 Then
                    frmMain.dgData.Item(2, i).Value = "-"c

                End If
                If i = 12 Then
                    frmMain.dgData.Item(2, i).Value = "-"c

                End If
                If i = 13 Then
                    frmMain.dgData.Item(2, i).Value = "-"c

                End If
                If i = 14 Then
                    frmMain.dgData.Item(2, i).Value = "-"c

                End If
                If i = 15 Then
                    frmMain.dgData.Item(2, i).Value = "-"c

                End If
                If i = 16 Then
                    frmMain.dgData.Item(2, i).Value = "-"c

                End If
                If i = 17 Then
                    cur_val = electrics.gen2_active
                    ' Same test as column 1: exactly "0" shows "false", and anything else, such as
                    ' 1, shows "true".
                    If cur_val.ToString = "0" Then
                        out_val = "false"
                    Else
                        out_val = "true"
                    End If
                    frmMain.dgData.Item(2, i).Value = out_val

                End If
                If i = 18 Then
                    ' Bus amps and volts use the same "##0.00" format as column 1, so readings in
                    ' adjacent columns both show two decimals.
                    cur_val = electrics.gen2_bus_amps
                    frmMain.dgData.Item(2, i).Value = cur_val.ToString("##0.00")

                End If
                If i = 19 Then
                    cur_val = electrics.gen2_bus_switch
                    If cur_val.ToString = "0" Then
                        out_val = "off"
                    Else
                        out_val = "on"
                    End If
                    frmMain.dgData.Item(2, i).Value = out_val

                End If
                If i = 20 Then
                    cur_val = electrics.gen2_bus_volts
                    frmMain.dgData.Item(2, i).Value = cur_val.ToString("##0.00")

                End If
                If i = 21 Then
                    cur_val = electrics.gen2_switch
                    If cur_val.ToString = "0" Then
                        out_val = "off"
                    Else
                        out_val = "on"
                    End If
                    frmMain.dgData.Item(2, i).Value = out_val

                End If
                ' Indices 22 to 34 (GPU, hot battery, main bus, circuits and total load) are not
                ' per-generator items, so they get the placeholder.
                If i = 22 Then
                    frmMain.dgData.Item(2, i).Value = "-"c

                End If
                If i = 23 Then
                    frmMain.dgData.Item(2, i).Value = "-"c

                End If
                If i = 24 Then
                    frmMain.dgData.Item(2, i).Value = "-"c

                End If
                If i = 25 Then
                    frmMain.dgData.Item(2, i).Value = "-"c

                End If
                If i = 26 Then
                    frmMain.dgData.Item(2, i).Value = "-"c

                End If
                If i = 27 Then
                    frmMain.dgData.Item(2, i).Value = "-"c

                End If
                If i = 28 Then
                    frmMain.dgData.Item(2, i).Value = "-"c

                End If
                If i = 29 Then
                    frmMain.dgData.Item(2, i).Value = "-"c

                End If
                If i = 30 Then
                    frmMain.dgData.Item(2, i).Value = "-"c

                End If
                If i = 31 Then
                    frmMain.dgData.Item(2, i).Value = "-"c

                End If
                If i = 32 Then
                    frmMain.dgData.Item(2, i).Value = "-"c

                End If
                If i = 33 Then
                    frmMain.dgData.Item(2, i).Value = "-"c

                End If
                ' If nElectricalItems exceeds 35, indices above 34 are left untouched in this
                ' column.
                If i = 34 Then
                    frmMain.dgData.Item(2, i).Value = "-"c
                End If

            Next
        End If
    End Sub

    ''' <summary>
    ''' Mirrors readGen2 for column 3 and is gated on noEngines &gt;= 3, matching the visibility of
    ''' clData3. Rows 17 to 21 receive the gen3 fields and all other rows the "-" placeholder. Like
    ''' readGen2, it depends on readElectrical having built the rows first.
    ''' </summary>
    Public Sub readGen3(electrics As mdStruct.Gen3_Data)
        Dim i As Integer
        Dim cur_val As Double = 0
        Dim out_val As String = Nothing

        If noEngines >= 3 Then
            Dim nElectricalRows = nElectricalItems - 1
            ' Any row added to readElectrical needs a matching branch here too, otherwise column 3
            ' for that row keeps whatever value it held before.
            For i = 0 To nElectricalRows

                If i = 0 Then
                    frmMain.dgData.Item(3, i).Value = "-"c

                End If
                If i = 1 Then
                    frmMain.dgData.Item(3, i).Value = "-"c

                End If
                If i = 2 Then
                    frmMain.dgData.Item(3, i).Value = "-"c

                End If
                If i = 3 Then
                    frmMain.dgData.Item(3, i).Value = "-"c

                End If
                If i = 4 Then
                    frmMain.dgData.Item(3, i).Value = "-"c

                End If
                If i = 5 Then
                    frmMain.dgData.Item(3, i).Value = "-"c

                End If
                If i = 6 Then
                    frmMain.dgData.Item(3, i).Value = "-"c

                End If
                If i = 7 Then
                    frmMain.dgData.Item(3, i).Value = "-"c

                End If
                If i = 8 Then
                    frmMain.dgData.Item(3, i).Value = "-"c

                End If
                If i = 9 Then
                    frmMain.dgData.Item(3, i).Value = "-"c

                End If
                If i = 10 Then
                    frmMain.dgData.Item(3, i).Value = "-"c

                End If
                If i = 11 Then
                    frmMain.dgData.Item(3, i).Value = "-"c

                End If
                If i = 12 Then
                    frmMain.dgData.Item(3, i).Value = "-"c

                End If
                If i = 13 Then
                    frmMain.dgData.Item(3, i).Value = "-"c

                End If
                If i = 14 Then
                    frmMain.dgData.Item(3, i).Value = "-"c

                End If
                If i = 15 Then
                    frmMain.dgData.Item(3, i).Value = "-"c

                End If
                If i = 16 Then
                    frmMain.dgData.Item(3, i).Value = "-"c

                End If
                If i = 17 Then
                    ' gen3_active shows "false" only when its text is exactly "0"; for example, a
                    ' value of 1 shows "true".
                    cur_val = electrics.gen3_active
                    If cur_val.ToString = "0" Then
                        out_val = "false"
                    Else
                        out_val = "true"
                    End If
                    frmMain.dgData.Item(3, i).Value = out_val

                End If
                If i = 18 Then
                    ' Formatted like the other amounts, so 28.1 shows "28.10".
                    cur_val = electrics.gen3_bus_amps
                    frmMain.dgData.Item(3, i).Value = cur_val.ToString("##0.00")

                End If
                If i = 19 Then
                    cur_val = electrics.gen3_bus_switch
                    ' Switch states use on/off, while the active row above uses true/false, the
                    ' same split as in columns 1 and 2.
                    If cur_val.ToString = "0" Then
                        out_val = "off"
                    Else
                        out_val = "on"
                    End If
                    frmMain.dgData.Item(3, i).Value = out_val

                End If
                If i = 20 Then
                    cur_val = electrics.gen3_bus_volts
                    frmMain.dgData.Item(3, i).Value = cur_val.ToString("##0.00")

                End If
                If i = 21 Then
                    cur_val = electrics.gen3_switch
                    If cur_val.ToString = "0" Then
                        out_val = "off"
                    Else
                        out_val = "on"
                    End If
                    frmMain.dgData.Item(3, i).Value = out_val

                End If
                ' Non-generator rows from 22 onward get the placeholder, matching column 2.
                If i = 22 Then
                    frmMain.dgData.Item(3, i).Value = "-"c

                End If
                If i = 23 Then
                    frmMain.dgData.Item(3, i).Value = "-"c

                End If
                If i = 24 Then
                    frmMain.dgData.Item(3, i).Value = "-"c

                End If
                If i = 25 Then
                    frmMain.dgData.Item(3, i).Value = "-"c

                End If
                If i = 26 Then
                    frmMain.dgData.Item(3, i).Value = "-"c

                End If
                If i = 27 Then
                    frmMain.dgData.Item(3, i).Value = "-"c

                End If
                If i = 28 Then
                    frmMain.dgData.Item(3, i).Value = "-"c

                End If
                If i = 29 Then
                    frmMain.dgData.Item(3, i).Value = "-"c

                End If
                If i = 30 Then
                    frmMain.dgData.Item(3, i).Value = "-"c

                End If
                If i = 31 Then
                    frmMain.dgData.Item(3, i).Value = "-"c

                End If
                If i = 32 Then
                    frmMain.dgData.Item(3, i).Value = "-"c

                End If
                If i = 33 Then
                    frmMain.dgData.Item(3, i).Value = "-"c

                End If
                ' Index 34 is the last row with a branch, which closes the placeholder block for
                ' column 3.
                If i = 34 Then
                    frmMain.dgData.Item(3, i).Value = "-"c

                End If

            Next
        End If
    End Sub


End Module
