''' <summary>
''' Exercises the Facilities view in two ways: VOR and NDB lists read from the simulator's state
''' file, and airport and runway detail read from a runways.xml made by the runway tool.
''' ShowFacilities opens the view with a chosen type, decimal latitude and longitude, and an
''' altitude unit. The callers then wait for the grid to fill. AddTools puts the two tool
''' executables built under Ui.root into the program folder, and the runway tests need this before
''' connecting. The last two tests check the program's answer to a tool of the wrong version and to
''' a missing runways.xml for version 4.
''' </summary>
Public Class FacilityTests

    ''' <summary>
    ''' Opens the view first and sets the type before the unit boxes, so the unit choices apply to
    ''' the list of the chosen type.
    ''' </summary>
    Private Shared Function ShowFacilities(type As String, altitude As String) As P3DDataDisplay.frmMain
        Dim main As P3DDataDisplay.frmMain = Ui.Main()
        main.btnFacilities.PerformClick()
        main.cboFacilities.SelectedItem = type
        main.cboFacLatLon.SelectedItem = "Decimal"
        main.cboFacAlt.SelectedItem = altitude
        Return main
    End Function

    ''' <summary>The stand-in tools in the program's folder.</summary>
    Private Shared Sub AddTools(folder As String)
        For Each tool As String In {"makerwys", "LorbySceneryExport"}
            ' File.Copy without overwrite throws if the file already exists, so this suits a fresh
            ' folder only. A test that wants a different makerwys.exe copies over it afterwards
            ' with overwrite on.
            File.Copy(Path.Combine(Ui.root, "stubs", tool, "bin", "Debug", "net48", tool & ".exe"), Path.Combine(folder, tool & ".exe"))
        Next
    End Sub

    <Fact>
    Public Sub ChosenFacilityTypeListsTheSimulatorsFacilitiesInTheChosenUnits()
        Ui.Run(Sub()
                   Ui.Connect(Ui.NewMain())
                   Dim main As P3DDataDisplay.frmMain = ShowFacilities("VOR", "Feet")
                   Assert.True(Ui.WaitFor(Function() Ui.Cell(main.dgFacilities, "SVB", 3) = "20"))
                   ' The filter drops rows whose first cell is empty, such as the grid's row
                   ' without a name, so only the three facility names are compared.
                   Assert.Equal({"SVA", "SVB", "SVC"}, main.dgFacilities.Rows.Cast(Of DataGridViewRow)().Select(Function(r) CStr(r.Cells(0).Value)).Where(Function(v) v <> "").ToArray())
                   Assert.Equal("47.56", Ui.Cell(main.dgFacilities, "SVB", 1))

                   main.cboFacAlt.SelectedItem = "Metres"
                   ' Only the altitude column follows the unit box. The frequency in column 5
                   ' keeps its three decimals in either unit.
                   Assert.True(Ui.WaitFor(Function() Ui.Cell(main.dgFacilities, "SVC", 3) = "152.39"))
                   Assert.Equal("113.850", Ui.Cell(main.dgFacilities, "SVC", 5))
               End Sub)
    End Sub

    <Fact>
    Public Sub FacilityListKeepsARowForEachFacilityAndShowsAgainAfterAnotherType()
        Ui.Run(Sub()
                   Dim stateFile As String = Ui.Connect(Ui.NewMain())
                   Dim main As P3DDataDisplay.frmMain = ShowFacilities("VOR", "Feet")
                   Assert.True(Ui.WaitFor(Function() Ui.Cell(main.dgFacilities, "SVB", 3) = "20"))
                   ' Each value holds latitude, longitude and altitude first, with the altitude
                   ' shown in column 3. Adding entries while the list is open must grow the list
                   ' without choosing the type again.
                   Ui.SetValue(stateFile, "VOR", "SVD", "47.4500,-122.3000,100,15.5,117900")
                   Ui.SetValue(stateFile, "VOR", "SVE", "47.4600,-122.2900,120,15.5,117950")
                   Assert.True(Ui.WaitFor(Function() Ui.Cell(main.dgFacilities, "SVE", 3) = "120"))
                   ' Five facilities plus the one unnamed row that the first test filters out.
                   Assert.Equal(6, main.dgFacilities.Rows.Count)

                   ' Switching to NDB and back must rebuild the VOR list rather than leave NDB
                   ' rows or an empty grid.
                   main.cboFacilities.SelectedItem = "NDB"
                   Assert.True(Ui.WaitFor(Function() Ui.Cell(main.dgFacilities, "SA", 3) = "300"))
                   main.cboFacilities.SelectedItem = "VOR"
                   Assert.True(Ui.WaitFor(Function() Ui.Cell(main.dgFacilities, "SVA", 3) = "350"))
               End Sub)
    End Sub

    <Fact>
    Public Sub AirportAndRunwayDetailsComeFromRunwaysXml()
        Ui.Run(Sub()
                   Dim folder As String = Ui.NewMain()
                   AddTools(folder)
                   ' StartSimulator returns a file in the simulator's folder, and the tool runs
                   ' there so runways.xml is written beside that file. The copy named with .4 is
                   ' the file the database update in the last test creates for version 4.
                   Dim sim As String = Path.GetDirectoryName(Ui.StartSimulator(folder))
                   Dim make As Process = Process.Start(New ProcessStartInfo(Path.Combine(folder, "makerwys.exe")) With {.WorkingDirectory = sim, .UseShellExecute = False})
                   make.WaitForExit()
                   File.Copy(Path.Combine(sim, "runways.xml"), Path.Combine(folder, "runways.xml.4"))
                   Ui.Connect(folder)

                   Dim main As P3DDataDisplay.frmMain = ShowFacilities("Airports", "Feet")
                   ' The detail box shows only after the airport view has been built, so the test
                   ' waits for it before choosing Detailed.
                   Assert.True(Ui.WaitFor(Function() main.cboFacAirDetail.Visible))
                   main.cboFacAirDetail.SelectedItem = "Detailed"
                   Assert.True(Ui.WaitFor(Function() main.lstICAO.Items.Count = 3))
                   main.lstICAO.SelectedItem = "KSEA"
                   Assert.StartsWith("Seattle-Tacoma Intl, Seattle", main.lblAirportName.Text)
                   ' The runways keep the order of the data rather than being sorted, as 34R
                   ' coming before 16R shows.
                   Assert.Equal({"16L", "34R", "16R"}, main.cboFacRwy.Items.Cast(Of String)().ToArray())
                   main.cboFacRwy.SelectedItem = "16L"
                   Assert.Contains(main.lstILS.Items.Cast(Of String)(), Function(line) line.Contains("ISNQ"))

                   ' Choosing another airport must replace the runway list, not add to it.
                   main.lstICAO.SelectedItem = "KBFI"
                   Assert.Equal({"14R", "32L"}, main.cboFacRwy.Items.Cast(Of String)().ToArray())
               End Sub)
    End Sub

    <Fact>
    Public Sub MakeRunwaysOlderThanItsVersionIsRefused()
        Ui.Run(Sub()
                   Dim folder As String = Ui.NewMain()
                   AddTools(folder)
                   ' The run-time library's own file version, 4.6.57.0, stands in for an old tool.
                   File.Copy(GetType(Object).Assembly.Location, Path.Combine(folder, "makerwys.exe"), True)
                   Dim messages As List(Of String) = Ui.AnswerMessages()
                   Ui.Connect(folder)
                   ' Exactly one message is expected, and the database button must stay off,
                   ' because no runways.xml can be made with that tool.
                   Assert.True(Ui.WaitFor(Function() messages.Count = 1))
                   Assert.StartsWith("Makerwys.exe detected but its version is incorrect.", messages(0))
                   Assert.False(Ui.Main().btnDatabase.Enabled)
               End Sub)
    End Sub

    <Fact>
    Public Sub UpdateDatabaseMakesRunwaysXmlForTheSimulatorsVersionAndReconnects()
        Ui.Run(Sub()
                   Dim folder As String = Ui.NewMain()
                   AddTools(folder)
                   Dim messages As List(Of String) = Ui.AnswerMessages()
                   Ui.Connect(folder)
                   Dim main As P3DDataDisplay.frmMain = ShowFacilities("Airports", "Feet")
                   Assert.True(Ui.WaitFor(Function() messages.Count = 1))
                   Assert.StartsWith("Makerwys.exe is available but no runways.xml found for Prepar3D v4", messages(0))

                   ' Clicking the button must write runways.xml.4 and reconnect, which bState
                   ' turning true shows, within the longer 30 timeout.
                   main.btnDatabase.PerformClick()
                   Assert.True(Ui.WaitFor(Function() File.Exists(Path.Combine(folder, "runways.xml.4")) And main.bState, 30))
                   Assert.Contains("<ICAO id=""KRNT"">", File.ReadAllText(Path.Combine(folder, "runways.xml.4")))
                   ' The update must leave the process's working directory at the program folder.
                   Assert.Equal(folder, Environment.CurrentDirectory)
               End Sub)
    End Sub

End Class
