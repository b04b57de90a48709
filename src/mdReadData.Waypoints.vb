' Fills the facilities grid on the main form with one row per waypoint entry, showing its ICAO
' code, position, altitude and magnetic variation. On the first call it switches the form to the
' grid view and prepares the columns and rows. On later calls it rewrites the cells only when the
' waypoint list or a unit selection has changed. Both unit combo boxes must hold a choice before
' any data is shown; otherwise the empty ones are marked red and the data is not displayed.
Option Explicit On 

Imports LockheedMartin.Prepar3D.SimConnect
Imports System
Imports System.Runtime.InteropServices

Partial Module mdReadData


#Region "  READ DATA FOR WAYPOINT & FACILITY DISPLAYS"


    ''' <summary>
    ''' rgdata is late bound. Each element must expose icao, latitude, longitude, altitude and
    ''' fmagvar, and its length sets the number of rows filled.
    ''' </summary>
    Public Sub readWaypointFac(rgdata)

        Dim ctr As Integer = 0
        Dim laltValue As Double = 0
        Dim headerchanged As Boolean = False
        Dim strAlt As String = Nothing
        ' These static values keep the last unit selections between calls, so a change of units
        ' alone forces a redraw. Both start as Nothing, which compares equal to an empty string,
        ' so the first call with units chosen always counts as a change.
        Static prevAlt As String
        Static prevPos As String

        ' facLoad acts as a once-only guard: the grid setup runs until it is set to 1, so anything
        ' that resets it makes the next call rebuild the layout.
        If facLoad <> 1 Then
            facLoad = 1
            frmMain.dgFacilities.Visible = True
            frmMain.pnlAirportDetails.Visible = False

            ' Leftover rows and both comparison lists are cleared only when the grid holds more
            ' than its new row, so stale codes are not compared against the fresh list.
            If frmMain.dgFacilities.Rows.Count > 1 Then
                cleanFacGrid()
                frmMain.lstWpt.Items.Clear()
                frmMain.lstComp.Items.Clear()
            End If

            frmMain.dgFacilities.Columns(0).HeaderText = "ICAO"
            frmMain.dgFacilities.Columns(1).HeaderText = "Latitude"
            frmMain.dgFacilities.Columns(2).HeaderText = "Longitude"
            frmMain.dgFacilities.Columns(3).HeaderText = "Altitude"
            frmMain.dgFacilities.Columns(4).HeaderText = "Magvar"
            frmMain.dgFacilities.Columns(1).Width = 130
            frmMain.dgFacilities.Columns(2).Width = 130
            frmMain.dgFacilities.Columns(3).Width = 50
            frmMain.dgFacilities.Columns(4).Width = 50

            'hide invalid columns
            frmMain.dgFacilities.Columns(5).Visible = False
            frmMain.dgFacilities.Columns(6).Visible = False

            ' *** add grid rows for facilities data ***

            For ctr = 0 To rgdata.length - 1
                ' Adds length copies of row 0, the grid's new row, giving one row per entry. For
                ' example, 5 entries add 5 clones.
                Dim row As DataGridViewRow = frmMain.dgFacilities.Rows(0).Clone
                frmMain.dgFacilities.Rows.Add(row)
            Next
        End If

        ' Both choices are needed because the cell formatting below depends on each of them.
        If (frmMain.cboFacLatLon.Text <> "") And (frmMain.cboFacAlt.Text <> "") Then

            'change combo background & text colour back to normal

            frmMain.cboFacLatLon.BackColor = Color.White
            frmMain.cboFacLatLon.ForeColor = Color.MediumBlue
            frmMain.cboFacAlt.BackColor = Color.White
            frmMain.cboFacAlt.ForeColor = Color.MediumBlue

            'check number of lines changed in Waypoint
            If frmMain.lstWpt.Items.Count = 0 Then  ' *** no warnings on this column heading change - just update ***
                For ctr = 0 To rgdata.length - 1
                    frmMain.lstWpt.Items.Add(rgdata(ctr).icao)
                Next ctr
                headerchanged = True

            ElseIf (frmMain.lstWpt.Items.Count <> rgdata.length) Then  ' *** length of circuit has changed ***
                frmMain.lstWpt.Items.Clear()
                For ctr = 0 To rgdata.length - 1
                    frmMain.lstWpt.Items.Add(rgdata(ctr).icao)
                Next ctr
                headerchanged = True

            Else   ' *** number of waypoints hasn't changed ***
                ' With an unchanged count, the incoming ICAO codes are loaded into lstComp and
                ' compared position by position with lstWpt. Any mismatch forces a redraw.
                frmMain.lstComp.Items.Clear()
                For ctr = 0 To rgdata.length - 1
                    frmMain.lstComp.Items.Add(rgdata(ctr).icao)
                Next ctr

                For ctr = 0 To frmMain.lstWpt.Items.Count - 1
                    If frmMain.lstWpt.Items(ctr).ToString <> frmMain.lstComp.Items(ctr).ToString Then
                        headerchanged = True
                    End If
                Next ctr
                ' lstComp serves only as scratch space for the comparison and is emptied again
                ' afterwards.
                frmMain.lstComp.Items.Clear()
            End If

            'Check if position and altitude settings have changed
            If prevAlt <> frmMain.cboFacAlt.Text Then
                prevAlt = frmMain.cboFacAlt.Text
                headerchanged = True
            End If

            If prevPos <> frmMain.cboFacLatLon.Text Then
                prevPos = frmMain.cboFacLatLon.Text
                headerchanged = True
            End If

            'PROCEED WITH DATA TRANSFER
            If headerchanged = True Then
                ' sizeFacGrid is given the entry count before any cell is written by row index.
                sizeFacGrid(rgdata.length)
                For ctr = 0 To rgdata.length - 1

                    'LOAD FIXED ARRAY ELEMENTS TO DATA GRID
                    frmMain.dgFacilities.Rows(ctr).Cells(0).Value = rgdata(ctr).icao.ToString
                    'trap and load lat & lon data
                    If frmMain.cboFacLatLon.Text = "Decimal" Then
                        frmMain.dgFacilities.Rows(ctr).Cells(1).Value = rgdata(ctr).latitude.ToString
                        frmMain.dgFacilities.Rows(ctr).Cells(2).Value = rgdata(ctr).longitude.ToString
                    Else
                        ' Any setting other than Decimal uses the native format conversion, with
                        ' the hemisphere values passed alongside.
                        frmMain.dgFacilities.Rows(ctr).Cells(1).Value = convLatLonDecToNative(rgdata(ctr).latitude, hemi_lat)
                        frmMain.dgFacilities.Rows(ctr).Cells(2).Value = convLatLonDecToNative(rgdata(ctr).longitude, hemi_lon)
                    End If

                    If (frmMain.cboFacAlt.Text) = "Metres" Then
                        ' CInt rounds the altitude to whole feet before conversion. Values above
                        ' 100 keep six characters and smaller ones keep five; for example,
                        ' 123.4567 becomes 123.45 and 45.6789 becomes 45.67.
                        laltValue = FT_to_MTR(CInt(rgdata(ctr).altitude))   ' convert elevation ft to m
                        If laltValue > 100 Then
                            strAlt = Left(laltValue.ToString, 6)
                        Else
                            strAlt = Left(laltValue.ToString, 5)
                        End If
                        frmMain.dgFacilities.Rows(ctr).Cells(3).Value = strAlt
                    Else    ' *** feet is presented as integer ***
                        frmMain.dgFacilities.Rows(ctr).Cells(3).Value = CInt(rgdata(ctr).altitude).ToString
                    End If
                    frmMain.dgFacilities.Rows(ctr).Cells(4).Value = rgdata(ctr).fmagvar.ToString

                Next ctr

            End If
            ' Returning here skips the colour marking below, which applies only when a choice is
            ' missing.
            Return
        Else
            ' Each combo box is marked on its own: an empty one turns red with black text, a
            ' filled one is reset, and the grid is left untouched.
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

#End Region

End Module
