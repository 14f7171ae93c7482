' Handles keys pressed in the numeric overlay box that edits cells of the consumed-items grid.
' Escape leaves at once, any other key except Enter only recalculates the notional totals, and
' Enter commits the typed number into the current cell. After the commit, the dependent cells of
' the same row are rederived through the *_Consumed helpers, which read what this handler has just
' written, so the cell must be written before they run: per-unit list prices, tax rates from the
' item's tax category, tax amounts, sub and alternate quantities, discounts and markups. Quantity
' and price entries then pass Yes/No or OK prompts that report back through the shared YesNoClick
' value, and a refusal reopens the overlay on the same cell and returns before the final row save.
' Otherwise UpdateRowSetting_Consumed stores the row and the current cell moves on;
' vchData.GridInfoConsumed is indexed by the same row number as the grid.
Imports System.Data.SqlClient
Imports GALRAZO.MasterService
Imports GALRAZO.NewMasterService

Partial Public Class frmInventryVch
    Inherits Form


    '------------------------ Consumed Related Form Event -------------------------------------

    Private Sub txtNumberConsumed_Text_KeyDown(sender As Object, e As KeyEventArgs) Handles txtNumberConsumed.Text_KeyDown
        ' Any runtime error jumps to err_trap, which only ends the handler, so cells already
        ' written before the error keep their new values and no prompt or cell move follows. CDbl
        ' on non-numeric text and an out-of-range row index both end the handler this way.
        On Error GoTo err_trap
        ' Escape returns before CalculateNotional_Consumed at the end, so it is the only key that
        ' leaves the notional totals untouched.
        If e.KeyCode = Keys.Escape Then Exit Sub
        ' Only Enter commits the overlay's number; for every other key control drops straight to
        ' CalculateNotional_Consumed below.
        If e.KeyCode = Keys.Enter Then

            ' Applies to the listed voucher types when the current column is Qty, the row's
            ' serial-number cell is visible and the typed quantity is anything but 1. Entering 3
            ' for such a row shows the mismatch message; entering 1 passes. The repeated Enter
            ' test is already true here.
            If e.KeyCode = Keys.Enter And (InventryVchtype = 9 Or InventryVchtype = 11 Or InventryVchtype = 12 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 26 Or InventryVchtype = 10) _
            And 1 <> Val(txtNumberConsumed.TextBox1.Text) And KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentCell.RowIndex).Cells(GrdTag_ItemSrno).Visible = True And KpGridConsumed.Grid.CurrentCell.ColumnIndex = GrdTag_Qty Then
                ' YesNoClick is reset before the dialog so that a dialog closed without setting it
                ' reads as 0, which the test below treats as a refusal.
                YesNoClick = 0
                frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                frmMsgOk.lblTitle.Text = "Invalid Data !"
                frmMsgOk.lblMsg.Text = "Item : " & KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentCell.RowIndex).Cells(GrdTag_ItmName).Value & " Quantity is not Matched with Serial Number Quantity."
                frmMsgOk.ShowDialog(Me)
                frmMsgOk.Dispose()
                ' Escape (key code 27) or an unchanged 0 abandons the entry: focus goes back to
                ' the grid and nothing typed reaches the cell. Any other reply lets the commit
                ' continue.
                If YesNoClick = Fix(vbKeyEscape) Or YesNoClick = 0 Then
                    KpGridConsumed.Focus()
                    Exit Sub
                End If
            End If
            ' Marking the key handled and suppressing the key press keeps Enter from being
            ' processed again by the text box or the grid after this handler has moved the current
            ' cell.
            e.SuppressKeyPress = True
            e.Handled = True
            ' EnterKey_NotValid is a form-level flag shared with other handlers. It stays True
            ' through this handler and drops to False only while the discount dialog further down
            ' is open.
            EnterKey_NotValid = True
            Dim EnterColumnindex As Integer
            Dim i As Integer
            EnterColumnindex = KpGridConsumed.Grid.CurrentCell.ColumnIndex
            ' Finds the first visible column to the right of the current one, in this row, whose
            ' grdTypes entry is 1. When nothing is found, EnterColumnindex stays on the current column.
            For i = KpGridConsumed.Grid.CurrentCell.ColumnIndex + 1 To KpGridConsumed.Grid.ColumnCount - 1
                If KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(i).Visible = True And grdTypes(i) = 1 Then
                    EnterColumnindex = i
                    Exit For
                End If
            Next

            ' An empty or non-numeric entry is replaced by "0.00" so that the CDbl calls below see
            ' a number. Val reads leading digits only, so text such as "12x" gives 12, passes this
            ' line, and then makes CDbl raise, which ends the handler through err_trap.
            If Val(txtNumberConsumed.TextBox1.Text) = 0 Then txtNumberConsumed.TextBox1.Text = "0.00"
            ' Qty and MainQty do not write the cell here. Update_TagQty_Consumed receives the row,
            ' the column and whether the typed number equals the cell's current value, and the
            ' later Qty checks read the cell after that call.
            If KpGridConsumed.Grid.CurrentCell.ColumnIndex = GrdTag_Qty Or KpGridConsumed.Grid.CurrentCell.ColumnIndex = GrdTag_MainQty Then
                ' The third argument is True when the number typed equals the value already in the
                ' cell. Qty is also left out of the GridCellEditCalculate_Consumed call below.
                Update_TagQty_Consumed(KpGridConsumed.Grid.CurrentRow.Index, KpGridConsumed.Grid.CurrentCell.ColumnIndex, CDbl(KpGridConsumed.Grid.CurrentCell.Value) = CDbl(txtNumberConsumed.TextBox1.Text))
            ElseIf KpGridConsumed.Grid.CurrentCell.ColumnIndex = GrdTag_AltQty Then
                ' Alternate and sub quantities keep their own configured decimal places, as
                ' opposed to the fixed two decimals used for the columns that reach the final
                ' Else.
                KpGridConsumed.Grid.CurrentCell.Value = KPQuantityFormat(txtNumberConsumed.TextBox1.Text, GlobalConstant.ConfInventoryVij.AltQtyDecimal)
            ElseIf KpGridConsumed.Grid.CurrentCell.ColumnIndex = GrdTag_SubQty Then
                KpGridConsumed.Grid.CurrentCell.Value = KPQuantityFormat(txtNumberConsumed.TextBox1.Text, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
            ElseIf KpGridConsumed.Grid.CurrentCell.ColumnIndex = GrdTag_NetPriceAllUnit Then
                ' The net price is formatted to the configured item-price decimals. The three
                ' lines after it then seed a missing list price for whichever unit the row's price
                ' is quoted in.
                KpGridConsumed.Grid.CurrentCell.Value = KPCurrencyFormat(CDbl(txtNumberConsumed.TextBox1.Text), GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                ' A list price is seeded from the net price only when the per-unit selection names
                ' that unit and its list price is blank or zero, so existing list prices are kept.
                ' For example, with PerUnitSelection equal to the alternate unit and a blank
                ' ListPriceAU, a net price of 12.50 becomes ListPriceAU 12.50 and the main and sub
                ' list prices are left alone.
                If KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_PerUnitSelection).Value = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value And Val(CStr(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceMU).Value)) = 0 Then KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceMU).Value = KPCurrencyFormat(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceAllUnit).Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                If KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_PerUnitSelection).Value = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value And Val(CStr(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceAU).Value)) = 0 Then KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceAU).Value = KPCurrencyFormat(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceAllUnit).Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                If KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_PerUnitSelection).Value = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value And Val(CStr(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceSU).Value)) = 0 Then KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceSU).Value = KPCurrencyFormat(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceAllUnit).Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
            Else
                ' Every column not matched above, which includes the discount, markup and amount
                ' columns, is written as a currency value with two decimals.
                KpGridConsumed.Grid.CurrentCell.Value = KPCurrencyFormat(CDbl(txtNumberConsumed.TextBox1.Text), 2)
            End If
            ' A price typed in List Price All Unit is the row's net price too (as in the item grid), so the amount follows.
            If KpGridConsumed.Grid.CurrentCell.ColumnIndex = GrdTag_ListPriceAllUnit Then KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceAllUnit).Value = KpGridConsumed.Grid.CurrentCell.Value : GridCellEditCalculate_Consumed(GrdTag_NetPriceAllUnit, 0, False)
            ' The rate-per-unit column has its own follow-up routine, which receives the current
            ' row and that column.
            If KpGridConsumed.Grid.CurrentCell.ColumnIndex = GrdTag_RatePerUnit Then
                EnterKeyGrdTag_RatePerUnit_Consumed(KpGridConsumed.Grid.CurrentRow.Index, GrdTag_RatePerUnit)
            End If
            ' The free quantity is copied into the free cell of whichever unit matches FreeUnit,
            ' testing main, then alternate, then sub. For example, FreeQty 2 with FreeUnit equal
            ' to AltUnit sets FreeAU to 2. If FreeUnit matches none of the three units, no free
            ' cell changes. The Qty stock test below adds these per-unit free cells to the typed
            ' quantity.
            If KpGridConsumed.Grid.CurrentCell.ColumnIndex = GrdTag_FreeQty Then
                If KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_FreeUnit).Value Then
                    KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_FreeMU).Value = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_FreeQty).Value
                ElseIf KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_FreeUnit).Value Then
                    KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_FreeAU).Value = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_FreeQty).Value
                ElseIf KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_FreeUnit).Value Then
                    KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_FreeSU).Value = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_FreeQty).Value
                End If
            End If
            ' A new net price can move the row into a different tax band. The item is looked up
            ' for row tmpR1, a form-level index, and the IGST, CGST and SGST rates chosen below
            ' are written into that row.
            If KpGridConsumed.Grid.CurrentCell.ColumnIndex = GrdTag_NetPriceAllUnit Then
                Dim udt As New udtMasterItem
                udt = NewMasterService.LoadItemInfo_Vch(vchData.GridInfoConsumed(tmpR1).ItemCode, KpGridConsumed.Grid.Rows(tmpR1).Cells(GrdTag_ItmName).Value, True, 0, 9, Date.MinValue, 0, False, 0, False, False, 201, "", "", "", 1)
609:
                ' The tax category is loaded as of the voucher date, so the same category can
                ' yield different rates on vouchers with different dates.
                Dim udtTaxCat As MasterStuctures.udtMasterTaxCategory = LoadTaxCategory(udt.TaxCategory, vchData.VchDate)
                ' The four banded branches apply only when the tax type is non-zero and the
                ' category allows a tax change. Condition 20 with BasisAmt at or below the price
                ' picks the Basis rates. For example, BasisAmt 1000 and a price of 1200 pick Basis
                ' rates. A price exactly equal to BasisAmt also lands in this first branch.
                If STypes.TaxType <> 0 And udtTaxCat.BasisCondition = 20 And udtTaxCat.BasisAmt <= CDbl(KpGridConsumed.Grid.CurrentCell.Value) And udtTaxCat.TaxChange = True Then
                    ' The original-rate cells and the working rate cells receive the same three
                    ' values in every branch.
                    KpGridConsumed.Grid.Rows(tmpR1).Cells(GrdTag_OrginalTaxCategory_IGST).Value = udtTaxCat.BasisIGST
                    KpGridConsumed.Grid.Rows(tmpR1).Cells(GrdTag_OrginalTaxCategory_CGST).Value = udtTaxCat.BasisCGST
                    KpGridConsumed.Grid.Rows(tmpR1).Cells(GrdTag_OrginalTaxCategory_SGST).Value = udtTaxCat.BasisSGST

                    KpGridConsumed.Grid.Rows(tmpR1).Cells(GrdTag_IGSTPer).Value = udtTaxCat.BasisIGST
                    KpGridConsumed.Grid.Rows(tmpR1).Cells(GrdTag_CGSTPer).Value = udtTaxCat.BasisCGST
                    KpGridConsumed.Grid.Rows(tmpR1).Cells(GrdTag_SGSTPer).Value = udtTaxCat.BasisSGST

                ElseIf STypes.TaxType <> 0 And udtTaxCat.BasisCondition = 19 And udtTaxCat.BasisAmt <= CDbl(KpGridConsumed.Grid.CurrentCell.Value) And udtTaxCat.TaxChange = True Then
                    KpGridConsumed.Grid.Rows(tmpR1).Cells(GrdTag_OrginalTaxCategory_IGST).Value = udtTaxCat.TaxIGST
                    KpGridConsumed.Grid.Rows(tmpR1).Cells(GrdTag_OrginalTaxCategory_CGST).Value = udtTaxCat.TaxCGST
                    KpGridConsumed.Grid.Rows(tmpR1).Cells(GrdTag_OrginalTaxCategory_SGST).Value = udtTaxCat.TaxSGST

                    KpGridConsumed.Grid.Rows(tmpR1).Cells(GrdTag_IGSTPer).Value = udtTaxCat.TaxIGST
                    KpGridConsumed.Grid.Rows(tmpR1).Cells(GrdTag_CGSTPer).Value = udtTaxCat.TaxCGST
                    KpGridConsumed.Grid.Rows(tmpR1).Cells(GrdTag_SGSTPer).Value = udtTaxCat.TaxSGST


                ElseIf STypes.TaxType <> 0 And udtTaxCat.BasisCondition = 20 And udtTaxCat.BasisAmt >= CDbl(KpGridConsumed.Grid.CurrentCell.Value) And udtTaxCat.TaxChange = True Then
                    KpGridConsumed.Grid.Rows(tmpR1).Cells(GrdTag_OrginalTaxCategory_IGST).Value = udtTaxCat.TaxIGST
                    KpGridConsumed.Grid.Rows(tmpR1).Cells(GrdTag_OrginalTaxCategory_CGST).Value = udtTaxCat.TaxCGST
                    KpGridConsumed.Grid.Rows(tmpR1).Cells(GrdTag_OrginalTaxCategory_SGST).Value = udtTaxCat.TaxSGST

                    KpGridConsumed.Grid.Rows(tmpR1).Cells(GrdTag_IGSTPer).Value = udtTaxCat.TaxIGST
                    KpGridConsumed.Grid.Rows(tmpR1).Cells(GrdTag_CGSTPer).Value = udtTaxCat.TaxCGST
                    KpGridConsumed.Grid.Rows(tmpR1).Cells(GrdTag_SGSTPer).Value = udtTaxCat.TaxSGST

                ElseIf STypes.TaxType <> 0 And udtTaxCat.BasisCondition = 19 And udtTaxCat.BasisAmt >= CDbl(KpGridConsumed.Grid.CurrentCell.Value) And udtTaxCat.TaxChange = True Then
                    KpGridConsumed.Grid.Rows(tmpR1).Cells(GrdTag_OrginalTaxCategory_IGST).Value = udtTaxCat.BasisIGST
                    KpGridConsumed.Grid.Rows(tmpR1).Cells(GrdTag_OrginalTaxCategory_CGST).Value = udtTaxCat.BasisCGST
                    KpGridConsumed.Grid.Rows(tmpR1).Cells(GrdTag_OrginalTaxCategory_SGST).Value = udtTaxCat.BasisSGST

                    KpGridConsumed.Grid.Rows(tmpR1).Cells(GrdTag_IGSTPer).Value = udtTaxCat.BasisIGST
                    KpGridConsumed.Grid.Rows(tmpR1).Cells(GrdTag_CGSTPer).Value = udtTaxCat.BasisCGST
                    KpGridConsumed.Grid.Rows(tmpR1).Cells(GrdTag_SGSTPer).Value = udtTaxCat.BasisSGST


                ElseIf STypes.TaxType <> 0 And udtTaxCat.TaxChange = True Then
                    KpGridConsumed.Grid.Rows(tmpR1).Cells(GrdTag_OrginalTaxCategory_IGST).Value = udtTaxCat.BasisIGST_ForVch
                    KpGridConsumed.Grid.Rows(tmpR1).Cells(GrdTag_OrginalTaxCategory_CGST).Value = udtTaxCat.BasisCGST_ForVch
                    KpGridConsumed.Grid.Rows(tmpR1).Cells(GrdTag_OrginalTaxCategory_SGST).Value = udtTaxCat.BasisSGST_ForVch

                    KpGridConsumed.Grid.Rows(tmpR1).Cells(GrdTag_IGSTPer).Value = udtTaxCat.BasisIGST_ForVch
                    KpGridConsumed.Grid.Rows(tmpR1).Cells(GrdTag_CGSTPer).Value = udtTaxCat.BasisCGST_ForVch
                    KpGridConsumed.Grid.Rows(tmpR1).Cells(GrdTag_SGSTPer).Value = udtTaxCat.BasisSGST_ForVch

                Else
                    KpGridConsumed.Grid.Rows(tmpR1).Cells(GrdTag_OrginalTaxCategory_IGST).Value = udtTaxCat.BasisIGST_ForVch
                    KpGridConsumed.Grid.Rows(tmpR1).Cells(GrdTag_OrginalTaxCategory_CGST).Value = udtTaxCat.BasisCGST_ForVch
                    KpGridConsumed.Grid.Rows(tmpR1).Cells(GrdTag_OrginalTaxCategory_SGST).Value = udtTaxCat.BasisSGST_ForVch

                    KpGridConsumed.Grid.Rows(tmpR1).Cells(GrdTag_IGSTPer).Value = udtTaxCat.BasisIGST_ForVch
                    KpGridConsumed.Grid.Rows(tmpR1).Cells(GrdTag_CGSTPer).Value = udtTaxCat.BasisCGST_ForVch
                    KpGridConsumed.Grid.Rows(tmpR1).Cells(GrdTag_SGSTPer).Value = udtTaxCat.BasisSGST_ForVch

                End If

                ' The quantities are recalculated for the current row before the list prices below
                ' are compared and copied, so the copies see the updated row.
                GrdAutuCalculateQty_Consumed(KpGridConsumed.Grid.CurrentRow.Index)
                ' These three lines key on the row's Unit rather than on PerUnitSelection as
                ' above, and likewise fill only a blank or zero list price for that unit.
                If KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Unit).Value = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value And Val(CStr(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceMU).Value)) = 0 Then KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceMU).Value = KPCurrencyFormat(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceAllUnit).Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                If KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Unit).Value = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value And Val(CStr(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceAU).Value)) = 0 Then KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceAU).Value = KPCurrencyFormat(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceAllUnit).Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                If KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Unit).Value = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value And Val(CStr(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceSU).Value)) = 0 Then KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceSU).Value = KPCurrencyFormat(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceAllUnit).Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)

                ' When all five discounts are zero, the list price of the row's unit is
                ' overwritten with the net price even if it already held a value. For example,
                ' ListPriceMU 15.00, every discount 0 and net price 14.00 gives ListPriceMU 14.00.
                ' The main-unit copy is currency-formatted, while the alternate and sub copies on
                ' the next two lines take the raw cell value.
                If KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Unit).Value = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value And Val(CStr(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Discount1).Value)) = 0 And Val(CStr(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Discount2).Value)) = 0 And Val(CStr(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Discount3).Value)) = 0 And Val(CStr(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Discount4).Value)) = 0 And Val(CStr(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Discount5).Value)) = 0 Then KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceMU).Value = KPCurrencyFormat(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceAllUnit).Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                If KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Unit).Value = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value And Val(CStr(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Discount1).Value)) = 0 And Val(CStr(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Discount2).Value)) = 0 And Val(CStr(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Discount3).Value)) = 0 And Val(CStr(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Discount4).Value)) = 0 And Val(CStr(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Discount5).Value)) = 0 Then KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceAU).Value = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceAllUnit).Value
                If KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Unit).Value = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value And Val(CStr(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Discount1).Value)) = 0 And Val(CStr(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Discount2).Value)) = 0 And Val(CStr(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Discount3).Value)) = 0 And Val(CStr(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Discount4).Value)) = 0 And Val(CStr(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Discount5).Value)) = 0 Then KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceSU).Value = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceAllUnit).Value

            End If
            ' The discount dialog opens only on Enter in the main list-price column, with item
            ' discounts enabled for the voucher series and all five discount cells of the row
            ' hidden.
            If KpGridConsumed.Grid.CurrentCell.ColumnIndex = GrdTag_ListPriceMU And e.KeyCode = Keys.Enter And VchSer.ItmDiscount = True And KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Discount1).Visible = False And KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Discount2).Visible = False And KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Discount3).Visible = False And KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Discount4).Visible = False And KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Discount5).Visible = False Then
                ' The flag is lowered only while the dialog is open and raised again right after
                ' it closes.
                EnterKey_NotValid = False
                FrmItemPriceDiscount.tmpItemDiscount = True
                ' The dialog receives the row's quantities, units, list price, the five discount
                ' percentages and the discount structure name through its public fields.
                FrmItemPriceDiscount.tmpQty = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Qty).Value
                FrmItemPriceDiscount.tmpMainQty = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value
                FrmItemPriceDiscount.tmpAltQty = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value
                FrmItemPriceDiscount.tmpSubQty = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value
                ' Both conversion factors are assigned twice, and the second pair replaces the
                ' first, so the dialog receives alternate and sub quantity per main quantity. For
                ' example, MainQty 2 and AltQty 24 give tmpAltConFact 12.
                FrmItemPriceDiscount.tmpAltConFact = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value / KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Qty).Value
                FrmItemPriceDiscount.tmpSubConFact = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value / KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Qty).Value
                FrmItemPriceDiscount.tmpAltConFact = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value / KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value
                FrmItemPriceDiscount.tmpSubConFact = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value / KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value
                FrmItemPriceDiscount.tmpUnit = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Unit).Value
                FrmItemPriceDiscount.tmpMainUnit = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value
                FrmItemPriceDiscount.tmpAltUnit = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value
                FrmItemPriceDiscount.tmpSubUnit = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value
                FrmItemPriceDiscount.tmpListPrice = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceMU).Value
                FrmItemPriceDiscount.tmpDisPer1 = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Discount1).Value
                FrmItemPriceDiscount.tmpDisPer2 = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Discount2).Value
                FrmItemPriceDiscount.tmpDisPer3 = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Discount3).Value
                FrmItemPriceDiscount.tmpDisPer4 = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Discount4).Value
                FrmItemPriceDiscount.tmpDisPer5 = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Discount5).Value
                FrmItemPriceDiscount.tmpStructureName = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_DisStructure).Value
                ' The dialog's top is placed 50 pixels below the current cell's top, measured in
                ' form coordinates by adding the grid's own Top.
                FrmItemPriceDiscount.TopGridPosition = 50 + KpGridConsumed.Grid.GetCellDisplayRectangle(KpGridConsumed.Grid.CurrentCell.ColumnIndex, KpGridConsumed.Grid.CurrentCell.RowIndex, False).Top + KpGridConsumed.Top

                ' ShowDialog blocks until the dialog closes, so the structure name read on the
                ' next line is the one chosen in the dialog.
                FrmItemPriceDiscount.ShowDialog(Me)
                KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_DisStructure).Value = FrmItemPriceDiscount.tmpStructureName

                ' SrNo is the zero-based grid row index + 1000, the key the consumed rows are
                ' kept under in tran2 for this FormID. Single quotes are doubled so that a name
                ' containing an apostrophe stays inside the SQL literal.
                tmpQry_vchdata = "UPDATE tran2 SET ItemDisStrature = '" & Replace(CStr(FrmItemPriceDiscount.tmpStructureName), "'", "''") & "'    where SrNo = " & KpGridConsumed.Grid.CurrentRow.Index + 1000 & "  and FormID = '" & Replace(FormID, "'", "''") & "'"
                ' The returned value is kept in the form-level rss_vchData.
                rss_vchData = C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)
                ' The discount accounts for this row are set from the structure just chosen,
                ' before the dialog object is disposed.
                SettingDiscountAccounts(FrmItemPriceDiscount.tmpStructureName, KpGridConsumed.Grid.CurrentRow.Index)
                FrmItemPriceDiscount.Dispose()
                EnterKey_NotValid = True
                KpGridConsumed.Focus()

                ' The list prices and discount percentages are refilled from the shared Vch_tmp*
                ' values after the dialog has closed. List prices use item-price decimals and
                ' percentages use discount decimals.
                KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceMU).Value = KPCurrencyFormat(Vch_tmpListPrice, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceAllUnit).Value = KPCurrencyFormat(Vch_tmpListPrice, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Discount1).Value = KPQuantityFormat(Vch_tmpDisPer1, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
                KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Discount2).Value = KPQuantityFormat(Vch_tmpDisPer2, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
                KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Discount3).Value = KPQuantityFormat(Vch_tmpDisPer3, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
                KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Discount4).Value = KPQuantityFormat(Vch_tmpDisPer4, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
                KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Discount5).Value = KPQuantityFormat(Vch_tmpDisPer5, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)

                ' The discount amounts are copied as they are, without formatting.
                KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_DisAmt1).Value = Vch_tmpDisAmt1
                KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_DisAmt2).Value = Vch_tmpDisAmt2
                KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_DisAmt3).Value = Vch_tmpDisAmt3
                KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_DisAmt4).Value = Vch_tmpDisAmt4
                KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_DisAmt5).Value = Vch_tmpDisAmt5

                ' The discounted price flows into the row only when tmpMainListPrice is set.
                ' Otherwise the after-discount, net price and amount cells keep their previous
                ' values.
                If tmpMainListPrice = True Then
                    KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_AfterDiscount).Value = KPCurrencyFormat(Vch_tmpDisEffectPrice, 2)
                    KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(Vch_tmpDisEffectPrice, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                    KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value = KPCurrencyFormat(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Qty).Value * Vch_tmpDisEffectPrice, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
                    ' NetAmt is written twice, and this MainQty-based line is the one that stands.
                    ' For example, MainQty 5 at an effective price of 18.40 gives 92.00 at the
                    ' currency decimal places.
                    KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value = KPCurrencyFormat(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value * Vch_tmpDisEffectPrice, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
                End If
            End If
            ' On an alternate-quantity entry the sub quantity is rederived by comparing ConFTypeSU
            ' with unit names joined by "/". Each string is built in a different order, and the
            ' order decides whether the factor multiplies or divides.
            If KpGridConsumed.Grid.CurrentCell.ColumnIndex = GrdTag_AltQty Then
                ' "Sub/Main" multiplies. With sub unit Gm, main unit Kg, ConFTypeSU "Gm/Kg",
                ' ConFSU 1000 and MainQty 2, SubQty becomes 2000.
                If KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeSU).Value = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value & "/" & KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value Then
                    KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value = KPQuantityFormat(CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_ConFSU).Value) * KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value, GlobalConstant.ConfInventoryVij.AltQtyDecimal)
                ElseIf KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeSU).Value = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value & "/" & KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value Then
                    KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value = KPQuantityFormat(CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value) / CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_ConFSU).Value), GlobalConstant.ConfInventoryVij.AltQtyDecimal)
                ElseIf KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeSU).Value = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value & "/" & KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value Then
                    KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value = KPQuantityFormat(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value / CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_ConFSU).Value), GlobalConstant.ConfInventoryVij.AltQtyDecimal)

                Else
                    ' Any other conversion type multiplies the factor by the alternate quantity.
                    KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value = KPQuantityFormat(CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_ConFSU).Value) * CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value), GlobalConstant.ConfInventoryVij.AltQtyDecimal)
                End If

                ' The amount is first taken as net price times Qty. Later lines in this branch may
                ' recompute it from a changed net price.
                KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value = KPCurrencyFormat(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceAllUnit).Value * KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Qty).Value, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
                ' When the alternate conversion type matches either unit order and an alternate
                ' list price exists, the net price per Qty is rebuilt from it. For example,
                ' ListPriceAU 5, AltQty 24 and Qty 2 give a net price of 60. Both branches use the
                ' same formula.
                If KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeAU).Value = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value & "/" & KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value And Val(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceAU).Value) > 0 Then
                    KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceAU).Value * KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value / KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Qty).Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                ElseIf KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeAU).Value = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value & "/" & KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value And Val(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceAU).Value) > 0 Then
                    KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceAU).Value * KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value / KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Qty).Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                End If
                ' The rebuilt net price is copied back as the list price of the row's own unit.
                ' Only the main-unit copy is formatted.
                If KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Unit).Value = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value Then

                    KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceMU).Value = KPCurrencyFormat(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceAllUnit).Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                ElseIf KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Unit).Value = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value Then
                    KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceAU).Value = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceAllUnit).Value
                ElseIf KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Unit).Value = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value Then
                    KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceSU).Value = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceAllUnit).Value
                End If
                ' When the shared tmpSubPrice is positive, the amount becomes tmpSubQty times
                ' tmpSubPrice and the net price is that amount spread over the quantity. The
                ' MainQty division on the second line replaces the Qty one. For example, 500 ×
                ' 0.20 = 100.00 over MainQty 2 gives 50.00.
                If tmpSubPrice > 0 Then
                    KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value = KPCurrencyFormat(tmpSubQty * tmpSubPrice, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
                    KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(tmpSubQty * tmpSubPrice / KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Qty).Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                    KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(tmpSubQty * tmpSubPrice / KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                End If
                ' The amount is recomputed from the final net price times Qty, and this replaces
                ' the value set from tmpSubQty above.
                KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value = KPCurrencyFormat(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceAllUnit).Value * KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Qty).Value, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)


                ' The main list price follows the same sub-price rule. As above, the division by
                ' MainQty is the value that remains.
                If tmpSubPrice > 0 Then
                    KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceMU).Value = KPCurrencyFormat(tmpSubQty * tmpSubPrice / KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Qty).Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                    KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceMU).Value = KPCurrencyFormat(tmpSubQty * tmpSubPrice / KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                End If
                ' The all-unit list price and the after-discount price are aligned with the net
                ' price and main list price just computed.
                KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceAllUnit).Value = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceAllUnit).Value

                KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_AfterDiscount).Value = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceMU).Value

                ' The row is recalculated as though the sub quantity had been edited. The row is
                ' then saved here, before the checks further down run.
                GridCellEditCalculate_Consumed(GrdTag_SubQty, 0, False)

                UpdateRowSetting_Consumed(KpGridConsumed.Grid.CurrentRow.Index, KpGridConsumed.Grid.CurrentCell.ColumnIndex, 0)

            End If
            ' On a sub-quantity entry the amount comes from the shared tmpSubQty and tmpSubPrice.
            ' The net price is SubQty times ListPriceSU over the quantity, and the MainQty line
            ' replaces the Qty one. For example, SubQty 500, ListPriceSU 0.20 and MainQty 2 give
            ' 50.00.
            If KpGridConsumed.Grid.CurrentCell.ColumnIndex = GrdTag_SubQty Then
                KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value = KPCurrencyFormat(tmpSubQty * tmpSubPrice, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
                KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value * KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceSU).Value / KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Qty).Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value * KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceSU).Value / KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
            End If
            ' An amount entered directly drives the price and tax backwards from the amount. The
            ' quantity is recalculated first so that the divisions by Qty below use the current
            ' value.
            If KpGridConsumed.Grid.CurrentCell.ColumnIndex = GrdTag_NetAmt Then
                GrdAutuCalculateQty_Consumed(KpGridConsumed.Grid.CurrentRow.Index)
                ' With tax type 2 and tax-exclusive entry, the amount is itself the amount before
                ' tax, and tax is added on top of it. For example, 1000.00 at 18 percent IGST
                ' gives an IGST amount of 180.00. Split at 9 percent CGST and 9 percent SGST, it
                ' gives 90.00 each.
                If STypes.TaxType = 2 And STypes.TaxInclu = False Then
                    KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_AmtBeforTax).Value = KPCurrencyFormat(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value, 2)
                    KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_AmtBeforTax).Value / KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Qty).Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                    ' Region 1 uses the single IGST rate, and any other region uses the CGST and
                    ' SGST pair.
                    If STypes.Region = 1 Then
                        KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_IGSTAmt).Value = KPCurrencyFormat((KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_AmtBeforTax).Value * KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_IGSTPer).Value) / 100, 2)
                    Else
                        KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_CGSTAmt).Value = KPCurrencyFormat((KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_AmtBeforTax).Value * KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_CGSTPer).Value) / 100, 2)
                        KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SGSTAmt).Value = KPCurrencyFormat((KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_AmtBeforTax).Value * KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SGSTPer).Value) / 100, 2)
                    End If

                ElseIf STypes.TaxType = 2 And STypes.TaxInclu = True And STypes.CalMRP = False And STypes.TypeTrans = 1 Then

                    If STypes.Region = 1 Then
                        ' IGST case: the amount before tax is the amount divided by (rate + 100)
                        ' times 100. For example, 1180.00 at 18 percent gives 1000.00 before tax
                        ' and 180.00 IGST.
                        KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_AmtBeforTax).Value = KPCurrencyFormat(((KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value / (KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_IGSTPer).Value + 100)) * 100), 2)
                        KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_IGSTAmt).Value = KPCurrencyFormat((KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_AmtBeforTax).Value * KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_IGSTPer).Value) / 100, 2)
                    Else
                        ' This split is computed first and then replaced by the next three lines.
                        KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_AmtBeforTax).Value = KPCurrencyFormat(((KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value / (CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_CGSTPer).Value) + CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SGSTPer).Value) + 100)) * 100), 2)
                        KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_CGSTAmt).Value = KPCurrencyFormat((KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_AmtBeforTax).Value * KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_CGSTPer).Value) / 100, 2)
                        KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SGSTAmt).Value = KPCurrencyFormat((KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_AmtBeforTax).Value * KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SGSTPer).Value) / 100, 2)

                        ' Each tax share is taken directly from the inclusive amount, and the
                        ' amount before tax is the remainder, so the three cells add up exactly to
                        ' NetAmt after rounding. For example, 1000.00 at 9 plus 9 percent gives
                        ' CGST 76.27, SGST 76.27 and 847.46 before tax.
                        KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_CGSTAmt).Value = KPCurrencyFormat((KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value * KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_CGSTPer).Value) / (CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_CGSTPer).Value) + CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SGSTPer).Value) + 100), 2)
                        KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SGSTAmt).Value = KPCurrencyFormat((KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value * KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SGSTPer).Value) / (CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_CGSTPer).Value) + CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SGSTPer).Value) + 100), 2)
                        KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_AmtBeforTax).Value = KPCurrencyFormat(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value - (CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_CGSTAmt).Value) + CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SGSTAmt).Value)), 2)

                    End If

                    ' On the inclusive path the net price is the tax-inclusive amount over Qty, so
                    ' 1180.00 for Qty 10 gives 118.00.
                    KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value / KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Qty).Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                End If
                EnterKey_NotValid = True
                ' The amount follow-up runs with the current row and column, before the overlay is
                ' hidden and the notional totals are recalculated.
                EnterKeyGrdTag_NetAmt_Consumed(KpGridConsumed.Grid.CurrentRow.Index, KpGridConsumed.Grid.CurrentCell.ColumnIndex)
                txtNumberConsumed.Visible = False
                CalculateNotional_Consumed()
                ' And binds tighter than Or, so this reads (current <> target And current <> 85)
                ' Or target > 85. When it holds, the cell moves to the target column of the same row;
                ' otherwise it moves to the first column of the next row. Every cell move in this
                ' handler uses the same rule, so they must be changed together.
                If KpGridConsumed.Grid.CurrentCell.ColumnIndex <> EnterColumnindex And KpGridConsumed.Grid.CurrentCell.ColumnIndex <> 85 Or EnterColumnindex > 85 Then
                    KpGridConsumed.Grid.CurrentCell = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(EnterColumnindex)
                    KpGridConsumed.Focus()
                Else
                    ' If no row follows the current one, the row indexer raises an error and
                    ' err_trap ends the handler with the cell unchanged.
                    KpGridConsumed.Grid.CurrentCell = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index + 1).Cells(0)
                    KpGridConsumed.Focus()
                End If

                KpGridConsumed.Focus()
                ' The Net Amt path finishes here. Everything below handles the other columns.
                Exit Sub
            End If

            ' Qty was already handled by Update_TagQty_Consumed and Net Amt returned above, so
            ' every other column is recalculated here with the column just edited.
            If KpGridConsumed.Grid.CurrentCell.ColumnIndex <> GrdTag_NetAmt And KpGridConsumed.Grid.CurrentCell.ColumnIndex <> GrdTag_Qty Then
                GridCellEditCalculate_Consumed(KpGridConsumed.Grid.CurrentCell.ColumnIndex, 0, False)
            End If
            ' The stock values are filled only in the Qty branch. The later level checks also
            ' require the Qty column, so the defaults are never compared.
            Dim tmpcurMRPStock As udtStkBalance
            Dim tmpGrdStkBalance As Double
            Dim tmpDTSStkStkBalance As Double
            If KpGridConsumed.Grid.CurrentCell.ColumnIndex = GrdTag_Qty Then
                ' For the listed voucher types in RGP or NRGP mode, the list price is replaced by
                ' the item's costing for this quantity at the voucher date. The net price follows
                ' it, and the row is recalculated as if the list price had been entered.
                If (InventryVchtype = 11 Or InventryVchtype = 4 Or InventryVchtype = 39) And (txtMode.TextBox1.Text = "RGP - Returnable Goods" Or txtMode.TextBox1.Text = "NRGP - Non Returnable Goods") Then
                    KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceMU).Value = KPCurrencyFormat(C_MS.ItemCosting(vchData.GridInfoConsumed(KpGridConsumed.Grid.CurrentRow.Index).ItemCode, vchData.GridInfoConsumed(KpGridConsumed.Grid.CurrentRow.Index).MatCentCode, vchData.VchDate, KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Qty).Value, 0, 0), GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                    KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceAllUnit).Value = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceMU).Value
                    GridCellEditCalculate_Consumed(GrdTag_ListPriceMU, 0, False)
                End If
                ' The stock balance uses the material centre typed in txtMatCent while that box is
                ' visible, converted from name to code, and the row's own material centre
                ' otherwise. The date is parsed from the Nepali date text.
                If txtMatCent.Visible = True Then
                    tmpcurMRPStock = C_MS.GetStk_Balance(vchData.GridInfoConsumed(KpGridConsumed.Grid.CurrentRow.Index).ItemCode, C_MS.MasterName2Code(txtMatCent.TextBox1.Text, 11, 0), SetDateString_2_DateDDMM(txtDateNepali.TextBox1.Text, False), ModVchCode, 0, 0, False, 0)
                Else
                    tmpcurMRPStock = C_MS.GetStk_Balance(vchData.GridInfoConsumed(KpGridConsumed.Grid.CurrentRow.Index).ItemCode, vchData.GridInfoConsumed(KpGridConsumed.Grid.CurrentRow.Index).MatCentCode, SetDateString_2_DateDDMM(txtDateNepali.TextBox1.Text, False), ModVchCode, 0, 0, False, 0)
                End If

                ' The requested quantity is the typed number plus the free quantity in the row's
                ' unit, and it is compared with the balance in that same unit. For example, unit =
                ' alternate, typed 10, FreeAU 2 and AltStkBalance 11 give 12 against 11. If the
                ' row's unit matches none of the three, both values stay 0.
                If KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Unit).Value = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value Then
                    tmpGrdStkBalance = CDbl(txtNumberConsumed.TextBox1.Text) + CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_FreeMU).Value)
                    tmpDTSStkStkBalance = tmpcurMRPStock.MainStkBalance
                ElseIf KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Unit).Value = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value Then
                    tmpGrdStkBalance = CDbl(txtNumberConsumed.TextBox1.Text) + CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_FreeAU).Value)
                    tmpDTSStkStkBalance = tmpcurMRPStock.AltStkBalance
                ElseIf KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Unit).Value = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value Then
                    tmpGrdStkBalance = CDbl(txtNumberConsumed.TextBox1.Text) + CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_FreeSU).Value)
                    tmpDTSStkStkBalance = tmpcurMRPStock.SubStkBalance
                End If
                ' The MRP check runs only when MRP-wise details are configured and
                ' CheckMRPRowCount returns True. The MRP quantity it is compared with is read from
                ' tmpCheckEditMRPPrice_Consumed_MRPMainQty.
                If GlobalConstant.ConfInventoryVij.MRPWiseDetails = True And C_MS.CheckMRPRowCount(vchData.GridInfoConsumed(KpGridConsumed.Grid.CurrentRow.Index).ItemCode, C_MS.MasterName2Code(txtMatCent.TextBox1.Text, 11, 0), C_MS.MasterMC2BinDefCode(vchData.MatCent), vchData.VchCode, False, tmpCheckEditMRPPrice_Consumed_MRP, tmpCheckEditMRPPrice_Consumed_SalePrice1, tmpCheckEditMRPPrice_Consumed_SalePrice2, tmpCheckEditMRPPrice_Consumed_SalePrice3, tmpCheckEditMRPPrice_Consumed_MRPMainQty) = True Then
                    ' An MRP quantity already below zero warns; one above zero warns when Qty is
                    ' greater. Against an MRP quantity of 10, an entry of 12 warns and 8 does not;
                    ' an MRP quantity of 0 never warns.
                    If (InventryVchtype = 9 Or InventryVchtype = 10) And KpGridConsumed.Grid.CurrentCell.ColumnIndex = GrdTag_Qty And (tmpCheckEditMRPPrice_Consumed_MRPMainQty < 0 Or (tmpCheckEditMRPPrice_Consumed_MRPMainQty > 0 And KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Qty).Value > tmpCheckEditMRPPrice_Consumed_MRPMainQty)) Then
                        YesNoClick = 0
                        frmMsgYesNo.tmpfocusNo = True
                        frmMsgYesNo.MsgImg.Image = My.Resources.AutoNo
                        frmMsgYesNo.lblTitle.Text = "Invalid Data !"
                        frmMsgYesNo.lblMsg.Text = "MRP wise stock of Item ( " & KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_ItmName).Value & " ) is going negative. Do you want to Continue ?"
                        frmMsgYesNo.ShowDialog(Me)
                        frmMsgYesNo.Dispose()
                        ' A "No" reply reopens the overlay over the same cell, sized and placed
                        ' from the cell's display rectangle, refills it with the cell's Qty, and
                        ' returns before any row save. Each refusal block below repeats these same
                        ' steps.
                        If YesNoClick = 0 Then
                            KpGridConsumed.Focus()
                            txtNumberConsumed.TextBox1.Text = ""
                            txtNumberConsumed.TextBox1.SelectionStart = 1
                            ' The cell rectangle is relative to the grid, so the grid's Left and
                            ' Top are added to place the overlay in form coordinates.
                            txtNumberConsumed.Left = KpGridConsumed.Grid.GetCellDisplayRectangle(KpGridConsumed.Grid.CurrentCell.ColumnIndex, KpGridConsumed.Grid.CurrentCell.RowIndex, False).Left + KpGridConsumed.Left
                            txtNumberConsumed.Top = KpGridConsumed.Grid.GetCellDisplayRectangle(KpGridConsumed.Grid.CurrentCell.ColumnIndex, KpGridConsumed.Grid.CurrentCell.RowIndex, False).Top + KpGridConsumed.Top
                            txtNumberConsumed.Width = KpGridConsumed.Grid.GetCellDisplayRectangle(KpGridConsumed.Grid.CurrentCell.ColumnIndex, KpGridConsumed.Grid.CurrentCell.RowIndex, False).Width
                            txtNumberConsumed.Visible = True
                            txtNumberConsumed.Focus()
                            txtNumberConsumed.TextBox1.Text = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Qty).Value
                            Exit Sub
                        End If
                    End If
                End If


                ' The negative-stock prompt needs all of the following: one of the listed voucher
                ' types, stock kept both on the row and in the item master, a positive NegativeStk
                ' setting, the Qty column, a mode other than Against Challan or Against Order, and
                ' either a balance already below zero or a request above the balance. For example,
                ' a balance of 5 and a request of 6 raise it.
                If (InventryVchtype = 9 Or InventryVchtype = 6 Or InventryVchtype = 11 Or InventryVchtype = 10 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 8) And vchData.GridInfoConsumed(KpGridConsumed.Grid.CurrentRow.Index).ItemMaintainStkBalance = True And GlobalConstant.ConfWarningVij.NegativeStk > 0 And KpGridConsumed.Grid.CurrentCell.ColumnIndex = GrdTag_Qty And ((tmpcurMRPStock.StkBalance < 0 Or tmpGrdStkBalance > tmpDTSStkStkBalance) And txtMode.TextBox1.Text <> "Against Challan" And txtMode.TextBox1.Text <> "Against Order") And C_MS.ItemMasterMaintainStk(vchData.GridInfoConsumed(KpGridConsumed.Grid.CurrentRow.Index).ItemCode) = True Then
                    YesNoClick = 0
                    frmMsgYesNo.tmpfocusNo = True
                    frmMsgYesNo.MsgImg.Image = My.Resources.AutoNo
                    frmMsgYesNo.lblTitle.Text = "Invalid Data !"
                    frmMsgYesNo.lblMsg.Text = "Stock of item : " & KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_ItmName).Value & "  is going negative. Would you like to continue ?"
                    frmMsgYesNo.ShowDialog(Me)
                    frmMsgYesNo.Dispose()
                    If YesNoClick = 0 Then
                        KpGridConsumed.Focus()
                        txtNumberConsumed.TextBox1.Text = ""
                        txtNumberConsumed.TextBox1.SelectionStart = 1
                        txtNumberConsumed.Left = KpGridConsumed.Grid.GetCellDisplayRectangle(KpGridConsumed.Grid.CurrentCell.ColumnIndex, KpGridConsumed.Grid.CurrentCell.RowIndex, False).Left + KpGridConsumed.Left
                        txtNumberConsumed.Top = KpGridConsumed.Grid.GetCellDisplayRectangle(KpGridConsumed.Grid.CurrentCell.ColumnIndex, KpGridConsumed.Grid.CurrentCell.RowIndex, False).Top + KpGridConsumed.Top
                        txtNumberConsumed.Width = KpGridConsumed.Grid.GetCellDisplayRectangle(KpGridConsumed.Grid.CurrentCell.ColumnIndex, KpGridConsumed.Grid.CurrentCell.RowIndex, False).Width
                        txtNumberConsumed.Visible = True
                        txtNumberConsumed.Focus()
                        txtNumberConsumed.TextBox1.Text = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Qty).Value
                        Exit Sub
                    End If
                End If

                ' A separate prompt for a negative entry that takes the balance to zero or
                ' below: a balance of 3 and an entry of -3 or -5 raise it.
                If vchData.GridInfoConsumed(KpGridConsumed.Grid.CurrentRow.Index).ItemMaintainStkBalance = True And KpGridConsumed.Grid.CurrentCell.ColumnIndex = GrdTag_Qty And tmpcurMRPStock.StkBalance + CDbl(txtNumberConsumed.TextBox1.Text) <= Fix(0) And CDbl(txtNumberConsumed.TextBox1.Text) < Fix(0) And C_MS.ItemMasterMaintainStk(vchData.GridInfoConsumed(KpGridConsumed.Grid.CurrentRow.Index).ItemCode) = True Then
                    YesNoClick = 0
                    frmMsgYesNo.tmpfocusNo = True
                    frmMsgYesNo.MsgImg.Image = My.Resources.AutoNo
                    frmMsgYesNo.lblTitle.Text = "Invalid Data !"
                    frmMsgYesNo.lblMsg.Text = "Stock of item : " & KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_ItmName).Value & "  is going negative. Would you like to continue ?"
                    frmMsgYesNo.ShowDialog(Me)
                    frmMsgYesNo.Dispose()
                    If YesNoClick = 0 Then
                        KpGridConsumed.Focus()
                        txtNumberConsumed.TextBox1.Text = ""
                        txtNumberConsumed.TextBox1.SelectionStart = 1
                        txtNumberConsumed.Left = KpGridConsumed.Grid.GetCellDisplayRectangle(KpGridConsumed.Grid.CurrentCell.ColumnIndex, KpGridConsumed.Grid.CurrentCell.RowIndex, False).Left + KpGridConsumed.Left
                        txtNumberConsumed.Top = KpGridConsumed.Grid.GetCellDisplayRectangle(KpGridConsumed.Grid.CurrentCell.ColumnIndex, KpGridConsumed.Grid.CurrentCell.RowIndex, False).Top + KpGridConsumed.Top
                        txtNumberConsumed.Width = KpGridConsumed.Grid.GetCellDisplayRectangle(KpGridConsumed.Grid.CurrentCell.ColumnIndex, KpGridConsumed.Grid.CurrentCell.RowIndex, False).Width
                        txtNumberConsumed.Visible = True
                        txtNumberConsumed.Focus()
                        txtNumberConsumed.TextBox1.Text = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Qty).Value
                        Exit Sub
                    End If
                End If
            End If
            ' The item master is reloaded as of the voucher date for the current row, and its
            ' SetCritical flag decides whether the minimum and reorder checks run at all.
            Dim udtMasterItem = NewMasterService.LoadItemInfo_Vch(vchData.GridInfoConsumed(KpGridConsumed.Grid.CurrentCell.RowIndex).ItemCode, "", False, 0, 9, vchData.VchDate, 0, False, 0, False, False, 201, "", "", "", 1)
            If udtMasterItem.SetCritical = True Then



                Dim udtcriticalLevel As udtItemCriticalLevel
                ' Voucher types 8, 5 and 6 look up the critical levels by the voucher's party.
                ' Every other type looks them up by the voucher's material centre.
                If InventryVchtype = 8 Or InventryVchtype = 5 Or InventryVchtype = 6 Then
                    udtcriticalLevel = C_MS.Get_CriticalLevel(vchData.GridInfoConsumed(KpGridConsumed.Grid.CurrentCell.RowIndex).ItemCode, vchData.Party)
                Else
                    udtcriticalLevel = C_MS.Get_CriticalLevel(vchData.GridInfoConsumed(KpGridConsumed.Grid.CurrentCell.RowIndex).ItemCode, vchData.MatCent)
                End If

                ' The projected stock is the balance minus the typed quantity plus the row's
                ' FreeMU. Setting 1 prompts when it falls below a positive MinQty: a balance of
                ' 20, an entry of 15 and no free quantity give 5, which is below a MinQty of 8.
                ' VB's And evaluates every operand, so the CDbl calls here run even when the
                ' column test is false.
                If GlobalConstant.ConfWarningVij.MinimumLevel = 1 And KpGridConsumed.Grid.CurrentCell.ColumnIndex = GrdTag_Qty And tmpcurMRPStock.StkBalance - CDbl(txtNumberConsumed.TextBox1.Text) + CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_FreeMU).Value) < udtcriticalLevel.MinQty And udtcriticalLevel.MinQty > 0 Then
                    YesNoClick = 0
                    frmMsgYesNo.tmpfocusNo = True
                    frmMsgYesNo.MsgImg.Image = My.Resources.AutoNo
                    frmMsgYesNo.lblTitle.Text = "Item Minimum Level !"
                    frmMsgYesNo.lblMsg.Text = "Item :  " & KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_ItmName).Value & "  is going below to its Minimum Level. Would you like to continue ?"
                    frmMsgYesNo.ShowDialog(Me)
                    frmMsgYesNo.Dispose()
                    If YesNoClick = 0 Then
                        KpGridConsumed.Focus()
                        txtNumberConsumed.TextBox1.Text = ""
                        txtNumberConsumed.TextBox1.SelectionStart = 1
                        txtNumberConsumed.Left = KpGridConsumed.Grid.GetCellDisplayRectangle(KpGridConsumed.Grid.CurrentCell.ColumnIndex, KpGridConsumed.Grid.CurrentCell.RowIndex, False).Left + KpGridConsumed.Left
                        txtNumberConsumed.Top = KpGridConsumed.Grid.GetCellDisplayRectangle(KpGridConsumed.Grid.CurrentCell.ColumnIndex, KpGridConsumed.Grid.CurrentCell.RowIndex, False).Top + KpGridConsumed.Top
                        txtNumberConsumed.Width = KpGridConsumed.Grid.GetCellDisplayRectangle(KpGridConsumed.Grid.CurrentCell.ColumnIndex, KpGridConsumed.Grid.CurrentCell.RowIndex, False).Width
                        txtNumberConsumed.Visible = True
                        txtNumberConsumed.Focus()
                        txtNumberConsumed.TextBox1.Text = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Qty).Value
                        Exit Sub
                    End If
                ElseIf GlobalConstant.ConfWarningVij.MinimumLevel = 2 And KpGridConsumed.Grid.CurrentCell.ColumnIndex = GrdTag_Qty And tmpcurMRPStock.StkBalance - CDbl(txtNumberConsumed.TextBox1.Text) + CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_FreeMU).Value) > udtcriticalLevel.MinQty And udtcriticalLevel.MinQty > 0 Then
                    YesNoClick = 0
                    frmMsgYesNo.tmpfocusNo = True
                    frmMsgYesNo.MsgImg.Image = My.Resources.AutoNo
                    frmMsgYesNo.lblTitle.Text = "Item Minimum Level !"
                    frmMsgYesNo.lblMsg.Text = "Item :  " & KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_ItmName).Value & "  is going below to its Minimum Level. Would you like to continue ?"
                    frmMsgYesNo.ShowDialog(Me)
                    frmMsgYesNo.Dispose()
                    If YesNoClick = 0 Then
                        KpGridConsumed.Focus()
                        txtNumberConsumed.TextBox1.Text = ""
                        txtNumberConsumed.TextBox1.SelectionStart = 1
                        txtNumberConsumed.Left = KpGridConsumed.Grid.GetCellDisplayRectangle(KpGridConsumed.Grid.CurrentCell.ColumnIndex, KpGridConsumed.Grid.CurrentCell.RowIndex, False).Left + KpGridConsumed.Left
                        txtNumberConsumed.Top = KpGridConsumed.Grid.GetCellDisplayRectangle(KpGridConsumed.Grid.CurrentCell.ColumnIndex, KpGridConsumed.Grid.CurrentCell.RowIndex, False).Top + KpGridConsumed.Top
                        txtNumberConsumed.Width = KpGridConsumed.Grid.GetCellDisplayRectangle(KpGridConsumed.Grid.CurrentCell.ColumnIndex, KpGridConsumed.Grid.CurrentCell.RowIndex, False).Width
                        txtNumberConsumed.Visible = True
                        txtNumberConsumed.Focus()
                        txtNumberConsumed.TextBox1.Text = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Qty).Value
                        Exit Sub
                    End If


                End If

                ' Reorder setting 1 prompts when the projected stock falls below a positive
                ' ReOrdQty. For example, 20 − 12 = 8 is below 10.
                If GlobalConstant.ConfWarningVij.ReorderLevel = 1 And KpGridConsumed.Grid.CurrentCell.ColumnIndex = GrdTag_Qty And tmpcurMRPStock.StkBalance - CDbl(txtNumberConsumed.TextBox1.Text) + CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_FreeMU).Value) < udtcriticalLevel.ReOrdQty And udtcriticalLevel.ReOrdQty > 0 Then
                    YesNoClick = 0
                    frmMsgYesNo.tmpfocusNo = True
                    frmMsgYesNo.MsgImg.Image = My.Resources.AutoNo
                    frmMsgYesNo.lblTitle.Text = "Item Reorder Level !"
                    frmMsgYesNo.lblMsg.Text = "Item :  " & KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_ItmName).Value & "  is going below to its Reorder Level. Would you like to continue ?"
                    frmMsgYesNo.ShowDialog(Me)
                    frmMsgYesNo.Dispose()
                    If YesNoClick = 0 Then
                        KpGridConsumed.Focus()
                        txtNumberConsumed.TextBox1.Text = ""
                        txtNumberConsumed.TextBox1.SelectionStart = 1
                        txtNumberConsumed.Left = KpGridConsumed.Grid.GetCellDisplayRectangle(KpGridConsumed.Grid.CurrentCell.ColumnIndex, KpGridConsumed.Grid.CurrentCell.RowIndex, False).Left + KpGridConsumed.Left
                        txtNumberConsumed.Top = KpGridConsumed.Grid.GetCellDisplayRectangle(KpGridConsumed.Grid.CurrentCell.ColumnIndex, KpGridConsumed.Grid.CurrentCell.RowIndex, False).Top + KpGridConsumed.Top
                        txtNumberConsumed.Width = KpGridConsumed.Grid.GetCellDisplayRectangle(KpGridConsumed.Grid.CurrentCell.ColumnIndex, KpGridConsumed.Grid.CurrentCell.RowIndex, False).Width
                        txtNumberConsumed.Visible = True
                        txtNumberConsumed.Focus()
                        txtNumberConsumed.TextBox1.Text = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Qty).Value
                        Exit Sub
                    End If

                ElseIf GlobalConstant.ConfWarningVij.ReorderLevel = 2 And KpGridConsumed.Grid.CurrentCell.ColumnIndex = GrdTag_Qty And tmpcurMRPStock.StkBalance - CDbl(txtNumberConsumed.TextBox1.Text) + CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_FreeMU).Value) < udtcriticalLevel.ReOrdQty And udtcriticalLevel.ReOrdQty > 0 Then
                    YesNoClick = 0
                    frmMsgYesNo.tmpfocusNo = True
                    frmMsgYesNo.MsgImg.Image = My.Resources.AutoNo
                    frmMsgYesNo.lblTitle.Text = "Item Reorder Level !"
                    frmMsgYesNo.lblMsg.Text = "Item :  " & KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_ItmName).Value & "  is going below to its Reorder Level"
                    frmMsgYesNo.ShowDialog(Me)
                    frmMsgYesNo.Dispose()
                    If YesNoClick = 0 Then
                        KpGridConsumed.Focus()
                        txtNumberConsumed.TextBox1.Text = ""
                        txtNumberConsumed.TextBox1.SelectionStart = 1
                        txtNumberConsumed.Left = KpGridConsumed.Grid.GetCellDisplayRectangle(KpGridConsumed.Grid.CurrentCell.ColumnIndex, KpGridConsumed.Grid.CurrentCell.RowIndex, False).Left + KpGridConsumed.Left
                        txtNumberConsumed.Top = KpGridConsumed.Grid.GetCellDisplayRectangle(KpGridConsumed.Grid.CurrentCell.ColumnIndex, KpGridConsumed.Grid.CurrentCell.RowIndex, False).Top + KpGridConsumed.Top
                        txtNumberConsumed.Width = KpGridConsumed.Grid.GetCellDisplayRectangle(KpGridConsumed.Grid.CurrentCell.ColumnIndex, KpGridConsumed.Grid.CurrentCell.RowIndex, False).Width
                        txtNumberConsumed.Visible = True
                        txtNumberConsumed.Focus()
                        txtNumberConsumed.TextBox1.Text = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Qty).Value
                        Exit Sub
                    End If
                End If
            End If

            ' The zero checks apply only when the voucher series has zero validation configured.
            ' Each one resets the cell, shows an OK message, and returns without moving the cell
            ' or saving the row.
            If VchSer.ConfigZeroValidation = True Then
                If KpGridConsumed.Grid.CurrentCell.ColumnIndex = GrdTag_Qty Or KpGridConsumed.Grid.CurrentCell.ColumnIndex = GrdTag_AltQty Or KpGridConsumed.Grid.CurrentCell.ColumnIndex = GrdTag_SubQty Then
                    ' An entry in Qty, AltQty or SubQty all test the Qty cell, so a zero main
                    ' quantity is refused whichever of the three columns was edited.
                    If VchSer.udtConfigZeroValid.ZeroItemMainQty = True And Val(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Qty).Value) = Fix(0) Then
                        KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Qty).Value = 0
                        KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value = 0
                        YesNoClick = 0
                        frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                        frmMsgOk.lblTitle.Text = "Invalid Data !"
                        frmMsgOk.lblMsg.Text = "Qty Should Not Be Zero "
                        frmMsgOk.ShowDialog(Me)
                        frmMsgOk.Dispose()
                        KpGridConsumed.Focus()
                        Exit Sub
                    End If
                End If

                If KpGridConsumed.Grid.CurrentCell.ColumnIndex = GrdTag_NetPriceAllUnit Then
                    ' A zero net price is reset to "0.00" and refused when the series requires a
                    ' price.
                    If VchSer.udtConfigZeroValid.ZeroItemMainPrice = True And Val(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceAllUnit).Value) = Fix(0) Then
                        KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceAllUnit).Value = "0.00"
                        YesNoClick = 0
                        frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                        frmMsgOk.lblTitle.Text = "Invalid Data !"
                        frmMsgOk.lblMsg.Text = "Price Should Not Be Zero "
                        frmMsgOk.ShowDialog(Me)
                        frmMsgOk.Dispose()
                        KpGridConsumed.Focus()
                        Exit Sub
                    End If
                End If

                If KpGridConsumed.Grid.CurrentCell.ColumnIndex = GrdTag_NetAmt Then
                    ' The amount check is reached only for columns other than Net Amt, because the
                    ' Net Amt path returned earlier.
                    If VchSer.udtConfigZeroValid.ZeroItemMainAmount = True And Val(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value) = Fix(0) Then
                        KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value = KPCurrencyFormat(0, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
                        YesNoClick = 0
                        frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                        frmMsgOk.lblTitle.Text = "Invalid Data !"
                        frmMsgOk.lblMsg.Text = "Amount Should Not Be Zero "
                        frmMsgOk.ShowDialog(Me)
                        frmMsgOk.Dispose()
                        KpGridConsumed.Focus()
                        Exit Sub
                    End If
                End If
            End If
            ' The minimum-price warning covers the listed voucher types on a net-price entry, and
            ' only when the minimum sale price warning setting is positive.
            If (InventryVchtype = 9 Or InventryVchtype = 12 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 11 Or InventryVchtype = 26) And KpGridConsumed.Grid.CurrentCell.ColumnIndex = GrdTag_NetPriceAllUnit And GlobalConstant.ConfWarningVij.MinimumSalePrice > 0 Then
                Dim tmpMSP As Double
                ' With TreatPurPriceMSP set, the item's minimum purchase price is the floor.
                ' Otherwise its minimum sale price as of the voucher date is used.
                If GlobalConstant.ConfWarningVij.TreatPurPriceMSP = True Then
                    tmpMSP = C_MS.GetItemMinimumPurchasePrice(vchData.GridInfoConsumed(KpGridConsumed.Grid.CurrentRow.Index).ItemCode, vchData.VchDate)
                Else
                    tmpMSP = C_MS.GetItemMinimumSalePrice(vchData.GridInfoConsumed(KpGridConsumed.Grid.CurrentRow.Index).ItemCode, vchData.VchDate)
                End If

                ' The floor is shown per main unit in the message. For example, a net price of
                ' 9.50 against a floor of 10.00 raises the prompt.
                If KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceAllUnit).Value < tmpMSP Then
                    YesNoClick = 0
                    frmMsgYesNo.tmpfocusNo = True
                    frmMsgYesNo.MsgImg.Image = My.Resources.AutoNo
                    frmMsgYesNo.lblTitle.Text = "Minimum Sale Price !"
                    frmMsgYesNo.lblMsg.Text = "Item  - " & KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_ItmName).Value & " is being sold less then the minimum sale price (" & KPCurrencyFormat(tmpMSP, 2) & "/" & KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value & " ). Would you like to continue ?"
                    frmMsgYesNo.tmpfocusNo = True
                    frmMsgYesNo.ShowDialog(Me)
                    frmMsgYesNo.Dispose()
                    ' Escape or No returns focus to the overlay with the entry kept. Yes continues
                    ' to the recalculations below.
                    If YesNoClick = vbKeyEscape Or YesNoClick = 0 Then
                        txtNumberConsumed.Focus()
                        Exit Sub
                    Else
                        KpGridConsumed.Focus()
                    End If
                End If
            End If
            ' Quantity, main list price and the five discount columns all change the discounted
            ' amount, so discounts are recomputed for them.
            If KpGridConsumed.Grid.CurrentCell.ColumnIndex = GrdTag_Qty Or KpGridConsumed.Grid.CurrentCell.ColumnIndex = GrdTag_ListPriceMU Or KpGridConsumed.Grid.CurrentCell.ColumnIndex = GrdTag_Discount1 Or KpGridConsumed.Grid.CurrentCell.ColumnIndex = GrdTag_Discount2 Or KpGridConsumed.Grid.CurrentCell.ColumnIndex = GrdTag_Discount3 Or KpGridConsumed.Grid.CurrentCell.ColumnIndex = GrdTag_Discount4 Or KpGridConsumed.Grid.CurrentCell.ColumnIndex = GrdTag_Discount5 Then
                CalculateDis_Consumed(0, False)
            End If
            ' Quantity, main list price and the five markup columns likewise trigger the markup
            ' recomputation.
            If KpGridConsumed.Grid.CurrentCell.ColumnIndex = GrdTag_Qty Or KpGridConsumed.Grid.CurrentCell.ColumnIndex = GrdTag_ListPriceMU Or KpGridConsumed.Grid.CurrentCell.ColumnIndex = GrdTag_Markup1 Or KpGridConsumed.Grid.CurrentCell.ColumnIndex = GrdTag_Markup2 Or KpGridConsumed.Grid.CurrentCell.ColumnIndex = GrdTag_Markup3 Or KpGridConsumed.Grid.CurrentCell.ColumnIndex = GrdTag_Markup4 Or KpGridConsumed.Grid.CurrentCell.ColumnIndex = GrdTag_Markup5 Then
                CalculateMark_Consumed(0, False)
            End If

            ' When the series skips item quantity, or the edited column's grdTypes entry is 2, the
            ' cell moves on and this path returns before the row save and the notional
            ' recalculation at the end.
            If VchSer.SkipItmQty = True Or grdTypes(KpGridConsumed.Grid.CurrentCell.ColumnIndex) = 2 Then
                e.Handled = True
                ' Every target column except 78 first goes through CheckSkipPopForm_Consumed.
                If EnterColumnindex <> 78 Then
                    CheckSkipPopForm_Consumed(EnterColumnindex)
                End If
                txtNumberConsumed.Visible = False
                If KpGridConsumed.Grid.CurrentCell.ColumnIndex <> EnterColumnindex And KpGridConsumed.Grid.CurrentCell.ColumnIndex <> 85 Or EnterColumnindex > 85 Then
                    KpGridConsumed.Grid.CurrentCell = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(EnterColumnindex)
                    KpGridConsumed.Focus()
                Else
                    KpGridConsumed.Grid.CurrentCell = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index + 1).Cells(0)
                    KpGridConsumed.Focus()
                End If

                Exit Sub
            End If
            ' A quantity changes the row's amount (CalculateDis_Consumed above), so the row's amount before tax follows it as
            ' Enter on Net Amt sets it, and the row is saved to its working row and the totals.
            If KpGridConsumed.Grid.CurrentCell.ColumnIndex = GrdTag_Qty And STypes.TaxType = 0 And STypes.TaxInclu = False Then KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_AmtBeforTax).Value = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value
            ' The row is stored with the edited column after all checks have passed and the
            ' discount, markup and amount-before-tax values are settled.
            UpdateRowSetting_Consumed(KpGridConsumed.Grid.CurrentRow.Index, KpGridConsumed.Grid.CurrentCell.ColumnIndex, 0)
            If KpGridConsumed.Grid.CurrentCell.ColumnIndex <> EnterColumnindex And KpGridConsumed.Grid.CurrentCell.ColumnIndex <> 85 Or EnterColumnindex > 85 Then
                KpGridConsumed.Grid.CurrentCell = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(EnterColumnindex)
                KpGridConsumed.Focus()
            Else
                KpGridConsumed.Grid.CurrentCell = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index + 1).Cells(0)
                KpGridConsumed.Focus()
            End If


            ' The overlay is hidden only after the current cell has moved, so it is not left over
            ' the old cell.
            txtNumberConsumed.Visible = False
            KpGridConsumed.Focus()
        End If
        ' This runs for every key except Escape and except the paths that returned earlier, so a
        ' non-Enter key only refreshes the notional totals.
        CalculateNotional_Consumed()
        Exit Sub
' The error label has no handling of its own: reaching it simply ends the handler.
err_trap:
    End Sub



End Class
