' Fills the fuel and oil page of the main form's data grid from one Fuel_Data snapshot, converting
' units according to four unit combo boxes. When the shared pageLoad value is not 2, the rows are
' rebuilt: a fixed labelled block of nFuelItems rows, then a selector header and one row per tank
' selector. pageLoad then becomes 2, so later calls only rewrite values. Values are written only
' when all four unit boxes have text; otherwise the empty boxes turn red. Engine count and type,
' declared outside this method, decide which rows and columns are written. Option Strict Off lets
' the Object from row cloning be assigned without a cast.
Option Strict Off
Option Explicit On
Imports LockheedMartin.Prepar3D.SimConnect
Partial Module mdReadData

    ''' <summary>
    ''' Takes one filled Fuel_Data and does nothing at all when noEngines is below 1. For engine
    ''' types 2 and 4 it hides the page; for any other type it builds the grid if needed and then
    ''' writes values. Row indexes are hard-coded in both the build loop and the value loop, so a
    ''' label moved in one loop must be matched by the same If i = n test in the other, or values
    ''' land beside the wrong labels.
    ''' </summary>
    Public Sub readFuelTanks(ByVal fuel As mdStruct.Fuel_Data)

        ' i is the grid row index in both the build loop and the value loop. k is reused, first
        ' for the selector rows and then for joining mask entries inside the value loop.
        Dim i As Integer
        Dim k As Integer
        ' value and s are scratch holders reused from row to row. Every row that uses s sets it on
        ' both branches, or resets it to Nothing before a join, so nothing left from one row leaks
        ' into the next.
        Dim value As Double
        Dim s As String

        ' qtyFactor multiplies tank capacities and levels and divides per-engine fuel flows.
        ' FuelWeight is the per-gallon figure that the Pounds and Kilograms choices build
        ' qtyFactor from.
        Dim qtyFactor As Double
        Dim FuelWeight As Double

        ' With noEngines at 0 or below, nothing on the form is touched, including the unit boxes
        ' and the group boxes.
        If noEngines >= 1 Then

            ' Engine types 2 and 4 get no fuel page. The data columns are hidden and pageLoad is
            ' cleared, so the grid is built again on a later call with another engine type.
            If eng_type = 2 Or eng_type = 4 Then
                frmMain.dgData.Columns("clData1").Visible = False
                frmMain.dgData.Columns("clData2").Visible = False
                frmMain.dgData.Columns("clData3").Visible = False
                frmMain.dgData.Columns("clData4").Visible = False
                frmMain.dgData.Columns(0).HeaderText = "No Data"
                frmMain.dgData.Columns(1).HeaderText = ""
                frmMain.dgData.Columns(2).HeaderText = ""
                frmMain.dgData.Columns(3).HeaderText = ""
                frmMain.dgData.Columns(4).HeaderText = ""
                ' The fuel group box is hidden, and grpBlank is left as it is on this path; only
                ' the other branch changes grpBlank.
                frmMain.grpFuel.Visible = False
                pageLoad = -1
                Exit Sub
            Else
                ' The fuel group is shown and the blank group hidden on every call with a
                ' fuel-capable type, before the rebuild check, so this also runs on value-only
                ' calls.
                frmMain.grpFuel.Visible = True
                frmMain.grpBlank.Visible = False

                'Turboprop needs one more fuel item row
                If pageLoad <> 2 Then
                    ' Counted once, as the rows are built, from the 39 rows of the other types.
                    nFuelItems = 39
                    ' The block is therefore 40 rows (0 to 39) for eng_type 5 and 39 rows (0 to
                    ' 38) for any other type. Rows after the oil block get no label in either
                    ' case.
                    If eng_type = 5 Then nFuelItems = nFuelItems + 1
                End If

                ' Rebuild guard. While pageLoad stays 2, neither nFuelItems nor the row set
                ' changes, so a later change in noEngines, eng_type or numTankSelectors does not
                ' show in the rows or engine labels until pageLoad is set to another value, as the
                ' no-data branch does.
                If pageLoad <> 2 Then
                    pageLoad = 2
                    ' Clearing first keeps rows from another page from mixing with this block;
                    ' every index below assumes the fuel block starts at row 0.
                    frmMain.dgData.Rows.Clear()
                    ' The data columns are made visible again because the no-data branch hides
                    ' them. This runs only on a rebuild, so it is the rebuild after pageLoad = -1
                    ' that brings them back.
                    frmMain.dgData.Columns("clData1").Visible = True
                    frmMain.dgData.Columns("clData2").Visible = True
                    frmMain.dgData.Columns("clData3").Visible = True
                    frmMain.dgData.Columns("clData4").Visible = True
                    ' The section header rows inside the grid take the place of the column headers
                    ' on this page.
                    frmMain.dgData.ColumnHeadersVisible = False 'Turn off top Headers

                    For i = 0 To nFuelItems - 1
                        ' Each row is a clone of row 0, so a row 0 must still exist at this point,
                        ' even right after Clear. Every branch below sets both colors, so the
                        ' copied style never decides how a row looks.
                        Dim theRow As DataGridViewRow = frmMain.dgData.Rows(0).Clone 'create new Rows

                        ' Rows 0, 13, 23 and 33 are section headers in dark red with gold text;
                        ' every other row is white with dark red text.
                        If i = 0 Then
                            theRow.DefaultCellStyle.BackColor = Color.DarkRed
                            theRow.DefaultCellStyle.ForeColor = Color.Gold
                            theRow.Cells(0).Value = "Tank"
                            theRow.Cells(1).Value = "Quantity"
                            theRow.Cells(2).Value = "Level"

                        ElseIf i = 13 Then
                            theRow.DefaultCellStyle.BackColor = Color.DarkRed
                            theRow.DefaultCellStyle.ForeColor = Color.Gold
                            theRow.Cells(0).Value = "Miscellaneous Fuel Data"
                        ElseIf i = 23 Then
                            theRow.DefaultCellStyle.BackColor = Color.DarkRed
                            theRow.DefaultCellStyle.ForeColor = Color.Gold
                            theRow.Cells(0).Value = "Fuel Systems per Engine"
                            ' Engine headers are written only for engines that exist. For example,
                            ' noEngines = 2 labels columns 1 and 2 and leaves 3 and 4 blank. The
                            ' oil header at row 33 labels all four columns regardless.
                            If noEngines > 3 Then
                                theRow.Cells(4).Value = "Engine 4"
                            End If
                            If noEngines > 2 Then
                                theRow.Cells(3).Value = "Engine 3"
                            End If
                            If noEngines > 1 Then
                                theRow.Cells(2).Value = "Engine 2"
                            End If
                            ' Engine 1 is labelled unconditionally because noEngines is at least 1
                            ' on this path.
                            theRow.Cells(1).Value = "Engine 1"

                        ElseIf i = 33 Then
                            theRow.DefaultCellStyle.BackColor = Color.DarkRed
                            theRow.DefaultCellStyle.ForeColor = Color.Gold
                            theRow.Cells(0).Value = "Oil Systems per Engine"
                            theRow.Cells(1).Value = "Engine 1"
                            theRow.Cells(2).Value = "Engine 2"
                            theRow.Cells(3).Value = "Engine 3"
                            theRow.Cells(4).Value = "Engine 4"
                        Else
                            theRow.DefaultCellStyle.BackColor = Color.White
                            theRow.DefaultCellStyle.ForeColor = Color.DarkRed
                        End If

                        ' Rows 1 to 11 name the tanks in the same order in which the value loop
                        ' reads the Fuel_Data tank fields.
                        If i = 1 Then
                            theRow.Cells(0).Value = "Center"
                        End If
                        If i = 2 Then
                            theRow.Cells(0).Value = "Center 2"
                        End If
                        If i = 3 Then
                            theRow.Cells(0).Value = "Center 3"
                        End If
                        If i = 4 Then
                            theRow.Cells(0).Value = "External 1"
                        End If
                        If i = 5 Then
                            theRow.Cells(0).Value = "External 2"
                        End If
                        If i = 6 Then
                            theRow.Cells(0).Value = "Left aux"
                        End If
                        If i = 7 Then
                            theRow.Cells(0).Value = "Left main"
                        End If
                        If i = 8 Then
                            theRow.Cells(0).Value = "Left tip"
                        End If
                        If i = 9 Then
                            theRow.Cells(0).Value = "Right aux"
                        End If
                        If i = 10 Then
                            theRow.Cells(0).Value = "Right main"
                        End If
                        If i = 11 Then
                            theRow.Cells(0).Value = "Right tip"
                        End If
                        If i = 12 Then
                            ' Row 12 gets an empty label and separates the tanks from the
                            ' miscellaneous section.
                            theRow.Cells(0).Value = ""
                        End If

                        'miscellaneous Fuel Data
                        If i = 14 Then
                            ' Rows 14 to 21 each hold a single value in column 1. Row 22 is a
                            ' spacer before the engine section.
                            theRow.Cells(0).Value = "Total capacity"
                        End If
                        If i = 15 Then
                            theRow.Cells(0).Value = "Total quantity"
                        End If
                        If i = 16 Then
                            theRow.Cells(0).Value = "Fuel weight per gallon"
                        End If
                        If i = 17 Then
                            theRow.Cells(0).Value = "Fuel weight total"
                        End If
                        If i = 18 Then
                            theRow.Cells(0).Value = "Estimated flow at cruise"
                        End If
                        If i = 19 Then
                            theRow.Cells(0).Value = "Unlimited fuel"
                        End If
                        If i = 20 Then
                            theRow.Cells(0).Value = "Crossfeed"
                        End If
                        If i = 21 Then
                            theRow.Cells(0).Value = "Num. of Tank Selectors"
                        End If
                        If i = 22 Then
                            theRow.Cells(0).Value = ""
                        End If
                        'Fuel Systems Per Engine
                        If i = 24 Then
                            ' Rows 24 to 28 are labelled for every engine type that reaches here,
                            ' which is any value except 2 and 4.
                            theRow.Cells(0).Value = "Fuel pump switch"
                        End If
                        If i = 25 Then
                            theRow.Cells(0).Value = "Fuel pump status"
                        End If
                        If i = 26 Then
                            theRow.Cells(0).Value = "Fuel valve"
                        End If
                        If i = 27 Then
                            theRow.Cells(0).Value = "Fuel bug"
                        End If
                        If i = 28 Then
                            theRow.Cells(0).Value = "Fuel pressure"
                        End If
                        ' Rows 29 to 32 depend on the type: the turboprop labels three rows and
                        ' blanks row 32, and the reciprocating type labels two rows and blanks row
                        ' 31. For any other type, rows 29 to 32 get no label.
                        If eng_type = 5 Then
                            'Only for Turboprop
                            If i = 29 Then
                                theRow.Cells(0).Value = "Turbine Fuel Available"
                            End If
                            If i = 30 Then
                                theRow.Cells(0).Value = "Turbine Fuel Flow"
                            End If
                            If i = 31 Then
                                theRow.Cells(0).Value = "Turbine Corrected Fuel Flow"
                            End If
                            If i = 32 Then
                                theRow.Cells(0).Value = ""
                            End If
                        End If

                        If eng_type = 0 Then
                            'Only for reciprocating engines
                            If i = 29 Then
                                theRow.Cells(0).Value = "Recip Engine Fuel Available"
                            End If
                            If i = 30 Then
                                theRow.Cells(0).Value = "Recip Engine Fuel Flow"
                            End If
                            If i = 31 Then
                                theRow.Cells(0).Value = ""
                            End If
                        End If
                        'Oil Systems Per Engine
                        If i = 34 Then
                            ' The oil rows 34 to 37 are the same for every type that gets this
                            ' page.
                            theRow.Cells(0).Value = "Oil quantity (percent only)"
                        End If
                        If i = 35 Then
                            theRow.Cells(0).Value = "Oil pressure"
                        End If
                        If i = 36 Then
                            theRow.Cells(0).Value = "Oil temperature"
                        End If
                        If i = 37 Then
                            theRow.Cells(0).Value = "Oil leakage (percent only)"
                        End If

                        ' Rows.Add is called once per i in order, so each row's grid index equals
                        ' i, which the value loop relies on.
                        frmMain.dgData.Rows.Add(theRow) 'add them to Datagrid

                    Next

                    ' Selector rows follow the fixed block. There is one header plus
                    ' numTankSelectors rows, because k runs from 0 to numTankSelectors inclusive.
                    ' With 2 selectors, rows nFuelItems to nFuelItems + 2 are added. Only
                    ' selectors 1 to 4 get a label, so a fifth or later selector row stays
                    ' unlabelled.
                    If fuel.numTankSelectors > 0 Then
                        For k = 0 To fuel.numTankSelectors

                            Dim theRow As DataGridViewRow = frmMain.dgData.Rows(0).Clone 'create new Rows
                            ' k = 0 is the selector section header. Its cell 1 heads the column
                            ' where each selector's tank list is written later.
                            If k = 0 Then
                                theRow.DefaultCellStyle.BackColor = Color.DarkRed
                                theRow.DefaultCellStyle.ForeColor = Color.Gold
                                theRow.Cells(0).Value = "Fuel Selector"
                                theRow.Cells(1).Value = "Tank"
                            Else
                                theRow.DefaultCellStyle.BackColor = Color.White
                                theRow.DefaultCellStyle.ForeColor = Color.DarkRed
                            End If

                            If k = 1 Then
                                theRow.Cells(0).Value = "Selector 1 connected to"
                            End If
                            If k = 2 Then
                                theRow.Cells(0).Value = "Selector 2 connected to"
                            End If
                            If k = 3 Then
                                theRow.Cells(0).Value = "Selector 3 connected to"
                            End If
                            If k = 4 Then
                                theRow.Cells(0).Value = "Selector 4 connected to"
                            End If
                            frmMain.dgData.Rows.Add(theRow) 'add them to Datagrid
                        Next
                    End If

                    ' These header texts are set while the column headers are hidden, so they show
                    ' only if ColumnHeadersVisible is turned on again.
                    frmMain.dgData.Columns(0).HeaderText = "Tanks"
                    frmMain.dgData.Columns(1).HeaderText = "Capacity"
                    frmMain.dgData.Columns(2).HeaderText = "Level"
                    ' The name cell of row 1, the Center tank, is selected after each rebuild
                    ' only, not on value-only calls.
                    frmMain.dgData.Rows(1).Cells(0).Selected = True

                End If

                'Need Some conversions
                'Convert Pounds is set as STOCK

                If frmMain.cboFuelQty.Text <> "" And frmMain.cboFuelWeight.Text <> "" And frmMain.cboFuelPress.Text <> "" And frmMain.cboOIlTemp.Text <> "" Then

                    ' Reaching here means no box is empty, so all four get the normal look, and a
                    ' box turned red on an earlier call is restored.
                    frmMain.cboFuelQty.BackColor = Color.White
                    frmMain.cboFuelQty.ForeColor = Color.MediumBlue

                    frmMain.cboFuelWeight.BackColor = Color.White
                    frmMain.cboFuelWeight.ForeColor = Color.MediumBlue

                    frmMain.cboFuelPress.BackColor = Color.White
                    frmMain.cboFuelPress.ForeColor = Color.MediumBlue

                    frmMain.cboOIlTemp.BackColor = Color.White
                    frmMain.cboOIlTemp.ForeColor = Color.MediumBlue

                    ' Only an exact 6 counts as Avgas. Any other value, including 0 from an
                    ' unfilled snapshot, is treated as JetA at 6.7 per gallon.
                    If fuel.fuelWeightPerGallon = 6 Then
                        FuelWeight = 6
                    Else
                        FuelWeight = 6.7
                    End If

                    ' qtyFactor is the factor applied to raw tank values, which are US gallons.
                    ' Examples: Pounds with JetA gives 6.7, so a level of 100 shows as 670.00;
                    ' UK Gallons gives 0.83267. Any other text (US Gallons) falls to the last
                    ' branch and shows raw values unchanged.
                    If frmMain.cboFuelQty.Text = "UK Gallons" Then
                        qtyFactor = US_to_UKGal(1)
                    ElseIf frmMain.cboFuelQty.Text = "Pounds" Then
                        ' Pounds example with Avgas: the factor is 6, so a left main level of 20
                        ' shows as 120.00.
                        qtyFactor = FuelWeight
                    ElseIf frmMain.cboFuelQty.Text = "Kilograms" Then
                        ' KILOGRAM_POUND_FACTOR is the pounds in a kilogram.
                        qtyFactor = FuelWeight / KILOGRAM_POUND_FACTOR
                    Else
                        qtyFactor = 1
                    End If

                    ' The value pass runs over the fixed rows and the selector rows. Its upper
                    ' bound is one below the last row, and the selector writes reach that last row
                    ' through i + 1. For example, with nFuelItems 39 and 2 selectors, i runs to
                    ' 40, and the lists land in rows 40 and 41.
                    For i = 0 To nFuelItems + fuel.numTankSelectors - 1
                        If i = 1 Then
                            ' Column 1 holds capacity and column 2 the current level, both
                            ' scaled by the same factor qtyFactor.
                            frmMain.dgData(1, i).Value = (fuel.centreTankCap * qtyFactor).ToString("##0.00")
                            frmMain.dgData(2, i).Value = (fuel.centreTankLevel * qtyFactor).ToString("##0.00")
                        End If

                        If i = 2 Then
                            frmMain.dgData(1, i).Value = (fuel.centreTank2Cap * qtyFactor).ToString("##0.00")
                            frmMain.dgData(2, i).Value = (fuel.centreTank2Level * qtyFactor).ToString("##0.00")
                        End If

                        If i = 3 Then
                            frmMain.dgData(1, i).Value = (fuel.centreTank3Cap * qtyFactor).ToString("##0.00")
                            frmMain.dgData(2, i).Value = (fuel.centreTank3Level * qtyFactor).ToString("##0.00")
                        End If

                        If i = 4 Then
                            frmMain.dgData(1, i).Value = (fuel.externalTank1Cap * qtyFactor).ToString("##0.00")
                            frmMain.dgData(2, i).Value = (fuel.externalTank1Level * qtyFactor).ToString("##0.00")
                        End If

                        If i = 5 Then
                            frmMain.dgData(1, i).Value = (fuel.externalTank2Cap * qtyFactor).ToString("##0.00")
                            frmMain.dgData(2, i).Value = (fuel.externalTank2Level * qtyFactor).ToString("##0.00")
                        End If

                        If i = 6 Then
                            frmMain.dgData(1, i).Value = (fuel.leftAuxTankCap * qtyFactor).ToString("##0.00")
                            frmMain.dgData(2, i).Value = (fuel.leftAuxTankLevel * qtyFactor).ToString("##0.00")
                        End If

                        If i = 7 Then
                            frmMain.dgData(1, i).Value = (fuel.leftMainTankCap * qtyFactor).ToString("##0.00")
                            frmMain.dgData(2, i).Value = (fuel.leftMainTankLevel * qtyFactor).ToString("##0.00")
                        End If

                        If i = 8 Then
                            frmMain.dgData(1, i).Value = (fuel.leftTipTankCap * qtyFactor).ToString("##0.00")
                            frmMain.dgData(2, i).Value = (fuel.leftTipTankLevel * qtyFactor).ToString("##0.00")
                        End If

                        If i = 9 Then
                            frmMain.dgData(1, i).Value = (fuel.rightAuxTankCap * qtyFactor).ToString("##0.00")
                            frmMain.dgData(2, i).Value = (fuel.rightAuxTankLevel * qtyFactor).ToString("##0.00")
                        End If

                        If i = 10 Then
                            frmMain.dgData(1, i).Value = (fuel.rightMainTankCap * qtyFactor).ToString("##0.00")
                            frmMain.dgData(2, i).Value = (fuel.rightMainTankLevel * qtyFactor).ToString("##0.00")
                        End If

                        If i = 11 Then
                            frmMain.dgData(1, i).Value = (fuel.rightTipTankCap * qtyFactor).ToString("##0.00")
                            frmMain.dgData(2, i).Value = (fuel.rightTipTankLevel * qtyFactor).ToString("##0.00")
                        End If

                        If i = 14 Then
                            ' Total capacity is rounded to whole units with no decimals, so 52.6
                            ' shows as 53; the other quantity rows keep two decimals.
                            frmMain.dgData(1, i).Value = (fuel.fuelTotalCapacity * qtyFactor).ToString("####0")
                        End If

                        If i = 15 Then
                            ' Total quantity uses the same qtyFactor as the tanks, so it stays
                            ' comparable with rows 1 to 11.
                            frmMain.dgData(1, i).Value = (fuel.fuelTotalQty * qtyFactor).ToString("###0.00")
                        End If

                        If i = 16 Then

                            If fuel.fuelWeightPerGallon = 6 Then
                                ' The row 16 label is rewritten on every value pass, so it follows
                                ' the snapshot between Avgas and JetA.
                                frmMain.dgData.Rows(16).Cells(0).Value = "Fuel weight per gallon (Avgas)"
                            Else
                                frmMain.dgData.Rows(16).Cells(0).Value = "Fuel weight per gallon (JetA)"
                            End If

                            ' This row and the next use the weight box, not the quantity box.
                            ' Either KILOGRAM_POUND_FACTOR divides the raw value or the raw
                            ' value is shown as is.
                            If frmMain.cboFuelWeight.Text = "Kilograms" Then
                                ' Only the Kilograms choice changes the number shown here; both
                                ' sides of the 6 test produce the same text.
                                If fuel.fuelWeightPerGallon = 6 Then
                                    frmMain.dgData(1, i).Value = (fuel.fuelWeightPerGallon / KILOGRAM_POUND_FACTOR).ToString("##0.00")
                                Else
                                    frmMain.dgData(1, i).Value = (fuel.fuelWeightPerGallon / KILOGRAM_POUND_FACTOR).ToString("##0.00")
                                End If
                            Else
                                If fuel.fuelWeightPerGallon = 6 Then
                                    frmMain.dgData(1, i).Value = fuel.fuelWeightPerGallon.ToString("##0.00")
                                Else
                                    frmMain.dgData(1, i).Value = fuel.fuelWeightPerGallon.ToString("##0.00")
                                End If
                            End If
                        End If

                        If i = 17 Then
                            ' Any weight choice other than Kilograms shows the raw total. This row
                            ' never uses qtyFactor, so the quantity box has no effect on it.
                            If frmMain.cboFuelWeight.Text = "Kilograms" Then
                                frmMain.dgData(1, i).Value = (fuel.fuelWeightTotal / KILOGRAM_POUND_FACTOR).ToString("##0.00")
                            Else
                                frmMain.dgData(1, i).Value = fuel.fuelWeightTotal.ToString("#0.00")
                            End If
                        End If

                        If i = 18 Then
                            ' The flow estimate uses the default ToString, so unlike the other
                            ' rows its number of decimals is not fixed.
                            frmMain.dgData(1, i).Value = fuel.fuelFlowEst.ToString
                        End If

                        If i = 19 Then
                            ' Converting to Double and comparing its text with "0" means only a
                            ' zero value shows false; any nonzero value, such as 1 or 0.5, shows
                            ' true.
                            value = CDbl(fuel.unlimitedFuel)
                            If value.ToString = "0" Then
                                s = "false"
                            Else
                                s = "true"
                            End If
                            frmMain.dgData(1, i).Value = s
                        End If

                        If i = 20 Then
                            ' The same zero test as the row above: 0 shows off, and anything else
                            ' shows on.
                            value = CDbl(fuel.fuelCrossFeed)
                            If value.ToString = "0" Then
                                s = "off"
                            Else
                                s = "on"
                            End If
                            frmMain.dgData(1, i).Value = s
                        End If

                        If i = 21 Then
                            ' A selector count of 0 shows none; otherwise the count's own text is
                            ' shown, for example 2.
                            value = fuel.numTankSelectors
                            If value.ToString = "0" Then
                                frmMain.dgData(1, i).Value = "none"
                            Else
                                frmMain.dgData(1, i).Value = value.ToString
                            End If
                        End If

                        'Engine 1 to 4 Fuel Systems details
                        If i = 24 Then
                            ' In the per-engine rows, column n is written for engine n only when
                            ' noEngines is at least n, and column 1 is always written. This method
                            ' never writes the cells of absent engines, so they keep whatever they
                            ' held before.
                            If noEngines > 3 Then
                                frmMain.dgData(4, i).Value = fuel.fuel_pump_switch_eng4.ToString
                            End If
                            If noEngines > 2 Then
                                frmMain.dgData(3, i).Value = fuel.fuel_pump_switch_eng3.ToString
                            End If
                            If noEngines > 1 Then
                                frmMain.dgData(2, i).Value = fuel.fuel_pump_switch_eng2.ToString
                            End If
                            frmMain.dgData(1, i).Value = fuel.fuel_pump_switch_eng1.ToString
                        End If

                        If i = 25 Then
                            If noEngines > 3 Then
                                frmMain.dgData(4, i).Value = fuel.fuel_pump_status_eng4.ToString
                            End If
                            If noEngines > 2 Then
                                frmMain.dgData(3, i).Value = fuel.fuel_pump_status_eng3.ToString
                            End If
                            If noEngines > 1 Then
                                frmMain.dgData(2, i).Value = fuel.fuel_pump_status_eng2.ToString
                            End If
                            frmMain.dgData(1, i).Value = fuel.fuel_pump_status_eng1.ToString
                        End If

                        ' The valve and bug rows follow the same per-engine pattern and show each
                        ' field's default ToString text, unformatted.
                        If i = 26 Then
                            If noEngines > 3 Then
                                frmMain.dgData(4, i).Value = fuel.fuel_valve_eng4.ToString
                            End If
                            If noEngines > 2 Then
                                frmMain.dgData(3, i).Value = fuel.fuel_valve_eng3.ToString
                            End If
                            If noEngines > 1 Then
                                frmMain.dgData(2, i).Value = fuel.fuel_valve_eng2.ToString
                            End If
                            frmMain.dgData(1, i).Value = fuel.fuel_valve_eng1.ToString
                        End If

                        If i = 27 Then
                            If noEngines > 3 Then
                                frmMain.dgData(4, i).Value = fuel.fuel_flow_bug_eng4.ToString
                            End If
                            If noEngines > 2 Then
                                frmMain.dgData(3, i).Value = fuel.fuel_flow_bug_eng3.ToString
                            End If
                            If noEngines > 1 Then
                                frmMain.dgData(2, i).Value = fuel.fuel_flow_bug_eng2.ToString
                            End If
                            frmMain.dgData(1, i).Value = fuel.fuel_flow_bug_eng1.ToString
                        End If

                        If i = 28 Then
                            ' The raw fuel pressure is shown only for the exact text Psi. Any
                            ' other text, Psf included, goes through PSI_to_PSF.
                            If frmMain.cboFuelPress.Text = "Psi" Then
                                If noEngines > 3 Then
                                    frmMain.dgData(4, i).Value = fuel.fuel_press_eng4.ToString("#0.00")
                                End If
                                If noEngines > 2 Then
                                    frmMain.dgData(3, i).Value = fuel.fuel_press_eng3.ToString("#0.00")
                                End If
                                If noEngines > 1 Then
                                    frmMain.dgData(2, i).Value = fuel.fuel_press_eng2.ToString("#0.00")
                                End If
                                ' Engine 1's cell is written last, and always, to match the Engine
                                ' 1 label built in row 23.
                                frmMain.dgData(1, i).Value = fuel.fuel_press_eng1.ToString("#0.00")
                            Else
                                ' The converted value goes through the Double value.
                                If noEngines > 3 Then
                                    value = PSI_to_PSF(fuel.fuel_press_eng4)
                                    frmMain.dgData(4, i).Value = value.ToString("#0.00")
                                End If
                                If noEngines > 2 Then
                                    value = PSI_to_PSF(fuel.fuel_press_eng3)
                                    frmMain.dgData(3, i).Value = value.ToString("#0.00")
                                End If
                                If noEngines > 1 Then
                                    value = PSI_to_PSF(fuel.fuel_press_eng2)
                                    frmMain.dgData(2, i).Value = value.ToString("#0.00")
                                End If
                                value = PSI_to_PSF(fuel.fuel_press_eng1)
                                frmMain.dgData(1, i).Value = value.ToString("#0.00")

                            End If
                        End If

                        'Only for Turboprop
                        If eng_type = 5 Then
                            ' Availability is judged engine by engine: a zero field shows no, and
                            ' anything else shows yes.
                            If i = 29 Then
                                If noEngines > 3 Then
                                    If fuel.turbine_fuel_available_eng4 = 0 Then
                                        s = "no"
                                    Else
                                        s = "yes"
                                    End If
                                    frmMain.dgData(4, i).Value = s
                                End If
                                If noEngines > 2 Then
                                    If fuel.turbine_fuel_available_eng3 = 0 Then
                                        s = "no"
                                    Else
                                        s = "yes"
                                    End If
                                    frmMain.dgData(3, i).Value = s
                                End If
                                If noEngines > 1 Then
                                    If fuel.turbine_fuel_available_eng2 = 0 Then
                                        s = "no"
                                    Else
                                        s = "yes"
                                    End If
                                    frmMain.dgData(2, i).Value = s
                                End If
                                If fuel.turbine_fuel_available_eng1 = 0 Then
                                    s = "no"
                                Else
                                    s = "yes"
                                End If

                                frmMain.dgData(1, i).Value = s
                            End If

                            ' A worked trace of the division: for US Gallons qtyFactor is 1, so
                            ' the raw flow shows. For Pounds with Avgas it is 6, so a raw 60 shows
                            ' as 10.00. For Pounds with JetA it is 6.7, so a raw 670 shows as
                            ' 100.00.
                            If i = 30 Then
                                If noEngines > 3 Then
                                    ' Flow is divided by qtyFactor, while tank values were
                                    ' multiplied by it. With JetA and the default quantity
                                    ' choice, qtyFactor is 6.7, so a raw 670 shows as 100.00. With
                                    ' Pounds, qtyFactor is 1 and the raw value shows.
                                    frmMain.dgData(4, i).Value = (fuel.turbine_fuel_flow_eng4 / qtyFactor).ToString("#0.00")
                                End If
                                If noEngines > 2 Then
                                    frmMain.dgData(3, i).Value = (fuel.turbine_fuel_flow_eng3 / qtyFactor).ToString("#0.00")
                                End If
                                If noEngines > 1 Then
                                    frmMain.dgData(2, i).Value = (fuel.turbine_fuel_flow_eng2 / qtyFactor).ToString("#0.00")
                                End If
                                frmMain.dgData(1, i).Value = (fuel.turbine_fuel_flow_eng1 / qtyFactor).ToString("#0.00")
                            End If
                        End If

                        'Only for reciprocating engines
                        If eng_type = 0 Then
                            ' The reciprocating rows use the same zero/nonzero availability rule
                            ' and the same division of flow by qtyFactor as the turboprop rows.
                            If i = 29 Then
                                If noEngines > 3 Then
                                    If fuel.recip_fuel_available_eng4 = 0 Then
                                        s = "no"
                                    Else
                                        s = "yes"
                                    End If
                                    frmMain.dgData(4, i).Value = s
                                End If
                                If noEngines > 2 Then
                                    If fuel.recip_fuel_available_eng3 = 0 Then
                                        s = "no"
                                    Else
                                        s = "yes"
                                    End If
                                    frmMain.dgData(3, i).Value = s
                                End If
                                If noEngines > 1 Then
                                    If fuel.recip_fuel_available_eng2 = 0 Then
                                        s = "no"
                                    Else
                                        s = "yes"
                                    End If
                                    frmMain.dgData(2, i).Value = s
                                End If
                                If fuel.recip_fuel_available_eng1 = 0 Then
                                    s = "no"
                                Else
                                    s = "yes"
                                End If

                                frmMain.dgData(1, i).Value = s
                            End If

                            If i = 30 Then
                                If noEngines > 3 Then
                                    ' Same division by qtyFactor as the turboprop flow row.
                                    frmMain.dgData(4, i).Value = (fuel.recip_fuel_flow_eng4 / qtyFactor).ToString("#0.00")
                                End If
                                If noEngines > 2 Then
                                    frmMain.dgData(3, i).Value = (fuel.recip_fuel_flow_eng3 / qtyFactor).ToString("#0.00")
                                End If
                                If noEngines > 1 Then
                                    frmMain.dgData(2, i).Value = (fuel.recip_fuel_flow_eng2 / qtyFactor).ToString("#0.00")
                                End If
                                frmMain.dgData(1, i).Value = (fuel.recip_fuel_flow_eng1 / qtyFactor).ToString("#0.00")
                            End If
                        End If

                        'Engine 1 to 4 Oil details
                        If i = 34 Then
                            If noEngines > 3 Then
                                ' Oil quantity is shown as stored, with two decimals and no unit
                                ' conversion.
                                frmMain.dgData(4, i).Value = fuel.oil_quantity_eng4.ToString("#0.00")
                            End If
                            If noEngines > 2 Then
                                frmMain.dgData(3, i).Value = fuel.oil_quantity_eng3.ToString("#0.00")
                            End If
                            If noEngines > 1 Then
                                frmMain.dgData(2, i).Value = fuel.oil_quantity_eng2.ToString("#0.00")
                            End If
                            frmMain.dgData(1, i).Value = fuel.oil_quantity_eng1.ToString("#0.00")
                        End If

                        If i = 35 Then
                            ' Oil pressure is the reverse of fuel pressure: the raw value is shown
                            ' only for Psf, and any other text, Psi included, goes through
                            ' PSF_to_PSI. Both rows read the same cboFuelPress box.
                            If frmMain.cboFuelPress.Text = "Psf" Then
                                If noEngines > 3 Then
                                    frmMain.dgData(4, i).Value = fuel.oil_pressure_eng4.ToString("#0.00")
                                End If
                                If noEngines > 2 Then
                                    frmMain.dgData(3, i).Value = fuel.oil_pressure_eng3.ToString("#0.00")
                                End If
                                If noEngines > 1 Then
                                    frmMain.dgData(2, i).Value = fuel.oil_pressure_eng2.ToString("#0.00")
                                End If
                                frmMain.dgData(1, i).Value = fuel.oil_pressure_eng1.ToString("#0.00")
                            Else
                                ' As with fuel pressure, the converted value passes through
                                ' the Double value before formatting.
                                If noEngines > 3 Then
                                    value = PSF_to_PSI(fuel.oil_pressure_eng4)
                                    frmMain.dgData(4, i).Value = value.ToString("#0.00")
                                End If
                                If noEngines > 2 Then
                                    value = PSF_to_PSI(fuel.oil_pressure_eng3)
                                    frmMain.dgData(3, i).Value = value.ToString("#0.00")
                                End If
                                If noEngines > 1 Then
                                    value = PSF_to_PSI(fuel.oil_pressure_eng2)
                                    frmMain.dgData(2, i).Value = value.ToString("#0.00")
                                End If
                                value = PSF_to_PSI(fuel.oil_pressure_eng1)
                                frmMain.dgData(1, i).Value = value.ToString("#0.00")
                            End If
                        End If

                        If i = 36 Then
                            ' The raw oil temperature is shown only for the exact text Celsius;
                            ' any other choice runs through C_to_F before formatting.
                            If frmMain.cboOIlTemp.Text = "Celsius" Then
                                If noEngines > 3 Then
                                    frmMain.dgData(4, i).Value = fuel.oil_temp_eng4.ToString("##0.00")
                                End If
                                If noEngines > 2 Then
                                    frmMain.dgData(3, i).Value = fuel.oil_temp_eng3.ToString("##0.00")
                                End If
                                If noEngines > 1 Then
                                    frmMain.dgData(2, i).Value = fuel.oil_temp_eng2.ToString("##0.00")
                                End If
                                frmMain.dgData(1, i).Value = fuel.oil_temp_eng1.ToString("##0.00")
                            Else
                                If noEngines > 3 Then
                                    value = C_to_F(fuel.oil_temp_eng4)
                                    frmMain.dgData(4, i).Value = value.ToString("##0.00")
                                End If
                                If noEngines > 2 Then
                                    value = C_to_F(fuel.oil_temp_eng3)
                                    frmMain.dgData(3, i).Value = value.ToString("##0.00")
                                End If
                                If noEngines > 1 Then
                                    value = C_to_F(fuel.oil_temp_eng2)
                                    frmMain.dgData(2, i).Value = value.ToString("##0.00")
                                End If
                                value = C_to_F(fuel.oil_temp_eng1)
                                frmMain.dgData(1, i).Value = value.ToString("##0.00")
                            End If
                        End If

                        If i = 37 Then
                            If noEngines > 3 Then
                                ' Oil leakage is shown as stored, with two decimals and no
                                ' conversion.
                                frmMain.dgData(4, i).Value = fuel.oil_leak_eng4.ToString("##0.00")
                            End If
                            If noEngines > 2 Then
                                frmMain.dgData(3, i).Value = fuel.oil_leak_eng3.ToString("##0.00")
                            End If
                            If noEngines > 1 Then
                                frmMain.dgData(2, i).Value = fuel.oil_leak_eng2.ToString("##0.00")
                            End If
                            frmMain.dgData(1, i).Value = fuel.oil_leak_eng1.ToString("##0.00")
                        End If

                        'Only if tank selectors
                        If fuel.numTankSelectors > 0 Then
                            ' Rows i = nFuelItems to nFuelItems + 3 are reached only when
                            ' nFuelItems + numTankSelectors - 1 is at least that index. Each list
                            ' is written to row i + 1, the selector's row below the header.
                            If i = nFuelItems Then
                                ' An empty mask leaves the selector's cell as it was. Otherwise,
                                ' each entry's text is joined with line breaks, so a mask holding
                                ' 3 and 7 gives "3", a line break, then "7".
                                If selector1Mask.Length > 0 Then
                                    s = Nothing
                                    For k = 0 To selector1Mask.Length - 1
                                        ' Appending a String to s while s is still Nothing gives
                                        ' plain concatenation, so the first entry needs no special
                                        ' case. A break goes between entries but not after the
                                        ' last.
                                        s = s + selector1Mask(k).ToString
                                        If k < selector1Mask.Length - 1 Then
                                            s = s + vbCrLf
                                        End If
                                    Next k
                                    ' Row i + 1 is the Selector 1 row, and column 1 is the Tank
                                    ' column under the selector header.
                                    frmMain.dgData(1, i + 1).Value = s
                                End If
                            End If
                            If i = nFuelItems + 1 Then
                                ' The Selector 2 list lands in row nFuelItems + 2 and is reached
                                ' only when there are at least 2 selectors.
                                If selector2Mask.Length > 0 Then
                                    s = Nothing
                                    For k = 0 To selector2Mask.Length - 1
                                        s = s + selector2Mask(k).ToString
                                        If k < selector2Mask.Length - 1 Then
                                            s = s + vbCrLf
                                        End If
                                    Next
                                    frmMain.dgData(1, i + 1).Value = s
                                End If
                            End If

                            If i = nFuelItems + 2 Then
                                If selector3Mask.Length > 0 Then
                                    s = Nothing
                                    For k = 0 To selector3Mask.Length - 1
                                        s = s + selector3Mask(k).ToString
                                        If k < selector3Mask.Length - 1 Then
                                            s = s + vbCrLf
                                        End If
                                    Next
                                    frmMain.dgData(1, i + 1).Value = s
                                End If
                            End If
                            If i = nFuelItems + 3 Then
                                ' This is reached only with at least 4 selectors. A fifth or later
                                ' selector row never gets a list, because no test covers indexes
                                ' beyond nFuelItems + 3.
                                If selector4Mask.Length > 0 Then
                                    s = Nothing
                                    For k = 0 To selector4Mask.Length - 1
                                        s = s + selector4Mask(k).ToString
                                        If k < selector4Mask.Length - 1 Then
                                            s = s + vbCrLf
                                        End If
                                    Next
                                    frmMain.dgData(1, i + 1).Value = s
                                End If
                            End If
                        End If

                    Next
                Else
                    ' At least one unit box is empty. Each empty box turns red with black text,
                    ' and each filled one gets the normal look. No grid values are written on this
                    ' path, so the grid keeps the last numbers shown until all four boxes have
                    ' text.
                    If frmMain.cboFuelQty.Text = "" Then
                        frmMain.cboFuelQty.ForeColor = Color.Black
                        frmMain.cboFuelQty.BackColor = Color.Red
                    Else
                        frmMain.cboFuelQty.BackColor = Color.White
                        frmMain.cboFuelQty.ForeColor = Color.MediumBlue
                    End If

                    If frmMain.cboFuelWeight.Text = "" Then
                        frmMain.cboFuelWeight.ForeColor = Color.Black
                        frmMain.cboFuelWeight.BackColor = Color.Red
                    Else
                        frmMain.cboFuelWeight.BackColor = Color.White
                        frmMain.cboFuelWeight.ForeColor = Color.MediumBlue
                    End If

                    If frmMain.cboFuelPress.Text = "" Then
                        frmMain.cboFuelPress.ForeColor = Color.Black
                        frmMain.cboFuelPress.BackColor = Color.Red
                    Else
                        frmMain.cboFuelPress.BackColor = Color.White
                        frmMain.cboFuelPress.ForeColor = Color.MediumBlue
                    End If

                    If frmMain.cboOIlTemp.Text = "" Then
                        frmMain.cboOIlTemp.ForeColor = Color.Black
                        frmMain.cboOIlTemp.BackColor = Color.Red
                    Else
                        frmMain.cboOIlTemp.BackColor = Color.White
                        frmMain.cboOIlTemp.ForeColor = Color.MediumBlue
                    End If

                End If

            End If
        End If

    End Sub

End Module
