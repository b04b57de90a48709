Option Strict Off
Option Explicit On

Imports LockheedMartin.Prepar3D.SimConnect

Partial Module mdReadData
    ''' <summary>
    ''' Fills dgData from one carrier sample. Row labels are built on the first call with catapults,
    ''' and values are rewritten on every call that has a speed unit chosen.
    ''' </summary>
    Sub readCarrier(ByVal carrier As mdStruct.Carrier_Data)
        ' One Double is reused for every field. Each carrier value is converted to Double when it
        ' is assigned, which Option Strict Off permits. Every number in the grid therefore comes
        ' from Double.ToString and uses the current culture's decimal separator.
        Dim temp As Double = 0
        ' Holds the word shown for switch-like items. Each branch that uses sTemp assigns it on
        ' both arms of its If first, so a word from an earlier item never carries into a later
        ' row.
        Dim sTemp As String = vbNullString
        ' Although no_cats is Static, it is overwritten from the sample before it is first read on
        ' every call. Its value never carries from one call to the next; only tail does.
        Static no_cats As Integer = 0
        ' tail keeps the first row of the tail block between calls. Its starting value of 0 never
        ' equals 32 + 6 x Math.Min(count, 4) for any whole count. So the first call that gets past
        ' the zero case always runs the build block.
        Static tail As Integer = 0
        ' In both loops, i is the item number in the four-catapult numbering. For every item
        ' before the tail, i is also the grid row index, because the build adds rows in item order
        ' to a cleared grid.
        Dim i As Integer = 0
        ' y is the grid row for a tail item. For example, with two catapults tail is 44, so item
        ' 59, the launchbar switch, goes to row 44 + 59 - 56 = 47. That is the row where the
        ' two-catapult branch put the "Launchbar switch" label.
        Dim y As Integer = 0

        ' This is set on every call, before the count is tested, so the header row stays visible
        ' even in the zero case, where "No Data" is its only useful text.
        frmMain.dgData.ColumnHeadersVisible = True

        ' no_cats decides both whether anything is shown and which row layout the build pass uses.
        no_cats = carrier.no_catapults

        ' Only a count of exactly 0 takes the first branch. Every other value, including a
        ' negative one, goes to Case Else and then on to the layout check.
        Select Case no_cats
            ' With no catapults, the data columns and the carrier group are hidden and pageLoad is
            ' cleared. No values are written until a sample with catapults arrives, which builds
            ' the rows again.
            Case Is = 0
                ' The build block is the only place that makes these four columns visible again;
                ' the value pass never does. The pageLoad reset below is what guarantees they
                ' return with the next sample that has catapults.
                frmMain.dgData.Columns("clData1").Visible = False
                frmMain.dgData.Columns("clData2").Visible = False
                frmMain.dgData.Columns("clData3").Visible = False
                frmMain.dgData.Columns("clData4").Visible = False
                ' Column 0 keeps this header until a build pass sets it back to "Source".
                frmMain.dgData.Columns(0).HeaderText = "No Data"

                ' The group's visibility follows the most recent sample's count. It is hidden here
                ' and shown again by every nonzero sample, whether or not the rows are rebuilt.
                frmMain.grpCarrier.Visible = False
                ' Any value other than 21 makes the next nonzero sample fail the layout check. In
                ' this method, -1 is used only as such a value.
                pageLoad = -1

                ' Returning here does not clear the rows. Column 0 keeps showing the labels of the
                ' last layout under the "No Data" header while the value columns are hidden.
                Exit Sub
            Case Else
                ' This runs for every nonzero sample, including those that skip the build block,
                ' so the group is shown even when the rows are unchanged.
                frmMain.grpCarrier.Visible = True

                ' This method only ever hides grpBlank. The zero branch leaves its visibility as
                ' it was.
                frmMain.grpBlank.Visible = False
        End Select
        'After the first time through there are no more rows to add and told to leave
        'this should also save some time
        If mdGlobalVars.pageLoad <> 21 Or tail <> 32 + 6 * Math.Min(no_cats, 4) Then
            ' Setting pageLoad here makes later calls skip this block while the catapult count
            ' keeps the layout built here. A count that changes the layout builds the rows again,
            ' in place of the old ones.
            pageLoad = 21
            ' Some examples of when this runs again. A sample with 2 catapults after one with 3
            ' expects tail 44 against the stored 50, so the grid is rebuilt. A change from 5 to 6
            ' expects 56 both times, so the rows are kept. Clearing also drops every value written
            ' before, and values return only if the speed-unit box has text.
            frmMain.dgData.Rows.Clear()
            ' The seven tail rows follow the last catapult block, from row 32 + 6 x catapults
            ' (four blocks for any count above 3); tail keeps that row for the later calls.
            tail = 32 + 6 * Math.Min(no_cats, 4)

            ' The three data columns carry latitude, longitude and altitude for the position rows,
            ' so all of them are shown.
            frmMain.dgData.Columns("clData1").Visible = True
            frmMain.dgData.Columns("clData2").Visible = True
            frmMain.dgData.Columns("clData3").Visible = True
            frmMain.dgData.Columns("clData4").Visible = True

            ' nCarrierItems bounds both this loop and the value loop below.
            For i = 0 To nCarrierItems - 1

                ' The row is declared inside the loop so that every item gets its own cloned row.
                ' A row that already belongs to the grid cannot be passed to Rows.Add again, so
                ' one row object cannot serve two items.
                Dim dgvTemp As DataGridViewRow

                ' Every row is a clone of row 0, so the grid must already hold at least one row
                ' before the first call, or indexing Rows(0) fails.
                dgvTemp = frmMain.dgData.Rows(0).Clone

                ' Items 0 to 30 are one count, five elevator positions, five elevator controls and
                ' twenty blast shields (1 + 5 + 5 + 20 = 31). They are labelled outside the
                ' catapult branches, so they sit at the same rows in every layout.
                If i = 0 Then
                    ' Item 0 gets its value before the value loop starts, taken from no_cats
                    ' itself rather than read from a field inside the loop.
                    dgvTemp.Cells(0).Value = "Number of catapults"
                End If

                If i = 1 Then
                    dgvTemp.Cells(0).Value = "Aircraft elevator 1 position (pct)"
                End If

                If i = 2 Then
                    dgvTemp.Cells(0).Value = "Aircraft elevator 2 position (pct)"
                End If

                If i = 3 Then
                    dgvTemp.Cells(0).Value = "Aircraft elevator 3 position (pct)"
                End If

                If i = 4 Then
                    dgvTemp.Cells(0).Value = "Aircraft elevator 4 position (pct)"
                End If

                If i = 5 Then
                    dgvTemp.Cells(0).Value = "Aircraft elevator 5 position (pct)"
                End If

                If i = 6 Then
                    ' The control items 6 to 10 are later shown as the words "Down" or "Up", so
                    ' these labels carry no unit. The elevator number in each label is the item
                    ' number minus 5.
                    dgvTemp.Cells(0).Value = "Aircraft elevator 1 control"
                End If

                If i = 7 Then
                    dgvTemp.Cells(0).Value = "Aircraft elevator 2 control"
                End If

                If i = 8 Then
                    dgvTemp.Cells(0).Value = "Aircraft elevator 3 control"
                End If

                If i = 9 Then
                    dgvTemp.Cells(0).Value = "Aircraft elevator 4 control"
                End If

                If i = 10 Then
                    dgvTemp.Cells(0).Value = "Aircraft elevator 5 control"
                End If

                If i = 11 Then
                    ' Blast shield rows 11 to 30 take their values straight from blast_shield1 to
                    ' blast_shield20. The shield number in each label is the item number minus 10.
                    dgvTemp.Cells(0).Value = "Blast shield 1 position (pct)"
                End If

                If i = 12 Then
                    dgvTemp.Cells(0).Value = "Blast shield 2 position (pct)"
                End If

                If i = 13 Then
                    dgvTemp.Cells(0).Value = "Blast shield 3 position (pct)"
                End If

                If i = 14 Then
                    dgvTemp.Cells(0).Value = "Blast shield 4 position (pct)"
                End If

                If i = 15 Then
                    dgvTemp.Cells(0).Value = "Blast shield 5 position (pct)"
                End If

                If i = 16 Then
                    dgvTemp.Cells(0).Value = "Blast shield 6 position (pct)"
                End If

                If i = 17 Then
                    dgvTemp.Cells(0).Value = "Blast shield 7 position (pct)"
                End If

                If i = 18 Then
                    dgvTemp.Cells(0).Value = "Blast shield 8 position (pct)"
                End If

                If i = 19 Then
                    dgvTemp.Cells(0).Value = "Blast shield 9 position (pct)"
                End If

                If i = 20 Then
                    dgvTemp.Cells(0).Value = "Blast shield 10 position (pct)"
                End If

                If i = 21 Then
                    dgvTemp.Cells(0).Value = "Blast shield 11 position (pct)"
                End If

                If i = 22 Then
                    dgvTemp.Cells(0).Value = "Blast shield 12 position (pct)"
                End If

                If i = 23 Then
                    dgvTemp.Cells(0).Value = "Blast shield 13 position (pct)"
                End If

                If i = 24 Then
                    dgvTemp.Cells(0).Value = "Blast shield 14 position (pct)"
                End If

                If i = 25 Then
                    dgvTemp.Cells(0).Value = "Blast shield 15 position (pct)"
                End If

                If i = 26 Then
                    dgvTemp.Cells(0).Value = "Blast shield 16 position (pct)"
                End If

                If i = 27 Then
                    dgvTemp.Cells(0).Value = "Blast shield 17 position (pct)"
                End If

                If i = 28 Then
                    dgvTemp.Cells(0).Value = "Blast shield 18 position (pct)"
                End If

                If i = 29 Then
                    dgvTemp.Cells(0).Value = "Blast shield 19 position (pct)"
                End If

                If i = 30 Then
                    dgvTemp.Cells(0).Value = "Blast shield 20 position (pct)"
                End If

                ' The branches run from the highest count down, so any count above 3 gets the
                ' four-catapult layout. Each catapult adds a block of six rows after the 31 fixed
                ' rows: a "-" separator and five positions. The seven tail rows follow. With one
                ' catapult the tail is 38 to 44; with two it is 44 to 50; with three it is 50 to
                ' 56; with four it is 56 to 62.
                If no_cats > 3 Then

                    ' Only this layout labels every item from 31 to 62. Here each label sits at
                    ' row i, and the value pass's y works out to exactly i.
                    If i = 31 Then
                        dgvTemp.Cells(0).Value = "-"
                    End If

                    If i = 32 Then
                        dgvTemp.Cells(0).Value = "Catapult 1 start position"
                    End If

                    If i = 33 Then
                        dgvTemp.Cells(0).Value = "Catapult 1 stroke position"
                    End If

                    If i = 34 Then
                        dgvTemp.Cells(0).Value = "Catapult 1 end position"
                    End If

                    If i = 35 Then
                        dgvTemp.Cells(0).Value = "Cable 1 endpoint 1"
                    End If

                    If i = 36 Then
                        dgvTemp.Cells(0).Value = "Cable 1 endpoint 2"
                    End If

                    ' The value pass has no branch for the separator items 31, 37, 43, 49 and 55,
                    ' so it never writes to these rows.
                    If i = 37 Then
                        dgvTemp.Cells(0).Value = "-"
                    End If

                    If i = 38 Then
                        dgvTemp.Cells(0).Value = "Catapult 2 start position"
                    End If

                    If i = 39 Then
                        dgvTemp.Cells(0).Value = "Catapult 2 stroke position"
                    End If

                    If i = 40 Then
                        dgvTemp.Cells(0).Value = "Catapult 2 end position"
                    End If

                    If i = 41 Then
                        dgvTemp.Cells(0).Value = "Cable 2 endpoint 1"
                    End If

                    If i = 42 Then
                        dgvTemp.Cells(0).Value = "Cable 2 endpoint 2"
                    End If

                    If i = 43 Then
                        dgvTemp.Cells(0).Value = "-"
                    End If

                    If i = 44 Then
                        dgvTemp.Cells(0).Value = "Catapult 3 start position"
                    End If

                    If i = 45 Then
                        dgvTemp.Cells(0).Value = "Catapult 3 stroke position"
                    End If

                    If i = 46 Then
                        dgvTemp.Cells(0).Value = "Catapult 3 end position"
                    End If

                    If i = 47 Then
                        dgvTemp.Cells(0).Value = "Cable 3 endpoint 1"
                    End If

                    If i = 48 Then
                        dgvTemp.Cells(0).Value = "Cable 3 endpoint 2"
                    End If

                    If i = 49 Then
                        dgvTemp.Cells(0).Value = "-"
                    End If

                    If i = 50 Then
                        dgvTemp.Cells(0).Value = "Catapult 4 start position"
                    End If

                    If i = 51 Then
                        dgvTemp.Cells(0).Value = "Catapult 4 stroke position"
                    End If

                    If i = 52 Then
                        dgvTemp.Cells(0).Value = "Catapult 4 end position"
                    End If

                    If i = 53 Then
                        dgvTemp.Cells(0).Value = "Cable 4 endpoint 1"
                    End If

                    If i = 54 Then
                        dgvTemp.Cells(0).Value = "Cable 4 endpoint 2"
                    End If

                    If i = 55 Then
                        dgvTemp.Cells(0).Value = "-"
                    End If

                    ' The tail order here must match the order of items 56 to 62 in the value
                    ' pass. Each tail value is placed by its offset from item 56, not by its
                    ' label, so the two lists have to change together in every branch.
                    If i = 56 Then
                        dgvTemp.Cells(0).Value = "Cable caught by tail hook (pct)"
                    End If

                    If i = 57 Then
                        dgvTemp.Cells(0).Value = "Holdback bar installed"
                    End If

                    If i = 58 Then
                        dgvTemp.Cells(0).Value = "Launchbar position  (pct)"
                    End If

                    If i = 59 Then
                        dgvTemp.Cells(0).Value = "Launchbar switch"
                    End If

                    If i = 60 Then
                        dgvTemp.Cells(0).Value = "Launchbar held extended"
                    End If

                    If i = 61 Then
                        dgvTemp.Cells(0).Value = "Surface relative ground speed"
                    End If

                    If i = 62 Then
                        dgvTemp.Cells(0).Value = "Tailhook handle"
                    End If

                ElseIf no_cats > 2 Then

                    ' The catapult labels here are identical to those in the four-catapult branch,
                    ' which lets the value pass use one item number per catapult field in every
                    ' layout. Moving a label here would require moving the matching value index as
                    ' well.
                    If i = 31 Then
                        dgvTemp.Cells(0).Value = "-"
                    End If

                    If i = 32 Then
                        dgvTemp.Cells(0).Value = "Catapult 1 start position"
                    End If

                    If i = 33 Then
                        dgvTemp.Cells(0).Value = "Catapult 1 stroke position"
                    End If

                    If i = 34 Then
                        dgvTemp.Cells(0).Value = "Catapult 1 end position"
                    End If

                    If i = 35 Then
                        dgvTemp.Cells(0).Value = "Cable 1 endpoint 1"
                    End If

                    If i = 36 Then
                        dgvTemp.Cells(0).Value = "Cable 1 endpoint 2"
                    End If

                    If i = 37 Then
                        dgvTemp.Cells(0).Value = "-"
                    End If

                    If i = 38 Then
                        dgvTemp.Cells(0).Value = "Catapult 2 start position"
                    End If

                    If i = 39 Then
                        dgvTemp.Cells(0).Value = "Catapult 2 stroke position"
                    End If

                    If i = 40 Then
                        dgvTemp.Cells(0).Value = "Catapult 2 end position"
                    End If

                    If i = 41 Then
                        dgvTemp.Cells(0).Value = "Cable 2 endpoint 1"
                    End If

                    If i = 42 Then
                        dgvTemp.Cells(0).Value = "Cable 2 endpoint 2"
                    End If

                    If i = 43 Then
                        dgvTemp.Cells(0).Value = "-"
                    End If

                    If i = 44 Then
                        dgvTemp.Cells(0).Value = "Catapult 3 start position"
                    End If

                    If i = 45 Then
                        dgvTemp.Cells(0).Value = "Catapult 3 stroke position"
                    End If

                    If i = 46 Then
                        dgvTemp.Cells(0).Value = "Catapult 3 end position"
                    End If

                    If i = 47 Then
                        dgvTemp.Cells(0).Value = "Cable 3 endpoint 1"
                    End If

                    If i = 48 Then
                        dgvTemp.Cells(0).Value = "Cable 3 endpoint 2"
                    End If

                    If i = 49 Then
                        dgvTemp.Cells(0).Value = "-"
                    End If

                    ' Here the tail labels sit at rows 50 to 56, while the value pass still
                    ' numbers those items 56 to 62. The expression y = 50 + i - 56 joins the two,
                    ' so item 61, the ground speed, lands on row 55.
                    If i = 50 Then
                        dgvTemp.Cells(0).Value = "Cable caught by tail hook (pct)"
                    End If

                    If i = 51 Then
                        dgvTemp.Cells(0).Value = "Holdback bar installed"
                    End If

                    If i = 52 Then
                        dgvTemp.Cells(0).Value = "Launchbar position  (pct)"
                    End If

                    If i = 53 Then
                        dgvTemp.Cells(0).Value = "Launchbar switch"
                    End If

                    If i = 54 Then
                        dgvTemp.Cells(0).Value = "Launchbar held extended"
                    End If

                    If i = 55 Then
                        dgvTemp.Cells(0).Value = "Surface relative ground speed"
                    End If

                    If i = 56 Then
                        dgvTemp.Cells(0).Value = "Tailhook handle"
                    End If

                    ' Exit For runs before Rows.Add, so the row at index 57 is never added. With
                    ' three catapults the build adds exactly 57 rows.
                    If i = 57 Then
                        ' This check follows the label checks, so it only matters when
                        ' nCarrierItems is above 57. A smaller nCarrierItems ends the loop first,
                        ' and fewer rows are built.
                        Exit For
                    End If

                ElseIf no_cats > 1 Then

                    If i = 31 Then
                        dgvTemp.Cells(0).Value = "-"
                    End If

                    If i = 32 Then
                        dgvTemp.Cells(0).Value = "Catapult 1 start position"
                    End If

                    If i = 33 Then
                        dgvTemp.Cells(0).Value = "Catapult 1 stroke position"
                    End If

                    If i = 34 Then
                        dgvTemp.Cells(0).Value = "Catapult 1 end position"
                    End If

                    If i = 35 Then
                        dgvTemp.Cells(0).Value = "Cable 1 endpoint 1"
                    End If

                    If i = 36 Then
                        dgvTemp.Cells(0).Value = "Cable 1 endpoint 2"
                    End If

                    If i = 37 Then
                        dgvTemp.Cells(0).Value = "-"
                    End If

                    If i = 38 Then
                        dgvTemp.Cells(0).Value = "Catapult 2 start position"
                    End If

                    If i = 39 Then
                        dgvTemp.Cells(0).Value = "Catapult 2 stroke position"
                    End If

                    If i = 40 Then
                        dgvTemp.Cells(0).Value = "Catapult 2 end position"
                    End If

                    If i = 41 Then
                        dgvTemp.Cells(0).Value = "Cable 2 endpoint 1"
                    End If

                    If i = 42 Then
                        dgvTemp.Cells(0).Value = "Cable 2 endpoint 2"
                    End If

                    If i = 43 Then
                        dgvTemp.Cells(0).Value = "-"
                    End If

                    ' Item 44 labels the first tail row in this layout. The value pass fills it
                    ' from item 56, since y = 44 + 56 - 56.
                    If i = 44 Then
                        dgvTemp.Cells(0).Value = "Cable caught by tail hook (pct)"
                    End If

                    If i = 45 Then
                        dgvTemp.Cells(0).Value = "Holdback bar installed"
                    End If

                    If i = 46 Then
                        dgvTemp.Cells(0).Value = "Launchbar position  (pct)"
                    End If

                    If i = 47 Then
                        dgvTemp.Cells(0).Value = "Launchbar switch"
                    End If

                    If i = 48 Then
                        dgvTemp.Cells(0).Value = "Launchbar held extended"
                    End If

                    If i = 49 Then
                        dgvTemp.Cells(0).Value = "Surface relative ground speed"
                    End If

                    If i = 50 Then
                        dgvTemp.Cells(0).Value = "Tailhook handle"
                    End If

                    ' Exit For runs before Rows.Add, so with two catapults the build adds 51 rows,
                    ' indices 0 to 50.
                    If i = 51 Then
                        ' The two-catapult grid never holds more than 51 rows. That is exactly
                        ' enough for the highest tail row it receives, 44 + 62 - 56 = 50.
                        Exit For
                    End If

                ElseIf no_cats > 0 Then

                    If i = 31 Then
                        dgvTemp.Cells(0).Value = "-"
                    End If

                    If i = 32 Then
                        dgvTemp.Cells(0).Value = "Catapult 1 start position"
                    End If

                    If i = 33 Then
                        dgvTemp.Cells(0).Value = "Catapult 1 stroke position"
                    End If

                    If i = 34 Then
                        dgvTemp.Cells(0).Value = "Catapult 1 end position"
                    End If

                    If i = 35 Then
                        dgvTemp.Cells(0).Value = "Cable 1 endpoint 1"
                    End If

                    If i = 36 Then
                        dgvTemp.Cells(0).Value = "Cable 1 endpoint 2"
                    End If

                    ' The 32 in tail's formula is the 31 fixed rows plus this closing "-"
                    ' separator, which falls at row 31 + 6 x count. With one catapult the
                    ' separator is row 37 and the tail starts at 38.
                    If i = 37 Then
                        dgvTemp.Cells(0).Value = "-"
                    End If

                    ' Item 38 is the first tail row here. The value pass fills it from item 56,
                    ' while its own item 38 branch is held back by the no_cats > 1 guard.
                    If i = 38 Then
                        dgvTemp.Cells(0).Value = "Cable caught by tail hook (pct)"
                    End If

                    If i = 39 Then
                        dgvTemp.Cells(0).Value = "Holdback bar installed"
                    End If

                    If i = 40 Then
                        dgvTemp.Cells(0).Value = "Launchbar position  (pct)"
                    End If

                    If i = 41 Then
                        dgvTemp.Cells(0).Value = "Launchbar switch"
                    End If

                    If i = 42 Then
                        dgvTemp.Cells(0).Value = "Launchbar held extended"
                    End If

                    If i = 43 Then
                        dgvTemp.Cells(0).Value = "Surface relative ground speed"
                    End If

                    If i = 44 Then
                        dgvTemp.Cells(0).Value = "Tailhook handle"
                    End If

                    ' Exit For runs before Rows.Add, so with one catapult the build adds 45 rows,
                    ' indices 0 to 44.
                    If i = 45 Then
                        ' Forty-five rows reach exactly the last tail row the value pass writes
                        ' for this layout, 38 + 62 - 56 = 44.
                        Exit For
                    End If

                End If

                ' Rows are added only after the label checks, so a cut index from Exit For never
                ' leaves an unlabeled trailing row. With four catapults no Exit For runs and the
                ' loop adds nCarrierItems rows. The labels end at index 62.
                frmMain.dgData.Rows.Add(dgvTemp)

            Next

            ' The "Source" header is set only on the build pass, which also replaces a "No Data"
            ' header left by the zero-catapult case.
            frmMain.dgData.Columns(0).HeaderText = "Source"
            ' Column indices 1 to 3 here are the same ones the value pass writes through
            ' Item(1..3, row). Latitude, longitude and altitude therefore appear under Data 1,
            ' Data 2 and Data 3.
            frmMain.dgData.Columns(1).HeaderText = "Data 1"
            frmMain.dgData.Columns(2).HeaderText = "Data 2"
            frmMain.dgData.Columns(3).HeaderText = "Data 3"

        End If
        ' Values are refreshed only once a speed unit is chosen. With an empty unit box the grid
        ' keeps whatever it already held.
        If frmMain.cboCarrierRelSpeed.Text <> "" Then
            ' Restores the normal colours once a unit has been chosen after the box was shown red.
            frmMain.cboCarrierRelSpeed.BackColor = Color.White
            ' These colours are reset on every call that has a unit, not only after the red state,
            ' so the box always shows them while values are being refreshed.
            frmMain.cboCarrierRelSpeed.ForeColor = Color.MediumBlue

            ' The "Number of catapults" row is written first; the loop starts at 1 and uses i
            ' directly as the grid row index.
            frmMain.dgData.Item(1, 0).Value = no_cats.ToString
            ' Every layout runs items 1 to nCarrierItems - 1, so items a smaller layout lacks are
            ' still visited. The catapult guards skip their writes, and the tail items are moved
            ' onto existing rows through y.
            For i = 1 To mdGlobalVars.nCarrierItems - 1

                ' Elevator and blast shield positions are written as full Double text with no
                ' rounding, unlike the ground speed further down.
                If i = 1 Then
                    temp = carrier.elev_pos1
                    frmMain.dgData.Item(1, i).Value = temp.ToString
                End If

                If i = 2 Then
                    temp = carrier.elev_pos2
                    frmMain.dgData.Item(1, i).Value = temp.ToString
                End If

                If i = 3 Then
                    temp = carrier.elev_pos3
                    frmMain.dgData.Item(1, i).Value = temp.ToString
                End If

                If i = 4 Then
                    temp = carrier.elev_pos4
                    frmMain.dgData.Item(1, i).Value = temp.ToString
                End If

                If i = 5 Then
                    temp = carrier.elev_pos5
                    frmMain.dgData.Item(1, i).Value = temp.ToString
                End If

                If i = 6 Then
                    temp = carrier.elev_control1
                    ' Only exactly 0 reads "Down"; any other value, including a fraction, reads
                    ' "Up".
                    If temp = 0 Then
                        sTemp = "Down"
                    Else
                        sTemp = "Up"
                    End If
                    frmMain.dgData.Item(1, i).Value = sTemp
                End If

                If i = 7 Then
                    temp = carrier.elev_control2
                    If temp = 0 Then
                        sTemp = "Down"
                    Else
                        sTemp = "Up"
                    End If
                    frmMain.dgData.Item(1, i).Value = sTemp
                End If

                If i = 8 Then
                    temp = carrier.elev_control3
                    If temp = 0 Then
                        sTemp = "Down"
                    Else
                        sTemp = "Up"
                    End If
                    frmMain.dgData.Item(1, i).Value = sTemp
                End If

                If i = 9 Then
                    temp = carrier.elev_control4
                    If temp = 0 Then
                        sTemp = "Down"
                    Else
                        sTemp = "Up"
                    End If
                    frmMain.dgData.Item(1, i).Value = sTemp
                End If

                If i = 10 Then
                    temp = carrier.elev_control5
                    If temp = 0 Then
                        sTemp = "Down"
                    Else
                        sTemp = "Up"
                    End If
                    frmMain.dgData.Item(1, i).Value = sTemp
                End If

                If i = 11 Then
                    ' Blast shield n is item n + 10. All twenty shields go to Data 1 only.
                    temp = carrier.blast_shield1
                    frmMain.dgData.Item(1, i).Value = temp.ToString
                End If

                If i = 12 Then
                    temp = carrier.blast_shield2
                    frmMain.dgData.Item(1, i).Value = temp.ToString
                End If

                If i = 13 Then
                    temp = carrier.blast_shield3
                    frmMain.dgData.Item(1, i).Value = temp.ToString
                End If

                If i = 14 Then
                    temp = carrier.blast_shield4
                    frmMain.dgData.Item(1, i).Value = temp.ToString
                End If

                If i = 15 Then
                    temp = carrier.blast_shield5
                    frmMain.dgData.Item(1, i).Value = temp.ToString
                End If

                If i = 16 Then
                    temp = carrier.blast_shield6
                    frmMain.dgData.Item(1, i).Value = temp.ToString
                End If

                If i = 17 Then
                    temp = carrier.blast_shield7
                    frmMain.dgData.Item(1, i).Value = temp.ToString
                End If

                If i = 18 Then
                    temp = carrier.blast_shield8
                    frmMain.dgData.Item(1, i).Value = temp.ToString
                End If

                If i = 19 Then
                    temp = carrier.blast_shield9
                    frmMain.dgData.Item(1, i).Value = temp.ToString
                End If

                If i = 20 Then
                    temp = carrier.blast_shield10
                    frmMain.dgData.Item(1, i).Value = temp.ToString
                End If

                If i = 21 Then
                    temp = carrier.blast_shield11
                    frmMain.dgData.Item(1, i).Value = temp.ToString
                End If

                If i = 22 Then
                    temp = carrier.blast_shield12
                    frmMain.dgData.Item(1, i).Value = temp.ToString
                End If

                If i = 23 Then
                    temp = carrier.blast_shield13
                    frmMain.dgData.Item(1, i).Value = temp.ToString
                End If

                If i = 24 Then
                    temp = carrier.blast_shield14
                    frmMain.dgData.Item(1, i).Value = temp.ToString
                End If

                If i = 25 Then
                    temp = carrier.blast_shield15
                    frmMain.dgData.Item(1, i).Value = temp.ToString
                End If

                If i = 26 Then
                    temp = carrier.blast_shield16
                    frmMain.dgData.Item(1, i).Value = temp.ToString
                End If

                If i = 27 Then
                    temp = carrier.blast_shield17
                    frmMain.dgData.Item(1, i).Value = temp.ToString
                End If

                If i = 28 Then
                    temp = carrier.blast_shield18
                    frmMain.dgData.Item(1, i).Value = temp.ToString
                End If

                If i = 29 Then
                    temp = carrier.blast_shield19
                    frmMain.dgData.Item(1, i).Value = temp.ToString
                End If

                If i = 30 Then
                    temp = carrier.blast_shield20
                    frmMain.dgData.Item(1, i).Value = temp.ToString
                End If

                ' Catapult 1 rows at 32 to 36 exist in every layout, since no_cats is at least 1
                ' once the zero case has returned.
                If i = 32 Then
                    ' Position rows split latitude, longitude and altitude across Data 1 to Data
                    ' 3. Single-value rows such as stroke position fill only Data 1.
                    temp = carrier.cat1_start_pos.Latitude
                    ' Each part is prefixed with its name, so these cells hold text such as "Lat:
                    ' 12.5" rather than numbers. temp is reloaded before each of the three writes.
                    frmMain.dgData.Item(1, i).Value = "Lat: " & temp.ToString
                    temp = carrier.cat1_start_pos.Longitude
                    frmMain.dgData.Item(2, i).Value = "Lon: " & temp.ToString
                    temp = carrier.cat1_start_pos.Altitude
                    frmMain.dgData.Item(3, i).Value = "Alt: " & temp.ToString
                End If

                If i = 33 Then
                    ' The stroke position is a single number, so the value pass never writes Data
                    ' 2 or Data 3 of this row.
                    temp = carrier.cat1_stroke_pos
                    frmMain.dgData.Item(1, i).Value = temp.ToString
                End If

                If i = 34 Then
                    temp = carrier.cat1_end_pos.Latitude
                    frmMain.dgData.Item(1, i).Value = "Lat: " & temp.ToString
                    temp = carrier.cat1_end_pos.Longitude
                    frmMain.dgData.Item(2, i).Value = "Lon: " & temp.ToString
                    temp = carrier.cat1_end_pos.Altitude
                    frmMain.dgData.Item(3, i).Value = "Alt: " & temp.ToString
                End If

                If i = 35 Then
                    temp = carrier.cable1_end1.Latitude
                    frmMain.dgData.Item(1, i).Value = "Lat: " & temp.ToString
                    temp = carrier.cable1_end1.Longitude
                    frmMain.dgData.Item(2, i).Value = "Lon: " & temp.ToString
                    temp = carrier.cable1_end1.Altitude
                    frmMain.dgData.Item(3, i).Value = "Alt: " & temp.ToString
                End If

                If i = 36 Then
                    temp = carrier.cable1_end2.Latitude
                    frmMain.dgData.Item(1, i).Value = "Lat: " & temp.ToString
                    temp = carrier.cable1_end2.Longitude
                    frmMain.dgData.Item(2, i).Value = "Lon: " & temp.ToString
                    temp = carrier.cable1_end2.Altitude
                    frmMain.dgData.Item(3, i).Value = "Alt: " & temp.ToString
                End If

                ' This is guarded by catapult count because in smaller layouts these indices hold
                ' other rows. With one catapult, index 38 is the tail-hook cable row, and an
                ' unguarded write would fill it with catapult 2 data.
                If no_cats > 1 Then
                    ' The i test is nested inside the count guard. With one catapult, items 38 to
                    ' 42 are visited but write nothing, and those rows receive their tail values
                    ' only through y further down.
                    If i = 38 Then
                        temp = carrier.cat2_start_pos.Latitude
                        frmMain.dgData.Item(1, i).Value = "Lat: " & temp.ToString
                        temp = carrier.cat2_start_pos.Longitude
                        frmMain.dgData.Item(2, i).Value = "Lon: " & temp.ToString
                        temp = carrier.cat2_start_pos.Altitude
                        frmMain.dgData.Item(3, i).Value = "Alt: " & temp.ToString
                    End If

                    If i = 39 Then
                        temp = carrier.cat2_stroke_pos
                        frmMain.dgData.Item(1, i).Value = temp.ToString
                    End If

                    If i = 40 Then
                        temp = carrier.cat2_end_pos.Latitude
                        frmMain.dgData.Item(1, i).Value = "Lat: " & temp.ToString
                        temp = carrier.cat2_end_pos.Longitude
                        frmMain.dgData.Item(2, i).Value = "Lon: " & temp.ToString
                        temp = carrier.cat2_end_pos.Altitude
                        frmMain.dgData.Item(3, i).Value = "Alt: " & temp.ToString
                    End If

                    If i = 41 Then
                        temp = carrier.cable2_end1.Latitude
                        frmMain.dgData.Item(1, i).Value = "Lat: " & temp.ToString
                        temp = carrier.cable2_end1.Longitude
                        frmMain.dgData.Item(2, i).Value = "Lon: " & temp.ToString
                        temp = carrier.cable2_end1.Altitude
                        frmMain.dgData.Item(3, i).Value = "Alt: " & temp.ToString
                    End If

                    If i = 42 Then
                        temp = carrier.cable2_end2.Latitude
                        frmMain.dgData.Item(1, i).Value = "Lat: " & temp.ToString
                        temp = carrier.cable2_end2.Longitude
                        frmMain.dgData.Item(2, i).Value = "Lon: " & temp.ToString
                        temp = carrier.cable2_end2.Altitude
                        frmMain.dgData.Item(3, i).Value = "Alt: " & temp.ToString
                    End If
                End If

                ' Same rule for catapult 3: with two catapults, indices 44 to 48 hold the tail
                ' rows.
                If no_cats > 2 Then
                    ' With exactly three catapults, this block writes rows 44 to 48 while the tail
                    ' values go to rows 50 to 56 through y. With four or more catapults the tail
                    ' is at rows 56 to 62. Either way, the two never share a row.
                    If i = 44 Then
                        temp = carrier.cat3_start_pos.Latitude
                        frmMain.dgData.Item(1, i).Value = "Lat: " & temp.ToString
                        temp = carrier.cat3_start_pos.Longitude
                        frmMain.dgData.Item(2, i).Value = "Lon: " & temp.ToString
                        temp = carrier.cat3_start_pos.Altitude
                        frmMain.dgData.Item(3, i).Value = "Alt: " & temp.ToString
                    End If

                    If i = 45 Then
                        temp = carrier.cat3_stroke_pos
                        frmMain.dgData.Item(1, i).Value = temp.ToString
                    End If

                    If i = 46 Then
                        temp = carrier.cat3_end_pos.Latitude
                        frmMain.dgData.Item(1, i).Value = "Lat: " & temp.ToString
                        temp = carrier.cat3_end_pos.Longitude
                        frmMain.dgData.Item(2, i).Value = "Lon: " & temp.ToString
                        temp = carrier.cat3_end_pos.Altitude
                        frmMain.dgData.Item(3, i).Value = "Alt: " & temp.ToString
                    End If

                    If i = 47 Then
                        temp = carrier.cable3_end1.Latitude
                        frmMain.dgData.Item(1, i).Value = "Lat: " & temp.ToString
                        temp = carrier.cable3_end1.Longitude
                        frmMain.dgData.Item(2, i).Value = "Lon: " & temp.ToString
                        temp = carrier.cable3_end1.Altitude
                        frmMain.dgData.Item(3, i).Value = "Alt: " & temp.ToString
                    End If

                    If i = 48 Then
                        temp = carrier.cable3_end2.Latitude
                        frmMain.dgData.Item(1, i).Value = "Lat: " & temp.ToString
                        temp = carrier.cable3_end2.Longitude
                        frmMain.dgData.Item(2, i).Value = "Lon: " & temp.ToString
                        temp = carrier.cable3_end2.Altitude
                        frmMain.dgData.Item(3, i).Value = "Alt: " & temp.ToString
                    End If
                End If

                ' Same rule for catapult 4: with three catapults, indices 50 to 54 hold the tail
                ' rows.
                If no_cats > 3 Then
                    ' Counts of 5 or more also pass this guard, but no item numbers exist beyond
                    ' catapult 4. Any further catapults are neither labelled nor written.
                    If i = 50 Then
                        temp = carrier.cat4_start_pos.Latitude
                        frmMain.dgData.Item(1, i).Value = "Lat: " & temp.ToString
                        temp = carrier.cat4_start_pos.Longitude
                        frmMain.dgData.Item(2, i).Value = "Lon: " & temp.ToString
                        temp = carrier.cat4_start_pos.Altitude
                        frmMain.dgData.Item(3, i).Value = "Alt: " & temp.ToString
                    End If

                    If i = 51 Then
                        temp = carrier.cat4_stroke_pos
                        frmMain.dgData.Item(1, i).Value = temp.ToString
                    End If

                    If i = 52 Then
                        temp = carrier.cat4_end_pos.Latitude
                        frmMain.dgData.Item(1, i).Value = "Lat: " & temp.ToString
                        temp = carrier.cat4_end_pos.Longitude
                        frmMain.dgData.Item(2, i).Value = "Lon: " & temp.ToString
                        temp = carrier.cat4_end_pos.Altitude
                        frmMain.dgData.Item(3, i).Value = "Alt: " & temp.ToString
                    End If

                    If i = 53 Then
                        temp = carrier.cable4_end1.Latitude
                        frmMain.dgData.Item(1, i).Value = "Lat: " & temp.ToString
                        temp = carrier.cable4_end1.Longitude
                        frmMain.dgData.Item(2, i).Value = "Lon: " & temp.ToString
                        temp = carrier.cable4_end1.Altitude
                        frmMain.dgData.Item(3, i).Value = "Alt: " & temp.ToString
                    End If

                    If i = 54 Then
                        temp = carrier.cable4_end2.Latitude
                        frmMain.dgData.Item(1, i).Value = "Lat: " & temp.ToString
                        temp = carrier.cable4_end2.Longitude
                        frmMain.dgData.Item(2, i).Value = "Lon: " & temp.ToString
                        temp = carrier.cable4_end2.Altitude
                        frmMain.dgData.Item(3, i).Value = "Alt: " & temp.ToString
                    End If
                End If

                ' Values 56 to 62 go to the seven tail rows of the layout that was built.
                y = tail + i - 56

                ' tail is read here rather than recomputed. Whenever it differs from 32 + 6 x
                ' Math.Min(no_cats, 4), the build block has just run and reset it, so it always
                ' matches the rows built for this count. For example, with one catapult item 56
                ' goes to row 38 and item 62 to row 44.
                If i = 56 Then
                    temp = carrier.cable_caught
                    frmMain.dgData.Item(1, y).Value = temp.ToString
                End If

                If i = 57 Then
                    temp = carrier.holdback_bar
                    ' Under Option Strict Off the Double is compared with "0" as a number, so only
                    ' a zero value reads "no".
                    If temp = "0" Then
                        sTemp = "no"
                    Else
                        sTemp = "yes"
                    End If
                    ' The holdback word goes to row y, never to row i. In layouts with fewer than
                    ' four catapults it lands in the tail block rather than in a catapult row.
                    frmMain.dgData.Item(1, y).Value = sTemp
                End If

                If i = 58 Then
                    ' The launchbar position is written unrounded, like the other percentage rows.
                    temp = carrier.launchbar_pos
                    frmMain.dgData.Item(1, y).Value = temp.ToString
                End If

                If i = 59 Then
                    temp = carrier.launchbar_switch
                    ' This compares the text form, so any nonzero value, even 0.001, reads "on".
                    If temp.ToString = "0" Then
                        ' The word pairs differ per item: off/on here, no/yes for the two bar
                        ' items, and no/extended for the tailhook. Anything that reads these cells
                        ' must expect each item's own pair.
                        sTemp = "off"
                    Else
                        sTemp = "on"
                    End If
                    frmMain.dgData.Item(1, y).Value = sTemp
                End If

                If i = 60 Then
                    temp = carrier.launchbar_extended
                    ' Text comparison as above: only a value whose text is exactly "0" reads "no".
                    If temp.ToString = "0" Then
                        sTemp = "no"
                    Else
                        sTemp = "yes"
                    End If
                    frmMain.dgData.Item(1, y).Value = sTemp
                End If

                If i = 61 Then
                    temp = carrier.rel_gnd_speed
                    ' The speed is shown unchanged when "Feet per second" is chosen and otherwise
                    ' is passed through FT_to_MTR. Either way "###0" rounds to a whole number, so
                    ' 12.6 shows "13" and 0.4 shows "0".
                    If frmMain.cboCarrierRelSpeed.Text = "Feet per second" Then
                        ' Any other text in the box, not only a second listed unit, takes the
                        ' FT_to_MTR branch.
                        frmMain.dgData.Item(1, y).Value = temp.ToString("###0")
                    Else
                        ' CDbl makes the "###0" argument apply as a numeric format, whatever type
                        ' FT_to_MTR returns.
                        frmMain.dgData.Item(1, y).Value = CDbl(FT_to_MTR(temp)).ToString("###0")
                    End If
                End If

                If i = 62 Then
                    temp = carrier.tailhook
                    ' Text comparison as above: any nonzero value reads "extended".
                    If temp.ToString = "0" Then
                        sTemp = "no"
                    Else
                        sTemp = "extended"
                    End If
                    ' Item 62 is the last item with a branch. With four catapults it is written to
                    ' row 62, and with one catapult to row 44. Any items above 62 would be visited
                    ' but write nothing.
                    frmMain.dgData.Item(1, y).Value = sTemp
                End If

            Next i
        Else
            ' The red box marks that a unit must be chosen before any values appear.
            frmMain.cboCarrierRelSpeed.BackColor = Color.Red
            ' Within this method, only the branch above puts the colours back, so the box stays
            ' red until a call arrives with a unit chosen.
            frmMain.cboCarrierRelSpeed.ForeColor = Color.Black

        End If
    End Sub

End Module
