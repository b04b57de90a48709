''' <summary>
''' Drives the traffic panel against the sample simulator and checks the radius box on its own. One
''' test connects, picks aircraft and boat types, a 30 km radius and fast updates, then starts
''' updates. It waits for the matching objects, widens the radius to 100 and then stops. The other
''' test checks that a radius above the miles cap is cut, and that switching units changes the
''' value.
''' </summary>
Public Class TrafficTests

    ''' <summary>
    ''' Reads column 1 of every grid row, drops empty or unset titles and sorts them, so comparisons
    ''' do not depend on row order or on blank rows.
    ''' </summary>
    Private Shared Function Titles(main As P3DDataDisplay.frmMain) As String()
        Return main.dgTraffic.Rows.Cast(Of DataGridViewRow)().Select(Function(r) CStr(r.Cells(1).Value)).Where(Function(t) t <> "").OrderBy(Function(t) t).ToArray()
    End Function

    <Fact>
    Public Sub UpdatesShowTheCheckedTypesWithinTheRadiusUntilStopped()
        Ui.Run(Sub()
                   Ui.Connect(Ui.NewMain())
                   Dim main As P3DDataDisplay.frmMain = Ui.Main()
                   main.btnTraffic.PerformClick()
                   main.btnTfrSelect.PerformClick()
                   main.clbTraffic.SetItemChecked(main.clbTraffic.Items.IndexOf("Aircraft"), True)
                   main.clbTraffic.SetItemChecked(main.clbTraffic.Items.IndexOf("Boat"), True)
                   main.cboTfrRadius.SelectedItem = "Kilometres"
                   main.udRadius.Value = 30
                   main.cboTfrSpeed.SelectedItem = "Knots"
                   main.cboTrfAlt.SelectedItem = "Feet"
                   main.cboTrfLatLon.SelectedItem = "Decimal"
                   main.rbFastUpdate.Checked = True
                   main.btnTrafficUpdate.PerformClick()
                   Assert.Equal("Stop Update", main.btnTrafficUpdate.Text)
                   Assert.False(main.rbSlowUpdate.Enabled)

                   ' Updates arrive through the message loop, so WaitFor pumps it for up to 15
                   ' seconds; on failure the message lists the titles actually seen.
                   Assert.True(Ui.WaitFor(Function() Titles(main).SequenceEqual({"Sample Airliner", "Sample Ferry"}), 15), String.Join(", ", Titles(main)))
                   Assert.Equal("3000", Ui.Cell(main.dgTraffic, "Airplane", 9))
                   main.udRadius.Value = 100
                   ' Raising the radius while updates run must bring in the farther object without
                   ' restarting the updates.
                   Assert.True(Ui.WaitFor(Function() Titles(main).Contains("Sample Twin"), 15))

                   main.btnTrafficUpdate.PerformClick()
                   Assert.Equal("Start Update", main.btnTrafficUpdate.Text)
                   ' Stopping must turn off the ping timer and unlock the update-rate choice that
                   ' was locked while updates ran.
                   Assert.False(main.tmrPingTraffic.Enabled)
                   Assert.True(main.rbSlowUpdate.Enabled)
               End Sub)
    End Sub

    <Fact>
    Public Sub RadiusAboveTheUnitsCapIsCutToTheCap()
        Ui.Run(Sub()
                   Ui.NewMain()
                   Dim main As P3DDataDisplay.frmMain = Ui.Main()
                   Dim messages As List(Of String) = Ui.AnswerMessages()
                   main.cboTfrRadius.SelectedItem = "Miles"
                   main.udRadius.Value = 150
                   ' The message box is answered by the Ui timer, which keeps its text in this
                   ' list.
                   Assert.Equal({"Maximum search radius in miles is 125"}, messages)
                   Assert.Equal(125D, main.udRadius.Value)
                   main.cboTfrRadius.SelectedItem = "Nautical Miles"
                   ' Switching units converts the capped value rather than keeping the number 125.
                   Assert.Equal(108D, main.udRadius.Value)
               End Sub)
    End Sub

End Class
