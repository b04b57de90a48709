' Shows an aircraft's status in the main form's data grid as one labelled row per item, with the
' values in the second column. On the first call, while pageLoad is not 1, it sets the grid's
' columns and appends nAircraftStatusItems label rows cloned from row 0. Later calls skip that
' layout and only rewrite the value column. Values are written only when the speed, barometer,
' altitude and lat/lon unit combo boxes all hold text. Each value goes through the matching
' conversion helper for the chosen unit; otherwise the empty combos are painted red and the grid
' keeps its previous values.
Option Explicit On
Imports LockheedMartin.Prepar3D.SimConnect

Partial Module mdReadData

    'Update Aircraft Status
    Sub readAircraftStatus(ByVal aircraft As mdStruct.Aircraft_Data)
        ' Holds each numeric value in turn as a Double so one conversion and format path serves
        ' every item, including the integer-like flags.
        Dim tmp_Unit As Double = 0
        ' Holds text values, and the "true"/"false" style words built from flags, before they go
        ' into the cell.
        Dim tmp_CellData As String = ""
        Dim i As Integer = 0

        'Make the data Grid column headings visible
        frmMain.dgData.ColumnHeadersVisible = True
        ' pageLoad is shared state that marks the grid as laid out for this view; setting it to 1
        ' here makes later calls skip the row building, so rows are not appended again on every
        ' update.
        If pageLoad <> 1 Then
            pageLoad = 1
            'Configure Data Grid
            frmMain.dgData.Columns("clData1").Width = 180
            ' Only the label column and one data column are used by this view, so the remaining
            ' data columns are hidden rather than removed.
            frmMain.dgData.Columns("clData2").Visible = False
            frmMain.dgData.Columns("clData3").Visible = False
            frmMain.dgData.Columns("clData4").Visible = False
            'Add Rows
            For i = 0 To nAircraftStatusItems - 1
                ' Each new row is cloned from row 0 so it gets the same cell structure as the
                ' grid's existing row; the label is then set on the first cell.
                Dim x0 As DataGridViewRow = frmMain.dgData.Rows(0).Clone()
                If i = 0 Then x0.Cells(0).Value = "ATC airline"
                If i = 1 Then x0.Cells(0).Value = "ATC flightno"
                If i = 2 Then x0.Cells(0).Value = "ATC id"
                If i = 3 Then x0.Cells(0).Value = "ATC model"
                If i = 4 Then x0.Cells(0).Value = "ATC type"
                If i = 5 Then x0.Cells(0).Value = "Airspeed (indicated)"
                If i = 6 Then x0.Cells(0).Value = "Airspeed (true)"
                If i = 7 Then x0.Cells(0).Value = "Altitude"
                If i = 8 Then x0.Cells(0).Value = "Altitude above ground"
                If i = 9 Then x0.Cells(0).Value = "Altitude (indicated)"
                If i = 10 Then x0.Cells(0).Value = "Angle of attack"
                If i = 11 Then x0.Cells(0).Value = "Bank"
                If i = 12 Then x0.Cells(0).Value = "Barometric pressure"
                If i = 13 Then x0.Cells(0).Value = "Engine type"
                If i = 14 Then x0.Cells(0).Value = "Gyro drift"
                If i = 15 Then x0.Cells(0).Value = "Heading (delta)"
                If i = 16 Then x0.Cells(0).Value = "Heading (gyro)"
                If i = 17 Then x0.Cells(0).Value = "Heading (magnetic)"
                If i = 18 Then x0.Cells(0).Value = "Heading (true)"
                If i = 19 Then x0.Cells(0).Value = "Latitude"
                If i = 20 Then x0.Cells(0).Value = "Longitude"
                If i = 21 Then x0.Cells(0).Value = "Mach"
                If i = 22 Then x0.Cells(0).Value = "On ground"
                If i = 23 Then x0.Cells(0).Value = "Overspeed warning"
                If i = 24 Then x0.Cells(0).Value = "Pitch"
                If i = 25 Then x0.Cells(0).Value = "Radar altitude"
                If i = 26 Then x0.Cells(0).Value = "Sideslip"
                If i = 27 Then x0.Cells(0).Value = "Smoke available"
                If i = 28 Then x0.Cells(0).Value = "Smoke enabled"
                If i = 29 Then x0.Cells(0).Value = "Stall"
                If i = 30 Then x0.Cells(0).Value = "Suction"
                If i = 31 Then x0.Cells(0).Value = "Turn indicator rate"
                If i = 32 Then x0.Cells(0).Value = "Vertical speed"
                If i = 33 Then x0.Cells(0).Value = "Whiskey compass"
                ' Rows are appended after the rows already in the grid, once per index, in the
                ' order of the If chain above. An index above 33 matches no branch and adds a row
                ' without a label set here.
                frmMain.dgData.Rows.Add(x0)
            Next
            ' Headers are set by column position, while the width and visibility above use column
            ' names.
            frmMain.dgData.Columns(0).HeaderText = "Source"
            frmMain.dgData.Columns(1).HeaderText = "Data"
        End If

        'Update units
        If frmMain.cboSpeedValue.Text <> "" And frmMain.cboBaro.Text <> "" And frmMain.cboAltitude.Text <> "" And frmMain.cboStatusLatLon.Text <> "" Then
            ' Reached only when all four unit combos have text; the colours are reset here in case
            ' a previous call painted one red.
            frmMain.cboSpeedValue.BackColor = Color.White
            frmMain.cboSpeedValue.ForeColor = Color.MediumBlue
            frmMain.cboBaro.BackColor = Color.White
            frmMain.cboBaro.ForeColor = Color.MediumBlue
            frmMain.cboAltitude.BackColor = Color.White
            frmMain.cboAltitude.ForeColor = Color.MediumBlue
            frmMain.cboStatusLatLon.BackColor = Color.White
            frmMain.cboStatusLatLon.ForeColor = Color.MediumBlue

            'Populate Column 2 with data
            For i = 0 To nAircraftStatusItems - 1
                ' The ATC strings are copied as they are, with no unit handling or formatting.
                If i = 0 Then tmp_CellData = aircraft.atc_airline : frmMain.dgData(1, i).Value = tmp_CellData
                If i = 1 Then tmp_CellData = aircraft.atc_flight_number : frmMain.dgData(1, i).Value = tmp_CellData
                If i = 2 Then tmp_CellData = aircraft.atc_id : frmMain.dgData(1, i).Value = tmp_CellData
                If i = 3 Then tmp_CellData = aircraft.atc_model : frmMain.dgData(1, i).Value = tmp_CellData
                If i = 4 Then tmp_CellData = aircraft.atc_type : frmMain.dgData(1, i).Value = tmp_CellData
                If i = 5 Then
                    tmp_Unit = aircraft.ias
                    ' The comparison is exact and case-sensitive, so only the text "MPH" converts;
                    ' any other selection shows the raw knots value.
                    If frmMain.cboSpeedValue.Text = "MPH" Then
                        tmp_Unit = KT_to_MPH(tmp_Unit)
                    End If
                    ' The "###0.00" format gives two decimals and at least one integer digit, for
                    ' example 123.456 shows as "123.46" and 0.5 as "0.50".
                    frmMain.dgData(1, i).Value = tmp_Unit.ToString("###0.00")
                End If
                If i = 6 Then
                    tmp_Unit = aircraft.tas
                    If frmMain.cboSpeedValue.Text = "MPH" Then
                        tmp_Unit = KT_to_MPH(tmp_Unit)
                    End If
                    frmMain.dgData(1, i).Value = tmp_Unit.ToString("###0.00")
                End If
                If i = 7 Then
                    tmp_Unit = aircraft.altitude
                    ' Only the exact text "Metres" triggers FT_to_MTR; any other altitude choice
                    ' shows feet.
                    If frmMain.cboAltitude.Text = "Metres" Then
                        tmp_Unit = FT_to_MTR(tmp_Unit)
                    End If
                    ' The extra # placeholders only allow more integer digits; larger numbers
                    ' still print in full, since the format puts no upper limit on width.
                    frmMain.dgData(1, i).Value = tmp_Unit.ToString("#####0.00")
                End If
                If i = 8 Then
                    tmp_Unit = aircraft.altitudeAboveGnd
                    If frmMain.cboAltitude.Text = "Metres" Then
                        tmp_Unit = FT_to_MTR(tmp_Unit)
                    End If
                    frmMain.dgData(1, i).Value = tmp_Unit.ToString("#####0.00")
                End If
                If i = 9 Then
                    tmp_Unit = aircraft.altIndicated
                    If frmMain.cboAltitude.Text = "Metres" Then
                        tmp_Unit = FT_to_MTR(tmp_Unit)
                    End If
                    frmMain.dgData(1, i).Value = tmp_Unit.ToString("#####0.00")
                End If
                If i = 10 Then
                    tmp_Unit = aircraft.incAlpha
                    frmMain.dgData(1, i).Value = tmp_Unit.ToString("##0.00")
                End If
                If i = 11 Then
                    tmp_Unit = aircraft.bank
                    frmMain.dgData(1, i).Value = tmp_Unit.ToString("##0.00")
                End If
                If i = 12 Then
                    tmp_Unit = aircraft.barometer
                    ' Only the exact text "Mb" converts with HG_to_MB; otherwise the value shows
                    ' unconverted.
                    If frmMain.cboBaro.Text = "Mb" Then
                        tmp_Unit = HG_to_MB(tmp_Unit)
                    End If
                    frmMain.dgData(1, i).Value = tmp_Unit.ToString("###0.00")
                End If
                If i = 13 Then
                    ' Engine type codes 0 to 5 map to names. Any other code matches no line and
                    ' leaves whatever the cell held from the previous update.
                    If aircraft.eng_type = 0 Then frmMain.dgData(1, i).Value = "Reciprocating"
                    If aircraft.eng_type = 1 Then frmMain.dgData(1, i).Value = "Jet"
                    If aircraft.eng_type = 2 Then frmMain.dgData(1, i).Value = "None"
                    If aircraft.eng_type = 3 Then frmMain.dgData(1, i).Value = "Helicopter"
                    If aircraft.eng_type = 4 Then frmMain.dgData(1, i).Value = "Unsupported"
                    If aircraft.eng_type = 5 Then frmMain.dgData(1, i).Value = "Turboprop"
                End If
                If i = 14 Then
                    tmp_Unit = aircraft.gyroDrift
                    frmMain.dgData(1, i).Value = tmp_Unit.ToString("#0.00")
                End If
                If i = 15 Then
                    tmp_Unit = aircraft.hdgDelta
                    frmMain.dgData(1, i).Value = tmp_Unit.ToString("#0.00")
                End If
                If i = 16 Then
                    tmp_Unit = aircraft.hdgGyro
                    frmMain.dgData(1, i).Value = tmp_Unit.ToString("#0.00")
                End If
                If i = 17 Then
                    tmp_Unit = aircraft.hdgMag
                    frmMain.dgData(1, i).Value = tmp_Unit.ToString("#0.00")
                End If
                If i = 18 Then
                    tmp_Unit = aircraft.hdgTrue
                    frmMain.dgData(1, i).Value = tmp_Unit.ToString("#0.00")
                End If
                If i = 19 Then
                    'might be a string if deg-min
                    If (LCase(frmMain.cboStatusLatLon.Text) = "deg-min") Then
                        frmMain.dgData(1, i).Value = convLatLonDecToNative(aircraft.latitude, hemi_lat)
                    Else
                        ' In the decimal case the value uses default ToString with no fixed number
                        ' of decimals.
                        frmMain.dgData(1, i).Value = aircraft.latitude.ToString
                    End If
                End If
                If i = 20 Then
                    If (LCase(frmMain.cboStatusLatLon.Text) = "deg-min") Then
                        ' Same rule as latitude, using hemi_lon for the hemisphere.
                        frmMain.dgData(1, i).Value = convLatLonDecToNative(aircraft.longitude, hemi_lon)
                    Else
                        frmMain.dgData(1, i).Value = aircraft.longitude.ToString
                    End If
                End If
                If i = 21 Then
                    tmp_Unit = aircraft.mach
                    frmMain.dgData(1, i).Value = tmp_Unit.ToString("0.00")
                End If
                If i = 22 Then
                    tmp_Unit = aircraft.onGnd
                    ' The flag goes through a Double, so only an exact zero reads "false". For
                    ' example, 1 and 0.5 both give "true".
                    If tmp_Unit.ToString = "0" Then tmp_CellData = "false" Else tmp_CellData = "true"
                    frmMain.dgData(1, i).Value = tmp_CellData
                End If
                If i = 23 Then
                    tmp_Unit = aircraft.overspeed
                    ' Uses the same zero test as the other flags, but shows "no" or "active"
                    ' instead of true/false.
                    If tmp_Unit.ToString = "0" Then tmp_CellData = "no" Else tmp_CellData = "active"
                    frmMain.dgData(1, i).Value = tmp_CellData
                End If
                If i = 24 Then
                    tmp_Unit = aircraft.pitch
                    frmMain.dgData(1, i).Value = tmp_Unit.ToString("##0.00")
                End If
                If i = 25 Then
                    tmp_Unit = aircraft.radarAlt
                    ' Radar altitude follows the same altitude unit choice as the other altitude
                    ' rows, with "####0.00" formatting.
                    If frmMain.cboAltitude.Text = "Metres" Then
                        tmp_Unit = FT_to_MTR(tmp_Unit)
                    End If
                    frmMain.dgData(1, i).Value = tmp_Unit.ToString("####0.00")
                End If
                If i = 26 Then
                    tmp_Unit = aircraft.incBeta
                    frmMain.dgData(1, i).Value = tmp_Unit.ToString("##0.00")
                End If
                If i = 27 Then
                    tmp_Unit = aircraft.smoke_available
                    ' Same zero test as the on-ground flag; any non-zero value shows "true".
                    If tmp_Unit.ToString = "0" Then tmp_CellData = "false" Else tmp_CellData = "true"
                    frmMain.dgData(1, i).Value = tmp_CellData
                End If
                If i = 28 Then
                    tmp_Unit = aircraft.smoke_enabled
                    If tmp_Unit.ToString = "0" Then tmp_CellData = "false" Else tmp_CellData = "true"
                    frmMain.dgData(1, i).Value = tmp_CellData
                End If
                If i = 29 Then
                    tmp_Unit = aircraft.stall
                    ' Stall uses the same zero-versus-non-zero rule.
                    If tmp_Unit.ToString = "0" Then tmp_CellData = "false" Else tmp_CellData = "true"
                    frmMain.dgData(1, i).Value = tmp_CellData
                End If
                If i = 30 Then
                    tmp_Unit = aircraft.vaccuum
                    frmMain.dgData(1, i).Value = tmp_Unit.ToString("##0.00")
                End If
                If i = 31 Then
                    ' The turn rate is passed through Rad_to_Deg before display; it is the only
                    ' item here converted from radians.
                    tmp_Unit = Rad_to_Deg(aircraft.turnIndRate)
                    frmMain.dgData(1, i).Value = tmp_Unit.ToString("##0.00")
                End If
                If i = 32 Then
                    tmp_Unit = aircraft.verticalSpeed
                    ' Vertical speed has no unit combo of its own; it follows the altitude combo
                    ' and uses the same FT_to_MTR conversion.
                    If frmMain.cboAltitude.Text = "Metres" Then
                        tmp_Unit = FT_to_MTR(tmp_Unit)
                    End If
                    frmMain.dgData(1, i).Value = tmp_Unit.ToString("####0.00")
                End If
                If i = 33 Then
                    ' The field name is used as declared in the aircraft structure.
                    tmp_Unit = aircraft.wiskey
                    frmMain.dgData(1, i).Value = tmp_Unit.ToString("##0.00")
                End If
            Next i
        Else
            ' Reached when at least one unit combo is empty. Each empty combo is painted red on
            ' black and each filled one is restored, so the user sees which choices are missing.
            ' The value column is not touched and keeps the last values written.
            If frmMain.cboStatusLatLon.Text = "" Then
                frmMain.cboStatusLatLon.BackColor = Color.Red
                frmMain.cboStatusLatLon.ForeColor = Color.Black
            Else
                frmMain.cboStatusLatLon.BackColor = Color.White
                frmMain.cboStatusLatLon.ForeColor = Color.MediumBlue
            End If
            If frmMain.cboSpeedValue.Text = "" Then
                frmMain.cboSpeedValue.BackColor = Color.Red
                frmMain.cboSpeedValue.ForeColor = Color.Black
            Else
                frmMain.cboSpeedValue.BackColor = Color.White
                frmMain.cboSpeedValue.ForeColor = Color.MediumBlue
            End If
            If frmMain.cboBaro.Text = "" Then
                frmMain.cboBaro.BackColor = Color.Red
                frmMain.cboBaro.ForeColor = Color.Black
            Else
                frmMain.cboBaro.BackColor = Color.White
                frmMain.cboBaro.ForeColor = Color.MediumBlue
            End If
            If frmMain.cboAltitude.Text = "" Then
                frmMain.cboAltitude.BackColor = Color.Red
                frmMain.cboAltitude.ForeColor = Color.Black
            Else
                frmMain.cboAltitude.BackColor = Color.White
                frmMain.cboAltitude.ForeColor = Color.MediumBlue
            End If
        End If
    End Sub

End Module
