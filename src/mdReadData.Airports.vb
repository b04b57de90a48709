' Shows airport facility records on the main form's facilities grid, formatting position and
' altitude according to the user's combo-box choices. A one-shot setup, triggered by facLoad, sets
' up the columns and adds one row per record. Each later call redraws the grid only when the
' airport list or a display choice has changed since the last call, which it tracks through static
' strings that persist between calls. If a non-default airport detail is chosen, the grid is
' hidden and the details panel is shown with the ICAO codes. Any display choice left empty is
' marked in red.
Imports System.Math
Imports LockheedMartin.Prepar3D.SimConnect

Partial Module mdReadData

    Public Sub readAirportFac(rgdata As Object)
        ' Read data for Facility information and Airport Details
        Static sLastAlt As String
        Static sLastLatLon As String
        Static sLastAirportDetail As String
        Dim i As Integer = 0
        Dim tmpNum As Double = 0
        Dim bdataChanged As Boolean = False
        Dim s As String = Nothing

        ' Clearing facLoad before doing the setup means the setup runs once for each request.
        If facLoad <> 0 Then
            facLoad = 0
            frmMain.dgFacilities.Visible = True
            ' A count above 1 means rows besides the new row exist. Clearing lstAirport makes the
            ' sync check below treat the airport list as new, so the grid is redrawn.
            If frmMain.dgFacilities.Rows.Count > 1 Then
                Call cleanFacGrid()
                frmMain.lstAirport.Items.Clear()
                frmMain.lstComp.Items.Clear()
            End If

            frmMain.dgFacilities.Columns(0).HeaderText = "ICAO"
            frmMain.dgFacilities.Columns(1).HeaderText = "Latitude"
            frmMain.dgFacilities.Columns(2).HeaderText = "Longitude"
            frmMain.dgFacilities.Columns(3).HeaderText = "Altitude"

            frmMain.dgFacilities.Columns(1).Width = 130
            frmMain.dgFacilities.Columns(2).Width = 130
            frmMain.dgFacilities.Columns(3).Width = 60

            frmMain.dgFacilities.Columns(4).Visible = False
            frmMain.dgFacilities.Columns(5).Visible = False
            frmMain.dgFacilities.Columns(6).Visible = False

            ' Row 0, the grid's new row, acts as the template. Adding length clones gives one row per
            ' airport, with the new row left below them. An empty rgdata adds no rows.
            For i = 0 To rgdata.length - 1
                Dim newRow As DataGridViewRow = frmMain.dgFacilities.Rows(0).Clone
                frmMain.dgFacilities.Rows.Add(newRow)
            Next

            ' The detail label and selector are shown here only when runways.xml exists. While the
            ' selector is hidden, the test further down always takes the grid branch.
            If My.Computer.FileSystem.FileExists(My.Computer.FileSystem.CurrentDirectory & "\runways.xml") Then
                frmMain.lblFacAirport.Visible = True
                frmMain.cboFacAirDetail.Visible = True
            End If
        End If

        ' Nothing is drawn until all three display choices have a value.
        If frmMain.cboFacLatLon.Text <> "" And frmMain.cboFacAlt.Text <> "" And frmMain.cboFacAirDetail.Text <> "" Then
            frmMain.cboFacLatLon.BackColor = Color.White
            frmMain.cboFacLatLon.ForeColor = Color.MediumBlue
            frmMain.cboFacAlt.BackColor = Color.White
            frmMain.cboFacAlt.ForeColor = Color.MediumBlue
            frmMain.cboFacAirDetail.BackColor = Color.White
            frmMain.cboFacAirDetail.ForeColor = Color.MediumBlue

            ' Check that airports list is synchronised.
            If frmMain.lstAirport.Items.Count = 0 Then
                For i = 0 To rgdata.length - 1
                    frmMain.lstAirport.Items.Add(rgdata(i).icao)
                Next
                bdataChanged = True
            ElseIf frmMain.lstAirport.Items.Count <> rgdata.length Then
                frmMain.lstAirport.Items.Clear()
                For i = 0 To rgdata.length - 1
                    frmMain.lstAirport.Items.Add(rgdata(i).icao)
                Next
                bdataChanged = True
            Else
                ' With equal counts, lstComp acts as scratch space: the current codes are loaded
                ' into it and compared with lstAirport position by position. Any mismatch triggers
                ' a redraw. lstComp is cleared again afterwards.
                frmMain.lstComp.Items.Clear()
                For i = 0 To rgdata.length - 1
                    frmMain.lstComp.Items.Add(rgdata(i).icao)
                Next
                For i = 0 To frmMain.lstAirport.Items.Count - 1
                    If frmMain.lstAirport.Items(i).ToString <> frmMain.lstComp.Items(i).ToString Then
                        bdataChanged = True
                    Else : End If
                Next
                frmMain.lstComp.Items.Clear()
            End If
            ' A change to any display format also forces a redraw, even when the airports are the
            ' same.
            If sLastAlt <> frmMain.cboFacAlt.Text Then
                sLastAlt = frmMain.cboFacAlt.Text
                bdataChanged = True
            Else : End If
            If sLastLatLon <> frmMain.cboFacLatLon.Text Then
                sLastLatLon = frmMain.cboFacLatLon.Text
                bdataChanged = True
            Else : End If
            If sLastAirportDetail <> frmMain.cboFacAirDetail.Text Then
                sLastAirportDetail = frmMain.cboFacAirDetail.Text
                bdataChanged = True
            Else : End If

            ' And binds tighter than Or, so the grid branch runs when the selector is hidden, or
            ' when it is visible and set to "Default".
            If sLastAirportDetail = "Default" And frmMain.cboFacAirDetail.Visible = True Or frmMain.cboFacAirDetail.Visible = False Then
                If frmMain.pnlAirportDetails.Visible = True Then
                    frmMain.dgFacilities.Visible = True
                    frmMain.pnlAirportDetails.Visible = False
                Else : End If
                If bdataChanged = True Then
                    ' Rows are then written by index from 0 to length - 1, so sizeFacGrid gets the
                    ' record count before the loop.
                    sizeFacGrid(rgdata.length)
                    For i = 0 To rgdata.length - 1
                        frmMain.dgFacilities.Rows(i).Cells(0).Value = rgdata(i).icao.ToString
                        If frmMain.cboFacLatLon.Text = "Decimal" Then
                            frmMain.dgFacilities.Rows(i).Cells(1).Value = rgdata(i).latitude.ToString
                            frmMain.dgFacilities.Rows(i).Cells(2).Value = rgdata(i).longitude.ToString
                        Else : frmMain.dgFacilities.Rows(i).Cells(1).Value = convLatLonDecToNative(rgdata(i).latitude, hemi_lat)
                            frmMain.dgFacilities.Rows(i).Cells(2).Value = convLatLonDecToNative(rgdata(i).longitude, hemi_lon)
                        End If
                        If frmMain.cboFacAlt.Text = "Metres" Then
                            tmpNum = FT_to_MTR(rgdata(i).altitude)
                            ' The metre value is truncated as text, not rounded. For example,
                            ' 304.8 keeps five characters and shows as "304.8", while 45.72 keeps
                            ' four and shows as "45.7".
                            If tmpNum > 100 Then
                                s = Microsoft.VisualBasic.Left(tmpNum.ToString, 5)
                            Else
                                s = Microsoft.VisualBasic.Left(tmpNum.ToString, 4)
                            End If
                            frmMain.dgFacilities.Rows(i).Cells(3).Value = s
                        Else : frmMain.dgFacilities.Rows(i).Cells(3).Value = CInt(rgdata(i).altitude).ToString
                        End If
                    Next
                Else : End If
            Else
                ' The codes are listed only when switching to the panel, so later calls that stay
                ' on the panel leave lstICAO as it is.
                If frmMain.pnlAirportDetails.Visible = False Then
                    frmMain.dgFacilities.Visible = False
                    frmMain.pnlAirportDetails.Visible = True
                    frmMain.lstICAO.Items.Clear()
                    For i = 0 To rgdata.length - 1
                        frmMain.lstICAO.Items.Add(rgdata(i).icao.ToString)
                    Next
                Else : End If
            End If
        Else
            ' Each empty choice is painted red individually, and choices that are already set get
            ' the normal colours back.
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
            If frmMain.cboFacAirDetail.Text = "" Then
                frmMain.cboFacAirDetail.BackColor = Color.Red
                frmMain.cboFacAirDetail.ForeColor = Color.Black
            Else
                frmMain.cboFacAirDetail.BackColor = Color.White
                frmMain.cboFacAirDetail.ForeColor = Color.MediumBlue
            End If
        End If
    End Sub

End Module
