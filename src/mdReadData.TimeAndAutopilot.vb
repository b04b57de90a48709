' Fills the shared main-form grid with either simulator time values or autopilot state, using the
' same two-pass pattern for each. The shared pageLoad marker records which page the grid currently
' shows. When it differs from a routine's page number (16 for time, 17 for autopilot), the routine
' clones the grid's row 0 once per item and adds it with a label in column 0. Otherwise only the
' values in column 1 are rewritten, by row index. The label pass and the value pass must therefore
' use the same index order. Option Strict Off lets every field be assigned to a Double without
' explicit casts, which the on/off tests below depend on.
Option Strict Off
Option Explicit On

Imports LockheedMartin.Prepar3D.SimConnect

Partial Module mdReadData
	
    ''' <summary>
    ''' Shows one Time_Data snapshot. The label rows are built only when the time page was not
    ''' already showing. The values are filled only when an epoch format has been picked in
    ''' cboEpochTime.
    ''' </summary>
    Public Sub readTime(ByVal time As mdStruct.Time_Data)

        Dim i As Integer
        ' Each field is copied into this Double before it is formatted, so integer fields print
        ' through Double.ToString.
        Dim x As Double
        Dim y As String
        Dim iSeconds As Integer

        ' Headers are switched on each call, because the other pages may leave them hidden.
        frmMain.dgData.ColumnHeadersVisible = True

        ' Setting pageLoad to 16 here makes repeat calls skip the row building. Any other page
        ' that sets a different value causes a rebuild the next time the time page is shown.
        If pageLoad <> 16 Then
            pageLoad = 16

            ' The time page needs only the label column and one value column, so the extra data
            ' columns are hidden and the first widened.
            frmMain.dgData.Columns("clData2").Visible = False
            frmMain.dgData.Columns("clData3").Visible = False
            frmMain.dgData.Columns("clData4").Visible = False
            frmMain.dgData.Columns("clData1").Width = 150

            ' Builds nTimeItems rows. Each index from 0 to 15 gets a label, so nTimeItems must not
            ' exceed 16, or later rows are added with the template's text unchanged.
            For i = 0 To nTimeItems - 1

                Dim nDG As DataGridViewRow

                ' Cloning row 0 gives the new row the grid's column layout and cell styles, so the
                ' grid must already contain at least one row. Clone copies the row's structure,
                ' not its cell values, so column 1 starts empty.
                nDG = frmMain.dgData.Rows(0).Clone
                If i = 0 Then
                    nDG.Cells(0).Value = "Absolute seconds from Jan 1, 0000"
                End If
                If i = 1 Then
                    nDG.Cells(0).Value = "Elapsed sim time"
                End If
                If i = 2 Then
                    nDG.Cells(0).Value = "Local"
                End If
                If i = 3 Then
                    nDG.Cells(0).Value = "Local day of week"
                End If
                If i = 4 Then
                    nDG.Cells(0).Value = "Local day of month"
                End If
                If i = 5 Then
                    nDG.Cells(0).Value = "Local day of year"
                End If
                If i = 6 Then
                    nDG.Cells(0).Value = "Local month of year"
                End If
                If i = 7 Then
                    nDG.Cells(0).Value = "Local year"
                End If
                If i = 8 Then
                    nDG.Cells(0).Value = "Time of day"
                End If
                If i = 9 Then
                    nDG.Cells(0).Value = "Time zone offset from UTC (hours)"
                End If
                If i = 10 Then
                    nDG.Cells(0).Value = "Zulu"
                End If
                If i = 11 Then
                    nDG.Cells(0).Value = "Zulu day of week"
                End If
                If i = 12 Then
                    nDG.Cells(0).Value = "Zulu day of month"
                End If
                If i = 13 Then
                    nDG.Cells(0).Value = "Zulu day of year"
                End If
                If i = 14 Then
                    nDG.Cells(0).Value = "Zulu month of year"
                End If
                If i = 15 Then
                    nDG.Cells(0).Value = "Zulu year"
                End If

                ' Rows are appended, so their position in the grid is the only link between a
                ' label and the value written later at dgData(1, i).
                frmMain.dgData.Rows.Add(nDG)

            Next i

        End If

        ' The header texts are reset on every call, not only when the rows are rebuilt.
        frmMain.dgData.Columns(0).HeaderText = "Source"
        frmMain.dgData.Columns(1).HeaderText = "Current Time"

        ' A VB string compared to Nothing is equal to an empty string, so both tests catch an
        ' unselected combo. In that case no values are written and the rows show only their
        ' labels, or whatever values were written before.
        If frmMain.cboEpochTime.Text = Nothing Or frmMain.cboEpochTime.Text = "" Then

        Else

            ' The value pass walks the same indices as the label pass, so item i always lands in
            ' the row labelled for it.
            For i = 0 To nTimeItems - 1

                If i = 0 Then
                    x = time.epoch
                    ' In "Seconds" mode the epoch value is shown as a whole number by cutting its
                    ' text at the decimal point, not by rounding.
                    If frmMain.cboEpochTime.Text = "Seconds" Then
                        y = x.ToString
                        ' InStr is 1-based. For example, x = 12345.678 gives y = "12345.678",
                        ' InStr returns 6, and Left(y, 5) leaves "12345". If the current culture
                        ' uses a comma as the decimal separator, no "." is found and the full text
                        ' is kept.
                        iSeconds = InStr(y, ".")
                        If iSeconds > 0 Then
                            y = Left(y, iSeconds - 1)
                        End If
                    Else
                        ' Any selection other than "Seconds" passes the raw epoch seconds to
                        ' SECS_to_DHMS instead.
                        y = SECS_to_DHMS(x)
                    End If
                    frmMain.dgData(1, i).Value = y
                End If
                If i = 1 Then
                    x = time.simTime
                    ' Elapsed time, local time and Zulu time all go through SECS_to_DHMS, so these
                    ' three rows share one display format.
                    y = SECS_to_DHMS(x)
                    frmMain.dgData(1, i).Value = y
                End If
                If i = 2 Then
                    x = time.local
                    y = SECS_to_DHMS(x)
                    frmMain.dgData(1, i).Value = y
                End If
                If i = 3 Then
                    x = time.local_day_of_week
                    y = NUM_to_DAYS(x)
                    frmMain.dgData(1, i).Value = y
                End If
                If i = 4 Then
                    x = time.local_day_of_month
                    ' Day and year numbers are written as plain ToString text, with no padding and
                    ' no lookup table.
                    frmMain.dgData(1, i).Value = x.ToString
                End If
                If i = 5 Then
                    x = time.local_day_of_year
                    frmMain.dgData(1, i).Value = x.ToString
                End If
                If i = 6 Then
                    x = time.local_month_of_year
                    y = NUM_to_MONTH(x)
                    frmMain.dgData(1, i).Value = y
                End If
                If i = 7 Then
                    x = time.local_year
                    frmMain.dgData(1, i).Value = x.ToString
                End If
                If i = 8 Then
                    x = time.dddn
                    ' The time-of-day row sends the dddn field to NUM_to_TOD, which turns the
                    ' number into display text.
                    y = NUM_to_TOD(x)
                    frmMain.dgData(1, i).Value = y
                End If
                If i = 9 Then
                    ' The offset field is divided by 3600 to get hours, and Double division keeps
                    ' fractions. For example, -18000 becomes -5 and 19800 becomes 5.5.
                    x = time.utc_offset / 3600
                    frmMain.dgData(1, i).Value = x.ToString
                End If
                If i = 10 Then
                    x = time.zulu
                    y = SECS_to_DHMS(x)
                    frmMain.dgData(1, i).Value = y
                End If
                If i = 11 Then
                    x = time.zulu_day_of_week
                    y = NUM_to_DAYS(x)
                    frmMain.dgData(1, i).Value = y
                End If
                If i = 12 Then
                    x = time.zulu_day_of_month
                    frmMain.dgData(1, i).Value = x.ToString
                End If
                If i = 13 Then
                    x = time.zulu_day_of_year
                    frmMain.dgData(1, i).Value = x.ToString
                End If
                If i = 14 Then
                    x = time.zulu_month_of_year
                    y = NUM_to_MONTH(x)
                    frmMain.dgData(1, i).Value = y
                End If
                If i = 15 Then
                    x = time.zulu_year
                    frmMain.dgData(1, i).Value = x.ToString
                End If

            Next
        End If

    End Sub
    ''' <summary>
    ''' Shows one Autopilot_Data snapshot on the autopilot page. When the data is available, it
    ''' builds the rows if needed. Values are written only when all three unit combos have a
    ''' selection; otherwise the empty combos are highlighted instead.
    ''' </summary>
    Public Sub readAutopilot(ByVal ap As mdStruct.Autopilot_Data)

        Dim i As Integer
        Dim x As Double
        Dim y As String

        frmMain.dgData.ColumnHeadersVisible = True
        ' When the data is unavailable, the grid is reduced to a "No Data" header and the
        ' autopilot group is hidden. The routine returns before pageLoad or any row is touched.
        If ap.available = False Then
            frmMain.dgData.Columns(0).HeaderText = "No Data"
            frmMain.dgData.Columns("clData1").Visible = False
            frmMain.dgData.Columns("clData2").Visible = False
            frmMain.dgData.Columns("clData3").Visible = False
            frmMain.dgData.Columns("clData4").Visible = False
            frmMain.grpAutopilot.Visible = False
            Exit Sub
        End If
        ' The blank placeholder group is hidden only on the available path, so grpAutopilot takes
        ' its place.
        frmMain.grpBlank.Visible = False
        frmMain.grpAutopilot.Visible = True

        ' Marker 17 marks the autopilot page. This block also restores clData1, which the
        ' unavailable branch may have hidden, and sets the header texts.
        If pageLoad <> 17 Then
            pageLoad = 17

            frmMain.dgData.Columns("clData1").Visible = True
            frmMain.dgData.Columns("clData2").Visible = False
            frmMain.dgData.Columns("clData3").Visible = False
            frmMain.dgData.Columns("clData4").Visible = False
            frmMain.dgData.Columns(0).HeaderText = "Source"
            frmMain.dgData.Columns(1).HeaderText = "Data"

            ' The labels below cover indices 0 to 37, so nAutopilotItems must not exceed 38. The
            ' value pass further down uses the same indices.
            For i = 0 To nAutopilotItems - 1

                Dim nDG As DataGridViewRow

                ' As on the time page, each row is a clone of row 0, so the grid must have at
                ' least one row before this runs.
                nDG = frmMain.dgData.Rows(0).Clone
                If i = 0 Then
                    nDG.Cells(0).Value = "Autopilot Available"
                End If
                If i = 1 Then
                    nDG.Cells(0).Value = "Autopilot Master"
                End If
                If i = 2 Then
                    nDG.Cells(0).Value = "Airspeed hold"
                End If
                If i = 3 Then
                    nDG.Cells(0).Value = "Airspeed hold value"
                End If
                If i = 4 Then
                    nDG.Cells(0).Value = "Altitude lock"
                End If
                If i = 5 Then
                    nDG.Cells(0).Value = "Altitude lock height"
                End If
                If i = 6 Then
                    nDG.Cells(0).Value = "Approach hold"
                End If
                If i = 7 Then
                    nDG.Cells(0).Value = "Attitude hold"
                End If
                If i = 8 Then
                    nDG.Cells(0).Value = "Autothrottle active"
                End If
                If i = 9 Then
                    nDG.Cells(0).Value = "Backcourse hold"
                End If
                If i = 10 Then
                    nDG.Cells(0).Value = "Flight director active"
                End If
                If i = 11 Then
                    nDG.Cells(0).Value = "Flight director bank degrees"
                End If
                If i = 12 Then
                    nDG.Cells(0).Value = "Flight director pitch degrees"
                End If
                If i = 13 Then
                    nDG.Cells(0).Value = "Glideslope hold"
                End If
                If i = 14 Then
                    nDG.Cells(0).Value = "Heading lock"
                End If
                If i = 15 Then
                    nDG.Cells(0).Value = "Heading lock degrees"
                End If
                If i = 16 Then
                    nDG.Cells(0).Value = "Mach hold"
                End If
                If i = 17 Then
                    nDG.Cells(0).Value = "Mach hold value"
                End If
                If i = 18 Then
                    nDG.Cells(0).Value = "Max bank degrees"
                End If
                If i = 19 Then
                    nDG.Cells(0).Value = "Nav selected"
                End If
                If i = 20 Then
                    nDG.Cells(0).Value = "Nav 1 lock"
                End If
                If i = 21 Then
                    nDG.Cells(0).Value = "Pitch hold"
                End If
                If i = 22 Then
                    nDG.Cells(0).Value = "Pitch hold reference"
                End If
                If i = 23 Then
                    nDG.Cells(0).Value = "Throttle arm"
                End If
                If i = 24 Then
                    nDG.Cells(0).Value = "TOGA active"
                End If
                If i = 25 Then
                    nDG.Cells(0).Value = "RPM hold"
                End If
                If i = 26 Then
                    nDG.Cells(0).Value = "RPM hold revs"
                End If
                If i = 27 Then
                    nDG.Cells(0).Value = "Vertical hold"
                End If
                If i = 28 Then
                    nDG.Cells(0).Value = "Vertical hold value"
                End If
                If i = 29 Then
                    nDG.Cells(0).Value = "Wing leveller"
                End If
                If i = 30 Then
                    nDG.Cells(0).Value = "Yaw damper"
                End If
                If i = 31 Then
                    ' Index 31 is a divider row: its label is a dash and the value pass leaves its
                    ' value empty. It separates the main autopilot rows from the fly-by-wire rows.
                    nDG.Cells(0).Value = "-"
                End If
                If i = 32 Then
                    nDG.Cells(0).Value = "FBW ELAC switch"
                End If
                If i = 33 Then
                    nDG.Cells(0).Value = "FBW FAC switch"
                End If
                If i = 34 Then
                    nDG.Cells(0).Value = "FBW SEC switch"
                End If
                If i = 35 Then
                    nDG.Cells(0).Value = "FBW ELAC failed"
                End If
                If i = 36 Then
                    nDG.Cells(0).Value = "FBW FAC failed"
                End If
                If i = 37 Then
                    nDG.Cells(0).Value = "FBW SEC failed"
                End If

                frmMain.dgData.Rows.Add(nDG)

            Next i

        End If

        ' Values are filled in only when speed, altitude and vertical-speed units are all chosen.
        ' Each combo is then reset to white with blue text, which clears any red warning from an
        ' earlier call.
        If frmMain.cboAPspeed.Text <> "" And _
           frmMain.cboAPaltitude.Text <> "" And _
           frmMain.cboAPvs.Text <> "" Then

            frmMain.cboAPspeed.BackColor = Color.White
            frmMain.cboAPspeed.ForeColor = Color.MediumBlue
            frmMain.cboAPaltitude.BackColor = Color.White
            frmMain.cboAPaltitude.ForeColor = Color.MediumBlue
            frmMain.cboAPvs.BackColor = Color.White
            frmMain.cboAPvs.ForeColor = Color.MediumBlue

            For i = 0 To nAutopilotItems - 1

                If i = 0 Then
                    ' Under Option Strict Off the field converts implicitly to Double, and the
                    ' test compares its text with "0". Any nonzero value, such as 1 or the -1 that
                    ' a True Boolean converts to, reads as "yes". Each on/off and yes/no row below
                    ' works the same way.
                    x = ap.available
                    If x.ToString = "0" Then
                        y = "no"
                    Else
                        y = "yes"
                    End If
                    frmMain.dgData(1, i).Value = y
                End If
                If i = 1 Then
                    x = ap.master
                    If x.ToString = "0" Then
                        y = "off"
                    Else
                        y = "on"
                    End If
                    frmMain.dgData(1, i).Value = y
                End If
                If i = 2 Then
                    x = ap.airspeed_hold
                    If x.ToString = "0" Then
                        y = "off"
                    Else
                        y = "on"
                    End If
                    frmMain.dgData(1, i).Value = y
                End If
                If i = 3 Then
                    x = ap.airspeed_hold_knots
                    ' The unit names must match exactly ("MPH" or "KmH"). Any other selection
                    ' leaves the value in knots as read.
                    If frmMain.cboAPspeed.Text = "MPH" Then
                        x = KT_to_MPH(x)
                    End If
                    If frmMain.cboAPspeed.Text = "KmH" Then
                        x = KT_to_KMH(x)
                    End If
                    ' The "##0.00" format always gives two decimals and at least one integer
                    ' digit. For example, 250 shows as "250.00" and 0.5 as "0.50".
                    frmMain.dgData(1, i).Value = x.ToString("##0.00")
                End If
                If i = 4 Then
                    x = ap.altitude_lock
                    If x.ToString = "0" Then
                        y = "off"
                    Else
                        y = "on"
                    End If
                    frmMain.dgData(1, i).Value = y
                End If
                If i = 5 Then
                    x = ap.altitude_lock_feet
                    ' Only the exact text "Metres" converts the altitude. Every other selection
                    ' shows the feet value unchanged.
                    If frmMain.cboAPaltitude.Text = "Metres" Then
                        x = FT_to_MTR(x)
                    End If
                    frmMain.dgData(1, i).Value = x.ToString("##0.00")
                End If
                If i = 6 Then
                    x = ap.approach_hold
                    If x.ToString = "0" Then
                        y = "off"
                    Else
                        y = "on"
                    End If
                    frmMain.dgData(1, i).Value = y
                End If
                If i = 7 Then
                    x = ap.attitude_hold
                    If x.ToString = "0" Then
                        y = "off"
                    Else
                        y = "on"
                    End If
                    frmMain.dgData(1, i).Value = y
                End If
                If i = 8 Then
                    x = ap.autothrottle_active
                    If x.ToString = "0" Then
                        y = "no"
                    Else
                        y = "yes"
                    End If
                    frmMain.dgData(1, i).Value = y
                End If
                If i = 9 Then
                    x = ap.backcourse_hold
                    If x.ToString = "0" Then
                        y = "off"
                    Else
                        y = "on"
                    End If
                    frmMain.dgData(1, i).Value = y
                End If
                If i = 10 Then
                    x = ap.flight_director_active
                    If x.ToString = "0" Then
                        y = "no"
                    Else
                        y = "yes"
                    End If
                    frmMain.dgData(1, i).Value = y
                End If
                If i = 11 Then
                    x = ap.flight_director_bank
                    ' Flight director bank and pitch are written with the same two-decimal format
                    ' and are not converted.
                    frmMain.dgData(1, i).Value = x.ToString("##0.00")
                End If
                If i = 12 Then
                    x = ap.flight_director_pitch
                    frmMain.dgData(1, i).Value = x.ToString("##0.00")
                End If
                If i = 13 Then
                    x = ap.glideslope_hold
                    If x.ToString = "0" Then
                        y = "off"
                    Else
                        y = "on"
                    End If
                    frmMain.dgData(1, i).Value = y
                End If
                If i = 14 Then
                    x = ap.heading_lock
                    If x.ToString = "0" Then
                        y = "off"
                    Else
                        y = "on"
                    End If
                    frmMain.dgData(1, i).Value = y
                End If
                If i = 15 Then
                    x = ap.heading_lock_degrees
                    frmMain.dgData(1, i).Value = x.ToString("##0.00")
                End If
                If i = 16 Then
                    x = ap.mach_hold
                    If x.ToString = "0" Then
                        y = "off"
                    Else
                        y = "on"
                    End If
                    frmMain.dgData(1, i).Value = y
                End If
                If i = 17 Then
                    x = ap.mach_hold_number
                    ' The Mach number and maximum bank angle are shown as read, with two decimals.
                    frmMain.dgData(1, i).Value = x.ToString("##0.00")
                End If
                If i = 18 Then
                    x = ap.max_bank
                    frmMain.dgData(1, i).Value = x.ToString("##0.00")
                End If
                If i = 19 Then
                    x = ap.nav_selected
                    If x.ToString = "0" Then
                        y = "no"
                    Else
                        y = "yes"
                    End If
                    frmMain.dgData(1, i).Value = y
                End If
                If i = 20 Then
                    x = ap.nav1_lock
                    If x.ToString = "0" Then
                        y = "off"
                    Else
                        y = "on"
                    End If
                    frmMain.dgData(1, i).Value = y
                End If
                If i = 21 Then
                    x = ap.pitch_hold
                    If x.ToString = "0" Then
                        y = "off"
                    Else
                        y = "on"
                    End If
                    frmMain.dgData(1, i).Value = y
                End If
                If i = 22 Then
                    x = ap.pitch_hold_ref
                    frmMain.dgData(1, i).Value = x.ToString("##0.00")
                End If
                If i = 23 Then
                    x = ap.throttle_arm
                    If x.ToString = "0" Then
                        y = "off"
                    Else
                        y = "on"
                    End If
                    frmMain.dgData(1, i).Value = y
                End If
                If i = 24 Then
                    x = ap.toga_active
                    If x.ToString = "0" Then
                        y = "no"
                    Else
                        y = "yes"
                    End If
                    frmMain.dgData(1, i).Value = y
                End If
                If i = 25 Then
                    x = ap.rpm_hold
                    If x.ToString = "0" Then
                        y = "off"
                    Else
                        y = "on"
                    End If
                    frmMain.dgData(1, i).Value = y
                End If
                If i = 26 Then
                    x = ap.rpm_hold_revs
                    ' RPM is formatted like the other numeric rows, and no unit combo applies to
                    ' it.
                    frmMain.dgData(1, i).Value = x.ToString("##0.00")
                End If
                If i = 27 Then
                    x = ap.vertical_hold
                    If x.ToString = "0" Then
                        y = "off"
                    Else
                        y = "on"
                    End If
                    frmMain.dgData(1, i).Value = y
                End If
                If i = 28 Then
                    x = ap.vertical_hold_feet
                    ' The vertical-hold value uses its own combo, cboAPvs. It goes through the
                    ' same feet-to-metres call as the altitude row when "Metres" is picked.
                    If frmMain.cboAPvs.Text = "Metres" Then
                        x = FT_to_MTR(x)
                    End If
                    frmMain.dgData(1, i).Value = x.ToString("##0.00")
                End If
                If i = 29 Then
                    x = ap.wing_leveller
                    If x.ToString = "0" Then
                        y = "off"
                    Else
                        y = "on"
                    End If
                    frmMain.dgData(1, i).Value = y
                End If
                If i = 30 Then
                    x = ap.yaw_damper
                    If x.ToString = "0" Then
                        y = "off"
                    Else
                        y = "on"
                    End If
                    frmMain.dgData(1, i).Value = y
                End If
                If i = 31 Then
                    ' The divider row gets an empty value so that it stays blank on every refresh.
                    frmMain.dgData(1, i).Value = ""
                End If
                If i = 32 Then
                    x = ap.fbw_elac_switch
                    If x.ToString = "0" Then
                        y = "off"
                    Else
                        y = "on"
                    End If
                    frmMain.dgData(1, i).Value = y
                End If
                If i = 33 Then
                    x = ap.fbw_fac_switch
                    If x.ToString = "0" Then
                        y = "off"
                    Else
                        y = "on"
                    End If
                    frmMain.dgData(1, i).Value = y
                End If
                If i = 34 Then
                    x = ap.fbw_sec_switch
                    If x.ToString = "0" Then
                        y = "off"
                    Else
                        y = "on"
                    End If
                    frmMain.dgData(1, i).Value = y
                End If
                If i = 35 Then
                    ' The failure flags are tested against the text "False" rather than through
                    ' the "0" check. Any value whose text is not exactly "False" is shown as
                    ' "true".
                    If ap.fbw_elac_failed = "False" Then
                        y = "false"
                    Else
                        y = "true"
                    End If
                    frmMain.dgData(1, i).Value = y
                End If
                If i = 36 Then
                    If ap.fbw_fac_failed = "False" Then
                        y = "false"
                    Else
                        y = "true"
                    End If
                    frmMain.dgData(1, i).Value = y
                End If
                If i = 37 Then
                    If ap.fbw_sec_failed = "False" Then
                        y = "false"
                    Else
                        y = "true"
                    End If
                    frmMain.dgData(1, i).Value = y
                End If
            Next

        Else

            ' With at least one unit combo empty, no grid values are written. Each empty combo is
            ' painted red as a prompt, and each filled one is painted normally, so the user can
            ' see which selection is missing.
            If frmMain.cboAPspeed.Text = "" Then
                frmMain.cboAPspeed.BackColor = Color.Red
                frmMain.cboAPspeed.ForeColor = Color.Black
            Else
                frmMain.cboAPspeed.BackColor = Color.White
                frmMain.cboAPspeed.ForeColor = Color.MediumBlue
            End If
            If frmMain.cboAPaltitude.Text = "" Then
                frmMain.cboAPaltitude.BackColor = Color.Red
                frmMain.cboAPaltitude.ForeColor = Color.Black
            Else
                frmMain.cboAPaltitude.BackColor = Color.White
                frmMain.cboAPaltitude.ForeColor = Color.MediumBlue
            End If
            If frmMain.cboAPvs.Text = "" Then
                frmMain.cboAPvs.BackColor = Color.Red
                frmMain.cboAPvs.ForeColor = Color.Black
            Else
                frmMain.cboAPvs.BackColor = Color.White
                frmMain.cboAPvs.ForeColor = Color.MediumBlue
            End If
        End If

    End Sub

End Module
