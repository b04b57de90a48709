' Writes one snapshot of the second avionics channel into column 2 of the main form's data grid,
' one grid row per field. Raw numbers are turned into labels, scaled frequencies, or the units
' chosen in the form's distance and speed combo boxes. The routine first decides whether the
' column is shown at all, then stops if any of the four unit selections is blank, then blanks
' every row to "-" and fills rows 0 to nAvionicsItems - 1 in a single pass. The flag iSkipOther is
' reset by certain leading rows of each radio section and gates the rows after them, so the grid's
' row order must match the order of the If blocks. Option Strict Off lets the structure's fields
' be assigned to a Double and compared with 0 without explicit conversions.
Option Strict Off
Option Explicit On

Imports LockheedMartin.Prepar3D.SimConnect

Partial Module mdReadData

    ''' <summary>
    ''' Each call rewrites the column only from the structure passed in. The only state that
    ''' outlives a call is what is left in the grid, such as cell back colours, which the "-" reset
    ''' loop does not clear.
    ''' </summary>
    Sub readAvionics2(ByVal avionics2 As mdStruct.Avionics_Channel2_Data)

        Dim iRowCnt As Integer
        ' 0 means the rows of the current radio section are written and 1 means they stay at "-".
        ' As a local Integer it starts at 0 on every call, so the ADF rows are shown unless row 0
        ' sets it.
        Dim iSkipOther As Integer
        Dim nValue As Double
        Dim sValue As String

        frmMain.dgData.ColumnHeadersVisible = True

        'Channel 2 is disabled, so hide column
        If (avionics2.com_available.ToString() = "0") And (avionics2.nav_available.ToString() = "0") And (avionics2.tacan_available.ToString() = "0") Then
            ' Only COM, NAV and TACAN availability decide this, and ADF availability is not
            ' tested, so a channel with only ADF available still hides the column. The header is
            ' changed through index 2, while visibility goes through the column name.
            frmMain.dgData.Columns(2).HeaderText = ""
            frmMain.dgData.Columns("clData2").Visible = False
            Exit Sub
        End If

        ' Visibility and header are restored before the unit check below, so the column appears
        ' even on a call that then exits without writing any values.
        frmMain.dgData.Columns("clData2").Visible = True
        frmMain.dgData.Columns(2).HeaderText = "Channel 2"

        ' Every unit combo box must have a selection. If any one is blank, the column keeps
        ' whatever cell values it held from the previous call.
        If frmMain.cboAvionicsASI.Text = "" Or frmMain.cboAvionicsDist.Text = "" Or frmMain.cboAvionicsLatLon.Text = "" Or frmMain.cboAvionicsAlt.Text = "" Then Exit Sub

        ' Blanks every row first, so any row the main loop skips shows "-" rather than a stale
        ' value from the last call. That covers rows gated off by iSkipOther and rows with no
        ' block at all, such as 56 to 60. Only values are reset here, not back colours.
        For iRowCnt = 0 To nAvionicsItems - 1
            frmMain.dgData.Item(2, iRowCnt).Value = "-"
        Next

        ' One pass with a separate block per row index. Many blocks also test iSkipOther, so which
        ' rows get written depends on the flag state left by earlier rows in this same pass. If
        ' nAvionicsItems is below 75, the TACAN rows at the end are never reached.
        For iRowCnt = 0 To nAvionicsItems - 1

            If iRowCnt = 0 Then
                nValue = avionics2.adf_available
                ' Comparing the Double's text with "0" makes only an exact zero "false". Any other
                ' value, including a fraction such as 0.5, becomes "true". Every boolean row below
                ' uses the same pattern.
                If nValue.ToString() = "0" Then sValue = "false" Else sValue = "true"
                ' This only ever sets the flag. When ADF is unavailable, rows 1 to 8 then stay at
                ' "-".
                If sValue = "false" Then iSkipOther = 1
                frmMain.dgData.Item(2, iRowCnt).Value = sValue
            End If

            If iRowCnt = 1 And iSkipOther = 0 Then
                sValue = ""
                sValue = avionics2.adf_name.ToString
                If sValue <> "" Then
                    frmMain.dgData.Item(2, iRowCnt).Value = sValue
                    ' A present name is highlighted green and an empty one grey. The colour stays
                    ' on the cell across later calls until one of these two branches runs again.
                    frmMain.dgData.Rows(iRowCnt).Cells(2).Style.BackColor = Color.PaleGreen
                Else
                    frmMain.dgData.Rows(iRowCnt).Cells(2).Style.BackColor = Color.WhiteSmoke

                End If
            End If

            If iRowCnt = 2 And iSkipOther = 0 Then
                ' The ident is written as its string form with no check. An empty ident therefore
                ' shows as an empty cell rather than "-".
                frmMain.dgData.Item(2, iRowCnt).Value = avionics2.adf_ident.ToString()
            End If

            If iRowCnt = 3 And iSkipOther = 0 Then
                nValue = avionics2.adf_audio
                If nValue.ToString() = "0" Then sValue = "false" Else sValue = "true"
                frmMain.dgData.Item(2, iRowCnt).Value = sValue
            End If

            If iRowCnt = 4 And iSkipOther = 0 Then
                ' Dividing by 1000 and formatting with "###000.0" gives at least three integer
                ' digits and one decimal: 350000 gives "350.0", and 5000 gives "005.0".
                frmMain.dgData.Item(2, iRowCnt).Value = (avionics2.adf_active_freq / 1000).ToString("###000.0")
            End If

            If iRowCnt = 5 And iSkipOther = 0 Then
                frmMain.dgData.Item(2, iRowCnt).Value = (avionics2.adf_standby_freq / 1000).ToString("###000.0")
            End If

            If iRowCnt = 6 And iSkipOther = 0 Then
                nValue = avionics2.adf_radial
                ' "##0.00" keeps at least one integer digit and rounds to two decimals, so 5.678
                ' shows as "5.68". The "##00.00" and "##000.00" formats used later pad to two or
                ' three digits instead, giving "05.68" and "005.68".
                frmMain.dgData.Item(2, iRowCnt).Value = nValue.ToString("##0.00")
            End If

            If iRowCnt = 7 And iSkipOther = 0 Then
                nValue = avionics2.adf_signal
                frmMain.dgData.Item(2, iRowCnt).Value = nValue.ToString("##0.00")
            End If

            If iRowCnt = 8 And iSkipOther = 0 Then
                nValue = avionics2.adf_card
                frmMain.dgData.Item(2, iRowCnt).Value = nValue.ToString("##0.00")
            End If

            'COM Radio

            If iRowCnt = 9 Then
                ' Clearing the flag here starts the COM section afresh, so an unavailable ADF does
                ' not hide the COM rows. The flag is set again only if COM itself is unavailable.
                iSkipOther = 0
                nValue = avionics2.com_available
                If nValue.ToString() = "0" Then sValue = "false" Else sValue = "true"
                If sValue = "false" Then iSkipOther = 1
                frmMain.dgData.Item(2, iRowCnt).Value = sValue
            End If

            If iRowCnt = 10 And iSkipOther = 0 Then
                nValue = avionics2.com_status
                ' Only codes -1 to 3 get a label. sValue is not cleared before these tests, so any
                ' other code shows whatever text sValue last held from an earlier row.
                If nValue = -1 Then sValue = "invalid"
                If nValue = 0 Then sValue = "ok"
                If nValue = 1 Then sValue = "does not exist"
                If nValue = 2 Then sValue = "no power"
                If nValue = 3 Then sValue = "failed"
                frmMain.dgData.Item(2, iRowCnt).Value = sValue
            End If

            If iRowCnt = 11 And iSkipOther = 0 Then
                nValue = avionics2.com_receive_all
                If nValue.ToString() = "0" Then sValue = "false" Else sValue = "true"
                frmMain.dgData.Item(2, iRowCnt).Value = sValue
            End If

            If iRowCnt = 12 And iSkipOther = 0 Then
                nValue = avionics2.com_test
                If nValue.ToString() = "0" Then sValue = "off" Else sValue = "on"
                frmMain.dgData.Item(2, iRowCnt).Value = sValue
            End If

            If iRowCnt = 13 And iSkipOther = 0 Then
                nValue = avionics2.com_transmit
                If nValue.ToString() = "0" Then sValue = "false" Else sValue = "true"
                frmMain.dgData.Item(2, iRowCnt).Value = sValue
            End If

            If iRowCnt = 14 And iSkipOther = 0 Then
                ' The frequency is divided by 1000000 and shown with three decimals and at least
                ' three integer digits: 118250000 gives "118.250".
                frmMain.dgData.Item(2, iRowCnt).Value = (avionics2.com_active_freq / 1000000).ToString("###000.000")
            End If

            If iRowCnt = 15 And iSkipOther = 0 Then
                frmMain.dgData.Item(2, iRowCnt).Value = (avionics2.com_standby_freq / 1000000).ToString("###000.000")
            End If

            'NAV Radio

            If iRowCnt = 16 Then
                ' This row does not touch iSkipOther; NAV availability gates row 17 below by
                ' itself.
                nValue = avionics2.nav_available
                If nValue.ToString() = "0" Then sValue = "false" Else sValue = "true"
                frmMain.dgData.Item(2, iRowCnt).Value = sValue
            End If

            ' Row 17 tests nav_available directly rather than the flag, because at this point the
            ' flag still holds the COM result from row 9.
            If iRowCnt = 17 And avionics2.nav_available <> 0 Then
                frmMain.dgData.Item(2, iRowCnt).Value = avionics2.nav_ident.ToString()
            End If

            If iRowCnt = 18 Then
                sValue = ""
                ' Resetting the flag here ends the COM gating. From row 19 to row 55, the NAV rows
                ' depend only on whether nav_name is empty, not on nav_available, so an
                ' unavailable NAV with a non-empty name still fills them.
                iSkipOther = 0
                sValue = avionics2.nav_name.ToString
                If sValue <> "" Then
                    frmMain.dgData.Item(2, iRowCnt).Value = sValue
                    frmMain.dgData.Rows(iRowCnt).Cells(2).Style.BackColor = Color.PaleGreen
                Else
                    frmMain.dgData.Rows(iRowCnt).Cells(2).Style.BackColor = Color.WhiteSmoke
                    iSkipOther = 1
                End If
            End If

            If iRowCnt = 19 And iSkipOther = 0 Then
                nValue = avionics2.nav_audio
                If nValue.ToString() = "0" Then sValue = "false" Else sValue = "true"
                frmMain.dgData.Item(2, iRowCnt).Value = sValue
            End If

            If iRowCnt = 20 And iSkipOther = 0 Then
                nValue = avionics2.nav_signal
                frmMain.dgData.Item(2, iRowCnt).Value = nValue.ToString("##0.00")
            End If

            If iRowCnt = 21 And iSkipOther = 0 Then
                ' navCode turns the raw NAV frequency into its display text, and that text is
                ' written unchanged. Row 22 does the same for the standby frequency.
                sValue = navCode(avionics2.nav_active_freq)
                frmMain.dgData.Item(2, iRowCnt).Value = sValue
            End If

            If iRowCnt = 22 And iSkipOther = 0 Then
                sValue = navCode(avionics2.nav_standby_freq)
                frmMain.dgData.Item(2, iRowCnt).Value = sValue
            End If

            If iRowCnt = 23 And iSkipOther = 0 Then
                nValue = avionics2.nav_has_nav
                If nValue.ToString() = "0" Then sValue = "false" Else sValue = "true"
                frmMain.dgData.Item(2, iRowCnt).Value = sValue
            End If

            If iRowCnt = 24 And iSkipOther = 0 Then
                nValue = avionics2.nav_has_localiser
                If nValue.ToString() = "0" Then sValue = "false" Else sValue = "true"
                frmMain.dgData.Item(2, iRowCnt).Value = sValue
            End If

            If iRowCnt = 25 And iSkipOther = 0 Then
                nValue = avionics2.nav_has_dme
                If nValue.ToString() = "0" Then sValue = "false" Else sValue = "true"
                frmMain.dgData.Item(2, iRowCnt).Value = sValue
            End If

            If iRowCnt = 26 And iSkipOther = 0 Then
                nValue = avionics2.nav_has_glideslope
                If nValue.ToString() = "0" Then sValue = "false" Else sValue = "true"
                frmMain.dgData.Item(2, iRowCnt).Value = sValue
            End If

            If iRowCnt = 27 And iSkipOther = 0 Then
                nValue = avionics2.nav_glideslope
                frmMain.dgData.Item(2, iRowCnt).Value = nValue.ToString("##0.00")
            End If

            If iRowCnt = 28 And iSkipOther = 0 Then
                nValue = avionics2.nav_glideslope_error
                frmMain.dgData.Item(2, iRowCnt).Value = nValue.ToString("##0.00")
            End If

            If iRowCnt = 29 And iSkipOther = 0 Then
                nValue = avionics2.nav_raw_glideslope
                frmMain.dgData.Item(2, iRowCnt).Value = nValue.ToString("##0.00")
            End If

            If iRowCnt = 30 And iSkipOther = 0 Then
                nValue = avionics2.nav_localiser
                frmMain.dgData.Item(2, iRowCnt).Value = nValue.ToString("##0.00")
            End If

            If iRowCnt = 31 And iSkipOther = 0 Then
                nValue = avionics2.nav_magvar
                frmMain.dgData.Item(2, iRowCnt).Value = nValue.ToString("##0.00")
            End If

            If iRowCnt = 32 And iSkipOther = 0 Then
                nValue = avionics2.nav_radial
                frmMain.dgData.Item(2, iRowCnt).Value = nValue.ToString("##0.00")
            End If

            If iRowCnt = 33 And iSkipOther = 0 Then
                nValue = avionics2.nav_radial_error
                frmMain.dgData.Item(2, iRowCnt).Value = nValue.ToString("##0.00")
            End If

            If iRowCnt = 34 And iSkipOther = 0 Then
                ' This value uses no format string, so it appears as the Double's plain text; for
                ' example, 3 shows as "3".
                nValue = avionics2.nav_backcourse_flags
                frmMain.dgData.Item(2, iRowCnt).Value = nValue.ToString()
            End If

            If iRowCnt = 35 And iSkipOther = 0 Then
                nValue = avionics2.nav_cdi
                frmMain.dgData.Item(2, iRowCnt).Value = nValue.ToString("##0.00")
            End If

            If iRowCnt = 36 And iSkipOther = 0 Then
                nValue = avionics2.nav_gsi
                frmMain.dgData.Item(2, iRowCnt).Value = nValue.ToString("##0.00")
            End If

            If iRowCnt = 37 And iSkipOther = 0 Then
                nValue = avionics2.nav_tofrom
                ' Only 0, 1 and 2 map to "off", "to" and "from". As with COM status, any other
                ' value leaves the text sValue last held. Row 50 repeats this mapping for the HSI.
                If nValue.ToString() = "0" Then sValue = "off"
                If nValue.ToString() = "1" Then sValue = "to"
                If nValue.ToString() = "2" Then sValue = "from"
                frmMain.dgData.Item(2, iRowCnt).Value = sValue
            End If

            If iRowCnt = 38 And iSkipOther = 0 Then
                nValue = avionics2.nav_gs_flag
                If nValue.ToString() = "0" Then sValue = "false" Else sValue = "true"
                frmMain.dgData.Item(2, iRowCnt).Value = sValue
            End If

            If iRowCnt = 39 And iSkipOther = 0 Then
                nValue = avionics2.nav_obs
                frmMain.dgData.Item(2, iRowCnt).Value = nValue.ToString("##0.00")
            End If

            If iRowCnt = 40 And iSkipOther = 0 Then
                nValue = avionics2.nav_dme
                ' The distance is converted only when the distance combo box holds exactly "Miles"
                ' or "Kilometres". Any other selection shows the unconverted value. Rows 55 and 73
                ' repeat these two tests.
                If frmMain.cboAvionicsDist.Text = "Miles" Then nValue = NM_to_MILE(nValue)
                If frmMain.cboAvionicsDist.Text = "Kilometres" Then nValue = NM_to_KM(nValue)
                frmMain.dgData.Item(2, iRowCnt).Value = nValue.ToString("##00.00")
            End If

            If iRowCnt = 41 And iSkipOther = 0 Then
                nValue = avionics2.nav_dme_speed
                ' Speed uses the speed combo box the same way: "MPH" or "KmH" converts the value,
                ' and any other text leaves it raw. Rows 54 and 74 repeat this.
                If frmMain.cboAvionicsASI.Text = "MPH" Then nValue = KT_to_MPH(nValue)
                If frmMain.cboAvionicsASI.Text = "KmH" Then nValue = KT_to_KMH(nValue)
                frmMain.dgData.Item(2, iRowCnt).Value = nValue.ToString("###000.00")
            End If

            If iRowCnt = 42 And iSkipOther = 0 Then
                nValue = avionics2.nav_codes
                frmMain.dgData.Item(2, iRowCnt).Value = nValue.ToString()
            End If

            If iRowCnt = 43 And iSkipOther = 0 Then
                nValue = avionics2.nav_rel_brg_to_station
                frmMain.dgData.Item(2, iRowCnt).Value = nValue.ToString("##00.00")
            End If

            If iRowCnt = 44 And iSkipOther = 0 Then
                nValue = avionics2.dme_selected
                frmMain.dgData.Item(2, iRowCnt).Value = nValue.ToString("##0.00")
            End If

            If iRowCnt = 45 And iSkipOther = 0 Then
                nValue = avionics2.dme_audio
                If nValue.ToString() = "0" Then sValue = "false" Else sValue = "true"
                frmMain.dgData.Item(2, iRowCnt).Value = sValue
            End If

            If iRowCnt = 46 And iSkipOther = 0 Then
                nValue = avionics2.hsi_cdi_needle
                ' HSI needles use "##000.00", which pads to three integer digits and keeps the
                ' sign, so -1.5 shows as "-001.50".
                frmMain.dgData.Item(2, iRowCnt).Value = nValue.ToString("##000.00")
            End If

            If iRowCnt = 47 And iSkipOther = 0 Then
                nValue = avionics2.hsi_gsi_needle
                frmMain.dgData.Item(2, iRowCnt).Value = nValue.ToString("##000.00")
            End If

            If iRowCnt = 48 And iSkipOther = 0 Then
                nValue = avionics2.hsi_cdi_needle_valid
                If nValue.ToString() = "0" Then sValue = "false" Else sValue = "true"
                frmMain.dgData.Item(2, iRowCnt).Value = sValue
            End If

            If iRowCnt = 49 And iSkipOther = 0 Then
                nValue = avionics2.hsi_gsi_needle_valid
                If nValue.ToString() = "0" Then sValue = "false" Else sValue = "true"
                frmMain.dgData.Item(2, iRowCnt).Value = sValue
            End If

            If iRowCnt = 50 And iSkipOther = 0 Then
                nValue = avionics2.hsi_tofrom
                If nValue.ToString() = "0" Then sValue = "off"
                If nValue.ToString() = "1" Then sValue = "to"
                If nValue.ToString() = "2" Then sValue = "from"
                frmMain.dgData.Item(2, iRowCnt).Value = sValue
            End If

            If iRowCnt = 51 And iSkipOther = 0 Then
                nValue = avionics2.hsi_brg_valid
                If nValue.ToString() = "0" Then sValue = "false" Else sValue = "true"
                frmMain.dgData.Item(2, iRowCnt).Value = sValue
            End If

            If iRowCnt = 52 And iSkipOther = 0 Then
                nValue = avionics2.hsi_brg
                frmMain.dgData.Item(2, iRowCnt).Value = nValue.ToString("##000.00")
            End If

            If iRowCnt = 53 And iSkipOther = 0 Then
                nValue = avionics2.hsi_has_localiser
                If nValue.ToString() = "0" Then sValue = "false" Else sValue = "true"
                frmMain.dgData.Item(2, iRowCnt).Value = sValue
            End If

            If iRowCnt = 54 And iSkipOther = 0 Then
                nValue = avionics2.hsi_speed
                If frmMain.cboAvionicsASI.Text = "MPH" Then nValue = KT_to_MPH(nValue)
                If frmMain.cboAvionicsASI.Text = "KmH" Then nValue = KT_to_KMH(nValue)
                frmMain.dgData.Item(2, iRowCnt).Value = nValue.ToString("##000.00")
            End If

            If iRowCnt = 55 And iSkipOther = 0 Then
                nValue = avionics2.hsi_distance
                If frmMain.cboAvionicsDist.Text = "Miles" Then nValue = NM_to_MILE(nValue)
                If frmMain.cboAvionicsDist.Text = "Kilometres" Then nValue = NM_to_KM(nValue)
                frmMain.dgData.Item(2, iRowCnt).Value = nValue.ToString("##000.00")
            End If

            'TACAN Radio

            If iRowCnt = 61 Then
                ' Rows 56 to 60 have no block and stay at "-". Like NAV availability, TACAN
                ' availability is shown here but does not change the flag. Whatever row 18 left in
                ' iSkipOther has no effect until row 62 resets it.
                nValue = avionics2.tacan_available
                If nValue.ToString() = "0" Then sValue = "false" Else sValue = "true"
                frmMain.dgData.Item(2, iRowCnt).Value = sValue
            End If

            If iRowCnt = 62 Then
                sValue = ""
                ' The TACAN name alone gates rows 63 to 74. An empty name turns the cell grey and
                ' leaves all of those rows at "-", even when tacan_available is nonzero.
                iSkipOther = 0
                sValue = avionics2.tacan_name.ToString
                If sValue <> "" Then
                    frmMain.dgData.Item(2, iRowCnt).Value = sValue
                    frmMain.dgData.Rows(iRowCnt).Cells(2).Style.BackColor = Color.PaleGreen
                Else
                    frmMain.dgData.Rows(iRowCnt).Cells(2).Style.BackColor = Color.WhiteSmoke
                    iSkipOther = 1
                End If
            End If

            If iRowCnt = 63 And iSkipOther = 0 Then
                ' As with the ADF ident, an empty TACAN ident replaces the "-" with an empty cell.
                frmMain.dgData.Item(2, iRowCnt).Value = avionics2.tacan_ident.ToString()
            End If

            If iRowCnt = 64 And iSkipOther = 0 Then
                nValue = avionics2.tacan_dme_audio
                If nValue.ToString() = "0" Then sValue = "false" Else sValue = "true"
                frmMain.dgData.Item(2, iRowCnt).Value = sValue
            End If

            If iRowCnt = 65 And iSkipOther = 0 Then
                nValue = avionics2.tacan_audio
                If nValue.ToString() = "0" Then sValue = "false" Else sValue = "true"
                frmMain.dgData.Item(2, iRowCnt).Value = sValue
            End If

            If iRowCnt = 66 And iSkipOther = 0 Then
                nValue = avionics2.tacan_active_channel
                frmMain.dgData.Item(2, iRowCnt).Value = nValue.ToString("##000.00")
            End If

            If iRowCnt = 67 And iSkipOther = 0 Then
                nValue = avionics2.tacan_standby_channel
                frmMain.dgData.Item(2, iRowCnt).Value = nValue.ToString("##000.00")
            End If

            If iRowCnt = 68 And iSkipOther = 0 Then
                nValue = avionics2.tacan_xy_band
                ' Only an exact 0 is reported as band x; every other value becomes band y.
                If nValue.ToString() = "0" Then sValue = "band x" Else sValue = "band y"
                frmMain.dgData.Item(2, iRowCnt).Value = sValue
            End If

            If iRowCnt = 69 And iSkipOther = 0 Then
                nValue = avionics2.tacan_radial
                frmMain.dgData.Item(2, iRowCnt).Value = nValue.ToString("##00.00")
            End If

            If iRowCnt = 70 And iSkipOther = 0 Then
                nValue = avionics2.tacan_signal
                frmMain.dgData.Item(2, iRowCnt).Value = nValue.ToString("##0.00")
            End If

            If iRowCnt = 71 And iSkipOther = 0 Then
                nValue = avionics2.tacan_has_nav
                If nValue.ToString() = "0" Then sValue = "false" Else sValue = "true"
                frmMain.dgData.Item(2, iRowCnt).Value = sValue
            End If

            If iRowCnt = 72 And iSkipOther = 0 Then
                nValue = avionics2.tacan_magvar
                frmMain.dgData.Item(2, iRowCnt).Value = nValue.ToString("##00.00")
            End If

            If iRowCnt = 73 And iSkipOther = 0 Then
                nValue = avionics2.tacan_dme
                If frmMain.cboAvionicsDist.Text = "Miles" Then nValue = NM_to_MILE(nValue)
                If frmMain.cboAvionicsDist.Text = "Kilometres" Then nValue = NM_to_KM(nValue)
                ' The TACAN distance is padded to two integer digits, while the HSI distance in
                ' row 55 is padded to three, so equal values can display differently.
                frmMain.dgData.Item(2, iRowCnt).Value = nValue.ToString("##00.00")
            End If

            If iRowCnt = 74 And iSkipOther = 0 Then
                nValue = avionics2.tacan_dme_speed
                If frmMain.cboAvionicsASI.Text = "MPH" Then nValue = KT_to_MPH(nValue)
                If frmMain.cboAvionicsASI.Text = "KmH" Then nValue = KT_to_KMH(nValue)
                frmMain.dgData.Item(2, iRowCnt).Value = nValue.ToString("##00.00")
            End If

        Next

    End Sub

End Module
