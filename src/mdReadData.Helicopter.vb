' Shows helicopter readings from a Heli_Data value in the main form's data grid, one labelled row
' per item, but only while eng_type is 3; otherwise it hides the data columns and the helicopter
' group. The module-level pageLoad flag splits the work: the first call with pageLoad not equal to
' 10 clears the grid and builds the name rows, and every later call only rewrites column 1 of the
' existing rows. Row index n is the link between the label loop and the value loop, so both must
' keep the same order. Values are written only when the pressure, temperature and angle combo
' boxes all have text; otherwise the empty boxes turn red.
Option Strict Off
Option Explicit On

Imports LockheedMartin.Prepar3D.SimConnect
Partial Module mdReadData
    ''' <summary>
    ''' Called with a fresh reading each time; the grid rows persist between calls, so only the
    ''' first helicopter call after a page change pays for building them.
    ''' </summary>
    Public Sub readHelicopter(ByVal heli As Heli_Data)
        ' n is the shared row index for both loops, value holds each reading after any unit
        ' conversion, and s holds the text written for on/off and yes/no items.
        Dim n As Integer
        Dim value As Double
        Dim s As String = Nothing
        ' Headers are switched on in both branches, so the non-helicopter "No Data" header is
        ' visible too.
        frmMain.dgData.ColumnHeadersVisible = True
        'only show helicopter data for helicopter engines
        If eng_type <> 3 Then
            '  add text to unused fields
            frmMain.dgData.Columns("clData1").Visible = False
            ' clData1 to clData4 are hidden so that no stale value column stays visible while the
            ' engine is not a helicopter.
            frmMain.dgData.Columns("clData2").Visible = False
            frmMain.dgData.Columns("clData3").Visible = False
            frmMain.dgData.Columns("clData4").Visible = False
            frmMain.dgData.Columns(0).HeaderText = "No Data"
            frmMain.dgData.Columns(1).HeaderText = ""
            frmMain.dgData.Columns(2).HeaderText = ""
            frmMain.dgData.Columns(3).HeaderText = ""
            frmMain.dgData.Columns(4).HeaderText = ""
            ' Exit before any value is written, so a non-helicopter engine leaves only the "No
            ' Data" header showing. pageLoad is cleared so that a helicopter engine builds the page
            ' again.
            frmMain.grpHeli.Visible = False
            pageLoad = -1
            Exit Sub
        End If

        '---------------------
        frmMain.grpBlank.Visible = False
        frmMain.grpHeli.Visible = True
        ' pageLoad is set to 10 before the rows are built, so later calls only refresh the values.
        ' Any other value rebuilds the headers and the name rows, in place of any left before.
        If pageLoad <> 10 Then 'If not equal to 10, re-draw the page 
            pageLoad = 10
            ' Clearing first keeps a rebuild from appending a second set of name rows under the
            ' old ones.
            frmMain.dgData.Rows.Clear()
            frmMain.dgData.Columns("clSource").Width = 250
            frmMain.dgData.Columns("clData1").Visible = True
            frmMain.dgData.Columns("clData2").Visible = False
            frmMain.dgData.Columns("clData3").Visible = False
            ' Only the source column and clData1 stay visible; the value loop writes into column
            ' index 1.
            frmMain.dgData.Columns("clData4").Visible = False
            frmMain.dgData.Columns(0).HeaderText = "System"
            frmMain.dgData.Columns(1).HeaderText = "Data"
            '--------------------------------------------------------------------------------------
            'for each helicopter item - add the name of the item to the bottom of the list
            For n = 0 To nHeliItems - 1
                ' Row 0 is cloned as a template after Clear, so the grid must still have a row 0
                ' at that point, as its new-row placeholder does when the grid allows added rows.
                ' Added rows go in ahead of that placeholder, so the row at index n ends up with
                ' label n.
                Dim row As DataGridViewRow = frmMain.dgData.Rows(0).Clone
                If n = 0 Then row.Cells(0).Value = "Collective position"
                If n = 1 Then row.Cells(0).Value = "Disk bank angle (main)"
                If n = 2 Then row.Cells(0).Value = "Disk bank angle (tail)"
                If n = 3 Then row.Cells(0).Value = "Disk bank angle percent (main)"
                If n = 4 Then row.Cells(0).Value = "Disk bank angle percent (tail)"
                If n = 5 Then row.Cells(0).Value = "Disk coning percent (main)"
                If n = 6 Then row.Cells(0).Value = "Disk coning precent (tail)"
                If n = 7 Then row.Cells(0).Value = "Disk pitch angle (main)"
                If n = 8 Then row.Cells(0).Value = "Disk pitch angle (tail)"
                If n = 9 Then row.Cells(0).Value = "Disk pitch angle percent (main)"
                If n = 10 Then row.Cells(0).Value = "Disk pitch angle percent (tail)"
                If n = 11 Then row.Cells(0).Value = "Engine electrical load"
                If n = 12 Then row.Cells(0).Value = "Engine fuel pressure (Bell only)"
                If n = 13 Then row.Cells(0).Value = "Engine rotor RPM (main) (Bell only)"
                If n = 14 Then row.Cells(0).Value = "Engine rotor RPM (tail) (Bell only)"
                If n = 15 Then row.Cells(0).Value = "Engine torque percent (main)"
                If n = 16 Then row.Cells(0).Value = "Engine torque percent (tail)"
                If n = 17 Then row.Cells(0).Value = "Engine transmission pressure (Bell only)"
                If n = 18 Then row.Cells(0).Value = "Engine transmission temperature (Bell only)"
                If n = 19 Then row.Cells(0).Value = "Engine turbine temperature (Bell only)"
                If n = 20 Then row.Cells(0).Value = "Number of sling cables"
                If n = 21 Then row.Cells(0).Value = "Rotor brake handle position"
                If n = 22 Then row.Cells(0).Value = "Rotor brake active"
                If n = 23 Then row.Cells(0).Value = "Rotor chip detected"
                If n = 24 Then row.Cells(0).Value = "Rotor clutch position"
                If n = 25 Then row.Cells(0).Value = "Rotor clutch active"
                If n = 26 Then row.Cells(0).Value = "Rotor governer switch position"
                If n = 27 Then row.Cells(0).Value = "Rotor governer active"
                If n = 28 Then row.Cells(0).Value = "Rotor lateral trim percent"
                If n = 29 Then row.Cells(0).Value = "Rotor rotation angle (main)"
                If n = 30 Then row.Cells(0).Value = "Rotor rotation angle (tail)"
                If n = 31 Then row.Cells(0).Value = "Rotor RPM percent (main)"
                If n = 32 Then row.Cells(0).Value = "Rotor RPM percent (tail)"
                If n = 33 Then row.Cells(0).Value = "Rotor temperature"
                frmMain.dgData.Rows.Add(row)
            Next n
            '-------------------------------------------------------------------------------
        End If
        'get current settings
        '-------------------------------------------------------------------------------
        If (frmMain.cboHeliPressure.Text <> "") And (frmMain.cboHeliTemp.Text <> "") And (frmMain.cboHeliangles.Text <> "") Then
            'set column background colors
            frmMain.cboHeliPressure.BackColor = Color.White
            frmMain.cboHeliPressure.ForeColor = System.Drawing.Color.MediumBlue
            frmMain.cboHeliTemp.BackColor = Color.White
            frmMain.cboHeliTemp.ForeColor = System.Drawing.Color.MediumBlue
            frmMain.cboHeliangles.BackColor = Color.White
            frmMain.cboHeliangles.ForeColor = System.Drawing.Color.MediumBlue
            ' Each pass writes the reading that matches the label given to row n in the build
            ' loop, into column 1 of that row.
            For n = 0 To (nHeliItems - 1)
                If n = 0 Then
                    value = heli.collective_pos
                    ' The "##0.00" format always shows two decimals and at least one whole digit,
                    ' so 0.5 becomes "0.50" and 1234.567 becomes "1234.57".
                    frmMain.dgData.Item(1, n).Value = value.ToString("##0.00")
                End If
                If n = 1 Then
                    value = heli.disc_bank_angle_main
                    ' The comparison is exact and case-sensitive, so only the text "degrees"
                    ' converts; any other selection shows the raw value passed in.
                    If (frmMain.cboHeliangles.Text = ("degrees")) Then value = Rad_to_Deg(value)
                    frmMain.dgData.Item(1, n).Value = value.ToString("##0.00")

                End If
                If n = 2 Then
                    value = heli.disc_bank_angle_tail
                    If (frmMain.cboHeliangles.Text = ("degrees")) Then value = Rad_to_Deg(value)
                    frmMain.dgData.Item(1, n).Value = value.ToString("##0.00")

                End If
                If n = 3 Then
                    ' Percent items arrive as fractions and are scaled here, so 0.25 is shown as
                    ' "25.00".
                    value = heli.disc_bank_angle_main_pct * 100
                    frmMain.dgData.Item(1, n).Value = value.ToString("##0.00")
                End If
                If n = 4 Then
                    value = heli.disc_bank_angle_tail_pct * 100
                    frmMain.dgData.Item(1, n).Value = value.ToString("##0.00")
                End If
                If n = 5 Then
                    value = heli.disc_coning_main_pct * 100
                    frmMain.dgData.Item(1, n).Value = value.ToString("##0.00")
                End If
                If n = 6 Then
                    value = heli.disc_coning_tail_pct * 100
                    frmMain.dgData.Item(1, n).Value = value.ToString("##0.00")
                End If
                If n = 7 Then
                    value = heli.disc_pitch_angle_main
                    If (frmMain.cboHeliangles.Text = ("degrees")) Then value = Rad_to_Deg(value)
                    frmMain.dgData.Item(1, n).Value = value.ToString("##0.00")

                End If
                If n = 8 Then
                    value = heli.disc_pitch_angle_tail
                    If (frmMain.cboHeliangles.Text = ("degrees")) Then value = Rad_to_Deg(value)
                    frmMain.dgData.Item(1, n).Value = value.ToString("##0.00")

                End If
                If n = 9 Then


                    value = heli.disc_pitch_angle_main_pct * 100
                    frmMain.dgData.Item(1, n).Value = value.ToString("##0.00")
                End If
                If n = 10 Then
                    value = heli.disc_pitch_angle_tail_pct * 100
                    frmMain.dgData.Item(1, n).Value = value.ToString("##0.00")
                End If
                If n = 11 Then
                    value = heli.electrical_load
                    frmMain.dgData.Item(1, n).Value = value.ToString("##0.00")
                End If
                If n = 12 Then
                    value = heli.fuel_pressure
                    ' Only the exact text "Psf" converts; any other selection shows the fuel
                    ' pressure as received.
                    If (frmMain.cboHeliPressure.Text = ("Psf")) Then value = PSI_to_PSF(value)
                    frmMain.dgData.Item(1, n).Value = value.ToString("##0.00")

                End If
                If n = 13 Then
                    value = heli.rotor_rpm_main
                    frmMain.dgData.Item(1, n).Value = value.ToString("##0.00")
                End If
                If n = 14 Then
                    value = heli.rotor_rpm_tail
                    frmMain.dgData.Item(1, n).Value = value.ToString("##0.00")
                End If
                If n = 15 Then
                    value = heli.torque_main
                    frmMain.dgData.Item(1, n).Value = value.ToString("##0.00")
                End If
                If n = 16 Then
                    value = heli.torque_tail
                    frmMain.dgData.Item(1, n).Value = value.ToString("##0.00")
                End If
                If n = 17 Then
                    value = heli.transmission_pressure
                    ' Transmission pressure follows the same Psf rule as fuel pressure in row 12.
                    If (frmMain.cboHeliPressure.Text = ("Psf")) Then value = PSI_to_PSF(value)
                    frmMain.dgData.Item(1, n).Value = value.ToString("##0.00")

                End If
                If n = 18 Then
                    value = heli.transmission_temperature
                    frmMain.dgData.Item(1, n).Value = value.ToString("##0.00")
                End If
                If n = 19 Then
                    value = heli.turbine_temperature
                    frmMain.dgData.Item(1, n).Value = value.ToString("##0.00")
                End If
                If n = 20 Then
                    value = heli.sling_cables
                    ' The cable count goes through the same numeric format, so 2 cables show as
                    ' "2.00".
                    frmMain.dgData.Item(1, n).Value = value.ToString("##0.00")
                End If
                If n = 21 Then
                    ' The brake handle position is scaled as a fraction, so 0.4 shows as "40.00".
                    value = heli.rotor_handle_pos * 100
                    frmMain.dgData.Item(1, n).Value = value.ToString("##0.00")
                End If
                If n = 22 Then
                    value = heli.rotor_brake_active
                    ' The test compares the formatted number with "0", so only an exact zero gives
                    ' "no"; any other value, such as 0.5, gives "yes".
                    If (value.ToString = ("0")) Then s = ("no") Else s = ("yes")
                    frmMain.dgData.Item(1, n).Value = s
                End If
                If n = 23 Then
                    value = heli.chip_detected
                    If (value.ToString = ("0")) Then s = ("no") Else s = ("yes")
                    frmMain.dgData.Item(1, n).Value = s
                End If
                If n = 24 Then
                    value = heli.rotor_clutch_switch
                    ' Switch items read "off" and "on" instead of "no" and "yes", with the same
                    ' exact-zero test.
                    If (value.ToString = ("0")) Then s = ("off") Else s = ("on")
                    frmMain.dgData.Item(1, n).Value = s
                End If
                If n = 25 Then
                    value = heli.rotor_clutch_active
                    If (value.ToString = ("0")) Then s = ("no") Else s = ("yes")
                    frmMain.dgData.Item(1, n).Value = s
                End If
                If n = 26 Then
                    value = heli.governer_switch
                    ' The governor switch follows the clutch switch rule in row 24, while the
                    ' active flags in rows 25 and 27 use "no" and "yes".
                    If (value.ToString = ("0")) Then s = ("off") Else s = ("on")
                    frmMain.dgData.Item(1, n).Value = s
                End If
                If n = 27 Then
                    value = heli.governer_active
                    If (value.ToString = ("0")) Then s = ("no") Else s = ("yes")
                    frmMain.dgData.Item(1, n).Value = s
                End If
                If n = 28 Then
                    ' Lateral trim is scaled by 100 like the other fraction items.
                    value = heli.lateral_trim_pct * 100
                    frmMain.dgData.Item(1, n).Value = value.ToString("##0.00")
                End If
                If n = 29 Then
                    value = heli.rotation_angle_main
                    If (frmMain.cboHeliangles.Text = ("degrees")) Then value = Rad_to_Deg(value)
                    frmMain.dgData.Item(1, n).Value = value.ToString("##0.00")

                End If
                If n = 30 Then
                    value = heli.rotation_angle_tail
                    If (frmMain.cboHeliangles.Text = ("degrees")) Then value = Rad_to_Deg(value)
                    frmMain.dgData.Item(1, n).Value = value.ToString("##0.00")

                End If
                If n = 31 Then
                    ' Unlike the disk percent items, the RPM percent readings are written without
                    ' scaling by 100.
                    value = heli.rotor_rpm_pct_main
                    frmMain.dgData.Item(1, n).Value = value.ToString("##0.00")
                End If
                If n = 32 Then
                    value = heli.rotor_rpm_pct_tail
                    frmMain.dgData.Item(1, n).Value = value.ToString("##0.00")
                End If
                If n = 33 Then
                    value = heli.rotor_temperature
                    ' Only "Celcius" and "Fahrenheit", spelled exactly as in the combo box,
                    ' convert the value; at most one of the two matches, and any other selection
                    ' shows the value unconverted.
                    If (frmMain.cboHeliTemp.Text = ("Celcius")) Then value = R_to_C(value)
                    If (frmMain.cboHeliTemp.Text = ("Fahrenheit")) Then value = R_to_F(value)
                    frmMain.dgData.Item(1, n).Value = value.ToString("##0.00")
                End If
            Next n
        Else
            'display error if combo has no setting
            'and set background color to red
            'and change font to black
            If frmMain.cboHeliPressure.Text = "" Then
                ' An empty box is shown red with black text until the user picks a unit; the grid
                ' cells keep their previous contents meanwhile.
                frmMain.cboHeliPressure.BackColor = Color.Red
                frmMain.cboHeliPressure.ForeColor = System.Drawing.Color.Black
            Else
                'set column background color
                frmMain.cboHeliPressure.BackColor = Color.White
                frmMain.cboHeliPressure.ForeColor = System.Drawing.Color.MediumBlue
            End If
            ' Same red marking for the temperature unit box, checked on its own so that several
            ' empty boxes can be flagged at once.
            If frmMain.cboHeliTemp.Text = "" Then
                frmMain.cboHeliTemp.BackColor = Color.Red
                frmMain.cboHeliTemp.ForeColor = System.Drawing.Color.Black
            Else
                'set column background color
                frmMain.cboHeliTemp.BackColor = Color.White
                frmMain.cboHeliTemp.ForeColor = System.Drawing.Color.MediumBlue
            End If
            ' Same red marking for the angle unit box.
            If frmMain.cboHeliangles.Text = "" Then
                frmMain.cboHeliangles.BackColor = Color.Red
                frmMain.cboHeliangles.ForeColor = System.Drawing.Color.Black
            Else
                'set column background color
                frmMain.cboHeliangles.BackColor = Color.White
                frmMain.cboHeliangles.ForeColor = System.Drawing.Color.MediumBlue
            End If
        End If
    End Sub
End Module
