' Fills two WinForms grids from simulator data: readTacanFac writes one row per TACAN facility
' into dgFacilities, and readGlider writes six glider readings into dgData. Each sub checks a
' shared page marker (facLoad 4, pageLoad 23) so header and row setup runs only on the first call
' after the view changes. Both then need their two unit combo boxes filled; if either is empty it
' turns red and no values are written. readTacanFac rewrites its grid only when the ICAO list or a
' unit choice differs from the last write, which it tracks in lstTacan and two static strings.
Imports LockheedMartin.Prepar3D.SimConnect

Partial Module mdReadData

    Public Sub readTacanFac(rgdata As Object)

        Dim n As Integer = 0
        Dim dblTmp1 As Double = 0
        ' Static, so the unit choices from the previous call survive; a difference forces a
        ' rewrite even when the facility list is unchanged, and since the combos must be non-empty
        ' to reach the check, the first call always counts as a change.
        Static strAlt As String
        Static strLatLon As String
        Dim lstchanged As Boolean = False
        Dim strTmp As String = Nothing

        ' Any other facLoad value means the grid was last set up for something else, so it is
        ' rebuilt here and 4 is recorded so later calls go straight to populating.
        If mdGlobalVars.facLoad <> 4 Then
            mdGlobalVars.facLoad = 4
            frmMain.dgFacilities.Visible = True
            frmMain.pnlAirportDetails.Visible = False
            ' More than one row means facility rows remain from an earlier load; the two name
            ' lists are emptied with them so the comparison below sees an empty lstTacan and
            ' forces a full write.
            If frmMain.dgFacilities.Rows.Count > 1 Then
                cleanFacGrid()
                frmMain.lstTacan.Items.Clear()
                frmMain.lstComp.Items.Clear()
            End If
            'Assign Column Headers
            frmMain.dgFacilities.Columns(0).HeaderText = "ICAO"
            frmMain.dgFacilities.Columns(1).HeaderText = "Latitude"
            frmMain.dgFacilities.Columns(2).HeaderText = "Longitude"
            frmMain.dgFacilities.Columns(3).HeaderText = "Altitude"
            frmMain.dgFacilities.Columns(4).HeaderText = "MagVar"
            frmMain.dgFacilities.Columns(5).HeaderText = "Channel"
            frmMain.dgFacilities.Columns(6).HeaderText = "Y Band"

            frmMain.dgFacilities.Columns(1).Width = 130
            frmMain.dgFacilities.Columns(2).Width = 130
            frmMain.dgFacilities.Columns(3).Width = 50
            frmMain.dgFacilities.Columns(4).Width = 60
            frmMain.dgFacilities.Columns(5).Width = 60
            frmMain.dgFacilities.Columns(6).Width = 60

            ' Row 0, the grid's new row, serves as the template, so length clones give one row per
            ' facility, with the new row left below them. For example, 5 beacons give 5 clones.
            ' With an empty array the loop does not run.
            For n = 0 To rgdata.length - 1
                Dim SampleRow As DataGridViewRow = CType(frmMain.dgFacilities.Rows(0).Clone(), DataGridViewRow)
                frmMain.dgFacilities.Rows.Add(SampleRow)
            Next
        End If

        'Populate the datagrid... the data grid is the true source of the data
        'This step could be skipped by binding the datagrid to a datasource...
        'It is set up this way to allow for easier manipulation and checking of information
        If frmMain.cboFacLatLon.Text <> "" And frmMain.cboFacAlt.Text <> "" Then
            frmMain.cboFacLatLon.BackColor = Color.White
            frmMain.cboFacLatLon.ForeColor = Color.MediumBlue
            frmMain.cboFacAlt.BackColor = Color.White
            frmMain.cboFacAlt.ForeColor = Color.MediumBlue

            ' lstTacan holds the ICAO names from the last write; an empty list means nothing has
            ' been written yet.
            If frmMain.lstTacan.Items.Count = 0 Then
                For n = 0 To rgdata.length - 1
                    frmMain.lstTacan.Items.Add(rgdata(n).icao)
                Next
                lstchanged = True
            Else
                ' A different count is enough to mark a change without comparing names.
                If frmMain.lstTacan.Items.Count <> rgdata.length Then
                    frmMain.lstTacan.Items.Clear()
                    For n = 0 To rgdata.length - 1
                        frmMain.lstTacan.Items.Add(rgdata(n).icao)
                    Next
                    lstchanged = True
                Else
                    'dataGrid and lst names match ?
                    frmMain.lstComp.Items.Clear()
                    For n = 0 To rgdata.length - 1
                        frmMain.lstComp.Items.Add(rgdata(n).icao)
                    Next
                    For n = 0 To frmMain.lstTacan.Items.Count - 1
                        If frmMain.lstTacan.Items.Item(n).ToString <> frmMain.lstComp.Items.Item(n).ToString Then
                            lstchanged = True
                        End If
                    Next
                    frmMain.lstComp.Items.Clear()
                End If
            End If
            If strAlt <> frmMain.cboFacAlt.Text Then
                strAlt = frmMain.cboFacAlt.Text
                lstchanged = True
            End If
            If strLatLon <> frmMain.cboFacLatLon.Text Then
                strLatLon = frmMain.cboFacLatLon.Text
                lstchanged = True
            End If
            If lstchanged = True Then
                ' Rows are written by index n below, so the grid is sized to the array length
                ' first.
                sizeFacGrid(rgdata.length)
                For n = 0 To rgdata.length - 1
                    frmMain.dgFacilities.Rows(n).Cells(0).Value = rgdata(n).icao.ToString
                    If frmMain.cboFacLatLon.Text = "Decimal" Then
                        frmMain.dgFacilities.Rows(n).Cells(1).Value = rgdata(n).latitude.ToString
                        frmMain.dgFacilities.Rows(n).Cells(2).Value = rgdata(n).longitude.ToString
                    Else
                        ' Any choice other than "Decimal" is formatted by convLatLonDecToNative,
                        ' with hemi_lat or hemi_lon selecting the axis.
                        frmMain.dgFacilities.Rows(n).Cells(1).Value = convLatLonDecToNative(rgdata(n).latitude, hemi_lat)
                        frmMain.dgFacilities.Rows(n).Cells(2).Value = convLatLonDecToNative(rgdata(n).longitude, hemi_lon)
                    End If
                    If frmMain.cboFacAlt.Text = "Metres" Then
                        ' The altitude is passed through FT_to_MTR, so it is treated as feet; Left
                        ' then truncates the text rather than rounding, to 6 characters above 100
                        ' and 5 otherwise, so 1234.5678 shows as "1234.5" and 45.6789 as "45.67".
                        dblTmp1 = FT_to_MTR(rgdata(n).altitude)
                        If dblTmp1 > 100 Then
                            strTmp = Left(dblTmp1.ToString, 6)
                        Else
                            strTmp = Left(dblTmp1.ToString, 5)
                        End If
                        frmMain.dgFacilities.Rows(n).Cells(3).Value = strTmp
                    Else
                        ' CInt rounds to the nearest whole foot, with halves going to the even
                        ' number.
                        frmMain.dgFacilities.Rows(n).Cells(3).Value = CInt(rgdata(n).altitude).ToString
                    End If

                    frmMain.dgFacilities.Rows(n).Cells(4).Value = rgdata(n).fmagvar.ToString
                    frmMain.dgFacilities.Rows(n).Cells(5).Value = rgdata(n).uchannel.ToString
                    ' Any nonzero flag shows as "true", meaning the Y band.
                    If rgdata(n).bXYBandIsY = 0 Then
                        frmMain.dgFacilities.Rows(n).Cells(6).Value = "false"
                    Else
                        frmMain.dgFacilities.Rows(n).Cells(6).Value = "true"
                    End If
                Next
            End If
        Else
            ' Only reached when at least one unit choice is missing; the empty box is marked red
            ' and the filled one is reset, so the user sees which choice is needed.
            If frmMain.cboFacLatLon.Text = "" Then
                frmMain.cboFacLatLon.BackColor = Color.Red
                frmMain.cboFacLatLon.ForeColor = Color.Black
            Else
                frmMain.cboFacLatLon.BackColor = Color.White
                frmMain.cboFacLatLon.ForeColor = Color.MediumBlue
            End If
            If frmMain.cboFacAlt.Text = "" Then
                frmMain.cboFacAlt.BackColor = Color.Red
                frmMain.cboFacAlt.ForeColor = Color.Black
            Else
                frmMain.cboFacAlt.BackColor = Color.White
                frmMain.cboFacAlt.ForeColor = Color.MediumBlue
            End If
        End If
    End Sub

    Public Sub readGlider(glider As mdStruct.Glider_Data)
        Dim n As Integer = 0
        Dim dblTmp As Double = 0
        Dim strTmp As String = Nothing

        frmMain.dgData.ColumnHeadersVisible = True
        ' pageLoad 23 marks the glider page; the one-time setup shows one value column and adds
        ' nGliderItems rows.
        If mdGlobalVars.pageLoad <> 23 Then
            mdGlobalVars.pageLoad = 23
            frmMain.dgData.Columns("clData1").Visible = True
            frmMain.dgData.Columns("clData2").Visible = False
            frmMain.dgData.Columns("clData3").Visible = False
            frmMain.dgData.Columns("clData4").Visible = False
            For n = 0 To mdGlobalVars.nGliderItems - 1
                ' Row 0 is the template; each clone is labelled by its index, and only indices 0
                ' to 5 get a label, so the value loop below must use the same index order.
                Dim SampleRow As DataGridViewRow = CType(frmMain.dgData.Rows(0).Clone(), DataGridViewRow)
                If n = 0 Then SampleRow.Cells(0).Value = "Variometer Switch"
                If n = 1 Then SampleRow.Cells(0).Value = "Variometer Rate"
                If n = 2 Then SampleRow.Cells(0).Value = "Yaw String Angle"
                If n = 3 Then SampleRow.Cells(0).Value = "Yaw String Angle (Percent)"
                If n = 4 Then SampleRow.Cells(0).Value = "Tow Connection"
                If n = 5 Then SampleRow.Cells(0).Value = "Tow Release Handle (Percent)"
                frmMain.dgData.Rows.Add(SampleRow)
            Next
        End If

        'Assign Column Headers
        frmMain.dgData.Columns(0).HeaderText = "Source"
        frmMain.dgData.Columns(1).HeaderText = "Value"

        ' Values are written only when both unit choices are set; otherwise the else branch marks
        ' the empty one.
        If frmMain.cboGliderSpeed.Text <> "" And frmMain.cboGliderAngle.Text <> "" Then
            frmMain.cboGliderSpeed.BackColor = Color.White
            frmMain.cboGliderSpeed.ForeColor = Color.MediumBlue
            frmMain.cboGliderAngle.BackColor = Color.White
            frmMain.cboGliderAngle.ForeColor = Color.MediumBlue
            For n = 0 To mdGlobalVars.nGliderItems - 1
                If n = 0 Then
                    ' The switch is converted to an integer and its text compared with "0": zero
                    ' shows "off", any other value "on".
                    dblTmp = CInt(glider.vario_switch)
                    If dblTmp.ToString = "0" Then
                        strTmp = "off"
                    Else
                        strTmp = "on"
                    End If
                    frmMain.dgData(1, n).Value = strTmp
                End If
                If n = 1 Then
                    dblTmp = glider.vario_rate
                    ' FT_to_MTR is applied when metres are chosen, so the rate arrives in feet per
                    ' second; "##0.00" gives two decimals, so 1.5 shows as "1.50".
                    If frmMain.cboGliderSpeed.Text = "Metres per Second" Then dblTmp = FT_to_MTR(dblTmp)
                    frmMain.dgData(1, n).Value = dblTmp.ToString("##0.00")
                End If
                If n = 2 Then
                    dblTmp = glider.yaw_string
                    ' The yaw string angle arrives in radians and is converted only when degrees
                    ' are chosen.
                    If frmMain.cboGliderAngle.Text = "Degrees" Then dblTmp = Rad_to_Deg(dblTmp)
                    frmMain.dgData(1, n).Value = dblTmp.ToString("##0.00")
                End If
                If n = 3 Then
                    ' The percentage is shown as received, whatever the unit choices.
                    dblTmp = glider.yaw_string_pct
                    frmMain.dgData(1, n).Value = dblTmp.ToString("##0.00")
                End If
                If n = 4 Then
                    ' Same zero test as the switch: zero shows "no", anything else "yes".
                    dblTmp = CInt(glider.tow_connected)
                    If dblTmp.ToString = "0" Then
                        strTmp = "no"
                    Else
                        strTmp = "yes"
                    End If
                    frmMain.dgData(1, n).Value = strTmp
                End If
                If n = 5 Then
                    ' The handle position is shown as received, formatted to two decimals.
                    dblTmp = glider.tow_handle
                    frmMain.dgData(1, n).Value = dblTmp.ToString("##0.00")
                End If
            Next
        Else
            ' Same marking as the facility page: red for an empty choice, default colours for a
            ' filled one.
            If frmMain.cboGliderSpeed.Text = "" Then
                frmMain.cboGliderSpeed.BackColor = Color.Red
                frmMain.cboGliderSpeed.ForeColor = Color.Black
            Else
                frmMain.cboGliderSpeed.BackColor = Color.White
                frmMain.cboGliderSpeed.ForeColor = Color.MediumBlue
            End If
            If frmMain.cboGliderAngle.Text = "" Then
                frmMain.cboGliderAngle.BackColor = Color.Red
                frmMain.cboGliderAngle.ForeColor = Color.Black
            Else
                frmMain.cboGliderAngle.BackColor = Color.White
                frmMain.cboGliderAngle.ForeColor = Color.MediumBlue
            End If
        End If
    End Sub
End Module
