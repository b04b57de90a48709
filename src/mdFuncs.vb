''' <summary>
''' Helpers that drive the main display window: they rebuild the page list and option panels on
''' frmMain, run the connect, abort and disconnect cycle together with the form's timers, and store
''' unit choices in an ini file. They also turn raw simulator values (bit masks, radio and squawk
''' codes held as hex digits, and numbered tank, surface and precipitation codes) into display text.
''' Airport lookups copy one airport block out of icaodata into arptdata, and getRunwayData then
''' reads that copy. Shared state lives in module-level variables such as p3d_simconnect, bState,
''' shutdown, noPage and sConfigFile. Two orders matter: loadData sets sConfigFile before saveData
''' writes to it, and findAirportData fills arptdata before getRunwayData reads it.
''' </summary>
Module mdFuncs

    ''' <summary>
    ''' Reads data as a bit mask. It tests bits from 1024 down to 1 and subtracts each bit it finds,
    ''' so the names come out from the highest set bit to the lowest. Example: 1089 is 1024 + 64 + 1
    ''' and gives "external 2", "right main", "center". Zero or a negative value returns an empty
    ''' array, not Nothing. Each test is a greater-than against the bit value minus one, so single
    ''' bits are isolated for inputs from 0 to 2047.
    ''' </summary>
    Public Function convertTankMask(ByVal data As Integer) As String()

        Dim tanks() As String
        ' The array starts with zero length, so UBound is -1 and the first ReDim Preserve grows it
        ' to exactly one element. Each later append adds one more.
        tanks = New String() {}
        If data > 1023 Then
            ReDim Preserve tanks(UBound(tanks) + 1)
            tanks(UBound(tanks)) = "external 2"
            data = data - 1024
        End If
        If data > 511 Then
            ReDim Preserve tanks(UBound(tanks) + 1)
            tanks(UBound(tanks)) = "external 1"
            data = data - 512
        End If
        If data > 255 Then
            ReDim Preserve tanks(UBound(tanks) + 1)
            tanks(UBound(tanks)) = "right tip"
            data = data - 256
        End If
        If data > 127 Then
            ReDim Preserve tanks(UBound(tanks) + 1)
            tanks(UBound(tanks)) = "right aux"
            data = data - 128
        End If
        If data > 63 Then
            ReDim Preserve tanks(UBound(tanks) + 1)
            tanks(UBound(tanks)) = "right main"
            data = data - 64
        End If
        If data > 31 Then
            ReDim Preserve tanks(UBound(tanks) + 1)
            tanks(UBound(tanks)) = "left tip"
            data = data - 32
        End If
        If data > 15 Then
            ReDim Preserve tanks(UBound(tanks) + 1)
            tanks(UBound(tanks)) = "left aux"
            data = data - 16
        End If
        If data > 7 Then
            ReDim Preserve tanks(UBound(tanks) + 1)
            tanks(UBound(tanks)) = "left main"
            data = data - 8
        End If
        If data > 3 Then
            ReDim Preserve tanks(UBound(tanks) + 1)
            tanks(UBound(tanks)) = "center 3"
            data = data - 4
        End If
        If data > 1 Then
            ReDim Preserve tanks(UBound(tanks) + 1)
            tanks(UBound(tanks)) = "center 2"
            data = data - 2
        End If
        ' By this point data is 0 or 1 for inputs under 2048, so an equality test is enough for
        ' the lowest bit.
        If data = 1 Then
            ReDim Preserve tanks(UBound(tanks) + 1)
            tanks(UBound(tanks)) = "center"
        End If
        Return tanks

    End Function

    ''' <summary>
    ''' Rebuilds the page drop-down from scratch on each call. With all_data = 1 every page is
    ''' offered. Otherwise eng_type gates the engine-specific entries: 1 or 5 adds APU and Turbine
    ''' Engines, 3 adds Helicopter, 0 adds both reciprocating pages, and any other value adds none
    ''' of them. Each text must match the one showNewPage compares against, character for character.
    ''' If it does not, choosing that page leaves noPage unchanged.
    ''' </summary>
    Friend Sub pageSelector()

        frmMain.cboPage.Items.Clear()
        frmMain.cboPage.Items.Add("Structural Data")
        frmMain.cboPage.Items.Add("Aircraft Status")
        If all_data = 1 Then
            frmMain.cboPage.Items.Add("APU")
        Else
            If eng_type = 1 Or eng_type = 5 Then
                frmMain.cboPage.Items.Add("APU")
            End If
        End If
        frmMain.cboPage.Items.Add("Autopilot")
        frmMain.cboPage.Items.Add("Avionics")
        frmMain.cboPage.Items.Add("Cabin")
        frmMain.cboPage.Items.Add("Carrier Operations")
        frmMain.cboPage.Items.Add("Control Surfaces")
        frmMain.cboPage.Items.Add("Electrical")
        frmMain.cboPage.Items.Add("Environment")
        frmMain.cboPage.Items.Add("Fuel and Oil Systems")
        frmMain.cboPage.Items.Add("GPS")
        frmMain.cboPage.Items.Add("Glider (Sailplane)")
        If all_data = 1 Then
            frmMain.cboPage.Items.Add("Helicopter")
        Else
            If eng_type = 3 Then
                frmMain.cboPage.Items.Add("Helicopter")
            End If
        End If
        frmMain.cboPage.Items.Add("Lights")
        frmMain.cboPage.Items.Add("Propellers")
        If all_data = 1 Then
            frmMain.cboPage.Items.Add("Reciprocating Engines")
            frmMain.cboPage.Items.Add("Reciprocating Engines (Racing)")
        Else
            If eng_type = 0 Then
                frmMain.cboPage.Items.Add("Reciprocating Engines")
                frmMain.cboPage.Items.Add("Reciprocating Engines (Racing)")
            End If
        End If
        frmMain.cboPage.Items.Add("Sim State")
        frmMain.cboPage.Items.Add("Time")
        If all_data = 1 Then
            frmMain.cboPage.Items.Add("Turbine Engines")
        Else
            If eng_type = 1 Or eng_type = 5 Then
                frmMain.cboPage.Items.Add("Turbine Engines")
            End If
        End If
        frmMain.cboPage.Items.Add("Undercarriage")
        ' Makes the open list tall enough for every item plus 4 pixels, so all entries show at
        ' once. For 20 items of height 15 that is 304 pixels. It must run after the last Add
        ' because it reads Items.Count.
        frmMain.cboPage.DropDownHeight = frmMain.cboPage.ItemHeight * frmMain.cboPage.Items.Count + 4

    End Sub

    ''' <summary>
    ''' Acts only when no simulator connection object exists, so a repeated call while connected
    ''' does nothing. It turns the status label orange with waiting text and renames the connect
    ''' button to Abort. Abort is the text connectionControl tests to recognise the waiting state.
    ''' It then enables tmrConnect. Any exception while changing the form simply ends the sub.
    ''' </summary>
    Friend Sub openListener()

        If p3d_simconnect Is Nothing Then
            Try
                frmMain.lblStatusDisplay.BackColor = Color.Orange
                frmMain.lblStatusDisplay.ForeColor = Color.Black
                frmMain.btnConnect.Text = "Abort"
                frmMain.btnConnect.BackColor = Color.Black
                frmMain.lblStatusDisplay.Text = "Waiting for P3D..."
                ' Repaints the button group at once, so the new colours and text show before the
                ' timer starts.
                frmMain.grpButtons.Refresh()
                frmMain.tmrConnect.Enabled = True
            Catch ex As Exception
                Exit Sub
            End Try
        End If

    End Sub

    ''' <summary>
    ''' Works as a three-way toggle behind the connect button, and each branch exits, so only one
    ''' runs per call. While the button reads Abort, the wait is cancelled. When bState is False,
    ''' openListener starts a wait. When bState is True, the link is torn down and the form is
    ''' reset. The Abort text is tested before bState, so a pending wait is cancelled rather than
    ''' passed to openListener again.
    ''' </summary>
    Friend Sub connectionControl()

        ' Cancels the wait: restores the idle colours and text, clears the sim object label and
        ' stops tmrConnect. bState is not changed in this branch.
        If frmMain.btnConnect.Text = "Abort" Then
            frmMain.lblStatusDisplay.BackColor = Color.Gainsboro
            frmMain.lblStatusDisplay.ForeColor = Color.DarkBlue
            frmMain.lblStatusDisplay.Text = "Not connected"
            frmMain.btnConnect.Text = "Connect"
            frmMain.btnConnect.BackColor = Color.ForestGreen
            frmMain.Text = "P3D Data Display" & ver
            frmMain.lblSimObject.Text = Nothing
            frmMain.tmrConnect.Enabled = False
            Exit Sub
        End If
        If frmMain.bState = False Then
            openListener()
            Exit Sub
        End If
        If frmMain.bState = True Then
            ' Keep this order: the check timer is turned off before closeConnection disposes the
            ' connection and sets it to Nothing, so no further tick of that timer happens once
            ' p3d_simconnect is Nothing. The traffic timer is stopped straight after.
            frmMain.tmrConnectionCheck.Enabled = False
            closeConnection()
            frmMain.tmrPingTraffic.Enabled = False
            frmMain.lblStatusDisplay.BackColor = Color.Gainsboro
            frmMain.lblStatusDisplay.ForeColor = Color.DarkBlue
            frmMain.lblStatusDisplay.Text = "Not connected"
            frmMain.Text = "P3D Data Display" & ver
            frmMain.lblSimObject.Text = Nothing
            frmMain.bState = False
            frmMain.btnConnect.Text = "Connect"
            frmMain.btnConnect.ForeColor = Color.WhiteSmoke
            frmMain.btnConnect.BackColor = Color.ForestGreen
            frmMain.cboPage.Enabled = False
            frmMain.btnDatabase.Enabled = False
            frmMain.btnAll.Enabled = False
            frmMain.btnFacilities.Enabled = False
            frmMain.btnTraffic.Enabled = False
            ' p3dConnected is the flag runUpdate reads to decide whether a disconnect is needed.
            ' Zero means not connected.
            p3dConnected = 0
            frmMain.pnlFacilities.Visible = False
            frmMain.pnlTraffic.Visible = False
            frmMain.pnlSimObject.Visible = False
            ' shutdown = 1 asks for a fuller reset on top of the disconnect. Page and facility
            ' selections return to their prompt texts, the data grids are emptied and hidden, and
            ' every option group is closed. The flag is cleared first, so one request triggers one
            ' reset.
            If shutdown = 1 Then
                shutdown = 0
                frmMain.cboPage.Text = "Select Page"
                frmMain.cboFacilities.Text = "Select Facility"
                frmMain.cboFacilities.Visible = False
                frmMain.btnAll.BackColor = Color.Gainsboro
                frmMain.btnFacilities.BackColor = Color.Gainsboro
                frmMain.btnTraffic.BackColor = Color.Gainsboro
                frmMain.btnAll.Enabled = False
                frmMain.btnFacilities.Enabled = False
                frmMain.btnTraffic.Enabled = False
                cleanFacGrid()
                ' Errors while clearing are swallowed, so a partly cleared grid does not stop the
                ' rest of the reset. This branch also clears dgLatLonAlt, but only when dgData had
                ' rows. The next block clears dgLatLonAlt on its own.
                Try
                    If frmMain.dgData.Rows.Count > 0 Then
                        frmMain.dgData.Rows.Clear()
                        frmMain.dgData.RowCount = 0
                        frmMain.dgLatLonAlt.Rows.Clear()
                    End If
                Catch
                End Try
                Try
                    If frmMain.dgLatLonAlt.Rows.Count > 0 Then
                        frmMain.dgLatLonAlt.RowCount = 0
                        frmMain.dgLatLonAlt.Rows.Clear()
                    End If
                Catch ex As Exception
                End Try
                ' Headers 0 to 4 of dgData and 0 to 1 of dgLatLonAlt are blanked by index, outside
                ' any Try. Both grids must have at least that many columns or this throws.
                frmMain.dgData.Columns(0).HeaderText = ""
                frmMain.dgData.Columns(1).HeaderText = ""
                frmMain.dgData.Columns(2).HeaderText = ""
                frmMain.dgData.Columns(3).HeaderText = ""
                frmMain.dgData.Columns(4).HeaderText = ""
                frmMain.dgData.Visible = False
                frmMain.dgLatLonAlt.Columns(0).HeaderText = ""
                frmMain.dgLatLonAlt.Columns(1).HeaderText = ""
                frmMain.dgLatLonAlt.Visible = False
                frmMain.cboPage.Visible = False
                closeOptions()
            End If
            frmMain.Text = "P3D Data Display" & ver
            Exit Sub
        End If

    End Sub

    ''' <summary>
    ''' Disposes the simulator connection and sets the variable to Nothing. Nothing is the condition
    ''' openListener checks before it starts a new wait. With no connection the call does nothing.
    ''' </summary>
    Friend Sub closeConnection()

        If Not p3d_simconnect Is Nothing Then
            p3d_simconnect.Dispose()
            p3d_simconnect = Nothing
        Else
            Exit Sub
        End If

    End Sub

    ''' <summary>
    ''' Hides every page option group, shows grpBlank in their place, and makes dgData columns 1 to
    ''' 4 visible again. showNewPage calls this before it shows the one group for the chosen page. A
    ''' newly added group must also be hidden here, or it stays on screen across page changes.
    ''' </summary>
    Friend Sub closeOptions()

        frmMain.grpAircraft.Visible = False
        frmMain.grpFuel.Visible = False
        frmMain.grpRecip.Visible = False
        frmMain.grpRacing.Visible = False
        frmMain.grpProps.Visible = False
        frmMain.grpTurbine.Visible = False
        frmMain.grpTime.Visible = False
        frmMain.grpUndercarriage.Visible = False
        frmMain.grpAirEnv.Visible = False
        frmMain.grpGPS.Visible = False
        frmMain.grpAutopilot.Visible = False
        frmMain.grpHeli.Visible = False
        frmMain.grpCabin.Visible = False
        frmMain.grpAMD.Visible = False
        frmMain.grpCarrier.Visible = False
        frmMain.grpSurfaces.Visible = False
        frmMain.grpAvionics.Visible = False
        frmMain.grpLights.Visible = False
        frmMain.grpGlider.Visible = False
        frmMain.grpBlank.Visible = True
        frmMain.dgData.Columns("clData1").Visible = True
        frmMain.dgData.Columns("clData2").Visible = True
        frmMain.dgData.Columns("clData3").Visible = True
        frmMain.dgData.Columns("clData4").Visible = True

    End Sub

    ''' <summary>
    ''' Builds a fixed five-row layout in dgLatLonAlt. Column 0 holds the labels Name, Ident,
    ''' Latitude, Longitude and Altitude, column 1 is left for values, and both headers come from
    ''' the arguments. Each row is a clone of Rows(0), so a row 0 must still exist after Rows.Clear,
    ''' as the grid's new-row placeholder does when user adds are allowed. Without it the index
    ''' throws.
    ''' </summary>
    Friend Sub prepGrid2(ByVal header1 As String, ByVal header2 As String)

        Dim i As Integer

        frmMain.dgLatLonAlt.Rows.Clear()
        For i = 0 To 4
            Dim tr As DataGridViewRow = CType(frmMain.dgLatLonAlt.Rows(0).Clone, DataGridViewRow)
            If i = 0 Then
                tr.Cells(0).Value = "Name"
            End If
            If i = 1 Then
                tr.Cells(0).Value = "Ident"
            End If
            If i = 2 Then
                tr.Cells(0).Value = "Latitude"
            End If
            If i = 3 Then
                tr.Cells(0).Value = "Longitude"
            End If
            If i = 4 Then
                tr.Cells(0).Value = "Altitude"
            End If
            frmMain.dgLatLonAlt.Rows.Add(tr)
        Next i
        frmMain.dgLatLonAlt.Columns(0).HeaderText = header1
        frmMain.dgLatLonAlt.Columns(1).HeaderText = header2

    End Sub

    ''' <summary>
    ''' Returns dgData to an empty state for a new page. It shows columns 2 to 4 and sets columns 1
    ''' to 4 to 90 pixels. It resets the background of the first five cells in each row to
    ''' WhiteSmoke, removes all rows, blanks headers 0 to 4 and sets pageLoad to 0. Column 1's
    ''' visibility is left as it is; closeOptions turns it back on.
    ''' </summary>
    Friend Sub cleanGrid()

        Dim X As Integer = 0
        Dim Y As Integer = 0

        frmMain.dgData.Columns("clData2").Visible = True
        frmMain.dgData.Columns("clData3").Visible = True
        frmMain.dgData.Columns("clData4").Visible = True
        frmMain.dgData.Columns("clData1").Width = 90
        frmMain.dgData.Columns("clData2").Width = 90
        frmMain.dgData.Columns("clData3").Width = 90
        frmMain.dgData.Columns("clData4").Width = 90
        ' Colouring and clearing share one Try that swallows errors. A failure while colouring
        ' therefore also skips Rows.Clear, and the rows remain.
        Try
            If frmMain.dgData.Rows.Count > 0 Then
                For X = 0 To frmMain.dgData.Rows.Count - 1
                    For Y = 0 To 4
                        frmMain.dgData.Rows(X).Cells(Y).Style.BackColor = Color.WhiteSmoke
                    Next Y
                Next X
                frmMain.dgData.Rows.Clear()
                frmMain.dgData.RowCount = 0
            End If
        Catch ex As Exception
        End Try
        Y = 0
        For Y = 0 To 4
            frmMain.dgData.Columns(Y).HeaderText = ""
        Next Y
        pageLoad = 0

    End Sub

    ''' <summary>
    ''' Applies the cleanGrid reset to dgFacilities. It shows the source column and the five data
    ''' columns, sets the source column to 80 pixels and the data columns to 95, resets backgrounds,
    ''' removes rows and blanks headers 0 to 4. It ends with Refresh so the emptied grid repaints at
    ''' once. connectionControl calls it during the fuller shutdown reset.
    ''' </summary>
    Friend Sub cleanFacGrid()

        Dim X As Integer = 0
        Dim Y As Integer = 0

        frmMain.dgFacilities.Columns("clFacSource").Visible = True
        frmMain.dgFacilities.Columns("clFacData1").Visible = True
        frmMain.dgFacilities.Columns("clFacData2").Visible = True
        frmMain.dgFacilities.Columns("clFacData3").Visible = True
        frmMain.dgFacilities.Columns("clFacData4").Visible = True
        frmMain.dgFacilities.Columns("clFacData5").Visible = True
        frmMain.dgFacilities.Columns("clFacSource").Width = 80
        frmMain.dgFacilities.Columns("clFacData1").Width = 95
        frmMain.dgFacilities.Columns("clFacData2").Width = 95
        frmMain.dgFacilities.Columns("clFacData3").Width = 95
        frmMain.dgFacilities.Columns("clFacData4").Width = 95
        frmMain.dgFacilities.Columns("clFacData5").Width = 95
        Try
            If frmMain.dgFacilities.Rows.Count > 0 Then
                For X = 0 To frmMain.dgFacilities.Rows.Count - 1
                    For Y = 0 To 4
                        frmMain.dgFacilities.Rows(X).Cells(Y).Style.BackColor = Color.WhiteSmoke
                    Next Y
                Next X
                frmMain.dgFacilities.Rows.Clear()
                frmMain.dgFacilities.RowCount = 0
            End If
        Catch ex As Exception
        End Try
        Y = 0
        For Y = 0 To 4
            frmMain.dgFacilities.Columns(Y).HeaderText = ""
        Next Y
        frmMain.dgFacilities.Refresh()

    End Sub

    ''' <summary>
    ''' Keeps one facilities grid row per facility above the new row, when a list brings more or
    ''' fewer facilities than the rows built for the first one: rows are cloned from row 0, or
    ''' taken off the end.
    ''' </summary>
    Friend Sub sizeFacGrid(ByVal count As Integer)

        ' Grows the grid to count + 1 rows by cloning row 0. Example: count 3 with 2 rows adds two
        ' clones and ends at 4 rows. At least one row must exist to start with, since row 0 is the
        ' template.
        Do While frmMain.dgFacilities.Rows.Count <= count
            frmMain.dgFacilities.Rows.Add(CType(frmMain.dgFacilities.Rows(0).Clone, DataGridViewRow))
        Loop
        ' Shrinks the grid by removing the row at index count again and again. This keeps rows 0
        ' to count - 1, and the last row slides down into index count. Example: count 3 with 6
        ' rows removes index 3 twice, and the original last row ends at index 3.
        Do While frmMain.dgFacilities.Rows.Count > count + 1
            frmMain.dgFacilities.Rows.RemoveAt(count)
        Loop

    End Sub

    ''' <summary>
    ''' Empties dgLatLonAlt and blanks both headers, ignoring any error while clearing. The grid is
    ''' hidden either way.
    ''' </summary>
    Friend Sub cleanGrid2()

        Try
            frmMain.dgLatLonAlt.Rows.Clear()
            frmMain.dgLatLonAlt.RowCount = 0
            frmMain.dgLatLonAlt.Columns(0).HeaderText = ""
            frmMain.dgLatLonAlt.Columns(1).HeaderText = ""
        Catch ex As Exception
        End Try
        frmMain.dgLatLonAlt.Visible = False

    End Sub

    ''' <summary>
    ''' Switches the display to the page named in cboPage, and the order matters. Both grids are
    ''' cleared first, then saveData stores the current unit choices, then closeOptions hides all
    ''' groups, and only then is the group for the page shown. Each page sets a numeric code in
    ''' noPage that does not follow list order: Carrier Operations is 20 and Glider is 21. Text that
    ''' matches no case leaves noPage unchanged, while currentPage always takes the text.
    ''' </summary>
    Friend Sub showNewPage()

        cleanGrid()
        cleanGrid2()
        ' Saving at this point stores the unit choices made on the page being left before any of
        ' its controls are replaced.
        saveData()
        closeOptions()
        frmMain.dgData.Visible = True
        frmMain.pnlOptions.Visible = True
        If frmMain.cboPage.Text = "Structural Data" Then
            frmMain.grpAMD.Visible = True
            noPage = 0
        End If
        If frmMain.cboPage.Text = "Aircraft Status" Then
            frmMain.grpAircraft.Visible = True
            noPage = 1
        End If
        ' APU, Electrical and Sim State have no option group of their own and show grpBlank, which
        ' closeOptions has already made visible.
        If frmMain.cboPage.Text = "APU" Then
            frmMain.grpBlank.Visible = True
            noPage = 2
        End If
        If frmMain.cboPage.Text = "Autopilot" Then
            frmMain.grpAutopilot.Visible = True
            noPage = 3
        End If
        If frmMain.cboPage.Text = "Avionics" Then
            frmMain.grpAvionics.Visible = True
            noPage = 4
        End If
        If frmMain.cboPage.Text = "Cabin" Then
            frmMain.grpCabin.Visible = True
            noPage = 5
        End If
        If frmMain.cboPage.Text = "Control Surfaces" Then
            frmMain.grpSurfaces.Visible = True
            noPage = 6
        End If
        If frmMain.cboPage.Text = "Electrical" Then
            frmMain.grpBlank.Visible = True
            noPage = 7
        End If
        If frmMain.cboPage.Text = "Environment" Then
            frmMain.grpAirEnv.Visible = True
            noPage = 8
        End If
        If frmMain.cboPage.Text = "Fuel and Oil Systems" Then
            frmMain.grpFuel.Visible = True
            noPage = 9
        End If
        If frmMain.cboPage.Text = "GPS" Then
            frmMain.grpGPS.Visible = True
            noPage = 10
        End If
        If frmMain.cboPage.Text = "Helicopter" Then
            frmMain.grpHeli.Visible = True
            noPage = 11
        End If
        If frmMain.cboPage.Text = "Lights" Then
            frmMain.grpLights.Visible = True
            noPage = 12
        End If
        If frmMain.cboPage.Text = "Propellers" Then
            frmMain.grpProps.Visible = True
            noPage = 13
        End If
        If frmMain.cboPage.Text = "Reciprocating Engines" Then
            frmMain.grpRecip.Visible = True
            noPage = 14
        End If
        If frmMain.cboPage.Text = "Reciprocating Engines (Racing)" Then
            frmMain.grpRacing.Visible = True
            noPage = 15
        End If
        If frmMain.cboPage.Text = "Sim State" Then
            frmMain.grpBlank.Visible = True
            noPage = 16
        End If
        If frmMain.cboPage.Text = "Time" Then
            frmMain.grpTime.Visible = True
            noPage = 17
        End If
        If frmMain.cboPage.Text = "Turbine Engines" Then
            frmMain.grpTurbine.Visible = True
            noPage = 18
        End If
        If frmMain.cboPage.Text = "Undercarriage" Then
            frmMain.grpUndercarriage.Visible = True
            noPage = 19
        End If
        If frmMain.cboPage.Text = "Carrier Operations" Then
            frmMain.grpCarrier.Visible = True
            noPage = 20
        End If
        If frmMain.cboPage.Text = "Glider (Sailplane)" Then
            frmMain.grpGlider.Visible = True
            noPage = 21
        End If
        currentPage = frmMain.cboPage.Text
        frmMain.cboPage.Enabled = False
        frmMain.cboPage.Enabled = True

    End Sub

    ''' <summary>
    ''' Reads the saved window position and every unit choice from p3d_dd.ini and copies them into
    ''' the form's combo boxes. It also sets sConfigFile, which saveData writes to, so it must run
    ''' before the first saveData. Each read passes "none" as the default, and a control changes
    ''' only when a real value comes back, so missing keys keep the designer's values. Section and
    ''' key names pair up with those in saveData; renaming one side loses that setting.
    ''' </summary>
    Friend Sub loadData()

        Dim sString As String = Nothing
        Dim iniFile As New Ini

        ' The path is built from the current directory at the moment of this call and stored as
        ' text. A later ChDir, such as the one in runUpdate, does not move it.
        sConfigFile = My.Computer.FileSystem.CurrentDirectory & "\p3d_dd.ini"
        ' main form position on screen
        sSectionName = "Main"
        sKeyName = "Left"
        sString = iniFile.ReadIniString(sSectionName, sKeyName, "none", sConfigFile)
        ' A missing Main/Left key is treated as having no saved settings at all. The load stops
        ' here, so no later section is read even if it exists.
        If sString = "none" Then Exit Sub
        frmMain.Left = Val(sString)
        sKeyName = "Top"
        sString = iniFile.ReadIniString(sSectionName, sKeyName, "none", sConfigFile)
        ' Top is not checked for "none". If it is missing, Val returns 0 and the form moves to the
        ' top edge of the screen.
        frmMain.Top = Val(sString)
        ' lights form
        sSectionName = "Lights"
        sKeyName = "Angles"
        sString = iniFile.ReadIniString(sSectionName, sKeyName, "none", sConfigFile)
        If sString <> "none" Then
            frmMain.cboLightsAngles.Text = sString
        End If
        ' glider form
        sSectionName = "Glider"
        sKeyName = "Speed"
        sString = iniFile.ReadIniString(sSectionName, sKeyName, "none", sConfigFile)
        If sString <> "none" Then
            frmMain.cboGliderSpeed.Text = sString
        End If
        sKeyName = "Angles"
        sString = iniFile.ReadIniString(sSectionName, sKeyName, "none", sConfigFile)
        If sString <> "none" Then
            frmMain.cboGliderAngle.Text = sString
        End If
        ' avionics form
        sSectionName = "Avionics"
        sKeyName = "Speed"
        sString = iniFile.ReadIniString(sSectionName, sKeyName, "none", sConfigFile)
        If sString <> "none" Then
            frmMain.cboAvionicsASI.Text = sString
        End If
        sKeyName = "Distance"
        sString = iniFile.ReadIniString(sSectionName, sKeyName, "none", sConfigFile)
        If sString <> "none" Then
            frmMain.cboAvionicsDist.Text = sString
        End If
        sKeyName = "LatLon"
        sString = iniFile.ReadIniString(sSectionName, sKeyName, "none", sConfigFile)
        If sString <> "none" Then
            frmMain.cboAvionicsLatLon.Text = sString
        End If
        sKeyName = "Altitude"
        sString = iniFile.ReadIniString(sSectionName, sKeyName, "none", sConfigFile)
        If sString <> "none" Then
            frmMain.cboAvionicsAlt.Text = sString
        End If
        ' aircraft status form
        sSectionName = "Aircraft"
        sKeyName = "SpeedValue"
        sString = iniFile.ReadIniString(sSectionName, sKeyName, "none", sConfigFile)
        If sString <> "none" Then
            frmMain.cboSpeedValue.Text = sString
        End If
        sKeyName = "Barometric"
        sString = iniFile.ReadIniString(sSectionName, sKeyName, "none", sConfigFile)
        If sString <> "none" Then
            frmMain.cboBaro.Text = sString
        End If
        sKeyName = "Altitude"
        sString = iniFile.ReadIniString(sSectionName, sKeyName, "none", sConfigFile)
        If sString <> "none" Then
            frmMain.cboAltitude.Text = sString
        End If
        sKeyName = "Latlon"
        sString = iniFile.ReadIniString(sSectionName, sKeyName, "none", sConfigFile)
        If sString <> "none" Then
            frmMain.cboStatusLatLon.Text = sString
        End If
        ' fuel form
        sSectionName = "FuelQty"
        sKeyName = "Measurement"
        sString = iniFile.ReadIniString(sSectionName, sKeyName, "none", sConfigFile)
        If sString <> "none" Then
            frmMain.cboFuelQty.Text = sString
        End If
        sKeyName = "Weight"
        sString = iniFile.ReadIniString(sSectionName, sKeyName, "none", sConfigFile)
        If sString <> "none" Then
            frmMain.cboFuelWeight.Text = sString
        End If
        sKeyName = "Pressure"
        sString = iniFile.ReadIniString(sSectionName, sKeyName, "none", sConfigFile)
        If sString <> "none" Then
            frmMain.cboFuelPress.Text = sString
        End If
        sKeyName = "Temperature"
        sString = iniFile.ReadIniString(sSectionName, sKeyName, "none", sConfigFile)
        If sString <> "none" Then
            frmMain.cboOIlTemp.Text = sString
        End If
        ' recip form
        sSectionName = "Recip"
        sKeyName = "Air Pressure"
        sString = iniFile.ReadIniString(sSectionName, sKeyName, "none", sConfigFile)
        If sString <> "none" Then
            frmMain.cboRecipAirpressure.Text = sString
        End If
        sKeyName = "Oil Pressure"
        sString = iniFile.ReadIniString(sSectionName, sKeyName, "none", sConfigFile)
        If sString <> "none" Then
            frmMain.cboRecipPressure.Text = sString
        End If
        sKeyName = "Temperature"
        sString = iniFile.ReadIniString(sSectionName, sKeyName, "none", sConfigFile)
        If sString <> "none" Then
            frmMain.cboRecipTemp.Text = sString
        End If
        ' racing form
        sSectionName = "Racing"
        sKeyName = "Liquid"
        sString = iniFile.ReadIniString(sSectionName, sKeyName, "none", sConfigFile)
        If sString <> "none" Then
            frmMain.cboRacingFuel.Text = sString
        End If
        ' props form
        sSectionName = "Props"
        sKeyName = "Angles"
        sString = iniFile.ReadIniString(sSectionName, sKeyName, "none", sConfigFile)
        If sString <> "none" Then
            frmMain.cboPropAngles.Text = sString
        End If
        sKeyName = "Thrust"
        sString = iniFile.ReadIniString(sSectionName, sKeyName, "none", sConfigFile)
        If sString <> "none" Then
            frmMain.cboPropThrust.Text = sString
        End If
        ' turbine form
        sSectionName = "Turbine"
        sKeyName = "Pressure"
        sString = iniFile.ReadIniString(sSectionName, sKeyName, "none", sConfigFile)
        If sString <> "none" Then
            frmMain.cboTurbPressure.Text = sString
        End If
        sKeyName = "Temperature"
        sString = iniFile.ReadIniString(sSectionName, sKeyName, "none", sConfigFile)
        If sString <> "none" Then
            frmMain.cboTurbTemp.Text = sString
        End If
        sKeyName = "Quantity"
        sString = iniFile.ReadIniString(sSectionName, sKeyName, "none", sConfigFile)
        If sString <> "none" Then
            frmMain.cboTurbQty.Text = sString
        End If
        sKeyName = "Thrust"
        sString = iniFile.ReadIniString(sSectionName, sKeyName, "none", sConfigFile)
        If sString <> "none" Then
            frmMain.cboTurbThrust.Text = sString
        End If
        ' gear
        sSectionName = "Gear"
        sKeyName = "Hydraulics"
        sString = iniFile.ReadIniString(sSectionName, sKeyName, "none", sConfigFile)
        If sString <> "none" Then
            frmMain.cboUCPressure.Text = sString
        End If
        ' airenv form
        sSectionName = "AirEnv"
        sKeyName = "Temperature"
        sString = iniFile.ReadIniString(sSectionName, sKeyName, "none", sConfigFile)
        If sString <> "none" Then
            frmMain.cboAirEnvTemp.Text = sString
        End If
        sKeyName = "Pressure"
        sString = iniFile.ReadIniString(sSectionName, sKeyName, "none", sConfigFile)
        If sString <> "none" Then
            frmMain.cboAirEnvPressure.Text = sString
        End If
        sKeyName = "Windspeed"
        sString = iniFile.ReadIniString(sSectionName, sKeyName, "none", sConfigFile)
        If sString <> "none" Then
            frmMain.cboAirEnvWindspeed.Text = sString
        End If
        sKeyName = "Altitude"
        sString = iniFile.ReadIniString(sSectionName, sKeyName, "none", sConfigFile)
        If sString <> "none" Then
            frmMain.cboEnvAlt.Text = sString
        End If
        ' gps form
        sSectionName = "GPS"
        sKeyName = "Speed"
        sString = iniFile.ReadIniString(sSectionName, sKeyName, "none", sConfigFile)
        If sString <> "none" Then
            frmMain.cboGPSspeed.Text = sString
        End If
        sKeyName = "Altitude"
        sString = iniFile.ReadIniString(sSectionName, sKeyName, "none", sConfigFile)
        If sString <> "none" Then
            frmMain.cboGPSalt.Text = sString
        End If
        sKeyName = "Vertical speed"
        sString = iniFile.ReadIniString(sSectionName, sKeyName, "none", sConfigFile)
        If sString <> "none" Then
            frmMain.cboGPSvs.Text = sString
        End If
        sKeyName = "Distance"
        sString = iniFile.ReadIniString(sSectionName, sKeyName, "none", sConfigFile)
        If sString <> "none" Then
            frmMain.cboGPSdistance.Text = sString
        End If
        sKeyName = "Latlon"
        sString = iniFile.ReadIniString(sSectionName, sKeyName, "none", sConfigFile)
        If sString <> "none" Then
            frmMain.cboGPSLatLon.Text = sString
        End If
        ' autopilot form
        sSectionName = "Autopilot"
        sKeyName = "Altitude"
        sString = iniFile.ReadIniString(sSectionName, sKeyName, "none", sConfigFile)
        If sString <> "none" Then
            frmMain.cboAPaltitude.Text = sString
        End If
        sKeyName = "Speed"
        sString = iniFile.ReadIniString(sSectionName, sKeyName, "none", sConfigFile)
        If sString <> "none" Then
            frmMain.cboAPspeed.Text = sString
        End If
        sKeyName = "Vertical speed"
        sString = iniFile.ReadIniString(sSectionName, sKeyName, "none", sConfigFile)
        If sString <> "none" Then
            frmMain.cboAPvs.Text = sString
        End If
        ' heli form
        sSectionName = "Helicopter"
        sKeyName = "Pressure"
        sString = iniFile.ReadIniString(sSectionName, sKeyName, "none", sConfigFile)
        If sString <> "none" Then
            frmMain.cboHeliPressure.Text = sString
        End If
        sKeyName = "Temperature"
        sString = iniFile.ReadIniString(sSectionName, sKeyName, "none", sConfigFile)
        If sString <> "none" Then
            frmMain.cboHeliTemp.Text = sString
        End If
        sKeyName = "Angles"
        sString = iniFile.ReadIniString(sSectionName, sKeyName, "none", sConfigFile)
        If sString <> "none" Then
            frmMain.cboHeliangles.Text = sString
        End If
        ' cabin form
        sSectionName = "Cabin"
        sKeyName = "Altitude"
        sString = iniFile.ReadIniString(sSectionName, sKeyName, "none", sConfigFile)
        If sString <> "none" Then
            frmMain.cboCabinAltitude.Text = sString
        End If
        sKeyName = "Diff"
        sString = iniFile.ReadIniString(sSectionName, sKeyName, "none", sConfigFile)
        If sString <> "none" Then
            frmMain.cboCabinDiff.Text = sString
        End If
        sKeyName = "RoC"
        sString = iniFile.ReadIniString(sSectionName, sKeyName, "none", sConfigFile)
        If sString <> "none" Then
            frmMain.cboCabinRate.Text = sString
        End If
        ' nsd form
        sSectionName = "AMD"
        sKeyName = "Area"
        sString = iniFile.ReadIniString(sSectionName, sKeyName, "none", sConfigFile)
        If sString <> "none" Then
            frmMain.cboAMArea.Text = sString
        End If
        sKeyName = "Speed"
        sString = iniFile.ReadIniString(sSectionName, sKeyName, "none", sConfigFile)
        If sString <> "none" Then
            frmMain.cboAMSpeed.Text = sString
        End If
        sKeyName = "Weight"
        sString = iniFile.ReadIniString(sSectionName, sKeyName, "none", sConfigFile)
        If sString <> "none" Then
            frmMain.cboAMWeight.Text = sString
        End If
        sKeyName = "Descent"
        sString = iniFile.ReadIniString(sSectionName, sKeyName, "none", sConfigFile)
        If sString <> "none" Then
            frmMain.cboAMRateValue.Text = sString
        End If
        ' carrier form
        sSectionName = "Carrier"
        sKeyName = "Speed"
        sString = iniFile.ReadIniString(sSectionName, sKeyName, "none", sConfigFile)
        If sString <> "none" Then
            frmMain.cboCarrierRelSpeed.Text = sString
        End If
        ' time form
        sSectionName = "Time"
        sKeyName = "Epoch"
        sString = iniFile.ReadIniString(sSectionName, sKeyName, "none", sConfigFile)
        If sString <> "none" Then
            frmMain.cboEpochTime.Text = sString
        End If
        ' control surfaces form
        sSectionName = "ControlSurfaces"
        sKeyName = "Angles"
        sString = iniFile.ReadIniString(sSectionName, sKeyName, "none", sConfigFile)
        If sString <> "none" Then
            frmMain.cboAngles.Text = sString
        End If
        ' topmost
        sSectionName = "Topmost"
        sKeyName = "Position"
        ' Topmost defaults to "false", and only the exact text True turns the option on. Any other
        ' stored value leaves the checkbox and TopMost as they were.
        sString = iniFile.ReadIniString(sSectionName, sKeyName, "false", sConfigFile)
        If sString = "True" Then
            frmMain.chkTopmost.Checked = True
            frmMain.TopMost = True
        End If
        ' facilities
        sSectionName = "Facilities"
        sKeyName = "LatLon"
        sString = iniFile.ReadIniString(sSectionName, sKeyName, "none", sConfigFile)
        If sString <> "none" Then
            frmMain.cboFacLatLon.Text = sString
        End If
        sKeyName = "Altitude"
        sString = iniFile.ReadIniString(sSectionName, sKeyName, "none", sConfigFile)
        If sString <> "none" Then
            frmMain.cboFacAlt.Text = sString
        End If
        sKeyName = "Details"
        sString = iniFile.ReadIniString(sSectionName, sKeyName, "none", sConfigFile)
        If sString <> "none" Then
            frmMain.cboFacAirDetail.Text = sString
        End If
        ' traffic
        sSectionName = "Traffic"
        sKeyName = "LatLon"
        sString = iniFile.ReadIniString(sSectionName, sKeyName, "none", sConfigFile)
        If sString <> "none" Then
            frmMain.cboTrfLatLon.Text = sString
            ' The traffic combos are also recoloured to white with blue text when a saved value is
            ' found. The other sections set only the text.
            frmMain.cboTrfLatLon.BackColor = Color.White
            frmMain.cboTrfLatLon.ForeColor = Color.MediumBlue
        End If
        sKeyName = "Altitude"
        sString = iniFile.ReadIniString(sSectionName, sKeyName, "none", sConfigFile)
        If sString <> "none" Then
            frmMain.cboTrfAlt.Text = sString
            frmMain.cboTrfAlt.BackColor = Color.White
            frmMain.cboTrfAlt.ForeColor = Color.MediumBlue
        End If
        sKeyName = "Radius"
        sString = iniFile.ReadIniString(sSectionName, sKeyName, "none", sConfigFile)
        If sString <> "none" Then
            frmMain.cboTfrRadius.Text = sString
            frmMain.cboTfrRadius.BackColor = Color.White
            frmMain.cboTfrRadius.ForeColor = Color.MediumBlue
        End If
        sKeyName = "Speed"
        sString = iniFile.ReadIniString(sSectionName, sKeyName, "none", sConfigFile)
        If sString <> "none" Then
            frmMain.cboTfrSpeed.Text = sString
            frmMain.cboTfrSpeed.BackColor = Color.White
            frmMain.cboTfrSpeed.ForeColor = Color.MediumBlue
        End If

    End Sub

    ''' <summary>
    ''' Writes the window position and each unit combo's current text to sConfigFile, under the same
    ''' sections and keys that loadData reads. Every key is written on each call, apart from the
    ''' facilities Details key. It relies on loadData having set sConfigFile, and on sSectionName
    ''' and sKeyName being set just before each write.
    ''' </summary>
    Friend Sub saveData()

        Dim iniFile As New Ini

        sSectionName = "Main"
        sKeyName = "Left"
        ' Left and Top are passed as numbers and chkTopmost.Checked as a Boolean, not as text.
        ' loadData reads the position back with Val and tests Topmost against the text True.
        iniFile.WriteIniString(sSectionName, sKeyName, frmMain.Left, sConfigFile)
        sKeyName = "Top"
        iniFile.WriteIniString(sSectionName, sKeyName, frmMain.Top, sConfigFile)
        ' lights form
        sSectionName = "Lights"
        sKeyName = "Angles"
        iniFile.WriteIniString(sSectionName, sKeyName, frmMain.cboLightsAngles.Text, sConfigFile)
        ' glider form
        sSectionName = "Glider"
        sKeyName = "Speed"
        iniFile.WriteIniString(sSectionName, sKeyName, frmMain.cboGliderSpeed.Text, sConfigFile)
        sKeyName = "Angles"
        iniFile.WriteIniString(sSectionName, sKeyName, frmMain.cboGliderAngle.Text, sConfigFile)
        ' avionics form
        sSectionName = "Avionics"
        sKeyName = "Speed"
        iniFile.WriteIniString(sSectionName, sKeyName, frmMain.cboAvionicsASI.Text, sConfigFile)
        sKeyName = "Distance"
        iniFile.WriteIniString(sSectionName, sKeyName, frmMain.cboAvionicsDist.Text, sConfigFile)
        sKeyName = "LatLon"
        iniFile.WriteIniString(sSectionName, sKeyName, frmMain.cboAvionicsLatLon.Text, sConfigFile)
        sKeyName = "Altitude"
        iniFile.WriteIniString(sSectionName, sKeyName, frmMain.cboAvionicsAlt.Text, sConfigFile)
        ' aircraft status form
        sSectionName = "Aircraft"
        sKeyName = "SpeedValue"
        iniFile.WriteIniString(sSectionName, sKeyName, frmMain.cboSpeedValue.Text, sConfigFile)
        sKeyName = "Altitude"
        iniFile.WriteIniString(sSectionName, sKeyName, frmMain.cboAltitude.Text, sConfigFile)
        sKeyName = "Barometric"
        iniFile.WriteIniString(sSectionName, sKeyName, frmMain.cboBaro.Text, sConfigFile)
        sKeyName = "Latlon"
        iniFile.WriteIniString(sSectionName, sKeyName, frmMain.cboStatusLatLon.Text, sConfigFile)
        ' fuel form
        sSectionName = "FuelQty"
        sKeyName = "Measurement"
        iniFile.WriteIniString(sSectionName, sKeyName, frmMain.cboFuelQty.Text, sConfigFile)
        sKeyName = "Weight"
        iniFile.WriteIniString(sSectionName, sKeyName, frmMain.cboFuelWeight.Text, sConfigFile)
        sKeyName = "Pressure"
        iniFile.WriteIniString(sSectionName, sKeyName, frmMain.cboFuelPress.Text, sConfigFile)
        sKeyName = "Temperature"
        iniFile.WriteIniString(sSectionName, sKeyName, frmMain.cboOIlTemp.Text, sConfigFile)
        ' recip form
        sSectionName = "Recip"
        sKeyName = "Air Pressure"
        iniFile.WriteIniString(sSectionName, sKeyName, frmMain.cboRecipAirpressure.Text, sConfigFile)
        sKeyName = "Oil Pressure"
        iniFile.WriteIniString(sSectionName, sKeyName, frmMain.cboRecipPressure.Text, sConfigFile)
        sKeyName = "Temperature"
        iniFile.WriteIniString(sSectionName, sKeyName, frmMain.cboRecipTemp.Text, sConfigFile)
        ' racing form
        sSectionName = "Racing"
        sKeyName = "Liquid"
        iniFile.WriteIniString(sSectionName, sKeyName, frmMain.cboRacingFuel.Text, sConfigFile)
        ' props form
        sSectionName = "Props"
        sKeyName = "Angles"
        iniFile.WriteIniString(sSectionName, sKeyName, frmMain.cboPropAngles.Text, sConfigFile)
        sKeyName = "Thrust"
        iniFile.WriteIniString(sSectionName, sKeyName, frmMain.cboPropThrust.Text, sConfigFile)
        ' turbine form
        sSectionName = "Turbine"
        sKeyName = "Pressure"
        iniFile.WriteIniString(sSectionName, sKeyName, frmMain.cboTurbPressure.Text, sConfigFile)
        sKeyName = "Temperature"
        iniFile.WriteIniString(sSectionName, sKeyName, frmMain.cboTurbTemp.Text, sConfigFile)
        sKeyName = "Quantity"
        iniFile.WriteIniString(sSectionName, sKeyName, frmMain.cboTurbQty.Text, sConfigFile)
        sKeyName = "Thrust"
        iniFile.WriteIniString(sSectionName, sKeyName, frmMain.cboTurbThrust.Text, sConfigFile)
        'gear
        sSectionName = "Gear"
        sKeyName = "Hydraulics"
        iniFile.WriteIniString(sSectionName, sKeyName, frmMain.cboUCPressure.Text, sConfigFile)
        ' airenv form
        sSectionName = "AirEnv"
        sKeyName = "Temperature"
        iniFile.WriteIniString(sSectionName, sKeyName, frmMain.cboAirEnvTemp.Text, sConfigFile)
        sKeyName = "Pressure"
        iniFile.WriteIniString(sSectionName, sKeyName, frmMain.cboAirEnvPressure.Text, sConfigFile)
        sKeyName = "Windspeed"
        iniFile.WriteIniString(sSectionName, sKeyName, frmMain.cboAirEnvWindspeed.Text, sConfigFile)
        sKeyName = "Altitude"
        iniFile.WriteIniString(sSectionName, sKeyName, frmMain.cboEnvAlt.Text, sConfigFile)
        ' gps form
        sSectionName = "GPS"
        sKeyName = "Speed"
        iniFile.WriteIniString(sSectionName, sKeyName, frmMain.cboGPSspeed.Text, sConfigFile)
        sKeyName = "Altitude"
        iniFile.WriteIniString(sSectionName, sKeyName, frmMain.cboGPSalt.Text, sConfigFile)
        sKeyName = "Vertical speed"
        iniFile.WriteIniString(sSectionName, sKeyName, frmMain.cboGPSvs.Text, sConfigFile)
        sKeyName = "Distance"
        iniFile.WriteIniString(sSectionName, sKeyName, frmMain.cboGPSdistance.Text, sConfigFile)
        sKeyName = "Latlon"
        iniFile.WriteIniString(sSectionName, sKeyName, frmMain.cboGPSLatLon.Text, sConfigFile)
        ' autopilot form
        sSectionName = "Autopilot"
        sKeyName = "Altitude"
        iniFile.WriteIniString(sSectionName, sKeyName, frmMain.cboAPaltitude.Text, sConfigFile)
        sKeyName = "Speed"
        iniFile.WriteIniString(sSectionName, sKeyName, frmMain.cboAPspeed.Text, sConfigFile)
        sKeyName = "Vertical speed"
        iniFile.WriteIniString(sSectionName, sKeyName, frmMain.cboAPvs.Text, sConfigFile)
        ' heli form
        sSectionName = "Helicopter"
        sKeyName = "Pressure"
        iniFile.WriteIniString(sSectionName, sKeyName, frmMain.cboHeliPressure.Text, sConfigFile)
        sKeyName = "Temperature"
        iniFile.WriteIniString(sSectionName, sKeyName, frmMain.cboHeliTemp.Text, sConfigFile)
        sKeyName = "Angles"
        iniFile.WriteIniString(sSectionName, sKeyName, frmMain.cboHeliangles.Text, sConfigFile)
        ' cabin form
        sSectionName = "Cabin"
        sKeyName = "Altitude"
        iniFile.WriteIniString(sSectionName, sKeyName, frmMain.cboCabinAltitude.Text, sConfigFile)
        sKeyName = "Diff"
        iniFile.WriteIniString(sSectionName, sKeyName, frmMain.cboCabinDiff.Text, sConfigFile)
        sKeyName = "RoC"
        iniFile.WriteIniString(sSectionName, sKeyName, frmMain.cboCabinRate.Text, sConfigFile)
        ' nsd form
        sSectionName = "AMD"
        sKeyName = "Area"
        iniFile.WriteIniString(sSectionName, sKeyName, frmMain.cboAMArea.Text, sConfigFile)
        sKeyName = "Speed"
        iniFile.WriteIniString(sSectionName, sKeyName, frmMain.cboAMSpeed.Text, sConfigFile)
        sKeyName = "Weight"
        iniFile.WriteIniString(sSectionName, sKeyName, frmMain.cboAMWeight.Text, sConfigFile)
        sKeyName = "Descent"
        iniFile.WriteIniString(sSectionName, sKeyName, frmMain.cboAMRateValue.Text, sConfigFile)
        ' carrier form
        sSectionName = "Carrier"
        sKeyName = "Speed"
        iniFile.WriteIniString(sSectionName, sKeyName, frmMain.cboCarrierRelSpeed.Text, sConfigFile)
        ' time form
        sSectionName = "Time"
        sKeyName = "Epoch"
        iniFile.WriteIniString(sSectionName, sKeyName, frmMain.cboEpochTime.Text, sConfigFile)
        ' control surfaces form
        sSectionName = "ControlSurfaces"
        sKeyName = "Angles"
        iniFile.WriteIniString(sSectionName, sKeyName, frmMain.cboAngles.Text, sConfigFile)
        ' topmost
        sSectionName = "Topmost"
        sKeyName = "Position"
        iniFile.WriteIniString(sSectionName, sKeyName, frmMain.chkTopmost.Checked, sConfigFile)
        ' facilities
        sSectionName = "Facilities"
        sKeyName = "LatLon"
        iniFile.WriteIniString(sSectionName, sKeyName, frmMain.cboFacLatLon.Text, sConfigFile)
        sKeyName = "Altitude"
        iniFile.WriteIniString(sSectionName, sKeyName, frmMain.cboFacAlt.Text, sConfigFile)
        ' Details is saved only while its combo is visible. A hidden combo keeps the previously
        ' stored value rather than storing its current text.
        If frmMain.cboFacAirDetail.Visible = True Then
            sKeyName = "Details"
            iniFile.WriteIniString(sSectionName, sKeyName, frmMain.cboFacAirDetail.Text, sConfigFile)
        End If
        ' traffic
        sSectionName = "Traffic"
        sKeyName = "LatLon"
        iniFile.WriteIniString(sSectionName, sKeyName, frmMain.cboTrfLatLon.Text, sConfigFile)
        sKeyName = "Altitude"
        iniFile.WriteIniString(sSectionName, sKeyName, frmMain.cboTrfAlt.Text, sConfigFile)
        sKeyName = "Radius"
        iniFile.WriteIniString(sSectionName, sKeyName, frmMain.cboTfrRadius.Text, sConfigFile)
        sKeyName = "Speed"
        iniFile.WriteIniString(sSectionName, sKeyName, frmMain.cboTfrSpeed.Text, sConfigFile)

    End Sub

    ''' <summary>
    ''' Places childForm so its centre matches parentForm's centre on screen. Example: a parent at
    ''' Left 100 with Width 800 and a child of Width 300 gives 100 + 400 - 150 = 350. The halves are
    ''' Double results assigned to Integer properties, so odd sizes are rounded. The return value is
    ''' always 0; moving the form is the only effect.
    ''' </summary>
    Friend Function centreForm(ByVal childForm As Form, ByVal parentForm As Form)

        childForm.Left = parentForm.Left + ((parentForm.Width / 2) - (childForm.Width / 2))
        childForm.Top = parentForm.Top + ((parentForm.Height / 2) - (childForm.Height / 2))

        Return 0

    End Function

    ''' <summary>
    ''' Maps a tank selector number from 0 to 20 to its name by exact comparison. Every If is
    ''' evaluated, but at most one can match. Fractions and numbers outside 0 to 20 return Nothing.
    ''' This numbering is separate from convertTankMask's bit positions: "center" is 6 here but the
    ''' lowest bit there.
    ''' </summary>
    Friend Function tankName(ByVal tankNo As Double) As String

        Dim tank As String = Nothing

        If tankNo = 0 Then
            tank = "off"
        End If

        If tankNo = 1 Then
            tank = "all"
        End If

        If tankNo = 2 Then
            tank = "left"
        End If

        If tankNo = 3 Then
            tank = "right"
        End If

        If tankNo = 4 Then
            tank = "left auxiliary"
        End If

        If tankNo = 5 Then
            tank = "right auxiliary"
        End If

        If tankNo = 6 Then
            tank = "center"
        End If

        If tankNo = 7 Then
            tank = "center 2"
        End If

        If tankNo = 8 Then
            tank = "center 3"
        End If

        If tankNo = 9 Then
            tank = "external 1"
        End If

        If tankNo = 10 Then
            tank = "external 2"
        End If

        If tankNo = 11 Then
            tank = "right tip"
        End If

        If tankNo = 12 Then
            tank = "left tip"
        End If

        If tankNo = 13 Then
            tank = "crossfeed"
        End If

        If tankNo = 14 Then
            tank = "crossfeed L->R"
        End If

        If tankNo = 15 Then
            tank = "crossfeed R->L"
        End If

        If tankNo = 16 Then
            tank = "both"
        End If

        If tankNo = 17 Then
            tank = "external"
        End If

        If tankNo = 18 Then
            tank = "isolate"
        End If

        If tankNo = 19 Then
            tank = "left main"
        End If

        If tankNo = 20 Then
            tank = "right main"
        End If
        Return tank

    End Function

    ''' <summary>
    ''' Maps a surface number from 0 to 24 to a name in the same way as tankName. Any other value,
    ''' including a fraction, returns Nothing.
    ''' </summary>
    Friend Function runwaySurface(ByVal data As Double) As String

        Dim surface As String = Nothing

        If data = 0 Then
            surface = "concrete"
        End If

        If data = 1 Then
            surface = "grass"
        End If

        If data = 2 Then
            surface = "water"
        End If

        If data = 3 Then
            surface = "bumpy grass"
        End If

        If data = 4 Then
            surface = "asphalt"
        End If

        If data = 5 Then
            surface = "short grass"
        End If

        If data = 6 Then
            surface = "long grass"
        End If

        If data = 7 Then
            surface = "hard turf"
        End If

        If data = 8 Then
            surface = "snow"
        End If

        If data = 9 Then
            surface = "ice"
        End If

        If data = 10 Then
            surface = "urban"
        End If

        If data = 11 Then
            surface = "forest"
        End If

        If data = 12 Then
            surface = "dirt"
        End If

        If data = 13 Then
            surface = "coral"
        End If

        If data = 14 Then
            surface = "gravel"
        End If

        If data = 15 Then
            surface = "oil treated"
        End If

        If data = 16 Then
            surface = "steel mats"
        End If

        If data = 17 Then
            surface = "bituminus"
        End If

        If data = 18 Then
            surface = "brick"
        End If

        If data = 19 Then
            surface = "macadam"
        End If

        If data = 20 Then
            surface = "planks"
        End If

        If data = 21 Then
            surface = "sand"
        End If

        If data = 22 Then
            surface = "shale"
        End If

        If data = 23 Then
            surface = "tarmac"
        End If

        If data = 24 Then
            surface = "wright flyer track"
        End If
        Return surface

    End Function

    ''' <summary>
    ''' Names only conditions 0 to 3. Anything else returns Nothing.
    ''' </summary>
    Friend Function runwaySurfaceCondition(ByVal data As Double) As String

        Dim surface As String = Nothing

        If data = 0 Then
            surface = "normal"
        End If

        If data = 1 Then
            surface = "wet"
        End If

        If data = 2 Then
            surface = "icy"
        End If

        If data = 3 Then
            surface = "snow"
        End If
        Return surface

    End Function

    ''' <summary>
    ''' Recognises only 2, 4 and 8. Values such as 0, 1 or a sum like 6 return Nothing rather than a
    ''' combined name.
    ''' </summary>
    Friend Function precip_type(ByVal data As Double) As String

        Dim type As String = Nothing

        If data = 2 Then
            type = "none"
        End If

        If data = 4 Then
            type = "rain"
        End If

        If data = 8 Then
            type = "snow"
        End If

        Return type

    End Function

    ''' <summary>
    ''' Names rates 0 to 4 in rising order. Any other value returns Nothing.
    ''' </summary>
    Friend Function precip_rate(ByVal data As Double) As String

        Dim rate As String = Nothing

        If data = 0 Then
            rate = "very low"
        End If

        If data = 1 Then
            rate = "low"
        End If

        If data = 2 Then
            rate = "moderate"
        End If

        If data = 3 Then
            rate = "high"
        End If

        If data = 4 Then
            rate = "very high"
        End If

        Return rate

    End Function

    ''' <summary>
    ''' Turns a squawk held as four 4-bit digits into the same digits as a plain decimal number,
    ''' taking one digit at a time. The count of 4096s becomes thousands, 256s hundreds, 16s tens,
    ''' and the remainder units. Example: 30464 is 7 x 4096 + 7 x 256 + 0 + 0 and gives 7700. Each
    ''' loop tests greater-than against the step minus one, so a value exactly on a step is counted
    ''' too.
    ''' </summary>
    Public Function transponderCode(ByVal bco As Double) As Double

        Dim num_base As Integer = 0
        Dim num_base2 As Integer = 0
        Dim adj_num As Double = 0

        adj_num = bco

        Do While adj_num > 4095
            num_base += 1
            adj_num -= 4096
        Loop
        ' num_base is reused for each digit, and num_base2 keeps the running total. In the 30464
        ' example, 7 thousands make 7000 here, and 7 hundreds bring it to 7700 below.
        num_base = num_base * 1000
        num_base2 = num_base

        num_base = 0
        Do While adj_num > 255
            num_base = num_base + 1
            adj_num = adj_num - 256
        Loop
        num_base = num_base * 100
        num_base2 = num_base2 + num_base

        num_base = 0
        Do While adj_num > 15
            num_base = num_base + 1
            adj_num = adj_num - 16
        Loop
        num_base = num_base * 10
        num_base2 = num_base2 + num_base

        ' The remainder is added as the units digit. Because num_base2 is an Integer, the Double
        ' sum is rounded when it is stored.
        num_base2 = num_base2 + adj_num
        Return num_base2

    End Function

    ''' <summary>
    ''' Turns a COM frequency held as hex digits into text. The threshold ladder gives the whole
    ''' part, from 118 at 6144 up to 136 at 13824, and leaves the fraction digits as a remainder.
    ''' The second ladder converts remainders whose low hex digit is 0, 2, 5 or 7 to decimal.
    ''' Example: 13904 passes 13823, giving 136 and remainder 80, which becomes 50, so the result is
    ''' " 136.50". Inputs of 6143 or less match no threshold and give " 0.00".
    ''' </summary>
    Public Function commCode(ByVal bcd As Double) As String

        Dim adj_num As Double = 0
        Dim num_base As Double = 0
        Dim num_base2 As Double = 0

        adj_num = bcd
        ' The thresholds are tested from the highest down, and the first one below the value
        ' sets both num_base and num_base2.
        If adj_num > 13823 Then
            num_base = 136
            num_base2 = adj_num - 13824
        ElseIf adj_num > 13567 Then
            num_base = 135
            num_base2 = adj_num - 13568
        ElseIf adj_num > 13311 Then
            num_base = 134
            num_base2 = adj_num - 13312
        ElseIf adj_num > 13055 Then
            num_base = 133
            num_base2 = adj_num - 13056
        ElseIf adj_num > 12799 Then
            num_base = 132
            num_base2 = adj_num - 12800
        ElseIf adj_num > 12543 Then
            num_base = 131
            num_base2 = adj_num - 12544
        ElseIf adj_num > 12287 Then
            num_base = 130
            num_base2 = adj_num - 12288
        ElseIf adj_num > 10495 Then
            num_base = 129
            num_base2 = adj_num - 10496
        ElseIf adj_num > 10239 Then
            num_base = 128
            num_base2 = adj_num - 10240
        ElseIf adj_num > 9983 Then
            num_base = 127
            num_base2 = adj_num - 9984
        ElseIf adj_num > 9727 Then
            num_base = 126
            num_base2 = adj_num - 9728
        ElseIf adj_num > 9471 Then
            num_base = 125
            num_base2 = adj_num - 9472
        ElseIf adj_num > 9215 Then
            num_base = 124
            num_base2 = adj_num - 9216
        ElseIf adj_num > 8959 Then
            num_base = 123
            num_base2 = adj_num - 8960
        ElseIf adj_num > 8703 Then
            num_base = 122
            num_base2 = adj_num - 8704
        ElseIf adj_num > 8447 Then
            num_base = 121
            num_base2 = adj_num - 8448
        ElseIf adj_num > 8191 Then
            num_base = 120
            num_base2 = adj_num - 8192
        ElseIf adj_num > 6399 Then
            num_base = 119
            num_base2 = adj_num - 6400
        ElseIf adj_num > 6143 Then
            num_base = 118
            num_base2 = adj_num - 6144
        End If
        ' Each pair below maps a value to the number its two hex digits spell, once. Example: 37
        ' is 0x25 and becomes 25, and 151 is 0x97 and becomes 97. Any value not listed passes
        ' through unchanged.
        If num_base2 = 151 Then
            num_base2 = 97
        ElseIf num_base2 = 149 Then
            num_base2 = 95
        ElseIf num_base2 = 146 Then
            num_base2 = 92
        ElseIf num_base2 = 144 Then
            num_base2 = 90
        ElseIf num_base2 = 135 Then
            num_base2 = 87
        ElseIf num_base2 = 133 Then
            num_base2 = 85
        ElseIf num_base2 = 130 Then
            num_base2 = 82
        ElseIf num_base2 = 128 Then
            num_base2 = 80
        ElseIf num_base2 = 119 Then
            num_base2 = 77
        ElseIf num_base2 = 117 Then
            num_base2 = 75
        ElseIf num_base2 = 114 Then
            num_base2 = 72
        ElseIf num_base2 = 112 Then
            num_base2 = 70
        ElseIf num_base2 = 103 Then
            num_base2 = 67
        ElseIf num_base2 = 101 Then
            num_base2 = 65
        ElseIf num_base2 = 98 Then
            num_base2 = 62
        ElseIf num_base2 = 96 Then
            num_base2 = 60
        ElseIf num_base2 = 87 Then
            num_base2 = 57
        ElseIf num_base2 = 85 Then
            num_base2 = 55
        ElseIf num_base2 = 82 Then
            num_base2 = 52
        ElseIf num_base2 = 80 Then
            num_base2 = 50
        ElseIf num_base2 = 71 Then
            num_base2 = 47
        ElseIf num_base2 = 69 Then
            num_base2 = 45
        ElseIf num_base2 = 66 Then
            num_base2 = 42
        ElseIf num_base2 = 64 Then
            num_base2 = 40
        ElseIf num_base2 = 55 Then
            num_base2 = 37
        ElseIf num_base2 = 53 Then
            num_base2 = 35
        ElseIf num_base2 = 50 Then
            num_base2 = 32
        ElseIf num_base2 = 48 Then
            num_base2 = 30
        ElseIf num_base2 = 39 Then
            num_base2 = 27
        ElseIf num_base2 = 37 Then
            num_base2 = 25
        ElseIf num_base2 = 34 Then
            num_base2 = 22
        ElseIf num_base2 = 32 Then
            num_base2 = 20
        ElseIf num_base2 = 23 Then
            num_base2 = 17
        ElseIf num_base2 = 21 Then
            num_base2 = 15
        ElseIf num_base2 = 18 Then
            num_base2 = 12
        ElseIf num_base2 = 16 Then
            num_base2 = 10
        End If
        ' Str puts a leading space before the whole part, and the fraction keeps two digits.
        ' Example: 118 and 5 give " 118.05".
        Return Str(num_base) & "." & Format(num_base2, "00")

    End Function

    ''' <summary>
    ''' Turns a NAV frequency held as hex digits into text, with a whole part from 108 upward and a
    ''' fraction in 0.05 steps. The first loop counts 256-wide steps from 1792 to find the whole
    ''' part, kept in flg_num. The later steps find the remainder within that block and convert it
    ''' to hundredths. Example: 4101 gives flg_num 110 and remainder 5, so the result is " 110.05".
    ''' </summary>
    Public Function navCode(ByVal bcd As Double) As String

        Dim num_base As Integer = 1792
        Dim num_base2 As Integer = 106
        Dim add_count As Integer = 0
        Dim add_count2 As Integer = 0
        Dim flg_num As Integer = 0

        ' Each pass raises num_base by 256 and the whole part by one. When num_base lands above
        ' 2304 but below 4096, it jumps straight to 4096, and add_count remembers the value it
        ' jumped from. Example: for 4101 the steps are 2048 (107), 2304 (108), 2560 jumped to 4096
        ' (109), then 4352 (110), and the loop stops because 4352 exceeds 4101.
        Do Until num_base > bcd
            num_base += 256
            If (num_base > 2304) And (num_base < 4096) Then
                add_count = num_base
                num_base = 4096
            End If
            num_base2 += 1
        Loop
        flg_num = num_base2
        num_base2 = 0
        ' For whole parts below 110, num_base is set back to add_count. For 108 no jump happened,
        ' so it is 0 and the general remainder step below is skipped. For 109 it is 2560, which
        ' that step reduces to 2304. The 108 and 109 checks then set the remainder from the fixed
        ' bases 2048 and 2304.
        If flg_num < 110 Then
            num_base = add_count
        End If
        ' Steps back one 256 block so the remainder is measured from the start of the block bcd
        ' lies in. For 4101: 4352 - 256 = 4096, and the remainder is 5.
        If num_base > bcd Then
            num_base = num_base - 256
            num_base2 = bcd - num_base
        End If
        num_base = 0
        add_count = 0
        If flg_num = 108 Then
            num_base2 = bcd - 2048
        End If
        If flg_num = 109 Then
            num_base2 = bcd - 2304
        End If
        ' The remainder is still the coded fraction, not a decimal value. The walk adds 5 and 11
        ' to add_count in turn while add_count2 rises by 5 each time, so the coded values 5, 16,
        ' 21 and 32 read as 05, 10, 15 and 20. Example: 2128 is 108 with remainder 80, which is
        ' reached in ten steps, giving " 108.50".
        If num_base2 > 0 Then
            Do Until add_count = num_base2
                If num_base = 0 Then
                    add_count = add_count + 5
                    num_base = 1
                    add_count2 = add_count2 + 5
                ElseIf num_base = 1 Then
                    add_count = add_count + 11
                    num_base = 0
                    add_count2 = add_count2 + 5
                End If
            Loop
        End If
        ' Str adds a leading space to the whole part, and the fraction keeps two digits, as in
        ' commCode.
        Return Str(flg_num) & "." & Format(add_count2, "00")

    End Function

    ''' <summary>
    ''' Converts bcd to an Integer and splits it: the count of 512s goes into num_base2, the count
    ''' of 16s into num_base3, and the final remainder below 16 into num_base4. The text joins Str
    ''' of num_base, num_base2 and num_base4, each carrying Str's leading space, and num_base stays
    ''' 0. Example: 1029 is 2 x 512 + 5 and gives " 0 2. 5".
    ''' </summary>
    Public Function adfCode(ByVal bcd As Double) As String

        Dim num_base As Integer = 0
        Dim num_base2 As Integer = 0
        Dim num_base3 As Integer = 0
        Dim num_base4 As Integer = 0
        Dim flag_num As Integer = 0

        flag_num = bcd
        Do While flag_num > 511
            num_base2 += 1
            flag_num -= 512
        Loop
        Do While flag_num > 15
            num_base3 += 1
            flag_num -= 16
        Loop
        num_base4 = flag_num
        Return Str(num_base) & Str(num_base2) & "." & Str(num_base4)

    End Function

    ''' <summary>
    ''' Starts makerwys.exe from the simulator's install folder after a yes/no confirmation. If
    ''' connected, it first disconnects through connectionControl. It then reads the install path
    ''' from the registry for the major version in iAppVersionMajor and copies makerwys.exe and
    ''' LorbySceneryExport.exe there, overwriting existing files. Finally it changes into that
    ''' folder, starts makerwys.exe and enables tmrUpdateCheck. Choosing No, or a failed copy, stops
    ''' before anything is started.
    ''' </summary>
    Friend Sub runUpdate()

        Dim msg As String = Nothing
        Dim regDir As String = Nothing

        ' Soft warning
        msg = "Confirm update database? This may take some minutes to complete." & vbNewLine
        ' The disconnect warning is added only when p3dConnected is non-zero, which is the same
        ' test that decides the disconnect below.
        If p3dConnected <> 0 Then
            msg = msg & "P3D Data Display will disconnect during this process" & vbNewLine
            msg = msg & "and will automatically reconnect when it is finished." & vbNewLine
        End If

        Dim frmMsg As New cMsgBox(msg, vbYesNo + vbQuestion, "Update Database", frmMain)
        frmMsg.Owner = frmMain
        If frmMsg.ShowDialog() = Windows.Forms.DialogResult.No Then Exit Sub

        ' disconnect from P3D
        If p3dConnected <> 0 Then Call connectionControl()

        ' launch Make Runways
        regDir = "HKEY_LOCAL_MACHINE\Software\Lockheed Martin\Prepar3D v" & iAppVersionMajor.ToString & "\"
        ' SetupPath is used as a folder prefix with file names appended directly, so it is
        ' expected to end with a path separator. The disconnect above has already happened, so a
        ' failure from here on leaves the display disconnected.
        activeVersion = My.Computer.Registry.GetValue(regDir, "SetupPath", Nothing)
        Try
            ' Overwrite is True, so files copied by an earlier run are replaced. The source names
            ' are relative and resolve against the current directory at the time of the call.
            My.Computer.FileSystem.CopyFile("makerwys.exe", activeVersion & "makerwys.exe", True)
            My.Computer.FileSystem.CopyFile("LorbySceneryExport.exe", activeVersion & "LorbySceneryExport.exe", True)
        Catch ex As Exception
            msg = "File copy failed. Either you do not" & vbNewLine
            msg = msg & "have write access to the Prepar3D folder or" & vbNewLine
            msg = msg & "an instance of Make Runways is already running." & vbNewLine
            ' The failure dialog offers Yes and No, but its result is not read; either choice ends
            ' the sub.
            Dim frmMsg2 As New cMsgBox(msg, vbYesNo + vbQuestion, "Update Database", frmMain)
            frmMsg2.Owner = frmMain
            frmMsg2.ShowDialog()
            Exit Sub
        End Try

        ' ChDir makes the install folder the current directory. The relative name passed to
        ' Process.Start then finds the copied makerwys.exe, which runs with that folder as its
        ' working directory.
        ChDir(activeVersion)
        Call Process.Start("makerwys.exe")
        ' Enabling tmrUpdateCheck is the last step. This sub does not wait for makerwys.exe to
        ' finish.
        frmMain.tmrUpdateCheck.Enabled = True

    End Sub

    ''' <summary>
    ''' Finds one airport in icaodata, copies its lines into arptdata, and fills the facility labels
    ''' and runway list from them. Lines are matched as substrings rather than parsed as XML, and
    ''' each value is the text between a line's first &gt; and the next &lt;. When the code is not
    ''' found, arptdata stays empty, the reading loop does not run, and the labels are built from
    ''' empty values.
    ''' </summary>
    Public Sub findAirportData(ByVal icaocode As String)

        Dim X As Integer = 0
        Dim Y As Integer = 0
        Dim found As Integer = 0
        Dim currentLine As String = Nothing
        Dim Country As String = Nothing
        Dim State As String = Nothing
        Dim City As String = Nothing
        Dim ICAOName As String = Nothing
        Dim Latitude As String = Nothing
        Dim Longitude As String = Nothing
        Dim Altitude As String = Nothing
        Dim MagVar As String = Nothing

        ' ReDim to -1 gives a zero-length array whose UBound is -1, so the reading loop runs no
        ' times when nothing is copied.
        ReDim arptdata(-1)

        For X = 0 To UBound(icaodata)
            If found = 1 Then Exit For
            currentLine = icaodata(X)
            ' InStr tests for the code anywhere in the line, so the first line containing it
            ' starts the block. Setting found stops the outer loop after that one block is
            ' copied.
            If InStr(currentLine, icaocode) Then
                found = 1
                For Y = X To UBound(icaodata)
                    currentLine = icaodata(Y)
                    ' arptdata grows by one slot per copied line. Index 0 is the matching line,
                    ' and the last entry is the closing </icao> line, or the final line of
                    ' icaodata if no closing tag follows.
                    ReDim Preserve arptdata(0 To Y - X)
                    arptdata(Y - X) = currentLine
                    If InStr(LCase(currentLine), "</icao>") Then
                        Exit For
                    End If
                Next Y
            End If
        Next X
        ' Every If is tested on every line, and a later match overwrites an earlier one. When
        ' several lines contain the same text, the last of them supplies the value. Each line
        ' containing "runway id" appends its quoted id to cboFacRwy.
        For X = 0 To UBound(arptdata)
            If InStr(LCase(arptdata(X)), "icaoname") Then
                ICAOName = stripXML(arptdata(X))
            End If
            If InStr(LCase(arptdata(X)), "country") Then
                Country = stripXML(arptdata(X))
            End If
            If InStr(LCase(arptdata(X)), "state") Then
                State = stripXML(arptdata(X))
            End If
            If InStr(LCase(arptdata(X)), "city") Then
                City = stripXML(arptdata(X))
            End If
            If InStr(LCase(arptdata(X)), "runway id") Then
                frmMain.cboFacRwy.Items.Add(stripXMLID(arptdata(X)))
            End If
            If InStr(LCase(arptdata(X)), "file") Then
                frmMain.lblBGL.Text = "Found in " + stripXML(arptdata(X))
            End If
            If InStr(LCase(arptdata(X)), "<latitude>") Then
                Latitude = stripXML(arptdata(X))
                ' Coordinates stay in their stored decimal form unless the facilities unit is
                ' Deg-Min. In that case they go through convLatLonDecToNative with the matching
                ' hemisphere value.
                If frmMain.cboFacLatLon.Text = "Deg-Min" Then
                    Latitude = convLatLonDecToNative(Latitude, hemi_lat)
                End If
            End If
            If InStr(LCase(arptdata(X)), "<longitude>") Then
                Longitude = stripXML(arptdata(X))
                If frmMain.cboFacLatLon.Text = "Deg-Min" Then
                    Longitude = convLatLonDecToNative(Longitude, hemi_lon)
                End If
            End If
            If InStr(LCase(arptdata(X)), "<altitude>") Then
                Altitude = stripXML(arptdata(X))
                ' In metres the converted value is cut to 5 characters. Then, in either unit, a
                ' value above 100 keeps 5 characters and anything else keeps 4. Example: 345.678
                ' shows as 345.6 and 45.678 as 45.6. The > 100 test converts the text to a number,
                ' so non-numeric text throws here.
                If frmMain.cboFacAlt.Text = "Metres" Then
                    Altitude = FT_to_MTR(Altitude)
                    Altitude = Left(Altitude, 5)
                End If
                If Altitude > 100 Then
                    Altitude = Left(Altitude, 5)
                Else
                    Altitude = Left(Altitude, 4)
                End If
            End If
            If InStr(LCase(arptdata(X)), "magvar") Then
                MagVar = stripXML(arptdata(X))
            End If
        Next X
        ' In VB, State = Nothing is also true for an empty string, so an airport with an empty
        ' state field leaves that part out of the name.
        If State = Nothing Then
            frmMain.lblAirportName.Text = ICAOName + ", " + City + ", " + Country
        Else
            frmMain.lblAirportName.Text = ICAOName + ", " + City + ", " + State + ", " + Country
        End If
        frmMain.lblLatLonAlt.Text = "Airport reference point: latitude " + Latitude + ",  longitude " + Longitude + ",  altitude " + Altitude
        frmMain.lblMagvar.Text = "Magnetic variation: " + MagVar + " degrees"

    End Sub

    ''' <summary>
    ''' Fills the ILS, runway and lights lists for one runway of the airport that findAirportData
    ''' last loaded into arptdata, so that call must come first. Lines from the runway's opening id
    ''' line to its closing tag are scanned, and each recognised tag adds one labelled entry. Three
    ''' cases can then replace list contents after the scan: a closed runway, an empty ILS
    ''' frequency, and both edge and centre lights reading none.
    ''' </summary>
    Public Sub getRunwayData(ByVal rwy As String)

        Dim X As Integer = 0
        Dim inRunway As Integer = 0
        Dim Threshold1 As String = Nothing
        Dim Threshold2 As String = Nothing
        Dim noIls As Integer = 0
        Dim vasi_l As Integer = 0
        Dim vasi_r As Integer = 0
        Dim lights As Integer = 0
        Dim currentLine As String = Nothing
        Dim closed As Integer = 0

        frmMain.lstILS.Items.Clear()
        frmMain.lstRwy.Items.Clear()
        frmMain.lstLights.Items.Clear()
        ' The id is lowercased because every line is lowercased before matching, which makes the
        ' id match case-insensitive.
        rwy = LCase(rwy)
        For X = 0 To UBound(arptdata)
            ' This is a prefix match on the id, so the first runway whose id starts with rwy is
            ' the one read. inRunway stays 1 from that line until the first "</runway>" after it
            ' ends the loop.
            If InStr(LCase(arptdata(X)), "runway id=" + """" + rwy) Then
                inRunway = 1
            End If
            If inRunway = 1 Then
                If InStr(LCase(arptdata(X)), "</runway>") Then
                    Exit For
                End If
                If InStr(LCase(arptdata(X)), "ilsfreq") Then
                    currentLine = stripXML(arptdata(X))
                    frmMain.lstILS.Items.Add("Freq: " & currentLine)
                    ' An empty ILS frequency sets noIls, and after the loop the ILS list is
                    ' replaced with a single "None".
                    If currentLine = "" Then
                        noIls = 1
                    End If
                End If
                If InStr(LCase(arptdata(X)), "ilshdg") Then
                    currentLine = stripXML(arptdata(X))
                    frmMain.lstILS.Items.Add("Hdg: " & currentLine)
                End If
                If InStr(LCase(arptdata(X)), "ilsid") Then
                    currentLine = stripXML(arptdata(X))
                    frmMain.lstILS.Items.Add("ID: " & currentLine)
                End If
                If InStr(LCase(arptdata(X)), "ilsslope") Then
                    currentLine = stripXML(arptdata(X))
                    frmMain.lstILS.Items.Add("Slope: " & currentLine)
                End If
                If InStr(LCase(arptdata(X)), "ilsname") Then
                    currentLine = stripXML(arptdata(X))
                    frmMain.lstILS.Items.Add("Name: " & currentLine)
                End If
                If InStr(LCase(arptdata(X)), "<lat>") Then
                    currentLine = stripXML(arptdata(X))
                    If frmMain.cboFacLatLon.Text = "Deg-Min" Then
                        currentLine = convLatLonDecToNative(currentLine, hemi_lat)
                    End If
                    frmMain.lstILS.Items.Add("Latitude: " & currentLine)
                End If
                If InStr(LCase(arptdata(X)), "<lon>") Then
                    currentLine = stripXML(arptdata(X))
                    If frmMain.cboFacLatLon.Text = "Deg-Min" Then
                        currentLine = convLatLonDecToNative(currentLine, hemi_lon)
                    End If
                    frmMain.lstILS.Items.Add("Longitude: " & currentLine)
                End If
                If InStr(LCase(arptdata(X)), "<def>") Then
                    currentLine = stripXML(arptdata(X))
                    frmMain.lstRwy.Items.Add("Surface: " & currentLine)
                End If
                If InStr(LCase(arptdata(X)), "<fsstartlat>") Then
                    currentLine = stripXML(arptdata(X))
                    If frmMain.cboFacLatLon.Text = "Deg-Min" Then
                        currentLine = convLatLonDecToNative(currentLine, hemi_lat)
                    End If
                    frmMain.lstRwy.Items.Add("Threshold latitude: " & currentLine)
                    Threshold1 = "Threshold latitude: " & currentLine
                End If
                If InStr(LCase(arptdata(X)), "<fsstartlon>") Then
                    currentLine = stripXML(arptdata(X))
                    If frmMain.cboFacLatLon.Text = "Deg-Min" Then
                        currentLine = convLatLonDecToNative(currentLine, hemi_lon)
                    End If
                    frmMain.lstRwy.Items.Add("Threshold longitude: " & currentLine)
                    Threshold2 = "Threshold longtitude: " & currentLine
                End If
                If InStr(LCase(arptdata(X)), "<touchdown>") Then
                    currentLine = stripXML(arptdata(X))
                    frmMain.lstRwy.Items.Add("Touchdown marks: " & currentLine)
                End If
                If InStr(LCase(arptdata(X)), "<thresholdoffset>") Then
                    currentLine = stripXML(arptdata(X))
                    ' Threshold offset, pattern altitude, and VASI offsets and spacing are
                    ' converted from feet and cut to 5 characters only when the facilities
                    ' altitude unit is Metres. All other values are shown as stored.
                    If frmMain.cboFacAlt.Text = "Metres" Then
                        currentLine = FT_to_MTR(currentLine)
                        currentLine = Left(currentLine, 5)
                    End If
                    frmMain.lstRwy.Items.Add("Threshold offset: " & currentLine)
                End If
                If InStr(LCase(arptdata(X)), "<patterntakeoff>") Then
                    currentLine = stripXML(arptdata(X))
                    frmMain.lstRwy.Items.Add("Pattern takeoff: " & currentLine)
                End If
                If InStr(LCase(arptdata(X)), "<patternlanding>") Then
                    currentLine = stripXML(arptdata(X))
                    frmMain.lstRwy.Items.Add("Pattern landing: " & currentLine)
                End If
                If InStr(LCase(arptdata(X)), "<patternaltitude>") Then
                    currentLine = stripXML(arptdata(X))
                    If frmMain.cboFacAlt.Text = "Metres" Then
                        currentLine = FT_to_MTR(currentLine)
                        currentLine = Left(currentLine, 5)
                    End If
                    frmMain.lstRwy.Items.Add("Pattern altitude: " & currentLine)
                End If
                If InStr(LCase(arptdata(X)), "<approachlights>") Then
                    currentLine = stripXML(arptdata(X))
                    frmMain.lstLights.Items.Add("Approach lights: " & currentLine)
                End If
                ' lights counts how many of the edge and centre lights read none. Only when both
                ' do, giving 2, is the lights list replaced with None after the loop.
                If InStr(LCase(arptdata(X)), "<edgelights>") Then
                    currentLine = stripXML(arptdata(X))
                    frmMain.lstLights.Items.Add("Edge lights: " & currentLine)
                    If LCase(currentLine) = "none" Then
                        lights += 1
                    End If
                End If
                If InStr(LCase(arptdata(X)), "<centerlights>") Then
                    currentLine = stripXML(arptdata(X))
                    frmMain.lstLights.Items.Add("Centre lights: " & currentLine)
                    If LCase(currentLine) = "none" Then
                        lights += 1
                    End If
                End If
                If InStr(LCase(arptdata(X)), "<centerred>") Then
                    currentLine = stripXML(arptdata(X))
                    frmMain.lstLights.Items.Add("Centre Red: " & currentLine)
                End If
                If InStr(LCase(arptdata(X)), "<endlights>") Then
                    currentLine = stripXML(arptdata(X))
                    frmMain.lstLights.Items.Add("Endlights lights: " & currentLine)
                End If
                If InStr(LCase(arptdata(X)), "<reil>") Then
                    currentLine = stripXML(arptdata(X))
                    frmMain.lstLights.Items.Add("REIL: " & currentLine)
                End If
                If InStr(LCase(arptdata(X)), "<strobes>") Then
                    currentLine = stripXML(arptdata(X))
                    frmMain.lstLights.Items.Add("No. of strobes: " & currentLine)
                End If
                If InStr(LCase(arptdata(X)), "<leftvasi>") Then
                    currentLine = stripXML(arptdata(X))
                    frmMain.lstLights.Items.Add("VASI left: " & currentLine)
                    ' vasi_l turns on at a left VASI line that is not none and then stays on. The
                    ' left VASI detail tags are read only after that line, so a detail line that
                    ' comes earlier in the block is skipped.
                    If LCase(currentLine) <> "none" Then
                        vasi_l = 1
                    End If
                End If
                If vasi_l = 1 Then
                    If InStr(LCase(arptdata(X)), "<leftvasibiasx>") Then
                        currentLine = stripXML(arptdata(X))
                        If frmMain.cboFacAlt.Text = "Metres" Then
                            currentLine = FT_to_MTR(currentLine)
                            currentLine = Left(currentLine, 5)
                        End If
                        frmMain.lstLights.Items.Add("VASI left offset X: " & currentLine)
                    End If
                    If InStr(LCase(arptdata(X)), "<leftvasibiasz>") Then
                        currentLine = stripXML(arptdata(X))
                        If frmMain.cboFacAlt.Text = "Metres" Then
                            currentLine = FT_to_MTR(currentLine)
                            currentLine = Left(currentLine, 5)
                        End If
                        frmMain.lstLights.Items.Add("VASI left offset Z: " & currentLine)
                    End If
                    If InStr(LCase(arptdata(X)), "<leftvasispacing>") Then
                        currentLine = stripXML(arptdata(X))
                        If frmMain.cboFacAlt.Text = "Metres" Then
                            currentLine = FT_to_MTR(currentLine)
                            currentLine = Left(currentLine, 5)
                        End If
                        frmMain.lstLights.Items.Add("VASI left spacing: " & currentLine)
                    End If
                    If InStr(LCase(arptdata(X)), "<leftvasipitch>") Then
                        currentLine = stripXML(arptdata(X))
                        frmMain.lstLights.Items.Add("VASI left pitch: " & currentLine)
                    End If
                End If
                If InStr(LCase(arptdata(X)), "<rightvasi>") Then
                    currentLine = stripXML(arptdata(X))
                    frmMain.lstLights.Items.Add("VASI right: " & currentLine)
                    If LCase(currentLine) <> "none" Then
                        vasi_r = 1
                    End If
                End If
                If vasi_r = 1 Then
                    If InStr(LCase(arptdata(X)), "<rightvasibiasx>") Then
                        currentLine = stripXML(arptdata(X))
                        If frmMain.cboFacAlt.Text = "Metres" Then
                            currentLine = FT_to_MTR(currentLine)
                            currentLine = Left(currentLine, 5)
                        End If
                        frmMain.lstLights.Items.Add("VASI right offset X: " & currentLine)
                    End If
                    If InStr(LCase(arptdata(X)), "<rightvasibiasz>") Then
                        currentLine = stripXML(arptdata(X))
                        If frmMain.cboFacAlt.Text = "Metres" Then
                            currentLine = FT_to_MTR(currentLine)
                            currentLine = Left(currentLine, 5)
                        End If
                        frmMain.lstLights.Items.Add("VASI right offset Z: " & currentLine)
                    End If
                    If InStr(LCase(arptdata(X)), "<rightvasispacing>") Then
                        currentLine = stripXML(arptdata(X))
                        If frmMain.cboFacAlt.Text = "Metres" Then
                            currentLine = FT_to_MTR(currentLine)
                            currentLine = Left(currentLine, 5)
                        End If
                        frmMain.lstLights.Items.Add("VASI right spacing: " & currentLine)
                    End If
                    If InStr(LCase(arptdata(X)), "<rightvasipitch>") Then
                        currentLine = stripXML(arptdata(X))
                        frmMain.lstLights.Items.Add("VASI right pitch: " & currentLine)
                    End If
                End If
                ' Either closed flag set to true marks the runway closed, and the value is
                ' compared case-insensitively.
                If InStr(LCase(arptdata(X)), "<closedlanding>") Then
                    currentLine = stripXML(arptdata(X))
                    If LCase(currentLine) = "true" Then
                        closed = 1
                    End If
                End If
                If InStr(LCase(arptdata(X)), "<closedtakeoff>") Then
                    currentLine = stripXML(arptdata(X))
                    If LCase(currentLine) = "true" Then
                        closed = 1
                    End If
                End If
            End If
        Next X
        ' For a closed runway, all three lists are emptied, leaving only the saved threshold texts
        ' and CLOSED. The ILS and lights checks run afterwards, so a closed runway with an empty
        ' ILS frequency, or with no edge and centre lights, still gets None in that list.
        If closed = 1 Then
            frmMain.lstRwy.Items.Clear()
            frmMain.lstILS.Items.Clear()
            frmMain.lstLights.Items.Clear()
            frmMain.lstRwy.Items.Add(Threshold1)
            frmMain.lstRwy.Items.Add(Threshold2)
            frmMain.lstRwy.Items.Add("CLOSED")
        End If
        If noIls = 1 Then
            frmMain.lstILS.Items.Clear()
            frmMain.lstILS.Items.Add("None")
        End If
        If lights = 2 Then
            frmMain.lstLights.Items.Clear()
            frmMain.lstLights.Items.Add("None")
        End If

    End Sub

    ''' <summary>
    ''' Returns the text between the first &gt; and the following &lt;, which for a one-line element
    ''' is its content: "&lt;lat&gt;12.5&lt;/lat&gt;" gives "12.5". If no &lt; follows the first
    ''' &gt;, Left receives a length of -1 and throws. No return type is declared, so the result is
    ''' an Object holding a String.
    ''' </summary>
    Public Function stripXML(ByVal xml As String)

        Dim temp As String = Nothing
        Dim start_pos As Integer = 0

        start_pos = InStr(xml, ">")
        temp = Microsoft.VisualBasic.Right(xml, Len(xml) - start_pos)
        start_pos = InStr(temp, "<")
        Return Microsoft.VisualBasic.Left(temp, start_pos - 1)

    End Function

    ''' <summary>
    ''' Returns the text between the first two double quotes on the line, which is how a runway id
    ''' is taken from its opening tag: id="09L" gives 09L. As in stripXML, a line with fewer than
    ''' two quotes throws.
    ''' </summary>
    Public Function stripXMLID(ByVal xml As String)

        Dim temp As String = Nothing
        Dim start_pos As Integer = 0

        start_pos = InStr(xml, """")
        temp = Microsoft.VisualBasic.Right(xml, Len(xml) - start_pos)
        start_pos = InStr(temp, """")
        Return Microsoft.VisualBasic.Left(temp, start_pos - 1)

    End Function

    ''' <summary>
    ''' Writes height into the CheckedListBox's non-public instance field
    ''' scaledListItemBordersHeight through reflection. GetField returns Nothing when the running
    ''' framework has no field of that name, and SetValue then throws, so this depends on the
    ''' control's internal layout.
    ''' </summary>
    Public Sub spaceChkListBox(ByVal boxname As CheckedListBox, ByVal height As Integer)

        Dim field As Object = GetType(CheckedListBox).GetField("scaledListItemBordersHeight", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic)
        field.SetValue(boxname, height)

    End Sub

End Module
