' Handles the Enter key in the list that pops up over the consumed-items grid of an inventory
' voucher form. The chosen list entry is written into the current grid cell. When that cell is the
' unit column, the handler rewrites the row's price and quantity cells for the main, alt or sub
' unit, runs the consumed-grid recalculations, and may open the modal frmQtyOtherUnit dialog.
' Dialog inputs are copied onto that form before ShowDialog, and form-level tmp values are read
' back only after it returns and only when CompInfo.YesNoClick is 1. It ends by calling
' loadGridChanges_Consumed, moving the current cell and setting
' GlobalVariables.tmptestEnter_ProcessComplete.
Imports GALRAZO

Partial Public Class frmInventryVch
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs only for Enter; every other key passes through untouched. Every cell access goes
    ''' through CurrentRow.Index and CurrentCell, so the grid must have a current cell when Enter
    ''' arrives. That cell stays put until the final move at the end of the method.
    ''' </summary>
    Private Sub ListPriceOnConsumed_Text_KeyDown(sender As Object, e As KeyEventArgs) Handles ListPriceOnConsumed.Text_KeyDown

        If e.KeyCode = Keys.Enter Then
            ' Both CompInfo flags are raised before any cell is written. EnterKey_NotValid is
            ' lowered again only on the dialog path, just before the item lookup.
            CompInfo.EnterKey_NotValid = True
            CompInfo.EnterKey_GridList = True

            ' Starts at the current column, so the focus move at the end has a defined target even
            ' when the scan finds nothing.
            Dim tmpGrdCell_Counter As Integer
            tmpGrdCell_Counter = KpGridConsumed.Grid.CurrentCell.ColumnIndex
            Dim i As Integer
            ' Find the next visible column whose grdTypes entry is 1. From column 5, with 6 hidden
            ' and 7 editable, both the counter and i end at 7. If nothing is found, the counter
            ' keeps the current column. The counter is read again when focus moves, so do not
            ' reuse it in between.
            For i = KpGridConsumed.Grid.CurrentCell.ColumnIndex + 1 To KpGridConsumed.Grid.ColumnCount - 1
                ' Visibility is checked on the cell of the current row, not on the column.
                ' grdTypes is indexed by column, so it needs an entry for every grid column.
                If KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(i).Visible = True And grdTypes(i) = 1 Then
                    tmpGrdCell_Counter = i
                    Exit For
                End If
            Next

            ' The list text goes into the list's own textbox first, and the cell is then filled
            ' from that textbox. Both therefore end up holding the same string.
            ListPriceOnConsumed.TextBox1.Text = ListPriceOnConsumed.ListBox1.Text
            KpGridConsumed.Grid.CurrentCell.Value = ListPriceOnConsumed.TextBox1.Text

            ' When editing the per-unit-selection column, the follow-up work is handed to the
            ' consumed-grid helper for that column, using the current row index.
            If KpGridConsumed.Grid.CurrentCell.ColumnIndex = GrdTag_PerUnitSelection Then
                EnterKeyGrdTag_PerUnitSelection_Consumed(KpGridConsumed.Grid.CurrentRow.Index)
            End If

            ' Everything from here to the matching End If runs only when the edited cell is the
            ' unit column. Only this path can open the dialog.
            If KpGridConsumed.Grid.CurrentCell.ColumnIndex = GrdTag_Unit Then
                ' Keeps PerUnitSelection equal to the chosen unit. The later ListPriceAU override
                ' compares AltUnit against this cell, so it has to be copied first.
                KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_PerUnitSelection).Value = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Unit).Value

                ' The chosen unit is matched against MainUnit, then AltUnit, then SubUnit, and the
                ' first match wins. If main and alt share a name, the main-unit price is used. If
                ' nothing matches, NetPriceAllUnit is left as it was.
                If KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value = KpGridConsumed.Grid.CurrentCell.Value Then
                    'Mainunit
                    KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceMU).Value, ConfInventoryVij.ItemPriceDecimal)

                ElseIf KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value = KpGridConsumed.Grid.CurrentCell.Value Then
                    'altunit
                    KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceAU).Value, ConfInventoryVij.ItemPriceDecimal)
                    ' AltQty takes the row's Qty, formatted with 2 decimals.
                    KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value = KPCurrencyFormat(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Qty).Value, 2)

                ElseIf KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value = KpGridConsumed.Grid.CurrentCell.Value Then
                    'subunit
                    KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceSU).Value, ConfInventoryVij.ItemPriceDecimal)
                    ' SubQty takes Qty formatted with SubUnitDecimal, the same value the second If
                    ' chain writes again below.
                    KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value = KPQuantityFormat(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Qty).Value, ConfInventoryVij.SubUnitDecimal)
                End If
                ' This second chain compares against the Unit cell rather than CurrentCell. The
                ' two hold the same value here because the cell was just written.
                If KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Unit).Value Then
                    KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value = KPQuantityFormat(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Qty).Value, ConfInventoryVij.QtyDecimal)
                    ' The free quantity is copied across unformatted. Only the matching unit's
                    ' free cell (FreeMU, FreeAU or FreeSU) changes.
                    KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_FreeMU).Value = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_FreeQty).Value
                ElseIf KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Unit).Value Then
                    KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value = KPQuantityFormat(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Qty).Value, ConfInventoryVij.AltQtyDecimal)
                    KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_FreeAU).Value = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_FreeQty).Value
                ElseIf KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Unit).Value Then
                    KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value = KPQuantityFormat(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Qty).Value, ConfInventoryVij.SubUnitDecimal)
                    KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_FreeSU).Value = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_FreeQty).Value
                End If

                ' Recalculation runs on the Qty column after the per-unit quantity and price cells
                ' are filled, so it works from the new values. The cell-level pass comes before
                ' the grid-level pass.
                GridCellEditCalculate_Consumed(GrdTag_Qty, 0, False)
                GridEditCalculate_Consumed(GrdTag_Qty, 0, False)


                '-- For Showing Qty Prompt 
                If KpGridConsumed.Grid.CurrentCell.ColumnIndex = GrdTag_Unit And ((KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value <> KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value And KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Visible = False) Or (KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value <> KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value And KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Visible = False)) Then
                    ' The dialog opens only from the unit column. It needs main and alt to differ
                    ' while AltQty is hidden, or alt and sub to differ while SubQty is hidden. For
                    ' example, main BOX, alt PCS and a hidden AltQty opens it, even if SubQty is
                    ' visible.
                    KpGridConsumed.Focus()


                    ' Resetting YesNoClick to 0 before the dialog means a 1 left over from an
                    ' earlier prompt cannot cause the tmp values to be written back below.
                    CompInfo.YesNoClick = 0

                    ' ShowAltUnit is True when AltQty is hidden and the chosen unit is not the alt
                    ' unit. It is False when the chosen unit is the alt unit, or when AltQty is
                    ' visible and the unit differs. Together these cover every case.
                    If KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Visible = False And KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Unit).Value <> KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value And KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Visible = False Then
                        frmQtyOtherUnit.ShowAltUnit = True
                    ElseIf KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Unit).Value = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value Or (KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Visible = True And KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Unit).Value <> KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value) Then
                        frmQtyOtherUnit.ShowAltUnit = False
                    End If

                    ' ShowSubUnit is True only when SubQty and SubUnit are both hidden and the
                    ' chosen unit is not the sub unit. If SubQty is visible and the unit differs,
                    ' neither branch runs, and ShowSubUnit keeps whatever value the form already
                    ' holds.
                    If KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Visible = False And KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Unit).Value <> KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value And KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Visible = False Then
                        frmQtyOtherUnit.ShowSubUnit = True
                    ElseIf KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Unit).Value = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value Or (KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Visible = False And KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Unit).Value <> KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value) Then
                        frmQtyOtherUnit.ShowSubUnit = False
                    End If

                    ' The free-quantity fields are offered only when the row's FreeQty cell is
                    ' visible.
                    If KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_FreeQty).Visible = True Then
                        frmQtyOtherUnit.ShowFreeQty = True
                    Else
                        frmQtyOtherUnit.ShowFreeQty = False
                    End If

                    ' All dialog inputs are set before ShowDialog. The dialog's GrdTag_Unit
                    ' receives the row's MainUnit, and its GrdTag_Qty receives MainQty. Neither is
                    ' the unit or Qty just chosen.
                    frmQtyOtherUnit.MainQtyValue = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value

                    frmQtyOtherUnit.AltQtyValue = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value

                    frmQtyOtherUnit.SubQtyValue = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value

                    ' Conversion factors are formatted with the alt and sub quantity decimal
                    ' settings, not the price decimals.
                    frmQtyOtherUnit.AltConFact = KPCurrencyFormat(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_ConFAU).Value, ConfInventoryVij.AltQtyDecimal) 'Alt Unit Conv Fact

                    frmQtyOtherUnit.txtAltQty.TextBox1.Text = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value 'Alt Qty

                    frmQtyOtherUnit.txtAltPrice.TextBox1.Text = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceAU).Value 'Alt Price

                    frmQtyOtherUnit.SubConFact = KPCurrencyFormat(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_ConFSU).Value, ConfInventoryVij.SubUnitDecimal) 'Sub Unit Conv Fact

                    frmQtyOtherUnit.txtSubQty.TextBox1.Text = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value 'Sub Qty

                    frmQtyOtherUnit.SubQtyValue = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value 'Sub Qty Value

                    frmQtyOtherUnit.txtSubPrice.TextBox1.Text = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceSU).Value 'Sub Qty Price

                    ' These assignments set properties on the dialog that share names with this
                    ' form's column-index fields. They carry cell values, not column indexes.
                    frmQtyOtherUnit.GrdTag_Unit = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value

                    frmQtyOtherUnit.GrdTag_AltUnit = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value

                    frmQtyOtherUnit.GrdTag_SubUnit = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value

                    frmQtyOtherUnit.GrdTag_ConFTypeAU = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeAU).Value

                    frmQtyOtherUnit.GrdTag_ConFTypeSU = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeSU).Value

                    frmQtyOtherUnit.GrdTag_Qty = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value

                    frmQtyOtherUnit.GrdTag_ListPriceMU = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceMU).Value

                    ' Passes the voucher master configuration's EnableMultiline setting through to
                    ' the dialog.
                    frmQtyOtherUnit.QtyPriceFromFormulla = VchSer.udtMasterConfigAddFld.EnableMultiline

                    ' Places the dialog 50 pixels below the edited cell's top edge on the form.
                    ' For example, a cell top of 120 inside the grid and a grid Top of 200 gives
                    ' 370. If the cell is not displayed, the rectangle is empty and only 50 plus
                    ' the grid Top is used.
                    frmQtyOtherUnit.TopGridPosition = 50 + KpGridConsumed.Grid.GetCellDisplayRectangle(KpGridConsumed.Grid.CurrentCell.ColumnIndex, KpGridConsumed.Grid.CurrentCell.RowIndex, False).Top + KpGridConsumed.Top

                    ' The list is hidden before the modal dialog opens, so it is not left showing
                    ' over the grid while the dialog is up.
                    ListPriceOnConsumed.Visible = False
                    CompInfo.EnterKey_NotValid = True
                    frmQtyOtherUnit.txtFreeAltQty.TextDecimalLen = ConfInventoryVij.AltQtyDecimal
                    frmQtyOtherUnit.txtFreeSubQty.TextDecimalLen = ConfInventoryVij.SubUnitDecimal

                    ' Compares MainQty against 0. A row holding -5 marks the quantity as negative
                    ' for the dialog, and 0 or any positive value clears the mark.
                    If KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value < 0 Then
                        frmQtyOtherUnit.tmpNegativeQty = True
                    Else
                        frmQtyOtherUnit.tmpNegativeQty = False
                    End If

                    ' Lowers the flag raised at the start, before the item lookup and the modal
                    ' dialog run.
                    CompInfo.EnterKey_NotValid = False

                    ' The item code comes from vchData.GridInfoConsumed at the current row's
                    ' index. Grid rows and that collection must therefore line up one-to-one. The
                    ' item name comes from the grid cell.
                    Dim txtCode As DataGridViewCell = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_ItmName)
                    ' Of the loaded item record, only ParameterDet is used, to decide whether item
                    ' parameters are enabled in the dialog.
                    Dim m As NewMasterService.udtMasterItem = NewMasterService.LoadItemInfo_Vch(vchData.GridInfoConsumed(KpGridConsumed.Grid.CurrentRow.Index).ItemCode, txtCode.Value, True, 0, 9, DateTime.MinValue, 0, False, 0, False, False, 201, "", "", "", 1)

                    frmQtyOtherUnit.ItemParameterEnable = m.ParameterDet
                    ' ShowDialog blocks this handler until the dialog closes, with this form as
                    ' owner. Everything after it reads results from the row and from form-level
                    ' tmp values.
                    frmQtyOtherUnit.ShowDialog(Me)
                    ' The dialog is disposed right after it returns, so nothing below reads its
                    ' controls.
                    frmQtyOtherUnit.Dispose()

                    ' Only when Qty evaluates to 0 is Qty rebuilt from tmpSubQty, and only for the
                    ' Alt/Sub conversion pattern. The other two patterns listed leave the row
                    ' unchanged.
                    If Val(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Qty).Value) = 0 Then
                        If KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeSU).Value = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value & "/" & KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Unit).Value Then
                        ElseIf KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeSU).Value = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value & "/" & KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value Then
                            ' Qty and MainQty both become tmpSubQty divided by ConFAU, with 2
                            ' decimals. For example, 24 over 12 gives 2.
                            KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Qty).Value = KPCurrencyFormat(tmpSubQty / KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_ConFAU).Value, 2) 'Main Qty Value
                            KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value = KPCurrencyFormat(tmpSubQty / KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_ConFAU).Value, 2) 'Main Qty Value
                        ElseIf KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeSU).Value = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Unit).Value & "/" & KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value Then
                        End If
                    End If
                    ' The tmp values are written back only when YesNoClick is 1. Any other value
                    ' leaves the row as the first recalculation produced it.
                    If CompInfo.YesNoClick = 1 Then
                        ' Each tmp value goes into its cell. Factors and quantities use the alt or
                        ' sub decimal settings, and free quantities and prices use 2 decimals.
                        KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_ConFAU).Value = KPCurrencyFormat(tmpAltConFact, ConfInventoryVij.AltQtyDecimal) 'Alt Unit Conv Fact
                        KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value = KPQuantityFormat(tmpAltQty, ConfInventoryVij.AltQtyDecimal) 'Alt Qty
                        KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_FreeAU).Value = KPCurrencyFormat(tmpAltFreeQty, 2) 'Alt Free Qty
                        KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceAU).Value = KPCurrencyFormat(tmpAltPrice, 2) 'Alt Price

                        KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_ConFSU).Value = KPCurrencyFormat(tmpSubConvFact, ConfInventoryVij.SubUnitDecimal) 'Sub Unit Conv Fact
                        KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value = KPQuantityFormat(tmpSubQty, ConfInventoryVij.SubUnitDecimal) 'Sub Qty
                        KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_FreeSU).Value = KPCurrencyFormat(tmpSubFreeQty, 2) 'Sub Free Qty
                        KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceSU).Value = KPCurrencyFormat(tmpSubPrice, 2) 'Sub Qty Price

                        ' Guarded by a non-zero Qty, so the division below cannot be by zero. For
                        ' example, tmpSubQty 24 and tmpSubPrice 2.5 with Qty 2 give NetAmt 60 and
                        ' NetPriceAllUnit 30.
                        If tmpSubPrice > 0 AndAlso Val(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Qty).Value) <> 0 Then
                            KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value = KPCurrencyFormat((tmpSubQty * tmpSubPrice), ConfDefaultInfoVij.CurrencyDecimalPlace)
                            KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat((tmpSubQty * tmpSubPrice) / KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Qty).Value, ConfInventoryVij.ItemPriceDecimal)
                        End If

                        ' When the chosen unit matches main, alt or sub, the NetPriceAllUnit just
                        ' set is overwritten. The value from the sub price survives only when the
                        ' unit matches none of them.
                        If KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Unit).Value Then
                            KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceMU).Value, ConfInventoryVij.ItemPriceDecimal)
                        ElseIf KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Unit).Value Then
                            ' A ConFTypeAU of the form Alt/Main divides the main price by ConFAU,
                            ' and any other text multiplies. For example, ListPriceMU 120 with
                            ' ConFAU 12 gives 10 for PCS/BOX and 1440 otherwise.
                            If KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeAU).Value = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value & "/" & KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value Then
                                KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceMU).Value / KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_ConFAU).Value, ConfInventoryVij.ItemPriceDecimal)
                            Else
                                KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceMU).Value * KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_ConFAU).Value, ConfInventoryVij.ItemPriceDecimal)
                            End If
                            ' The alt list price is synced to the new per-unit price, and AltQty
                            ' takes Qty with 2 decimals.
                            KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceAU).Value = KPCurrencyFormat(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceAllUnit).Value, ConfInventoryVij.ItemPriceDecimal)
                            KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value = KPCurrencyFormat(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Qty).Value, 2)
                        ElseIf KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Unit).Value Then
                            ' For the sub unit, the price path depends on the text of ConFTypeSU
                            ' and sometimes ConFTypeAU. A pattern matching none of the branches
                            ' leaves NetPriceAllUnit unchanged.
                            If KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeSU).Value = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value & "/" & KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value Then
                                KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceMU).Value / KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_ConFSU).Value, ConfInventoryVij.ItemPriceDecimal)
                            ElseIf KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeSU).Value = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value & "/" & KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value Then
                                ' In this chain, main-to-sub goes through the alt factor first.
                                ' For example, ListPriceMU 120 with ConFAU 2 and ConFSU 3 gives
                                ' 120×2=240, then 240×3=720 under Main/Alt. Each step is rounded
                                ' to ItemPriceDecimal.
                                If KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeAU).Value = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value & "/" & KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value Then
                                    KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceMU).Value * KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_ConFSU).Value, ConfInventoryVij.ItemPriceDecimal)
                                ElseIf KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeAU).Value = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value & "/" & KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value Then
                                    KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceMU).Value * KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_ConFAU).Value, ConfInventoryVij.ItemPriceDecimal)
                                    KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceAllUnit).Value * KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_ConFSU).Value, ConfInventoryVij.ItemPriceDecimal)
                                Else
                                    KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceMU).Value / KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_ConFAU).Value, ConfInventoryVij.ItemPriceDecimal)
                                    KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceAllUnit).Value * KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_ConFSU).Value, ConfInventoryVij.ItemPriceDecimal)
                                End If
                            Else
                                ' For Main/Sub, the main price is multiplied by ConFSU. For
                                ' Sub/Alt, ConFTypeAU picks divide-divide, multiply-divide, or a
                                ' plain ConFAU multiply. For example, 120 with ConFAU 2 and ConFSU
                                ' 3 gives 120÷2=60, then 60÷3=20 under Alt/Main.
                                If KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeSU).Value = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value & "/" & KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value Then
                                    KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceMU).Value * KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_ConFSU).Value, ConfInventoryVij.ItemPriceDecimal)
                                ElseIf KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeSU).Value = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value & "/" & KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value Then
                                    If KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeAU).Value = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value & "/" & KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value Then
                                        KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceMU).Value / KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_ConFAU).Value, ConfInventoryVij.ItemPriceDecimal)
                                        KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceAllUnit).Value / KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_ConFSU).Value, ConfInventoryVij.ItemPriceDecimal)
                                    ElseIf KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeAU).Value = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value & "/" & KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value Then
                                        KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceMU).Value * KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_ConFAU).Value, ConfInventoryVij.ItemPriceDecimal)
                                        KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceAllUnit).Value / KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_ConFSU).Value, ConfInventoryVij.ItemPriceDecimal)
                                    Else
                                        KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceMU).Value * KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_ConFAU).Value, ConfInventoryVij.ItemPriceDecimal)
                                    End If

                                ElseIf KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeSU).Value = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value & "/" & KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value Then
                                End If
                            End If
                            ' SubQty mirrors Qty, formatted with the sub-unit decimals.
                            KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value = KPQuantityFormat(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Qty).Value, ConfInventoryVij.SubUnitDecimal)
                        End If
                        ' NetAmt is NetPriceAllUnit times Qty, rounded to the currency decimals.
                        ' For example, 10 × 5 gives 50. This runs on every write-back path, before
                        ' the sub-price overrides below.
                        KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value = KPCurrencyFormat(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceAllUnit).Value * KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Qty).Value, ConfDefaultInfoVij.CurrencyDecimalPlace)
                        ' A positive sub price overrides ListPriceMU with the total sub value
                        ' spread over the main quantity. The value that stays is the one divided
                        ' by MainQty. For example, 24 × 2.5 / 2 gives 30.
                        If tmpSubPrice > 0 Then
                            If Val(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Qty).Value) <> 0 Then
                                KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceMU).Value = KPCurrencyFormat((tmpSubQty * tmpSubPrice) / KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Qty).Value, ConfInventoryVij.ItemPriceDecimal)
                                KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceMU).Value = KPCurrencyFormat((tmpSubQty * tmpSubPrice) / KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value, ConfInventoryVij.ItemPriceDecimal)
                            End If
                            ' PerUnitSelection was set to the chosen unit above, so this fires
                            ' when the alt unit was chosen. The alt and net prices then become
                            ' ConFSU × tmpSubPrice, for example 12 × 2.5 = 30. NetAmt is not
                            ' recomputed after this.
                            If KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_PerUnitSelection).Value Then
                                KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceAU).Value = KPCurrencyFormat(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_ConFSU).Value * tmpSubPrice, ConfInventoryVij.ItemPriceDecimal)
                                KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_ConFSU).Value * tmpSubPrice, ConfInventoryVij.ItemPriceDecimal)
                            End If
                        End If
                        ' ListPriceAllUnit copies the final net price, and AfterDiscount copies
                        ' the final main-unit list price.
                        KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceAllUnit).Value = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceAllUnit).Value
                        KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_AfterDiscount).Value = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceMU).Value
                        ' A last recalculation runs on the SubQty column, after all the
                        ' written-back cells are in place.
                        GridCellEditCalculate_Consumed(GrdTag_SubQty, 0, False)
                    End If
                End If

            End If

            ' Row-change processing runs after every cell write, for the current row and column,
            ' and on every Enter path, including when no unit logic ran.
            Call Me.loadGridChanges_Consumed(KpGridConsumed.Grid.CurrentRow.Index, KpGridConsumed.Grid.CurrentCell.ColumnIndex, False)

            ' And binds tighter than Or, so this reads (column is not the target and not 75) Or
            ' target is past 75. In that case focus goes to the target column, which is the column
            ' found by the scan above. Otherwise it goes to the first cell of the next row.
            If KpGridConsumed.Grid.CurrentCell.ColumnIndex <> tmpGrdCell_Counter And KpGridConsumed.Grid.CurrentCell.ColumnIndex <> 75 Or tmpGrdCell_Counter > 75 Then
                ' Moves the current cell to the column found by the scan. The completion flag is
                ' set before Focus so that it is already in place when the grid receives focus.
                KpGridConsumed.Grid.CurrentCell = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(tmpGrdCell_Counter)
                GlobalVariables.tmptestEnter_ProcessComplete = True
                KpGridConsumed.Focus()
            Else
                ' Jumps to the first column of the next row. This needs a row below the current
                ' one to exist.
                KpGridConsumed.Grid.CurrentCell = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index + 1).Cells(0)
                GlobalVariables.tmptestEnter_ProcessComplete = True
                KpGridConsumed.Focus()
            End If
            ' The list is hidden, the flag set and the grid focused again whichever branch ran.
            ' DoEvents then processes pending window messages before the handler returns.
            ListPriceOnConsumed.Visible = False
            GlobalVariables.tmptestEnter_ProcessComplete = True
            KpGridConsumed.Focus()
            Application.DoEvents()

        End If

    End Sub

End Class
