' Copies simulator data structures into on-screen grids as text: payload station weights go to
' column 2 of dgAddData on frmData, while APU values and simulation and scenario flags go to
' column 1 of dgData on frmMain. Each routine builds its label rows only when its layout is
' missing or has changed, cloning row 0 as a template, and then rewrites just the value cells on
' every call. readAPU and readSimState use the shared pageLoad number (21 and 22) to tell whether
' their layout is already on screen. readScenarioState fills rows 4 to 8 of the layout that
' readSimState labels, so it assumes readSimState has run first.
Option Strict Off
Option Explicit On


Partial Module mdReadData

    '============================================================================

    Public Sub readPayloadWeights(ByVal payloadweight As mdStruct.PayloadWeights)

        ' Payload Stations

        Dim i As Integer = 0
        Dim j As Integer = 0
        ' k numbers the rows while they are built and j walks them while weights are written; both
        ' index rows from zero.
        Dim k As Integer = 0


        ' Rows are built only when the grid holds fewer than two rows. Once built they are reused,
        ' so later calls only refresh the weight column, and a change in nPayloadStations after
        ' that is not picked up here.
        If frmData.dgAddData.Rows.Count < 2 Then
            Dim row As DataGridViewRow

            ' Rows(0) is cloned right after this Clear, so the grid must still hold a row at index
            ' 0 at that point or the clone raises an out-of-range error.
            frmData.dgAddData.Rows.Clear()
            frmData.dgAddData.Columns("clData1").Width = 200
            frmData.dgAddData.Columns("clData2").Width = 70

            ' Column 0 holds the station number and column 1 a name; column 2, labelled below,
            ' receives the weight. This routine never writes the name column.
            frmData.dgAddData.Columns(0).HeaderText = "Station"
            frmData.dgAddData.Columns(1).HeaderText = "Name"
            frmData.Text = "Additional Data - Payload Stations"

            ' One row per station, numbered from zero. Str puts a leading space before
            ' non-negative numbers, so index 3 shows as " 3", and row k is later filled from
            ' station field k + 1.
            For k = 0 To nPayloadStations - 1
                ' Each new row is a copy of row 0 and is not yet part of the grid, so its cell can
                ' be set before Rows.Add attaches it.
                row = CType(frmData.dgAddData.Rows(0).Clone, DataGridViewRow)

                row.Cells(0).Value = Str(k)
                frmData.dgAddData.Rows.Add(row)
            Next

        End If

        ' The header and the choice of branch below both test the exact text "Pounds"; any other
        ' text in cboAMWeight, an empty box included, is treated as kilograms.
        If frmMain.cboAMWeight.Text = "Pounds" Then
            frmData.dgAddData.Columns(2).HeaderText = "Weight (lbs)"
        Else
            frmData.dgAddData.Columns(2).HeaderText = "Weight (kilos)"
        End If

        ' Station fields are written unchanged under the pounds header, while the other branch
        ' passes each through LB_to_KG first, so the stored values are taken to be pounds.
        If frmMain.cboAMWeight.Text = "Pounds" Then
            ' j picks a field by position: grid row j receives stationN with N = j + 1, so row 0
            ' shows station1 and row 49 shows station50. Only fifty fields exist, so any j of 50
            ' or more writes nothing, and the grid must hold at least nPayloadStations rows or
            ' Item(2, j) fails.
            For j = 0 To nPayloadStations - 1

                If j = 0 Then frmData.dgAddData.Item(2, j).Value = payloadweight.station1.ToString
                If j = 1 Then frmData.dgAddData.Item(2, j).Value = payloadweight.station2.ToString
                If j = 2 Then frmData.dgAddData.Item(2, j).Value = payloadweight.station3.ToString
                If j = 3 Then frmData.dgAddData.Item(2, j).Value = payloadweight.station4.ToString
                If j = 4 Then frmData.dgAddData.Item(2, j).Value = payloadweight.station5.ToString
                If j = 5 Then frmData.dgAddData.Item(2, j).Value = payloadweight.station6.ToString
                If j = 6 Then frmData.dgAddData.Item(2, j).Value = payloadweight.station7.ToString
                If j = 7 Then frmData.dgAddData.Item(2, j).Value = payloadweight.station8.ToString
                If j = 8 Then frmData.dgAddData.Item(2, j).Value = payloadweight.station9.ToString
                If j = 9 Then frmData.dgAddData.Item(2, j).Value = payloadweight.station10.ToString

                If j = 10 Then frmData.dgAddData.Item(2, j).Value = payloadweight.station11.ToString
                If j = 11 Then frmData.dgAddData.Item(2, j).Value = payloadweight.station12.ToString
                If j = 12 Then frmData.dgAddData.Item(2, j).Value = payloadweight.station13.ToString
                If j = 13 Then frmData.dgAddData.Item(2, j).Value = payloadweight.station14.ToString
                If j = 14 Then frmData.dgAddData.Item(2, j).Value = payloadweight.station15.ToString
                If j = 15 Then frmData.dgAddData.Item(2, j).Value = payloadweight.station16.ToString
                If j = 16 Then frmData.dgAddData.Item(2, j).Value = payloadweight.station17.ToString
                If j = 17 Then frmData.dgAddData.Item(2, j).Value = payloadweight.station18.ToString
                If j = 18 Then frmData.dgAddData.Item(2, j).Value = payloadweight.station19.ToString
                If j = 19 Then frmData.dgAddData.Item(2, j).Value = payloadweight.station20.ToString

                If j = 20 Then frmData.dgAddData.Item(2, j).Value = payloadweight.station21.ToString
                If j = 21 Then frmData.dgAddData.Item(2, j).Value = payloadweight.station22.ToString
                If j = 22 Then frmData.dgAddData.Item(2, j).Value = payloadweight.station23.ToString
                If j = 23 Then frmData.dgAddData.Item(2, j).Value = payloadweight.station24.ToString
                If j = 24 Then frmData.dgAddData.Item(2, j).Value = payloadweight.station25.ToString
                If j = 25 Then frmData.dgAddData.Item(2, j).Value = payloadweight.station26.ToString
                If j = 26 Then frmData.dgAddData.Item(2, j).Value = payloadweight.station27.ToString
                If j = 27 Then frmData.dgAddData.Item(2, j).Value = payloadweight.station28.ToString
                If j = 28 Then frmData.dgAddData.Item(2, j).Value = payloadweight.station29.ToString
                If j = 29 Then frmData.dgAddData.Item(2, j).Value = payloadweight.station30.ToString

                If j = 30 Then frmData.dgAddData.Item(2, j).Value = payloadweight.station31.ToString
                If j = 31 Then frmData.dgAddData.Item(2, j).Value = payloadweight.station32.ToString
                If j = 32 Then frmData.dgAddData.Item(2, j).Value = payloadweight.station33.ToString
                If j = 33 Then frmData.dgAddData.Item(2, j).Value = payloadweight.station34.ToString
                If j = 34 Then frmData.dgAddData.Item(2, j).Value = payloadweight.station35.ToString
                If j = 35 Then frmData.dgAddData.Item(2, j).Value = payloadweight.station36.ToString
                If j = 36 Then frmData.dgAddData.Item(2, j).Value = payloadweight.station37.ToString
                If j = 37 Then frmData.dgAddData.Item(2, j).Value = payloadweight.station38.ToString
                If j = 38 Then frmData.dgAddData.Item(2, j).Value = payloadweight.station39.ToString
                If j = 39 Then frmData.dgAddData.Item(2, j).Value = payloadweight.station40.ToString

                If j = 40 Then frmData.dgAddData.Item(2, j).Value = payloadweight.station41.ToString
                If j = 41 Then frmData.dgAddData.Item(2, j).Value = payloadweight.station42.ToString
                If j = 42 Then frmData.dgAddData.Item(2, j).Value = payloadweight.station43.ToString
                If j = 43 Then frmData.dgAddData.Item(2, j).Value = payloadweight.station44.ToString
                If j = 44 Then frmData.dgAddData.Item(2, j).Value = payloadweight.station45.ToString
                If j = 45 Then frmData.dgAddData.Item(2, j).Value = payloadweight.station46.ToString
                If j = 46 Then frmData.dgAddData.Item(2, j).Value = payloadweight.station47.ToString
                If j = 47 Then frmData.dgAddData.Item(2, j).Value = payloadweight.station48.ToString
                If j = 48 Then frmData.dgAddData.Item(2, j).Value = payloadweight.station49.ToString
                If j = 49 Then frmData.dgAddData.Item(2, j).Value = payloadweight.station50.ToString

            Next
        Else
            ' Same row-to-field mapping as the pounds branch, with LB_to_KG applied before
            ' formatting; for j = 2, station3 is converted and written to row 2, column 2.
            ' Double.ToString uses the current culture, so the decimal separator follows system
            ' settings.
            For j = 0 To nPayloadStations - 1

                If j = 0 Then frmData.dgAddData.Item(2, j).Value = LB_to_KG(payloadweight.station1).ToString
                If j = 1 Then frmData.dgAddData.Item(2, j).Value = LB_to_KG(payloadweight.station2).ToString
                If j = 2 Then frmData.dgAddData.Item(2, j).Value = LB_to_KG(payloadweight.station3).ToString
                If j = 3 Then frmData.dgAddData.Item(2, j).Value = LB_to_KG(payloadweight.station4).ToString
                If j = 4 Then frmData.dgAddData.Item(2, j).Value = LB_to_KG(payloadweight.station5).ToString
                If j = 5 Then frmData.dgAddData.Item(2, j).Value = LB_to_KG(payloadweight.station6).ToString
                If j = 6 Then frmData.dgAddData.Item(2, j).Value = LB_to_KG(payloadweight.station7).ToString
                If j = 7 Then frmData.dgAddData.Item(2, j).Value = LB_to_KG(payloadweight.station8).ToString
                If j = 8 Then frmData.dgAddData.Item(2, j).Value = LB_to_KG(payloadweight.station9).ToString
                If j = 9 Then frmData.dgAddData.Item(2, j).Value = LB_to_KG(payloadweight.station10).ToString

                If j = 10 Then frmData.dgAddData.Item(2, j).Value = LB_to_KG(payloadweight.station11).ToString
                If j = 11 Then frmData.dgAddData.Item(2, j).Value = LB_to_KG(payloadweight.station12).ToString
                If j = 12 Then frmData.dgAddData.Item(2, j).Value = LB_to_KG(payloadweight.station13).ToString
                If j = 13 Then frmData.dgAddData.Item(2, j).Value = LB_to_KG(payloadweight.station14).ToString
                If j = 14 Then frmData.dgAddData.Item(2, j).Value = LB_to_KG(payloadweight.station15).ToString
                If j = 15 Then frmData.dgAddData.Item(2, j).Value = LB_to_KG(payloadweight.station16).ToString
                If j = 16 Then frmData.dgAddData.Item(2, j).Value = LB_to_KG(payloadweight.station17).ToString
                If j = 17 Then frmData.dgAddData.Item(2, j).Value = LB_to_KG(payloadweight.station18).ToString
                If j = 18 Then frmData.dgAddData.Item(2, j).Value = LB_to_KG(payloadweight.station19).ToString
                If j = 19 Then frmData.dgAddData.Item(2, j).Value = LB_to_KG(payloadweight.station20).ToString

                If j = 20 Then frmData.dgAddData.Item(2, j).Value = LB_to_KG(payloadweight.station21).ToString
                If j = 21 Then frmData.dgAddData.Item(2, j).Value = LB_to_KG(payloadweight.station22).ToString
                If j = 22 Then frmData.dgAddData.Item(2, j).Value = LB_to_KG(payloadweight.station23).ToString
                If j = 23 Then frmData.dgAddData.Item(2, j).Value = LB_to_KG(payloadweight.station24).ToString
                If j = 24 Then frmData.dgAddData.Item(2, j).Value = LB_to_KG(payloadweight.station25).ToString
                If j = 25 Then frmData.dgAddData.Item(2, j).Value = LB_to_KG(payloadweight.station26).ToString
                If j = 26 Then frmData.dgAddData.Item(2, j).Value = LB_to_KG(payloadweight.station27).ToString
                If j = 27 Then frmData.dgAddData.Item(2, j).Value = LB_to_KG(payloadweight.station28).ToString
                If j = 28 Then frmData.dgAddData.Item(2, j).Value = LB_to_KG(payloadweight.station29).ToString
                If j = 29 Then frmData.dgAddData.Item(2, j).Value = LB_to_KG(payloadweight.station30).ToString

                If j = 30 Then frmData.dgAddData.Item(2, j).Value = LB_to_KG(payloadweight.station31).ToString
                If j = 31 Then frmData.dgAddData.Item(2, j).Value = LB_to_KG(payloadweight.station32).ToString
                If j = 32 Then frmData.dgAddData.Item(2, j).Value = LB_to_KG(payloadweight.station33).ToString
                If j = 33 Then frmData.dgAddData.Item(2, j).Value = LB_to_KG(payloadweight.station34).ToString
                If j = 34 Then frmData.dgAddData.Item(2, j).Value = LB_to_KG(payloadweight.station35).ToString
                If j = 35 Then frmData.dgAddData.Item(2, j).Value = LB_to_KG(payloadweight.station36).ToString
                If j = 36 Then frmData.dgAddData.Item(2, j).Value = LB_to_KG(payloadweight.station37).ToString
                If j = 37 Then frmData.dgAddData.Item(2, j).Value = LB_to_KG(payloadweight.station38).ToString
                If j = 38 Then frmData.dgAddData.Item(2, j).Value = LB_to_KG(payloadweight.station39).ToString
                If j = 39 Then frmData.dgAddData.Item(2, j).Value = LB_to_KG(payloadweight.station40).ToString

                If j = 40 Then frmData.dgAddData.Item(2, j).Value = LB_to_KG(payloadweight.station41).ToString
                If j = 41 Then frmData.dgAddData.Item(2, j).Value = LB_to_KG(payloadweight.station42).ToString
                If j = 42 Then frmData.dgAddData.Item(2, j).Value = LB_to_KG(payloadweight.station43).ToString
                If j = 43 Then frmData.dgAddData.Item(2, j).Value = LB_to_KG(payloadweight.station44).ToString
                If j = 44 Then frmData.dgAddData.Item(2, j).Value = LB_to_KG(payloadweight.station45).ToString
                If j = 45 Then frmData.dgAddData.Item(2, j).Value = LB_to_KG(payloadweight.station46).ToString
                If j = 46 Then frmData.dgAddData.Item(2, j).Value = LB_to_KG(payloadweight.station47).ToString
                If j = 47 Then frmData.dgAddData.Item(2, j).Value = LB_to_KG(payloadweight.station48).ToString
                If j = 48 Then frmData.dgAddData.Item(2, j).Value = LB_to_KG(payloadweight.station49).ToString
                If j = 49 Then frmData.dgAddData.Item(2, j).Value = LB_to_KG(payloadweight.station50).ToString


            Next
        End If


    End Sub

    '=======================================================================
    Public Sub readAPU(ByVal apu As mdStruct.APU_Data)

        ' APU

        Dim i As Integer = 0
        ' value holds whichever APU field is being shown and s the word for the flag rows; both
        ' are overwritten before each use.
        Dim value As Double = 0.0#
        Dim s As String = Nothing

        frmMain.dgData.ColumnHeadersVisible = True

        ' With fewer than two engines the APU page shows nothing: the data columns are hidden, the
        ' first header reads "No Data", and the routine returns before pageLoad is changed, so a
        ' later call with more engines still builds the APU rows.
        If noEngines < 2 Then
            frmMain.dgData.Columns("clData1").Visible = False
            frmMain.dgData.Columns("clData2").Visible = False
            frmMain.dgData.Columns("clData3").Visible = False
            frmMain.dgData.Columns("clData4").Visible = False

            frmMain.dgData.Columns(0).HeaderText = "No Data"

            Exit Sub

        End If

        ' pageLoad records which page last laid out dgData, and 21 marks the APU layout. Labels
        ' are built only when another page was shown before; every call after that goes straight
        ' to refreshing the values.
        If pageLoad <> 21 Then
            pageLoad = 21

            frmMain.dgData.Columns("clData2").Visible = False
            frmMain.dgData.Columns("clData3").Visible = False
            frmMain.dgData.Columns("clData4").Visible = False

            frmMain.dgData.Columns("clData1").Width = 90

            ' Labels are set only for i from 0 to 5, so a larger nAPUItems adds rows that get no
            ' label here.
            For i = 0 To nAPUItems - 1
                ' Rows(0) serves as the template for every new row, so dgData must already hold a
                ' row at index 0.
                Dim row As DataGridViewRow = CType(frmMain.dgData.Rows(0).Clone(), DataGridViewRow)

                If i = 0 Then
                    row.Cells(0).Value = "Generator Active"
                End If

                If i = 1 Then
                    row.Cells(0).Value = "Generator switch"
                End If

                If i = 2 Then
                    row.Cells(0).Value = "On fire"
                End If

                If i = 3 Then
                    row.Cells(0).Value = "Percent RPM"
                End If

                If i = 4 Then
                    row.Cells(0).Value = "Percent starter"
                End If

                If i = 5 Then
                    row.Cells(0).Value = "Volts"

                End If

                ' Rows are appended to whatever rows dgData already holds; nothing is cleared
                ' first.
                frmMain.dgData.Rows.Add(row)
            Next
        End If

        ' Headers are set on every call, not only when the layout is built, so they are correct
        ' whenever this routine runs.
        frmMain.dgData.Columns(0).HeaderText = "Source"
        frmMain.dgData.Columns(1).HeaderText = "Value"

        ' Item i goes to column 1 of row i, in the same order as the labels built above: items 0
        ' to 2 are flags shown as words and items 3 to 5 are numbers.
        For i = 0 To nAPUItems - 1
            If i = 0 Then
                value = apu.apuGenActive
                ' The flag test is an exact comparison with zero: only 0.0 reads "no", and any
                ' other value, negative or fractional included, reads "yes". The switch and fire
                ' rows below use the same rule with their own words.
                If value = 0.0# Then
                    s = "no"
                Else
                    s = "yes"
                End If
                frmMain.dgData.Item(1, i).Value = s
            End If

            If i = 1 Then
                value = apu.apuGenSwitch
                If value = 0.0# Then
                    s = "off"
                Else
                    s = "on"
                End If
                frmMain.dgData.Item(1, i).Value = s
            End If


            If i = 2 Then
                value = apu.apuOnFire
                If value = 0.0# Then
                    s = "false"
                Else
                    s = "true"
                End If
                frmMain.dgData.Item(1, i).Value = s
            End If

            If i = 3 Then
                value = apu.apuRPMPct
                ' "##0.00" keeps two decimals and at least one integer digit, so 97.456 shows as
                ' "97.46", 0 as "0.00" and 1234.5 as "1234.50".
                frmMain.dgData.Item(1, i).Value = value.ToString("##0.00")
            End If

            If i = 4 Then
                value = apu.apuStarterPct
                frmMain.dgData.Item(1, i).Value = value.ToString("##0.00")
            End If

            If i = 5 Then
                value = apu.apuVolts
                frmMain.dgData.Item(1, i).Value = value.ToString("##0.00")
            End If
        Next

    End Sub

    '=======================================================================

    Public Sub readSimState(ByVal sim_state As mdStruct.Sim_State_Data)
        ' value is a Double, so each freeze field is converted to Double before the text test
        ' below.
        Dim i As Integer = 0
        Dim value As Double = 0
        Dim s As String = Nothing

        frmMain.dgData.ColumnHeadersVisible = True

        ' 22 marks the simulation-state layout; as with the APU page, rows are labelled only when
        ' another page was last shown.
        If pageLoad <> 22 Then
            pageLoad = 22

            frmMain.dgData.Columns("clData2").Visible = False
            frmMain.dgData.Columns("clData3").Visible = False
            frmMain.dgData.Columns("clData4").Visible = False
            frmMain.dgData.Columns("clData1").Width = 120

            ' Nine labels are set, for rows 0 to 8, but only the first four get values from this
            ' routine; the rest are written by readScenarioState.
            For i = 0 To nSimStateItems - 1
                Dim row As DataGridViewRow = CType(frmMain.dgData.Rows(0).Clone(), DataGridViewRow)

                If i = 0 Then
                    row.Cells(0).Value = "Altitude freeze"
                End If
                If i = 1 Then
                    row.Cells(0).Value = "Attitude freeze"
                End If
                If i = 2 Then
                    row.Cells(0).Value = "Lat-lon freeze"
                End If
                If i = 3 Then
                    row.Cells(0).Value = "Position freeze"
                End If
                If i = 4 Then
                    row.Cells(0).Value = "Sim paused"
                End If
                If i = 5 Then
                    row.Cells(0).Value = "Scenario active"
                End If
                If i = 6 Then
                    row.Cells(0).Value = "Sound"
                End If
                If i = 7 Then
                    row.Cells(0).Value = "Sim start"
                End If
                If i = 8 Then
                    row.Cells(0).Value = "Sim stop"
                End If
                frmMain.dgData.Rows.Add(row)
            Next
        End If

        frmMain.dgData.Columns(0).HeaderText = "State"
        frmMain.dgData.Columns(1).HeaderText = "Value"

        ' Only the four freeze flags come from sim_state; rows 4 to 8 keep whatever
        ' readScenarioState last wrote.
        For i = 0 To 3
            If i = 0 Then
                value = sim_state.alt_freeze
                ' The freeze flags are tested by their text rather than compared with zero: only a
                ' value whose ToString is exactly "0" reads false, so 1 or 0.5 (text "0.5") reads
                ' true.
                If value.ToString = "0" Then
                    s = "false"
                Else
                    s = "true"
                End If
                frmMain.dgData.Item(1, i).Value = s
            End If

            If i = 1 Then
                value = sim_state.att_freeze
                If value.ToString = "0" Then
                    s = "false"
                Else
                    s = "true"
                End If
                frmMain.dgData.Item(1, i).Value = s
            End If

            If i = 2 Then
                value = sim_state.latlon_freeze
                If value.ToString = "0" Then
                    s = "false"
                Else
                    s = "true"
                End If
                frmMain.dgData.Item(1, i).Value = s
            End If

            If i = 3 Then
                value = sim_state.pos_freeze
                If value.ToString = "0" Then
                    s = "false"
                Else
                    s = "true"
                End If
                frmMain.dgData.Item(1, i).Value = s
            End If

        Next

    End Sub

    '=======================================================================

    Public Sub readScenarioState()
        ' Takes no parameters: values come from the module-level scenariodata and eventFlag and go
        ' into rows 4 to 8 of dgData, the rows readSimState labels as paused, scenario, sound,
        ' start and stop.
        Dim i As Integer = 0
        Dim s As String = Nothing

        For i = 4 To 8
            If i = 4 Then
                ' Rows 4 to 6 are written on every call with an exact comparison with zero: 0.0
                ' reads false (off for sound) and any other value true (on for sound).
                If scenariodata.simpaused = 0.0# Then
                    s = "false"
                Else
                    s = "true"
                End If
                frmMain.dgData.Item(1, i).Value = s
            End If

            If i = 5 Then
                If scenariodata.scenario = 0.0# Then
                    s = "false"
                Else
                    s = "true"
                End If
                frmMain.dgData.Item(1, i).Value = s
            End If

            If i = 6 Then
                If scenariodata.sound = 0.0# Then
                    s = "off"
                Else
                    s = "on"
                End If
                frmMain.dgData.Item(1, i).Value = s
            End If

            If i = 7 Then
                ' Start and stop are shown only when eventFlag is exactly 1; any other value
                ' writes "no data" in place of a state.
                If eventFlag = 1 Then
                    ' Here the sense is the reverse of the rows above: a zero simstart reads
                    ' "true" and any nonzero value "false". The stop row below follows the same
                    ' reversed rule.
                    If scenariodata.simstart = 0.0# Then
                        s = "true"
                    Else
                        s = "false"
                    End If
                    frmMain.dgData.Item(1, i).Value = s
                Else
                    frmMain.dgData.Item(1, i).Value = "no data"
                End If
            End If

            If i = 8 Then
                If eventFlag = 1 Then
                    If scenariodata.simstop = 0.0# Then
                        s = "true"
                    Else
                        s = "false"
                    End If
                    frmMain.dgData.Item(1, i).Value = s
                Else
                    frmMain.dgData.Item(1, i).Value = "no data"
                End If
            End If

        Next
    End Sub

End Module
