Public Class PageTests

    Private Shared Function ShowPage(page As String, ParamArray units As ComboBox()) As P3DDataDisplay.frmMain
        Dim main As P3DDataDisplay.frmMain = Ui.Main()
        main.btnAll.PerformClick()
        main.cboPage.SelectedItem = page
        For Each unit As ComboBox In units
            If unit.SelectedIndex = -1 Then unit.SelectedIndex = 0
        Next
        Return main
    End Function

    Private Shared Sub ClickCell(grid As DataGridView, column As Integer, row As Integer)
        GetType(DataGridView).GetMethod("OnCellClick", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(grid, {New DataGridViewCellEventArgs(column, row)})
    End Sub

    ''' <summary>Chooses each page of the list in turn, with the first choice of each of its unit boxes.</summary>
    Private Shared Sub ShowEveryPage(main As P3DDataDisplay.frmMain)
        main.btnAll.PerformClick()
        For Each page As String In main.cboPage.Items.Cast(Of String)().ToList()
            main.cboPage.SelectedItem = page
            Assert.Equal(page = "Glider (Sailplane)", main.grpGlider.Visible)
            Dim group As GroupBox = main.pnlOptions.Controls.OfType(Of GroupBox)().First(Function(g) g.Visible)
            ShowPage(page, group.Controls.OfType(Of ComboBox)().ToArray())
            Assert.True(Ui.WaitFor(Function() main.dgData.Columns(0).HeaderText <> ""), page)
            Ui.WaitFor(Function() False, 0.3)
        Next
    End Sub

    <Fact>
    Public Sub EveryPageShowsForTheSampleAircraftAndForATwinJet()
        Ui.Run(Sub()
                   Dim stateFile As String = Ui.Connect(Ui.NewMain())
                   ShowEveryPage(Ui.Main())
                   Ui.SetValue(stateFile, "User", "ENGINE TYPE", "1")
                   Ui.SetValue(stateFile, "User", "NUMBER OF ENGINES", "2")
                   Assert.True(Ui.WaitFor(Function() P3DDataDisplay.eng_type = 1 And P3DDataDisplay.noEngines = 2))
                   ShowEveryPage(Ui.Main())
               End Sub)
    End Sub

    <Fact>
    Public Sub PageShowsTheSimulatorsValuesInTheChosenUnitsAndFollowsThem()
        Ui.Run(Sub()
                   Dim folder As String = Ui.NewMain()
                   Dim stateFile As String = Ui.Connect(folder)
                   Dim main As P3DDataDisplay.frmMain = Ui.Main()
                   main.cboAltitude.SelectedItem = "Metres"
                   ShowPage("Aircraft Status", main.cboSpeedValue, main.cboBaro, main.cboStatusLatLon)
                   Assert.True(Ui.WaitFor(Function() Ui.Cell(main.dgData, "Altitude") = "457.20"), Ui.Cell(main.dgData, "Altitude"))
                   Assert.Equal("N123SP", Ui.Cell(main.dgData, "ATC id"))
                   Ui.SetValue(stateFile, "User", "PLANE ALTITUDE", "2000")
                   Assert.True(Ui.WaitFor(Function() Ui.Cell(main.dgData, "Altitude") = "609.60"), Ui.Cell(main.dgData, "Altitude"))
               End Sub)
    End Sub

    <Fact>
    Public Sub ChosenPageShowsItsReadersValuesFromDataAndFromEvents()
        Ui.Run(Sub()
                   Dim folder As String = Ui.NewMain()
                   Dim stateFile As String = Ui.Connect(folder)
                   Dim main As P3DDataDisplay.frmMain = ShowPage("Electrical")
                   Assert.True(Ui.WaitFor(Function() Ui.Cell(main.dgData, "Main bus volts") = "28.10"))

                   main.cboPage.SelectedItem = "Sim State"
                   Ui.SetValue(stateFile, "Simulator", "Pause", "1")
                   Assert.True(Ui.WaitFor(Function() Ui.Cell(main.dgData, "Sim paused") = "true"))
               End Sub)
    End Sub

    <Fact>
    Public Sub AvionicsCellsOpenThePositionGridInTheChosenUnits()
        Ui.Run(Sub()
                   Dim folder As String = Ui.NewMain()
                   Ui.Connect(folder)
                   Dim main As P3DDataDisplay.frmMain = Ui.Main()
                   main.cboAvionicsLatLon.SelectedItem = "Decimal"
                   main.cboAvionicsAlt.SelectedItem = "Feet"
                   ShowPage("Avionics", main.cboAvionicsASI, main.cboAvionicsDist)
                   Assert.True(Ui.WaitFor(Function() Ui.Cell(main.dgData, "ADF name") = "Sample Beacon"))

                   ClickCell(main.dgData, 1, 1)
                   Assert.True(main.dgLatLonAlt.Visible)
                   Assert.Equal("ADF", main.dgLatLonAlt.Columns(0).HeaderText)
                   Assert.Equal("Sample Beacon", Ui.Cell(main.dgLatLonAlt, "Name"))
                   Assert.Equal(47.4651, CDbl(Ui.Cell(main.dgLatLonAlt, "Latitude")), 6)
                   Assert.Equal(380, CDbl(Ui.Cell(main.dgLatLonAlt, "Altitude")), 6)
                   main.cboAvionicsAlt.SelectedItem = "Metres"
                   Assert.Equal(115.824, CDbl(Ui.Cell(main.dgLatLonAlt, "Altitude")), 3)

                   ClickCell(main.dgData, 1, main.dgData.Rows.Cast(Of DataGridViewRow)().First(Function(r) CStr(r.Cells(0).Value) = "Marker beacon (outer)").Index)
                   Assert.Equal("Marker Beacon", main.dgLatLonAlt.Columns(0).HeaderText)
                   Assert.Equal("Outer", Ui.Cell(main.dgLatLonAlt, "Name"))

                   ClickCell(main.dgData, 1, main.dgData.Rows.Cast(Of DataGridViewRow)().First(Function(r) CStr(r.Cells(0).Value) = "NAV name").Index)
                   Assert.Equal("VOR", main.dgLatLonAlt.Columns(0).HeaderText)
                   Assert.Null(Ui.Cell(main.dgLatLonAlt, "Ident"))
                   Assert.Equal(47.4354, CDbl(Ui.Cell(main.dgLatLonAlt, "Latitude")), 6)
                   Assert.Equal(-122.3097, CDbl(Ui.Cell(main.dgLatLonAlt, "Longitude")), 6)
                   Assert.Equal(32.918, CDbl(Ui.Cell(main.dgLatLonAlt, "Altitude")), 3)
               End Sub)
    End Sub

    <Fact>
    Public Sub CarrierTailRowsShowTheirOwnValuesAfterTwoCatapults()
        Ui.Run(Sub()
                   Dim stateFile As String = Ui.Connect(Ui.NewMain())
                   Dim tail As New Dictionary(Of String, String) From {{"CABLE CAUGHT BY TAILHOOK", "25"}, {"HOLDBACK BAR INSTALLED", "1"}, {"LAUNCHBAR POSITION", "50"}, {"LAUNCHBAR SWITCH", "1"},
                                                                      {"LAUNCHBAR HELD EXTENDED", "0"}, {"SURFACE RELATIVE GROUND SPEED", "30"}, {"TAILHOOK HANDLE", "1"}, {"NUMBER OF CATAPULTS", "2"}}
                   For Each value As KeyValuePair(Of String, String) In tail
                       Ui.SetValue(stateFile, "User", value.Key, value.Value)
                   Next
                   Dim main As P3DDataDisplay.frmMain = Ui.Main()
                   main.cboCarrierRelSpeed.SelectedItem = "Feet per second"
                   ShowPage("Carrier Operations")
                   Assert.True(Ui.WaitFor(Function() Ui.Cell(main.dgData, "Tailhook handle") = "extended"))
                   Assert.Equal({"25", "yes", "50", "on", "no", "30"}, {"Cable caught by tail hook (pct)", "Holdback bar installed", "Launchbar position  (pct)", "Launchbar switch", "Launchbar held extended", "Surface relative ground speed"}.Select(Function(l) Ui.Cell(main.dgData, l)))
                   Assert.Equal("2", Ui.Cell(main.dgData, "Number of catapults"))
               End Sub)
    End Sub

    <Fact>
    Public Sub CabinExitsOpenTheExitsWindowWithEachExitsState()
        Ui.Run(Sub()
                   Dim folder As String = Ui.NewMain()
                   Ui.Connect(folder)
                   Dim main As P3DDataDisplay.frmMain = Ui.Main()
                   ShowPage("Cabin", main.cboCabinAltitude, main.cboCabinDiff, main.cboCabinRate)
                   Assert.True(Ui.WaitFor(Function() Ui.Cell(main.dgData, "Number of exits") = "3"))

                   ClickCell(main.dgData, 1, 4)
                   Dim exits As P3DDataDisplay.frmData = P3DDataDisplay.My.MyProject.Forms.frmData
                   Assert.False(main.Enabled)
                   Assert.True(Ui.WaitFor(Function() Ui.Cell(exits.dgAddData, "2", 2) = "Emergency"))
                   Assert.Equal({"Closed", "Closed", "Open"}, {Ui.Cell(exits.dgAddData, "0"), Ui.Cell(exits.dgAddData, "1"), Ui.Cell(exits.dgAddData, "2")})
                   Assert.Equal({"Main", "Cargo"}, {Ui.Cell(exits.dgAddData, "0", 2), Ui.Cell(exits.dgAddData, "1", 2)})

                   exits.btnClose.PerformClick()
                   Assert.True(main.Enabled)
               End Sub)
    End Sub

End Class
