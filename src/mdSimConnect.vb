' Connects the program to Prepar3D through SimConnect and turns each incoming SimConnect message
' into program state and updates to the main form. addHandlers must be called on p3d_simconnect
' before any message is dispatched. After that, the open message records version numbers and loads
' runway data. A one-second client event then asks again for the loaded aircraft and for all five
' facility lists. Data replies are sent by request ID to page-reader routines, mostly only while
' the matching page is chosen in frmMain.cboPage. The quit and exception handlers share teardown
' steps and the errorCheck value, so one reported exception code is not reported twice in a row.
Imports LockheedMartin.Prepar3D.SimConnect

Module mdSimconnect

    Friend Sub addHandlers()
        ' Binds every handler in this module to the SimConnect instance. AddHandler adds a new
        ' binding each time it runs, so calling this twice on the same instance would run each
        ' handler twice per message.
        AddHandler p3d_simconnect.OnRecvOpen, New SimConnect.RecvOpenEventHandler(AddressOf p3d_simconnect_OnRecvOpen)
        AddHandler p3d_simconnect.OnRecvQuit, New SimConnect.RecvQuitEventHandler(AddressOf p3d_simconnect_OnRecvQuit)
        AddHandler p3d_simconnect.OnRecvException, New SimConnect.RecvExceptionEventHandler(AddressOf p3d_simconnect_OnRecvException)
        AddHandler p3d_simconnect.OnRecvSimobjectDataBytype, New SimConnect.RecvSimobjectDataBytypeEventHandler(AddressOf p3d_simconnect_OnRecvSimobjectDataBytype)
        AddHandler p3d_simconnect.OnRecvSimobjectData, New SimConnect.RecvSimobjectDataEventHandler(AddressOf p3d_simconnect_OnRecvSimobjectData)
        AddHandler p3d_simconnect.OnRecvEvent, New SimConnect.RecvEventEventHandler(AddressOf p3d_simconnect_OnRecvEvent)
        AddHandler p3d_simconnect.OnRecvSystemState, New SimConnect.RecvSystemStateEventHandler(AddressOf p3d_simconnect_OnRecvSystemState)

        ' ****** Facilites *******
        AddHandler p3d_simconnect.OnRecvAirportList, New SimConnect.RecvAirportListEventHandler(AddressOf p3d_simconnect_OnRecvAirportList)
        ' The five list handlers receive the answers to the RequestFacilitiesList calls made on
        ' each one-second tick in p3d_simconnect_OnRecvEvent.
        AddHandler p3d_simconnect.OnRecvWaypointList, New SimConnect.RecvWaypointListEventHandler(AddressOf p3d_simconnect_OnRecvWaypointList)
        AddHandler p3d_simconnect.OnRecvNdbList, New SimConnect.RecvNdbListEventHandler(AddressOf p3d_simconnect_OnRecvNdbList)
        AddHandler p3d_simconnect.OnRecvVorList, New SimConnect.RecvVorListEventHandler(AddressOf p3d_simconnect_OnRecvVorList)
        AddHandler p3d_simconnect.OnRecvTacanList, New SimConnect.RecvTacanListEventHandler(AddressOf p3d_simconnect_OnRecvTacanList)
        ' ************************
    End Sub

    '************************************************************************************************************
    '* CONNECT AND RECONNECT/REET TO P3DV4.EXE
    Friend Sub p3d_simconnect_OnRecvOpen(ByVal sender As SimConnect, ByVal data As SIMCONNECT_RECV_OPEN)
        ' Runs when the SimConnect open handshake arrives. It stores the simulator and SimConnect
        ' version numbers, then validates the runway tools and copies the runways file for this
        ' major version into runways.xml. Each failed check shows a message and returns early, so
        ' icaodata is not reloaded in that case.
        Dim checkValue As String = Nothing

        sAppName = data.szApplicationName
        iAppVersionMajor = data.dwApplicationVersionMajor
        iAppVersionMinor = data.dwApplicationVersionMinor
        iSimConnectVersionMajor = data.dwSimConnectVersionMajor
        iSimConnectVersionMinor = data.dwSimConnectVersionMinor

        ' The registry key is built from the major version, so a version 4 simulator reads the
        ' SetupPath value under "...\Prepar3D v4". GetValue returns Nothing if the key or the
        ' value is absent, because Nothing is the default passed in.
        checkValue = "HKEY_LOCAL_MACHINE\SOFTWARE\Lockheed Martin\Prepar3D v" & iAppVersionMajor.ToString
        activeVersion = My.Computer.Registry.GetValue(checkValue, "SetupPath", Nothing)

        ' The extractor is looked for in the working directory. If it is not there, none of the
        ' runway checks run and the handler ends with icaodata unchanged.
        If My.Computer.FileSystem.FileExists(My.Computer.FileSystem.CurrentDirectory & "\makerwys.exe") Then
            ' Below 5.13.1 the runway database is not loaded, and Update Database stays disabled
            ' for this session. Versions compare part by part, so 5.14 and 6.0 pass and 5.12.10
            ' does not.
            If Version.Parse(FileVersionInfo.GetVersionInfo("makerwys.exe").FileVersion) < New Version(5, 13, 1) Then
                checkValue = "Makerwys.exe detected but its version is incorrect." & vbNewLine
                checkValue = checkValue & "Please download version 5.13 or above from fsuipc.com."

                ' The message box is opened with Show, so this handler continues and returns
                ' without waiting for the user. The quit handler below uses ShowDialog instead.
                Dim dMsgBox As New cMsgBox(checkValue, MsgBoxStyle.Exclamation, "Version Check", frmMain, Nothing, Nothing, Nothing)
                dMsgBox.Owner = frmMain
                dMsgBox.Show()

                ' Disabling the database button is the only lasting effect of a failed version
                ' check; the connection itself stays open.
                frmMain.btnDatabase.Enabled = False
                Exit Sub
            End If

            ' The second helper must sit in the same working directory as the extractor. If it is
            ' missing, the database button is also disabled and no runway file is loaded.
            If Not My.Computer.FileSystem.FileExists(My.Computer.FileSystem.CurrentDirectory & "\LorbySceneryExport.exe") Then
                checkValue = "Makerwys.exe detected but LorbySceneryExport.exe is" & vbNewLine
                checkValue = checkValue & "missing. Please copy LorbySceneryExport.exe into" & vbNewLine
                checkValue = checkValue & "the Prepar3D Data Display folder." & vbNewLine

                Dim dMsgBox As New cMsgBox(checkValue, MsgBoxStyle.Exclamation, "Version Check", frmMain, Nothing, Nothing, Nothing)
                dMsgBox.Owner = frmMain
                dMsgBox.Show()

                frmMain.btnDatabase.Enabled = False
                Exit Sub

            End If

            ' The source file name carries the major version as a suffix, for example "<working
            ' dir>\runways.xml.5" for a version 5 simulator. This lets several simulator versions
            ' keep separate databases side by side.
            checkValue = My.Computer.FileSystem.CurrentDirectory & "\runways.xml." & iAppVersionMajor.ToString

            ' Unlike the two checks above, a missing runways file leaves the database button
            ' enabled, so the user can build the file with Update Database.
            If Not My.Computer.FileSystem.FileExists(checkValue) Then
                checkValue = "Makerwys.exe is available but no runways.xml found for Prepar3D v" & iAppVersionMajor.ToString & vbNewLine
                checkValue = checkValue & "Please run Update Database to create a facilities database." & vbNewLine

                Dim dMsgBox As New cMsgBox(checkValue, MsgBoxStyle.Exclamation, "Database Check", frmMain, Nothing, Nothing, Nothing)
                dMsgBox.Owner = frmMain
                dMsgBox.Show()

                Exit Sub
            End If

            ' Any existing runways.xml is deleted first because CopyFile without the overwrite
            ' flag throws if the target exists. The empty Catch lets a missing file, or any other
            ' delete failure, pass silently.
            Try
                My.Computer.FileSystem.DeleteFile("runways.xml")
            Catch
            End Try

            ' The relative target and the relative read below both resolve against the current
            ' directory, the same folder used by the existence checks above.
            My.Computer.FileSystem.CopyFile(checkValue, "runways.xml")
            ' icaodata receives one array element per line of the copied file.
            icaodata = IO.File.ReadAllLines("runways.xml")
        End If

    End Sub

    '***************************************************************************************************************
    Friend Sub p3d_simconnect_OnRecvQuit(ByVal sender As SimConnect, ByVal data As SIMCONNECT_RECV)

        ' Runs when Prepar3D reports that it is closing. The connection is closed first, then the
        ' main form is put back into its disconnected appearance.
        closeConnection()

        frmMain.lblStatusDisplay.BackColor = System.Drawing.Color.Gainsboro
        frmMain.lblStatusDisplay.ForeColor = System.Drawing.Color.Black
        frmMain.lblStatusDisplay.Text = "Not connected"
        frmMain.Text = "P3D Data Display" & ver
        frmMain.bState = False
        frmMain.btnConnect.ForeColor = System.Drawing.Color.WhiteSmoke
        frmMain.btnConnect.BackColor = System.Drawing.Color.ForestGreen
        frmMain.btnConnect.Text = "Connect"
        frmMain.cboPage.Text = "Show Page"
        frmMain.cboPage.Enabled = False

        ' errorCheck is cleared here so that, after a reconnect, the exception handler reports an
        ' exception even if its code matches the last one reported.
        p3dConnected = 0
        errorCheck = ""

        ' Both grids are cleared on quit. The exception path below clears only the first grid.
        cleanGrid()
        cleanGrid2()
        closeOptions()

        frmMain.dgData.Columns(0).HeaderText = " "
        frmMain.Text = "P3D Data Display " & ver
        frmMain.lblSimObject.Text = Nothing

        ' ShowDialog blocks until the user dismisses the message, so it runs last, after the form
        ' is already reset.
        Dim dMsgBox As New cMsgBox("Prepar3D was closed", MsgBoxStyle.Exclamation, "P3D Display", frmMain, Nothing, Nothing, Nothing)
        dMsgBox.Owner = frmMain
        dMsgBox.ShowDialog()

    End Sub


    ' ********* GRACEFULLY HANDLE ERRORS *********
    Friend Sub p3d_simconnect_OnRecvException(ByVal sender As SimConnect, ByVal data As SIMCONNECT_RECV_EXCEPTION)

        ' Exception codes 7 and 29 are ignored completely: no teardown happens and errorCheck is
        ' not touched.
        If data.dwException = 7 Or data.dwException = 29 Then Exit Sub
        ' A repeat of the last reported code is dropped. For example, two exceptions with code 3
        ' in a row tear down the connection once and show frmError once. errorCheck is only
        ' cleared again by the quit handler.
        If errorCheck = data.dwException.ToString Then Exit Sub

        errorCheck = data.dwException.ToString
        closeConnection()

        ' The code is kept as text in errorMsg before frmError is shown.
        errorMsg = data.dwException.ToString

        frmMain.lblStatusDisplay.BackColor = System.Drawing.Color.Gainsboro
        frmMain.lblStatusDisplay.ForeColor = System.Drawing.Color.DarkBlue
        frmMain.lblStatusDisplay.Text = "Not connected"
        frmMain.Text = "P3D Data Display"
        frmMain.bState = False
        frmMain.btnConnect.Text = "Connect"
        frmMain.btnConnect.BackColor = System.Drawing.Color.ForestGreen
        frmMain.cboPage.Text = "Select Page"
        frmMain.cboPage.Enabled = False
        ' The whole main form is disabled, and frmError is opened with frmMain as its owner so it
        ' stays above the disabled form.
        frmMain.Enabled = False

        closeOptions()
        cleanGrid()

        frmError.Show(frmMain)
    End Sub

    ' ********* AIRPORTS *********
    Friend Sub p3d_simconnect_OnRecvAirportList(ByVal sender As SimConnect, ByVal data As SIMCONNECT_RECV_AIRPORT_LIST)
        ' Each facility list is passed on only when the facilities combo shows exactly the
        ' matching text; otherwise the list that arrives every second is discarded. The other four
        ' list handlers follow the same rule.
        If frmMain.cboFacilities.Text = "Airports" Then readAirportFac(data.rgData)
    End Sub

    ' ********* WAYPOINTS *********
    Friend Sub p3d_simconnect_OnRecvWaypointList(ByVal sender As SimConnect, ByVal data As SIMCONNECT_RECV_WAYPOINT_LIST)
        If frmMain.cboFacilities.Text = "Waypoints" Then readWaypointFac(data.rgData)
    End Sub

    ' ********* NDB *********
    Friend Sub p3d_simconnect_OnRecvNdbList(ByVal sender As SimConnect, ByVal data As SIMCONNECT_RECV_NDB_LIST)
        If frmMain.cboFacilities.Text = "NDB" Then readNDBFac(data.rgData)
    End Sub

    ' ********* VOR *********
    Friend Sub p3d_simconnect_OnRecvVorList(ByVal sender As SimConnect, ByVal data As SIMCONNECT_RECV_VOR_LIST)
        If frmMain.cboFacilities.Text = "VOR" Then readVORFac(data.rgData)
    End Sub

    ' ********* TACAN *********
    Friend Sub p3d_simconnect_OnRecvTacanList(ByVal sender As SimConnect, ByVal data As SIMCONNECT_RECV_TACAN_LIST)
        If frmMain.cboFacilities.Text = "TACAN" Then readTacanFac(data.rgData)
    End Sub

    '*********************************************************************************************************************
    Friend Sub p3d_simconnect_OnRecvEvent(ByVal sender As SimConnect, ByVal data As SIMCONNECT_RECV_EVENT)

        ' Client events are dispatched by their event ID. An ID that matches no case is ignored.
        Select Case data.uEventID

            Case P3Data.CLIENT_1SEC
                ' Each one-second tick asks for the loaded aircraft path, which is answered in
                ' p3d_simconnect_OnRecvSystemState, and for all five facility lists. All of them
                ' are requested whatever the facilities combo shows.
                p3d_simconnect.RequestSystemState(P3Data.REQUEST_AIRCRAFT_LOADED, "AircraftLoaded")

                ' ********* facilities *********
                p3d_simconnect.RequestFacilitiesList(SIMCONNECT_FACILITY_LIST_TYPE.AIRPORT, P3Data.REQUEST_AIRPORTS_FACILITIES)
                p3d_simconnect.RequestFacilitiesList(SIMCONNECT_FACILITY_LIST_TYPE.WAYPOINT, P3Data.REQUEST_WAYPOINTS_FACILITIES)
                p3d_simconnect.RequestFacilitiesList(SIMCONNECT_FACILITY_LIST_TYPE.NDB, P3Data.REQUEST_NDB_FACILITIES)
                p3d_simconnect.RequestFacilitiesList(SIMCONNECT_FACILITY_LIST_TYPE.VOR, P3Data.REQUEST_VOR_FACILITIES)
                p3d_simconnect.RequestFacilitiesList(SIMCONNECT_FACILITY_LIST_TYPE.TACAN, P3Data.REQUEST_TACAN_FACILITIES)


                ' active_flag is set on every tick, so it becomes 1 on the first tick and stays at
                ' 1.
                active_flag = 1

            Case P3Data.CLIENT_PAUSE
                ' The pause, sound and scenario values are always stored in scenariodata. The
                ' scenario page is refreshed from them only when pageLoad is 22.
                scenariodata.simpaused = data.dwData
                If pageLoad = 22 Then
                    readScenarioState()
                End If

            Case P3Data.CLIENT_SOUND
                scenariodata.sound = data.dwData
                If pageLoad = 22 Then
                    readScenarioState()
                End If

            Case P3Data.CLIENT_SIMSTART
                ' The start and stop events each store their own value and force the opposite
                ' field to 1. For example, a stop event with dwData 0 leaves simstop = 0 and
                ' simstart = 1. Both events also set eventFlag.
                eventFlag = 1
                scenariodata.simstart = data.dwData
                scenariodata.simstop = 1
                If pageLoad = 22 Then
                    readScenarioState()
                End If

            Case P3Data.CLIENT_SIMSTOP
                eventFlag = 1
                scenariodata.simstop = data.dwData
                scenariodata.simstart = 1
                If pageLoad = 22 Then
                    readScenarioState()
                End If

            Case P3Data.CLIENT_SCENARIO
                scenariodata.scenario = data.dwData
                If pageLoad = 22 Then readScenarioState()

            ' These timer events are accepted but nothing happens for them here.
            Case P3Data.CLIENT_4SEC, P3Data.CLIENT_6HZ, P3Data.CLIENT_FRAME

        End Select
    End Sub

    '*********************************************************************************************************************
    Friend Sub p3d_simconnect_OnRecvSimobjectDataBytype(ByVal sender As SimConnect, ByVal data As SIMCONNECT_RECV_SIMOBJECT_DATA_BYTYPE)
        ' Only traffic replies are handled. Each traffic object with a usable title appends eleven
        ' values to the flat arrTraffic array in a fixed order: title first, ground speed last.
        ' The whole batch goes to readTrafficData only once stop_read is 1.
        Dim i As Integer = 0
        Dim requestNo As UInteger = data.dwRequestID

        If requestNo = P3Data.REQUEST_TRAFFICDATA Then
            ' Only the first element of dwData is read and cast to TrafficData.
            traffic = CType(data.dwData(0), TrafficData)
            ' Objects whose title is empty or a single character add nothing to the batch. The
            ' stop_read check below still runs for them.
            If Len(traffic.title) > 1 Then
                For i = 0 To 10
                    ' arrTraffic.Length is read here, so arrTraffic must already be an array, even
                    ' an empty one, and not Nothing. ReDim to the old length grows the array by
                    ' exactly one. For example, empty (length 0) becomes length 1 and the title
                    ' goes to index 0. After one object the length is 11, so a second object fills
                    ' indexes 11 to 21.
                    ReDim Preserve arrTraffic(arrTraffic.Length)
                    If i = 0 Then arrTraffic(arrTraffic.Length - 1) = traffic.title
                    If i = 1 Then arrTraffic(arrTraffic.Length - 1) = traffic.category
                    If i = 2 Then arrTraffic(arrTraffic.Length - 1) = traffic.flight_number
                    If i = 3 Then arrTraffic(arrTraffic.Length - 1) = traffic.tailnumber
                    If i = 4 Then arrTraffic(arrTraffic.Length - 1) = traffic.model
                    If i = 5 Then arrTraffic(arrTraffic.Length - 1) = traffic.airline
                    If i = 6 Then arrTraffic(arrTraffic.Length - 1) = traffic.hdg
                    If i = 7 Then arrTraffic(arrTraffic.Length - 1) = traffic.lat
                    If i = 8 Then arrTraffic(arrTraffic.Length - 1) = traffic.lon
                    If i = 9 Then arrTraffic(arrTraffic.Length - 1) = traffic.alt
                    If i = 10 Then arrTraffic(arrTraffic.Length - 1) = traffic.gndspd
                Next
            End If

            If stop_read = 1 Then
                readTrafficData(arrTraffic)
                ' ReDim to -1 leaves a zero-length array rather than Nothing, so the Length read
                ' above still works for the next batch.
                ReDim arrTraffic(-1)
            End If
        End If

    End Sub

    '*********************************************************************************************************************
    Friend Sub p3d_simconnect_OnRecvSystemState(ByVal sender As SimConnect, ByVal data As SIMCONNECT_RECV_SYSTEM_STATE)
        ' prev_aircraft is Static, so it keeps the last aircraft path across calls. It starts as
        ' Nothing, and VB string comparison treats Nothing as equal to "", so an empty path does
        ' not trigger a reload.
        Static prev_aircraft As String = Nothing
        Dim requestNo As UInteger = data.dwRequestID
        Dim simobjectfile As Ini = Nothing

        If requestNo = P3Data.REQUEST_AIRCRAFT_LOADED Then
            currAircraft = data.szString

            ' aircraft.cfg is read again only when the loaded path changes, even though the path
            ' is requested every second.
            If currAircraft <> prev_aircraft Then

                prev_aircraft = currAircraft
                ' The config file is taken from the folder of the loaded aircraft file, for
                ' example "...\Airplanes\Foo\Foo.air" becomes "...\Airplanes\Foo\aircraft.cfg".
                aircraftCfgPath = IO.Path.GetDirectoryName(currAircraft) & "\aircraft.cfg"
                simobjectfile = New Ini

                ' Val returns 0 for text that does not start with a number, so a missing or
                ' non-numeric entry gives numOfExits = 0.
                numOfExits = Val(simobjectfile.ReadIniString("exits", "number_of_exits", 0, aircraftCfgPath))

            End If
        End If

    End Sub


    ''' <summary>
    ''' Routes each reply by its request ID. Each case casts the first element of dwData to the
    ''' structure defined for that request. Most cases hand it to a reader only when cboPage shows
    ''' exactly the matching page name, so data for pages that are not shown is dropped.
    ''' </summary>
    Friend Sub p3d_simconnect_OnRecvSimobjectData(ByVal sender As SimConnect, ByVal data As SIMCONNECT_RECV_SIMOBJECT_DATA)
        Dim requestNo As UInteger = data.dwRequestID

        Select Case requestNo

            Case P3Data.REQUEST_AIRCRAFT_DATA
                ' Aircraft data is always processed, whatever page is shown. Engine count and
                ' engine type are stored for use by other pages.
                Dim acdata As Aircraft_Data = CType(data.dwData(0), Aircraft_Data)
                noEngines = acdata.engines
                eng_type = acdata.eng_type

                frmMain.Text = "P3D Data Display " & ver
                frmMain.lblSimObject.Text = "SimObject: " & acdata.title

                ' A change of SimObject title clears the grid, sets pageLoad to -1 and closes
                ' frmData, so values from the previous aircraft are not left on screen. A repeated
                ' title skips all three steps.
                If prevObject <> acdata.title Then
                    prevObject = acdata.title
                    frmMain.dgData.Rows.Clear()
                    pageLoad = -1
                    frmData.Close()
                End If

                ' The page combo is revealed by the first aircraft data reply, so the user can
                ' only pick pages once data is flowing.
                If frmMain.cboPage.Visible = False Then frmMain.cboPage.Visible = True

                Select Case frmMain.cboPage.Text
                    Case "Aircraft Status"
                        readAircraftStatus(acdata)
                End Select


            Case P3Data.REQUEST_GLIDER
                Select Case frmMain.cboPage.Text
                    Case "Glider (Sailplane)"
                        Dim glidedata As Glider_Data = CType(data.dwData(0), Glider_Data)
                        readGlider(glidedata)
                End Select

            Case P3Data.REQUEST_SELECTOR1_MASK
                Select Case frmMain.cboPage.Text
                    Case "Fuel and Oil Systems"
                        Dim sel1data As Selector1_Mask = CType(data.dwData(0), Selector1_Mask)
                        ' A zero bitfield leaves selector1Mask at its previous value rather than
                        ' clearing it. The other three selector masks follow the same rule.
                        If sel1data.bitfield > 0 Then
                            selector1Mask = convertTankMask(sel1data.bitfield)
                        End If
                End Select
            Case P3Data.REQUEST_SELECTOR2_MASK
                Select Case frmMain.cboPage.Text
                    Case "Fuel and Oil Systems"
                        Dim sel2data As Selector2_Mask = CType(data.dwData(0), Selector2_Mask)
                        If sel2data.bitfield > 0 Then
                            selector2Mask = convertTankMask(sel2data.bitfield)
                        End If
                End Select
            Case P3Data.REQUEST_SELECTOR3_MASK
                Select Case frmMain.cboPage.Text
                    Case "Fuel and Oil Systems"
                        Dim sel3data As Selector3_Mask = CType(data.dwData(0), Selector3_Mask)
                        If sel3data.bitfield > 0 Then
                            selector3Mask = convertTankMask(sel3data.bitfield)
                        End If
                End Select
            Case P3Data.REQUEST_SELECTOR4_MASK
                Select Case frmMain.cboPage.Text
                    Case "Fuel and Oil Systems"
                        Dim sel4data As Selector4_Mask = CType(data.dwData(0), Selector4_Mask)
                        If sel4data.bitfield > 0 Then
                            selector4Mask = convertTankMask(sel4data.bitfield)
                        End If
                End Select


            Case P3Data.REQUEST_FUEL
                Select Case frmMain.cboPage.Text
                    Case "Fuel and Oil Systems"
                        Dim fueldata As Fuel_Data = CType(data.dwData(0), Fuel_Data)
                        readFuelTanks(fueldata)
                End Select


            ' Each engine has its own request and structure. The four turbine cases below differ
            ' only in engine number, and the reciprocating, racing and propeller groups repeat the
            ' same pattern.
            Case P3Data.REQUEST_ENGINE1_TURB
                Select Case frmMain.cboPage.Text
                    Case "Turbine Engines"
                        Dim engine1turb As Engine1_Turbine_Data = CType(data.dwData(0), Engine1_Turbine_Data)
                        readTurbine1(engine1turb)
                End Select

            Case P3Data.REQUEST_ENGINE2_TURB
                Select Case frmMain.cboPage.Text
                    Case "Turbine Engines"
                        Dim engine2turb As Engine2_Turbine_Data = CType(data.dwData(0), Engine2_Turbine_Data)
                        readTurbine2(engine2turb)
                End Select


            Case P3Data.REQUEST_ENGINE3_TURB
                Select Case frmMain.cboPage.Text
                    Case "Turbine Engines"
                        Dim engine3turb As Engine3_Turbine_Data = CType(data.dwData(0), Engine3_Turbine_Data)
                        readTurbine3(engine3turb)
                End Select

            Case P3Data.REQUEST_ENGINE4_TURB
                Select Case frmMain.cboPage.Text
                    Case "Turbine Engines"
                        Dim engine4turb As Engine4_Turbine_Data = CType(data.dwData(0), Engine4_Turbine_Data)
                        readTurbine4(engine4turb)
                End Select

            Case P3Data.REQUEST_ENGINE1_RECIP
                Select Case frmMain.cboPage.Text
                    Case "Reciprocating Engines"
                        Dim engine1recip As Engine1_Recip_Data = CType(data.dwData(0), Engine1_Recip_Data)
                        readRecipEngine1(engine1recip)
                End Select

            Case P3Data.REQUEST_ENGINE2_RECIP
                Select Case frmMain.cboPage.Text
                    Case "Reciprocating Engines"
                        Dim engine2recip As Engine2_Recip_Data = CType(data.dwData(0), Engine2_Recip_Data)
                        readRecipEngine2(engine2recip)
                End Select
            Case P3Data.REQUEST_ENGINE3_RECIP
                Select Case frmMain.cboPage.Text
                    Case "Reciprocating Engines"
                        Dim engine3recip As Engine3_Recip_Data = CType(data.dwData(0), Engine3_Recip_Data)
                        readRecipEngine3(engine3recip)
                End Select

            Case P3Data.REQUEST_ENGINE4_RECIP
                Select Case frmMain.cboPage.Text
                    Case "Reciprocating Engines"
                        Dim engine4recip As Engine4_Recip_Data = CType(data.dwData(0), Engine4_Recip_Data)
                        readRecipEngine4(engine4recip)
                End Select

            Case P3Data.REQUEST_ENGINE1_RECIP_RACING
                Select Case frmMain.cboPage.Text
                    Case "Reciprocating Engines (Racing)"
                        Dim engine1recip As Engine1_Recip_Racing_Data = CType(data.dwData(0), Engine1_Recip_Racing_Data)
                        readRecipEngine1Racing(engine1recip)
                End Select

            Case P3Data.REQUEST_ENGINE2_RECIP_RACING
                Select Case frmMain.cboPage.Text
                    Case "Reciprocating Engines (Racing)"
                        Dim engine2recip As Engine2_Recip_Racing_Data = CType(data.dwData(0), Engine2_Recip_Racing_Data)
                        readRecipEngine2Racing(engine2recip)
                End Select
            Case P3Data.REQUEST_ENGINE3_RECIP_RACING
                Select Case frmMain.cboPage.Text
                    Case "Reciprocating Engines (Racing)"
                        Dim engine3recip As Engine3_Recip_Racing_Data = CType(data.dwData(0), Engine3_Recip_Racing_Data)
                        readRecipEngine3Racing(engine3recip)
                End Select

            Case P3Data.REQUEST_ENGINE4_RECIP_RACING
                Select Case frmMain.cboPage.Text
                    Case "Reciprocating Engines (Racing)"
                        Dim engine4recip As Engine4_Recip_Racing_Data = CType(data.dwData(0), Engine4_Recip_Racing_Data)
                        readRecipEngine4Racing(engine4recip)
                End Select


            Case P3Data.REQUEST_PROP1
                Select Case frmMain.cboPage.Text
                    Case "Propellers"
                        Dim propData1 As Prop1_Data = CType(data.dwData(0), Prop1_Data)
                        readProp1(propData1)
                End Select

            Case P3Data.REQUEST_PROP2
                Select Case frmMain.cboPage.Text
                    Case "Propellers"
                        Dim propData2 As Prop2_Data = CType(data.dwData(0), Prop2_Data)
                        readProp2(propData2)
                End Select

            Case P3Data.REQUEST_PROP3
                Select Case frmMain.cboPage.Text
                    Case "Propellers"
                        Dim propData3 As Prop3_Data = CType(data.dwData(0), Prop3_Data)
                        readProp3(propData3)
                End Select

            Case P3Data.REQUEST_PROP4
                Select Case frmMain.cboPage.Text
                    Case "Propellers"
                        Dim propData4 As Prop4_Data = CType(data.dwData(0), Prop4_Data)
                        readProp4(propData4)
                End Select


            Case P3Data.REQUEST_LIGHTS
                Select Case frmMain.cboPage.Text
                    Case "Lights"
                        Dim lightsdata As Lights_Data = CType(data.dwData(0), Lights_Data)
                        readLights(lightsdata)
                End Select

            Case P3Data.REQUEST_CONTROL_SURFACES
                ' Here the cast happens before the page check, so it runs on every delivery. The
                ' avionics, electrical, autopilot, cabin, doors and APU cases do the same.
                Dim ctrlsurfdata As Control_Surfaces_Data = CType(data.dwData(0), Control_Surfaces_Data)
                Select Case frmMain.cboPage.Text
                    Case "Control Surfaces"
                        readControlSurfaces(ctrlsurfdata)
                End Select

            Case P3Data.REQUEST_AVIONICS_CHANNEL1
                Dim avionics1data As Avionics_Channel1_Data = CType(data.dwData(0), Avionics_Channel1_Data)
                Select Case frmMain.cboPage.Text
                    Case "Avionics"
                        readAvionics1(avionics1data)
                End Select

            Case P3Data.REQUEST_AVIONICS_CHANNEL2
                Dim avionics2data As Avionics_Channel2_Data = CType(data.dwData(0), Avionics_Channel2_Data)
                Select Case frmMain.cboPage.Text
                    Case "Avionics"
                        readAvionics2(avionics2data)
                End Select

            Case P3Data.REQUEST_ELECTRICAL
                Dim electrdata As Electrical_Data = CType(data.dwData(0), Electrical_Data)
                Select Case frmMain.cboPage.Text
                    Case "Electrical"
                        readElectrical(electrdata)
                End Select

            Case P3Data.REQUEST_GEN2
                Select Case frmMain.cboPage.Text
                    Case "Electrical"
                        Dim gendata2 As Gen2_Data = CType(data.dwData(0), Gen2_Data)
                        readGen2(gendata2)
                End Select


            Case P3Data.REQUEST_GEN3
                Select Case frmMain.cboPage.Text
                    Case "Electrical"
                        Dim gendata3 As Gen3_Data = CType(data.dwData(0), Gen3_Data)
                        readGen3(gendata3)
                End Select

            Case P3Data.REQUEST_GEN4
                Select Case frmMain.cboPage.Text
                    Case "Electrical"
                        Dim gendata4 As Gen4_Data = CType(data.dwData(0), Gen4_Data)
                        readGen4(gendata4)
                End Select

            Case P3Data.REQUEST_UNDERCARRIAGE
                Select Case frmMain.cboPage.Text
                    Case "Undercarriage"
                        Dim gearstatus As Undercarriage_Data = CType(data.dwData(0), Undercarriage_Data)
                        readUndercarriage(gearstatus)
                End Select


            Case P3Data.REQUEST_AIRCRAFT_ENVIRONMENT
                Select Case frmMain.cboPage.Text
                    Case "Environment"
                        Dim envirodata As Environment_Data = CType(data.dwData(0), Environment_Data)
                        readEnvironment(envirodata)
                End Select

            Case P3Data.REQUEST_GPS
                Select Case frmMain.cboPage.Text
                    Case "GPS"
                        Dim gpsdata As GPS_data = CType(data.dwData(0), GPS_data)
                        readGPS(gpsdata)
                End Select

            Case P3Data.REQUEST_TIME
                Select Case frmMain.cboPage.Text
                    Case "Time"
                        Dim timedata As Time_Data = CType(data.dwData(0), Time_Data)
                        readTime(timedata)
                End Select

            Case P3Data.REQUEST_AUTOPILOT
                Dim apdata As Autopilot_Data = CType(data.dwData(0), Autopilot_Data)
                Select Case frmMain.cboPage.Text
                    Case "Autopilot"
                        readAutopilot(apdata)
                End Select


            Case P3Data.REQUEST_HELI
                Select Case frmMain.cboPage.Text
                    Case "Helicopter"
                        Dim helidata As Heli_Data = CType(data.dwData(0), Heli_Data)
                        readHelicopter(helidata)
                End Select

            Case P3Data.REQUEST_CABIN
                Dim cabindata As Cabin_Data = CType(data.dwData(0), Cabin_Data)
                Select Case frmMain.cboPage.Text
                    Case "Cabin"
                        readCabin(cabindata)
                End Select

            Case P3Data.REQUEST_AIRCRAFT_MISC
                Select Case frmMain.cboPage.Text
                    Case "Structural Data"
                        Dim miscdata As Aircraft_Misc_Data = CType(data.dwData(0), Aircraft_Misc_Data)
                        readAircraftMiscData(miscdata)
                End Select

            Case P3Data.REQUEST_PAYLOAD_WEIGHT
                ' The payload replies depend on the station count and showAddData being 1, not on
                ' cboPage, and both are needed because And checks both sides.
                If nPayloadStations > 0 And showAddData = 1 Then
                    Dim weightdata As PayloadWeights = CType(data.dwData(0), PayloadWeights)
                    readPayloadWeights(weightdata)
                End If

            Case P3Data.REQUEST_PAYLOAD_STATION
                If nPayloadStations > 0 And showAddData = 1 Then
                    Dim stationdata As PayloadStations = CType(data.dwData(0), PayloadStations)
                    readPayloadStations(stationdata)
                End If


            Case P3Data.REQUEST_DOORS
                Dim doordata As Doors_Data = CType(data.dwData(0), Doors_Data)
                ' Door data is shown only when showAddData is 2, so doors and payload data are
                ' never shown at the same time.
                If showAddData = 2 Then
                    readDoors(doordata)
                End If


            Case P3Data.REQUEST_APU
                Dim apudata As APU_Data = CType(data.dwData(0), APU_Data)
                Select Case frmMain.cboPage.Text
                    Case "APU"
                        readAPU(apudata)
                End Select

            ' ****** Scenario state data *******

            Case P3Data.REQUEST_SIM_STATE
                Select Case frmMain.cboPage.Text
                    Case "Sim State"
                        Dim statedata As Sim_State_Data = CType(data.dwData(0), Sim_State_Data)
                        readSimState(statedata)
                End Select

                ' ********** Secondary data for scenario state **********

            Case P3Data.REQUEST_NAV_LATLONALT_CH1
                ' The two nav position replies are forwarded on every delivery, with no page or
                ' flag check.
                Dim nav1data As Nav1_LatLonAlt_Data = CType(data.dwData(0), Nav1_LatLonAlt_Data)
                readNav1LatLonAltState(nav1data)

            Case P3Data.REQUEST_NAV_LATLONALT_CH2
                Dim nav2data As Nav2_LatLonAlt_Data = CType(data.dwData(0), Nav2_LatLonAlt_Data)
                readNav2LatLonAltState(nav2data)

            Case P3Data.REQUEST_CARRIER
                ' The carrier reply uses the same exact page-name comparison as the Select Case
                ' blocks above.
                If frmMain.cboPage.Text = "Carrier Operations" Then
                    Dim carrierdata As Carrier_Data = CType(data.dwData(0), Carrier_Data)
                    readCarrier(carrierdata)

                End If

        End Select


    End Sub


End Module
