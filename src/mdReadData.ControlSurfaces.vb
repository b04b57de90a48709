' Shows aircraft control-surface readings from a SimConnect data structure in the main form's data
' grid. The first call after another page was shown (pageLoad not 8) builds the grid: it hides the
' extra data columns, clones row 0 once per item, labels each clone and sets the headers. Every
' call with a unit chosen in cboAngles then rewrites column 1 row by row. Angles pass through
' Rad_to_Deg when "Degrees" is chosen, numeric values get two decimals, and flags become "true" or
' "false". With no unit chosen, no values are written and the combo box turns red.
Option Strict Off
Option Explicit On

Imports LockheedMartin.Prepar3D.SimConnect

Partial Module mdReadData
	
	
	''' <summary>
	''' Row index i ties three things together: the label given to the row, the grid row written,
	''' and the field of surfaces read in the value loop. The value loop writes to grid rows 0 to
	''' nSurfacesItems - 1 by position, so those positions must hold the labelled rows in the same
	''' order. Adding, removing or reordering an item means changing both loops together.
	''' </summary>
	Public Sub readControlSurfaces(ByVal surfaces As Control_Surfaces_Data)
		Dim i As Integer
		Dim value As Double
		Dim valueString As String
		
		' Set on every call, because other pages sharing dgData may have hidden the headers.
		frmMain.dgData.ColumnHeadersVisible = True
		
		' pageLoad is shared with the other pages. Setting it to 8 before building means later
		' calls skip the rebuild. Another page changing it forces a rebuild the next time this one
		' is shown.
		If pageLoad <> 8 Then
			pageLoad = 8
			'hide columns
			frmMain.dgData.Columns("clData2").Visible = False
			frmMain.dgData.Columns("clData3").Visible = False
			frmMain.dgData.Columns("clData4").Visible = False
			
			' Labels exist only for indices 0 to 34. If nSurfacesItems is larger, the extra rows
			' get no label text set here.
			For i = 0 To nSurfacesItems - 1
				' Cloning row 0 gives new rows the same cell layout as the grid's template row.
				' This needs the grid to already hold a row at index 0.
				Dim row As System.Windows.Forms.DataGridViewRow = CType(frmMain.dgData.Rows(0).Clone, DataGridViewRow)
				
				If i = 0 Then
					row.Cells(0).Value = "Aileron average deflection"
				End If
				If i = 1 Then
					row.Cells(0).Value = "Aileron left deflection"
				End If
				If i = 2 Then
					row.Cells(0).Value = "Aileron left deflection percent"
				End If
				If i = 3 Then
					row.Cells(0).Value = "Aileron right deflection"
				End If
				If i = 4 Then
					row.Cells(0).Value = "Aileron right deflection percent"
				End If
				If i = 5 Then
					row.Cells(0).Value = "Aileron trim"
				End If
				If i = 6 Then
					row.Cells(0).Value = "Aileron trim percent"
				End If
				If i = 7 Then
					row.Cells(0).Value = "Elevator deflection"
				End If
				If i = 8 Then
					row.Cells(0).Value = "Elevator deflection percent"
				End If
				If i = 9 Then
					row.Cells(0).Value = "Elevator trim indicator"
				End If
				If i = 10 Then
					row.Cells(0).Value = "Elevator trim position"
				End If
				If i = 11 Then
					row.Cells(0).Value = "Elevator trim percent"
				End If
				If i = 12 Then
					row.Cells(0).Value = "Flaps available"
				End If
				If i = 13 Then
					row.Cells(0).Value = "Flaps damage by speed"
				End If
				If i = 14 Then
					row.Cells(0).Value = "Flaps handle index"
				End If
				If i = 15 Then
					row.Cells(0).Value = "Flaps handle num positions"
				End If
				If i = 16 Then
					row.Cells(0).Value = "Flaps handle percent"
				End If
				If i = 17 Then
					row.Cells(0).Value = "Flaps left angle"
				End If
				If i = 18 Then
					row.Cells(0).Value = "Flaps left percent"
				End If
				If i = 19 Then
					row.Cells(0).Value = "Flaps right angle"
				End If
				If i = 20 Then
					row.Cells(0).Value = "Flaps right percent"
				End If
				If i = 21 Then
					row.Cells(0).Value = "Flaps speed exceeded"
				End If
				If i = 22 Then
					row.Cells(0).Value = "Folding handle"
				End If
				If i = 23 Then
					row.Cells(0).Value = "Rudder deflection"
				End If
				If i = 24 Then
					row.Cells(0).Value = "Rudder deflection percent"
				End If
				If i = 25 Then
					row.Cells(0).Value = "Rudder trim"
				End If
				If i = 26 Then
					row.Cells(0).Value = "Rudder trim percent"
				End If
				If i = 27 Then
					row.Cells(0).Value = "Slats left angle"
				End If
				If i = 28 Then
					row.Cells(0).Value = "Slats left percent"
				End If
				If i = 29 Then
					row.Cells(0).Value = "Slats right angle"
				End If
				If i = 30 Then
					row.Cells(0).Value = "Slats right percent"
				End If
				If i = 31 Then
					row.Cells(0).Value = "Spoilers armed"
				End If
				If i = 32 Then
					row.Cells(0).Value = "Spoilers handle position"
				End If
				If i = 33 Then
					row.Cells(0).Value = "Spoilers left position"
				End If
				If i = 34 Then
					row.Cells(0).Value = "Spoilers right position"
				End If
				' Each labelled row is appended after any rows already in the grid.
				frmMain.dgData.Rows.Add(row)
			Next i
			
			frmMain.dgData.Columns(0).HeaderText = "Surface"
			frmMain.dgData.Columns(1).HeaderText = "Deflection"
		End If
		
		' An empty unit selection skips all value updates. The grid keeps the last values written.
		If frmMain.cboAngles.Text <> "" Then
			' Restores the normal colours in case an earlier call turned the box red.
			frmMain.cboAngles.BackColor = System.Drawing.Color.White
			frmMain.cboAngles.ForeColor = System.Drawing.Color.MediumBlue
			
			' Each index matches exactly one branch below, so each row is written once per call.
			For i = 0 To nSurfacesItems - 1
				If i = 0 Then
					value = surfaces.aileron_average
					' Only the exact text "Degrees" triggers conversion. Any other non-empty
					' choice leaves the value as received, presumably radians.
					If frmMain.cboAngles.Text = "Degrees" Then
						value = Rad_to_Deg(value)
					End If
					' The format "##0.00" always shows at least one integer digit and exactly two
					' decimals. For example, 0 becomes "0.00", -0.1234 becomes "-0.12", 123.456
					' becomes "123.46" and 1234.5 becomes "1234.50".
					frmMain.dgData(1, i).Value = value.ToString("##0.00")
				End If
				
				If i = 1 Then
					value = surfaces.aileron_left_angle
					If frmMain.cboAngles.Text = "Degrees" Then
						value = Rad_to_Deg(value)
					End If
					frmMain.dgData(1, i).Value = value.ToString("##0.00")
				End If
				If i = 2 Then
					' Percent rows are never converted, whatever unit is selected.
					value = surfaces.aileron_left_pct
					frmMain.dgData(1, i).Value = value.ToString("##0.00")
				End If
				If i = 3 Then
					value = surfaces.aileron_right_angle
					If frmMain.cboAngles.Text = "Degrees" Then
						value = Rad_to_Deg(value)
					End If
					frmMain.dgData(1, i).Value = value.ToString("##0.00")
				End If
				If i = 4 Then
					value = surfaces.aileron_right_pct
					frmMain.dgData(1, i).Value = value.ToString("##0.00")
				End If
				If i = 5 Then
					value = surfaces.aileron_trim_angle
					If frmMain.cboAngles.Text = "Degrees" Then
						value = Rad_to_Deg(value)
					End If
					frmMain.dgData(1, i).Value = value.ToString("##0.00")
				End If
				If i = 6 Then
					value = surfaces.aileron_trim_pct
					frmMain.dgData(1, i).Value = value.ToString("##0.00")
				End If
				If i = 7 Then
					value = surfaces.elevator_angle
					If frmMain.cboAngles.Text = "Degrees" Then
						value = Rad_to_Deg(value)
					End If
					frmMain.dgData(1, i).Value = value.ToString("##0.00")
				End If
				If i = 8 Then
					value = surfaces.elevator_pct
					frmMain.dgData(1, i).Value = value.ToString("##0.00")
				End If
				If i = 9 Then
					' The trim indicator goes through the same angle conversion as the deflection
					' angles.
					value = surfaces.elevator_trim_indicator
					If frmMain.cboAngles.Text = "Degrees" Then
						value = Rad_to_Deg(value)
					End If
					frmMain.dgData(1, i).Value = value.ToString("##0.00")
				End If
				If i = 10 Then
					value = surfaces.elevator_trim
					If frmMain.cboAngles.Text = "Degrees" Then
						value = Rad_to_Deg(value)
					End If
					frmMain.dgData(1, i).Value = value.ToString("##0.00")
				End If
				If i = 11 Then
					value = surfaces.elevator_trim_pct
					frmMain.dgData(1, i).Value = value.ToString("##0.00")
				End If
				If i = 12 Then
					value = surfaces.flaps_avail
					' The flag is tested through its text form, so only a value that prints as "0"
					' counts as false. Any other value, such as 1, -1 or 0.5, shows "true".
					If value.ToString = "0" Then
						valueString = "false"
					Else
						valueString = "true"
					End If
					frmMain.dgData(1, i).Value = valueString
				End If
				If i = 13 Then
					value = surfaces.flaps_damage_spd
					If value.ToString = "0" Then
						valueString = "false"
					Else
						valueString = "true"
					End If
					frmMain.dgData(1, i).Value = valueString
				End If
				If i = 14 Then
					' Index and count rows are shown with decimals too, so a handle index of 2
					' appears as "2.00".
					value = surfaces.flaps_handle_index
					frmMain.dgData(1, i).Value = value.ToString("##0.00")
				End If
				If i = 15 Then
					value = surfaces.flaps_num_handle_pos
					frmMain.dgData(1, i).Value = value.ToString("##0.00")
				End If
				If i = 16 Then
					value = surfaces.flaps_handle_pct
					frmMain.dgData(1, i).Value = value.ToString("##0.00")
				End If
				If i = 17 Then
					value = surfaces.flaps_trailing_left_angle
					If frmMain.cboAngles.Text = "Degrees" Then
						value = Rad_to_Deg(value)
					End If
					frmMain.dgData(1, i).Value = value.ToString("##0.00")
				End If
				If i = 18 Then
					value = surfaces.flaps_trailing_left_pct
					frmMain.dgData(1, i).Value = value.ToString("##0.00")
				End If
				If i = 19 Then
					value = surfaces.flaps_trailing_right_angle
					If frmMain.cboAngles.Text = "Degrees" Then
						value = Rad_to_Deg(value)
					End If
					frmMain.dgData(1, i).Value = value.ToString("##0.00")
				End If
				If i = 20 Then
					value = surfaces.flaps_trailing_right_pct
					frmMain.dgData(1, i).Value = value.ToString("##0.00")
				End If
				If i = 21 Then
					value = surfaces.flaps_speed_exceeded
					If value.ToString = "0" Then
						valueString = "false"
					Else
						valueString = "true"
					End If
					frmMain.dgData(1, i).Value = valueString
				End If
				If i = 22 Then
					' The folding wing handle is shown as a flag, not a position.
					value = surfaces.folding_wing_handle
					If value.ToString = "0" Then
						valueString = "false"
					Else
						valueString = "true"
					End If
					frmMain.dgData(1, i).Value = valueString
				End If
				If i = 23 Then
					value = surfaces.rudder_angle
					If frmMain.cboAngles.Text = "Degrees" Then
						value = Rad_to_Deg(value)
					End If
					frmMain.dgData(1, i).Value = value.ToString("##0.00")
				End If
				If i = 24 Then
					value = surfaces.rudder_pct
					frmMain.dgData(1, i).Value = value.ToString("##0.00")
				End If
				If i = 25 Then
					value = surfaces.rudder_trim_angle
					If frmMain.cboAngles.Text = "Degrees" Then
						value = Rad_to_Deg(value)
					End If
					frmMain.dgData(1, i).Value = value.ToString("##0.00")
				End If
				If i = 26 Then
					value = surfaces.rudder_trim_pct
					frmMain.dgData(1, i).Value = value.ToString("##0.00")
				End If
				If i = 27 Then
					value = surfaces.slats_left_angle
					If frmMain.cboAngles.Text = "Degrees" Then
						value = Rad_to_Deg(value)
					End If
					frmMain.dgData(1, i).Value = value.ToString("##0.00")
				End If
				If i = 28 Then
					value = surfaces.slats_left_pct
					frmMain.dgData(1, i).Value = value.ToString("##0.00")
				End If
				If i = 29 Then
					value = surfaces.slats_right_angle
					If frmMain.cboAngles.Text = "Degrees" Then
						value = Rad_to_Deg(value)
					End If
					frmMain.dgData(1, i).Value = value.ToString("##0.00")
				End If
				If i = 30 Then
					value = surfaces.slats_right_pct
					frmMain.dgData(1, i).Value = value.ToString("##0.00")
				End If
				If i = 31 Then
					' Same zero test as the other flags: only a value printing as "0" shows
					' "false".
					value = surfaces.spoilers_armed
					If value.ToString = "0" Then
						valueString = "false"
					Else
						valueString = "true"
					End If
					frmMain.dgData(1, i).Value = valueString
				End If
				If i = 32 Then
					' Spoiler rows are written as plain numbers, with no angle conversion even
					' when "Degrees" is selected.
					value = surfaces.spoilers_handle
					frmMain.dgData(1, i).Value = value.ToString("##0.00")
				End If
				If i = 33 Then
					value = surfaces.spoilers_left
					frmMain.dgData(1, i).Value = value.ToString("##0.00")
				End If
				If i = 34 Then
					value = surfaces.spoilers_right
					frmMain.dgData(1, i).Value = value.ToString("##0.00")
				End If
			Next i
		Else
			If frmMain.cboAngles.Text = "" Then
				' The red box tells the user that a unit must be chosen before any values appear.
				frmMain.cboAngles.BackColor = System.Drawing.Color.Red
				frmMain.cboAngles.ForeColor = System.Drawing.Color.Black
			Else
				frmMain.cboAngles.BackColor = System.Drawing.Color.White
				frmMain.cboAngles.ForeColor = System.Drawing.Color.MediumBlue
			End If
		End If
		
	End Sub
	
End Module
