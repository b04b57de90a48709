Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    Private Sub frmMain_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        simObjectOptions()
        facilitiesOptions()
        trafficOptions()
        loadData()
        Me.Text = "P3D Data Display " & ver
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
