' Shows an array of NDB beacon records in the shared facilities grid on frmMain. On the first call
' after another facility type was shown (facLoad not 2), it clears the old grid, relabels the
' columns and adds one row per beacon. Later calls rewrite the cells only when the ICAO list or
' either unit combobox has changed. It compares against the ICAO list held in lstNDB, using
' lstComp as scratch space, and against the combobox text kept in the Static prevAlt and
' prevLatLon from the last call. Until both unit comboboxes have a value, the grid is left alone
' and the empty ones are shown in red.
Partial Module mdReadData

    Public Sub readNDBFac(ByVal rgdata)

        Dim i As Integer = 0, coldata As Double = 0
        Dim rowChange As Boolean = False
        ' Static values persist across calls and start as Nothing, which VB compares as equal to
        ' "", so the first call with both comboboxes chosen counts as a change.
        Static prevAlt As String
        Static prevLatLon As String
        Dim tempdata As String = Nothing

        ' facLoad 2 marks the grid as already laid out for NDBs, so this setup runs only when
        ' switching to NDBs from another facility type.
        If facLoad <> 2 Then
            facLoad = 2
            frmMain.dgFacilities.Visible = True
            frmMain.pnlAirportDetails.Visible = False
            ' A count of 1 means only the new row is present, so there is nothing to clean.
            If frmMain.dgFacilities.Rows.Count > 1 Then
                cleanFacGrid()
                frmMain.lstNDB.Items.Clear()
                frmMain.lstComp.Items.Clear()
            End If
            frmMain.dgFacilities.Columns(0).HeaderText = "ICAO"
            frmMain.dgFacilities.Columns(1).HeaderText = "Latitude"
            frmMain.dgFacilities.Columns(2).HeaderText = "Longitude"
            frmMain.dgFacilities.Columns(3).HeaderText = "Altitude"
            frmMain.dgFacilities.Columns(4).HeaderText = "MagVar"
            frmMain.dgFacilities.Columns(5).HeaderText = "Frequency"
            frmMain.dgFacilities.Columns(1).Width = 130
            frmMain.dgFacilities.Columns(2).Width = 130
            frmMain.dgFacilities.Columns(3).Width = 50
            frmMain.dgFacilities.Columns(4).Width = 60
            frmMain.dgFacilities.Columns(5).Width = 70
            ' The seventh column is hidden because an NDB row has only six values.
            frmMain.dgFacilities.Columns(6).Visible = False
            ' Fill in empty rows.
            For i = 0 To rgdata.length - 1
                ' Row 0 is the grid's new row, so cloning it length times gives one row per beacon.
                Dim newrowfac As DataGridViewRow = frmMain.dgFacilities.Rows(0).Clone
                frmMain.dgFacilities.Rows.Add(newrowfac)
            Next
        End If

        If frmMain.cboFacLatLon.Text <> "" And frmMain.cboFacAlt.Text <> "" Then
            frmMain.cboFacLatLon.BackColor = Color.White
            frmMain.cboFacLatLon.ForeColor = Color.MediumBlue
            frmMain.cboFacAlt.BackColor = Color.White
            frmMain.cboFacAlt.ForeColor = Color.MediumBlue

            If frmMain.lstNDB.Items.Count = 0 Then
                For i = 0 To rgdata.length - 1
                    frmMain.lstNDB.Items.Add(rgdata(i).icao)
                Next
                rowChange = True

            ElseIf frmMain.lstNDB.Items.Count <> rgdata.length Then
                frmMain.lstNDB.Items.Clear()
                For i = 0 To rgdata.length - 1
                    frmMain.lstNDB.Items.Add(rgdata(i).icao)
                Next
                rowChange = True

            Else
                ' With equal counts, the new ICAOs are put in lstComp and compared position by
                ' position with lstNDB, and any mismatch forces a redraw.
                frmMain.lstComp.Items.Clear()
                For i = 0 To rgdata.length - 1
                    frmMain.lstComp.Items.Add(rgdata(i).icao)
                Next
                For i = 0 To frmMain.lstNDB.Items.Count - 1
                    If frmMain.lstNDB.Items(i).ToString <> frmMain.lstComp.Items(i).ToString Then
                        rowChange = True
                    End If
                Next
                frmMain.lstComp.Items.Clear()
            End If

            If prevAlt <> frmMain.cboFacAlt.Text Then
                prevAlt = frmMain.cboFacAlt.Text
                rowChange = True
            End If
            If prevLatLon <> frmMain.cboFacLatLon.Text Then
                prevLatLon = frmMain.cboFacLatLon.Text
                rowChange = True
            End If

            If rowChange = True Then
                ' sizeFacGrid gets the beacon count before rows 0 to length-1 are written by
                ' index.
                sizeFacGrid(rgdata.length)
                For i = 0 To rgdata.length - 1
                    frmMain.dgFacilities.Rows(i).Cells(0).Value = rgdata(i).icao.ToString
                    If frmMain.cboFacLatLon.Text = "Decimal" Then
                        frmMain.dgFacilities.Rows(i).Cells(1).Value = rgdata(i).latitude.ToString
                        frmMain.dgFacilities.Rows(i).Cells(2).Value = rgdata(i).longitude.ToString
                    Else
                        frmMain.dgFacilities.Rows(i).Cells(1).Value = convLatLonDecToNative(rgdata(i).latitude, hemi_lat)
                        frmMain.dgFacilities.Rows(i).Cells(2).Value = convLatLonDecToNative(rgdata(i).longitude, hemi_lon)
                    End If
                    If frmMain.cboFacAlt.Text = "Metres" Then
                        coldata = FT_to_MTR(rgdata(i).altitude)
                        ' The text is cut, not rounded, to keep about two decimals: 123.456789
                        ' gives "123.45" and 45.678912 gives "45.67".
                        If coldata > 100 Then
                            tempdata = Left(coldata.ToString, 6)
                        Else
                            tempdata = Left(coldata.ToString, 5)
                        End If
                        frmMain.dgFacilities.Rows(i).Cells(3).Value = tempdata
                    Else
                        ' CInt rounds halves to even, so 124.5 shows as 124 and 125.5 as 126.
                        frmMain.dgFacilities.Rows(i).Cells(3).Value = CInt(rgdata(i).altitude).ToString
                    End If
                    frmMain.dgFacilities.Rows(i).Cells(4).Value = rgdata(i).fmagvar.ToString
                    tempdata = rgdata(i).ffrequency.ToString
                    ' Puts a point after the third digit, so "350000" becomes "350.000"; this
                    ' layout assumes six digits.
                    tempdata = Left(tempdata, 3) & "." & Right(tempdata, 3)
                    frmMain.dgFacilities.Rows(i).Cells(5).Value = tempdata
                Next i
            End If

        Else
            ' Highlight the missing comboboxes.
            If frmMain.cboFacLatLon.Text = "" Then
                frmMain.cboFacLatLon.BackColor = Color.Red
                frmMain.cboFacLatLon.ForeColor = Color.Black
            Else
                frmMain.cboFacLatLon.BackColor = Color.White
                frmMain.cboFacLatLon.ForeColor = Color.MediumBlue
            End If
            If frmMain.cboFacAlt.Text = "" Then
                frmMain.cboFacAlt.BackColor = Color.Red
                frmMain.cboFacAlt.ForeColor = Color.Black
            Else
                frmMain.cboFacAlt.BackColor = Color.White
                frmMain.cboFacAlt.ForeColor = Color.MediumBlue
            End If
        End If

    End Sub

End Module
