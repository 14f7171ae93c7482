' Runs when the grid cursor leaves a cell in an item row, and walks every column between the
' current one and the destination. Where a column's conditions match, it opens a modal pop-up for
' other-unit quantities, item discounts or item markups, then copies values back into the current
' row. Those values are read after each dialog closes, from fields such as YesNoClick, tmpSubQty
' and Vch_tmpListPrice. Structure names and net prices are stored in the tran2 table, keyed by the
' grid row index and FormID. After the walk, the per-unit net prices are rederived from the net
' amount and UpdateRowSetting runs. The cursor is then placed on the target column or the next
' row, and EnterKey_NotValid is set back to True.
Imports GALRAZO.NewMasterService
Imports GALRAZO.NewTransactionService
Imports System.Data.OleDb
Imports System.Windows.Forms.DataVisualization.Charting
Imports BarcodeLib
Imports ThoughtWorks.QRCode.Codec
Imports System.Drawing.Printing
Imports System.Drawing.Text
Imports GALRAZO.DBTOperation
Imports GALRAZO.TransactionService

Partial Public Class frmInventryVch_ReStr
    Inherits Form

#Region " Check Skip PopForm"

    ''' <summary>
    ''' Called with NExtCol, the column index the cursor is about to reach. Each column index from
    ''' the one being left through NExtCol is visited in order, so a pop-up tied to a column in
    ''' between still fires when the walk passes it. When NExtCol is lower than the current column,
    ''' nothing inside the loop runs. All reads and writes go to the row under CurrentRow, which
    ''' stays the same until the final cursor move. A failed zero check ends the method early and
    ''' skips the recalculation, the tran2 update and the cursor move.
    ''' </summary>
    Private Sub CheckSkipPopForm(ByVal NExtCol As Integer)
        Dim i As Integer
        i = KpGridW1.Grid.CurrentCell.ColumnIndex
        ' i starts at the column being left. The value i has when the loop finishes is read again
        ' after Next to choose the target cell.
        For i = i To NExtCol
            Dim aa As Boolean
            ' aa is True only at the unit column. It also needs the row to have a separate
            ' alternate unit whose quantity column is hidden, or a separate sub unit whose
            ' quantity column is hidden. Example: MainUnit BOX and AltUnit PCS with AltQty hidden
            ' give True when the walk reaches the unit column. With AltQty shown and the sub-unit
            ' pair either equal or its quantity column shown, aa is False and no other-unit pop-up
            ' opens.
            aa = (i = GrdTag_Unit) And ((KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value <> KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value And KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Visible = False) Or (KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value <> KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value And KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Visible = False))

            If aa = True Then
                ' YesNoClick is cleared before the pop-up opens, so the write-back below depends
                ' only on the value it holds after the dialog closes. A 1 left over from an
                ' earlier step therefore cannot trigger the write-back.
                YesNoClick = 0
                ' ShowAltUnit becomes True when the alternate quantity column is hidden and the
                ' row's unit differs from the alternate unit. It becomes False when that column is
                ' visible and the units differ. When the row's unit equals the alternate unit,
                ' neither branch runs and the property keeps whatever value the form already
                ' holds.
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Visible = False And KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Unit).Value <> KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value And KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Visible = False Then
                    frmQtyOtherUnit.ShowAltUnit = True
                ElseIf KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Visible = True And KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Unit).Value <> KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value Then
                    frmQtyOtherUnit.ShowAltUnit = False
                End If
                ' ShowSubUnit becomes True only when SubQty is hidden, the units differ and the
                ' SubUnit cell itself is hidden. With SubQty hidden, the units different and the
                ' SubUnit cell visible, it becomes False. When the SubQty column is visible,
                ' ShowSubUnit is left as it was.
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Visible = False And KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Unit).Value <> KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value And KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Visible = False Then
                    frmQtyOtherUnit.ShowSubUnit = True
                ElseIf KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Visible = False And KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Unit).Value <> KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value Then
                    frmQtyOtherUnit.ShowSubUnit = False
                End If
                ' The form ends up holding the MainQty cell value, because that assignment comes
                ' after the one from the Qty cell. GrdTag_Qty on the form is filled in the same
                ' order further down.
                frmQtyOtherUnit.MainQtyValue = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Qty).Value
                frmQtyOtherUnit.MainQtyValue = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value
                ' Both conversion factors pass through KPCurrencyFormat with the configured
                ' alternate- and sub-unit decimal counts. The quantities and unit prices go into
                ' the form's text boxes exactly as the cells hold them.
                frmQtyOtherUnit.AltConFact = KPCurrencyFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFAU).Value, ConfInventoryVij.AltQtyDecimal)
                frmQtyOtherUnit.txtAltQty.TextBox1.Text = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value
                frmQtyOtherUnit.txtAltPrice.TextBox1.Text = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceAU).Value
                frmQtyOtherUnit.SubConFact = KPCurrencyFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFSU).Value, ConfInventoryVij.SubUnitDecimal)
                frmQtyOtherUnit.txtSubQty.TextBox1.Text = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value
                frmQtyOtherUnit.txtSubPrice.TextBox1.Text = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceSU).Value
                frmQtyOtherUnit.SubQtyValue = (KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value)
                frmQtyOtherUnit.GrdTag_Unit = (KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Unit).Value)
                frmQtyOtherUnit.GrdTag_AltUnit = (KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value)
                frmQtyOtherUnit.GrdTag_SubUnit = (KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value)
                frmQtyOtherUnit.GrdTag_ConFTypeAU = (KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeAU).Value)
                frmQtyOtherUnit.GrdTag_ConFTypeSU = (KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeSU).Value)
                frmQtyOtherUnit.GrdTag_Qty = (KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Qty).Value)
                frmQtyOtherUnit.GrdTag_Qty = (KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value)
                frmQtyOtherUnit.GrdTag_ListPriceMU = (KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceMU).Value)
                frmQtyOtherUnit.QtyPriceFromFormulla = VchSer.udtMasterConfigAddFld.EnableMultiline


                ' The free-quantity boxes on the form use the same decimal counts as the matching
                ' conversion factors.
                frmQtyOtherUnit.txtFreeAltQty.TextDecimalLen = ConfInventoryVij.AltQtyDecimal
                frmQtyOtherUnit.txtFreeSubQty.TextDecimalLen = ConfInventoryVij.SubUnitDecimal

                'Temporary For Regular Input
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value < 0 Then
                    frmQtyOtherUnit.tmpNegativeQty = True
                Else
                    frmQtyOtherUnit.tmpNegativeQty = False
                End If

                EnterKey_NotValid = False
                ' The item code is taken from vchData.GridInfo at the same index as the grid row,
                ' so the code relies on that list staying aligned with the grid row for row.
                ' strItemName is written back to the cell after LoadItemInfo_Vch, so any change
                ' the lookup makes to that variable reaches the grid.
                Dim StrItemcode As Long = vchData.GridInfo(KpGridW1.Grid.CurrentRow.Index).ItemCode
                Dim cellItmName As DataGridViewCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ItmName)
                Dim strItemName As String = cellItmName.Value
                Dim udtItmAc As NewMasterService.udtMasterItem = LoadItemInfo_Vch(StrItemcode, strItemName)
                cellItmName.Value = strItemName

                'Check Item Parameter Enable Not
                frmQtyOtherUnit.ItemParameterEnable = udtItmAc.ParameterDet
                frmQtyOtherUnit.ShowDialog(Me)
                ' The form is disposed as soon as the modal call returns. From here on this branch
                ' reads only fields such as tmpSubQty, tmpAltQty and YesNoClick, never members of
                ' frmQtyOtherUnit.
                frmQtyOtherUnit.Dispose()
                ' When Qty is still zero after the pop-up, the sub-unit conversion type is
                ' compared with unit pairs joined as "X/Y". Only a match with AltUnit & "/" &
                ' SubUnit rebuilds the quantity; any other value leaves it at zero.
                If Val(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Qty).Value) = 0 Then
                    If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeSU).Value = (KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value & "/" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Unit).Value) Then

                    ElseIf KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeSU).Value = (KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value & "/" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value) Then
                        ' Qty and MainQty both become tmpSubQty divided by the alternate
                        ' conversion factor in the ConFAU cell, formatted with 2 as the decimal
                        ' count. Example: tmpSubQty 24 and ConFAU 12 give 2 before formatting.
                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Qty).Value = KPCurrencyFormat((CDbl(tmpSubQty) / KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFAU).Value), 2)
                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value = KPCurrencyFormat((CDbl(tmpSubQty) / KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFAU).Value), 2)
                    ElseIf KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeSU).Value = (KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Unit).Value & "/" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value) Then

                    End If


                End If

                ' When YesNoClick is 1, the pop-up's results are copied into the row. Conversion
                ' factors and the alternate and sub quantities use the configured unit decimals.
                ' Free quantities and the alternate and sub list prices use 2 decimals.
                If YesNoClick = 1 Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFAU).Value = KPCurrencyFormat((tmpAltConFact), ConfInventoryVij.AltQtyDecimal)
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value = KPQuantityFormat(tmpAltQty, ConfInventoryVij.AltQtyDecimal)
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_FreeAU).Value = KPCurrencyFormat(tmpAltFreeQty, 2)
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceAU).Value = KPCurrencyFormat(tmpAltPrice, 2)
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFSU).Value = KPCurrencyFormat(tmpSubConvFact, ConfInventoryVij.SubUnitDecimal)
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value = KPQuantityFormat(tmpSubQty, ConfInventoryVij.SubUnitDecimal)
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_FreeSU).Value = KPCurrencyFormat(tmpSubFreeQty, 2)
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceSU).Value = KPCurrencyFormat(tmpSubPrice, 2)
                    ' When tmpSubPrice is positive, the net amount and net price are derived from
                    ' the sub-unit figures. The net price cell ends with the MainQty-based
                    ' quotient because that assignment runs last. Example: tmpSubQty 24,
                    ' tmpSubPrice 5 and MainQty 2 give NetAmt 120 and NetPriceAllUnit 60.
                    If tmpSubPrice > 0 Then
                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value = KPCurrencyFormat((tmpSubQty * tmpSubPrice), ConfDefaultInfoVij.CurrencyDecimalPlace)
                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat((tmpSubQty * tmpSubPrice) / KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Qty).Value, ConfInventoryVij.ItemPriceDecimal)

                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat((tmpSubQty * tmpSubPrice) / KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value, ConfInventoryVij.ItemPriceDecimal)

                    End If
                    ' NetAmt is then recomputed as NetPriceAllUnit times Qty whatever tmpSubPrice
                    ' was. With a zero or negative tmpSubPrice it therefore comes from the net
                    ' price already in the row. In the example above with Qty 2, this gives 60 × 2
                    ' = 120 again.
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceAllUnit).Value * KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Qty).Value, ConfDefaultInfoVij.CurrencyDecimalPlace)

                    ' ListPriceMU gets the same quotient as NetPriceAllUnit, again ending with the
                    ' MainQty-based value. The net price is then copied into ListPriceAllUnit, and
                    ' ListPriceMU into AfterDiscount. After this pop-up, the list, after-discount
                    ' and net prices agree and no discount is reflected.
                    If tmpSubPrice > 0 Then
                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceMU).Value = KPCurrencyFormat((tmpSubQty * tmpSubPrice) / KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Qty).Value, ConfInventoryVij.ItemPriceDecimal)
                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceMU).Value = KPCurrencyFormat((tmpSubQty * tmpSubPrice) / KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value, ConfInventoryVij.ItemPriceDecimal)

                    End If
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceAllUnit).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceAllUnit).Value
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AfterDiscount).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceMU).Value

                End If
            End If

            ' This discount pop-up covers rows whose main-unit list price column is hidden. It
            ' fires when the walk reaches the unit column, item discounts are enabled and all five
            ' discount columns are hidden. The block at the ListPriceMU column requires that cell
            ' to be visible, so for a given visibility state only one of the two opens.
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceMU).Visible = False And i = GrdTag_Unit And VchSer.ItmDiscount = True And KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Discount1).Visible = False And KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Discount2).Visible = False And KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Discount3).Visible = False And KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Discount4).Visible = False And KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Discount5).Visible = False Then
                EnterKey_NotValid = False

                FrmItemPriceDiscount.tmpItemDiscount = True
                FrmItemPriceDiscount.tmpQty = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Qty).Value
                FrmItemPriceDiscount.tmpMainQty = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value
                FrmItemPriceDiscount.tmpAltQty = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value
                FrmItemPriceDiscount.tmpSubQty = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value
                ' Each conversion factor is derived as a quantity ratio, and the form receives the
                ' MainQty-based ratio because it is assigned second. Example: AltQty 24, SubQty
                ' 240 and MainQty 2 give factors 12 and 120.
                FrmItemPriceDiscount.tmpAltConFact = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value / KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Qty).Value
                FrmItemPriceDiscount.tmpAltConFact = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value / KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value
                FrmItemPriceDiscount.tmpSubConFact = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value / KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Qty).Value
                FrmItemPriceDiscount.tmpSubConFact = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value / KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value
                FrmItemPriceDiscount.tmpUnit = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Unit).Value
                FrmItemPriceDiscount.tmpMainUnit = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value
                FrmItemPriceDiscount.tmpAltUnit = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value
                FrmItemPriceDiscount.tmpSubUnit = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value
                FrmItemPriceDiscount.tmpMRPPrice = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ItemMRP).Value
                ' A list price matching the row's unit is picked first. tmpListPrice is then
                ' assigned ListPriceAllUnit, and that is the value the form holds when it opens.
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Unit).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value Then
                    FrmItemPriceDiscount.tmpListPrice = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceMU).Value
                ElseIf KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Unit).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value Then
                    FrmItemPriceDiscount.tmpListPrice = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceAU).Value
                ElseIf KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Unit).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value Then
                    FrmItemPriceDiscount.tmpListPrice = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceSU).Value
                End If
                FrmItemPriceDiscount.tmpListPrice = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceAllUnit).Value
                FrmItemPriceDiscount.tmpDisPer1 = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Discount1).Value
                FrmItemPriceDiscount.tmpDisPer2 = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Discount2).Value
                FrmItemPriceDiscount.tmpDisPer3 = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Discount3).Value
                FrmItemPriceDiscount.tmpDisPer4 = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Discount4).Value
                FrmItemPriceDiscount.tmpDisPer5 = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Discount5).Value
                FrmItemPriceDiscount.tmpStructureName = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_DisStructure).Value
                ' This sets the pop-up's vertical position: 50, plus the current cell's top within
                ' the grid, plus the grid control's own top. Example: 50 + 120 + 200 = 370.
                ' Passing False means the rectangle is not clipped to the visible area.
                FrmItemPriceDiscount.TopGridPosition = 50 + KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                FrmItemPriceDiscount.ShowDialog(Me)
                ' The structure name is read from the form before Dispose and written to the row.
                ' It is then stored in tran2 for the record whose SrNo equals the zero-based grid
                ' row index and whose FormID matches. Single quotes in both strings are doubled so
                ' they stay inside the SQL string literals.
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_DisStructure).Value = FrmItemPriceDiscount.tmpStructureName
                tmpQry_vchdata = "UPDATE tran2 SET ItemDisStrature = '" & Replace(FrmItemPriceDiscount.tmpStructureName, "'", "''") & "'    where SrNo = " & KpGridW1.Grid.CurrentRow.Index & "  and FormID = '" & Replace(FormID, "'", "''") & "'"
                rss_vchData = C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)
                ' SettingDiscountAccounts receives the new structure name and the row index after
                ' tran2 already holds that name.
                SettingDiscountAccounts(FrmItemPriceDiscount.tmpStructureName, KpGridW1.Grid.CurrentRow.Index)
                FrmItemPriceDiscount.Dispose()
                ' The flag goes back to True and focus returns to the grid before the discount
                ' results are copied into the row.
                EnterKey_NotValid = True
                KpGridW1.Focus()
                System.Threading.Thread.Sleep(10)
                ' The discount results come from the Vch_tmp* fields, which are read after the
                ' form is gone. The list price uses 2 decimals and the five percentages use the
                ' configured discount decimals. The five discount amounts are stored as they are,
                ' unformatted.
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceAllUnit).Value = KPCurrencyFormat(Vch_tmpListPrice, 2)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Discount1).Value = KPQuantityFormat(Vch_tmpDisPer1, ConfInventoryVij.ItemDiscountPriceDecimal)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Discount2).Value = KPQuantityFormat(Vch_tmpDisPer2, ConfInventoryVij.ItemDiscountPriceDecimal)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Discount3).Value = KPQuantityFormat(Vch_tmpDisPer3, ConfInventoryVij.ItemDiscountPriceDecimal)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Discount4).Value = KPQuantityFormat(Vch_tmpDisPer4, ConfInventoryVij.ItemDiscountPriceDecimal)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Discount5).Value = KPQuantityFormat(Vch_tmpDisPer5, ConfInventoryVij.ItemDiscountPriceDecimal)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_DisAmt1).Value = Vch_tmpDisAmt1
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_DisAmt2).Value = Vch_tmpDisAmt2
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_DisAmt3).Value = Vch_tmpDisAmt3
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_DisAmt4).Value = Vch_tmpDisAmt4
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_DisAmt5).Value = Vch_tmpDisAmt5
                ' When tmpMainListPrice is set, the main-unit list price, after-discount price and
                ' net price take the discount results. NetAmt ends as MainQty ×
                ' Vch_tmpDisEffectPrice because that assignment runs last. Example: 2 × 45 = 90.
                If tmpMainListPrice = True Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceMU).Value = KPCurrencyFormat(Vch_tmpListPrice, ConfInventoryVij.ItemPriceDecimal)
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AfterDiscount).Value = KPCurrencyFormat(Vch_tmpDisEffectPrice, ConfInventoryVij.ItemPriceDecimal)
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(Vch_tmpDisEffectPrice, ConfInventoryVij.ItemPriceDecimal)
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value = KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Qty).Value) * Vch_tmpDisEffectPrice, ConfDefaultInfoVij.CurrencyDecimalPlace)
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value = KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value) * Vch_tmpDisEffectPrice, ConfDefaultInfoVij.CurrencyDecimalPlace)
                End If

                ' Only this unit-column discount path calls GridCellEditCalculate, passing the
                ' loop's current column. The ListPriceMU-column path below finishes without that
                ' call.
                GridCellEditCalculate(i, 0, False)

            End If

            ' This is the same discount pop-up, for rows where the main-unit list price column is
            ' visible. It opens when the walk reaches that column rather than the unit column, and
            ' it exchanges the same values with the form in the same order.
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceMU).Visible = True And i = GrdTag_ListPriceMU And VchSer.ItmDiscount = True And KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Discount1).Visible = False And KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Discount2).Visible = False And KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Discount3).Visible = False And KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Discount4).Visible = False And KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Discount5).Visible = False Then
                EnterKey_NotValid = False

                FrmItemPriceDiscount.tmpItemDiscount = True
                FrmItemPriceDiscount.tmpQty = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Qty).Value
                FrmItemPriceDiscount.tmpMainQty = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value
                FrmItemPriceDiscount.tmpAltQty = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value
                FrmItemPriceDiscount.tmpSubQty = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value
                FrmItemPriceDiscount.tmpAltConFact = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value / KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Qty).Value
                FrmItemPriceDiscount.tmpAltConFact = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value / KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value
                FrmItemPriceDiscount.tmpSubConFact = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value / KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Qty).Value
                FrmItemPriceDiscount.tmpSubConFact = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value / KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value
                FrmItemPriceDiscount.tmpUnit = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Unit).Value
                FrmItemPriceDiscount.tmpMainUnit = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value
                FrmItemPriceDiscount.tmpAltUnit = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value
                FrmItemPriceDiscount.tmpSubUnit = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value
                FrmItemPriceDiscount.tmpMRPPrice = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ItemMRP).Value
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Unit).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value Then
                    FrmItemPriceDiscount.tmpListPrice = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceMU).Value
                ElseIf KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Unit).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value Then
                    FrmItemPriceDiscount.tmpListPrice = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceAU).Value
                ElseIf KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Unit).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value Then
                    FrmItemPriceDiscount.tmpListPrice = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceSU).Value
                End If
                FrmItemPriceDiscount.tmpListPrice = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceAllUnit).Value
                FrmItemPriceDiscount.tmpDisPer1 = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Discount1).Value
                FrmItemPriceDiscount.tmpDisPer2 = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Discount2).Value
                FrmItemPriceDiscount.tmpDisPer3 = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Discount3).Value
                FrmItemPriceDiscount.tmpDisPer4 = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Discount4).Value
                FrmItemPriceDiscount.tmpDisPer5 = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Discount5).Value
                FrmItemPriceDiscount.tmpStructureName = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_DisStructure).Value
                FrmItemPriceDiscount.TopGridPosition = 50 + KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                FrmItemPriceDiscount.ShowDialog(Me)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_DisStructure).Value = FrmItemPriceDiscount.tmpStructureName
                tmpQry_vchdata = "UPDATE tran2 SET ItemDisStrature = '" & Replace(FrmItemPriceDiscount.tmpStructureName, "'", "''") & "'    where SrNo = " & KpGridW1.Grid.CurrentRow.Index & "  and FormID = '" & Replace(FormID, "'", "''") & "'"
                rss_vchData = C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)
                SettingDiscountAccounts(FrmItemPriceDiscount.tmpStructureName, KpGridW1.Grid.CurrentRow.Index)
                FrmItemPriceDiscount.Dispose()
                EnterKey_NotValid = True
                KpGridW1.Focus()
                System.Threading.Thread.Sleep(10)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceAllUnit).Value = KPCurrencyFormat(Vch_tmpListPrice, 2)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Discount1).Value = KPQuantityFormat(Vch_tmpDisPer1, ConfInventoryVij.ItemDiscountPriceDecimal)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Discount2).Value = KPQuantityFormat(Vch_tmpDisPer2, ConfInventoryVij.ItemDiscountPriceDecimal)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Discount3).Value = KPQuantityFormat(Vch_tmpDisPer3, ConfInventoryVij.ItemDiscountPriceDecimal)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Discount4).Value = KPQuantityFormat(Vch_tmpDisPer4, ConfInventoryVij.ItemDiscountPriceDecimal)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Discount5).Value = KPQuantityFormat(Vch_tmpDisPer5, ConfInventoryVij.ItemDiscountPriceDecimal)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_DisAmt1).Value = Vch_tmpDisAmt1
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_DisAmt2).Value = Vch_tmpDisAmt2
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_DisAmt3).Value = Vch_tmpDisAmt3
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_DisAmt4).Value = Vch_tmpDisAmt4
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_DisAmt5).Value = Vch_tmpDisAmt5
                If tmpMainListPrice = True Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceMU).Value = KPCurrencyFormat(Vch_tmpListPrice, ConfInventoryVij.ItemPriceDecimal)
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AfterDiscount).Value = KPCurrencyFormat(Vch_tmpDisEffectPrice, ConfInventoryVij.ItemPriceDecimal)
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(Vch_tmpDisEffectPrice, ConfInventoryVij.ItemPriceDecimal)
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value = KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Qty).Value) * Vch_tmpDisEffectPrice, ConfDefaultInfoVij.CurrencyDecimalPlace)
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value = KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value) * Vch_tmpDisEffectPrice, ConfDefaultInfoVij.CurrencyDecimalPlace)
                End If

            End If

            ' The markup pop-up reuses FrmItemPriceDiscount with a markup title and
            ' tmpItemDiscount set to False. It fires at the unit column when the after-discount
            ' column is hidden, markups are enabled and all five markup columns are hidden.
            ' LockedListText follows whether item discounts are enabled.
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AfterDiscount).Visible = False And i = GrdTag_Unit And VchSer.ItmMarkup = True And KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Markup1).Visible = False And KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Markup2).Visible = False And KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Markup3).Visible = False And KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Markup4).Visible = False And KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Markup5).Visible = False Then
                EnterKey_NotValid = False
                FrmItemPriceDiscount.lblTitle.Text = "Item Price And Markup"
                If VchSer.ItmDiscount = True Then
                    FrmItemPriceDiscount.LockedListText = True
                Else
                    FrmItemPriceDiscount.LockedListText = False
                End If
                FrmItemPriceDiscount.tmpItemDiscount = False
                FrmItemPriceDiscount.tmpQty = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Qty).Value
                FrmItemPriceDiscount.tmpMainQty = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value
                FrmItemPriceDiscount.tmpAltQty = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value
                FrmItemPriceDiscount.tmpSubQty = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value
                FrmItemPriceDiscount.tmpAltConFact = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value / KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Qty).Value
                FrmItemPriceDiscount.tmpAltConFact = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value / KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value
                FrmItemPriceDiscount.tmpSubConFact = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value / KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Qty).Value
                FrmItemPriceDiscount.tmpSubConFact = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value / KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value
                FrmItemPriceDiscount.tmpUnit = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Unit).Value
                FrmItemPriceDiscount.tmpMainUnit = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value
                FrmItemPriceDiscount.tmpAltUnit = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value
                FrmItemPriceDiscount.tmpSubUnit = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value
                FrmItemPriceDiscount.tmpMRPPrice = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ItemMRP).Value
                ' Markup starts from the after-discount price: tmpListPrice gets AfterDiscount,
                ' while ListPriceAllUnit goes to tmpMarkUpListPrice. The five markup percentages
                ' travel in the same tmpDisPer fields that the discount path uses.
                FrmItemPriceDiscount.tmpMarkUpListPrice = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceAllUnit).Value
                FrmItemPriceDiscount.tmpListPrice = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AfterDiscount).Value
                FrmItemPriceDiscount.tmpDisPer1 = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Markup1).Value
                FrmItemPriceDiscount.tmpDisPer2 = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Markup2).Value
                FrmItemPriceDiscount.tmpDisPer3 = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Markup3).Value
                FrmItemPriceDiscount.tmpDisPer4 = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Markup4).Value
                FrmItemPriceDiscount.tmpDisPer5 = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Markup5).Value
                FrmItemPriceDiscount.tmpStructureName = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MarkStructure).Value
                FrmItemPriceDiscount.TopGridPosition = 50 + KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                FrmItemPriceDiscount.ShowDialog(Me)

                ' The markup structure name is stored in the ItemMarkStrature column of tran2,
                ' under the same SrNo and FormID key, before SettingMarkupAccounts runs for the
                ' row.
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MarkStructure).Value = FrmItemPriceDiscount.tmpStructureName
                tmpQry_vchdata = "UPDATE tran2 SET ItemMarkStrature = '" & Replace(FrmItemPriceDiscount.tmpStructureName, "'", "''") & "'    where SrNo = " & KpGridW1.Grid.CurrentRow.Index & "  and FormID = '" & Replace(FormID, "'", "''") & "'"
                rss_vchData = C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)
                SettingMarkupAccounts(FrmItemPriceDiscount.tmpStructureName, KpGridW1.Grid.CurrentRow.Index)
                FrmItemPriceDiscount.Dispose()
                EnterKey_NotValid = True
                KpGridW1.Focus()
                System.Threading.Thread.Sleep(10)
                ' Markup results come back through the same Vch_tmp* fields as discount results.
                ' They are written unformatted into the list price, markup and markup-amount
                ' cells.
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceAllUnit).Value = Vch_tmpListPrice
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Markup1).Value = Vch_tmpDisPer1
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Markup2).Value = Vch_tmpDisPer2
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Markup3).Value = Vch_tmpDisPer3
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Markup4).Value = Vch_tmpDisPer4
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Markup5).Value = Vch_tmpDisPer5
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MarkAmt1).Value = Vch_tmpDisAmt1
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MarkAmt2).Value = Vch_tmpDisAmt2
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MarkAmt3).Value = Vch_tmpDisAmt3
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MarkAmt4).Value = Vch_tmpDisAmt4
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MarkAmt5).Value = Vch_tmpDisAmt5
                ' Unlike the discount path, only the net price and net amount change here, and
                ' ListPriceMU and AfterDiscount keep their values. NetAmt ends as MainQty ×
                ' Vch_tmpDisEffectPrice.
                If tmpMainListPrice = True Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(Vch_tmpDisEffectPrice, ConfInventoryVij.ItemPriceDecimal)
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value = KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Qty).Value) * Vch_tmpDisEffectPrice, ConfDefaultInfoVij.CurrencyDecimalPlace)
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value = KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value) * Vch_tmpDisEffectPrice, ConfDefaultInfoVij.CurrencyDecimalPlace)
                End If

            End If

            ' This markup pop-up opens at the after-discount column when that column is visible.
            ' This path sets neither LockedListText nor tmpMarkUpListPrice, so the form keeps
            ' whatever values it holds for those two.
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AfterDiscount).Visible = True And i = GrdTag_AfterDiscount And VchSer.ItmMarkup = True And KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Markup1).Visible = False And KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Markup2).Visible = False And KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Markup3).Visible = False And KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Markup4).Visible = False And KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Markup5).Visible = False Then
                EnterKey_NotValid = False
                FrmItemPriceDiscount.lblTitle.Text = "Item Price And Markup"
                FrmItemPriceDiscount.tmpItemDiscount = False
                FrmItemPriceDiscount.tmpQty = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Qty).Value
                FrmItemPriceDiscount.tmpMainQty = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value
                FrmItemPriceDiscount.tmpAltQty = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value
                FrmItemPriceDiscount.tmpSubQty = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value
                FrmItemPriceDiscount.tmpAltConFact = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value / KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Qty).Value
                FrmItemPriceDiscount.tmpAltConFact = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value / KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value
                FrmItemPriceDiscount.tmpSubConFact = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value / KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Qty).Value
                FrmItemPriceDiscount.tmpSubConFact = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value / KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value
                FrmItemPriceDiscount.tmpUnit = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Unit).Value
                FrmItemPriceDiscount.tmpMainUnit = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value
                FrmItemPriceDiscount.tmpAltUnit = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value
                FrmItemPriceDiscount.tmpSubUnit = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value
                FrmItemPriceDiscount.tmpMRPPrice = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ItemMRP).Value
                FrmItemPriceDiscount.tmpListPrice = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AfterDiscount).Value
                FrmItemPriceDiscount.tmpDisPer1 = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Markup1).Value
                FrmItemPriceDiscount.tmpDisPer2 = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Markup2).Value
                FrmItemPriceDiscount.tmpDisPer3 = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Markup3).Value
                FrmItemPriceDiscount.tmpDisPer4 = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Markup4).Value
                FrmItemPriceDiscount.tmpDisPer5 = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Markup5).Value
                FrmItemPriceDiscount.tmpStructureName = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MarkStructure).Value
                FrmItemPriceDiscount.TopGridPosition = 50 + KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                FrmItemPriceDiscount.ShowDialog(Me)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MarkStructure).Value = FrmItemPriceDiscount.tmpStructureName
                tmpQry_vchdata = "UPDATE tran2 SET ItemMarkStrature = '" & Replace(FrmItemPriceDiscount.tmpStructureName, "'", "''") & "'    where SrNo = " & KpGridW1.Grid.CurrentRow.Index & "  and FormID = '" & Replace(FormID, "'", "''") & "'"
                rss_vchData = C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)
                SettingMarkupAccounts(FrmItemPriceDiscount.tmpStructureName, KpGridW1.Grid.CurrentRow.Index)
                FrmItemPriceDiscount.Dispose()
                EnterKey_NotValid = True
                KpGridW1.Focus()
                System.Threading.Thread.Sleep(10)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceAllUnit).Value = Vch_tmpListPrice
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Markup1).Value = Vch_tmpDisPer1
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Markup2).Value = Vch_tmpDisPer2
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Markup3).Value = Vch_tmpDisPer3
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Markup4).Value = Vch_tmpDisPer4
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Markup5).Value = Vch_tmpDisPer5
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MarkAmt1).Value = Vch_tmpDisAmt1
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MarkAmt2).Value = Vch_tmpDisAmt2
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MarkAmt3).Value = Vch_tmpDisAmt3
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MarkAmt4).Value = Vch_tmpDisAmt4
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MarkAmt5).Value = Vch_tmpDisAmt5
                If tmpMainListPrice = True Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(Vch_tmpDisEffectPrice, ConfInventoryVij.ItemPriceDecimal)
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value = KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Qty).Value) * Vch_tmpDisEffectPrice, ConfDefaultInfoVij.CurrencyDecimalPlace)
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value = KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value) * Vch_tmpDisEffectPrice, ConfDefaultInfoVij.CurrencyDecimalPlace)
                End If

            End If
            ' Zero checks run only when ConfigZeroValidation is on, and each one applies only when
            ' the walk is at its own column. Val reads just a leading number, so a cell without
            ' leading digits counts as zero.
            If VchSer.ConfigZeroValidation = True Then
                ' The quantity check fires at any of the three quantity columns but always tests
                ' the Qty cell. On failure, Qty and MainQty are set to 0, a message is shown and
                ' the method returns at once. Later columns are not visited, the net prices are
                ' not rederived, tran2 is not updated and the cursor stays where it was.
                If i = GrdTag_Qty Or i = GrdTag_AltQty Or i = GrdTag_SubQty Then
                    Dim IsZero As Boolean
                    IsZero = VchSer.udtConfigZeroValid.ZeroItemMainQty = True And Val(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Qty).Value) = 0
                    If IsZero = True Then
                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Qty).Value = 0
                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value = 0
                        YesNoClick = 0
                        frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                        frmMsgOk.lblTitle.Text = "Invalid Data !"
                        frmMsgOk.lblMsg.Text = "Qty Should Not Be Zero "
                        frmMsgOk.ShowDialog(Me)
                        frmMsgOk.Dispose()
                        KpGridW1.Focus()
                        Exit Sub
                    End If
                End If
                If i = GrdTag_NetPriceAllUnit Then
                    Dim IsZero As Boolean
                    ' The price check tests NetPriceAllUnit only at its own column, and on failure
                    ' resets it to the text "0.00" rather than a number.
                    IsZero = VchSer.udtConfigZeroValid.ZeroItemMainPrice = True And Val(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceAllUnit).Value) = 0
                    If IsZero = True Then
                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceAllUnit).Value = "0.00"
                        YesNoClick = 0
                        frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                        frmMsgOk.lblTitle.Text = "Invalid Data !"
                        frmMsgOk.lblMsg.Text = "Price Should Not Be Zero "
                        frmMsgOk.ShowDialog(Me)
                        frmMsgOk.Dispose()
                        KpGridW1.Focus()
                        Exit Sub
                    End If
                End If
                If i = GrdTag_NetAmt Then
                    Dim IsZero As Boolean
                    ' The amount check tests NetAmt only at its own column, and on failure resets
                    ' the cell to 0 before showing the message and returning.
                    IsZero = VchSer.udtConfigZeroValid.ZeroItemMainAmount = True And Val(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value) = 0
                    If IsZero = True Then
                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value = 0
                        YesNoClick = 0
                        frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                        frmMsgOk.lblTitle.Text = "Invalid Data !"
                        frmMsgOk.lblMsg.Text = "Amount Should Not Be Zero "
                        frmMsgOk.ShowDialog(Me)
                        frmMsgOk.Dispose()
                        KpGridW1.Focus()
                        Exit Sub
                    End If
                End If

            End If

        Next

        ' Per-unit net prices are rederived from NetAmt for each quantity that is positive; a zero
        ' or negative quantity leaves that price cell unchanged. Example: NetAmt 120 with MainQty
        ' 2, AltQty 24 and SubQty 240 gives 60, 5 and 0.5 before formatting. When MainQty is
        ' positive, NetPriceMU ends with the MainQty-based value.
        If Val(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Qty).Value) > 0 Then
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceMU).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value / KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Qty).Value, ConfInventoryVij.ItemPriceDecimal)
        End If
        If Val(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value) > 0 Then
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceMU).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value / KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value, ConfInventoryVij.ItemPriceDecimal)
        End If
        If Val(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value) > 0 Then
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceAU).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value / KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value, ConfInventoryVij.ItemPriceDecimal)
        End If
        If Val(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value) > 0 Then
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceSU).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value / KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value, ConfInventoryVij.ItemPriceDecimal)
        End If

        ' The three net prices are saved to tran2 for this row, and the MainQty <> 0 filter leaves
        ' a stored record with zero quantity untouched. CDbl needs each of the three cells to hold
        ' a value convertible to Double, or the conversion throws before the query runs.
        tmpQry_vchdata = "UPDATE tran2 SET  NetPriceMU = " & CDbl((KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceMU).Value)) & " , NetPriceAU = " & CDbl((KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceAU).Value)) & " , NetPriceSU = " & CDbl((KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceSU).Value)) & "  where SrNo = " & KpGridW1.Grid.CurrentRow.Index & " and MainQty <> 0  and FormID = '" & Replace(FormID, "'", "''") & "'"
        rss_vchData = C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)
        ' UpdateRowSetting runs before the cursor moves, so it receives the row index and the
        ' column being left.
        UpdateRowSetting(KpGridW1.Grid.CurrentRow.Index, KpGridW1.Grid.CurrentCell.ColumnIndex, 0)


        ' When the loop runs, i ends at NExtCol + 1, and the cursor stays on this row at NExtCol,
        ' including the amount column and the column before it. When the loop does not run, i
        ' holds the column being left. The cursor moves to the next row only from the column
        ' after GrdTag_NetAmt to a column before it, and never from the last row.
        If (i <> NExtCol And i <> GrdTag_NetAmt + 1) Or NExtCol >= GrdTag_NetAmt Or KpGridW1.Grid.CurrentRow.Index + 1 >= KpGridW1.Grid.Rows.Count Then
            KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(NExtCol)
        Else
            ' Moving down lands on column 0 of the following row.
            KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(0)
        End If

        ' This restores the flag that was cleared while pop-ups were open, then returns keyboard
        ' focus to the grid.
        EnterKey_NotValid = True
        KpGridW1.Focus()
    End Sub

#End Region

End Class
