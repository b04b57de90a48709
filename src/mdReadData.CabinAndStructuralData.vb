' Two routines fill the shared frmMain.dgData grid with a label column and a value column: one for
' cabin data and one for miscellaneous aircraft data. Each first builds its label rows, but only
' when pageLoad shows the grid is switching from another page. It then checks its unit combo
' boxes. If all of them have a selection, it converts each raw value to the chosen unit and writes
' it into column 1 by row index. Otherwise it paints the empty boxes red and leaves the value
' cells untouched. Values are written by position, so row i must already hold the label for item
' i.
Partial Module mdReadData

    ''' <summary>
    ''' Shows the nCabinItems cabin rows. Altitudes are stored in feet and the rate in feet per unit
    ''' time. Flags are numeric, where zero means off or false.
    ''' </summary>
    Public Sub readCabin(cabin As mdStruct.Cabin_Data)

        Dim i As Integer
        Dim value As Double
        Dim valText As String

        ' Unlike readAircraftMiscData, this routine resets column visibility and width on every
        ' call, not only when the page changes.
        frmMain.dgData.ColumnHeadersVisible = True

        frmMain.dgData.Columns("clData2").Visible = False
        frmMain.dgData.Columns("clData3").Visible = False
        frmMain.dgData.Columns("clData4").Visible = False
        frmMain.dgData.Columns("clData1").Width = 120

        ' Swaps the side panel so the cabin unit selectors are the ones on screen.
        frmMain.grpCabin.Visible = True
        frmMain.grpBlank.Visible = False

        ' The value 18 marks the grid as holding cabin rows. Repeated refreshes of the same page
        ' skip this block, so the labels are not added again.
        If pageLoad <> 18 Then
            pageLoad = 18
            For i = 0 To nCabinItems - 1
                ' Row 0 is used as a template, so the grid must already contain at least one row
                ' before this runs. Labels are matched to the index i, and any index of 8 or more
                ' gets no label text.
                Dim r As DataGridViewRow = frmMain.dgData.Rows.Item(0).Clone
                If i = 0 Then r.Cells.Item(0).Value = "Cabin altitude"
                If i = 1 Then r.Cells.Item(0).Value = "Cabin altitude goal"
                If i = 2 Then r.Cells.Item(0).Value = "Cabin altitude rate of change"
                If i = 3 Then r.Cells.Item(0).Value = "No smoking sign"
                If i = 4 Then r.Cells.Item(0).Value = "Number of exits"
                If i = 5 Then r.Cells.Item(0).Value = "Number of payload stations"
                If i = 6 Then r.Cells.Item(0).Value = "Pressure dump valve"
                If i = 7 Then r.Cells.Item(0).Value = "Seatbelts sign"
                ' The cloned row is appended, so the order of this loop decides which index each
                ' later dgData(1, i) write lands on.
                frmMain.dgData.Rows.Add(r)
            Next
        End If

        '   change headers

        frmMain.dgData.Columns(0).HeaderText = "Source"

        frmMain.dgData.Columns(1).HeaderText = "Value"

        ' All three boxes must be filled before any value is shown, including cboCabinDiff,
        ' although no row below reads it. Each box is repainted to its normal colours in case an
        ' earlier call marked it red.
        If frmMain.cboCabinAltitude.Text <> "" And frmMain.cboCabinDiff.Text <> "" And frmMain.cboCabinRate.Text <> "" Then

            frmMain.cboCabinAltitude.BackColor = Color.White
            frmMain.cboCabinAltitude.ForeColor = Color.MediumBlue
            frmMain.cboCabinRate.BackColor = Color.White
            frmMain.cboCabinRate.ForeColor = Color.MediumBlue
            frmMain.cboCabinDiff.BackColor = Color.White
            frmMain.cboCabinDiff.ForeColor = Color.MediumBlue

            ' The If chain maps each index to one field. The indices here must stay in step with
            ' the label order set in the row-building loop above.
            For i = 0 To nCabinItems - 1

                If i = 0 Then

                    value = cabin.cabAlt

                    ' Any unit text other than "Metres" leaves the value in feet.
                    If frmMain.cboCabinAltitude.Text = "Metres" Then

                        value = FT_to_MTR(value)

                    End If

                    ' The "##0.00" format always shows two decimals and at least one integer
                    ' digit, so 1234.567 becomes "1234.57" and 0.5 becomes "0.50".
                    frmMain.dgData(1, i).Value = value.ToString("##0.00")

                End If

                If i = 1 Then

                    value = cabin.cabAltGoal

                    If frmMain.cboCabinAltitude.Text = "Metres" Then

                        value = FT_to_MTR(value)

                    End If

                    frmMain.dgData(1, i).Value = value.ToString("##0.00")

                End If

                If i = 2 Then

                    value = cabin.cabAltRate

                    ' Only the distance part is converted, so the time unit of the stored rate
                    ' carries over unchanged.
                    If frmMain.cboCabinRate.Text = "Metres per second" Then

                        value = FT_to_MTR(value)

                    End If

                    frmMain.dgData(1, i).Value = value.ToString("##0.00")

                End If

                If i = 3 Then

                    ' Any non-zero value reads "on". For example, both 1 and -1 show "on".
                    value = cabin.noSmoking
                    If value = 0 Then
                        valText = "off"
                    Else
                        valText = "on"
                    End If

                    frmMain.dgData(1, i).Value = valText

                End If

                If i = 4 Then

                    ' The exit count comes from the module-level numOfExits, not from the cabin
                    ' structure. With zero or fewer exits the cell is greyed and shows 0.
                    If numOfExits > 0 Then
                        frmMain.dgData.Rows.Item(i).Cells(1).Style.BackColor = Color.PaleGreen
                        frmMain.dgData(1, i).Value = numOfExits.ToString
                    Else
                        frmMain.dgData.Rows.Item(i).Cells(1).Style.BackColor = Color.WhiteSmoke
                        frmMain.dgData(1, i).Value = "0"
                    End If

                End If

                If i = 5 Then

                    ' The stations count goes through ToString before it reaches the Double, and
                    ' only its sign picks the cell colour: PaleGreen if it is positive, WhiteSmoke
                    ' otherwise.
                    value = cabin.payloadStations.ToString
                    If value > 0 Then
                        frmMain.dgData(1, i).Value = value.ToString
                        frmMain.dgData.Rows.Item(i).Cells(1).Style.BackColor = Color.PaleGreen
                    Else
                        frmMain.dgData.Rows.Item(i).Cells(1).Style.BackColor = Color.WhiteSmoke
                    End If

                    ' The cell text is set from the raw count in either branch, so a zero count
                    ' still shows "0", just on a grey cell.
                    frmMain.dgData(1, i).Value = cabin.payloadStations.ToString

                End If

                If i = 6 Then

                    ' Unlike the sign rows, this flag is shown as "true" or "false".
                    value = cabin.pressDump
                    If value = 0 Then
                        valText = "false"
                    Else
                        valText = "true"
                    End If

                    frmMain.dgData(1, i).Value = valText

                End If

                If i = 7 Then

                    value = cabin.seatbelts
                    If value = 0 Then
                        valText = "off"
                    Else
                        valText = "on"
                    End If


                    frmMain.dgData(1, i).Value = valText

                End If

            Next

        Else

            ' Each box is checked on its own, so only the empty ones turn red. A box that is
            ' already filled goes back to white with blue text.
            If frmMain.cboCabinAltitude.Text = "" Then
                frmMain.cboCabinAltitude.BackColor = Color.Red
                frmMain.cboCabinAltitude.ForeColor = Color.Black
            Else
                frmMain.cboCabinAltitude.BackColor = Color.White
                frmMain.cboCabinAltitude.ForeColor = Color.MediumBlue
            End If

            If frmMain.cboCabinRate.Text = "" Then
                frmMain.cboCabinRate.BackColor = Color.Red
                frmMain.cboCabinRate.ForeColor = Color.Black
            Else
                frmMain.cboCabinRate.BackColor = Color.White
                frmMain.cboCabinRate.ForeColor = Color.MediumBlue
            End If

            If frmMain.cboCabinDiff.Text = "" Then
                frmMain.cboCabinDiff.BackColor = Color.Red
                frmMain.cboCabinDiff.ForeColor = Color.Black
            Else
                frmMain.cboCabinDiff.BackColor = Color.White
                frmMain.cboCabinDiff.ForeColor = Color.MediumBlue
            End If

        End If

    End Sub

    ''' <summary>
    ''' Shows the nMiscItems aircraft rows. Speeds are stored in feet per second, weights in pounds,
    ''' and lengths and areas in feet and square feet. This is inferred from the conversion calls
    ''' below.
    ''' </summary>
    Public Sub readAircraftMiscData(amd As mdStruct.Aircraft_Misc_Data)

        Dim i As Integer
        Dim value As Double
        Dim valText As String

        frmMain.dgData.ColumnHeadersVisible = True

        ' The value 20 marks the grid as holding misc rows. The column layout is set only on a
        ' page change, so a later layout change made elsewhere survives a refresh of this page.
        If pageLoad <> 20 Then
            pageLoad = 20

            frmMain.dgData.Columns("clData2").Visible = False
            frmMain.dgData.Columns("clData3").Visible = False
            frmMain.dgData.Columns("clData4").Visible = False
            frmMain.dgData.Columns("clData1").Width = 120

            ' The row template works as in readCabin. The label order fixes the row index that
            ' each field is written to below.
            For i = 0 To nMiscItems - 1
                Dim r As DataGridViewRow = frmMain.dgData.Rows.Item(0).Clone
                If i = 0 Then r.Cells.Item(0).Value = "ATC heavy"
                If i = 1 Then r.Cells.Item(0).Value = "Auto-coordination active"
                If i = 2 Then r.Cells.Item(0).Value = "Design speed VS0"
                If i = 3 Then r.Cells.Item(0).Value = "Design speed VS1"
                If i = 4 Then r.Cells.Item(0).Value = "Design speed VC"
                If i = 5 Then r.Cells.Item(0).Value = "Empty weight"
                If i = 6 Then r.Cells.Item(0).Value = "Estimated cruise speed"
                If i = 7 Then r.Cells.Item(0).Value = "G-force"
                If i = 8 Then r.Cells.Item(0).Value = "Gross weight"
                If i = 9 Then r.Cells.Item(0).Value = "Latitudinal C of G (% of ref chord)"
                If i = 10 Then r.Cells.Item(0).Value = "Longitudinal C of G (% of ref chord)"
                If i = 11 Then r.Cells.Item(0).Value = "Minimum drag velocity"
                If i = 12 Then r.Cells.Item(0).Value = "Normal descent rate"
                If i = 13 Then r.Cells.Item(0).Value = "Realism (percent)"
                If i = 14 Then r.Cells.Item(0).Value = "TAS selected"
                If i = 15 Then r.Cells.Item(0).Value = "Total weight"
                If i = 16 Then r.Cells.Item(0).Value = "Wing area"
                If i = 17 Then r.Cells.Item(0).Value = "Wing span"
                frmMain.dgData.Rows.Add(r)
            Next

        End If

        frmMain.dgData.Columns(0).HeaderText = "Source"
        frmMain.dgData.Columns(1).HeaderText = "Value"

        ' All four boxes must be filled. cboAMRateValue gates the display, but no row below
        ' converts anything based on it.
        If frmMain.cboAMSpeed.Text <> "" And frmMain.cboAMWeight.Text <> "" And frmMain.cboAMRateValue.Text <> "" And frmMain.cboAMArea.Text <> "" Then

            frmMain.cboAMSpeed.BackColor = Color.White
            frmMain.cboAMSpeed.ForeColor = Color.MediumBlue
            frmMain.cboAMWeight.BackColor = Color.White
            frmMain.cboAMWeight.ForeColor = Color.MediumBlue
            frmMain.cboAMRateValue.BackColor = Color.White
            frmMain.cboAMRateValue.ForeColor = Color.MediumBlue
            frmMain.cboAMArea.BackColor = Color.White
            frmMain.cboAMArea.ForeColor = Color.MediumBlue

            For i = 0 To nMiscItems - 1

                If i = 0 Then
                    ' This uses the same zero-versus-non-zero rule as the cabin flags, but the
                    ' text is "yes" or "no".
                    value = amd.atcHeavy
                    If value = 0 Then
                        valText = "no"
                    Else
                        valText = "yes"
                    End If

                    frmMain.dgData(1, i).Value = valText

                End If

                If i = 1 Then

                    value = amd.autoCoord
                    If value = 0 Then
                        valText = "no"
                    Else
                        valText = "yes"
                    End If

                    frmMain.dgData(1, i).Value = valText
                End If

                If i = 2 Then

                    value = amd.vs0
                    ' Any speed unit other than "Miles per Hour" or "Knots" leaves the raw value
                    ' unconverted. The same rule applies to every speed row below.
                    If frmMain.cboAMSpeed.Text = "Miles per Hour" Then
                        value = FPS_to_MPH(value)
                    End If
                    If frmMain.cboAMSpeed.Text = "Knots" Then
                        value = FPS_to_KT(value)
                    End If

                    frmMain.dgData(1, i).Value = value.ToString("##0.00")

                End If

                If i = 3 Then

                    value = amd.vs1
                    If frmMain.cboAMSpeed.Text = "Miles per Hour" Then
                        value = FPS_to_MPH(value)
                    End If
                    If frmMain.cboAMSpeed.Text = "Knots" Then
                        value = FPS_to_KT(value)
                    End If

                    frmMain.dgData(1, i).Value = value.ToString("##0.00")

                End If

                If i = 4 Then

                    value = amd.vc
                    If frmMain.cboAMSpeed.Text = "Miles per Hour" Then
                        value = FPS_to_MPH(value)
                    End If
                    If frmMain.cboAMSpeed.Text = "Knots" Then
                        value = FPS_to_KT(value)
                    End If

                    frmMain.dgData(1, i).Value = value.ToString("##0.00")

                End If

                If i = 5 Then

                    value = amd.emptyWeight
                    If frmMain.cboAMWeight.Text = "Kilos" Then
                        value = LB_to_KG(value)
                    End If

                    frmMain.dgData(1, i).Value = value.ToString("##0.00")

                End If

                If i = 6 Then

                    value = amd.cruiseSpeed
                    If frmMain.cboAMSpeed.Text = "Miles per Hour" Then
                        value = FPS_to_MPH(value)
                    End If
                    If frmMain.cboAMSpeed.Text = "Knots" Then
                        value = FPS_to_KT(value)
                    End If

                    frmMain.dgData(1, i).Value = value.ToString("##0.00")

                End If

                ' G-force and the two centre-of-gravity rows are shown as stored, whatever units
                ' are chosen.
                If i = 7 Then

                    value = amd.gForce

                    frmMain.dgData(1, i).Value = value.ToString("##0.00")

                End If

                If i = 8 Then

                    value = amd.maxGrossWeight
                    If frmMain.cboAMWeight.Text = "Kilos" Then
                        value = LB_to_KG(value)
                    End If

                    frmMain.dgData(1, i).Value = value.ToString("##0.00")

                End If

                If i = 9 Then

                    value = amd.cgLat

                    frmMain.dgData(1, i).Value = value.ToString("##0.00")

                End If

                If i = 10 Then

                    value = amd.cgLong

                    frmMain.dgData(1, i).Value = value.ToString("##0.00")

                End If

                If i = 11 Then

                    value = amd.minDrag
                    If frmMain.cboAMSpeed.Text = "Miles per Hour" Then
                        value = FPS_to_MPH(value)
                    End If
                    If frmMain.cboAMSpeed.Text = "Knots" Then
                        value = FPS_to_KT(value)
                    End If

                    frmMain.dgData(1, i).Value = value.ToString("##0.00")

                End If

                ' The descent rate is shown without conversion, even though a rate unit box must
                ' be selected to reach here.
                If i = 12 Then

                    value = amd.descentRate

                    frmMain.dgData(1, i).Value = value.ToString("##0.00")

                End If

                If i = 13 Then

                    ' A stored fraction becomes a percentage, so 0.75 shows as 75. The plain
                    ' ToString keeps any extra digits, so 0.755 shows as 75.5.
                    value = amd.realism * 100

                    frmMain.dgData(1, i).Value = value.ToString

                End If

                If i = 14 Then

                    value = amd.tasSelected
                    If value = 0 Then
                        valText = "no"
                    Else
                        valText = "yes"
                    End If

                    frmMain.dgData(1, i).Value = valText

                End If

                If i = 15 Then

                    value = amd.totalWeight
                    If frmMain.cboAMWeight.Text = "Kilos" Then
                        value = LB_to_KG(value)
                    End If

                    frmMain.dgData(1, i).Value = value.ToString("##0.00")

                End If

                If i = 16 Then

                    ' Area scales with the square of length, so the feet-to-metres conversion is
                    ' applied twice, once for each dimension.
                    value = amd.wingARea
                    If frmMain.cboAMArea.Text = "Square metres" Then
                        value = FT_to_MTR(FT_to_MTR(value))
                    End If

                    frmMain.dgData(1, i).Value = value.ToString("##0.00")

                End If

                If i = 17 Then

                    value = amd.wingSpan
                    ' The span has no unit box of its own. Choosing "Square metres" in the area
                    ' box also switches the span from feet to metres.
                    If frmMain.cboAMArea.Text = "Square metres" Then
                        value = FT_to_MTR(value)
                    End If

                    frmMain.dgData(1, i).Value = value.ToString("##0.00")

                End If

            Next

        Else

            ' This is the same per-box marking as in readCabin, extended to all four unit
            ' selectors.
            If frmMain.cboAMSpeed.Text = "" Then
                frmMain.cboAMSpeed.BackColor = Color.Red
                frmMain.cboAMSpeed.ForeColor = Color.Black
            Else
                frmMain.cboAMSpeed.BackColor = Color.White
                frmMain.cboAMSpeed.ForeColor = Color.MediumBlue
            End If

            If frmMain.cboAMWeight.Text = "" Then
                frmMain.cboAMWeight.BackColor = Color.Red
                frmMain.cboAMWeight.ForeColor = Color.Black
            Else
                frmMain.cboAMWeight.BackColor = Color.White
                frmMain.cboAMWeight.ForeColor = Color.MediumBlue
            End If

            If frmMain.cboAMRateValue.Text = "" Then
                frmMain.cboAMRateValue.BackColor = Color.Red
                frmMain.cboAMRateValue.ForeColor = Color.Black
            Else
                frmMain.cboAMRateValue.BackColor = Color.White
                frmMain.cboAMRateValue.ForeColor = Color.MediumBlue
            End If

            If frmMain.cboAMArea.Text = "" Then
                frmMain.cboAMArea.BackColor = Color.Red
                frmMain.cboAMArea.ForeColor = Color.Black
            Else
                frmMain.cboAMArea.BackColor = Color.White
                frmMain.cboAMArea.ForeColor = Color.MediumBlue
            End If

        End If

    End Sub

End Module
