' Runs the traffic-search controls, the avionics detail grid and the connection watchdog for the
' main form. The radius box is clamped per distance unit, and the three rate buttons record the
' chosen rate in currentTimer. additionalDataGrid fills dgLatLonAlt from nav1LLA or nav2LLA in the
' units picked in two combo boxes, which call it again when changed. tmrConnectionCheck_Tick
' treats active_flag as a heartbeat. It restores the hidden panels and the update rate once per
' connection, or resets the traffic controls when no heartbeat arrived.
Imports System.Threading
Imports System.Runtime.InteropServices
Imports LockheedMartin.Prepar3D.SimConnect

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Caps the radius by the unit shown in cboTfrRadius: 200 kilometres, 125 miles or 108 nautical
    ''' miles. Any other unit text leaves the value unchecked. The cap is checked only when the
    ''' value changes, so switching the unit alone does not clamp an existing 150.
    ''' </summary>
    Private Sub udRadius_ValueChanged(sender As Object, e As EventArgs) Handles udRadius.ValueChanged

        If cboTfrRadius.Text = "Kilometres" Then
            udRadius.Increment = 1
            If udRadius.Value > 200 Then
                Dim msg As String = "Maximum search radius in kilometres is 200"
                ' The warning is modal, so the value is pulled back only after the user closes it.
                Dim frmDisplay = New cMsgBox(msg, vbExclamation, "Search Radius", Me, Nothing, Nothing, Nothing)
                frmDisplay.Owner = Me
                frmDisplay.ShowDialog()
                ' Setting Value raises ValueChanged again, but 200 is not above 200, so the
                ' warning does not repeat.
                udRadius.Value = 200
            End If
        End If
        If cboTfrRadius.Text = "Miles" Then
            udRadius.Increment = 1
            If udRadius.Value > 125 Then
                Dim msg As String = "Maximum search radius in miles is 125"
                Dim frmDisplay = New cMsgBox(msg, vbExclamation, "Search Radius", Me, Nothing, Nothing, Nothing)
                frmDisplay.Owner = Me
                frmDisplay.ShowDialog()
                udRadius.Value = 125
            End If
        End If
        If cboTfrRadius.Text = "Nautical Miles" Then
            udRadius.Increment = 1
            If udRadius.Value > 108 Then
                Dim msg As String = "Maximum search radius in nautical miles is 108"
                Dim frmDisplay = New cMsgBox(msg, vbExclamation, "Search Radius", Me, Nothing, Nothing, Nothing)
                frmDisplay.Owner = Me
                frmDisplay.ShowDialog()
                udRadius.Value = 108
            End If
        End If
    End Sub

    ''' <summary>
    ''' CheckedChanged fires on uncheck as well as check. When the reset at the bottom of the tick
    ''' unchecks this button, currentTimer keeps 1, and a reconnect uses it to re-select the same
    ''' rate.
    ''' </summary>
    Private Sub rbSlowUpdate_CheckedChanged(sender As Object, e As EventArgs) Handles rbSlowUpdate.CheckedChanged
        If clbTraffic.Visible Then clbTraffic.Visible = False
        currentTimer = 1
    End Sub

    ''' <summary>
    ''' Same scheme as the slow button: 2 marks the medium rate for restoring after a reconnect.
    ''' </summary>
    Private Sub rbMedUpdate_CheckedChanged(sender As Object, e As EventArgs) Handles rbMedUpdate.CheckedChanged
        If clbTraffic.Visible Then clbTraffic.Visible = False
        currentTimer = 2
    End Sub

    ''' <summary>
    ''' Same scheme: 3 marks the fast rate for restoring after a reconnect.
    ''' </summary>
    Private Sub rbFastUpdate_CheckedChanged(sender As Object, e As EventArgs) Handles rbFastUpdate.CheckedChanged
        If clbTraffic.Visible Then clbTraffic.Visible = False
        currentTimer = 3
    End Sub

    ''' <summary>
    ''' Touching the radius hides the traffic list, as a change of update rate does.
    ''' </summary>
    Private Sub udRadius_Click(sender As Object, e As EventArgs) Handles udRadius.Click
        If clbTraffic.Visible Then clbTraffic.Visible = False
    End Sub

    ''' <summary>
    ''' The colours change only once a speed is chosen; clearing the text leaves them as they were.
    ''' </summary>
    Private Sub cboTfrSpeed_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboTfrSpeed.SelectedIndexChanged
        If cboTfrSpeed.Text <> "" Then
            cboTfrSpeed.ForeColor = Color.MediumBlue
            cboTfrSpeed.BackColor = Color.White
        End If
    End Sub
    ''' <summary>
    ''' Called with the selected dgData cell. Which branch runs depends on cboPage and the cell. On
    ''' Cabin, column 1 rows 4 and 5 open frmData with the main form disabled. On Avionics, receiver
    ''' positions are written into dgLatLonAlt.
    ''' </summary>
    Public Sub additionalDataGrid(ByVal row As Integer, ByVal col As Integer)
        'displays additional information dependent upon the avionics lat/lon and altitude drop-downs
        If cboPage.Text = "Cabin" Then
            ' The exits view opens only when numOfExits is above zero, so a cell with no exits
            ' does nothing.
            If col = 1 And row = 4 And numOfExits > 0 Then
                'display escape exit and rope data
                Me.Enabled = False
                ' showAddData is 2 for the exits view here and 1 for payload below, and is set
                ' before frmData.Show.
                showAddData = 2
                frmData.Show()
            End If
            If col = 1 And row = 5 Then
                'display payload data
                Me.Enabled = False
                ' Val reads leading digits and gives 0 for text that does not start with a number,
                ' so "4 stations" gives 4.
                nPayloadStations = Val(dgData.Item(col, row).Value)
                showAddData = 1
                frmData.Show()
            End If
        End If

        If cboPage.Text = "Avionics" Then
            ' The grid is sized and shown before the cell is checked, so any click on the Avionics
            ' page shows it.
            dgLatLonAlt.Height = 150
            dgLatLonAlt.Visible = True
            ' Column 1 holds the first receiver. Rows 1, 57 to 59, 18 and 62 are ADF, the outer,
            ' middle and inner markers, VOR and TACAN. Any other row leaves the grid contents as
            ' they were.
            If col = 1 Then
                If row = 1 Then 'ADF 1
                    prepGrid2("ADF", "Data")
                    ' Every grid writes under prepGrid2's labels: Name, Ident, Latitude, Longitude
                    ' and Altitude in rows 0 to 4. The ADF grid copies its name and ident from
                    ' dgData rows 1 and 2; the others leave Ident empty.
                    dgLatLonAlt.Item(1, 0).Value = dgData.Item(1, 1).Value
                    dgLatLonAlt.Item(1, 1).Value = dgData.Item(1, 2).Value
                    ' LCase makes the unit test case-insensitive. "deg-min" passes the decimal
                    ' value and hemi_lat through convLatLonDecToNative; any other choice writes
                    ' the raw decimal.
                    If LCase(cboAvionicsLatLon.Text) = "deg-min" Then
                        dgLatLonAlt.Item(1, 2).Value = convLatLonDecToNative(nav1LLA.adf_latitude, hemi_lat)
                    Else
                        dgLatLonAlt.Item(1, 2).Value = nav1LLA.adf_latitude
                    End If
                    If LCase(cboAvionicsLatLon.Text) = "deg-min" Then
                        dgLatLonAlt.Item(1, 3).Value = convLatLonDecToNative(nav1LLA.adf_longitude, hemi_lon)
                    Else
                        dgLatLonAlt.Item(1, 3).Value = nav1LLA.adf_longitude
                    End If
                    ' Only "metres" converts through FT_to_MTR; any other choice writes the stored
                    ' altitude unchanged. The same pattern repeats for every receiver below.
                    If LCase(cboAvionicsAlt.Text) = "metres" Then
                        dgLatLonAlt.Item(1, 4).Value = FT_to_MTR(nav1LLA.adf_altitude)
                    Else
                        dgLatLonAlt.Item(1, 4).Value = nav1LLA.adf_altitude
                    End If
                End If
                ' The marker beacons are read only from nav1LLA and have no dgData name, so a
                ' fixed label fills the Name row.
                If row = 57 Then 'om
                    prepGrid2("Marker Beacon", "Data")
                    dgLatLonAlt.Item(1, 0).Value = "Outer"
                    If LCase(cboAvionicsLatLon.Text) = "deg-min" Then
                        dgLatLonAlt.Item(1, 2).Value = convLatLonDecToNative(nav1LLA.om_latitude, hemi_lat)
                    Else
                        dgLatLonAlt.Item(1, 2).Value = nav1LLA.om_latitude
                    End If
                    If LCase(cboAvionicsLatLon.Text) = "deg-min" Then
                        dgLatLonAlt.Item(1, 3).Value = convLatLonDecToNative(nav1LLA.om_longitude, hemi_lon)
                    Else
                        dgLatLonAlt.Item(1, 3).Value = nav1LLA.om_longitude
                    End If
                    If LCase(cboAvionicsAlt.Text) = "metres" Then
                        dgLatLonAlt.Item(1, 4).Value = FT_to_MTR(nav1LLA.om_altitude)
                    Else
                        dgLatLonAlt.Item(1, 4).Value = nav1LLA.om_altitude
                    End If
                End If
                If row = 58 Then 'mm
                    prepGrid2("Marker Beacon", "Data")
                    dgLatLonAlt.Item(1, 0).Value = "Middle"
                    If LCase(cboAvionicsLatLon.Text) = "deg-min" Then
                        dgLatLonAlt.Item(1, 2).Value = convLatLonDecToNative(nav1LLA.mm_latitude, hemi_lat)
                    Else
                        dgLatLonAlt.Item(1, 2).Value = nav1LLA.mm_latitude
                    End If
                    If LCase(cboAvionicsLatLon.Text) = "deg-min" Then
                        dgLatLonAlt.Item(1, 3).Value = convLatLonDecToNative(nav1LLA.mm_longitude, hemi_lon)
                    Else
                        dgLatLonAlt.Item(1, 3).Value = nav1LLA.mm_longitude
                    End If
                    If LCase(cboAvionicsAlt.Text) = "metres" Then
                        dgLatLonAlt.Item(1, 4).Value = FT_to_MTR(nav1LLA.mm_altitude)
                    Else
                        dgLatLonAlt.Item(1, 4).Value = nav1LLA.mm_altitude
                    End If
                End If
                If row = 59 Then 'im
                    prepGrid2("Marker Beacon", "Data")
                    dgLatLonAlt.Item(1, 0).Value = "Inner"
                    If LCase(cboAvionicsLatLon.Text) = "deg-min" Then
                        dgLatLonAlt.Item(1, 2).Value = convLatLonDecToNative(nav1LLA.im_latitude, hemi_lat)
                    Else
                        dgLatLonAlt.Item(1, 2).Value = nav1LLA.im_latitude
                    End If
                    If LCase(cboAvionicsLatLon.Text) = "deg-min" Then
                        dgLatLonAlt.Item(1, 3).Value = convLatLonDecToNative(nav1LLA.im_longitude, hemi_lon)
                    Else
                        dgLatLonAlt.Item(1, 3).Value = nav1LLA.im_longitude
                    End If
                    If LCase(cboAvionicsAlt.Text) = "metres" Then
                        dgLatLonAlt.Item(1, 4).Value = FT_to_MTR(nav1LLA.im_altitude)
                    Else
                        dgLatLonAlt.Item(1, 4).Value = nav1LLA.im_altitude
                    End If
                End If
                ' The VOR name comes from dgData row 18 of the same column.
                If row = 18 Then 'VOR 1
                    prepGrid2("VOR", "Data")
                    dgLatLonAlt.Item(1, 0).Value = dgData.Item(1, 18).Value
                    If LCase(cboAvionicsLatLon.Text) = "deg-min" Then
                        dgLatLonAlt.Item(1, 2).Value = convLatLonDecToNative(nav1LLA.vor_latitude, hemi_lat)
                    Else
                        dgLatLonAlt.Item(1, 2).Value = nav1LLA.vor_latitude
                    End If
                    If LCase(cboAvionicsLatLon.Text) = "deg-min" Then
                        dgLatLonAlt.Item(1, 3).Value = convLatLonDecToNative(nav1LLA.vor_longitude, hemi_lon)
                    Else
                        dgLatLonAlt.Item(1, 3).Value = nav1LLA.vor_longitude
                    End If
                    If LCase(cboAvionicsAlt.Text) = "metres" Then
                        dgLatLonAlt.Item(1, 4).Value = FT_to_MTR(nav1LLA.vor_altitude)
                    Else
                        dgLatLonAlt.Item(1, 4).Value = nav1LLA.vor_altitude
                    End If
                End If
                ' The TACAN name comes from dgData row 62 of the same column.
                If row = 62 Then 'TACAN 1
                    prepGrid2("TACAN", "Data")
                    dgLatLonAlt.Item(1, 0).Value = dgData.Item(1, 62).Value
                    If LCase(cboAvionicsLatLon.Text) = "deg-min" Then
                        dgLatLonAlt.Item(1, 2).Value = convLatLonDecToNative(nav1LLA.tacan_latitude, hemi_lat)
                    Else
                        dgLatLonAlt.Item(1, 2).Value = nav1LLA.tacan_latitude
                    End If
                    If LCase(cboAvionicsLatLon.Text) = "deg-min" Then
                        dgLatLonAlt.Item(1, 3).Value = convLatLonDecToNative(nav1LLA.tacan_longitude, hemi_lon)
                    Else
                        dgLatLonAlt.Item(1, 3).Value = nav1LLA.tacan_longitude
                    End If
                    If LCase(cboAvionicsAlt.Text) = "metres" Then
                        dgLatLonAlt.Item(1, 4).Value = FT_to_MTR(nav1LLA.tacan_altitude)
                    Else
                        dgLatLonAlt.Item(1, 4).Value = nav1LLA.tacan_altitude
                    End If

                End If
            End If
        End If
        ' This check sits outside the Avionics test, so it runs on any page. Each of its branches
        ' sets the grid's Height and Visible itself. Column 2 has ADF, VOR and TACAN rows only,
        ' all read from nav2LLA.
        If col = 2 Then 'nav 2
            If row = 1 Then 'ADF 2
                prepGrid2("ADF", "Data")
                ' Name and ident are read from column 2 of dgData, matching the nav2LLA source.
                dgLatLonAlt.Item(1, 0).Value = dgData.Item(2, 1).Value
                dgLatLonAlt.Item(1, 1).Value = dgData.Item(2, 2).Value
                If LCase(cboAvionicsLatLon.Text) = "deg-min" Then
                    dgLatLonAlt.Item(1, 2).Value = convLatLonDecToNative(nav2LLA.adf_latitude, hemi_lat)
                Else
                    dgLatLonAlt.Item(1, 2).Value = nav2LLA.adf_latitude
                End If
                If LCase(cboAvionicsLatLon.Text) = "deg-min" Then
                    dgLatLonAlt.Item(1, 3).Value = convLatLonDecToNative(nav2LLA.adf_longitude, hemi_lon)
                Else
                    dgLatLonAlt.Item(1, 3).Value = nav2LLA.adf_longitude
                End If
                If LCase(cboAvionicsAlt.Text) = "metres" Then
                    dgLatLonAlt.Item(1, 4).Value = FT_to_MTR(nav2LLA.adf_altitude)
                Else
                    dgLatLonAlt.Item(1, 4).Value = nav2LLA.adf_altitude
                End If
                dgLatLonAlt.Height = 150
                dgLatLonAlt.Visible = True
            End If
            If row = 18 Then 'VOR 2
                prepGrid2("VOR", "Data")
                dgLatLonAlt.Item(1, 0).Value = dgData.Item(2, 18).Value
                If LCase(cboAvionicsLatLon.Text) = "deg-min" Then
                    dgLatLonAlt.Item(1, 2).Value = convLatLonDecToNative(nav2LLA.vor_latitude, hemi_lat)
                Else
                    dgLatLonAlt.Item(1, 2).Value = nav2LLA.vor_latitude
                End If
                If LCase(cboAvionicsLatLon.Text) = "deg-min" Then
                    dgLatLonAlt.Item(1, 3).Value = convLatLonDecToNative(nav2LLA.vor_longitude, hemi_lon)
                Else
                    dgLatLonAlt.Item(1, 3).Value = nav2LLA.vor_longitude
                End If
                If LCase(cboAvionicsAlt.Text) = "metres" Then
                    dgLatLonAlt.Item(1, 4).Value = FT_to_MTR(nav2LLA.vor_altitude)
                Else
                    dgLatLonAlt.Item(1, 4).Value = nav2LLA.vor_altitude
                End If
                dgLatLonAlt.Height = 150
                dgLatLonAlt.Visible = True
            End If
            If row = 62 Then 'TACAN 2
                prepGrid2("TACAN", "Data")
                dgLatLonAlt.Item(1, 0).Value = dgData.Item(2, 62).Value
                If LCase(cboAvionicsLatLon.Text) = "deg-min" Then
                    dgLatLonAlt.Item(1, 2).Value = convLatLonDecToNative(nav2LLA.tacan_latitude, hemi_lat)
                Else
                    dgLatLonAlt.Item(1, 2).Value = nav2LLA.tacan_latitude
                End If
                If LCase(cboAvionicsLatLon.Text) = "deg-min" Then
                    dgLatLonAlt.Item(1, 3).Value = convLatLonDecToNative(nav2LLA.tacan_longitude, hemi_lon)
                Else
                    dgLatLonAlt.Item(1, 3).Value = nav2LLA.tacan_longitude
                End If
                If LCase(cboAvionicsAlt.Text) = "metres" Then
                    dgLatLonAlt.Item(1, 4).Value = FT_to_MTR(nav2LLA.tacan_altitude)
                Else
                    dgLatLonAlt.Item(1, 4).Value = nav2LLA.tacan_altitude
                End If

                dgLatLonAlt.Height = 150
                dgLatLonAlt.Visible = True
            End If

        End If

    End Sub


    ''' <summary>
    ''' Re-runs the grid fill for the stored rownumber and colnumber, so the open detail is redrawn
    ''' in the new format. If the stored cell is Cabin row 4 or 5 and the page is Cabin, this also
    ''' reopens frmData.
    ''' </summary>
    Private Sub cboAvionicsLatLon_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboAvionicsLatLon.SelectedIndexChanged

        additionalDataGrid(rownumber, colnumber)
    End Sub

    ''' <summary>
    ''' Same re-run as the lat/lon combo, so altitude switches between metres and the stored value.
    ''' </summary>
    Private Sub cboAvionicsAlt_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboAvionicsAlt.SelectedIndexChanged

        additionalDataGrid(rownumber, colnumber)
    End Sub

    ''' <summary>
    ''' active_flag works as a heartbeat. Each tick clears it, so it must be set back to 1 before
    ''' the next tick for the connection to count as alive. A missed heartbeat takes the closed
    ''' branch.
    ''' </summary>
    Private Sub tmrConnectionCheck_Tick(sender As Object, e As EventArgs) Handles tmrConnectionCheck.Tick

        ' Static keeps count across ticks. It stays 1 while connected, so panels and rate are
        ' restored only on the first live tick, and the closed branch resets it to 0.
        Static count As Integer

        If active_flag = 1 Then
            active_flag = 0
            tmrConnectionCheck.Start()
            If count = 0 Then
                count = 1
                ' A PaleGreen button marks the selected view, and its panel is re-shown only if it
                ' is hidden. The page combo is set back to currentPage unless it is empty or the
                ' placeholder.
                If btnAll.BackColor = Color.PaleGreen And pnlSimObject.Visible = False Then
                    pnlSimObject.Visible = True
                    If currentPage IsNot Nothing And currentPage <> "Select Page" Then cboPage.Text = currentPage
                End If
                If btnFacilities.BackColor = Color.PaleGreen And pnlFacilities.Visible = False Then
                    pnlFacilities.Visible = True
                End If
                If btnTraffic.BackColor = Color.PaleGreen And pnlTraffic.Visible = False Then
                    pnlTraffic.Visible = True
                    ' Checking the stored button fires its CheckedChanged, which writes the same
                    ' value back, so currentTimer survives until the start call.
                    If currentTimer = 1 Then rbSlowUpdate.Checked = True
                    If currentTimer = 2 Then rbMedUpdate.Checked = True
                    If currentTimer = 3 Then rbFastUpdate.Checked = True

                    ' currentTimer is cleared after the update timer starts, so a value of 0
                    ' prevents a second automatic start. Exit Sub skips the rest of the tick.
                    If currentTimer <> 0 Then startUpdateTimer() 'tfr selection panel changes when connection started automatically
                    currentTimer = 0
                    Exit Sub

                End If
            End If
        Else
            '******************connection closed scenario*********************
            count = 0
            ' Disabling tmrConnectionCheck stops further ticks, so this reset runs once per lost
            ' connection until the timer is enabled again.
            bState = True
            tmrConnectionCheck.Enabled = False
            btnTrafficUpdate.Text = "Start Update"
            rbFastUpdate.Enabled = True
            rbMedUpdate.Enabled = True
            rbSlowUpdate.Enabled = True
            rbManUpdate.Enabled = True
            ' Unchecking raises that button's CheckedChanged, which stores its rate in
            ' currentTimer. For example, a checked fast button leaves currentTimer at 3, and the
            ' next first live tick re-checks it and starts the update timer.
            If rbSlowUpdate.Checked = True Then rbSlowUpdate.Checked = False
            If rbMedUpdate.Checked = True Then rbMedUpdate.Checked = False
            If rbFastUpdate.Checked = True Then rbFastUpdate.Checked = False

            ' The traffic ping timer is stopped before connectionControl and openListener run, in
            ' that order.
            tmrPingTraffic.Enabled = False
            connectionControl()
            openListener()

        End If


    End Sub

    ''' <summary>
    ''' Releases the designer's components container only when disposing is True, then lets the base
    ''' Form dispose its own resources.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub


End Class
