Partial Module mdReadData
    Public Sub readVORFac(rgdata As Object)

        '  Updates the datagrid with RECV_EVENT_ICAO and AIRPORTLIST data from Prepar3D.
        '  This data is triggered by a call to the server in mdP3DSimConnect.RequestFac.

        '  Called by readP3DData in mdP3DSimConnect.RecvSimObjectData
        '  Calls mdFuncs.cleanFacGrid

        '  INPUTS:
        '  rgData ~ latitude, longitude, altitude etc

        '  NOTE this sub will be called twice IF weather 
        '  has been selected, extra data to be populated into grid

        Dim I As Integer

        Dim altitude As Double

        Dim strVal As String

        Dim redraw As Boolean

        ' Static values keep the last unit choices between calls. A redraw happens only when the
        ' beacon list or a unit changes, so an unchanged request leaves the grid untouched.
        Static prevAlt As String = Nothing
        Static prevLatLon As String = Nothing

        ' The column layout and row count are built only when the grid is not already in this
        ' mode, not on every data update.
        If Not facLoad = 3 Then

            facLoad = 3
            With frmMain
                .dgFacilities.Visible = True
                .pnlAirportDetails.Visible = False

                '  If the grid has already been loaded once it will have more than one row.
                '  If so, clean rows 1 to end and VOR and COMM lstboxes.
                If .dgFacilities.Rows.Count > 1 Then
                    Call cleanFacGrid()
                    .lstVOR.Items.Clear()
                    .lstComp.Items.Clear()
                End If

                .dgFacilities.Columns(0).HeaderText = "ICAO"
                .dgFacilities.Columns(1).HeaderText = "Latitude"
                .dgFacilities.Columns(2).HeaderText = "Longitude"
                .dgFacilities.Columns(3).HeaderText = "Altitude"
                .dgFacilities.Columns(4).HeaderText = "MagVar"
                .dgFacilities.Columns(5).HeaderText = "Frequency"

                '  Change column widths
                .dgFacilities.Columns(1).Width = 130
                .dgFacilities.Columns(2).Width = 130
                .dgFacilities.Columns(3).Width = 50
                .dgFacilities.Columns(4).Width = 60
                .dgFacilities.Columns(5).Width = 70
                .dgFacilities.Columns(6).Visible = False

                '  Clone rows to display all data
                For I = 0 To rgdata.length - 1
                    ' Row 0, the grid's new row, serves as the template, so adding length clones
                    ' leaves one grid row per beacon record.
                    Dim row As DataGridViewRow = CType(.dgFacilities.Rows(0).Clone, DataGridViewRow)
                    .dgFacilities.Rows.Add(row)
                Next I
            End With
        End If

        '  If only weather data selected, start data transfer from EVENT_VOR_list
        '  IF ICAO data selected check if the listbox is empty (first use).
        '  If so, load the listbox from EVENT_VOR_list to act as a comparator
        With frmMain

            ' Nothing is written to the grid until both unit boxes have a value. Until then only
            ' the box colours change.
            If Not .cboFacLatLon.Text = "" And Not .cboFacAlt.Text = "" Then

                .cboFacLatLon.BackColor = Color.White
                .cboFacLatLon.ForeColor = Color.MediumBlue

                .cboFacAlt.BackColor = Color.White
                .cboFacAlt.ForeColor = Color.MediumBlue

                If .lstVOR.Items.Count = 0 Then
                    For I = 0 To rgdata.length - 1
                        .lstVOR.Items.Add(rgdata(I).icao)
                    Next I
                    redraw = True
                ElseIf Not .lstVOR.Items.Count = rgdata.length Then
                    .lstVOR.Items.Clear()
                    For I = 0 To rgdata.length - 1
                        .lstVOR.Items.Add(rgdata(I).icao)
                    Next I
                    redraw = True
                Else

                    '  ICAO list equal ?
                    .lstComp.Items.Clear()
                    For I = 0 To rgdata.length - 1
                        .lstComp.Items.Add(rgdata(I).icao)
                    Next I

                    '  If not, assign new ICAO list to lstVOR.
                    For I = 0 To .lstVOR.Items.Count - 1
                        ' This is reached only when both lists have equal counts, so every index
                        ' is valid in both lists. Any single mismatch forces a redraw.
                        If Not .lstVOR.Items(I).ToString = .lstComp.Items(I).ToString Then
                            redraw = True
                        End If
                    Next I
                    ' lstComp is only scratch space for this comparison.
                    .lstComp.Items.Clear()
                End If

                If Not prevAlt = .cboFacAlt.Text Then
                    prevAlt = .cboFacAlt.Text
                    redraw = True
                End If

                If Not prevLatLon = .cboFacLatLon.Text Then
                    prevLatLon = .cboFacLatLon.Text
                    redraw = True
                End If

                '  Populate grid using Latitude/Longitude, Altitude/Meters etc
                If redraw = True Then
                    sizeFacGrid(rgdata.length)
                    For I = 0 To rgdata.length - 1

                        .dgFacilities.Rows(I).Cells(0).Value = rgdata(I).icao.ToString

                        ' Any choice other than "Decimal" uses the native latitude/longitude
                        ' format.
                        If .cboFacLatLon.Text = "Decimal" Then
                            .dgFacilities.Rows(I).Cells(1).Value = rgdata(I).latitude.ToString
                            .dgFacilities.Rows(I).Cells(2).Value = rgdata(I).longitude.ToString
                        Else
                            .dgFacilities.Rows(I).Cells(1).Value = convLatLonDecToNative(rgdata(I).latitude, hemi_lat)
                            .dgFacilities.Rows(I).Cells(2).Value = convLatLonDecToNative(rgdata(I).longitude, hemi_lon)
                        End If
                        If .cboFacAlt.Text = "Metres" Then
                            ' CInt rounds the altitude to a whole number before conversion.
                            altitude = FT_to_MTR(CInt(rgdata(I).altitude))
                            ' Left truncates rather than rounds: 1234.5678 gives "1234.5" and
                            ' 45.678 gives "45.67".
                            If altitude > 100 Then
                                strVal = Left(altitude.ToString, 6)
                            Else
                                strVal = Left(altitude.ToString, 5)
                            End If
                            .dgFacilities.Rows(I).Cells(3).Value = strVal
                        Else
                            ' Any choice other than "Metres" shows the altitude rounded to a whole
                            ' number.
                            .dgFacilities.Rows(I).Cells(3).Value = CInt(rgdata(I).altitude).ToString
                        End If

                        .dgFacilities.Rows(I).Cells(4).Value = rgdata(I).fmagvar.ToString
                        ' A six-digit frequency such as 113450 is shown as "113.450".
                        strVal = rgdata(I).ffrequency.ToString

                        '  Add decimal point after third digit.
                        strVal = Left(strVal, 3) + "." + Right(strVal, 3)
                        .dgFacilities.Rows(I).Cells(5).Value = strVal

                    Next I
                End If
            Else

                '  Set background and foreground color of Lat/Long and altitude boxes
                '  until the user sets values.
                If .cboFacLatLon.Text = "" Then
                    .cboFacLatLon.BackColor = Color.Red
                    .cboFacLatLon.ForeColor = Color.Black
                Else
                    .cboFacLatLon.BackColor = Color.White
                    .cboFacLatLon.ForeColor = Color.MediumBlue
                End If
                If .cboFacAlt.Text = "" Then
                    .cboFacAlt.BackColor = Color.Red
                    .cboFacAlt.ForeColor = Color.Black
                Else
                    .cboFacAlt.BackColor = Color.White
                    .cboFacAlt.ForeColor = Color.MediumBlue
                End If
            End If
        End With
    End Sub
End Module
