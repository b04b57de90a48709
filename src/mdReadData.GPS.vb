Partial Module mdReadData

    ''' <summary>
    ''' Fills the GPS page from one GPS_data sample. It is called repeatedly. The first call on this
    ''' page builds the labelled rows, and every later call only refreshes the value column. Unit
    ''' conversions follow the text of the five unit ComboBoxes on frmMain.
    ''' </summary>
    Public Sub readGPS(ByVal gps As mdStruct.GPS_data)

        Dim i As Integer = 0
        ' Every row but the current position goes through this one Double, including flags and
        ' counts. A count of 3 is therefore shown as "3.00" by the "##0.00" format, and a flag is
        ' tested through its Double text.
        Dim value As Double = 0
        ' This holds the text for the current position, the yes/no, true/false and coded rows. It
        ' is reassigned in each branch that uses it before being written to the grid.
        Dim aValString As String = Nothing

        ' All three values at zero is read as "no data yet", so an aircraft genuinely at 0,0 with
        ' no next waypoint and no ground speed would also blank the page. The method returns here
        ' before any row is touched, so the grid keeps whatever it held before; pageLoad is
        ' cleared so that the page is set up again when data returns.
        If gps.next_lat = 0 And gps.next_lon = 0 And gps.groundspeed = 0 Then
            'No data
            frmMain.dgData.Columns("clData2").Visible = False
            frmMain.dgData.Columns("clData3").Visible = False
            frmMain.dgData.Columns("clData4").Visible = False
            frmMain.dgData.Columns(0).HeaderText = "No Data"
            ' Hiding the GPS group is the visible signal for an empty sample. The value rows are
            ' left as they are.
            frmMain.grpGPS.Visible = False
            pageLoad = -1
            Exit Sub

        Else
            'Normal update
            frmMain.grpGPS.Visible = True
            ' The blank placeholder group is hidden once real data arrives.
            frmMain.grpBlank.Visible = False

            ' The grid is rebuilt only when pageLoad shows another page was last set up. The
            ' labelled rows are then reused on every later tick, and only column 1 is rewritten.
            If pageLoad <> 14 Then
                'Whole page has not yet been set up, so load dataGridView fields etc.
                pageLoad = 14
                frmMain.dgData.Rows.Clear()
                ' Only the first data column is kept visible for this page. It is widened to hold
                ' the labels.
                frmMain.dgData.Columns("clData2").Visible = False
                frmMain.dgData.Columns("clData3").Visible = False
                frmMain.dgData.Columns("clData4").Visible = False
                frmMain.dgData.Columns("clData1").Width = 300

                'Enter GPS items in the datagridview
                For i = 0 To nGPSItems - 1
                    ' The first grid row serves as the template for every new row, so the grid
                    ' must already hold a row before setup runs.
                    Dim aRow As DataGridViewRow = CType(frmMain.dgData.Rows(0).Clone(), DataGridViewRow)

                    If i = 0 Then aRow.Cells(0).Value = "Current latitude"
                    If i = 1 Then aRow.Cells(0).Value = "Current longitude"
                    If i = 2 Then aRow.Cells(0).Value = "Current altitude"
                    If i = 3 Then aRow.Cells(0).Value = "Magnetic variation"
                    If i = 4 Then aRow.Cells(0).Value = "Flight plan active"
                    If i = 5 Then aRow.Cells(0).Value = "Waypoint active"
                    If i = 6 Then aRow.Cells(0).Value = "Direct To active"
                    If i = 7 Then aRow.Cells(0).Value = "Arrived"
                    If i = 8 Then aRow.Cells(0).Value = "Ground speed"
                    If i = 9 Then aRow.Cells(0).Value = "True heading"
                    If i = 10 Then aRow.Cells(0).Value = "Magnetic track"
                    If i = 11 Then aRow.Cells(0).Value = "True track"
                    If i = 12 Then aRow.Cells(0).Value = "WP distance"
                    If i = 13 Then aRow.Cells(0).Value = "WP bearing"
                    If i = 14 Then aRow.Cells(0).Value = "WP true bearing"
                    If i = 15 Then aRow.Cells(0).Value = "WP cross track"
                    If i = 16 Then aRow.Cells(0).Value = "WP desired track"
                    If i = 17 Then aRow.Cells(0).Value = "WP req. heading true"
                    If i = 18 Then aRow.Cells(0).Value = "WP vertical speed"
                    If i = 19 Then aRow.Cells(0).Value = "WP track angle error"
                    If i = 20 Then aRow.Cells(0).Value = "WP est. time enroute (h.m.s)"
                    If i = 21 Then aRow.Cells(0).Value = "WP est. time of arrival (h.m.s)"
                    If i = 22 Then aRow.Cells(0).Value = "WP next latitude"
                    If i = 23 Then aRow.Cells(0).Value = "WP next longitude"
                    If i = 24 Then aRow.Cells(0).Value = "WP next altitude"
                    If i = 25 Then aRow.Cells(0).Value = "WP prev. valid"
                    If i = 26 Then aRow.Cells(0).Value = "WP prev. latitude"
                    If i = 27 Then aRow.Cells(0).Value = "WP prev. longitude"
                    If i = 28 Then aRow.Cells(0).Value = "WP prev. altitude"
                    If i = 29 Then aRow.Cells(0).Value = "WP prev. ETE (h.m.s)"
                    If i = 30 Then aRow.Cells(0).Value = "WP prev. ETA (h.m.s)"
                    If i = 31 Then aRow.Cells(0).Value = "Course to steer"
                    If i = 32 Then aRow.Cells(0).Value = "WP index"
                    If i = 33 Then aRow.Cells(0).Value = "WP count"
                    If i = 34 Then aRow.Cells(0).Value = "Active WP locked"
                    If i = 35 Then aRow.Cells(0).Value = "Approach loaded"
                    If i = 36 Then aRow.Cells(0).Value = "Approach active"
                    If i = 37 Then aRow.Cells(0).Value = "Approach mode"
                    If i = 38 Then aRow.Cells(0).Value = "Approach WP type"
                    If i = 39 Then aRow.Cells(0).Value = "Approach WP is runway"
                    If i = 40 Then aRow.Cells(0).Value = "Approach segment"
                    If i = 41 Then aRow.Cells(0).Value = "Approach index"
                    If i = 42 Then aRow.Cells(0).Value = "Approach type"
                    If i = 43 Then aRow.Cells(0).Value = "Approach transition"
                    If i = 44 Then aRow.Cells(0).Value = "Approach final"
                    If i = 45 Then aRow.Cells(0).Value = "Approach missed"
                    If i = 46 Then aRow.Cells(0).Value = "Timezone deviation"
                    If i = 47 Then aRow.Cells(0).Value = "Approach WP index"
                    If i = 48 Then aRow.Cells(0).Value = "Approach WP count"
                    If i = 49 Then aRow.Cells(0).Value = "GPS drives Nav1"

                    ' Rows are appended after the existing template row.
                    frmMain.dgData.Rows.Add(aRow)

                Next i

                ' The headers are set only during setup. The "No Data" header from the empty-data
                ' branch is replaced here.
                frmMain.dgData.Columns(0).HeaderText = "Source"
                frmMain.dgData.Columns(1).HeaderText = "Data"

            End If

            ' Rows are updated only when all five unit choices are filled. If any is empty,
            ' nothing in the grid changes this tick: the previous values stay visible and the
            ' empty boxes are turned red instead.
            If frmMain.cboGPSalt.Text <> "" And frmMain.cboGPSdistance.Text <> "" And frmMain.cboGPSspeed.Text <> "" And frmMain.cboGPSvs.Text <> "" And frmMain.cboGPSLatLon.Text <> "" Then
                ' Every box is reset to blue on white whenever all five are filled. This clears
                ' any red left over from an earlier tick with an empty choice.
                frmMain.cboGPSalt.ForeColor = Color.MediumBlue
                frmMain.cboGPSalt.BackColor = Color.White
                frmMain.cboGPSdistance.ForeColor = Color.MediumBlue
                frmMain.cboGPSdistance.BackColor = Color.White
                frmMain.cboGPSspeed.ForeColor = Color.MediumBlue
                frmMain.cboGPSspeed.BackColor = Color.White
                frmMain.cboGPSvs.ForeColor = Color.MediumBlue
                frmMain.cboGPSvs.BackColor = Color.White
                frmMain.cboGPSLatLon.ForeColor = Color.MediumBlue
                frmMain.cboGPSLatLon.BackColor = Color.White

                'Now back to the main update
                For i = 0 To nGPSItems
                    If i = 0 Then
                        'Current latitude
                        If LCase(frmMain.cboGPSLatLon.Text) = "deg-min" Then
                            aValString = convLatLonDecToNative(gps.currlat, hemi_lat)
                        Else
                            aValString = gps.currlat.ToString
                        End If
                        'Put the return value in the DGV
                        frmMain.dgData.Item(1, i).Value = aValString
                    End If

                    If i = 1 Then
                        'Current longitude
                        If LCase(frmMain.cboGPSLatLon.Text) = "deg-min" Then
                            aValString = convLatLonDecToNative(gps.currlon, hemi_lon)
                        Else
                            aValString = gps.currlon.ToString
                        End If
                        'Put the return value in the DGV
                        frmMain.dgData.Item(1, i).Value = aValString
                    End If

                    If i = 2 Then
                        'Current altitude
                        value = gps.curralt
                        ' With any altitude unit other than "Feet", the value from gps.curralt is
                        ' shown unchanged.
                        If frmMain.cboGPSalt.Text = "Feet" Then value = MTR_to_FT(value)
                        'Put the return value in the DGV
                        frmMain.dgData.Item(1, i).Value = value.ToString
                    End If

                    If i = 3 Then
                        'Magnetic variation
                        value = gps.magvar
                        ' Angles here are passed through Rad_to_Deg before display, and the same
                        ' is done for every heading, track and bearing row below. The latitude and
                        ' longitude rows are not converted this way.
                        value = Rad_to_Deg(value)
                        'Put the return value in the DGV
                        frmMain.dgData.Item(1, i).Value = value.ToString
                    End If

                    If i = 4 Then
                        'Flight plan active
                        value = gps.active_flight_plan
                        ' A flag reads "no" only when its Double text is exactly "0". Any other
                        ' value, including fractions or negatives, shows as "yes".
                        If value.ToString = "0" Then
                            aValString = "no"
                        Else
                            aValString = "yes"
                        End If
                        'Put the return value in the DGV
                        frmMain.dgData.Item(1, i).Value = aValString
                    End If

                    If i = 5 Then
                        'Waypoint active
                        value = gps.active_waypoint
                        If value.ToString = "0" Then
                            aValString = "no"
                        Else
                            aValString = "yes"
                        End If
                        'Put the return value in the DGV
                        frmMain.dgData.Item(1, i).Value = aValString
                    End If

                    If i = 6 Then
                        'Direct to active
                        value = gps.direct_to
                        ' This flag and the ones after it show "false" and "true", while the two
                        ' rows above show "no" and "yes".
                        If value.ToString = "0" Then
                            aValString = "false"
                        Else
                            aValString = "true"
                        End If
                        'Put the return value in the DGV
                        frmMain.dgData.Item(1, i).Value = aValString
                    End If

                    If i = 7 Then
                        'Arrived
                        value = gps.arrived
                        If value.ToString = "0" Then
                            aValString = "false"
                        Else
                            aValString = "true"
                        End If
                        'Put the return value in the DGV
                        frmMain.dgData.Item(1, i).Value = aValString
                    End If

                    If i = 8 Then
                        'Ground speed
                        value = gps.groundspeed
                        ' If the speed text matches none of "Knots", "MPH" or "KmH",
                        ' gps.groundspeed is shown as read, with no conversion.
                        If frmMain.cboGPSspeed.Text = "Knots" Then
                            value = FPS_to_KT(value)
                        ElseIf frmMain.cboGPSspeed.Text = "MPH" Then
                            value = FPS_to_MPH(value)
                        ElseIf frmMain.cboGPSspeed.Text = "KmH" Then
                            value = FPS_to_KMH(value)
                        End If
                        'Put the return value in the DGV
                        frmMain.dgData.Item(1, i).Value = value.ToString("##0.00")
                    End If

                    If i = 9 Then
                        'True heading
                        value = gps.true_hdg
                        value = Rad_to_Deg(value)
                        'Put the return value in the DGV
                        frmMain.dgData.Item(1, i).Value = value.ToString("##0.00")
                    End If

                    If i = 10 Then
                        'Magnetic track
                        value = gps.mag_track
                        value = Rad_to_Deg(value)
                        'Put the return value in the DGV
                        frmMain.dgData.Item(1, i).Value = value.ToString("##0.00")
                    End If

                    If i = 11 Then
                        'True track
                        value = gps.true_track
                        value = Rad_to_Deg(value)
                        'Put the return value in the DGV
                        frmMain.dgData.Item(1, i).Value = value.ToString("##0.00")
                    End If

                    If i = 12 Then
                        'WP distance
                        value = gps.distance
                        ' "Kilometres" divides the value read by 1000, so 12500 shows as "12.50".
                        ' With any other text except "Miles", the value read is shown undivided.
                        If frmMain.cboGPSdistance.Text = "Kilometres" Then
                            value = value / 1000
                        ElseIf frmMain.cboGPSdistance.Text = "Miles" Then
                            ' The Miles branch applies KM_to_MILE to the undivided value and then
                            ' divides by 1000. This gives the same figure as dividing first,
                            ' provided KM_to_MILE only scales its input.
                            value = KM_to_MILE(value) / 1000
                        End If
                        'Put the return value in the DGV
                        frmMain.dgData.Item(1, i).Value = value.ToString("##0.00")
                    End If

                    If i = 13 Then
                        'WP bearing
                        value = gps.bearing
                        value = Rad_to_Deg(value)
                        'Put the return value in the DGV
                        frmMain.dgData.Item(1, i).Value = value.ToString("##0.00")
                    End If

                    If i = 14 Then
                        'WP true bearing
                        value = gps.true_bearing
                        value = Rad_to_Deg(value)
                        'Put the return value in the DGV
                        frmMain.dgData.Item(1, i).Value = value.ToString("##0.00")
                    End If

                    If i = 15 Then
                        'WP cross track
                        value = gps.cross_track
                        ' Cross track uses the same distance unit choice and the same scaling as
                        ' WP distance.
                        If frmMain.cboGPSdistance.Text = "Kilometres" Then
                            value = value / 1000
                        ElseIf frmMain.cboGPSdistance.Text = "Miles" Then
                            value = KM_to_MILE(value) / 1000
                        End If
                        'Put the return value in the DGV
                        frmMain.dgData.Item(1, i).Value = value.ToString("##0.00")
                    End If

                    If i = 16 Then
                        'WP desired track
                        value = gps.desired_track
                        value = Rad_to_Deg(value)
                        'Put the return value in the DGV
                        frmMain.dgData.Item(1, i).Value = value.ToString("##0.00")
                    End If

                    If i = 17 Then
                        'WP req. heading true
                        value = gps.true_required_hdg
                        value = Rad_to_Deg(value)
                        'Put the return value in the DGV
                        frmMain.dgData.Item(1, i).Value = value.ToString("##0.00")
                    End If

                    If i = 18 Then
                        'WP vertical speed
                        value = gps.vertical_speed
                        ' Only "Feet per second" converts. Any other vertical-speed text shows
                        ' gps.vertical_speed as read.
                        If frmMain.cboGPSvs.Text = "Feet per second" Then
                            value = MTR_to_FT(value)
                        End If
                        'Put the return value in the DGV
                        frmMain.dgData.Item(1, i).Value = value.ToString("##0.00")
                    End If

                    If i = 19 Then
                        'WP track angle error
                        value = gps.track_angle_error
                        value = Rad_to_Deg(value)
                        'Put the return value in the DGV
                        frmMain.dgData.Item(1, i).Value = value.ToString("##0.00")
                    End If

                    If i = 20 Then
                        'WP est. time enroute (h.m.s)
                        value = gps.ete
                        ' The time rows hand the seconds value to SECS_to_DHMS and show its text
                        ' as given, with no numeric format applied.
                        aValString = SECS_to_DHMS(value)
                        'Put the return value in the DGV
                        frmMain.dgData.Item(1, i).Value = aValString
                    End If

                    If i = 21 Then
                        'WP est. time of arrival (h.m.s)
                        value = gps.eta
                        aValString = SECS_to_DHMS(value)
                        'Put the return value in the DGV
                        frmMain.dgData.Item(1, i).Value = aValString
                    End If

                    If i = 22 Then
                        'WP next latitude
                        value = gps.next_lat
                        'Put the return value in the DGV
                        frmMain.dgData.Item(1, i).Value = value.ToString("##0.00")
                    End If

                    If i = 23 Then
                        'WP next longitude
                        value = gps.next_lon
                        'Put the return value in the DGV
                        frmMain.dgData.Item(1, i).Value = value.ToString("##0.00")
                    End If

                    If i = 24 Then
                        'WP next altitude
                        value = gps.next_alt
                        ' The next-waypoint altitude follows the altitude box (cboGPSalt).
                        If frmMain.cboGPSalt.Text = "Feet" Then value = MTR_to_FT(value)
                        'Put the return value in the DGV
                        frmMain.dgData.Item(1, i).Value = value.ToString("##0.00")
                    End If

                    If i = 25 Then
                        'WP prev. valid
                        value = gps.prev_valid
                        If value.ToString = "0" Then
                            aValString = "false"
                        Else
                            aValString = "true"
                        End If
                        'Put the return value in the DGV
                        frmMain.dgData.Item(1, i).Value = aValString
                    End If

                    If i = 26 Then
                        'WP prev. latitude
                        value = gps.prev_lat
                        'Put the return value in the DGV
                        frmMain.dgData.Item(1, i).Value = value.ToString("##0.00")
                    End If

                    If i = 27 Then
                        'WP prev. longitude
                        value = gps.prev_lon
                        'Put the return value in the DGV
                        frmMain.dgData.Item(1, i).Value = value.ToString("##0.00")
                    End If

                    If i = 28 Then
                        'WP prev. altitude
                        value = gps.prev_alt
                        ' The previous-waypoint altitude also follows cboGPSalt, matching the
                        ' next-waypoint altitude row.
                        If frmMain.cboGPSalt.Text = "Feet" Then value = MTR_to_FT(value)
                        'Put the return value in the DGV
                        frmMain.dgData.Item(1, i).Value = value.ToString("##0.00")
                    End If

                    If i = 29 Then
                        'WP prev. ETE (h.m.s)
                        value = gps.wp_ete
                        aValString = SECS_to_DHMS(value)
                        'Put the return value in the DGV
                        frmMain.dgData.Item(1, i).Value = aValString
                    End If

                    If i = 30 Then
                        'WP prev. ETA (h.m.s)
                        value = gps.wp_eta
                        aValString = SECS_to_DHMS(value)
                        'Put the return value in the DGV
                        frmMain.dgData.Item(1, i).Value = aValString
                    End If

                    If i = 31 Then
                        'Course to steer
                        value = gps.crs_to_steer
                        value = Rad_to_Deg(value)
                        'Put the return value in the DGV
                        frmMain.dgData.Item(1, i).Value = value.ToString("##0.00")
                    End If

                    If i = 32 Then
                        'WP index
                        value = gps.wp_index
                        'Put the return value in the DGV
                        frmMain.dgData.Item(1, i).Value = value.ToString("##0.00")
                    End If

                    If i = 33 Then
                        'WP count
                        value = gps.wp_count
                        'Put the return value in the DGV
                        frmMain.dgData.Item(1, i).Value = value.ToString("##0.00")
                    End If

                    If i = 34 Then
                        'Active WP locked
                        value = gps.wp_locked
                        If value.ToString = "0" Then
                            aValString = "false"
                        Else
                            aValString = "true"
                        End If
                        'Put the return value in the DGV
                        frmMain.dgData.Item(1, i).Value = aValString
                    End If

                    If i = 35 Then
                        'Approach loaded
                        value = gps.approach_loaded
                        If value.ToString = "0" Then
                            aValString = "false"
                        Else
                            aValString = "true"
                        End If
                        'Put the return value in the DGV
                        frmMain.dgData.Item(1, i).Value = aValString
                    End If

                    If i = 36 Then
                        'Approach active
                        value = gps.approach_active
                        If value.ToString = "0" Then
                            aValString = "false"
                        Else
                            aValString = "true"
                        End If
                        'Put the return value in the DGV
                        frmMain.dgData.Item(1, i).Value = aValString
                    End If

                    If i = 37 Then
                        'Approach mode
                        value = gps.approach_mode
                        ' Only the codes 0 to 3 set a text for this row; any other leaves it blank.
                        aValString = Nothing
                        If value = 0 Then aValString = "none"
                        If value = 1 Then aValString = "transition"
                        If value = 2 Then aValString = "final"
                        If value = 3 Then aValString = "missed"
                        'Put the return value in the DGV
                        frmMain.dgData.Item(1, i).Value = aValString
                    End If

                    If i = 38 Then
                        'Approach WP type
                        value = gps.approach_wp_type
                        aValString = Nothing
                        'Make some guesses as to the coding
                        If value = 0 Then aValString = "none"
                        If value = 1 Then aValString = "fix"
                        If value = 2 Then aValString = "procedure left turn"
                        If value = 3 Then aValString = "procedure right turn"
                        If value = 4 Then aValString = "dme arc left"
                        If value = 5 Then aValString = "dme arc right"
                        If value = 6 Then aValString = "holding left"
                        If value = 7 Then aValString = "holding right"
                        If value = 8 Then aValString = "distance"
                        If value = 9 Then aValString = "altitude"
                        If value = 10 Then aValString = "manual sequence"
                        If value = 11 Then aValString = "vector to final"
                        'Put the return value in the DGV
                        frmMain.dgData.Item(1, i).Value = aValString
                    End If

                    If i = 39 Then
                        'Approach WP is runway
                        value = gps.runway
                        If value.ToString = "0" Then
                            aValString = "false"
                        Else
                            aValString = "true"
                        End If
                        'Put the return value in the DGV
                        frmMain.dgData.Item(1, i).Value = aValString
                    End If

                    If i = 40 Then
                        'Approach segment
                        value = gps.approach_segment
                        aValString = Nothing
                        'Make some guesses as to the coding
                        If value = 0 Then aValString = "line"
                        If value = 1 Then aValString = "arc clockwise"
                        If value = 2 Then aValString = "arc anti-clockwise"
                        'Put the return value in the DGV
                        frmMain.dgData.Item(1, i).Value = aValString
                    End If

                    If i = 41 Then
                        'Approach index
                        value = gps.approach_index
                        'Put the return value in the DGV
                        frmMain.dgData.Item(1, i).Value = value.ToString("##0.00")
                    End If

                    If i = 42 Then
                        'Approach type
                        value = gps.approach_type
                        'Make some guesses as to the coding
                        If value = 0 Then aValString = "none"
                        If value = 1 Then aValString = "gps"
                        If value = 2 Then aValString = "vor"
                        If value = 3 Then aValString = "ndb"
                        If value = 4 Then aValString = "ils"
                        If value = 5 Then aValString = "localiser"
                        If value = 6 Then aValString = "sdf"
                        If value = 7 Then aValString = "lda"
                        If value = 8 Then aValString = "vor-dme"
                        If value = 9 Then aValString = "ndb-dme"
                        If value = 10 Then aValString = "rnav"
                        If value = 11 Then aValString = "backcourse"
                        If value = 12 Then aValString = "tacan"
                        'Put the return value in the DGV
                        frmMain.dgData.Item(1, i).Value = aValString
                    End If

                    If i = 43 Then
                        'Approach transition
                        value = gps.transition
                        'Put the return value in the DGV
                        frmMain.dgData.Item(1, i).Value = value.ToString("##0.00")
                    End If

                    If i = 44 Then
                        'Approach final
                        value = gps.final
                        If value.ToString = "0" Then
                            aValString = "false"
                        Else
                            aValString = "true"
                        End If
                        'Put the return value in the DGV
                        frmMain.dgData.Item(1, i).Value = aValString
                    End If

                    If i = 45 Then
                        'Approach missed
                        value = gps.missed
                        If value.ToString = "0" Then
                            aValString = "false"
                        Else
                            aValString = "true"
                        End If
                        'Put the return value in the DGV
                        frmMain.dgData.Item(1, i).Value = aValString
                    End If

                    If i = 46 Then
                        'Timezone deviation
                        value = gps.timezone_deviation
                        ' Timezone deviation is also shown through SECS_to_DHMS, the same way as
                        ' the other time rows.
                        aValString = SECS_to_DHMS(value)
                        'Put the return value in the DGV
                        frmMain.dgData.Item(1, i).Value = aValString
                    End If

                    If i = 47 Then
                        'Approach WP index
                        value = gps.approach_wp_index
                        'Put the return value in the DGV
                        frmMain.dgData.Item(1, i).Value = value.ToString("##0.00")
                    End If

                    If i = 48 Then
                        'Approach WP count
                        value = gps.approach_count
                        'Put the return value in the DGV
                        frmMain.dgData.Item(1, i).Value = value.ToString("##0.00")
                    End If

                    If i = 49 Then
                        'GPS drives Nav1
                        value = gps.drives_nav1
                        If value.ToString = "0" Then
                            aValString = "false"
                        Else
                            aValString = "true"
                        End If
                        'Put the return value in the DGV
                        frmMain.dgData.Item(1, i).Value = aValString
                    End If
                Next i


            Else
                'One or more of the units ComboBox fields was not filled
                If frmMain.cboGPSLatLon.Text = "" Then
                    ' Black text on red marks an empty unit choice. MediumBlue on white is the
                    ' normal look.
                    frmMain.cboGPSLatLon.ForeColor = Color.Black
                    frmMain.cboGPSLatLon.BackColor = Color.Red
                Else
                    frmMain.cboGPSLatLon.ForeColor = Color.MediumBlue
                    frmMain.cboGPSLatLon.BackColor = Color.White
                End If
                If frmMain.cboGPSalt.Text = "" Then
                    frmMain.cboGPSalt.ForeColor = Color.Black
                    frmMain.cboGPSalt.BackColor = Color.Red
                Else
                    frmMain.cboGPSalt.ForeColor = Color.MediumBlue
                    frmMain.cboGPSalt.BackColor = Color.White
                End If
                If frmMain.cboGPSdistance.Text = "" Then
                    frmMain.cboGPSdistance.ForeColor = Color.Black
                    frmMain.cboGPSdistance.BackColor = Color.Red
                Else
                    frmMain.cboGPSdistance.ForeColor = Color.MediumBlue
                    frmMain.cboGPSdistance.BackColor = Color.White
                End If
                If frmMain.cboGPSspeed.Text = "" Then
                    frmMain.cboGPSspeed.ForeColor = Color.Black
                    frmMain.cboGPSspeed.BackColor = Color.Red
                Else
                    frmMain.cboGPSspeed.ForeColor = Color.MediumBlue
                    frmMain.cboGPSspeed.BackColor = Color.White
                End If
                If frmMain.cboGPSvs.Text = "" Then
                    frmMain.cboGPSvs.ForeColor = Color.Black
                    frmMain.cboGPSvs.BackColor = Color.Red
                Else
                    frmMain.cboGPSvs.ForeColor = Color.MediumBlue
                    frmMain.cboGPSvs.BackColor = Color.White
                End If
            End If

        End If
    End Sub


End Module
