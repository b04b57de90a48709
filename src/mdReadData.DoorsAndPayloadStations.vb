' Fills the shared additional-data grid on frmData with one row per item, either per-exit door
' details or payload station names. readDoors combines open/closed flags from a Doors_Data value
' with exit types parsed from the aircraft.cfg file at aircraftCfgPath. readPayloadStations copies
' station names from a PayloadStations value. Both build the grid's columns and rows only while it
' holds fewer than two rows, so a later call refreshes cell values without adding rows again. Row
' counts come from the shared numOfExits and nPayloadStations values, and Option Strict Off lets
' integer results such as InStr positions be tested directly as conditions.
Option Strict Off
Option Explicit On

Imports System.Runtime.InteropServices

Partial Module mdReadData

    ''' <summary>
    ''' Scans aircraft.cfg from the start until the first line containing "number_of_exits". It then
    ''' treats the next numOfExits lines as exit entries and maps each one to a type name.
    ''' Afterwards it writes the index, open/closed state and type into columns 0, 1 and 2 of grid
    ''' rows 0 to numOfExits - 1, which the setup block creates on the first call.
    ''' </summary>
    Public Sub readDoors(ByVal doors As Doors_Data)
        Dim count As Integer = 0
        Dim addLine As String = Nothing
        Dim slashPos As Integer
        ' Starts empty and grows by one element per exit read, so element N holds the type of the
        ' exit shown in grid row N.
        Dim exitTypes() As String = New String() {}

        Dim fileread As New fileRW
        ' Works as a flag: 0 while searching for the keyword line, 1 once it has been seen, so the
        ' next loop pass switches to reading exit entries.
        Dim readExits As Integer = 0
        Dim row As DataGridViewRow

        'Set up additional data grid view if it does not exist
        If frmData.dgAddData.Rows.Count < 2 Then
            ' A grid with fewer than two rows is treated as not yet set up. Once numOfExits is at
            ' least 1, the added rows keep this block from running again; with numOfExits at 0 the
            ' block runs on every call.
            frmData.dgAddData.Columns("clData1").Width = 90
            frmData.dgAddData.Columns("clData2").Width = 70
            frmData.dgAddData.Columns(0).HeaderText = "Number"
            frmData.dgAddData.Columns(1).HeaderText = "Open/Closed"
            frmData.dgAddData.Columns(2).HeaderText = "Type"
            ' The window title is set only here, so it changes only when the grid is first built
            ' for exits.
            frmData.Text = "Additional Data - Exits"
            For count = 0 To numOfExits - 1
                ' Each added row is a clone of row 0, so it takes the same cell layout as the
                ' existing row.
                row = CType(frmData.dgAddData.Rows(0).Clone, DataGridViewRow)
                frmData.dgAddData.Rows.Add(row)
            Next
        End If

        'Look in aircraft.cfg file to get door type
        addLine = fileread.readLine(aircraftCfgPath, 0)

        ' Each pass handles one line and depends on each readLine call returning the following
        ' line. The scan ends when readLine returns Nothing or after the exit entries have been
        ' read.
        While addLine IsNot Nothing
            addLine = Trim(addLine)
            ' This runs on the pass after the keyword line, so addLine already holds the first
            ' exit entry, and the For loop reads the remaining entries itself.
            If readExits = 1 Then
                For count = 0 To numOfExits - 1
                    ' Using the current Length as the new upper bound adds exactly one slot; for
                    ' example, length 2 becomes length 3 with the new slot at index 2.
                    ReDim Preserve exitTypes(exitTypes.Length)
                    ' A line with no comma is recorded as "Unknown". A missing line is read as
                    ' empty and has no comma either, so if the file ends early, the remaining exits
                    ' become "Unknown".
                    If InStr(addLine, ",") = 0 Then
                        exitTypes(exitTypes.Length - 1) = "Unknown"
                    Else
                        ' Worked example: for "a, b, 2 //x" the slash is at position 9. Left keeps
                        ' "a, b, 2 ", the loop below drops the trailing space to give "a, b, 2",
                        ' and the final "2" maps to "Emergency".
                        slashPos = InStr(addLine, "/")
                        ' InStr returns 0 when there is no slash, and any nonzero position counts
                        ' as true under Option Strict Off.
                        If slashPos Then
                            addLine = Left(addLine, slashPos - 1)
                            ' The comparison uses single characters, so any trailing character
                            ' outside "0" to "2" is removed (spaces, other digits, letters) until
                            ' the text ends in 0, 1 or 2.
                            While Right(addLine, 1) > "2" Or Right(addLine, 1) < "0"
                                addLine = Left(addLine, Len(addLine) - 1)
                            End While
                        End If
                        ' Only the final character decides the type: 0 is Main, 1 is Cargo, 2 is
                        ' Emergency. The replacement words end in letters, so a later test in this
                        ' chain cannot match again. A line without a slash is not stripped, so if
                        ' it ends in another character the whole trimmed line is stored as the
                        ' type text.
                        If Right(addLine, 1) = "0" Then
                            addLine = "Main"
                        End If
                        If Right(addLine, 1) = "1" Then
                            addLine = "Cargo"
                        End If
                        If Right(addLine, 1) = "2" Then
                            addLine = "Emergency"
                        End If
                        exitTypes(exitTypes.Length - 1) = addLine
                    End If
                    ' Reading inside the For loop consumes exactly numOfExits lines after the
                    ' keyword line, whatever they hold, including blank lines.
                    addLine = Trim(fileread.readLine(aircraftCfgPath, 0))
                Next
                ' Stops the scan at the first keyword match, so any later occurrence in the file
                ' is ignored.
                Exit While
            End If
            ' The keyword may appear anywhere in the line, because InStr matches at any position
            ' and a nonzero result counts as true.
            If InStr(addLine, "number_of_exits") Then
                readExits = 1
            End If
            addLine = fileread.readLine(aircraftCfgPath, 0)
        End While


        ' Each exit index has its own branch that reads the matching exitN field of doors. Indexes
        ' above 19 match no branch, and their rows stay unchanged. Reading exitTypes(count)
        ' requires that the keyword line was found, so the array has numOfExits entries.
        For count = 0 To numOfExits - 1
            If count = 0 Then
                frmData.dgAddData(0, count).Value = count.ToString
                ' The flag is compared with 0 only: 0 shows "Closed" and any other value,
                ' including negatives, shows "Open".
                If doors.exit0 = 0 Then
                    frmData.dgAddData(1, count).Value = "Closed"
                Else
                    frmData.dgAddData(1, count).Value = "Open"
                End If
                frmData.dgAddData(2, count).Value = exitTypes(count)
            End If
            If count = 1 Then
                frmData.dgAddData(0, count).Value = count.ToString
                If doors.exit1 = 0 Then
                    frmData.dgAddData(1, count).Value = "Closed"
                Else
                    frmData.dgAddData(1, count).Value = "Open"
                End If
                frmData.dgAddData(2, count).Value = exitTypes(count)
            End If
            If count = 2 Then
                frmData.dgAddData(0, count).Value = count.ToString
                If doors.exit2 = 0 Then
                    frmData.dgAddData(1, count).Value = "Closed"
                Else
                    frmData.dgAddData(1, count).Value = "Open"
                End If
                frmData.dgAddData(2, count).Value = exitTypes(count)
            End If
            If count = 3 Then
                frmData.dgAddData(0, count).Value = count.ToString
                If doors.exit3 = 0 Then
                    frmData.dgAddData(1, count).Value = "Closed"
                Else
                    frmData.dgAddData(1, count).Value = "Open"
                End If
                frmData.dgAddData(2, count).Value = exitTypes(count)
            End If
            If count = 4 Then
                frmData.dgAddData(0, count).Value = count.ToString
                If doors.exit4 = 0 Then
                    frmData.dgAddData(1, count).Value = "Closed"
                Else
                    frmData.dgAddData(1, count).Value = "Open"
                End If
                frmData.dgAddData(2, count).Value = exitTypes(count)
            End If
            If count = 5 Then
                frmData.dgAddData(0, count).Value = count.ToString
                If doors.exit5 = 0 Then
                    frmData.dgAddData(1, count).Value = "Closed"
                Else
                    frmData.dgAddData(1, count).Value = "Open"
                End If
                frmData.dgAddData(2, count).Value = exitTypes(count)
            End If
            If count = 6 Then
                frmData.dgAddData(0, count).Value = count.ToString
                If doors.exit6 = 0 Then
                    frmData.dgAddData(1, count).Value = "Closed"
                Else
                    frmData.dgAddData(1, count).Value = "Open"
                End If
                frmData.dgAddData(2, count).Value = exitTypes(count)
            End If
            If count = 7 Then
                frmData.dgAddData(0, count).Value = count.ToString
                If doors.exit7 = 0 Then
                    frmData.dgAddData(1, count).Value = "Closed"
                Else
                    frmData.dgAddData(1, count).Value = "Open"
                End If
                frmData.dgAddData(2, count).Value = exitTypes(count)
            End If
            If count = 8 Then
                frmData.dgAddData(0, count).Value = count.ToString
                If doors.exit8 = 0 Then
                    frmData.dgAddData(1, count).Value = "Closed"
                Else
                    frmData.dgAddData(1, count).Value = "Open"
                End If
                frmData.dgAddData(2, count).Value = exitTypes(count)
            End If
            If count = 9 Then
                frmData.dgAddData(0, count).Value = count.ToString
                If doors.exit9 = 0 Then
                    frmData.dgAddData(1, count).Value = "Closed"
                Else
                    frmData.dgAddData(1, count).Value = "Open"
                End If
                frmData.dgAddData(2, count).Value = exitTypes(count)
            End If
            If count = 10 Then
                frmData.dgAddData(0, count).Value = count.ToString
                If doors.exit10 = 0 Then
                    frmData.dgAddData(1, count).Value = "Closed"
                Else
                    frmData.dgAddData(1, count).Value = "Open"
                End If
                frmData.dgAddData(2, count).Value = exitTypes(count)
            End If
            If count = 11 Then
                frmData.dgAddData(0, count).Value = count.ToString
                If doors.exit11 = 0 Then
                    frmData.dgAddData(1, count).Value = "Closed"
                Else
                    frmData.dgAddData(1, count).Value = "Open"
                End If
                frmData.dgAddData(2, count).Value = exitTypes(count)
            End If
            If count = 12 Then
                frmData.dgAddData(0, count).Value = count.ToString
                If doors.exit12 = 0 Then
                    frmData.dgAddData(1, count).Value = "Closed"
                Else
                    frmData.dgAddData(1, count).Value = "Open"
                End If
                frmData.dgAddData(2, count).Value = exitTypes(count)
            End If
            If count = 13 Then
                frmData.dgAddData(0, count).Value = count.ToString
                If doors.exit13 = 0 Then
                    frmData.dgAddData(1, count).Value = "Closed"
                Else
                    frmData.dgAddData(1, count).Value = "Open"
                End If
                frmData.dgAddData(2, count).Value = exitTypes(count)
            End If
            If count = 14 Then
                frmData.dgAddData(0, count).Value = count.ToString
                If doors.exit14 = 0 Then
                    frmData.dgAddData(1, count).Value = "Closed"
                Else
                    frmData.dgAddData(1, count).Value = "Open"
                End If
                frmData.dgAddData(2, count).Value = exitTypes(count)
            End If
            If count = 15 Then
                frmData.dgAddData(0, count).Value = count.ToString
                If doors.exit15 = 0 Then
                    frmData.dgAddData(1, count).Value = "Closed"
                Else
                    frmData.dgAddData(1, count).Value = "Open"
                End If
                frmData.dgAddData(2, count).Value = exitTypes(count)
            End If
            If count = 16 Then
                frmData.dgAddData(0, count).Value = count.ToString
                If doors.exit16 = 0 Then
                    frmData.dgAddData(1, count).Value = "Closed"
                Else
                    frmData.dgAddData(1, count).Value = "Open"
                End If
                frmData.dgAddData(2, count).Value = exitTypes(count)
            End If
            If count = 17 Then
                frmData.dgAddData(0, count).Value = count.ToString
                If doors.exit17 = 0 Then
                    frmData.dgAddData(1, count).Value = "Closed"
                Else
                    frmData.dgAddData(1, count).Value = "Open"
                End If
                frmData.dgAddData(2, count).Value = exitTypes(count)
            End If
            If count = 18 Then
                frmData.dgAddData(0, count).Value = count.ToString
                If doors.exit18 = 0 Then
                    frmData.dgAddData(1, count).Value = "Closed"
                Else
                    frmData.dgAddData(1, count).Value = "Open"
                End If
                frmData.dgAddData(2, count).Value = exitTypes(count)
            End If
            If count = 19 Then
                ' Index 19 reads exit19, the highest exit this loop can display.
                frmData.dgAddData(0, count).Value = count.ToString
                If doors.exit19 = 0 Then
                    frmData.dgAddData(1, count).Value = "Closed"
                Else
                    frmData.dgAddData(1, count).Value = "Open"
                End If
                frmData.dgAddData(2, count).Value = exitTypes(count)
            End If
        Next


    End Sub
    ''' <summary>
    ''' Uses the same one-time grid setup as readDoors, with Name and Weight headers and a wider
    ''' second column. It then writes each station's name into column 1 for rows 0 to
    ''' nPayloadStations - 1. Column 2 and the window title are not written here.
    ''' </summary>
    Public Sub readPayloadStations(ByVal payloadstation As PayloadStations)
        Dim count As Integer = 0
        Dim row As DataGridViewRow
        'Set up additional data grid view if it does not exist

        If frmData.dgAddData.Rows.Count < 2 Then
            frmData.dgAddData.Columns("clData1").Width = 90
            frmData.dgAddData.Columns("clData2").Width = 120
            frmData.dgAddData.Columns(0).HeaderText = "Number"
            frmData.dgAddData.Columns(1).HeaderText = "Name"
            frmData.dgAddData.Columns(2).HeaderText = "Weight"
            For count = 0 To nPayloadStations - 1
                row = CType(frmData.dgAddData.Rows(0).Clone, DataGridViewRow)
                ' Str puts a leading space before non-negative numbers, so index 3 becomes " 3".
                ' This number is written only when rows are first created, while the names below
                ' are rewritten on every call.
                row.Cells(0).Value = Str(count)
                frmData.dgAddData.Rows.Add(row)
            Next
        End If

        ' Index count reads field stationName(count + 1); for example, index 0 reads stationName1.
        ' Each value goes through ToString before it reaches the cell, and indexes 50 and above
        ' match no branch.
        For count = 0 To nPayloadStations - 1
            If count = 0 Then
                frmData.dgAddData(1, count).Value = payloadstation.stationName1.ToString
            End If
            If count = 1 Then
                frmData.dgAddData(1, count).Value = payloadstation.stationName2.ToString
            End If
            If count = 2 Then
                frmData.dgAddData(1, count).Value = payloadstation.stationName3.ToString
            End If
            If count = 3 Then
                frmData.dgAddData(1, count).Value = payloadstation.stationName4.ToString
            End If
            If count = 4 Then
                frmData.dgAddData(1, count).Value = payloadstation.stationName5.ToString
            End If
            If count = 5 Then
                frmData.dgAddData(1, count).Value = payloadstation.stationName6.ToString
            End If
            If count = 6 Then
                frmData.dgAddData(1, count).Value = payloadstation.stationName7.ToString
            End If
            If count = 7 Then
                frmData.dgAddData(1, count).Value = payloadstation.stationName8.ToString
            End If
            If count = 8 Then
                frmData.dgAddData(1, count).Value = payloadstation.stationName9.ToString
            End If
            If count = 9 Then
                frmData.dgAddData(1, count).Value = payloadstation.stationName10.ToString
            End If
            If count = 10 Then
                frmData.dgAddData(1, count).Value = payloadstation.stationName11.ToString
            End If
            If count = 11 Then
                frmData.dgAddData(1, count).Value = payloadstation.stationName12.ToString
            End If
            If count = 12 Then
                frmData.dgAddData(1, count).Value = payloadstation.stationName13.ToString
            End If
            If count = 13 Then
                frmData.dgAddData(1, count).Value = payloadstation.stationName14.ToString
            End If
            If count = 14 Then
                frmData.dgAddData(1, count).Value = payloadstation.stationName15.ToString
            End If
            If count = 15 Then
                frmData.dgAddData(1, count).Value = payloadstation.stationName16.ToString
            End If
            If count = 16 Then
                frmData.dgAddData(1, count).Value = payloadstation.stationName17.ToString
            End If
            If count = 17 Then
                frmData.dgAddData(1, count).Value = payloadstation.stationName18.ToString
            End If
            If count = 18 Then
                frmData.dgAddData(1, count).Value = payloadstation.stationName19.ToString
            End If
            If count = 19 Then
                frmData.dgAddData(1, count).Value = payloadstation.stationName20.ToString
            End If
            If count = 20 Then
                frmData.dgAddData(1, count).Value = payloadstation.stationName21.ToString
            End If
            If count = 21 Then
                frmData.dgAddData(1, count).Value = payloadstation.stationName22.ToString
            End If
            If count = 22 Then
                frmData.dgAddData(1, count).Value = payloadstation.stationName23.ToString
            End If
            If count = 23 Then
                frmData.dgAddData(1, count).Value = payloadstation.stationName24.ToString
            End If
            If count = 24 Then
                frmData.dgAddData(1, count).Value = payloadstation.stationName25.ToString
            End If
            If count = 25 Then
                frmData.dgAddData(1, count).Value = payloadstation.stationName26.ToString
            End If
            If count = 26 Then
                frmData.dgAddData(1, count).Value = payloadstation.stationName27.ToString
            End If
            If count = 27 Then
                frmData.dgAddData(1, count).Value = payloadstation.stationName28.ToString
            End If
            If count = 28 Then
                frmData.dgAddData(1, count).Value = payloadstation.stationName29.ToString
            End If
            If count = 29 Then
                frmData.dgAddData(1, count).Value = payloadstation.stationName30.ToString
            End If
            If count = 30 Then
                frmData.dgAddData(1, count).Value = payloadstation.stationName31.ToString
            End If
            If count = 31 Then
                frmData.dgAddData(1, count).Value = payloadstation.stationName32.ToString
            End If
            If count = 32 Then
                frmData.dgAddData(1, count).Value = payloadstation.stationName33.ToString
            End If
            If count = 33 Then
                frmData.dgAddData(1, count).Value = payloadstation.stationName34.ToString
            End If
            If count = 34 Then
                frmData.dgAddData(1, count).Value = payloadstation.stationName35.ToString
            End If
            If count = 35 Then
                frmData.dgAddData(1, count).Value = payloadstation.stationName36.ToString
            End If
            If count = 36 Then
                frmData.dgAddData(1, count).Value = payloadstation.stationName37.ToString
            End If
            If count = 37 Then
                frmData.dgAddData(1, count).Value = payloadstation.stationName38.ToString
            End If
            If count = 38 Then
                frmData.dgAddData(1, count).Value = payloadstation.stationName39.ToString
            End If
            If count = 39 Then
                frmData.dgAddData(1, count).Value = payloadstation.stationName40.ToString
            End If
            If count = 40 Then
                frmData.dgAddData(1, count).Value = payloadstation.stationName41.ToString
            End If
            If count = 41 Then
                frmData.dgAddData(1, count).Value = payloadstation.stationName42.ToString
            End If
            If count = 42 Then
                frmData.dgAddData(1, count).Value = payloadstation.stationName43.ToString
            End If
            If count = 43 Then
                frmData.dgAddData(1, count).Value = payloadstation.stationName44.ToString
            End If
            If count = 44 Then
                frmData.dgAddData(1, count).Value = payloadstation.stationName45.ToString
            End If
            If count = 45 Then
                frmData.dgAddData(1, count).Value = payloadstation.stationName46.ToString
            End If
            If count = 46 Then
                frmData.dgAddData(1, count).Value = payloadstation.stationName47.ToString
            End If
            If count = 47 Then
                frmData.dgAddData(1, count).Value = payloadstation.stationName48.ToString
            End If
            If count = 48 Then
                frmData.dgAddData(1, count).Value = payloadstation.stationName49.ToString
            End If
            ' Index 49 reads stationName50, the highest station this loop can fill.
            If count = 49 Then
                frmData.dgAddData(1, count).Value = payloadstation.stationName50.ToString
            End If
        Next
    End Sub

End Module
