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
        Dim Val As Double = 0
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
                        Val = gps.curralt
                        ' With any altitude unit other than "Feet", the value from gps.curralt is
                        ' shown unchanged.
                        If frmMain.cboGPSalt.Text = "Feet" Then Val = MTR_to_FT(Val)
                        'Put the return value in the DGV
                        frmMain.dgData.Item(1, i).Value = Val.ToString
                    End If

                    If i = 3 Then
                        'Magnetic variation
                        Val = gps.magvar
                        ' Angles here are passed through Rad_to_Deg before display, and the same
                        ' is done for every heading, track and bearing row below. The latitude and
                        ' longitude rows are not converted this way.
                        Val = Rad_to_Deg(Val)
                        'Put the return value in the DGV
                        frmMain.dgData.Item(1, i).Value = Val.ToString
                    End If

                    If i = 4 Then
                        'Flight plan active
                        Val = gps.active_flight_plan
                        ' A flag reads "no" only when its Double text is exactly "0". Any other
                        ' value, including fractions or negatives, shows as "yes".
                        If Val.ToString = "0" Then
                            aValString = "no"
                        Else
                            aValString = "yes"
                        End If
                        'Put the return value in the DGV
                        frmMain.dgData.Item(1, i).Value = aValString
                    End If

                    If i = 5 Then
                        'Waypoint active
                        Val = gps.active_waypoint
                        If Val.ToString = "0" Then
                            aValString = "no"
                        Else
                            aValString = "yes"
                        End If
                        'Put the return value in the DGV
                        frmMain.dgData.Item(1, i).Value = aValString
                    End If

                    If i = 6 Then
                        'Direct to active
                        Val = gps.direct_to
                        ' This flag and the ones after it show "false" and "true", while the two
                        ' rows above show "no" and "yes".
                        If Val.ToString = "0" Then
                            aValString = "false"
                        Else
                            aValString = "true"
                        End If
                        'Put the return value in the DGV
                        frmMain.dgData.Item(1, i).Value = aValString
                    End If

                    If i = 7 Then
                        'Arrived
                        Val = gps.arrived
                        If Val.ToString = "0" Then
                            aValString = "false"
                        Else
                            aValString = "true"
                        End If
                        'Put the return value in the DGV
                        frmMain.dgData.Item(1, i).Value = aValString
                    End If

                    If i = 8 Then
                        'Ground speed
                        Val = gps.groundspeed
                        ' If the speed text matches none of "Knots", "MPH" or "KmH",
                        ' gps.groundspeed is shown as read, with no conversion.
                        If frmMain.cboGPSspeed.Text = "Knots" Then
                            Val = FPS_to_KT(Val)
                        ElseIf frmMain.cboGPSspeed.Text = "MPH" Then
                            Val = FPS_to_MPH(Val)
                        ElseIf frmMain.cboGPSspeed.Text = "KmH" Then
                            Val = FPS_to_KMH(Val)
                        End If
                        'Put the return value in the DGV
                        frmMain.dgData.Item(1, i).Value = Val.ToString("##0.00")
                    End If

                    If i = 9 Then
                        'True heading
                        Val = gps.true_hdg
                        Val = Rad_to_Deg(Val)
                        'Put the return value in the DGV
                        frmMain.dgData.Item(1, i).Value = Val.ToString("##0.00")
                    End If

                    If i = 10 Then
                        'Magnetic track
                        Val = gps.mag_track
                        Val = Rad_to_Deg(Val)
                        'Put the return value in the DGV
                        frmMain.dgData.Item(1, i).Value = Val.ToString("##0.00")
                    End If

                    If i = 11 Then
                        'True track
                        Val = gps.true_track
                        Val = Rad_to_Deg(Val)
                        'Put the return value in the DGV
                        frmMain.dgData.Item(1, i).Value = Val.ToString("##0.00")
                    End If

                    If i = 12 Then
                        'WP distance
                        Val = gps.distance
                        ' "Kilometres" divides the value read by 1000, so 12500 shows as "12.50".
                        ' With any other text except "Miles", the value read is shown undivided.
                        If frmMain.cboGPSdistance.Text = "Kilometres" Then
                            Val = Val / 1000
                        ElseIf frmMain.cboGPSdistance.Text = "Miles" Then
                            ' The Miles branch applies KM_to_MILE to the undivided value and then
                            ' divides by 1000. This gives the same figure as dividing first,
                            ' provided KM_to_MILE only scales its input.
                            Val = KM_to_MILE(Val) / 1000
                        End If
                        'Put the return value in the DGV
                        frmMain.dgData.Item(1, i).Value = Val.ToString("##0.00")
                    End If

                    If i = 13 Then
                        'WP bearing
                        Val = gps.bearing
                        Val = Rad_to_Deg(Val)
                        'Put the return value in the DGV
                        frmMain.dgData.Item(1, i).Value = Val.ToString("##0.00")
                    End If

                    If i = 14 Then
                        'WP true bearing
                        Val = gps.true_bearing
                        Val = Rad_to_Deg(Val)
                        'Put the return value in the DGV
                        frmMain.dgData.Item(1, i).Value = Val.ToString("##0.00")
                    End If

                    If i = 15 Then
                        'WP cross track
                        Val = gps.cross_track
                        ' Cross track uses the same distance unit choice and the same scaling as
                        ' WP distance.
                        If frmMain.cboGPSdistance.Text = "Kilometres" Then
                            Val = Val / 1000
                        ElseIf frmMain.cboGPSdistance.Text = "Miles" Then
                            Val = KM_to_MILE(Val) / 1000
                        End If
                        'Put the return value in the DGV
                        frmMain.dgData.Item(1, i).Value = Val.ToString("##0.00")
                    End If

                    If i = 16 Then
                        'WP desired track
                        Val = gps.desired_track
                        Val = Rad_to_Deg(Val)
                        'Put the return value in the DGV
                        frmMain.dgData.Item(1, i).Value = Val.ToString("##0.00")
                    End If

                    If i = 17 Then
                        'WP req. heading true
                        Val = gps.true_required_hdg
                        Val = Rad_to_Deg(Val)
                        'Put the return value in the DGV
                        frmMain.dgData.Item(1, i).Value = Val.ToString("##0.00")
                    End If

                    If i = 18 Then
                        'WP vertical speed
                        Val = gps.vertical_speed
                        ' Only "Feet per second" converts. Any other vertical-speed text shows
                        ' gps.vertical_speed as read.
                        If frmMain.cboGPSvs.Text = "Feet per second" Then
                            Val = MTR_to_FT(Val)
                        End If
                        'Put the return value in the DGV
                        frmMain.dgData.Item(1, i).Value = Val.ToString("##0.00")
                    End If

                    If i = 19 Then
                        'WP track angle error
                        Val = gps.track_angle_error
                        Val = Rad_to_Deg(Val)
                        'Put the return value in the DGV
                        frmMain.dgData.Item(1, i).Value = Val.ToString("##0.00")
                    End If

                    If i = 20 Then
                        'WP est. time enroute (h.m.s)
                        Val = gps.ete
                        ' The time rows hand the seconds value to SECS_to_DHMS and show its text
                        ' as given, with no numeric format applied.
                        aValString = SECS_to_DHMS(Val)
                        'Put the return value in the DGV
                        frmMain.dgData.Item(1, i).Value = aValString
                    End If

                    If i = 21 Then
                        'WP est. time of arrival (h.m.s)
                        Val = gps.eta
                        aValString = SECS_to_DHMS(Val)
                        'Put the return value in the DGV
                        frmMain.dgData.Item(1, i).Value = aValString
                    End If

                    If i = 22 Then
                        'WP next latitude
                        Val = gps.next_lat
                        'Put the return value in the DGV
                        frmMain.dgData.Item(1, i).Value = Val.ToString("##0.00")
                    End If

                    If i = 23 Then
                        'WP next longitude
                        Val = gps.next_lon
                        'Put the return value in the DGV
                        frmMain.dgData.Item(1, i).Value = Val.ToString("##0.00")
                    End If

                    If i = 24 Then
                        'WP next altitude
                        Val = gps.next_alt
                        ' The next-waypoint altitude follows the altitude box (cboGPSalt).
                        If frmMain.cboGPSalt.Text = "Feet" Then Val = MTR_to_FT(Val)
                        'Put the return value in the DGV
                        frmMain.dgData.Item(1, i).Value = Val.ToString("##0.00")
                    End If

                    If i = 25 Then
                        'WP prev. valid
                        Val = gps.prev_valid
                        If Val.ToString = "0" Then
                            aValString = "false"
                        Else
                            aValString = "true"
                        End If
                        'Put the return value in the DGV
                        frmMain.dgData.Item(1, i).Value = aValString
                    End If

                    If i = 26 Then
                        'WP prev. latitude
                        Val = gps.prev_lat
                        'Put the return value in the DGV
                        frmMain.dgData.Item(1, i).Value = Val.ToString("##0.00")
                    End If

                    If i = 27 Then
                        'WP prev. longitude
                        Val = gps.prev_lon
                        'Put the return value in the DGV
                        frmMain.dgData.Item(1, i).Value = Val.ToString("##0.00")
                    End If

                    If i = 28 Then
                        'WP prev. altitude
                        Val = gps.prev_alt
                        ' The previous-waypoint altitude also follows cboGPSalt, matching the
                        ' next-waypoint altitude row.
                        If frmMain.cboGPSalt.Text = "Feet" Then Val = MTR_to_FT(Val)
                        'Put the return value in the DGV
                        frmMain.dgData.Item(1, i).Value = Val.ToString("##0.00")
                    End If

                    If i = 29 Then
                        'WP prev. ETE (h.m.s)
                        Val = gps.wp_ete
                        aValString = SECS_to_DHMS(Val)
                        'Put the return value in the DGV
                        frmMain.dgData.Item(1, i).Value = aValString
                    End If

                    If i = 30 Then
                        'WP prev. ETA (h.m.s)
                        Val = gps.wp_eta
                        aValString = SECS_to_DHMS(Val)
                        'Put the return value in the DGV
                        frmMain.dgData.Item(1, i).Value = aValString
                    End If

                    If i = 31 Then
                        'Course to steer
                        Val = gps.crs_to_steer
                        Val = Rad_to_Deg(Val)
                        'Put the return value in the DGV
                        frmMain.dgData.Item(1, i).Value = Val.ToString("##0.00")
                    End If

                    If i = 32 Then
                        'WP index
                        Val = gps.wp_index
                        'Put the return value in the DGV
                        frmMain.dgData.Item(1, i).Value = Val.ToString("##0.00")
                    End If

                    If i = 33 Then
                        'WP count
                        Val = gps.wp_count
                        'Put the return value in the DGV
                        frmMain.dgData.Item(1, i).Value = Val.ToString("##0.00")
                    End If

                    If i = 34 Then
                        'Active WP locked
                        Val = gps.wp_locked
                        If Val.ToString = "0" Then
                            aValString = "false"
                        Else
                            aValString = "true"
                        End If
                        'Put the return value in the DGV
                        frmMain.dgData.Item(1, i).Value = aValString
                    End If

                    If i = 35 Then
                        'Approach loaded
                        Val = gps.approach_loaded
                        If Val.ToString = "0" Then
                            aValString = "false"
                        Else
                            aValString = "true"
                        End If
                        'Put the return value in the DGV
                        frmMain.dgData.Item(1, i).Value = aValString
                    End If

                    If i = 36 Then
                        'Approach active
                        Val = gps.approach_active
                        If Val.ToString = "0" Then
                            aValString = "false"
                        Else
                            aValString = "true"
                        End If
                        'Put the return value in the DGV
                        frmMain.dgData.Item(1, i).Value = aValString
                    End If

                    If i = 37 Then
                        'Approach mode
                        Val = gps.approach_mode
                        ' Only the codes 0 to 3 set a text for this row; any other leaves it blank.
                        aValString = Nothing
                        If Val = 0 Then aValString = "none"
                        If Val = 1 Then aValString = "transition"
                        If Val = 2 Then aValString = "final"
                        If Val = 3 Then aValString = "missed"
                        'Put the return value in the DGV
                        frmMain.dgData.Item(1, i).Value = aValString
                    End If

                    If i = 38 Then
                        'Approach WP type
                        Val = gps.approach_wp_type
                        aValString = Nothing
                        'Make some guesses as to the coding
                        If Val = 0 Then aValString = "none"
                        If Val = 1 Then aValString = "fix"
                        If Val = 2 Then aValString = "procedure left turn"
                        If Val = 3 Then aValString = "procedure right turn"
                        If Val = 4 Then aValString = "dme arc left"
                        If Val = 5 Then aValString = "dme arc right"
                        If Val = 6 Then aValString = "holding left"
                        If Val = 7 Then aValString = "holding right"
                        If Val = 8 Then aValString = "distance"
                        If Val = 9 Then aValString = "altitude"
                        If Val = 10 Then aValString = "manual sequence"
                        If Val = 11 Then aValString = "vector to final"
                        'Put the return value in the DGV
                        frmMain.dgData.Item(1, i).Value = aValString
                    End If

                    If i = 39 Then
                        'Approach WP is runway
                        Val = gps.runway
                        If Val.ToString = "0" Then
                            aValString = "false"
                        Else
                            aValString = "true"
                        End If
                        'Put the return value in the DGV
                        frmMain.dgData.Item(1, i).Value = aValString
                    End If

                    If i = 40 Then
                        'Approach segment
                        Val = gps.approach_segment
                        aValString = Nothing
                        'Make some guesses as to the coding
                        If Val = 0 Then aValString = "line"
                        If Val = 1 Then aValString = "arc clockwise"
                        If Val = 2 Then aValString = "arc anti-clockwise"
                        'Put the return value in the DGV
                        frmMain.dgData.Item(1, i).Value = aValString
                    End If

                    If i = 41 Then
                        'Approach index
                        Val = gps.approach_index
                        'Put the return value in the DGV
                        frmMain.dgData.Item(1, i).Value = Val.ToString("##0.00")
                    End If

                    If i = 42 Then
                        'Approach type
                        Val = gps.approach_type
                        'Make some guesses as to the coding
                        If Val = 0 Then aValString = "none"
                        If Val = 1 Then aValString = "gps"
                        If Val = 2 Then aValString = "vor"
                        If Val = 3 Then aValString = "ndb"
                        If Val = 4 Then aValString = "ils"
                        If Val = 5 Then aValString = "localiser"
                        If Val = 6 Then aValString = "sdf"
                        If Val = 7 Then aValString = "lda"
                        If Val = 8 Then aValString = "vor-dme"
                        If Val = 9 Then aValString = "ndb-dme"
                        If Val = 10 Then aValString = "rnav"
                        If Val = 11 Then aValString = "backcourse"
                        If Val = 12 Then aValString = "tacan"
                        'Put the return value in the DGV
                        frmMain.dgData.Item(1, i).Value = aValString
                    End If

                    If i = 43 Then
                        'Approach transition
                        Val = gps.transition
                        'Put the return value in the DGV
                        frmMain.dgData.Item(1, i).Value = Val.ToString("##0.00")
                    End If

                    If i = 44 Then
                        'Approach final
                        Val = gps.final
                        If Val.ToString = "0" Then
                            aValString = "false"
                        Else
                            aValString = "true"
                        End If
                        'Put the return value in the DGV
                        frmMain.dgData.Item(1, i).Value = aValString
                    End If

                    If i = 45 Then
                        'Approach missed
                        Val = gps.missed
                        If Val.ToString = "0" Then
                            aValString = "false"
                        Else
                            aValString = "true"
                        End If
                        'Put the return value in the DGV
                        frmMain.dgData.Item(1, i).Value = aValString
                    End If

                    If i = 46 Then
                        'Timezone deviation
                        Val = gps.timezone_deviation
                        ' Timezone deviation is also shown through SECS_to_DHMS, the same way as
                        ' the other time rows.
                        aValString = SECS_to_DHMS(Val)
                        'Put the return value in the DGV
                        frmMain.dgData.Item(1, i).Value = aValString
                    End If

                    If i = 47 Then
                        'Approach WP index
                        Val = gps.approach_wp_index
                        'Put the return value in the DGV
                        frmMain.dgData.Item(1, i).Value = Val.ToString("##0.00")
                    End If

                    If i = 48 Then
                        'Approach WP count
                        Val = gps.approach_count
                        'Put the return value in the DGV
                        frmMain.dgData.Item(1, i).Value = Val.ToString("##0.00")
                    End If

                    If i = 49 Then
                        'GPS drives Nav1
                        Val = gps.drives_nav1
                        If Val.ToString = "0" Then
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
