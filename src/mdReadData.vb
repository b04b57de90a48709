' Requests nearby simulator objects through SimConnect and shows the returned values in the main
' form's traffic grid. getTrafficData converts the radius control to metres, caps it and sends one
' request per checked object type. readTrafficData reads the results as a flat string array of 11
' fields per object, converts units as chosen on the form and adds a grid row per object. The
' shared stop_read flag pairs them: requests go out only while it is 0, getTrafficData sets it to
' 1, and readTrafficData resets it to 0, so a new round waits until the last results are shown.
Option Strict Off
Option Explicit On

Imports LockheedMartin.Prepar3D.SimConnect

Partial Module mdReadData

    Friend Sub getTrafficData()

        Dim index As Integer = 0

        ' Runs only when the previous round has been shown; otherwise the call does nothing.
        If stop_read = 0 Then
            radius = CInt(frmMain.udRadius.Value)
            ' Converts the entered distance to metres; any other unit text leaves the value
            ' unchanged, so it is taken as metres already. For example, 50 nautical miles becomes
            ' 50 * 1852 = 92600 m, while 150 nautical miles gives 277800 m and is then cut to
            ' 200000.
            If frmMain.cboTfrRadius.Text = "Kilometres" Then radius *= 1000
            If frmMain.cboTfrRadius.Text = "Miles" Then radius *= 1609.344
            If frmMain.cboTfrRadius.Text = "Nautical Miles" Then radius *= 1852
            'In P3D maximum radius is 200km
            If radius > 200000 Then radius = 200000
            ' Any exception ends the loop, so checked items after the failing one get no request.
            Try
                'For each item in the checked list, request data for that aircraft type
                For index = 0 To frmMain.clbTraffic.CheckedIndices.Count - 1
                    ' Matching is case-insensitive on the item text; an item that matches none of
                    ' the names below sends no request.
                    If LCase(frmMain.clbTraffic.CheckedItems(index).ToString) = "aircraft" Then
                        ' Every object type uses the same request and definition IDs, so the
                        ' replies for all types arrive under one request ID.
                        p3d_simconnect.RequestDataOnSimObjectType(P3Data.REQUEST_TRAFFICDATA, P3Data.DEFINE_TRAFFICDATA, CUInt(radius), SIMCONNECT_SIMOBJECT_TYPE.AIRCRAFT)
                    End If
                    If LCase(frmMain.clbTraffic.CheckedItems(index).ToString) = "animal" Then
                        p3d_simconnect.RequestDataOnSimObjectType(P3Data.REQUEST_TRAFFICDATA, P3Data.DEFINE_TRAFFICDATA, CUInt(radius), SIMCONNECT_SIMOBJECT_TYPE.ANIMAL)
                    End If
                    If LCase(frmMain.clbTraffic.CheckedItems(index).ToString) = "avatar" Then
                        p3d_simconnect.RequestDataOnSimObjectType(P3Data.REQUEST_TRAFFICDATA, P3Data.DEFINE_TRAFFICDATA, CUInt(radius), SIMCONNECT_SIMOBJECT_TYPE.AVATAR)
                    End If
                    If LCase(frmMain.clbTraffic.CheckedItems(index).ToString) = "blimp" Then
                        p3d_simconnect.RequestDataOnSimObjectType(P3Data.REQUEST_TRAFFICDATA, P3Data.DEFINE_TRAFFICDATA, CUInt(radius), SIMCONNECT_SIMOBJECT_TYPE.BLIMP)
                    End If
                    If LCase(frmMain.clbTraffic.CheckedItems(index).ToString) = "boat" Then
                        p3d_simconnect.RequestDataOnSimObjectType(P3Data.REQUEST_TRAFFICDATA, P3Data.DEFINE_TRAFFICDATA, CUInt(radius), SIMCONNECT_SIMOBJECT_TYPE.BOAT)
                    End If
                    If LCase(frmMain.clbTraffic.CheckedItems(index).ToString) = "countermeasure" Then
                        p3d_simconnect.RequestDataOnSimObjectType(P3Data.REQUEST_TRAFFICDATA, P3Data.DEFINE_TRAFFICDATA, CUInt(radius), SIMCONNECT_SIMOBJECT_TYPE.COUNTERMEASURE)
                    End If
                    If LCase(frmMain.clbTraffic.CheckedItems(index).ToString) = "control tower" Then
                        p3d_simconnect.RequestDataOnSimObjectType(P3Data.REQUEST_TRAFFICDATA, P3Data.DEFINE_TRAFFICDATA, CUInt(radius), SIMCONNECT_SIMOBJECT_TYPE.CONTROL_TOWER)
                    End If
                    If LCase(frmMain.clbTraffic.CheckedItems(index).ToString) = "external sim" Then
                        p3d_simconnect.RequestDataOnSimObjectType(P3Data.REQUEST_TRAFFICDATA, P3Data.DEFINE_TRAFFICDATA, CUInt(radius), SIMCONNECT_SIMOBJECT_TYPE.EXTERNAL_SIM)
                    End If
                    If LCase(frmMain.clbTraffic.CheckedItems(index).ToString) = "helicopter" Then
                        p3d_simconnect.RequestDataOnSimObjectType(P3Data.REQUEST_TRAFFICDATA, P3Data.DEFINE_TRAFFICDATA, CUInt(radius), SIMCONNECT_SIMOBJECT_TYPE.HELICOPTER)
                    End If
                    ' The list text "ground vehicle" maps to the GROUND object type.
                    If LCase(frmMain.clbTraffic.CheckedItems(index).ToString) = "ground vehicle" Then
                        p3d_simconnect.RequestDataOnSimObjectType(P3Data.REQUEST_TRAFFICDATA, P3Data.DEFINE_TRAFFICDATA, CUInt(radius), SIMCONNECT_SIMOBJECT_TYPE.GROUND)
                    End If
                    If LCase(frmMain.clbTraffic.CheckedItems(index).ToString) = "simple object" Then
                        p3d_simconnect.RequestDataOnSimObjectType(P3Data.REQUEST_TRAFFICDATA, P3Data.DEFINE_TRAFFICDATA, CUInt(radius), SIMCONNECT_SIMOBJECT_TYPE.SIMPLE_OBJECT)
                    End If
                    If LCase(frmMain.clbTraffic.CheckedItems(index).ToString) = "submersible" Then
                        p3d_simconnect.RequestDataOnSimObjectType(P3Data.REQUEST_TRAFFICDATA, P3Data.DEFINE_TRAFFICDATA, CUInt(radius), SIMCONNECT_SIMOBJECT_TYPE.SUBMERSIBLE)
                    End If
                    If LCase(frmMain.clbTraffic.CheckedItems(index).ToString) = "user" Then
                        p3d_simconnect.RequestDataOnSimObjectType(P3Data.REQUEST_TRAFFICDATA, P3Data.DEFINE_TRAFFICDATA, CUInt(radius), SIMCONNECT_SIMOBJECT_TYPE.USER)
                    End If
                    If LCase(frmMain.clbTraffic.CheckedItems(index).ToString) = "viewer" Then
                        p3d_simconnect.RequestDataOnSimObjectType(P3Data.REQUEST_TRAFFICDATA, P3Data.DEFINE_TRAFFICDATA, CUInt(radius), SIMCONNECT_SIMOBJECT_TYPE.VIEWER)
                    End If
                    If LCase(frmMain.clbTraffic.CheckedItems(index).ToString) = "weapon" Then
                        p3d_simconnect.RequestDataOnSimObjectType(P3Data.REQUEST_TRAFFICDATA, P3Data.DEFINE_TRAFFICDATA, CUInt(radius), SIMCONNECT_SIMOBJECT_TYPE.WEAPON)
                    End If
                Next index
            Catch
                'No valid item exists in the box
            End Try
            ' Set even when nothing was checked or the loop failed, so no further requests go out
            ' until readTrafficData resets the flag.
            stop_read = 1
        End If

    End Sub
    ''' <summary>
    ''' Each object takes 11 consecutive entries: 0 ID, 1 name, 2 flight ID, 3 category, 4 model ID,
    ''' 5 airline, 6 heading, 7 latitude, 8 longitude, 9 altitude, 10 speed.
    ''' </summary>
    Friend Sub readTrafficData(ByVal traffic() As String)

        Dim index As Integer = 0
        Dim dotPos As Integer = 0
        Dim dataStr As String = vbNullString
        Dim dataRow As DataGridViewRow

        If frmMain.dgTraffic.Visible = False Then frmMain.dgTraffic.Visible = True
        ' The module-level arrTraffic length decides both this empty check and the number of rows
        ' built below; fewer than 11 entries means not even one full object.
        If arrTraffic.Length < 11 Then
            'No data, so just display a blank table
            frmMain.lblNoData.Visible = True
            ' Jumps past the row building but still reaches the stop_read reset, so the next
            ' request round is not blocked.
            GoTo ExitProc
        End If
        Try
            ' Remove all rows from the data gridview
            frmMain.dgTraffic.Rows.Clear()
        Catch
            'Ignore error if table already empty
        End Try

        ' Steps one whole object at a time, so index is always the first field of an object.
        For index = 0 To arrTraffic.Length - 1 Step 11

            ' Add collected values to the data gridview in correct order
            ' Some data alterations (non-native requests e.g. MPH speed) are made here after collection and not at collection time as these
            ' alterations cause errors in setting the values in the flight plan, so this is an effective workaround for that problem.
            With frmMain
                ' Cloning the first grid row gives the new row the grid's cell layout; all 11
                ' cells are then filled.
                dataRow = CType(.dgTraffic.Rows(0).Clone, DataGridViewRow)
                dataRow.Cells(0).Value = traffic(index + 1)   ' Name
                dataRow.Cells(1).Value = traffic(index + 0)  ' ID Num
                dataRow.Cells(2).Value = traffic(index + 4)  ' Model ID
                dataRow.Cells(3).Value = traffic(index + 3)  ' Category
                dataRow.Cells(4).Value = traffic(index + 5)   ' Airline ID
                dataRow.Cells(5).Value = traffic(index + 2)  ' Flight ID 

                dataStr = traffic(index + 10)  ' Speed
                ' A speed starting with "0", such as "0.53", is shown as "0" with no unit
                ' conversion.
                If Left(dataStr, 1) = "0" Then
                    dataRow.Cells(6).Value = "0"
                Else
                    dotPos = InStr(dataStr, ".")
                    ' Drops the fraction before converting, so "245.7" knots is converted as 245.
                    If dotPos <> 0 Then dataStr = Left(dataStr, dotPos - 1)
                    If LCase(.cboTfrSpeed.Text) = "mph" Then dataStr = CStr(KT_to_MPH(CDbl(dataStr)))
                    If LCase(.cboTfrSpeed.Text) = "kmh" Then dataStr = CStr(KT_to_KMH(CDbl(dataStr)))
                    dataRow.Cells(6).Value = dataStr
                End If

                dataStr = traffic(index + 7)   ' Latitude
                ' Only the "deg-min" setting converts the position; otherwise the decimal degrees
                ' string is shown as received.
                If LCase(.cboTrfLatLon.Text) = "deg-min" Then
                    dataStr = CStr(convLatLonDecToNative(CDbl(dataStr), hemi_lat))
                End If
                dataRow.Cells(7).Value = dataStr

                dataStr = traffic(index + 8)   ' Longitude
                If LCase(.cboTrfLatLon.Text) = "deg-min" Then
                    dataStr = CStr(convLatLonDecToNative(CDbl(dataStr), hemi_lon))
                End If
                dataRow.Cells(8).Value = dataStr

                dataStr = traffic(index + 9)   ' Altitude
                If LCase(.cboTrfAlt.Text) = "metres" Then
                    dataStr = CStr(FT_to_MTR(CDbl(dataStr)))
                    dotPos = InStr(dataStr, ".")
                    ' Keeps one digit after the point by cutting, not rounding: "1234.567" has its
                    ' point at position 5, so the first 6 characters give "1234.5".
                    If dotPos <> 0 Then dataStr = Left(dataStr, dotPos + 1)
                Else
                    dotPos = InStr(dataStr, ".")
                    ' Feet are shown as whole numbers by cutting the fraction: "3500.9" becomes
                    ' "3500".
                    If dotPos <> 0 Then dataStr = Left(dataStr, dotPos - 1)
                End If
                dataRow.Cells(9).Value = dataStr

                dataStr = traffic(index + 6)   ' Heading (always display in whole numbers)
                dotPos = InStr(dataStr, ".")
                ' Cuts the fraction, so "359.8" shows as "359".
                If dotPos <> 0 Then dataStr = Left(dataStr, dotPos - 1)
                dataRow.Cells(10).Value = dataStr

                .dgTraffic.Rows.Add(dataRow)

            End With

        Next index

ExitProc:

        ' Lets getTrafficData send the next round of requests.
        stop_read = 0

    End Sub

End Module
