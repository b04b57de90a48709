''' <summary>
''' Drives the main window through connecting and disconnecting against the simulator process that
''' Ui starts, each test inside Ui.Run. The Connect button cycles through the labels Connect, Abort
''' and Disconnect, and leaving a connection must clear the shared p3d_simconnect.
''' </summary>
Public Class ConnectTests

    <Fact>
    Public Sub WaitsWithoutSimulatorAbortsAndConnectsOnceItRuns()
        Ui.Run(Sub()
                   Dim folder As String = Ui.NewMain()
                   Dim main As P3DDataDisplay.frmMain = Ui.Main()
                   ' With no simulator running, the first click only starts waiting. A second
                   ' click while waiting aborts and must stop tmrConnect, so no retry is left
                   ' pending.
                   main.btnConnect.PerformClick()
                   Assert.Equal("Waiting for P3D...", main.lblStatusDisplay.Text)
                   main.btnConnect.PerformClick()
                   Assert.Equal("Connect", main.btnConnect.Text)
                   Assert.False(main.tmrConnect.Enabled)

                   main.btnConnect.PerformClick()
                   ' A condition that never holds makes WaitFor sit out its whole 1.5 timeout. The
                   ' button still reading Abort shows the window is still waiting for the
                   ' simulator.
                   Ui.WaitFor(Function() False, 1.5)
                   Assert.Equal("Abort", main.btnConnect.Text)
                   Ui.StartSimulator(folder)
                   Assert.True(Ui.WaitFor(Function() main.lblSimObject.Text = "SimObject: Sample Piston"))
                   Assert.Equal("Disconnect", main.btnConnect.Text)
                   Assert.True(main.btnAll.Enabled And main.btnFacilities.Enabled And main.btnTraffic.Enabled)

                   main.btnConnect.PerformClick()
                   Assert.Equal("Connect", main.btnConnect.Text)
                   Assert.Null(P3DDataDisplay.p3d_simconnect)
               End Sub)
    End Sub

    <Fact>
    Public Sub SimulatorClosingResetsTheWindow()
        Ui.Run(Sub()
                   Dim stateFile As String = Ui.Connect(Ui.NewMain())
                   Dim messages As List(Of String) = Ui.AnswerMessages()
                   ' Deleting the state file that Ui.Connect returned makes the simulator go away.
                   ' The window must then show its notice, reset its labels and drop
                   ' p3d_simconnect.
                   File.Delete(stateFile)
                   Assert.True(Ui.WaitFor(Function() messages.Contains("Prepar3D was closed")))
                   Assert.Equal("Not connected", Ui.Main().lblStatusDisplay.Text)
                   Assert.Equal("Connect", Ui.Main().btnConnect.Text)
                   Assert.Null(P3DDataDisplay.p3d_simconnect)
               End Sub)
    End Sub

End Class
