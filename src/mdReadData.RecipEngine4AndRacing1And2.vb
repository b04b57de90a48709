' Copies one sampled SimConnect data structure per call into the shared grid frmMain.dgData, one
' engine per column: readRecipEngine4 fills column 4 of the piston page, readRecipEngine1Racing
' builds the racing page and fills column 1, and readRecipEngine2Racing fills column 2. In each
' loop the row index s picks which field lands in that row, so row order has to match the row
' labels the page was built with. Unit choices are read from the form's combo boxes on every call.
' Module-level state (noEngines, eng_type, pageLoad, nRecipItems, nRacingItems) is shared with the
' rest of the module. readRecipEngine2Racing writes into rows that only readRecipEngine1Racing
' creates, so on a freshly opened racing page the engine 1 routine has to run first.
Option Strict Off
Option Explicit On

Imports System
Imports LockheedMartin.Prepar3D.SimConnect

Partial Module mdReadData

    ''' <summary>
    ''' Writes engine 4's piston values into grid column 4. It runs only when at least four engines
    ''' are reported and all three unit boxes have a choice; otherwise column 4 keeps whatever it
    ''' last showed.
    ''' </summary>
    Public Sub readRecipEngine4(ByVal engine As Engine4_Recip_Data)

        'Engine values ============================================
        Dim v As Double = 0
        Dim s As Integer = 0
        Dim dString As String = Nothing

        If noEngines >= 4 Then
            ' VB's And evaluates all three tests without short-circuiting, but each test is a
            ' plain text read, so nothing depends on the order.
            If frmMain.cboRecipAirpressure.Text <> "" And frmMain.cboRecipPressure.Text <> "" And frmMain.cboRecipTemp.Text <> "" Then
                ' Each index matches at most one branch below, so the loop amounts to a row-by-row
                ' dispatch. Rows the branches do not name are left untouched.
                For s = 0 To nRecipItems - 1
                    If s = 0 Then
                        ' Row 0 gets a fixed dash rather than a sampled value.
                        frmMain.dgData.Item(4, s).Value = "-"
                    End If
                    If s = 2 Then
                        v = engine.engine4_anti_ice
                        ' Only a value whose text is exactly "0" reads as off; any other value,
                        ' including fractions such as 0.5 or negatives, shows "on". The same test
                        ' is used for every on/off and true/false row.
                        If v.ToString = "0" Then dString = "off" Else dString = "on"
                        frmMain.dgData.Item(4, s).Value = dString
                    End If
                    If s = 3 Then
                        v = engine.engine4_alternate_air
                        frmMain.dgData.Item(4, s).Value = v.ToString
                    End If
                    If s = 4 Then
                        v = engine.engine4_brake_power
                        ' "##0.00" always gives two decimals and at least one integer digit, using
                        ' the current culture's separator; for example 1234.567 shows as "1234.57"
                        ' and 0.5 as "0.50".
                        frmMain.dgData.Item(4, s).Value = v.ToString("##0.00")
                    End If
                    If s = 5 Then
                        v = engine.engine4_carb_temp
                        ' The value is converted by C_to_F only when "Fahrenheit" is selected. Any
                        ' other choice shows the sampled value as it arrived.
                        If frmMain.cboRecipTemp.Text = "Fahrenheit" Then v = C_to_F(v)
                        frmMain.dgData.Item(4, s).Value = v.ToString("##0.00")
                    End If
                    If s = 6 Then
                        v = engine.engine4_combustion
                        If v.ToString = "0" Then dString = "false" Else dString = "true"
                        frmMain.dgData.Item(4, s).Value = dString
                    End If
                    If s = 7 Then
                        v = engine.engine4_coolant_res
                        frmMain.dgData.Item(4, s).Value = v.ToString("##0.00")
                    End If
                    If s = 8 Then
                        v = engine.engine4_coolant_pct
                        frmMain.dgData.Item(4, s).Value = v.ToString("##0.00")
                    End If
                    If s = 9 Then
                        v = engine.engine4_cowl_flaps
                        frmMain.dgData.Item(4, s).Value = v.ToString("##0.00")
                    End If
                    If s = 10 Then
                        v = engine.engine4_cht
                        If frmMain.cboRecipTemp.Text = "Fahrenheit" Then v = C_to_F(v)
                        frmMain.dgData.Item(4, s).Value = v.ToString("##0.00")
                    End If
                    If s = 11 Then
                        v = engine.engine4_egt
                        If frmMain.cboRecipTemp.Text = "Fahrenheit" Then v = C_to_F(v)
                        frmMain.dgData.Item(4, s).Value = v.ToString("##0.00")
                    End If
                    If s = 12 Then
                        v = engine.engine4_gen_active
                        If v.ToString = "0" Then dString = "false" Else dString = "true"
                        frmMain.dgData.Item(4, s).Value = dString
                    End If
                    If s = 13 Then
                        v = engine.engine4_gen_switch
                        If v.ToString = "0" Then dString = "off" Else dString = "on"
                        frmMain.dgData.Item(4, s).Value = dString
                    End If
                    If s = 14 Then
                        v = engine.engine4_hyd_press
                        ' Only the "Psi" choice converts, through PSF_to_PSI; any other pressure
                        ' choice shows the raw value.
                        If frmMain.cboRecipPressure.Text = "Psi" Then v = PSF_to_PSI(v)
                        frmMain.dgData.Item(4, s).Value = v.ToString("##0.00")
                    End If
                    If s = 15 Then
                        v = engine.engine4_hyd_qty
                        frmMain.dgData.Item(4, s).Value = v.ToString("##0.00")
                    End If
                    If s = 16 Then
                        v = engine.engine4_mag_left
                        If v.ToString = "0" Then dString = "off" Else dString = "on"
                        frmMain.dgData.Item(4, s).Value = dString
                    End If
                    If s = 17 Then
                        v = engine.engine4_mag_right
                        If v.ToString = "0" Then dString = "off" Else dString = "on"
                        frmMain.dgData.Item(4, s).Value = dString
                    End If
                    If s = 18 Then
                        v = engine.engine4_manifold_press
                        ' "mb" and "mm/hg" both come from the air pressure box. With neither
                        ' choice the value is shown unconverted.
                        If frmMain.cboRecipAirpressure.Text = "mb" Then
                            v = HG_to_MB(v)
                        ElseIf frmMain.cboRecipAirpressure.Text = "mm/hg" Then
                            v = INHG_to_MMHG(v)
                        End If
                        frmMain.dgData.Item(4, s).Value = v.ToString("##0.00")
                    End If
                    If s = 19 Then
                        v = engine.engine4_mixture_lever
                        frmMain.dgData.Item(4, s).Value = v.ToString("##0.00")
                    End If
                    If s = 20 Then
                        v = engine.engine4_mixture_ratio
                        ' The mixture ratio keeps four decimals instead of two, so a raw 0.07123
                        ' shows as "0.0712".
                        frmMain.dgData.Item(4, s).Value = v.ToString("##0.0000")
                    End If
                    If s = 21 Then
                        v = engine.engine4_master_alt
                        If v.ToString = "0" Then dString = "off" Else dString = "on"
                        frmMain.dgData.Item(4, s).Value = dString
                    End If
                    If s = 22 Then
                        v = engine.engine4_primer
                        If v.ToString = "0" Then dString = "false" Else dString = "true"
                        frmMain.dgData.Item(4, s).Value = dString
                    End If
                    If s = 23 Then
                        v = engine.engine4_radiator_temp
                        ' The threshold is checked on the raw value before any conversion, so a
                        ' reading of, say, -250 shows "n/a" whichever temperature unit is chosen.
                        If v < -200 Then
                            frmMain.dgData.Item(4, s).Value = "n/a"
                        Else
                            If frmMain.cboRecipTemp.Text = "Fahrenheit" Then v = C_to_F(v)
                            frmMain.dgData.Item(4, s).Value = v.ToString("##0.00")
                        End If
                    End If
                    If s = 24 Then
                        v = engine.engine4_rpm
                        frmMain.dgData.Item(4, s).Value = v.ToString("##0.00")
                    End If
                    If s = 25 Then
                        v = engine.engine4_rpm_max
                        frmMain.dgData.Item(4, s).Value = v.ToString("##0.00")
                    End If
                    If s = 26 Then
                        v = engine.engine4_rpm_reached
                        ' The value is divided by 10 before formatting; a raw 95 shows as "9.50".
                        frmMain.dgData.Item(4, s).Value = (v / 10).ToString("##0.00")
                    End If
                    If s = 27 Then
                        v = engine.engine4_starter
                        If v.ToString = "0" Then dString = "false" Else dString = "true"
                        frmMain.dgData.Item(4, s).Value = dString
                    End If
                    If s = 28 Then
                        v = engine.engine4_starter_active
                        If v.ToString = "0" Then dString = "off" Else dString = "on"
                        frmMain.dgData.Item(4, s).Value = dString
                    End If
                    If s = 29 Then
                        v = engine.engine4_starter_torque
                        frmMain.dgData.Item(4, s).Value = v.ToString("##0.00")
                    End If
                    If s = 30 Then
                        v = engine.engine4_throttle_lever
                        frmMain.dgData.Item(4, s).Value = v.ToString("##0.00")
                    End If
                    If s = 31 Then
                        v = engine.engine4_throttle_lower_limit
                        frmMain.dgData.Item(4, s).Value = v.ToString("##0.00")
                    End If
                    If s = 32 Then
                        v = engine.engine4_turbo_failed
                        If v.ToString = "0" Then dString = "false" Else dString = "true"
                        frmMain.dgData.Item(4, s).Value = dString
                    End If
                    If s = 33 Then
                        v = engine.engine4_wastegate
                        frmMain.dgData.Item(4, s).Value = v.ToString("##0.00")
                    End If
                    If s = 34 Then
                        v = engine.engine4_turbo_temp
                        If frmMain.cboRecipTemp.Text = "Fahrenheit" Then v = C_to_F(v)
                        frmMain.dgData.Item(4, s).Value = v.ToString("##0.00")
                    End If
                Next
            End If
        End If

    End Sub

    ''' <summary>
    ''' Builds the racing page when it is first shown, then fills engine 1's racing values into
    ''' column 1. It is the only routine here that creates rows or sets headers for this page.
    ''' </summary>
    Public Sub readRecipEngine1Racing(ByVal engine As Engine1_Recip_Racing_Data)

        'Engine values ============================================
        Dim v As Double = 0
        Dim s As Integer = 0
        Dim dString As String = ""

        ' Headers are switched on before the engine-type test, so even the "No Data" branch shows
        ' its header text.
        frmMain.dgData.ColumnHeadersVisible = True

        ' Any non-zero engine type blanks the headers, hides the racing group and leaves. No rows
        ' are built and no values are written; pageLoad is cleared so that the page is built again
        ' for a piston engine.
        If eng_type <> 0 Then
            frmMain.dgData.Columns(0).HeaderText = "No Data"
            frmMain.dgData.Columns(1).HeaderText = ""
            frmMain.dgData.Columns(2).HeaderText = ""
            frmMain.dgData.Columns(3).HeaderText = ""
            frmMain.dgData.Columns(4).HeaderText = ""
            frmMain.grpRacing.Visible = False
            ' Setting pageLoad to -1 guarantees that the next call with eng_type 0 fails the
            ' pageLoad <> 5 test and rebuilds the rows.
            pageLoad = -1
            Exit Sub
        Else
            frmMain.grpRacing.Visible = True
            frmMain.grpBlank.Visible = False
            ' pageLoad 5 marks the racing page as built. Rows and headers are rebuilt only on the
            ' first call after another page was shown, so later calls just overwrite cell values.
            If pageLoad <> 5 Then
                pageLoad = 5
                ' After the clear, the loop below still reads Rows(0), so a row must remain at
                ' index 0, such as the grid's new-row entry; otherwise that read throws.
                frmMain.dgData.Rows.Clear()

                For s = 0 To nRacingItems - 1
                    ' Clone returns Object. With Option Strict Off it can be assigned to a
                    ' DataGridViewRow without a cast, and each copy carries row 0's cell layout.
                    Dim objrow As DataGridViewRow = frmMain.dgData.Rows(0).Clone 'populate row with standard header
                    ' Label order defines the row index used by the value branches here and in
                    ' readRecipEngine2Racing, so any relabelling or reordering must be made in all
                    ' three places together.
                    If s = 0 Then objrow.Cells(0).Value = "Anti-detonation quantity"
                    If s = 1 Then objrow.Cells(0).Value = "Anti-det max quantity"
                    If s = 2 Then objrow.Cells(0).Value = "Cylinder health"
                    If s = 3 Then objrow.Cells(0).Value = "Detonating"
                    If s = 4 Then objrow.Cells(0).Value = "Emergency boost"
                    If s = 5 Then objrow.Cells(0).Value = "Number cylinders"
                    If s = 6 Then objrow.Cells(0).Value = "Num. cylinders failed"
                    If s = 7 Then objrow.Cells(0).Value = "Nitrous tank qty"
                    If s = 8 Then objrow.Cells(0).Value = "Nitrous tank max qty"
                    If s = 9 Then objrow.Cells(0).Value = "Nitrous valve"

                    frmMain.dgData.Rows.Add(objrow)
                Next

                ' Headers are blanked first so that columns for engines the aircraft lacks keep no
                ' text from an earlier page.
                frmMain.dgData.Columns(0).HeaderText = ""
                frmMain.dgData.Columns(1).HeaderText = ""
                frmMain.dgData.Columns(2).HeaderText = ""
                frmMain.dgData.Columns(3).HeaderText = ""
                frmMain.dgData.Columns(4).HeaderText = ""

                ' Column 1 is always visible, and columns 2 to 4 appear only when noEngines is
                ' high enough. With noEngines = 2, for example, "Engine 1" and "Engine 2" are
                ' shown and columns 3 and 4 stay hidden.
                frmMain.dgData.Columns("clData1").Visible = True
                frmMain.dgData.Columns("clData2").Visible = False
                frmMain.dgData.Columns("clData3").Visible = False
                frmMain.dgData.Columns("clData4").Visible = False

                frmMain.dgData.Columns(0).HeaderText = "Source"
                ' Column 1 is made visible even when noEngines is 0, but in that case it gets no
                ' header text.
                If noEngines > 0 Then frmMain.dgData.Columns(1).HeaderText = "Engine 1"
                If noEngines > 1 Then
                    frmMain.dgData.Columns("clData2").Visible = True
                    frmMain.dgData.Columns(2).HeaderText = "Engine 2"
                End If
                If noEngines > 2 Then
                    frmMain.dgData.Columns(3).HeaderText = "Engine 3"
                    frmMain.dgData.Columns("clData3").Visible = True
                End If
                If noEngines > 3 Then
                    frmMain.dgData.Columns(4).HeaderText = "Engine 4"
                    frmMain.dgData.Columns("clData4").Visible = True
                End If
            End If
        End If

        ' Values are written on every call, including the one that has just built the rows, but
        ' only when the aircraft has an engine and a fuel unit is chosen. An empty fuel box turns
        ' the box red instead, prompting a choice.
        If noEngines > 0 And frmMain.cboRacingFuel.Text <> "" Then
            frmMain.cboRacingFuel.BackColor = Color.White
            frmMain.cboRacingFuel.ForeColor = Color.MediumBlue
            'Racing ============
            For s = 0 To nRacingItems - 1
                If s = 0 Then
                    v = engine.engine1_anti_det_qty
                    ' "UK gallons" converts through US_to_UKGal and "Lbs" through
                    ' USGal_to_Lbs_FSGAS. Any other text leaves the value as sampled. The same
                    ' three-way choice is applied to rows 0, 1, 7 and 8.
                    If frmMain.cboRacingFuel.Text = "UK gallons" Then
                        v = US_to_UKGal(v)
                    ElseIf frmMain.cboRacingFuel.Text = "Lbs" Then
                        v = USGal_to_Lbs_FSGAS(v)
                    End If
                    frmMain.dgData.Item(1, s).Value = v.ToString("##0.00")
                End If
                If s = 1 Then
                    v = engine.engine1_anti_det_qty_max
                    If frmMain.cboRacingFuel.Text = "UK gallons" Then
                        v = US_to_UKGal(v)
                    ElseIf frmMain.cboRacingFuel.Text = "Lbs" Then
                        v = USGal_to_Lbs_FSGAS(v)
                    End If
                    frmMain.dgData.Item(1, s).Value = v.ToString("##0.00")
                End If
                If s = 2 Then
                    v = engine.engine1_cylinder_health
                    ' Like the other flag rows, cylinder health is reduced to false/true by the
                    ' exact "0" text test, so any non-zero health value displays as "true".
                    If v.ToString = "0" Then dString = "false" Else dString = "true"
                    frmMain.dgData.Item(1, s).Value = dString
                End If
                If s = 3 Then
                    v = engine.engine1_detonating
                    If v.ToString = "0" Then dString = "false" Else dString = "true"
                    frmMain.dgData.Item(1, s).Value = dString
                End If
                If s = 4 Then
                    v = engine.engine1_emergency_boost
                    If v.ToString = "0" Then dString = "false" Else dString = "true"
                    frmMain.dgData.Item(1, s).Value = dString
                End If
                If s = 5 Then
                    ' Cylinder counts go through the same two-decimal format, so six cylinders
                    ' show as "6.00".
                    v = engine.engine1_num_cylinders
                    frmMain.dgData.Item(1, s).Value = v.ToString("##0.00")
                End If
                If s = 6 Then
                    v = engine.engine1_num_cylinders_failed
                    frmMain.dgData.Item(1, s).Value = v.ToString("##0.00")
                End If
                If s = 7 Then
                    v = engine.engine1_nitrous_tank_qty
                    If frmMain.cboRacingFuel.Text = "UK gallons" Then
                        v = US_to_UKGal(v)
                    ElseIf frmMain.cboRacingFuel.Text = "Lbs" Then
                        v = USGal_to_Lbs_FSGAS(v)
                    End If
                    frmMain.dgData.Item(1, s).Value = v.ToString("##0.00")
                End If
                If s = 8 Then
                    v = engine.engine1_nitrous_tank_qty_max
                    If frmMain.cboRacingFuel.Text = "UK gallons" Then
                        v = US_to_UKGal(v)
                    ElseIf frmMain.cboRacingFuel.Text = "Lbs" Then
                        v = USGal_to_Lbs_FSGAS(v)
                    End If
                    frmMain.dgData.Item(1, s).Value = v.ToString("##0.00")
                End If
                If s = 9 Then
                    v = engine.engine1_nitrous_valve
                    ' The valve uses closed/open wording, but the same zero test as the flags
                    ' above.
                    If v.ToString = "0" Then dString = "closed" Else dString = "open"
                    frmMain.dgData.Item(1, s).Value = dString
                End If
            Next

        Else
            ' Red background with black text marks the fuel box as needing a choice. The
            ' white/blue branch above restores the normal look once a unit is picked.
            frmMain.cboRacingFuel.BackColor = Color.Red
            frmMain.cboRacingFuel.ForeColor = Color.Black
        End If
    End Sub


    ''' <summary>
    ''' Fills engine 2's racing values into column 2, using the rows and headers created by
    ''' readRecipEngine1Racing. It builds nothing itself and does not recolour the fuel box when it
    ''' is empty.
    ''' </summary>
    Public Sub readRecipEngine2Racing(ByVal engine As Engine2_Recip_Racing_Data)

        'Engine values ============================================
        Dim v As Double = 0
        Dim s As Integer = 0
        Dim dString As String = ""

        ' Requires at least two engines, matching the noEngines > 1 test that makes clData2
        ' visible when the page is built.
        If noEngines >= 2 Then
            ' The fuel unit is only checked here; the red prompt for an empty box is left to
            ' readRecipEngine1Racing.
            If frmMain.cboRacingFuel.Text <> "" Then
                'Racing ============
                For s = 0 To nRacingItems - 1
                    If s = 0 Then
                        v = engine.engine2_anti_det_qty
                        ' Same unit choice as the engine 1 branch, so both columns always show
                        ' quantities in the unit currently selected in cboRacingFuel.
                        If frmMain.cboRacingFuel.Text = "UK gallons" Then
                            v = US_to_UKGal(v)
                        ElseIf frmMain.cboRacingFuel.Text = "Lbs" Then
                            v = USGal_to_Lbs_FSGAS(v)
                        End If
                        frmMain.dgData.Item(2, s).Value = v.ToString("##0.00")
                    End If
                    If s = 1 Then
                        v = engine.engine2_anti_det_qty_max
                        If frmMain.cboRacingFuel.Text = "UK gallons" Then
                            v = US_to_UKGal(v)
                        ElseIf frmMain.cboRacingFuel.Text = "Lbs" Then
                            v = USGal_to_Lbs_FSGAS(v)
                        End If
                        frmMain.dgData.Item(2, s).Value = v.ToString("##0.00")
                    End If
                    If s = 2 Then
                        v = engine.engine2_cylinder_health
                        If v.ToString = "0" Then dString = "false" Else dString = "true"
                        frmMain.dgData.Item(2, s).Value = dString
                    End If
                    If s = 3 Then
                        v = engine.engine2_detonating
                        If v.ToString = "0" Then dString = "false" Else dString = "true"
                        frmMain.dgData.Item(2, s).Value = dString
                    End If
                    If s = 4 Then
                        v = engine.engine2_emergency_boost
                        If v.ToString = "0" Then dString = "false" Else dString = "true"
                        frmMain.dgData.Item(2, s).Value = dString
                    End If
                    If s = 5 Then
                        v = engine.engine2_num_cylinders
                        frmMain.dgData.Item(2, s).Value = v.ToString("##0.00")
                    End If
                    If s = 6 Then
                        v = engine.engine2_num_cylinders_failed
                        frmMain.dgData.Item(2, s).Value = v.ToString("##0.00")
                    End If
                    If s = 7 Then
                        v = engine.engine2_nitrous_tank_qty
                        If frmMain.cboRacingFuel.Text = "UK gallons" Then
                            v = US_to_UKGal(v)
                        ElseIf frmMain.cboRacingFuel.Text = "Lbs" Then
                            v = USGal_to_Lbs_FSGAS(v)
                        End If
                        frmMain.dgData.Item(2, s).Value = v.ToString("##0.00")
                    End If
                    If s = 8 Then
                        v = engine.engine2_nitrous_tank_qty_max
                        If frmMain.cboRacingFuel.Text = "UK gallons" Then
                            v = US_to_UKGal(v)
                        ElseIf frmMain.cboRacingFuel.Text = "Lbs" Then
                            v = USGal_to_Lbs_FSGAS(v)
                        End If
                        frmMain.dgData.Item(2, s).Value = v.ToString("##0.00")
                    End If
                    If s = 9 Then
                        v = engine.engine2_nitrous_valve
                        ' Indices here must stay in step with the labels built in
                        ' readRecipEngine1Racing, as row 9 is the nitrous valve on both columns.
                        If v.ToString = "0" Then dString = "closed" Else dString = "open"
                        frmMain.dgData.Item(2, s).Value = dString
                    End If
                Next

            End If
        End If
    End Sub


End Module
