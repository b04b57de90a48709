''' <summary>
''' Exercises the data pages chosen through btnAll and cboPage against a connected simulator, whose
''' values the tests change through Ui.SetValue on the state file. ShowPage opens a page and gives
''' each listed unit box that is still unset its first choice. The tests therefore set the boxes
''' they check beforehand and let ShowPage fill the rest. Ui.Cell reads a row by its label, and a
''' column by number where one is given. ClickCell raises a grid's cell click without a mouse, which
''' is how the position grid and the exits window are opened. Several tests change the engine type
''' or availability flags and wait on shared globals such as eng_type before checking that pages are
''' rebuilt.
''' </summary>
Public Class PageTests

    Private Shared Function ShowPage(page As String, ParamArray units As ComboBox()) As P3DDataDisplay.frmMain
        Dim main As P3DDataDisplay.frmMain = Ui.Main()
        main.btnAll.PerformClick()
        main.cboPage.SelectedItem = page
        For Each unit As ComboBox In units
            ' Only a box with SelectedIndex -1 gets index 0, so a choice the caller made earlier
            ' survives.
            If unit.SelectedIndex = -1 Then unit.SelectedIndex = 0
        Next
        Return main
    End Function

    Private Shared Sub ClickCell(grid As DataGridView, column As Integer, row As Integer)
        ' OnCellClick is not public, so reflection calls it on the grid instance to raise
        ' CellClick for the given column and row, as a click on that cell would.
        GetType(DataGridView).GetMethod("OnCellClick", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(grid, {New DataGridViewCellEventArgs(column, row)})
    End Sub

    ''' <summary>Chooses each page of the list in turn, with the first choice of each of its unit boxes.</summary>
    Private Shared Sub ShowEveryPage(main As P3DDataDisplay.frmMain)
        main.btnAll.PerformClick()
        ' The pages are copied to a list first, so the loop does not run over the live Items
        ' collection while selecting from it.
        For Each page As String In main.cboPage.Items.Cast(Of String)().ToList()
            main.cboPage.SelectedItem = page
            ' Only the glider page may show grpGlider, and the assertion fails for any other page
            ' that shows it.
            Assert.Equal(page = "Glider (Sailplane)", main.grpGlider.Visible)
            ' The page's unit boxes sit in the one visible group in pnlOptions. First throws if a
            ' page shows none.
            Dim group As GroupBox = main.pnlOptions.Controls.OfType(Of GroupBox)().First(Function(g) g.Visible)
            ShowPage(page, group.Controls.OfType(Of ComboBox)().ToArray())
            ' A page counts as shown once column 0 has a header, and the page name becomes the
            ' failure message. The short fixed pause after it separates one page from the next.
            Assert.True(Ui.WaitFor(Function() main.dgData.Columns(0).HeaderText <> ""), page)
            Ui.WaitFor(Function() False, 0.3)
        Next
    End Sub

    <Fact>
    Public Sub EveryPageShowsForTheSampleAircraftAndForATwinJet()
        Ui.Run(Sub()
                   Dim stateFile As String = Ui.Connect(Ui.NewMain())
                   ShowEveryPage(Ui.Main())
                   ' The second pass repeats every page once eng_type and noEngines report the
                   ' two-engine type 1 aircraft that the state file now describes.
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
                   ' Altitude is set to Metres before the page opens, so ShowPage leaves it alone
                   ' and fills only the speed, pressure and position boxes.
                   main.cboAltitude.SelectedItem = "Metres"
                   ShowPage("Aircraft Status", main.cboSpeedValue, main.cboBaro, main.cboStatusLatLon)
                   Assert.True(Ui.WaitFor(Function() Ui.Cell(main.dgData, "Altitude") = "457.20"), Ui.Cell(main.dgData, "Altitude"))
                   Assert.Equal("N123SP", Ui.Cell(main.dgData, "ATC id"))
                   ' 2000 × 0.3048 = 609.60, so the row must follow a changed value in the chosen
                   ' unit. The second argument shows the cell's text if the wait fails.
                   Ui.SetValue(stateFile, "User", "PLANE ALTITUDE", "2000")
                   Assert.True(Ui.WaitFor(Function() Ui.Cell(main.dgData, "Altitude") = "609.60"), Ui.Cell(main.dgData, "Altitude"))
               End Sub)
    End Sub

    <Fact>
    Public Sub EachRowConvertsWithItsOwnUnitBox()
        Ui.Run(Sub()
                   Dim stateFile As String = Ui.Connect(Ui.NewMain())
                   ' All values are written to the state file first. Each page below then checks
                   ' one row against its own unit box.
                   For Each value As String() In {({"AILERON AVERAGE DEFLECTION", "0.1"}), ({"PRESSURIZATION CABIN ALTITUDE RATE", "10"}), ({"WING AREA", "100"}), ({"WING SPAN", "10"}),
                                                   ({"DESIGN SPEED VS0", "88"}), ({"GPS WP VERTICAL SPEED", "1"}), ({"FUEL WEIGHT PER GALLON", "6"})}
                       Ui.SetValue(stateFile, "User", value(0), value(1))
                   Next
                   Dim main As P3DDataDisplay.frmMain = Ui.Main()
                   main.cboRecipAirpressure.SelectedItem = "mm/hg"
                   ShowPage("Reciprocating Engines", main.cboRecipPressure, main.cboRecipTemp)
                   Assert.True(Ui.WaitFor(Function() Ui.Cell(main.dgData, "Manifold pressure") = "596.90"), Ui.Cell(main.dgData, "Manifold pressure"))

                   main.cboAngles.SelectedItem = "Radians"
                   ShowPage("Control Surfaces")
                   ' With Radians chosen, the 0.1 set above shows unchanged as 0.10.
                   Assert.True(Ui.WaitFor(Function() Ui.Cell(main.dgData, "Aileron average deflection") = "0.10"), Ui.Cell(main.dgData, "Aileron average deflection"))

                   main.cboCabinAltitude.SelectedItem = "Feet"
                   main.cboCabinRate.SelectedItem = "Metres per second"
                   ShowPage("Cabin", main.cboCabinDiff)
                   ' 10 × 0.3048 = 3.048, shown as 3.05 in metres per second, while cabin altitude
                   ' keeps its own Feet box.
                   Assert.True(Ui.WaitFor(Function() Ui.Cell(main.dgData, "Cabin altitude rate of change") = "3.05"), Ui.Cell(main.dgData, "Cabin altitude rate of change"))

                   main.cboAMArea.SelectedItem = "Square metres"
                   main.cboAMSpeed.SelectedItem = "Miles per Hour"
                   ShowPage("Structural Data", main.cboAMWeight, main.cboAMRateValue)
                   Assert.True(Ui.WaitFor(Function() Ui.Cell(main.dgData, "Wing area") = "9.29"), Ui.Cell(main.dgData, "Wing area"))
                   ' 100 × 0.0929 gives 9.29 square metres, and a span of 10 × 0.3048 gives 3.05.
                   ' 88 × 3600 / 5280 = 60, the VS0 speed in miles per hour.
                   Assert.Equal({"3.05", "60.00"}, {Ui.Cell(main.dgData, "Wing span"), Ui.Cell(main.dgData, "Design speed VS0")})

                   main.cboGPSvs.SelectedItem = "Feet per second"
                   ShowPage("GPS", main.cboGPSalt, main.cboGPSdistance, main.cboGPSspeed, main.cboGPSLatLon)
                   ' 1 × 3.2808 gives 3.28 in feet per second.
                   Assert.True(Ui.WaitFor(Function() Ui.Cell(main.dgData, "WP vertical speed") = "3.28"), Ui.Cell(main.dgData, "WP vertical speed"))

                   main.cboFuelQty.SelectedItem = "Kilograms"
                   ShowPage("Fuel and Oil Systems", main.cboFuelWeight, main.cboFuelPress, main.cboOIlTemp)
                   ' The tank's 168.00 pounds × 0.4536 = 76.20 kilograms.
                   Assert.True(Ui.WaitFor(Function() Ui.Cell(main.dgData, "Left main") = "76.20"), Ui.Cell(main.dgData, "Left main"))
                   main.cboFuelQty.SelectedItem = "Pounds"
                   ' Changing only the quantity box must redraw the row in the new unit.
                   Assert.True(Ui.WaitFor(Function() Ui.Cell(main.dgData, "Left main") = "168.00"), Ui.Cell(main.dgData, "Left main"))

                   ' A turboprop's extra fuel row is counted once, and the selector rows follow it.
                   Ui.SetValue(stateFile, "User", "ENGINE TYPE", "5")
                   Assert.True(Ui.WaitFor(Function() P3DDataDisplay.eng_type = 5))
                   ShowPage("Fuel and Oil Systems")
                   Assert.True(Ui.WaitFor(Function() Ui.Cell(main.dgData, "Selector 1 connected to") <> ""))
                   ' A fixed pause lets further updates pass, so a row count that grew on each
                   ' update would show above 40.
                   Ui.WaitFor(Function() False, 1.5)
                   Assert.Equal(40, P3DDataDisplay.nFuelItems)
                   ' The selector row must still read its own value, Tank, after the extra
                   ' turboprop row.
                   Assert.Equal("Tank", Ui.Cell(main.dgData, "Fuel Selector"))
               End Sub)
    End Sub

    <Fact>
    Public Sub AvionicsElectricalAndGpsRowsReadTheirOwnValues()
        Ui.Run(Sub()
                   Dim stateFile As String = Ui.Connect(Ui.NewMain())
                   For Each value As String() In {({"NAV TOFROM:1", "1"}), ({"NAV TOFROM:2", "2"}), ({"HSI TF FLAGS", "0"}), ({"COM AVAILABLE:1", "0"}), ({"NAV IDENT:1", "SEA"}),
                                                   ({"NAV NAME:1", "Sea"}), ({"NAV NAME:2", "Seb"}), ({"NAV ACTIVE FREQUENCY:1", "4101"}), ({"ELECTRICAL BATTERY BUS VOLTAGE", "27.5"}),
                                                   ({"GPS APPROACH WP TYPE", "1"}), ({"GPS APPROACH APPROACH TYPE", "4"}), ({"GPS APPROACH WP INDEX", "2"}), ({"GPS FLIGHT PLAN WP INDEX", "5"})}
                       Ui.SetValue(stateFile, "User", value(0), value(1))
                   Next
                   Dim main As P3DDataDisplay.frmMain = ShowPage("Avionics", Ui.Main().cboAvionicsASI, Ui.Main().cboAvionicsDist, Ui.Main().cboAvionicsLatLon, Ui.Main().cboAvionicsAlt)
                   ' Called without a column number, the cell reads receiver 1, where NAV TOFROM:1
                   ' = 1 reads "to". Column 2 reads receiver 2, where 2 reads "from".
                   Assert.True(Ui.WaitFor(Function() Ui.Cell(main.dgData, "NAV ident") = "SEA" And Ui.Cell(main.dgData, "NAV ToFrom flags", 2) = "from"), Ui.Cell(main.dgData, "NAV ident"))
                   Assert.Equal("to", Ui.Cell(main.dgData, "NAV ToFrom flags"))
                   ' 4101 is &H1005, so the frequency reads 110.05, the same as navCode gives.
                   Assert.Equal(" 110.05", Ui.Cell(main.dgData, "NAV active freq"))

                   main.cboPage.SelectedItem = "Electrical"
                   ' Only the battery bus row takes the 27.5 set above, while Battery voltage
                   ' keeps its own 24.60.
                   Assert.True(Ui.WaitFor(Function() Ui.Cell(main.dgData, "Battery bus volts") = "27.50"), Ui.Cell(main.dgData, "Battery bus volts"))
                   Assert.Equal("24.60", Ui.Cell(main.dgData, "Battery voltage"))

                   ShowPage("GPS", main.grpGPS.Controls.OfType(Of ComboBox)().ToArray())
                   ' Approach WP type 1 reads "fix" and approach type 4 reads "ils". The index row
                   ' shows 2.00, not the flight plan index 5 set beside it.
                   Assert.True(Ui.WaitFor(Function() Ui.Cell(main.dgData, "Approach WP type") = "fix"), Ui.Cell(main.dgData, "Approach WP type"))
                   Assert.Equal({"ils", "2.00"}, {Ui.Cell(main.dgData, "Approach type"), Ui.Cell(main.dgData, "Approach WP index")})
               End Sub)
    End Sub

    <Fact>
    Public Sub ChosenPageShowsItsReadersValuesFromDataAndFromEvents()
        Ui.Run(Sub()
                   Dim folder As String = Ui.NewMain()
                   Dim stateFile As String = Ui.Connect(folder)
                   Dim main As P3DDataDisplay.frmMain = ShowPage("Electrical")
                   ' Electrical rows come from requested data, whereas the Sim State row below
                   ' follows a pause set in the state file's Simulator section.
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
                   ' The position units are chosen before the page opens, so the grid opened below
                   ' uses Decimal and Feet.
                   main.cboAvionicsLatLon.SelectedItem = "Decimal"
                   main.cboAvionicsAlt.SelectedItem = "Feet"
                   ShowPage("Avionics", main.cboAvionicsASI, main.cboAvionicsDist)
                   Assert.True(Ui.WaitFor(Function() Ui.Cell(main.dgData, "ADF name") = "Sample Beacon"))

                   ' Row 1, column 1 is the ADF name cell here. Clicking it fills dgLatLonAlt with
                   ' that station.
                   ClickCell(main.dgData, 1, 1)
                   Assert.True(main.dgLatLonAlt.Visible)
                   Assert.Equal("ADF", main.dgLatLonAlt.Columns(0).HeaderText)
                   Assert.Equal("Sample Beacon", Ui.Cell(main.dgLatLonAlt, "Name"))
                   Assert.Equal(47.4651, CDbl(Ui.Cell(main.dgLatLonAlt, "Latitude")), 6)
                   Assert.Equal(380, CDbl(Ui.Cell(main.dgLatLonAlt, "Altitude")), 6)
                   ' Changing the altitude unit while the grid is open redraws it: 380 × 0.3048 =
                   ' 115.824 metres.
                   main.cboAvionicsAlt.SelectedItem = "Metres"
                   Assert.Equal(115.824, CDbl(Ui.Cell(main.dgLatLonAlt, "Altitude")), 3)

                   ' The marker and NAV rows are found by their labels rather than by index.
                   ClickCell(main.dgData, 1, main.dgData.Rows.Cast(Of DataGridViewRow)().First(Function(r) CStr(r.Cells(0).Value) = "Marker beacon (outer)").Index)
                   Assert.Equal("Marker Beacon", main.dgLatLonAlt.Columns(0).HeaderText)
                   Assert.Equal("Outer", Ui.Cell(main.dgLatLonAlt, "Name"))

                   ClickCell(main.dgData, 1, main.dgData.Rows.Cast(Of DataGridViewRow)().First(Function(r) CStr(r.Cells(0).Value) = "NAV name").Index)
                   Assert.Equal("VOR", main.dgLatLonAlt.Columns(0).HeaderText)
                   ' The VOR grid keeps an empty Ident row, and its altitude is still in metres
                   ' after the change above.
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
                   ' Each variable gets its own value, so a row reading a neighbour's variable
                   ' would show the wrong text: switch 1 reads "on" and held extended 0 reads
                   ' "no".
                   Dim tail As New Dictionary(Of String, String) From {{"CABLE CAUGHT BY TAILHOOK", "25"}, {"HOLDBACK BAR INSTALLED", "1"}, {"LAUNCHBAR POSITION", "50"}, {"LAUNCHBAR SWITCH", "1"},
                                                                      {"LAUNCHBAR HELD EXTENDED", "0"}, {"SURFACE RELATIVE GROUND SPEED", "30"}, {"TAILHOOK HANDLE", "1"}, {"NUMBER OF CATAPULTS", "2"}}
                   For Each value As KeyValuePair(Of String, String) In tail
                       Ui.SetValue(stateFile, "User", value.Key, value.Value)
                   Next
                   Dim main As P3DDataDisplay.frmMain = Ui.Main()
                   ' With Feet per second chosen, the speed of 30 shows unchanged.
                   main.cboCarrierRelSpeed.SelectedItem = "Feet per second"
                   ShowPage("Carrier Operations")
                   Assert.True(Ui.WaitFor(Function() Ui.Cell(main.dgData, "Tailhook handle") = "extended"))
                   ' Labels must match exactly, including the two spaces in the launchbar position
                   ' label.
                   Assert.Equal({"25", "yes", "50", "on", "no", "30"}, {"Cable caught by tail hook (pct)", "Holdback bar installed", "Launchbar position  (pct)", "Launchbar switch", "Launchbar held extended", "Surface relative ground speed"}.Select(Function(l) Ui.Cell(main.dgData, l)))
                   Assert.Equal("2", Ui.Cell(main.dgData, "Number of catapults"))
               End Sub)
    End Sub

    <Fact>
    Public Sub PagesAreBuiltAgainWhenTheirDataReturns()
        Ui.Run(Sub()
                   Dim stateFile As String = Ui.Connect(Ui.NewMain())
                   Ui.SetValue(stateFile, "User", "ENGINE TYPE", "3")
                   Assert.True(Ui.WaitFor(Function() P3DDataDisplay.eng_type = 3))
                   Dim main As P3DDataDisplay.frmMain = ShowPage("Helicopter", Ui.Main().grpHeli.Controls.OfType(Of ComboBox)().ToArray())
                   ' shows waits for the given header together with column 1 being visible, which
                   ' marks a built page rather than a No Data one.
                   Dim shows = Function(header As String) Ui.WaitFor(Function() main.dgData.Columns(0).HeaderText = header And main.dgData.Columns(1).Visible)
                   Assert.True(shows("System"))
                   ' Type 0 turns the helicopter page into No Data and 3 brings System back. The
                   ' row count after the loop shows the page was rebuilt once and not appended to.
                   For Each type As String In {"0", "3"}
                       Ui.SetValue(stateFile, "User", "ENGINE TYPE", type)
                       Assert.True(Ui.WaitFor(Function() main.dgData.Columns(0).HeaderText = If(type = "3", "System", "No Data")), type)
                   Next
                   Assert.True(main.dgData.Columns(1).Visible)
                   Assert.Equal(P3DDataDisplay.nHeliItems + 1, main.dgData.Rows.Count)

                   Ui.SetValue(stateFile, "User", "ENGINE TYPE", "0")
                   ' The reciprocating page shows Source with type 0 and No Data with type 1, as
                   ' dropsAndReturns below expects.
                   Assert.True(Ui.WaitFor(Function() P3DDataDisplay.eng_type = 0))
                   ' The shown page reads No Data while the variable holds noData, and is built again
                   ' when it holds data.
                   Dim dropsAndReturns = Sub(variable As String, noData As String, data As String)
                                             Assert.True(shows("Source"), variable)
                                             Ui.SetValue(stateFile, "User", variable, noData)
                                             Assert.True(Ui.WaitFor(Function() main.dgData.Columns(0).HeaderText = "No Data"), variable)
                                             Ui.SetValue(stateFile, "User", variable, data)
                                             Assert.True(shows("Source"), variable)
                                         End Sub
                   ShowPage("Reciprocating Engines", main.grpRecip.Controls.OfType(Of ComboBox)().ToArray())
                   dropsAndReturns("ENGINE TYPE", "1", "0")
                   ' COM AVAILABLE:1 is already 0 when the avionics page opens, and the row count
                   ' after the NAV check must still be nAvionicsItems + 1.
                   Ui.SetValue(stateFile, "User", "COM AVAILABLE:1", "0")
                   ShowPage("Avionics", main.cboAvionicsASI, main.cboAvionicsDist, main.cboAvionicsLatLon, main.cboAvionicsAlt)
                   dropsAndReturns("NAV AVAILABLE:1", "0", "1")
                   Assert.Equal(P3DDataDisplay.nAvionicsItems + 1, main.dgData.Rows.Count)

                   ' The carrier page follows a change of catapult count, and a sample with none.
                   Ui.SetValue(stateFile, "User", "NUMBER OF CATAPULTS", "2")
                   main.cboCarrierRelSpeed.SelectedItem = "Feet per second"
                   ShowPage("Carrier Operations")
                   Assert.True(Ui.WaitFor(Function() Ui.Cell(main.dgData, "Tailhook handle") = "no"))
                   ' Going from two catapults to four must add the Catapult 4 rows while the total
                   ' stays nCarrierItems + 1. A count of zero then empties the page, and two
                   ' rebuilds it.
                   Ui.SetValue(stateFile, "User", "NUMBER OF CATAPULTS", "4")
                   Assert.True(Ui.WaitFor(Function() main.dgData.Rows.Cast(Of DataGridViewRow)().Any(Function(r) CStr(r.Cells(0).Value) = "Catapult 4 start position")))
                   Assert.Equal(P3DDataDisplay.nCarrierItems + 1, main.dgData.Rows.Count)
                   dropsAndReturns("NUMBER OF CATAPULTS", "0", "2")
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

                   ' Row 4's value cell opens frmData, and the main window stays disabled while it
                   ' is open.
                   ClickCell(main.dgData, 1, 4)
                   ' The window is reached through My.Forms, the default instance that the click
                   ' opened.
                   Dim exits As P3DDataDisplay.frmData = P3DDataDisplay.My.MyProject.Forms.frmData
                   Assert.False(main.Enabled)
                   ' Exit rows are labelled 0, 1 and 2, with column 2 holding each exit's type.
                   ' The wait lasts until the last exit's type has arrived.
                   Assert.True(Ui.WaitFor(Function() Ui.Cell(exits.dgAddData, "2", 2) = "Emergency"))
                   Assert.Equal({"Closed", "Closed", "Open"}, {Ui.Cell(exits.dgAddData, "0"), Ui.Cell(exits.dgAddData, "1"), Ui.Cell(exits.dgAddData, "2")})
                   Assert.Equal({"Main", "Cargo"}, {Ui.Cell(exits.dgAddData, "0", 2), Ui.Cell(exits.dgAddData, "1", 2)})

                   ' Closing the exits window must enable the main window again.
                   exits.btnClose.PerformClick()
                   Assert.True(main.Enabled)
               End Sub)
    End Sub

End Class
