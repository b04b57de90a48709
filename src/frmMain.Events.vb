Imports System.Runtime.InteropServices
Imports LockheedMartin.Prepar3D.SimConnect

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    Private Sub frmMain_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        simObjectOptions()
        facilitiesOptions()
        trafficOptions()
        arrExceptions = IO.File.ReadAllLines(My.Computer.FileSystem.CurrentDirectory & "\exceptions.txt")
        loadData()
        Me.Text = "P3D Data Display " & ver
    End Sub

    Private Sub btnConnect_Click(sender As Object, e As EventArgs) Handles btnConnect.Click
        connectionControl()
    End Sub

    ''' <summary>
    ''' Tries to open the link every tick while waiting. SimConnect refuses while no simulator runs,
    ''' and the waiting goes on; once open, the link is set going and shown as connected.
    ''' </summary>
    Private Sub tmrConnect_Tick(sender As Object, e As EventArgs) Handles tmrConnect.Tick
        Try
            p3d_simconnect = New SimConnect("P3D Data Display", Me.Handle, WM_USER_SIMCONNECT, Nothing, 0)
        Catch ex As COMException
            Exit Sub
        End Try
        tmrConnect.Enabled = False
        addHandlers()
        addDefs()
        registerDefs()
        addEvents()
        startUpdates()

        lblStatusDisplay.BackColor = Color.ForestGreen
        lblStatusDisplay.ForeColor = Color.WhiteSmoke
        lblStatusDisplay.Text = "Connected"
        Me.Text = "P3D Data Display " & ver
        bState = True
        btnConnect.Text = "Disconnect"
        btnConnect.ForeColor = Color.WhiteSmoke
        btnConnect.BackColor = Color.DarkRed
        btnAll.Enabled = True
        btnFacilities.Enabled = True
        btnTraffic.Enabled = True
        btnDatabase.Enabled = My.Computer.FileSystem.FileExists(My.Computer.FileSystem.CurrentDirectory & "\makerwys.exe")
        btnDatabase.Visible = btnDatabase.Enabled
        p3dConnected = 1
        tmrConnectionCheck.Enabled = True
    End Sub

    ''' <summary>
    ''' SimConnect posts WM_USER_SIMCONNECT when it has messages; ReceiveMessage hands them to the
    ''' handlers that addHandlers joined.
    ''' </summary>
    Protected Overrides Sub DefWndProc(ByRef m As Message)
        If m.Msg = WM_USER_SIMCONNECT Then
            If p3d_simconnect IsNot Nothing Then p3d_simconnect.ReceiveMessage()
        Else
            MyBase.DefWndProc(m)
        End If
    End Sub

    '************************ SimObject ************************

    Private Sub btnAll_Click(sender As Object, e As EventArgs) Handles btnAll.Click
        pnlFacilities.Visible = False
        pnlTraffic.Visible = False
        pnlSimObject.Visible = True
        btnAll.BackColor = Color.PaleGreen
        btnFacilities.BackColor = Color.Gainsboro
        btnTraffic.BackColor = Color.Gainsboro
        pageSelector()
        cboPage.Enabled = True
    End Sub

    Private Sub cboPage_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboPage.SelectedIndexChanged
        If cboPage.SelectedIndex <> -1 Then showNewPage()
    End Sub

    Private Sub dgData_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgData.CellClick
        rownumber = e.RowIndex
        colnumber = e.ColumnIndex
        additionalDataGrid(rownumber, colnumber)
    End Sub

    '************************ Facilities ************************

    Private Sub btnFacilities_Click(sender As Object, e As EventArgs) Handles btnFacilities.Click
        pnlSimObject.Visible = False
        pnlTraffic.Visible = False
        pnlFacilities.Visible = True
        btnAll.BackColor = Color.Gainsboro
        btnFacilities.BackColor = Color.PaleGreen
        btnTraffic.BackColor = Color.Gainsboro
        cboFacilities.Visible = True
    End Sub

    ''' <summary>
    ''' Shows the unit choices; the list of the chosen type is drawn by its reader as the
    ''' simulator's facility lists arrive.
    ''' </summary>
    Private Sub cboFacilities_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboFacilities.SelectedIndexChanged
        grpFacilities.Visible = True
    End Sub

    Private Sub lstICAO_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lstICAO.SelectedIndexChanged
        cboFacRwy.Items.Clear()
        cboFacRwy.Text = ""
        lstILS.Items.Clear()
        lstRwy.Items.Clear()
        lstLights.Items.Clear()
        grpDetails.Visible = True
        findAirportData(lstICAO.Text)
    End Sub

    Private Sub cboFacRwy_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboFacRwy.SelectedIndexChanged
        getRunwayData(cboFacRwy.Text)
    End Sub

    Private Sub btnDatabase_Click(sender As Object, e As EventArgs) Handles btnDatabase.Click
        runUpdate()
    End Sub

    ''' <summary>
    ''' Follows makerwys.exe, started by runUpdate, until it has finished; tmrPause then gives it
    ''' half a second to let go of its runways.xml.
    ''' </summary>
    Private Sub tmrUpdateCheck_Tick(sender As Object, e As EventArgs) Handles tmrUpdateCheck.Tick
        If Process.GetProcessesByName("makerwys").Length > 0 Then Exit Sub
        tmrUpdateCheck.Enabled = False
        tmrPause.Enabled = True
    End Sub

    ''' <summary>
    ''' Puts the new runways.xml into the program's folder (the folder of p3d_dd.ini) as
    ''' runways.xml.major, returns to that folder and reconnects.
    ''' </summary>
    Private Sub tmrPause_Tick(sender As Object, e As EventArgs) Handles tmrPause.Tick
        Dim programFolder As String = Replace(sConfigFile, "\p3d_dd.ini", "")

        tmrPause.Enabled = False
        My.Computer.FileSystem.CopyFile("runways.xml", programFolder & "\runways.xml." & iAppVersionMajor.ToString, True)
        ChDir(programFolder)
        connectionControl()
    End Sub

    '************************ Traffic ************************

    Private Sub btnTraffic_Click(sender As Object, e As EventArgs) Handles btnTraffic.Click
        pnlSimObject.Visible = False
        pnlFacilities.Visible = False
        pnlTraffic.Visible = True
        btnAll.BackColor = Color.Gainsboro
        btnFacilities.BackColor = Color.Gainsboro
        btnTraffic.BackColor = Color.PaleGreen
        If arrTraffic Is Nothing Then ReDim arrTraffic(-1)
    End Sub

    Private Sub btnTfrSelect_Click(sender As Object, e As EventArgs) Handles btnTfrSelect.Click
        clbTraffic.Visible = Not clbTraffic.Visible
    End Sub

    ''' <summary>
    ''' Start Update runs the traffic requests at the chosen rate until Stop Update; with Manual
    ''' Update chosen, each press asks once.
    ''' </summary>
    Private Sub btnTrafficUpdate_Click(sender As Object, e As EventArgs) Handles btnTrafficUpdate.Click
        If clbTraffic.Visible Then clbTraffic.Visible = False
        If btnTrafficUpdate.Text = "Stop Update" Then
            tmrPingTraffic.Stop()
            btnTrafficUpdate.Text = "Start Update"
            rbFastUpdate.Enabled = True
            rbMedUpdate.Enabled = True
            rbSlowUpdate.Enabled = True
            rbManUpdate.Enabled = True
        ElseIf rbManUpdate.Checked Then
            getTrafficData()
        ElseIf currentTimer <> 0 Then
            startUpdateTimer()
        End If
    End Sub

    ''' <summary>
    ''' A made unit choice is shown in blue on white, as cboTfrSpeed_SelectedIndexChanged does; the
    ''' readers redraw in the new unit.
    ''' </summary>
    Private Sub unitChoice_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboFacAlt.SelectedIndexChanged, cboFacLatLon.SelectedIndexChanged, cboTfrRadius.SelectedIndexChanged, cboTrfAlt.SelectedIndexChanged, cboTrfLatLon.SelectedIndexChanged
        Dim unit As ComboBox = sender
        If unit.Text <> "" Then
            unit.ForeColor = Color.MediumBlue
            unit.BackColor = Color.White
        End If
    End Sub

    ''' <summary>
    ''' The radius unit is also the one whose cap udRadius_ValueChanged applies.
    ''' </summary>
    Private Sub cboTfrRadius_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboTfrRadius.SelectedIndexChanged
        udRadius_ValueChanged(sender, e)
    End Sub

    Private Sub tmrPingTraffic_Tick(sender As Object, e As EventArgs) Handles tmrPingTraffic.Tick
        getTrafficData()
    End Sub

    '************************ Window ************************

    Private Sub chkTopmost_CheckedChanged(sender As Object, e As EventArgs) Handles chkTopmost.CheckedChanged
        Me.TopMost = chkTopmost.Checked
    End Sub

    Private Sub btnNew_Click(sender As Object, e As EventArgs) Handles btnNew.Click
        Process.Start(Application.ExecutablePath)
    End Sub

    Private Sub btnQuit_Click(sender As Object, e As EventArgs) Handles btnQuit.Click
        saveData()
        closeConnection()
        Me.Close()
    End Sub

    ''' <summary>
    ''' Starts tmrPingTraffic at the rate stored in currentTimer (1 slow, 2 medium, 3 fast) and
    ''' shows the traffic panel as updating: the button reads Stop Update and the rates are locked.
    ''' </summary>
    Private Sub startUpdateTimer()
        If currentTimer = 1 Then tmrPingTraffic.Interval = 10000
        If currentTimer = 2 Then tmrPingTraffic.Interval = 5000
        If currentTimer = 3 Then tmrPingTraffic.Interval = 1000
        btnTrafficUpdate.Text = "Stop Update"
        rbFastUpdate.Enabled = False
        rbMedUpdate.Enabled = False
        rbSlowUpdate.Enabled = False
        rbManUpdate.Enabled = False
        tmrPingTraffic.Start()
    End Sub

End Class
