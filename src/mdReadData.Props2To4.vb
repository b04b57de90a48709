' Copies propeller readings for engines two, three and four into the shared data grid on frmMain,
' one column per engine and one row per item. readProp2, readProp3 and readProp4 follow one
' pattern: each takes its engine's structure, checks the page, the engine count and both unit
' boxes, then walks rows 0 through nPropItems - 1 and writes that row's item into column 2, 3 or
' 4. The row order is the same in all three, so a given row holds the same item for every engine.
' Flags become text, angles and thrust are converted on request, and numbers are rounded to fixed
' decimals. The unit boxes are read on every call, so a new choice shows on the next refresh.
Partial Module mdReadData

    ''' <summary>
    ''' Fills column 2 from the second engine's structure. Every field passes through the Double
    ''' value first, so flag fields are tested by their text form and numeric fields are formatted
    ''' with Double format strings.
    ''' </summary>
    Public Sub readProp2(ByVal props As mdStruct.Prop2_Data)

        ' Shared by all rows; each branch assigns it before use, so no value carries over from one
        ' row to the next.
        Dim value As Double = 0.0
        Dim count As Integer = 0
        ' Set only by the flag and switch rows, and always just before it is written, so a text
        ' from an earlier row never reaches the grid.
        Dim text_value As String = Nothing

        ' Nothing is written unless readProp1 has built the rows (pageLoad 4; it builds none for
        ' the engine types it shows as "No Data"), there are at least two engines and both unit
        ' boxes hold a selection. Otherwise the column keeps whatever it showed before. If
        ' nPropItems is above 17, the extra passes match no branch. If it is below 17, the later
        ' rows are left unwritten.
        If pageLoad = 4 AndAlso noEngines >= 2 AndAlso (frmMain.cboPropAngles.Text <> "" And frmMain.cboPropThrust.Text <> "") Then

            ' One pass per row. The Ifs below are separate rather than ElseIf, so every test runs
            ' on every pass, but at most one matches and writes row count.
            For count = 0 To nPropItems - 1

                ' A Double of exactly zero prints as "0", so only zero shows "false". Any other
                ' value prints differently, for example 1 as "1" or 0.5 as "0.5", and shows
                ' "true".
                If count = 0 Then
                    value = props.prop2_autocruise_active
                    If value.ToString = "0" Then
                        text_value = "false"
                    Else
                        text_value = "true"
                    End If

                    ' The column index comes first and the row second: the column stays 2 for this
                    ' engine while count picks the row.
                    frmMain.dgData(2, count).Value = text_value
                End If

                If count = 1 Then
                    value = props.prop2_autofeather_armed
                    If value.ToString = "0" Then
                        text_value = "false"
                    Else
                        text_value = "true"
                    End If

                    frmMain.dgData(2, count).Value = text_value
                End If

                If count = 2 Then
                    ' Angle rows 2 to 5 and 13 pass the stored value through Rad_to_Deg only when
                    ' the angle box reads exactly "Degrees". Any other non-empty choice shows the
                    ' stored value unconverted.
                    value = props.prop2_beta
                    If frmMain.cboPropAngles.Text = "Degrees" Then
                        value = Rad_to_Deg(value)
                    End If
                    ' "##0.00" always prints at least one integer digit and rounds to two
                    ' decimals, with no group separator: 3.14159 gives "3.14" and -0.3 gives
                    ' "-0.30". The decimal mark follows the current culture.
                    frmMain.dgData(2, count).Value = value.ToString("##0.00")
                End If

                If count = 3 Then
                    value = props.prop2_beta_max
                    If frmMain.cboPropAngles.Text = "Degrees" Then
                        value = Rad_to_Deg(value)
                    End If
                    frmMain.dgData(2, count).Value = value.ToString("##0.00")
                End If

                If count = 4 Then
                    value = props.prop2_beta_min
                    If frmMain.cboPropAngles.Text = "Degrees" Then
                        value = Rad_to_Deg(value)
                    End If
                    frmMain.dgData(2, count).Value = value.ToString("##0.00")
                End If

                If count = 5 Then
                    value = props.prop2_beta_min_reverse
                    If frmMain.cboPropAngles.Text = "Degrees" Then
                        value = Rad_to_Deg(value)
                    End If
                    frmMain.dgData(2, count).Value = value.ToString("##0.00")
                End If

                If count = 6 Then
                    ' The switch rows, 6 here and 9 below, use the same zero test but the words
                    ' off and on instead of false and true.
                    value = props.prop2_deice_switch
                    If value.ToString = "0" Then
                        text_value = "off"
                    Else
                        text_value = "on"
                    End If
                    frmMain.dgData(2, count).Value = text_value
                End If


                If count = 7 Then
                    value = props.prop2_feathered
                    If value.ToString = "0" Then
                        text_value = "false"
                    Else
                        text_value = "true"
                    End If

                    frmMain.dgData(2, count).Value = text_value
                End If

                If count = 8 Then
                    value = props.prop2_feathering_inhibit
                    If value.ToString = "0" Then
                        text_value = "false"
                    Else
                        text_value = "true"
                    End If
                    frmMain.dgData(2, count).Value = text_value
                End If

                If count = 9 Then
                    value = props.prop2_feather_switch
                    If value.ToString = "0" Then
                        text_value = "off"
                    Else
                        text_value = "on"
                    End If
                    frmMain.dgData(2, count).Value = text_value
                End If

                If count = 10 Then
                    value = props.prop2_lever_pos
                    ' Lever position and both rpm rows use "##0.0", one decimal with no thousands
                    ' separator: 2400 gives "2400.0".
                    frmMain.dgData(2, count).Value = value.ToString("##0.0")
                End If

                If count = 11 Then
                    value = props.prop2_rpm
                    frmMain.dgData(2, count).Value = value.ToString("##0.0")
                End If

                If count = 12 Then
                    value = props.prop2_rpm_max
                    frmMain.dgData(2, count).Value = value.ToString("##0.0")
                End If

                If count = 13 Then
                    value = props.prop2_rotation_angle
                    If frmMain.cboPropAngles.Text = "Degrees" Then
                        value = Rad_to_Deg(value)
                    End If
                    frmMain.dgData(2, count).Value = value.ToString("##0.00")
                End If

                If count = 14 Then
                    value = props.prop2_sync_active
                    If value.ToString = "0" Then
                        text_value = "false"
                    Else
                        text_value = "true"
                    End If

                    frmMain.dgData(2, count).Value = text_value
                End If

                If count = 15 Then
                    value = props.prop2_sync_delta_lever
                    ' With no format string the general format is used, so the value shows as many
                    ' digits as it needs: 0.25 gives "0.25" and 3 gives "3", unlike the fixed
                    ' decimals of the other numeric rows.
                    frmMain.dgData(2, count).Value = value.ToString
                End If

                If count = 16 Then
                    value = props.prop2_thrust
                    ' Thrust goes through LB_to_KG only for an exact "Kilograms" choice. Otherwise
                    ' the stored value is shown as is, and either way it is rounded to two
                    ' decimals like the angle rows.
                    If frmMain.cboPropThrust.Text = "Kilograms" Then
                        value = LB_to_KG(value)
                    End If
                    frmMain.dgData(2, count).Value = value.ToString("##0.00")
                End If

            Next

        End If

    End Sub

    ''' <summary>
    ''' Same row layout and formatting as readProp2, written to column 3 from the third engine's
    ''' structure. Any change to the row order or the wording must be made in all three procedures,
    ''' or the engine columns stop matching row by row.
    ''' </summary>
    Public Sub readProp3(ByVal props As mdStruct.Prop3_Data)

        Dim value As Double = 0.0
        Dim count As Integer = 0
        Dim text_value As String = Nothing

        ' Requires readProp1's rows, at least three engines and both unit selections. Otherwise
        ' column 3 keeps its previous contents.
        If pageLoad = 4 AndAlso noEngines >= 3 AndAlso (frmMain.cboPropAngles.Text <> "" And frmMain.cboPropThrust.Text <> "") Then

            ' Each pass writes at most one cell, at column 3 and row count. A row index with no
            ' branch writes nothing.
            For count = 0 To nPropItems - 1

                ' Text is "false" only when the value prints as "0", that is, exactly zero. Any
                ' other value shows "true".
                If count = 0 Then
                    value = props.prop3_autocruise_active
                    If value.ToString = "0" Then
                        text_value = "false"
                    Else
                        text_value = "true"
                    End If

                    frmMain.dgData(3, count).Value = text_value
                End If

                If count = 1 Then
                    value = props.prop3_autofeather_armed
                    If value.ToString = "0" Then
                        text_value = "false"
                    Else
                        text_value = "true"
                    End If

                    frmMain.dgData(3, count).Value = text_value
                End If

                If count = 2 Then
                    ' Converted only for an exact "Degrees" choice, then shown with two decimals;
                    ' the same holds for rows 3 to 5 and 13.
                    value = props.prop3_beta
                    If frmMain.cboPropAngles.Text = "Degrees" Then
                        value = Rad_to_Deg(value)
                    End If
                    frmMain.dgData(3, count).Value = value.ToString("##0.00")
                End If

                If count = 3 Then
                    value = props.prop3_beta_max
                    If frmMain.cboPropAngles.Text = "Degrees" Then
                        value = Rad_to_Deg(value)
                    End If
                    frmMain.dgData(3, count).Value = value.ToString("##0.00")
                End If

                If count = 4 Then
                    value = props.prop3_beta_min
                    If frmMain.cboPropAngles.Text = "Degrees" Then
                        value = Rad_to_Deg(value)
                    End If
                    frmMain.dgData(3, count).Value = value.ToString("##0.00")
                End If

                If count = 5 Then
                    value = props.prop3_beta_min_reverse
                    If frmMain.cboPropAngles.Text = "Degrees" Then
                        value = Rad_to_Deg(value)
                    End If
                    frmMain.dgData(3, count).Value = value.ToString("##0.00")
                End If

                If count = 6 Then
                    value = props.prop3_deice_switch
                    ' The de-ice and feather switches read "on" for any non-zero value, by the
                    ' same text test as the flags.
                    If value.ToString = "0" Then
                        text_value = "off"
                    Else
                        text_value = "on"
                    End If
                    frmMain.dgData(3, count).Value = text_value
                End If


                If count = 7 Then
                    value = props.prop3_feathered
                    If value.ToString = "0" Then
                        text_value = "false"
                    Else
                        text_value = "true"
                    End If

                    frmMain.dgData(3, count).Value = text_value
                End If

                If count = 8 Then
                    value = props.prop3_feathering_inhibit
                    If value.ToString = "0" Then
                        text_value = "false"
                    Else
                        text_value = "true"
                    End If
                    frmMain.dgData(3, count).Value = text_value
                End If

                If count = 9 Then
                    value = props.prop3_feather_switch
                    If value.ToString = "0" Then
                        text_value = "off"
                    Else
                        text_value = "on"
                    End If
                    frmMain.dgData(3, count).Value = text_value
                End If

                If count = 10 Then
                    value = props.prop3_lever_pos
                    frmMain.dgData(3, count).Value = value.ToString("##0.0")
                End If

                If count = 11 Then
                    ' No conversion applies to the lever or rpm rows; the units box choices do not
                    ' affect them.
                    value = props.prop3_rpm
                    frmMain.dgData(3, count).Value = value.ToString("##0.0")
                End If

                If count = 12 Then
                    value = props.prop3_rpm_max
                    frmMain.dgData(3, count).Value = value.ToString("##0.0")
                End If

                If count = 13 Then
                    value = props.prop3_rotation_angle
                    If frmMain.cboPropAngles.Text = "Degrees" Then
                        value = Rad_to_Deg(value)
                    End If
                    frmMain.dgData(3, count).Value = value.ToString("##0.00")
                End If

                If count = 14 Then
                    value = props.prop3_sync_active
                    If value.ToString = "0" Then
                        text_value = "false"
                    Else
                        text_value = "true"
                    End If

                    frmMain.dgData(3, count).Value = text_value
                End If

                If count = 15 Then
                    ' General format, so the digits are not fixed: a small fraction shows all its
                    ' significant digits rather than being rounded.
                    value = props.prop3_sync_delta_lever
                    frmMain.dgData(3, count).Value = value.ToString
                End If

                If count = 16 Then
                    value = props.prop3_thrust
                    ' Thrust is the only row that depends on the thrust box; every other row
                    ' ignores it.
                    If frmMain.cboPropThrust.Text = "Kilograms" Then
                        value = LB_to_KG(value)
                    End If
                    frmMain.dgData(3, count).Value = value.ToString("##0.00")
                End If

            Next

        End If

    End Sub

    ''' <summary>
    ''' Same layout again, written to column 4 from the fourth engine's structure. The guard
    ''' requires at least four engines, so with fewer engines column 4 is never written here.
    ''' </summary>
    Public Sub readProp4(ByVal props As mdStruct.Prop4_Data)

        Dim value As Double = 0.0
        Dim count As Integer = 0
        Dim text_value As String = Nothing

        ' Requires readProp1's rows, at least four engines and both unit selections. Otherwise
        ' column 4 keeps its previous contents.
        If pageLoad = 4 AndAlso noEngines >= 4 AndAlso (frmMain.cboPropAngles.Text <> "" And frmMain.cboPropThrust.Text <> "") Then

            ' Runs once per row up to nPropItems - 1, writing column 4 only.
            For count = 0 To nPropItems - 1

                ' The same zero test as the other flag rows: exactly zero gives "false", anything
                ' else gives "true".
                If count = 0 Then
                    value = props.prop4_autocruise_active
                    If value.ToString = "0" Then
                        text_value = "false"
                    Else
                        text_value = "true"
                    End If

                    frmMain.dgData(4, count).Value = text_value
                End If

                If count = 1 Then
                    value = props.prop4_autofeather_armed
                    If value.ToString = "0" Then
                        text_value = "false"
                    Else
                        text_value = "true"
                    End If

                    frmMain.dgData(4, count).Value = text_value
                End If

                If count = 2 Then
                    ' The angle rows check the angle box on every pass, so every angle in the
                    ' column uses the same unit within one call.
                    value = props.prop4_beta
                    If frmMain.cboPropAngles.Text = "Degrees" Then
                        value = Rad_to_Deg(value)
                    End If
                    frmMain.dgData(4, count).Value = value.ToString("##0.00")
                End If

                If count = 3 Then
                    value = props.prop4_beta_max
                    If frmMain.cboPropAngles.Text = "Degrees" Then
                        value = Rad_to_Deg(value)
                    End If
                    frmMain.dgData(4, count).Value = value.ToString("##0.00")
                End If

                If count = 4 Then
                    value = props.prop4_beta_min
                    If frmMain.cboPropAngles.Text = "Degrees" Then
                        value = Rad_to_Deg(value)
                    End If
                    frmMain.dgData(4, count).Value = value.ToString("##0.00")
                End If

                If count = 5 Then
                    value = props.prop4_beta_min_reverse
                    If frmMain.cboPropAngles.Text = "Degrees" Then
                        value = Rad_to_Deg(value)
                    End If
                    frmMain.dgData(4, count).Value = value.ToString("##0.00")
                End If

                If count = 6 Then
                    value = props.prop4_deice_switch
                    If value.ToString = "0" Then
                        text_value = "off"
                    Else
                        text_value = "on"
                    End If
                    frmMain.dgData(4, count).Value = text_value
                End If


                If count = 7 Then
                    value = props.prop4_feathered
                    If value.ToString = "0" Then
                        text_value = "false"
                    Else
                        text_value = "true"
                    End If

                    frmMain.dgData(4, count).Value = text_value
                End If

                If count = 8 Then
                    value = props.prop4_feathering_inhibit
                    If value.ToString = "0" Then
                        text_value = "false"
                    Else
                        text_value = "true"
                    End If
                    frmMain.dgData(4, count).Value = text_value
                End If

                If count = 9 Then
                    ' The feather switch uses on and off, while the feathered state in row 7 uses
                    ' true and false, although both come from the same kind of zero test.
                    value = props.prop4_feather_switch
                    If value.ToString = "0" Then
                        text_value = "off"
                    Else
                        text_value = "on"
                    End If
                    frmMain.dgData(4, count).Value = text_value
                End If

                If count = 10 Then
                    value = props.prop4_lever_pos
                    frmMain.dgData(4, count).Value = value.ToString("##0.0")
                End If

                If count = 11 Then
                    value = props.prop4_rpm
                    frmMain.dgData(4, count).Value = value.ToString("##0.0")
                End If

                ' Maximum rpm is shown as stored, with one decimal, like the live rpm row above
                ' it.
                If count = 12 Then
                    value = props.prop4_rpm_max
                    frmMain.dgData(4, count).Value = value.ToString("##0.0")
                End If

                If count = 13 Then
                    value = props.prop4_rotation_angle
                    If frmMain.cboPropAngles.Text = "Degrees" Then
                        value = Rad_to_Deg(value)
                    End If
                    frmMain.dgData(4, count).Value = value.ToString("##0.00")
                End If

                If count = 14 Then
                    value = props.prop4_sync_active
                    If value.ToString = "0" Then
                        text_value = "false"
                    Else
                        text_value = "true"
                    End If

                    frmMain.dgData(4, count).Value = text_value
                End If

                If count = 15 Then
                    value = props.prop4_sync_delta_lever
                    ' The only row shown without a fixed format, so its width can differ from the
                    ' same row in the other engine columns.
                    frmMain.dgData(4, count).Value = value.ToString
                End If

                If count = 16 Then
                    value = props.prop4_thrust
                    ' Converted only for an exact "Kilograms" choice, then rounded to two decimals
                    ' in the current culture's decimal format.
                    If frmMain.cboPropThrust.Text = "Kilograms" Then
                        value = LB_to_KG(value)
                    End If
                    frmMain.dgData(4, count).Value = value.ToString("##0.00")
                End If

            Next

        End If

    End Sub

End Module
