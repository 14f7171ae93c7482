' Handles Enter in the drop-down list that edits cells of the consumed-items grid KpGridConsumed,
' and moves on to the next cell. The chosen text is written into the current cell. Choosing a
' per-unit value hands off to EnterKeyGrdTag_PerUnitSelection_Consumed. Choosing a unit re-derives
' that row's unit price, per-unit quantities and free quantities from the main, alternate and sub
' units and their conversion factors, then re-runs GridCellEditCalculate_Consumed and
' GridEditCalculate_Consumed. When the row has extra units whose quantity columns are hidden,
' frmQtyOtherUnit is shown modally, and its results return through form-level tmp* fields and
' CompInfo.YesNoClick. After that, loadGridChanges_Consumed is called and focus moves to the next
' editable column or to the next row.
Imports System.Math
Imports System.Windows.Forms.DataVisualization.Charting
Imports GALRAZO
Partial Public Class frmInventryVch_ReStr
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Every cell read and write below goes through the current row of KpGridConsumed.Grid, so the
    ''' method depends on CurrentCell and CurrentRow staying on the row being edited while it runs.
    ''' </summary>
    Private Sub ListPriceOnConsumed_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ListPriceOnConsumed.Text_KeyDown

        ' Only Enter does anything; every other key passes through with no change to the grid or
        ' to the CompInfo flags.
        If e.KeyCode = Keys.Enter Then
            ' Both CompInfo flags are set before any grid work, so code that reads them during the
            ' cell updates and recalculations below sees them as True.
            CompInfo.EnterKey_NotValid = True
            CompInfo.EnterKey_GridList = True
            Dim tmpCBCCI As Integer
            ' The target column starts as the current column, so if the search below finds nothing
            ' it stays equal to the current column. The navigation test at the end then sends
            ' focus to the next row.
            tmpCBCCI = KpGridConsumed.Grid.CurrentCell.ColumnIndex - 0
            Dim tmpms As Integer
            tmpms = KpGridConsumed.Grid.CurrentCell.ColumnIndex + 1
            Dim i As Integer
            ' The search scans only columns to the right of the current one. For example, from
            ' column 5 it checks 6, 7 and so on up to ColumnCount - 1.
            For i = tmpms To KpGridConsumed.Grid.ColumnCount - 1
                ' A column qualifies only if its cell in this row is visible and grdTypes marks it
                ' with 1. Both tests are needed, so a hidden column of type 1 is skipped.
                If KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(i).Visible = True And grdTypes(i) = 1 Then
                    tmpCBCCI = i
                    ' The first qualifying column wins, so the nearest editable column to the
                    ' right becomes the target.
                    Exit For
                End If
            Next
            ' The list's selected text is copied into the text box first, then into the grid cell,
            ' so the cell always gets the list selection and not whatever was typed.
            ListPriceOnConsumed.TextBox1.Text = ListPriceOnConsumed.ListBox1.Text
            KpGridConsumed.Grid.CurrentCell.Value = ListPriceOnConsumed.TextBox1.Text
            ' A per-unit choice is handed off whole to EnterKeyGrdTag_PerUnitSelection_Consumed
            ' for this row. The unit block below does not run for it, because the column cannot be
            ' both.
            If KpGridConsumed.Grid.CurrentCell.ColumnIndex = GrdTag_PerUnitSelection Then
                EnterKeyGrdTag_PerUnitSelection_Consumed(KpGridConsumed.Grid.CurrentRow.Index)
            End If


            ' The rest of the unit logic runs only when the edited cell is the Unit column. Here
            ' CurrentCell.Value is the unit just chosen.
            If KpGridConsumed.Grid.CurrentCell.ColumnIndex = GrdTag_Unit Then
                '------perunit & cell value equalization for unit selection
                KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_PerUnitSelection).Value = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Unit).Value

                ' The chosen unit is matched against the row's main, alternate and sub unit cells
                ' in that order. The matching list price becomes NetPriceAllUnit with
                ' ItemPriceDecimal places. If no unit matches, NetPriceAllUnit keeps its old
                ' value.
                If KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value = KpGridConsumed.Grid.CurrentCell.Value Then
                    KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceMU).Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                ElseIf KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value = KpGridConsumed.Grid.CurrentCell.Value Then
                    KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceAU).Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                    ' AltQty is set from Qty with a fixed 2 decimals here. When the alternate unit
                    ' is chosen, the chain below overwrites it with AltQtyDecimal.
                    KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value = KPCurrencyFormat(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Qty).Value, 2)
                ElseIf KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value = KpGridConsumed.Grid.CurrentCell.Value Then
                    KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceSU).Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                    KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value = KPQuantityFormat(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Qty).Value, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
                End If

                ' Unit now equals the current cell value, so this chain takes the same branch as
                ' the one above. It copies Qty into the chosen unit's quantity column, and FreeQty
                ' into that unit's free column.
                If KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Unit).Value Then
                    KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value = KPQuantityFormat(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Qty).Value, GlobalConstant.ConfInventoryVij.QtyDecimal)
                    KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_FreeMU).Value = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_FreeQty).Value
                ElseIf KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Unit).Value Then
                    KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value = KPQuantityFormat(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Qty).Value, GlobalConstant.ConfInventoryVij.AltQtyDecimal)
                    KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_FreeAU).Value = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_FreeQty).Value
                ElseIf KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Unit).Value Then
                    KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value = KPQuantityFormat(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Qty).Value, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
                    KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_FreeSU).Value = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_FreeQty).Value
                End If
                ' Recalculation runs with Qty as the changed column, after the per-unit quantities
                ' are in place, so the calculation sees the quantities for the newly chosen unit.
                GridCellEditCalculate_Consumed(GrdTag_Qty)
                GridEditCalculate_Consumed(GrdTag_Qty)


                ' The dialog opens only on the Unit column, and only when either the alternate
                ' unit differs from the main unit while AltQty is hidden, or the sub unit differs
                ' from the alternate unit while SubQty is hidden. In those cases the other-unit
                ' quantities cannot be typed into the grid directly.
                If KpGridConsumed.Grid.CurrentCell.ColumnIndex = GrdTag_Unit And (((KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value <> KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value) And (KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Visible = False)) Or ((KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value <> KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value) And (KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Visible = False))) Then

                    KpGridConsumed.Focus()
                    ' YesNoClick is reset before the dialog, so a value of 1 checked after
                    ' ShowDialog can only come from this dialog session and not from an earlier
                    ' one.
                    CompInfo.YesNoClick = 0
                    ' The alternate-unit section is requested only when AltQty is hidden and the
                    ' chosen unit is not the alternate unit. Choosing the alternate unit itself,
                    ' or having AltQty visible, turns it off.
                    If (KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Visible = False) And (KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Unit).Value <> KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value) Then
                        frmQtyOtherUnit.ShowAltUnit = True
                    ElseIf (KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Unit).Value = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value) Or (KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Visible = True And (KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Unit).Value <> KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value)) Then
                        frmQtyOtherUnit.ShowAltUnit = False
                    End If

                    ' The sub-unit section also requires the SubUnit cell itself to be hidden, in
                    ' addition to SubQty being hidden and the chosen unit differing.
                    If (KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Visible = False) And (KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Unit).Value <> KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value) And (KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Visible = False) Then
                        frmQtyOtherUnit.ShowSubUnit = True
                    ElseIf (KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Unit).Value = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value) Or (KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Visible = False And (KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Unit).Value <> KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value)) Then
                        frmQtyOtherUnit.ShowSubUnit = False
                    End If

                    ' The free-quantity section in the dialog follows the FreeQty column's
                    ' visibility in this row.
                    If KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_FreeQty).Visible = True Then
                        frmQtyOtherUnit.ShowFreeQty = True
                    Else
                        frmQtyOtherUnit.ShowFreeQty = False
                    End If

                    ' Current quantities, conversion factors and per-unit prices are copied into
                    ' the dialog so it opens with the row's values. The conversion factors use the
                    ' same decimal settings that are used when they are written back.
                    frmQtyOtherUnit.MainQtyValue = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value
                    frmQtyOtherUnit.AltQtyValue = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value


                    frmQtyOtherUnit.SubQtyValue = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value
                    frmQtyOtherUnit.AltConFact = KPCurrencyFormat(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_ConFAU).Value, GlobalConstant.ConfInventoryVij.AltQtyDecimal)
                    frmQtyOtherUnit.txtAltQty.TextBox1.Text = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value
                    frmQtyOtherUnit.txtAltPrice.TextBox1.Text = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceAU).Value
                    frmQtyOtherUnit.SubConFact = KPCurrencyFormat(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_ConFSU).Value, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
                    frmQtyOtherUnit.txtSubQty.TextBox1.Text = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value
                    frmQtyOtherUnit.SubQtyValue = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value
                    frmQtyOtherUnit.txtSubPrice.TextBox1.Text = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceSU).Value

                    ' The dialog's GrdTag_Unit receives the row's main unit, not the chosen Unit
                    ' cell. Its GrdTag_Qty receives MainQty, so the dialog always works from the
                    ' main-unit quantity and price.
                    frmQtyOtherUnit.GrdTag_Unit = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value
                    frmQtyOtherUnit.GrdTag_AltUnit = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value
                    frmQtyOtherUnit.GrdTag_SubUnit = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value
                    ' The conversion-type cells hold strings of the form "unitA/unitB". The
                    ' branches below compare them against concatenated unit names to decide
                    ' whether a factor multiplies or divides.
                    frmQtyOtherUnit.GrdTag_ConFTypeAU = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeAU).Value
                    frmQtyOtherUnit.GrdTag_ConFTypeSU = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeSU).Value
                    frmQtyOtherUnit.GrdTag_Qty = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value
                    frmQtyOtherUnit.GrdTag_ListPriceMU = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceMU).Value
                    '-------------------for Multiline from formulla
                    frmQtyOtherUnit.QtyPriceFromFormulla = VchSer.udtMasterConfigAddFld.EnableMultiline
                    ' The dialog's top position is 50 pixels below the top of the current cell,
                    ' measured in form coordinates. For example, a cell top of 120 inside a grid
                    ' whose top is 200 gives 50 + 120 + 200 = 370.
                    frmQtyOtherUnit.TopGridPosition = 50 + KpGridConsumed.Grid.GetCellDisplayRectangle(KpGridConsumed.Grid.CurrentCell.ColumnIndex, KpGridConsumed.Grid.CurrentCell.RowIndex, False).Top + KpGridConsumed.Top

                    ' The list control is hidden before the modal dialog appears, so it is not
                    ' left showing over the grid while the dialog is open.
                    ListPriceOnConsumed.Visible = False

                    CompInfo.EnterKey_NotValid = True

                    frmQtyOtherUnit.txtFreeAltQty.TextDecimalLen = GlobalConstant.ConfInventoryVij.AltQtyDecimal
                    frmQtyOtherUnit.txtFreeSubQty.TextDecimalLen = GlobalConstant.ConfInventoryVij.SubUnitDecimal
                    ' A negative main quantity is flagged to the dialog. Zero and positive
                    ' quantities both give False.
                    If KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value < 0 Then
                        frmQtyOtherUnit.tmpNegativeQty = True
                    Else
                        frmQtyOtherUnit.tmpNegativeQty = False
                    End If

                    ' EnterKey_NotValid is cleared just before the dialog opens. It was set True
                    ' at the start of the Enter handling.
                    CompInfo.EnterKey_NotValid = False

                    Dim udtTempMst As NewMasterService.udtMasterItem
                    Dim itmCode As Long
                    ' The item is found by the ItemCode held in vchData.GridInfoConsumed at the
                    ' same index as the grid row. It is loaded together with the row's item name,
                    ' so the grid rows and that array must stay aligned.
                    itmCode = vchData.GridInfoConsumed(KpGridConsumed.Grid.CurrentRow.Index).ItemCode
                    With KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_ItmName)
                        udtTempMst = NewMasterService.LoadItemInfo_Vch(itmCode, .Value)
                    End With
                    frmQtyOtherUnit.ItemParameterEnable = udtTempMst.ParameterDet
                    ' ShowDialog is modal with this form as owner, so everything after it runs
                    ' only once the dialog has closed.
                    frmQtyOtherUnit.ShowDialog(Me)
                    frmQtyOtherUnit.Dispose()
                    ' Val gives 0 for an empty or non-numeric Qty as well as for a true zero, so
                    ' all of these cases enter the recovery below.
                    If Val(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Qty).Value) = 0 Then
                        ' Only the "alternate/sub" conversion type rebuilds Qty here. The
                        ' "sub/unit" and "unit/sub" forms leave Qty at zero.
                        If KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeSU).Value = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value & "/" & KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Unit).Value Then
                        ElseIf KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeSU).Value = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value & "/" & KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value Then
                            ' Qty and MainQty are both set to the sub quantity divided by the
                            ' alternate factor, with 2 decimals. For example, tmpSubQty 24 with
                            ' ConFAU 12 gives 2.00.
                            KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Qty).Value = KPCurrencyFormat(tmpSubQty / KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_ConFAU).Value, 2)
                            KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value = KPCurrencyFormat(tmpSubQty / KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_ConFAU).Value, 2)

                        ElseIf KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeSU).Value = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Unit).Value & "/" & KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value Then

                        End If

                    End If
                    ' The dialog's results are written back only when YesNoClick is 1. Any other
                    ' value leaves the row exactly as the unit block set it.
                    If CompInfo.YesNoClick = 1 Then
                        ' The alternate and sub factors and quantities use their configured
                        ' decimals. Free quantities and per-unit prices use a fixed 2.
                        KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_ConFAU).Value = KPCurrencyFormat(tmpAltConFact, GlobalConstant.ConfInventoryVij.AltQtyDecimal)
                        KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value = KPQuantityFormat(tmpAltQty, GlobalConstant.ConfInventoryVij.AltQtyDecimal)
                        KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_FreeAU).Value = KPCurrencyFormat(tmpAltFreeQty, 2)
                        KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceAU).Value = KPCurrencyFormat(tmpAltPrice, 2)
                        KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_ConFSU).Value = KPCurrencyFormat(tmpSubConvFact, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
                        KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value = KPQuantityFormat(tmpSubQty, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
                        KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_FreeSU).Value = KPCurrencyFormat(tmpSubFreeQty, 2)

                        KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceSU).Value = KPCurrencyFormat(tmpSubPrice, 2)
                        If tmpSubPrice > 0 Then
                            KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value = KPCurrencyFormat(tmpSubQty * tmpSubPrice, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
                            KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat((tmpSubQty * tmpSubPrice) / KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Qty).Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                        End If
                        ' The per-unit net price is rebuilt from the main-unit list price
                        ' according to which unit the row's Unit cell names. The main unit takes
                        ' ListPriceMU unchanged.
                        If KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Unit).Value Then
                            KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceMU).Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                        ElseIf KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Unit).Value Then
                            ' For the alternate unit, an "alternate/main" conversion divides and
                            ' any other form multiplies. With ListPriceMU 60 and ConFAU 12, that
                            ' gives 5 or 720.
                            If KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeAU).Value = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value & "/" & KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value Then
                                KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceMU).Value / KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_ConFAU).Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                            Else
                                KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceMU).Value * KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_ConFAU).Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                            End If
                            ' The alternate list price is set to the derived net price, and AltQty
                            ' to Qty with 2 decimals, so the alternate columns agree with the
                            ' chosen unit.
                            KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceAU).Value = KPCurrencyFormat(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceAllUnit).Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                            KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value = KPCurrencyFormat(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Qty).Value, 2)
                        ElseIf KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Unit).Value Then
                            ' For the sub unit, a "sub/main" conversion divides ListPriceMU by
                            ' ConFSU. For example, 60 / 3 = 20.
                            If KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeSU).Value = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value & "/" & KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value Then
                                KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceMU).Value / KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_ConFSU).Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                            ElseIf KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeSU).Value = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value & "/" & KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value Then
                                ' Under an "alternate/sub" sub conversion, a matching
                                ' "alternate/sub" alternate conversion multiplies by ConFSU only.
                                ' For example, 60 × 3 = 180.
                                If KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeAU).Value = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value & "/" & KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value Then
                                    KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceMU).Value * KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_ConFSU).Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                                ElseIf KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeAU).Value = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value & "/" & KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value Then
                                    ' A "main/alternate" alternate conversion chains both factors,
                                    ' with a formatting step after each. For example, 60 × 2 =
                                    ' 120, then 120 × 3 = 360.
                                    KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceMU).Value * KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_ConFAU).Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                                    KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceAllUnit).Value * KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_ConFSU).Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                                Else
                                    ' Any other alternate conversion divides by ConFAU, then
                                    ' multiplies by ConFSU. For example, 60 / 2 = 30, then 30 × 3
                                    ' = 90.
                                    KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceMU).Value / KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_ConFAU).Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                                    KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceAllUnit).Value * KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_ConFSU).Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                                End If
                            ElseIf KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeSU).Value = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value & "/" & KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value Then
                                ' A "main/sub" sub conversion multiplies ListPriceMU by ConFSU
                                ' directly. For example, 60 × 3 = 180.
                                KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceMU).Value * KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_ConFSU).Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                            ElseIf KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeSU).Value = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value & "/" & KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value Then
                                ' Under a "sub/alternate" sub conversion, an "alternate/main"
                                ' alternate conversion divides by both factors. For example, 60 /
                                ' 2 / 3 = 10.
                                If KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeAU).Value = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value & "/" & KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value Then
                                    KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceMU).Value / KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_ConFAU).Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                                    KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceAllUnit).Value / KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_ConFSU).Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                                ElseIf KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeAU).Value = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value & "/" & KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value Then
                                    ' A "main/alternate" alternate conversion multiplies by
                                    ' ConFAU, then divides by ConFSU. For example, 60 × 2 / 3 =
                                    ' 40.
                                    KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceMU).Value * KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_ConFAU).Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                                    KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceAllUnit).Value / KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_ConFSU).Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                                Else
                                    ' Any other alternate conversion here multiplies by ConFAU
                                    ' only. For example, 60 × 2 = 120.
                                    KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceMU).Value * KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_ConFAU).Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                                End If
                            ElseIf KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeSU).Value = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value & "/" & KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value Then

                            End If
                            ' SubQty is aligned with Qty whenever the sub unit is the chosen unit,
                            ' whichever conversion branch ran.
                            KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value = KPQuantityFormat(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Qty).Value, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
                        End If
                        KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value = KPCurrencyFormat(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceAllUnit).Value * KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Qty).Value, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
                        If tmpSubPrice > 0 Then
                            ' The second assignment is the one that stays, so ListPriceMU ends as
                            ' the sub-price total divided by MainQty. For example, 24 × 5 / 2 =
                            ' 60.
                            KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceMU).Value = KPCurrencyFormat((tmpSubQty * tmpSubPrice) / KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Qty).Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                            KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceMU).Value = KPCurrencyFormat((tmpSubQty * tmpSubPrice) / KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                            If KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_PerUnitSelection).Value Then
                                KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceAU).Value = KPCurrencyFormat(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_ConFSU).Value * tmpSubPrice, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                                KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_ConFSU).Value * tmpSubPrice, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                            End If
                        End If
                        ' The list price for all units is set equal to the net price, and
                        ' AfterDiscount takes the main-unit list price. These are the last price
                        ' writes before recalculation.
                        KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceAllUnit).Value = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceAllUnit).Value
                        KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_AfterDiscount).Value = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceMU).Value

                        ' Recalculation runs again with SubQty as the changed column, so totals
                        ' reflect the quantities returned by the dialog.
                        GridCellEditCalculate_Consumed(GrdTag_SubQty)
                    End If

                End If
            End If

            ' Grid changes are applied for the edited cell on every Enter, whichever column was
            ' edited and whether or not the dialog was shown.
            loadGridChanges_Consumed(KpGridConsumed.Grid.CurrentRow.Index, KpGridConsumed.Grid.CurrentCell.ColumnIndex)
            ' And binds tighter than Or. The move stays in this row when the target differs from
            ' the current column and the current column is not 75, or whenever the target is
            ' beyond 75.
            If (KpGridConsumed.Grid.CurrentCell.ColumnIndex <> tmpCBCCI) And (KpGridConsumed.Grid.CurrentCell.ColumnIndex <> 75) Or tmpCBCCI > 75 Then
                ' This moves to column tmpCBCCI found by the search loop.
                KpGridConsumed.Grid.CurrentCell = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(tmpCBCCI)
                tmptestEnter_ProcessComplete = True
                KpGridConsumed.Focus()
            Else
                ' Otherwise focus goes to the first column of the following row. This branch
                ' relies on a row existing after the current one.
                KpGridConsumed.Grid.CurrentCell = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index + 1).Cells(0)
                tmptestEnter_ProcessComplete = True
                KpGridConsumed.Focus()
            End If

            ' These closing steps run on every Enter, whichever branch was taken. The list is
            ' hidden, the completion flag is set and focus goes back to the grid before pending
            ' window messages are processed.
            ListPriceOnConsumed.Visible = False
            tmptestEnter_ProcessComplete = True
            KpGridConsumed.Focus()
            Application.DoEvents()
        End If

    End Sub
End Class
