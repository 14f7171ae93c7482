' Handles the Enter key in the numeric editor over the item grid. It fixes the sign of the typed
' value, writes it formatted into the current cell, and for MRP, list price or grid price it may
' also fill up to three sale prices. It then reloads the item master to refresh the conversion
' factors and unit-ratio labels, runs GridCellEditCalculate and RecalculateGrid, hides the editor,
' and moves focus to the next visible column or down to the next row. State shared with the rest
' of the form includes Vchtype, the profit settings (CalcuationType, ProfitBasis,
' PurchasePriceBasis, Values, Values1, Values2), ItemCode, MainQty and the tmp conversion fields.
Imports System.Data.SqlClient
Imports System.Data.OleDb
Imports GALRAZO

Partial Public Class frmItemPurchaseParameter
    Inherits System.Windows.Forms.Form

    Private Sub txtNumber_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtNumber.Text_KeyDown
        ' Escape leaves at once. Other keys run the next-column search below, but only Enter acts
        ' on its result.
        If e.KeyCode = Keys.Escape Then Exit Sub
        Dim c1 As Integer
        ' colIndex1 defaults to the current column and is replaced by the first visible column to
        ' its right. For example, from column 5 with column 6 hidden and column 7 visible,
        ' colIndex1 becomes 7. c1 keeps its value after the loop and is the cell that focus moves
        ' to later.
        Dim colIndex1 As Integer = KpGridW1.Grid.CurrentCell.ColumnIndex
        Dim colIndex As Integer = KpGridW1.Grid.CurrentCell.ColumnIndex + 1
        For c1 = colIndex To KpGridW1.Grid.ColumnCount - 1
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(c1).Visible = True Then
                colIndex1 = c1
                Exit For
            End If
        Next
        If e.KeyCode = Keys.Enter Then
            ' Val reads only a leading number, so empty or non-numeric text counts as zero and is
            ' shown as "0.00".
            If Val(txtNumber.TextBox1.Text) = 0 Then txtNumber.TextBox1.Text = "0.00"

            ' A negative quantity is kept in only two cases: a sales voucher (Vchtype 9) when
            ' AllowSaleRetInSalesVch is set, or a purchase voucher (Vchtype 2) when
            ' AllowPurcRetInPurVch is set. Every other column and voucher type is forced positive.
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_MainQty Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_AltQty Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_SubQty Then
                If Vchtype = 9 Then
                    'Sales Voucher
                    If GlobalConstant.ConfInventoryVij.AllowSaleRetInSalesVch = False Then
                        If Val(txtNumber.TextBox1.Text) < 0 Then
                            ' Multiplying the text by -1 relies on VB's implicit string-to-number
                            ' conversion, so "-3" becomes 3 and is written back as text.
                            txtNumber.TextBox1.Text = txtNumber.TextBox1.Text * -1
                        End If
                    End If
                ElseIf Vchtype = 2 Then
                    'Purchase Voucher
                    If GlobalConstant.ConfInventoryVij.AllowPurcRetInPurVch = False Then
                        If Val(txtNumber.TextBox1.Text) < 0 Then
                            txtNumber.TextBox1.Text = txtNumber.TextBox1.Text * -1
                        End If
                    End If
                Else
                    If Val(txtNumber.TextBox1.Text) < 0 Then txtNumber.TextBox1.Text = txtNumber.TextBox1.Text * -1
                End If
            Else
                If Val(txtNumber.TextBox1.Text) < 0 Then txtNumber.TextBox1.Text = txtNumber.TextBox1.Text * -1
            End If

            ' Each quantity column is rounded with its own decimal setting: main, alternate or sub
            ' unit.
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_MainQty Then
                KpGridW1.Grid.CurrentCell.Value = GlobalConstant.KPQuantityFormat(txtNumber.TextBox1.Text, GlobalConstant.ConfInventoryVij.QtyDecimal)
            End If
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_AltQty Then
                KpGridW1.Grid.CurrentCell.Value = GlobalConstant.KPQuantityFormat(txtNumber.TextBox1.Text, GlobalConstant.ConfInventoryVij.AltQtyDecimal)
            End If
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_SubQty Then
                KpGridW1.Grid.CurrentCell.Value = GlobalConstant.KPQuantityFormat(txtNumber.TextBox1.Text, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
            End If
            ' The MRP is stored to two decimals. When sale-price calculation is enabled with
            ' PurchasePriceBasis 0 and CalcuationType 2, each visible sale price is derived
            ' downward from the MRP.
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_MRP Then
                KpGridW1.Grid.CurrentCell.Value = GlobalConstant.KPCurrencyFormat(txtNumber.TextBox1.Text, 2)
                If GlobalConstant.ConfInventoryVij.CalSaleFromPurcPrice = True And EnableSPCalConfig = True And PurchasePriceBasis = 0 Then
                    If CalcuationType = 2 Then
                        ' ProfitBasis 0 treats Values, Values1 and Values2 as percentages. For
                        ' example, MRP 200 with Values 10 gives sale price 1 of 200 - 20 = 180.
                        ' ProfitBasis 1 subtracts them as flat amounts, so the same inputs give
                        ' 190.
                        If ProfitBasis = 0 Then
                            If KpGridW1.Grid.Columns(GrdTag_SalePrice1).Visible = True Then KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SalePrice1).Value = GlobalConstant.KPCurrencyFormat(CDbl(txtNumber.TextBox1.Text) - (CDbl(txtNumber.TextBox1.Text) * Values / 100), 2)
                            If KpGridW1.Grid.Columns(GrdTag_SalePrice2).Visible = True Then KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SalePrice2).Value = GlobalConstant.KPCurrencyFormat(CDbl(txtNumber.TextBox1.Text) - (CDbl(txtNumber.TextBox1.Text) * Values1 / 100), 2)
                            If KpGridW1.Grid.Columns(GrdTag_SalePrice3).Visible = True Then KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SalePrice3).Value = GlobalConstant.KPCurrencyFormat(CDbl(txtNumber.TextBox1.Text) - (CDbl(txtNumber.TextBox1.Text) * Values2 / 100), 2)
                        ElseIf ProfitBasis = 1 Then
                            If KpGridW1.Grid.Columns(GrdTag_SalePrice1).Visible = True Then KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SalePrice1).Value = GlobalConstant.KPCurrencyFormat(CDbl(txtNumber.TextBox1.Text) - Values, 2)
                            If KpGridW1.Grid.Columns(GrdTag_SalePrice2).Visible = True Then KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SalePrice2).Value = GlobalConstant.KPCurrencyFormat(CDbl(txtNumber.TextBox1.Text) - Values1, 2)
                            If KpGridW1.Grid.Columns(GrdTag_SalePrice3).Visible = True Then KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SalePrice3).Value = GlobalConstant.KPCurrencyFormat(CDbl(txtNumber.TextBox1.Text) - Values2, 2)
                        End If
                    End If
                End If
            End If
            ' Sale price, discount and markup cells are only formatted to two decimals and do not
            ' trigger any derived price.
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_SalePrice1 Then
                KpGridW1.Grid.CurrentCell.Value = GlobalConstant.KPCurrencyFormat(txtNumber.TextBox1.Text, 2)
            End If
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_SalePrice2 Then
                KpGridW1.Grid.CurrentCell.Value = GlobalConstant.KPCurrencyFormat(txtNumber.TextBox1.Text, 2)
            End If
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_SalePrice3 Then
                KpGridW1.Grid.CurrentCell.Value = GlobalConstant.KPCurrencyFormat(txtNumber.TextBox1.Text, 2)
            End If
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Discount Then
                KpGridW1.Grid.CurrentCell.Value = GlobalConstant.KPCurrencyFormat(txtNumber.TextBox1.Text, 2)
            End If
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Markup Then
                KpGridW1.Grid.CurrentCell.Value = GlobalConstant.KPCurrencyFormat(txtNumber.TextBox1.Text, 2)
            End If
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_ListPrice Then
                KpGridW1.Grid.CurrentCell.Value = GlobalConstant.KPCurrencyFormat(txtNumber.TextBox1.Text, 2)
                ' List price drives the sale prices only when PurchasePriceBasis is 1. Here the
                ' markup is added rather than subtracted. For example, 150 with Values1 of 20
                ' percent gives sale price 2 of 180, and with ProfitBasis 1 it gives 170.
                If GlobalConstant.ConfInventoryVij.CalSaleFromPurcPrice = True And EnableSPCalConfig = True And PurchasePriceBasis = 1 Then
                    If CalcuationType = 2 Then
                        If ProfitBasis = 0 Then
                            If KpGridW1.Grid.Columns(GrdTag_SalePrice1).Visible = True Then KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SalePrice1).Value = GlobalConstant.KPCurrencyFormat(CDbl(txtNumber.TextBox1.Text) + (CDbl(txtNumber.TextBox1.Text) * Values / 100), 2)
                            If KpGridW1.Grid.Columns(GrdTag_SalePrice2).Visible = True Then KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SalePrice2).Value = GlobalConstant.KPCurrencyFormat(CDbl(txtNumber.TextBox1.Text) + (CDbl(txtNumber.TextBox1.Text) * Values1 / 100), 2)
                            If KpGridW1.Grid.Columns(GrdTag_SalePrice3).Visible = True Then KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SalePrice3).Value = GlobalConstant.KPCurrencyFormat(CDbl(txtNumber.TextBox1.Text) + (CDbl(txtNumber.TextBox1.Text) * Values2 / 100), 2)
                        ElseIf ProfitBasis = 1 Then
                            If KpGridW1.Grid.Columns(GrdTag_SalePrice1).Visible = True Then KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SalePrice1).Value = GlobalConstant.KPCurrencyFormat(CDbl(txtNumber.TextBox1.Text) + Values, 2)
                            If KpGridW1.Grid.Columns(GrdTag_SalePrice2).Visible = True Then KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SalePrice2).Value = GlobalConstant.KPCurrencyFormat(CDbl(txtNumber.TextBox1.Text) + Values1, 2)
                            If KpGridW1.Grid.Columns(GrdTag_SalePrice3).Visible = True Then KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SalePrice3).Value = GlobalConstant.KPCurrencyFormat(CDbl(txtNumber.TextBox1.Text) + Values2, 2)
                        End If
                    End If
                End If
            End If

            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_GrdPrice Then
                KpGridW1.Grid.CurrentCell.Value = GlobalConstant.KPCurrencyFormat(txtNumber.TextBox1.Text, 2)
                ' Grid price uses the same upward markup as list price, but only when
                ' PurchasePriceBasis is 2. So at most one of MRP, list price or grid price feeds
                ' the sale prices.
                If GlobalConstant.ConfInventoryVij.CalSaleFromPurcPrice = True And EnableSPCalConfig = True And PurchasePriceBasis = 2 Then
                    If CalcuationType = 2 Then
                        If ProfitBasis = 0 Then
                            If KpGridW1.Grid.Columns(GrdTag_SalePrice1).Visible = True Then KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SalePrice1).Value = GlobalConstant.KPCurrencyFormat(CDbl(txtNumber.TextBox1.Text) + (CDbl(txtNumber.TextBox1.Text) * Values / 100), 2)
                            If KpGridW1.Grid.Columns(GrdTag_SalePrice2).Visible = True Then KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SalePrice2).Value = GlobalConstant.KPCurrencyFormat(CDbl(txtNumber.TextBox1.Text) + (CDbl(txtNumber.TextBox1.Text) * Values1 / 100), 2)
                            If KpGridW1.Grid.Columns(GrdTag_SalePrice3).Visible = True Then KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SalePrice3).Value = GlobalConstant.KPCurrencyFormat(CDbl(txtNumber.TextBox1.Text) + (CDbl(txtNumber.TextBox1.Text) * Values2 / 100), 2)
                        ElseIf ProfitBasis = 1 Then
                            If KpGridW1.Grid.Columns(GrdTag_SalePrice1).Visible = True Then KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SalePrice1).Value = GlobalConstant.KPCurrencyFormat(CDbl(txtNumber.TextBox1.Text) + Values, 2)
                            If KpGridW1.Grid.Columns(GrdTag_SalePrice2).Visible = True Then KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SalePrice2).Value = GlobalConstant.KPCurrencyFormat(CDbl(txtNumber.TextBox1.Text) + Values1, 2)
                            If KpGridW1.Grid.Columns(GrdTag_SalePrice3).Visible = True Then KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SalePrice3).Value = GlobalConstant.KPCurrencyFormat(CDbl(txtNumber.TextBox1.Text) + Values2, 2)
                        End If
                    End If
                End If
            End If


            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_GrdAmount Then
                KpGridW1.Grid.CurrentCell.Value = GlobalConstant.KPCurrencyFormat(txtNumber.TextBox1.Text, 2)
            End If


            Dim msitem As NewMasterService.udtMasterItem = Nothing
            ' The item master for ItemCode is reloaded on every Enter. As a result, the alternate
            ' and sub conversion factors are overwritten each time, even when the edited cell was
            ' not a quantity.
            msitem = GlobalConstant.C_NMS.LoadItemMaster(ItemCode, "", False, 0, 9, DateTime.MinValue, 0)
            tmpConFAU = msitem.AltConFact
            tmpConFSU = msitem.SubConFact
            ' The unit-ratio labels are built only while still Nothing, so the first load fixes
            ' them. subConType 0 to 3 selects the order; for example, a sub unit "Pcs" and
            ' alternate unit "Box" with type 0 give "Pcs/Box". A type outside 0 to 3 leaves the
            ' label Nothing.
            If tmpSubContype = Nothing Then
                If msitem.subConType = 0 Then tmpSubContype = msitem.SubUnitName & "/" & msitem.AltUnitName
                If msitem.subConType = 1 Then tmpSubContype = msitem.AltUnitName & "/" & msitem.SubUnitName
                If msitem.subConType = 2 Then tmpSubContype = msitem.SubUnitName & "/" & msitem.MainUnitName
                If msitem.subConType = 3 Then tmpSubContype = msitem.MainUnitName & "/" & msitem.SubUnitName
            End If
            If tmpAltContype = Nothing Then
                If msitem.AltConType = 0 Then tmpAltContype = msitem.AltUnitName & "/" & msitem.MainUnitName
                If msitem.AltConType = 1 Then tmpAltContype = msitem.MainUnitName & "/" & msitem.AltUnitName
            End If

            ' GridCellEditCalculate runs after the cell value and the conversion factors are
            ' updated, so it works from the newly entered figure.
            GridCellEditCalculate(KpGridW1.Grid.CurrentCell.ColumnIndex)
            ' Marking the key handled and suppressed keeps the grid from also processing Enter as
            ' its own row move.
            e.Handled = True
            e.SuppressKeyPress = True
            CompInfo.EnterKey_NotValid = True
            txtNumber.Visible = False
            ' RecalculateGrid runs after the editor is hidden, so totals reflect the committed
            ' cell value.
            Call RecalculateGrid()
            ' And binds tighter than Or, so this reads as (current column differs from colIndex1
            ' and is not 75) or colIndex1 exceeds 75. When it is true, focus moves sideways to
            ' cell c1 in the same row. Otherwise it wraps to the next row.
            If KpGridW1.Grid.CurrentCell.ColumnIndex <> colIndex1 And KpGridW1.Grid.CurrentCell.ColumnIndex <> 75 Or colIndex1 > 75 Then
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(c1)
                KpGridW1.Focus()
            Else
                ' On wrapping, the next row starts at the manual BCN column if it is visible,
                ' otherwise at the first parameter column.
                If KpGridW1.Grid.Columns(GrdTag_BCN_Manual).Visible = True Then
                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(GrdTag_BCN_Manual)
                    KpGridW1.Focus()
                    ' If the cell landed on in the new row is empty and lblMainQty already equals
                    ' MainQty, focus jumps to the save button and entry ends.
                    If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(KpGridW1.Grid.CurrentCell.ColumnIndex).Value = Nothing And CDbl(lblMainQty.Text) = MainQty Then
                        cmdSave.Focus() : Exit Sub
                    End If
                Else
                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(GrdTag_Param1)
                    KpGridW1.Focus()
                    ' Applies the same end-of-entry check as the BCN branch, on the parameter
                    ' column instead.
                    If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(KpGridW1.Grid.CurrentCell.ColumnIndex).Value = Nothing And CDbl(lblMainQty.Text) = MainQty Then
                        cmdSave.Focus() : Exit Sub
                    End If
                End If
            End If
        End If
    End Sub
End Class
