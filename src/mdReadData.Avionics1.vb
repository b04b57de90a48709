' Fills the main form's data grid with one snapshot of channel-1 avionics data, as a two-column
' table of labels and values. When COM, NAV and TACAN all report unavailable, the page is blanked
' and the method returns. Otherwise it builds the label rows once per page visit, using the shared
' pageLoad marker (9 means this page's rows are in place), and rewrites the value column on every
' call. Values are written only while all four avionics unit boxes have a selection; if any is
' empty, it is painted red and the grid keeps its earlier values. During the value pass, a local
' flag set by availability and name rows decides which following rows are filled and which keep a
' dash.
Option Strict Off
Option Explicit On

Imports LockheedMartin.Prepar3D.SimConnect
Imports System

Partial Module mdReadData

    ''' <summary>
    ''' Reads only the passed snapshot, the form's controls and pageLoad, and it writes only to the
    ''' form and pageLoad. Labels and values are matched purely by row index.
    ''' </summary>
    Public Sub readAvionics1(avionics As Avionics_Channel1_Data)

        Dim i As Integer = 0
        ' Each numeric field is copied into this Double so that one "0" text test and one set of
        ' format strings serve every row; the implicit conversion relies on Option Strict being
        ' Off.
        Dim Data0 As Double = 0
        ' Data is scratch text reused from row to row, so every branch that writes it must set it
        ' before the cell is assigned.
        Dim Data As String = Nothing
        ' Being a local, null_flag is 0 at the start of every call. A value of 1 means the rows
        ' that follow belong to a unit reported absent or unnamed, and they are skipped until
        ' null_flag is set again at index 9, 18, 62 or 75.
        Dim null_flag As Integer = 0

        ' Headers are switched on before the availability test, so the No Data header set below is
        ' visible.
        frmMain.dgData.ColumnHeadersVisible = True

        ' The page is blanked only when COM, NAV and TACAN are all unavailable; ADF and
        ' transponder availability play no part in this test. Rows built on an earlier pass stay
        ' in the grid, and pageLoad is cleared so that the page is built again when data returns.
        If avionics.com_available.ToString = "0" And avionics.nav_available.ToString = "0" And avionics.tacan_available.ToString = "0" Then
            frmMain.dgData.Columns.Item(0).HeaderText = "No Data"

            ' All four value columns are hidden, so only column 0 with its No Data header remains
            ' on show.
            frmMain.dgData.Columns("clData1").Visible = False
            frmMain.dgData.Columns("clData2").Visible = False
            frmMain.dgData.Columns("clData3").Visible = False
            frmMain.dgData.Columns("clData4").Visible = False
            frmMain.grpAvionics.Visible = False
            pageLoad = -1

            Exit Sub
        End If

        ' These two visibility settings run on every call that passes the availability test, not
        ' only when the rows are rebuilt.
        frmMain.grpAvionics.Visible = True
        frmMain.grpBlank.Visible = False

        ' Row labels are built once, the first time this page is shown after pageLoad held another
        ' value; later passes only rewrite the values. Setting pageLoad to 9 before the loop is
        ' what stops rows being appended again on the next update, and rows left from an earlier
        ' build are cleared first.
        If pageLoad <> 9 Then
            pageLoad = 9
            frmMain.dgData.Rows.Clear()

            ' Only clData1 carries values on this page, so the other three value columns are
            ' hidden on each rebuild.
            frmMain.dgData.Columns("clData2").Visible = False
            frmMain.dgData.Columns("clData3").Visible = False
            frmMain.dgData.Columns("clData4").Visible = False

            frmMain.dgData.Columns.Item(0).HeaderText = "Source"
            frmMain.dgData.Columns.Item(1).HeaderText = "Channel 1"

            ' The value loop below writes to the same indices, so a label added or moved here must
            ' be matched there, along with the indices where null_flag is set and reset. Labels
            ' exist for indices 0 to 76; any further rows that nAvionicsItems asks for get no
            ' label from this loop.
            For i = 0 To nAvionicsItems - 1
                ' Each row is a clone of whatever row sits at index 0 after the clear, so a row
                ' must still be there or the indexer throws. Clone returns Object, and assigning
                ' it to a DataGridViewRow compiles only because Option Strict is Off.
                Dim r1 As DataGridViewRow = frmMain.dgData.Rows(0).Clone

                If i = 0 Then r1.Cells(0).Value = ("ADF available")
                If i = 1 Then r1.Cells(0).Value = ("ADF name")
                If i = 2 Then r1.Cells(0).Value = ("ADF ident")
                If i = 3 Then r1.Cells(0).Value = ("ADF sound")
                If i = 4 Then r1.Cells(0).Value = ("ADF active freq")
                If i = 5 Then r1.Cells(0).Value = ("ADF standby freq")
                If i = 6 Then r1.Cells(0).Value = ("ADF radial")
                If i = 7 Then r1.Cells(0).Value = ("ADF signal")
                If i = 8 Then r1.Cells(0).Value = ("ADF card")
                If i = 9 Then r1.Cells(0).Value = ("COM available")
                If i = 10 Then r1.Cells(0).Value = ("COM status")
                If i = 11 Then r1.Cells(0).Value = ("COM receive all")
                If i = 12 Then r1.Cells(0).Value = ("COM test")
                If i = 13 Then r1.Cells(0).Value = ("COM transmit")
                If i = 14 Then r1.Cells(0).Value = ("COM active freq")
                If i = 15 Then r1.Cells(0).Value = ("COM standby freq")
                If i = 16 Then r1.Cells(0).Value = ("NAV available")
                If i = 17 Then r1.Cells(0).Value = ("NAV ident")
                If i = 18 Then r1.Cells(0).Value = ("NAV name")
                If i = 19 Then r1.Cells(0).Value = ("NAV sound")
                If i = 20 Then r1.Cells(0).Value = ("NAV signal")
                If i = 21 Then r1.Cells(0).Value = ("NAV active freq")
                If i = 22 Then r1.Cells(0).Value = ("NAV standby freq")
                If i = 23 Then r1.Cells(0).Value = ("NAV has NAV")
                If i = 24 Then r1.Cells(0).Value = ("NAV has localiser")
                If i = 25 Then r1.Cells(0).Value = ("NAV has DME")
                If i = 26 Then r1.Cells(0).Value = ("NAV has glideslope")
                If i = 27 Then r1.Cells(0).Value = ("NAV glideslope")
                If i = 28 Then r1.Cells(0).Value = ("NAV glideslope error")
                If i = 29 Then r1.Cells(0).Value = ("NAV raw glideslope")
                If i = 30 Then r1.Cells(0).Value = ("NAV localiser")
                If i = 31 Then r1.Cells(0).Value = ("NAV magvar")
                If i = 32 Then r1.Cells(0).Value = ("NAV radial")
                If i = 33 Then r1.Cells(0).Value = ("NAV radial error")
                If i = 34 Then r1.Cells(0).Value = ("NAV backcourse flags")
                If i = 35 Then r1.Cells(0).Value = ("NAV CDI")
                If i = 36 Then r1.Cells(0).Value = ("NAV GSI")
                If i = 37 Then r1.Cells(0).Value = ("NAV ToFrom flags")
                If i = 38 Then r1.Cells(0).Value = ("NAV glideslope flag")
                If i = 39 Then r1.Cells(0).Value = ("NAV OBS")
                If i = 40 Then r1.Cells(0).Value = ("NAV DME")
                If i = 41 Then r1.Cells(0).Value = ("NAV DME speed")
                If i = 42 Then r1.Cells(0).Value = ("NAV codes")
                If i = 43 Then r1.Cells(0).Value = ("NAV relative brg to station")
                If i = 44 Then r1.Cells(0).Value = ("DME selected")
                If i = 45 Then r1.Cells(0).Value = ("DME sound")
                If i = 46 Then r1.Cells(0).Value = ("HSI CDI needle")
                If i = 47 Then r1.Cells(0).Value = ("HSI GSI needle")
                If i = 48 Then r1.Cells(0).Value = ("HSI CDI needle valid")
                If i = 49 Then r1.Cells(0).Value = ("HSI GSI needle valid")
                If i = 50 Then r1.Cells(0).Value = ("HSI TF flags")
                If i = 51 Then r1.Cells(0).Value = ("HSI bearing valid")
                If i = 52 Then r1.Cells(0).Value = ("HSI bearing")
                If i = 53 Then r1.Cells(0).Value = ("HSI has localiser")
                If i = 54 Then r1.Cells(0).Value = ("HSI speed")
                If i = 55 Then r1.Cells(0).Value = ("HSI distance")
                If i = 56 Then r1.Cells(0).Value = ("Marker beacon state")
                If i = 57 Then r1.Cells(0).Value = ("Marker beacon (outer)")
                If i = 58 Then r1.Cells(0).Value = ("Marker beacon (middle)")
                If i = 59 Then r1.Cells(0).Value = ("Marker beacon (inner)")
                If i = 60 Then r1.Cells(0).Value = ("Marker sound")
                If i = 61 Then r1.Cells(0).Value = ("TACAN available")
                If i = 62 Then r1.Cells(0).Value = ("TACAN name")
                If i = 63 Then r1.Cells(0).Value = ("TACAN ident")
                If i = 64 Then r1.Cells(0).Value = ("TACAN DME sound")
                If i = 65 Then r1.Cells(0).Value = ("TACAN sound")
                If i = 66 Then r1.Cells(0).Value = ("TACAN active channel")
                If i = 67 Then r1.Cells(0).Value = ("TACAN standby channel")
                If i = 68 Then r1.Cells(0).Value = ("TACAN XY band")
                If i = 69 Then r1.Cells(0).Value = ("TACAN radial")
                If i = 70 Then r1.Cells(0).Value = ("TACAN signal")
                If i = 71 Then r1.Cells(0).Value = ("TACAN has NAV")
                If i = 72 Then r1.Cells(0).Value = ("TACAN magvar")
                If i = 73 Then r1.Cells(0).Value = ("TACAN DME")
                If i = 74 Then r1.Cells(0).Value = ("TACAN DME speed")
                If i = 75 Then r1.Cells(0).Value = ("Transponder avail")
                If i = 76 Then r1.Cells(0).Value = ("Transponder code")

                ' The value loop writes to grid row i, so it relies on each label row landing at
                ' grid index i.
                frmMain.dgData.Rows.Add(r1)
            Next i
            frmMain.dgData.Columns.Item(0).HeaderText = "Source"

            ' clData1 is shown only after the rows exist; the No Data path may have hidden it on
            ' an earlier call.
            frmMain.dgData.Columns("clData1").Visible = True

            frmMain.dgData.Columns.Item(1).HeaderText = "Channel 1"

        End If

        ' --- UNITS --- need to process every loop as user might change units on the fly ---- 
        If frmMain.cboAvionicsASI.Text <> "" And frmMain.cboAvionicsDist.Text <> "" And frmMain.cboAvionicsLatLon.Text <> "" And frmMain.cboAvionicsAlt.Text <> "" Then
            ' Painting all four boxes white with blue text undoes any red warning left by the Else
            ' branch on an earlier call.
            frmMain.cboAvionicsASI.BackColor = System.Drawing.Color.White
            frmMain.cboAvionicsASI.ForeColor = System.Drawing.Color.MediumBlue
            frmMain.cboAvionicsDist.BackColor = System.Drawing.Color.White
            frmMain.cboAvionicsDist.ForeColor = System.Drawing.Color.MediumBlue
            frmMain.cboAvionicsLatLon.BackColor = System.Drawing.Color.White
            frmMain.cboAvionicsLatLon.ForeColor = System.Drawing.Color.MediumBlue
            frmMain.cboAvionicsAlt.BackColor = System.Drawing.Color.White
            frmMain.cboAvionicsAlt.ForeColor = System.Drawing.Color.MediumBlue

            ' Every value cell is reset to a dash first, so a row skipped because of null_flag
            ' shows "-" instead of the value from the last call. Cell back colours are not reset
            ' here.
            For i = 0 To nAvionicsItems - 1
                frmMain.dgData.Item(1, i).Value = ("-")
            Next i

            ' Each pass matches at most one If block, chosen by index. The order still matters,
            ' because null_flag set at one index is read by the rows after it. For example, with
            ' ADF unavailable, index 0 sets it to 1, indices 1 to 8 keep "-", and index 9 sets it
            ' again from COM availability.
            For i = 0 To nAvionicsItems - 1

                If i = 0 Then
                    Data0 = avionics.adf_available
                    ' Only a value whose text is "0" reads "false", and that case alone sets
                    ' null_flag; any other value, such as 1 or 0.5, reads "true".
                    If Data0.ToString = "0" Then Data = "false" Else Data = "true"
                    If Data = "false" Then null_flag = 1
                    frmMain.dgData.Item(1, i).Value = (Data)
                End If
                If i = 1 And null_flag = 0 Then
                    ' An empty ADF name leaves the dash and greys the cell, while a non-empty name
                    ' is written on a pale green cell. Unlike the NAV and TACAN names, the ADF
                    ' name does not gate the rows after it.
                    Data = ""
                    Data = avionics.adf_name.ToString
                    If Data <> "" Then
                        frmMain.dgData.Item(1, i).Value = (Data)
                        frmMain.dgData.Rows(i).Cells(1).Style.BackColor = Color.PaleGreen
                    Else
                        frmMain.dgData.Rows(i).Cells(1).Style.BackColor = Color.WhiteSmoke
                    End If
                End If
                If i = 2 And null_flag = 0 Then
                    frmMain.dgData.Item(1, i).Value = (avionics.adf_ident.ToString)
                End If
                If i = 3 And null_flag = 0 Then
                    Data0 = avionics.adf_audio
                    If Data0.ToString = "0" Then Data = "false" Else Data = "true"
                    frmMain.dgData.Item(1, i).Value = (Data)
                End If
                If i = 4 And null_flag = 0 Then
                    ' Dividing by 1000 with format ###000.0 gives at least three integer digits
                    ' and one decimal: 350000 shows as "350.0" and 95000 as "095.0".
                    frmMain.dgData.Item(1, i).Value = ((avionics.adf_active_freq / 1000).ToString("###000.0"))
                End If
                If i = 5 And null_flag = 0 Then
                    frmMain.dgData.Item(1, i).Value = ((avionics.adf_standby_freq / 1000).ToString("###000.0"))
                End If
                If i = 6 And null_flag = 0 Then
                    Data0 = avionics.adf_radial
                    ' ##0.00 keeps at least one integer digit and two decimals, so 7.5 shows as
                    ' "7.50".
                    frmMain.dgData.Item(1, i).Value = (Data0.ToString("##0.00"))
                End If
                If i = 7 And null_flag = 0 Then
                    Data0 = avionics.adf_signal
                    frmMain.dgData.Item(1, i).Value = (Data0.ToString("##0.00"))
                End If
                If i = 8 And null_flag = 0 Then
                    Data0 = avionics.adf_card
                    frmMain.dgData.Item(1, i).Value = (Data0.ToString("##0.00"))
                End If
                If i = 9 Then
                    ' null_flag is reset before the COM test so that an absent ADF does not hide
                    ' the COM rows.
                    null_flag = 0
                    Data0 = avionics.com_available
                    If Data0.ToString = "0" Then Data = "false" Else Data = "true"
                    If Data = "false" Then null_flag = 1
                    frmMain.dgData.Item(1, i).Value = (Data)
                End If
                If i = 10 And null_flag = 0 Then
                    Data0 = avionics.com_status
                    If Data0 = -1 Then Data = "invalid"
                    If Data0 = 0 Then Data = "ok"
                    If Data0 = 1 Then Data = "does not exist"
                    If Data0 = 2 Then Data = "no power"
                    If Data0 = 3 Then Data = "failed"
                    frmMain.dgData.Item(1, i).Value = (Data)
                End If
                If i = 11 And null_flag = 0 Then
                    Data0 = avionics.com_receive_all
                    If Data0.ToString = "0" Then Data = "false" Else Data = "true"
                    frmMain.dgData.Item(1, i).Value = (Data)
                End If
                If i = 12 And null_flag = 0 Then
                    Data0 = avionics.com_test
                    If Data0.ToString = "0" Then Data = "off" Else Data = "on"
                    frmMain.dgData.Item(1, i).Value = (Data)
                End If
                If i = 13 And null_flag = 0 Then
                    Data0 = avionics.com_transmit
                    If Data0.ToString = "0" Then Data = "false" Else Data = "true"
                    frmMain.dgData.Item(1, i).Value = (Data)
                End If
                If i = 14 And null_flag = 0 Then
                    ' Dividing by 1000000 with ###000.000 gives three decimals: 118250000 shows as
                    ' "118.250".
                    frmMain.dgData.Item(1, i).Value = ((avionics.com_active_freq / 1000000).ToString("###000.000"))
                End If
                If i = 15 And null_flag = 0 Then
                    frmMain.dgData.Item(1, i).Value = ((avionics.com_standby_freq / 1000000).ToString("###000.000"))
                End If
                If i = 16 Then
                    ' NAV availability is shown but does not touch null_flag. It gates the NAV
                    ' ident at row 17, and rows 19 to 55 are gated on the NAV name at row 18.
                    Data0 = avionics.nav_available
                    If Data0.ToString = "0" Then Data = "false" Else Data = "true"
                    frmMain.dgData.Item(1, i).Value = (Data)
                End If
                ' The field is compared directly rather than through null_flag, which at this
                ' index still holds the COM result from index 9.
                If i = 17 And avionics.nav_available <> 0 Then
                    frmMain.dgData.Item(1, i).Value = (avionics.nav_ident.ToString)
                End If
                If i = 18 Then
                    Data = ""
                    ' The reset keeps the COM result from carrying into the NAV rows; an empty
                    ' name greys its cell, keeps its dash and sets the flag.
                    null_flag = 0
                    Data = avionics.nav_name.ToString
                    If Data <> "" Then
                        frmMain.dgData.Item(1, i).Value = (Data)
                        frmMain.dgData.Rows(i).Cells(1).Style.BackColor = Color.PaleGreen
                    Else
                        frmMain.dgData.Rows(i).Cells(1).Style.BackColor = Color.WhiteSmoke
                        null_flag = 1
                    End If
                End If
                If i = 19 And null_flag = 0 Then
                    Data0 = avionics.nav_audio
                    If Data0.ToString = "0" Then Data = "false" Else Data = "true"
                    frmMain.dgData.Item(1, i).Value = (Data)
                End If
                If i = 20 And null_flag = 0 Then
                    Data0 = avionics.nav_signal
                    frmMain.dgData.Item(1, i).Value = (Data0.ToString("##0.00"))
                End If
                If i = 21 And null_flag = 0 Then
                    ' navCode produces the displayed text from the raw frequency, and no scaling
                    ' is applied here, unlike the ADF and COM frequency rows.
                    Data = navCode(avionics.nav_active_freq)
                    frmMain.dgData.Item(1, i).Value = (Data)
                End If
                If i = 22 And null_flag = 0 Then
                    Data = navCode(avionics.nav_standby_freq)
                    frmMain.dgData.Item(1, i).Value = (Data)
                End If
                If i = 23 And null_flag = 0 Then
                    Data0 = avionics.nav_has_nav
                    If Data0.ToString = "0" Then Data = "false" Else Data = "true"
                    frmMain.dgData.Item(1, i).Value = (Data)
                End If
                If i = 24 And null_flag = 0 Then
                    Data0 = avionics.nav_has_localiser
                    If Data0.ToString = "0" Then Data = "false" Else Data = "true"
                    frmMain.dgData.Item(1, i).Value = (Data)
                End If
                If i = 25 And null_flag = 0 Then
                    Data0 = avionics.nav_has_dme
                    If Data0.ToString = "0" Then Data = "false" Else Data = "true"
                    frmMain.dgData.Item(1, i).Value = (Data)
                End If
                If i = 26 And null_flag = 0 Then
                    Data0 = avionics.nav_has_glideslope
                    If Data0.ToString = "0" Then Data = "false" Else Data = "true"
                    frmMain.dgData.Item(1, i).Value = (Data)
                End If
                If i = 27 And null_flag = 0 Then
                    Data0 = avionics.nav_glideslope
                    frmMain.dgData.Item(1, i).Value = (Data0.ToString("##0.00"))
                End If
                If i = 28 And null_flag = 0 Then
                    Data0 = avionics.nav_glideslope_error
                    frmMain.dgData.Item(1, i).Value = (Data0.ToString("##0.00"))
                End If
                If i = 29 And null_flag = 0 Then
                    Data0 = avionics.nav_raw_glideslope
                    frmMain.dgData.Item(1, i).Value = (Data0.ToString("##0.00"))
                End If
                If i = 30 And null_flag = 0 Then
                    Data0 = avionics.nav_localiser
                    frmMain.dgData.Item(1, i).Value = (Data0.ToString("##0.00"))
                End If
                If i = 31 And null_flag = 0 Then
                    Data0 = avionics.nav_magvar
                    frmMain.dgData.Item(1, i).Value = (Data0.ToString("##0.00"))
                End If
                If i = 32 And null_flag = 0 Then
                    Data0 = avionics.nav_radial
                    frmMain.dgData.Item(1, i).Value = (Data0.ToString("##0.00"))
                End If
                If i = 33 And null_flag = 0 Then
                    Data0 = avionics.nav_radial_error
                    frmMain.dgData.Item(1, i).Value = (Data0.ToString("##0.00"))
                End If
                If i = 34 And null_flag = 0 Then
                    Data0 = avionics.nav_backcourse_flags
                    ' The flag fields at indices 34 and 42 are shown as bare numbers in the
                    ' default Double format, not decoded into text.
                    frmMain.dgData.Item(1, i).Value = (Data0.ToString())
                End If
                If i = 35 And null_flag = 0 Then
                    Data0 = avionics.nav_cdi
                    frmMain.dgData.Item(1, i).Value = (Data0.ToString("##0.00"))
                End If
                If i = 36 And null_flag = 0 Then
                    Data0 = avionics.nav_gsi
                    frmMain.dgData.Item(1, i).Value = (Data0.ToString("##0.00"))
                End If
                If i = 37 And null_flag = 0 Then
                    Data0 = avionics.nav_tofrom
                    If Data0.ToString = "0" Then Data = "off"
                    If Data0.ToString = "1" Then Data = "to"
                    If Data0.ToString = "2" Then Data = "from"
                    frmMain.dgData.Item(1, i).Value = (Data)
                End If
                If i = 38 And null_flag = 0 Then
                    Data0 = avionics.nav_gs_flag
                    If Data0.ToString = "0" Then Data = "false" Else Data = "true"
                    frmMain.dgData.Item(1, i).Value = (Data)
                End If
                If i = 39 And null_flag = 0 Then
                    Data0 = avionics.nav_obs
                    frmMain.dgData.Item(1, i).Value = (Data0.ToString("##0.00"))
                End If
                If i = 40 And null_flag = 0 Then
                    Data0 = avionics.nav_dme
                    ' The distance box must read exactly "Miles" or "Kilometres" for a conversion
                    ' to apply; any other selection shows the field as received. ##00.00 pads to
                    ' two integer digits, so 5.2 shows as "05.20".
                    If frmMain.cboAvionicsDist.Text = "Miles" Then Data0 = (NM_to_MILE(Data0))
                    If frmMain.cboAvionicsDist.Text = "Kilometres" Then Data0 = (NM_to_KM(Data0))
                    frmMain.dgData.Item(1, i).Value = (Data0.ToString("##00.00"))
                End If
                If i = 41 And null_flag = 0 Then
                    Data0 = avionics.nav_dme_speed
                    ' The speed conversion is chosen by the ASI box reading "MPH" or "KmH"; other
                    ' text leaves the raw value. ###000.00 pads to three integer digits, so 85
                    ' shows as "085.00".
                    If frmMain.cboAvionicsASI.Text = "MPH" Then Data0 = (KT_to_MPH(Data0))
                    If frmMain.cboAvionicsASI.Text = "KmH" Then Data0 = (KT_to_KMH(Data0))
                    frmMain.dgData.Item(1, i).Value = (Data0.ToString("###000.00"))
                End If
                If i = 42 And null_flag = 0 Then
                    Data0 = avionics.nav_codes
                    frmMain.dgData.Item(1, i).Value = (Data0.ToString())
                End If
                If i = 43 And null_flag = 0 Then
                    Data0 = avionics.nav_rel_brg_to_station
                    frmMain.dgData.Item(1, i).Value = (Data0.ToString("##00.00"))
                End If
                If i = 44 And null_flag = 0 Then
                    Data0 = avionics.dme_selected
                    frmMain.dgData.Item(1, i).Value = (Data0.ToString("##0.00"))
                End If
                If i = 45 And null_flag = 0 Then
                    Data0 = avionics.dme_audio
                    If Data0.ToString = "0" Then Data = "false" Else Data = "true"
                    frmMain.dgData.Item(1, i).Value = (Data)
                End If
                If i = 46 And null_flag = 0 Then
                    Data0 = avionics.hsi_cdi_needle
                    ' ##000.00 pads to three integer digits and places the sign in front, so a
                    ' needle value of -12.5 shows as "-012.50".
                    frmMain.dgData.Item(1, i).Value = (Data0.ToString("##000.00"))
                End If
                If i = 47 And null_flag = 0 Then
                    Data0 = avionics.hsi_gsi_needle
                    frmMain.dgData.Item(1, i).Value = (Data0.ToString("##000.00"))
                End If
                If i = 48 And null_flag = 0 Then
                    Data0 = avionics.hsi_cdi_needle_valid
                    If Data0.ToString = "0" Then Data = "false" Else Data = "true"
                    frmMain.dgData.Item(1, i).Value = (Data)
                End If
                If i = 49 And null_flag = 0 Then
                    Data0 = avionics.hsi_gsi_needle_valid
                    If Data0.ToString = "0" Then Data = "false" Else Data = "true"
                    frmMain.dgData.Item(1, i).Value = (Data)
                End If
                If i = 50 And null_flag = 0 Then
                    Data0 = avionics.hsi_tofrom
                    If Data0.ToString = "0" Then Data = "off"
                    If Data0.ToString = "1" Then Data = "to"
                    If Data0.ToString = "2" Then Data = "from"
                    frmMain.dgData.Item(1, i).Value = (Data)
                End If
                If i = 51 And null_flag = 0 Then
                    Data0 = avionics.hsi_brg_valid
                    If Data0.ToString = "0" Then Data = "false" Else Data = "true"
                    frmMain.dgData.Item(1, i).Value = (Data)
                End If
                If i = 52 And null_flag = 0 Then
                    Data0 = avionics.hsi_brg
                    frmMain.dgData.Item(1, i).Value = (Data0.ToString("##000.00"))
                End If
                If i = 53 And null_flag = 0 Then
                    Data0 = avionics.hsi_has_localiser
                    If Data0.ToString = "0" Then Data = "false" Else Data = "true"
                    frmMain.dgData.Item(1, i).Value = (Data)
                End If
                If i = 54 And null_flag = 0 Then
                    ' Uses the same ASI box selection as the DME speed row, so both speeds always
                    ' show in one unit.
                    Data0 = avionics.hsi_speed
                    If frmMain.cboAvionicsASI.Text = "MPH" Then Data0 = (KT_to_MPH(Data0))
                    If frmMain.cboAvionicsASI.Text = "KmH" Then Data0 = (KT_to_KMH(Data0))
                    frmMain.dgData.Item(1, i).Value = (Data0.ToString("##000.00"))
                End If
                If i = 55 And null_flag = 0 Then
                    ' Uses the same distance selection as the NAV DME row.
                    Data0 = avionics.hsi_distance
                    If frmMain.cboAvionicsDist.Text = "Miles" Then Data0 = (NM_to_MILE(Data0))
                    If frmMain.cboAvionicsDist.Text = "Kilometres" Then Data0 = (NM_to_KM(Data0))
                    frmMain.dgData.Item(1, i).Value = (Data0.ToString("##000.00"))
                End If
                If i = 56 Then
                    ' Indices 56 to 61 have no gate and are written on every pass, so the marker
                    ' and TACAN availability rows show even when the NAV name was empty and
                    ' null_flag is 1.
                    Data0 = avionics.marker_beacon_state
                    If Data0.ToString = "0" Then Data = "none"
                    If Data0.ToString = "1" Then Data = "outer"
                    If Data0.ToString = "2" Then Data = "middle"
                    If Data0.ToString = "3" Then Data = "inner"
                    frmMain.dgData.Item(1, i).Value = (Data)
                End If
                If i = 57 Then
                    Data0 = avionics.marker_beacon_outer
                    If Data0.ToString = "0" Then Data = "false" Else Data = "true"
                    ' Marker rows are recoloured on every pass, green while the beacon reads true
                    ' and grey otherwise, so the colour always follows the current snapshot.
                    If Data = "true" Then
                        frmMain.dgData.Rows(i).Cells(1).Style.BackColor = Color.PaleGreen
                    Else
                        frmMain.dgData.Rows(i).Cells(1).Style.BackColor = Color.WhiteSmoke
                    End If
                    frmMain.dgData.Item(1, i).Value = (Data)
                End If
                If i = 58 Then
                    Data0 = avionics.marker_beacon_middle
                    If Data0.ToString = "0" Then Data = "false" Else Data = "true"
                    If Data = "true" Then
                        frmMain.dgData.Rows(i).Cells(1).Style.BackColor = Color.PaleGreen
                    Else
                        frmMain.dgData.Rows(i).Cells(1).Style.BackColor = Color.WhiteSmoke
                    End If
                    frmMain.dgData.Item(1, i).Value = (Data)
                End If
                If i = 59 Then
                    Data0 = avionics.marker_beacon_inner
                    If Data0.ToString = "0" Then Data = "false" Else Data = "true"
                    If Data = "true" Then
                        frmMain.dgData.Rows(i).Cells(1).Style.BackColor = Color.PaleGreen
                    Else
                        frmMain.dgData.Rows(i).Cells(1).Style.BackColor = Color.WhiteSmoke
                    End If
                    frmMain.dgData.Item(1, i).Value = (Data)
                End If
                If i = 60 Then
                    Data0 = avionics.marker_audio
                    If Data0.ToString = "0" Then Data = "false" Else Data = "true"
                    frmMain.dgData.Item(1, i).Value = (Data)
                End If
                If i = 61 Then
                    ' TACAN availability is displayed but gates nothing; the TACAN rows depend on
                    ' the name at index 62.
                    Data0 = avionics.tacan_available
                    If Data0.ToString = "0" Then Data = "false" Else Data = "true"
                    frmMain.dgData.Item(1, i).Value = (Data)
                End If
                If i = 62 Then
                    Data = ""
                    ' The reset stops the NAV name result from hiding or showing the TACAN rows;
                    ' an empty TACAN name sets the flag for indices 63 to 74.
                    null_flag = 0
                    Data = avionics.tacan_name.ToString
                    If Data <> "" Then
                        frmMain.dgData.Item(1, i).Value = (Data)
                        frmMain.dgData.Rows(i).Cells(1).Style.BackColor = Color.PaleGreen
                    Else
                        frmMain.dgData.Rows(i).Cells(1).Style.BackColor = Color.WhiteSmoke
                        null_flag = 1
                    End If
                End If
                If i = 63 And null_flag = 0 Then
                    frmMain.dgData.Item(1, i).Value = (avionics.tacan_ident.ToString)
                End If
                If i = 64 And null_flag = 0 Then
                    Data0 = avionics.tacan_dme_audio
                    If Data0.ToString = "0" Then Data = "false" Else Data = "true"
                    frmMain.dgData.Item(1, i).Value = (Data)
                End If
                If i = 65 And null_flag = 0 Then
                    Data0 = avionics.tacan_audio
                    If Data0.ToString = "0" Then Data = "false" Else Data = "true"
                    frmMain.dgData.Item(1, i).Value = (Data)
                End If
                If i = 66 And null_flag = 0 Then
                    Data0 = avionics.tacan_active_channel
                    ' Channels use ##000.00, so channel 45 shows as "045.00".
                    frmMain.dgData.Item(1, i).Value = (Data0.ToString("##000.00"))
                End If
                If i = 67 And null_flag = 0 Then
                    Data0 = avionics.tacan_standby_channel
                    frmMain.dgData.Item(1, i).Value = (Data0.ToString("##000.00"))
                End If
                If i = 68 And null_flag = 0 Then
                    Data0 = avionics.tacan_xy_band
                    ' Only a band value whose text is "0" shows band x; any other value shows band
                    ' y.
                    If Data0.ToString = "0" Then Data = "band x" Else Data = "band y"
                    frmMain.dgData.Item(1, i).Value = (Data)
                End If
                If i = 69 And null_flag = 0 Then
                    Data0 = avionics.tacan_radial
                    frmMain.dgData.Item(1, i).Value = (Data0.ToString("##00.00"))
                End If
                If i = 70 And null_flag = 0 Then
                    Data0 = avionics.tacan_signal
                    frmMain.dgData.Item(1, i).Value = (Data0.ToString("##0.00"))
                End If
                If i = 71 And null_flag = 0 Then
                    Data0 = avionics.tacan_has_nav
                    If Data0.ToString = "0" Then Data = "false" Else Data = "true"
                    frmMain.dgData.Item(1, i).Value = (Data)
                End If
                If i = 72 And null_flag = 0 Then
                    Data0 = avionics.tacan_magvar
                    frmMain.dgData.Item(1, i).Value = (Data0.ToString("##00.00"))
                End If
                If i = 73 And null_flag = 0 Then
                    Data0 = avionics.tacan_dme
                    ' TACAN distance and speed follow the same box selections as the NAV DME rows.
                    If frmMain.cboAvionicsDist.Text = "Miles" Then Data0 = (NM_to_MILE(Data0))
                    If frmMain.cboAvionicsDist.Text = "Kilometres" Then Data0 = (NM_to_KM(Data0))
                    frmMain.dgData.Item(1, i).Value = (Data0.ToString("##00.00"))
                End If
                If i = 74 And null_flag = 0 Then
                    Data0 = avionics.tacan_dme_speed
                    If frmMain.cboAvionicsASI.Text = "MPH" Then Data0 = (KT_to_MPH(Data0))
                    If frmMain.cboAvionicsASI.Text = "KmH" Then Data0 = (KT_to_KMH(Data0))
                    frmMain.dgData.Item(1, i).Value = (Data0.ToString("##00.00"))
                End If
                If i = 75 Then
                    ' null_flag is reset before the test so that an empty TACAN name cannot hide
                    ' the transponder rows; only an unavailable transponder leaves the code at
                    ' "-".
                    null_flag = 0
                    Data0 = avionics.transponder_available
                    If Data0.ToString = "0" Then Data = "false" Else Data = "true"
                    If Data = "false" Then null_flag = 1
                    frmMain.dgData.Item(1, i).Value = (Data)
                End If
                If i = 76 And null_flag = 0 Then
                    Data0 = avionics.transponder_code
                    ' transponderCode builds the displayed text from the Double, and its result is
                    ' written as returned.
                    frmMain.dgData.Item(1, i).Value = (transponderCode(Data0))
                End If

            Next i

        Else
            ' This branch is reached when any unit box is empty. No value is written, so the value
            ' column keeps whatever it held before. Each empty box turns red with black text, and
            ' a filled one goes back to white with blue text.
            If frmMain.cboAvionicsASI.Text = "" Then
                frmMain.cboAvionicsASI.BackColor = System.Drawing.Color.Red
                frmMain.cboAvionicsASI.ForeColor = System.Drawing.Color.Black
            Else
                frmMain.cboAvionicsASI.BackColor = System.Drawing.Color.White
                frmMain.cboAvionicsASI.ForeColor = System.Drawing.Color.MediumBlue
            End If

            If frmMain.cboAvionicsDist.Text = "" Then
                frmMain.cboAvionicsDist.BackColor = System.Drawing.Color.Red
                frmMain.cboAvionicsDist.ForeColor = System.Drawing.Color.Black
            Else
                frmMain.cboAvionicsDist.BackColor = System.Drawing.Color.White
                frmMain.cboAvionicsDist.ForeColor = System.Drawing.Color.MediumBlue
            End If

            If frmMain.cboAvionicsLatLon.Text = "" Then
                frmMain.cboAvionicsLatLon.BackColor = System.Drawing.Color.Red
                frmMain.cboAvionicsLatLon.ForeColor = System.Drawing.Color.Black
            Else
                frmMain.cboAvionicsLatLon.BackColor = System.Drawing.Color.White
                frmMain.cboAvionicsLatLon.ForeColor = System.Drawing.Color.MediumBlue
            End If

            If frmMain.cboAvionicsAlt.Text = "" Then
                frmMain.cboAvionicsAlt.BackColor = System.Drawing.Color.Red
                frmMain.cboAvionicsAlt.ForeColor = System.Drawing.Color.Black
            Else
                frmMain.cboAvionicsAlt.BackColor = System.Drawing.Color.White
                frmMain.cboAvionicsAlt.ForeColor = System.Drawing.Color.MediumBlue
            End If
        End If

    End Sub

End Module
