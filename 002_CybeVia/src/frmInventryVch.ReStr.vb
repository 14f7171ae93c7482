' Handles the Enter key in the numeric editor that floats over the consumed-items grid of an
' inventory voucher. The typed text is written into the current cell, then dependent cells (unit
' quantities, prices, tax rates, discounts, tax split) are recomputed, and stock, level, price and
' zero checks run with confirm dialogs. A rejected check reopens the editor on the same cell and
' returns; otherwise focus moves to the next visible column whose grdTypes entry is 1, or to
' column 0 of the next row. State is shared through form-level values such as YesNoClick,
' EnterKey_NotValid, tmpSubQty, tmpSubPrice and the Vch_tmp results.
Imports CybeVia.ConstVariables
Imports GALRAZO
Imports System.Runtime.CompilerServices
Imports System.Data.OleDb


Partial Public Class frmInventryVch_ReStr
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs for every key that reaches the editor, but only Enter does the write-and-recalculate
    ''' work; any other key except Escape falls straight through to the notional recalculation at
    ''' the end. Inside the Enter branch the order matters: the cell must hold the new value before
    ''' the derived-cell helpers and validations read it, and navigation comes last so CurrentCell
    ''' still points at the edited cell throughout.
    ''' </summary>
    Private Sub txtNumberConsumed_Text_KeyDown(sender As System.Object, e As System.Windows.Forms.KeyEventArgs) Handles txtNumberConsumed.Text_KeyDown

        ' Any runtime error below, such as a failed CDbl on a cell value or a row index past the
        ' last row, jumps to Err_Sub. Cells already changed before the error keep their new
        ' values.
        On Error GoTo Err_Sub
        ' Stock balances returned by GetStk_Balance for the row's item. They are filled and read
        ' only when the Qty column is being edited; for other columns the structure keeps its
        ' default.
        Dim tmpCalVali As MasterService.udtStkBalance
        ' tmpCalQty is the typed quantity plus the free quantity in the row's selected unit, and
        ' tmpStkBalance is the balance in that same unit. Both stay 0 when the row's unit matches
        ' none of the main, alt or sub unit names.
        Dim tmpStkBalance As Double, tmpCalQty As Double

        ' Escape leaves at once, so unlike every other key it also skips the
        ' CalculateNotional_Consumed call at the end.
        If e.KeyCode = Keys.Escape Then Exit Sub

        If e.KeyCode = Keys.Enter Then

            ' Serial-number guard: for the listed voucher types, when a serial-number cell is
            ' visible on the row and the Qty column is being edited, any typed quantity other than
            ' exactly 1 raises a mismatch message. Val parses the text, so '1' and '1.00' both
            ' pass. YesNoClick is reset to 0 before the dialog; if it is still 0, or is 27, when
            ' the dialog closes, the handler returns with the grid focused and the cell unchanged.
            If e.KeyCode = Keys.Enter And (InventryVchtype = 9 Or InventryVchtype = 11 Or InventryVchtype = 12 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 26 Or InventryVchtype = 10) And Not (Val(txtNumberConsumed.TextBox1.Text) = 1) And KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentCell.RowIndex).Cells(GrdTag_ItemSrno).Visible = True And KpGridConsumed.Grid.CurrentCell.ColumnIndex = GrdTag_Qty Then

                YesNoClick = 0
                frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                frmMsgOk.lblTitle.Text = "Invalid Data !"
                frmMsgOk.lblMsg.Text = "Item : " & KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentCell.RowIndex).Cells(GrdTag_ItmName).Value & " Quantity is not Matched with Serial Number Quantity."
                frmMsgOk.ShowDialog(Me)
                frmMsgOk.Dispose()
                If YesNoClick = 27 Or YesNoClick = 0 Then
                    KpGridConsumed.Focus()
                    Exit Sub
                End If
            End If

            ' Marking the key as handled and suppressed stops this Enter from also producing a
            ' KeyPress in the editor, so only the logic below acts on it.
            e.SuppressKeyPress = True
            e.Handled = True

            ' EnterKey_NotValid is raised here for the whole Enter path and is lowered only while
            ' the price-discount dialog is shown further down, then raised again once it closes.
            EnterKey_NotValid = True
            ' EnterKeyColIndx starts as the current column and changes only if a later editable
            ' column is found; the navigation tests below use that to tell "a next column exists"
            ' from "end of row".
            Dim EnterKeyColIndx As Integer = KpGridConsumed.Grid.CurrentCell.ColumnIndex
            ' j is declared outside the loop because its final value is the column that navigation
            ' moves to on the same row.
            Dim j As Integer
            ' Scans right from the column after the current one for the first cell that is visible
            ' on this row and whose grdTypes entry is 1. If none qualifies, the loop runs out, j
            ' ends equal to ColumnCount and EnterKeyColIndx keeps the current column. Example:
            ' current column 10, column 11 hidden, column 12 visible with type 1 gives
            ' EnterKeyColIndx = 12 and j = 12.
            For j = KpGridConsumed.Grid.CurrentCell.ColumnIndex + 1 To KpGridConsumed.Grid.ColumnCount - 1
                If KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(j).Visible = True And grdTypes(j) = 1 Then
                    EnterKeyColIndx = j
                    Exit For
                End If
            Next

            ' Empty or non-numeric text becomes '0.00' so the CDbl conversions that follow do not
            ' fail on it; Val('') and Val('abc') both give 0.
            If Val(txtNumberConsumed.TextBox1.Text) = 0 Then
                txtNumberConsumed.TextBox1.Text = "0.00"
            End If
            ' Qty and MainQty edits go through Update_TagQty_Consumed with the row, the column and
            ' a Boolean that is True only when the cell already holds the same number as the
            ' editor. Alt and sub quantities are rounded to their configured decimals, the net
            ' price to the item price decimals, and any other column to the default currency
            ' format.
            If KpGridConsumed.Grid.CurrentCell.ColumnIndex = GrdTag_Qty Or KpGridConsumed.Grid.CurrentCell.ColumnIndex = GrdTag_MainQty Then
                Update_TagQty_Consumed(KpGridConsumed.Grid.CurrentRow.Index, KpGridConsumed.Grid.CurrentCell.ColumnIndex, CDbl(KpGridConsumed.Grid.CurrentCell.Value) = CDbl(txtNumberConsumed.TextBox1.Text))
            ElseIf KpGridConsumed.Grid.CurrentCell.ColumnIndex = GrdTag_AltQty Then
                KpGridConsumed.Grid.CurrentCell.Value = KPQuantityFormat(txtNumberConsumed.TextBox1.Text, GlobalConstant.ConfInventoryVij.AltQtyDecimal)
            ElseIf KpGridConsumed.Grid.CurrentCell.ColumnIndex = GrdTag_SubQty Then
                KpGridConsumed.Grid.CurrentCell.Value = KPQuantityFormat(txtNumberConsumed.TextBox1.Text, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
            ElseIf KpGridConsumed.Grid.CurrentCell.ColumnIndex = GrdTag_NetPriceAllUnit Then
                KpGridConsumed.Grid.CurrentCell.Value = KPCurrencyFormat(txtNumberConsumed.TextBox1.Text, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                ' When a net price is typed and the row's per-unit selection equals the main, alt
                ' or sub unit, the list price for that unit is seeded from the new net price. The
                ' seeding happens only while that list price is still zero, so this step does not
                ' replace a list price already entered.
                If KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_PerUnitSelection).Value = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value And Val(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceMU).Value) = 0 Then
                    KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceMU).Value = KPCurrencyFormat(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceAllUnit).Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                End If
                If KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_PerUnitSelection).Value = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value And Val(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceAU).Value) = 0 Then
                    KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceAU).Value = KPCurrencyFormat(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceAllUnit).Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                End If
                If KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_PerUnitSelection).Value = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value And Val(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceSU).Value) = 0 Then
                    KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceSU).Value = KPCurrencyFormat(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceAllUnit).Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                End If
            Else
                KpGridConsumed.Grid.CurrentCell.Value = KPCurrencyFormat(txtNumberConsumed.TextBox1.Text)
            End If

            ' A rate-per-unit edit is handed on to EnterKeyGrdTag_RatePerUnit_Consumed with the
            ' current row and that column index.
            If KpGridConsumed.Grid.CurrentCell.ColumnIndex = GrdTag_RatePerUnit Then
                EnterKeyGrdTag_RatePerUnit_Consumed(KpGridConsumed.Grid.CurrentRow.Index, GrdTag_RatePerUnit)
            End If

            ' A free quantity is copied into one unit-specific free column, chosen by which of the
            ' main, alt or sub unit names equals the row's free unit. Main is tested first, so if
            ' two unit names are equal the main column wins; if the free unit matches none, no
            ' free column changes.
            If KpGridConsumed.Grid.CurrentCell.ColumnIndex = GrdTag_FreeQty Then
                If KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_FreeUnit).Value Then
                    KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_FreeMU).Value = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_FreeQty).Value
                ElseIf KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_FreeUnit).Value Then
                    KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_FreeAU).Value = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_FreeQty).Value
                ElseIf KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_FreeUnit).Value Then
                    KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_FreeSU).Value = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_FreeQty).Value
                End If
            End If

            ' A net price edit reselects the tax rates. The item is loaded for row tmpR1 by item
            ' code and name, and its tax category as of the voucher date is read into TaxCat.
            If KpGridConsumed.Grid.CurrentCell.ColumnIndex = GrdTag_NetPriceAllUnit Then

                Dim tmpItemInfo As NewMasterService.udtMasterItem = NewMasterService.LoadItemInfo_Vch(vchData.GridInfoConsumed(tmpR1).ItemCode, KpGridConsumed.Grid.Rows(tmpR1).Cells(GrdTag_ItmName).Value)
                TaxCat = C_MConfig.LoadTaxCategory(tmpItemInfo.TaxCategory, vchData.VchDate)
                ' The branches compare BasisAmt with the typed price under BasisCondition 20 or
                ' 19. Example with BasisAmt 1000: a price of 1200 takes the Basis rates under 20
                ' and the Tax rates under 19; a price of 800 takes the Tax rates under 20 and the
                ' Basis rates under 19. A price of exactly 1000 satisfies the first two tests, so
                ' it behaves like 1200. Each branch writes the same three rates into both the
                ' original-category cells and the live percentage cells.
                If STypes.TaxType <> 0 And TaxCat.BasisCondition = 20 And TaxCat.BasisAmt <= CDbl(KpGridConsumed.Grid.CurrentCell.Value) And TaxCat.TaxChange = True Then


                    KpGridConsumed.Grid.Rows(tmpR1).Cells(GrdTag_OrginalTaxCategory_IGST).Value = TaxCat.BasisIGST
                    KpGridConsumed.Grid.Rows(tmpR1).Cells(GrdTag_OrginalTaxCategory_CGST).Value = TaxCat.BasisCGST
                    KpGridConsumed.Grid.Rows(tmpR1).Cells(GrdTag_OrginalTaxCategory_SGST).Value = TaxCat.BasisSGST

                    KpGridConsumed.Grid.Rows(tmpR1).Cells(GrdTag_IGSTPer).Value = TaxCat.BasisIGST
                    KpGridConsumed.Grid.Rows(tmpR1).Cells(GrdTag_CGSTPer).Value = TaxCat.BasisCGST
                    KpGridConsumed.Grid.Rows(tmpR1).Cells(GrdTag_SGSTPer).Value = TaxCat.BasisSGST
                ElseIf STypes.TaxType <> 0 And TaxCat.BasisCondition = 19 And TaxCat.BasisAmt <= CDbl(KpGridConsumed.Grid.CurrentCell.Value) And TaxCat.TaxChange = True Then


                    KpGridConsumed.Grid.Rows(tmpR1).Cells(GrdTag_OrginalTaxCategory_IGST).Value = TaxCat.TaxIGST
                    KpGridConsumed.Grid.Rows(tmpR1).Cells(GrdTag_OrginalTaxCategory_CGST).Value = TaxCat.TaxCGST
                    KpGridConsumed.Grid.Rows(tmpR1).Cells(GrdTag_OrginalTaxCategory_SGST).Value = TaxCat.TaxSGST


                    KpGridConsumed.Grid.Rows(tmpR1).Cells(GrdTag_IGSTPer).Value = TaxCat.TaxIGST
                    KpGridConsumed.Grid.Rows(tmpR1).Cells(GrdTag_CGSTPer).Value = TaxCat.TaxCGST
                    KpGridConsumed.Grid.Rows(tmpR1).Cells(GrdTag_SGSTPer).Value = TaxCat.TaxSGST
                ElseIf STypes.TaxType <> 0 And TaxCat.BasisCondition = 20 And TaxCat.BasisAmt >= CDbl(KpGridConsumed.Grid.CurrentCell.Value) And TaxCat.TaxChange = True Then


                    KpGridConsumed.Grid.Rows(tmpR1).Cells(GrdTag_OrginalTaxCategory_IGST).Value = TaxCat.TaxIGST
                    KpGridConsumed.Grid.Rows(tmpR1).Cells(GrdTag_OrginalTaxCategory_CGST).Value = TaxCat.TaxCGST
                    KpGridConsumed.Grid.Rows(tmpR1).Cells(GrdTag_OrginalTaxCategory_SGST).Value = TaxCat.TaxSGST


                    KpGridConsumed.Grid.Rows(tmpR1).Cells(GrdTag_IGSTPer).Value = TaxCat.TaxIGST
                    KpGridConsumed.Grid.Rows(tmpR1).Cells(GrdTag_CGSTPer).Value = TaxCat.TaxCGST
                    KpGridConsumed.Grid.Rows(tmpR1).Cells(GrdTag_SGSTPer).Value = TaxCat.TaxSGST
                ElseIf STypes.TaxType <> 0 And TaxCat.BasisCondition = 19 And TaxCat.BasisAmt >= CDbl(KpGridConsumed.Grid.CurrentCell.Value) And TaxCat.TaxChange = True Then


                    KpGridConsumed.Grid.Rows(tmpR1).Cells(GrdTag_OrginalTaxCategory_IGST).Value = TaxCat.BasisIGST
                    KpGridConsumed.Grid.Rows(tmpR1).Cells(GrdTag_OrginalTaxCategory_CGST).Value = TaxCat.BasisCGST
                    KpGridConsumed.Grid.Rows(tmpR1).Cells(GrdTag_OrginalTaxCategory_SGST).Value = TaxCat.BasisSGST


                    KpGridConsumed.Grid.Rows(tmpR1).Cells(GrdTag_IGSTPer).Value = TaxCat.BasisIGST
                    KpGridConsumed.Grid.Rows(tmpR1).Cells(GrdTag_CGSTPer).Value = TaxCat.BasisCGST
                    KpGridConsumed.Grid.Rows(tmpR1).Cells(GrdTag_SGSTPer).Value = TaxCat.BasisSGST
                ElseIf STypes.TaxType <> 0 And TaxCat.TaxChange = True Then


                    ' Reached when tax applies and TaxChange is set but BasisCondition is neither
                    ' 19 nor 20. The per-voucher rates used here are the same ones the final Else
                    ' uses when tax is off or TaxChange is False.
                    KpGridConsumed.Grid.Rows(tmpR1).Cells(GrdTag_OrginalTaxCategory_IGST).Value = TaxCat.BasisIGST_ForVch
                    KpGridConsumed.Grid.Rows(tmpR1).Cells(GrdTag_OrginalTaxCategory_CGST).Value = TaxCat.BasisCGST_ForVch
                    KpGridConsumed.Grid.Rows(tmpR1).Cells(GrdTag_OrginalTaxCategory_SGST).Value = TaxCat.BasisSGST_ForVch


                    KpGridConsumed.Grid.Rows(tmpR1).Cells(GrdTag_IGSTPer).Value = TaxCat.BasisIGST_ForVch
                    KpGridConsumed.Grid.Rows(tmpR1).Cells(GrdTag_CGSTPer).Value = TaxCat.BasisCGST_ForVch
                    KpGridConsumed.Grid.Rows(tmpR1).Cells(GrdTag_SGSTPer).Value = TaxCat.BasisSGST_ForVch

                Else


                    KpGridConsumed.Grid.Rows(tmpR1).Cells(GrdTag_OrginalTaxCategory_IGST).Value = TaxCat.BasisIGST_ForVch
                    KpGridConsumed.Grid.Rows(tmpR1).Cells(GrdTag_OrginalTaxCategory_CGST).Value = TaxCat.BasisCGST_ForVch
                    KpGridConsumed.Grid.Rows(tmpR1).Cells(GrdTag_OrginalTaxCategory_SGST).Value = TaxCat.BasisSGST_ForVch

                    KpGridConsumed.Grid.Rows(tmpR1).Cells(GrdTag_IGSTPer).Value = TaxCat.BasisIGST_ForVch
                    KpGridConsumed.Grid.Rows(tmpR1).Cells(GrdTag_CGSTPer).Value = TaxCat.BasisCGST_ForVch
                    KpGridConsumed.Grid.Rows(tmpR1).Cells(GrdTag_SGSTPer).Value = TaxCat.BasisSGST_ForVch

                End If


                ' GrdAutuCalculateQty_Consumed runs on the current row after the rates are set and
                ' before the list-price seeding below reads NetPriceAllUnit.
                GrdAutuCalculateQty_Consumed(KpGridConsumed.Grid.CurrentRow.Index)

                ' Same zero-only seeding as for the per-unit selection, but keyed on the row's
                ' Unit column instead.
                If KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Unit).Value = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value And Val(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceMU).Value) = 0 Then
                    KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceMU).Value = KPCurrencyFormat(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceAllUnit).Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                End If

                If KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Unit).Value = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value And Val(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceAU).Value) = 0 Then
                    KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceAU).Value = KPCurrencyFormat(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceAllUnit).Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                End If

                If KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Unit).Value = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value And Val(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceSU).Value) = 0 Then
                    KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceSU).Value = KPCurrencyFormat(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceAllUnit).Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                End If

                ' When all five discount cells are zero, the list price of the row's unit is set
                ' to the net price even if it already held a value, so with no discount the list
                ' price follows the net price. The main-unit value is formatted; the alt and sub
                ' values are copied as stored.
                If KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Unit).Value = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value And Val(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Discount1).Value) = 0 And Val(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Discount2).Value) = 0 And Val(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Discount3).Value) = 0 And Val(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Discount4).Value) = 0 And Val(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Discount5).Value) = 0 Then
                    KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceMU).Value = KPCurrencyFormat(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceAllUnit).Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                End If
                If KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Unit).Value = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value And Val(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Discount1).Value) = 0 And Val(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Discount2).Value) = 0 And Val(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Discount3).Value) = 0 And Val(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Discount4).Value) = 0 And Val(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Discount5).Value) = 0 Then
                    KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceAU).Value = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceAllUnit).Value
                End If
                If KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Unit).Value = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value And Val(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Discount1).Value) = 0 And Val(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Discount2).Value) = 0 And Val(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Discount3).Value) = 0 And Val(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Discount4).Value) = 0 And Val(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Discount5).Value) = 0 Then
                    KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceSU).Value = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceAllUnit).Value
                End If
            End If
            ' Opens the price-discount dialog when the main list price is entered,
            ' VchSer.ItmDiscount is set and none of the five discount cells is visible on the row,
            ' so discounts are entered only through the dialog in that layout. The row's
            ' quantities, units, list price, discount percentages and structure name are handed
            ' over first.
            If KpGridConsumed.Grid.CurrentCell.ColumnIndex = GrdTag_ListPriceMU And e.KeyCode = Keys.Enter And VchSer.ItmDiscount = True And (Not KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Discount1).Visible And Not KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Discount2).Visible And Not KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Discount3).Visible And Not KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Discount4).Visible And Not KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Discount5).Visible) Then

                EnterKey_NotValid = False

                FrmItemPriceDiscount.tmpItemDiscount = True
                FrmItemPriceDiscount.tmpQty = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Qty).Value
                FrmItemPriceDiscount.tmpMainQty = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value
                FrmItemPriceDiscount.tmpAltQty = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value
                FrmItemPriceDiscount.tmpSubQty = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value

                ' Unit conversion factors for the dialog, as ratios to the main quantity; the
                ' Qty-based values are replaced at once by the MainQty-based ones. Example: AltQty
                ' 24 and MainQty 2 give tmpAltConFact 12.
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

                ' Places the dialog at an offset of 50 plus the edited cell's top within the grid
                ' plus the grid's top on the form.
                FrmItemPriceDiscount.TopGridPosition = 50 + KpGridConsumed.Grid.GetCellDisplayRectangle(KpGridConsumed.Grid.CurrentCell.ColumnIndex, KpGridConsumed.Grid.CurrentCell.RowIndex, False).Top + KpGridConsumed.Top
                FrmItemPriceDiscount.ShowDialog(Me)
                ' The structure name chosen in the dialog goes back into the row before the dialog
                ' is disposed, and is then saved to tran2.
                KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_DisStructure).Value = FrmItemPriceDiscount.tmpStructureName
                ' The chosen structure is stored against the tran2 row whose SrNo equals the
                ' zero-based grid row index + 1000 for this form's FormID. Single quotes are doubled so
                ' the name stays inside the SQL string literal.
                tmpQry_vchdata = "UPDATE tran2 SET ItemDisStrature = '" & Replace(FrmItemPriceDiscount.tmpStructureName, "'", "''") & "'    where SrNo = " & KpGridConsumed.Grid.CurrentRow.Index + 1000 & "  and FormID = '" & Replace(FormID, "'", "''") & "'"
                rss_vchData = C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata)
                ' SettingDiscountAccounts receives the structure name and the zero-based row
                ' index, the same index that, plus 1000, forms the SrNo used in tran2.
                SettingDiscountAccounts(FrmItemPriceDiscount.tmpStructureName, KpGridConsumed.Grid.CurrentRow.Index)
                FrmItemPriceDiscount.Dispose()
                ' With the dialog gone, EnterKey_NotValid goes back to True and focus returns to
                ' the grid before the dialog's results are written into the row.
                EnterKey_NotValid = True
                KpGridConsumed.Focus()
                ' The list price, discount percentages and discount amounts are read from the
                ' Vch_tmp values, not from the dialog's own fields. Percentages use the discount
                ' decimals; amounts are stored as they are.
                KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceMU).Value = KPCurrencyFormat(Vch_tmpListPrice, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceAllUnit).Value = KPCurrencyFormat(Vch_tmpListPrice, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Discount1).Value = KPQuantityFormat(Vch_tmpDisPer1, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
                KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Discount2).Value = KPQuantityFormat(Vch_tmpDisPer2, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
                KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Discount3).Value = KPQuantityFormat(Vch_tmpDisPer3, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
                KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Discount4).Value = KPQuantityFormat(Vch_tmpDisPer4, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
                KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Discount5).Value = KPQuantityFormat(Vch_tmpDisPer5, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
                KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_DisAmt1).Value = Vch_tmpDisAmt1
                KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_DisAmt2).Value = Vch_tmpDisAmt2
                KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_DisAmt3).Value = Vch_tmpDisAmt3
                KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_DisAmt4).Value = Vch_tmpDisAmt4
                KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_DisAmt5).Value = Vch_tmpDisAmt5
                ' Only when tmpMainListPrice is True are the effective price and the amount
                ' written. NetAmt is set twice and the MainQty product is what remains. Example:
                ' MainQty 3 at an effective price of 45.50 leaves NetAmt 136.50, rounded to the
                ' currency decimals.
                If tmpMainListPrice = True Then
                    KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_AfterDiscount).Value = KPCurrencyFormat(Vch_tmpDisEffectPrice)
                    KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(Vch_tmpDisEffectPrice, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                    KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value = KPCurrencyFormat(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Qty).Value * Vch_tmpDisEffectPrice, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
                    KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value = KPCurrencyFormat(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value * Vch_tmpDisEffectPrice, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
                End If
            End If

            ' An alt quantity edit derives the sub quantity from the conversion text in
            ' ConFTypeSU, compared with "unit/unit" strings built from the row's unit names.
            ' Example: SubUnit PCS, MainUnit BOX, ConFTypeSU "PCS/BOX", ConFSU 12 and MainQty 3
            ' give SubQty 36. For "alt/sub" the alt quantity is divided instead: AltQty 10 with
            ' ConFSU 2 gives 5.
            If KpGridConsumed.Grid.CurrentCell.ColumnIndex = GrdTag_AltQty Then
                If KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeSU).Value = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value & "/" & KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value Then
                    KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value = KPQuantityFormat(CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_ConFSU).Value) * KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value, GlobalConstant.ConfInventoryVij.AltQtyDecimal)
                ElseIf KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeSU).Value = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value & "/" & KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value Then
                    KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value = KPQuantityFormat(CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value) / CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_ConFSU).Value), GlobalConstant.ConfInventoryVij.AltQtyDecimal)
                ElseIf KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeSU).Value = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value & "/" & KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value Then
                    ' For "main/sub" the main quantity is divided by ConFSU; any other text
                    ' multiplies ConFSU by the alt quantity. Every result is rounded with the
                    ' alt-quantity decimals.
                    KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value = KPQuantityFormat(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value / CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_ConFSU).Value), GlobalConstant.ConfInventoryVij.AltQtyDecimal)
                Else
                    KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value = KPQuantityFormat(CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_ConFSU).Value) * CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value), GlobalConstant.ConfInventoryVij.AltQtyDecimal)
                End If

                ' NetAmt is first priced from the current net price times Qty. The net price is
                ' then rebuilt from the alt list price when ConFTypeAU names the alt and main
                ' units in either order and that price is positive. Example: ListPriceAU 5, AltQty
                ' 24 and Qty 2 give a net price of 60.
                KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value = KPCurrencyFormat(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceAllUnit).Value * KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Qty).Value, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
                If KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeAU).Value = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value & "/" & KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value And Val(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceAU).Value) > 0 Then
                    KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceAU).Value * KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value / KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Qty).Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                ElseIf KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeAU).Value = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value & "/" & KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value And Val(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceAU).Value) > 0 Then
                    KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceAU).Value * KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value / KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Qty).Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                End If

                ' The list price of whichever unit the row uses is then reset to the new net
                ' price, formatted for main and copied as stored for alt and sub.
                If KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Unit).Value = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value Then
                    KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceMU).Value = KPCurrencyFormat(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceAllUnit).Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                ElseIf KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Unit).Value = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value Then
                    KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceAU).Value = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceAllUnit).Value
                ElseIf KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Unit).Value = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value Then
                    KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceSU).Value = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceAllUnit).Value
                End If


                ' When the form-level tmpSubPrice is positive, the amount and net price come from
                ' tmpSubQty times tmpSubPrice. The net price is divided by Qty and then replaced
                ' by the MainQty division. Example: 36 × 2.50 = 90 over MainQty 3 gives 30.
                If tmpSubPrice > 0 Then
                    KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value = KPCurrencyFormat(tmpSubQty * tmpSubPrice, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
                    KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(tmpSubQty * tmpSubPrice / KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Qty).Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                    KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(tmpSubQty * tmpSubPrice / KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                End If

                ' NetAmt is recomputed from the net price and Qty, so the amount from the
                ' sub-price product does not survive. With the example above and Qty also 3, 30 ×
                ' 3 gives 90 again.
                KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value = KPCurrencyFormat(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceAllUnit).Value * KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Qty).Value, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)


                ' The main list price follows the same sub-price rule, again ending on the MainQty
                ' division.
                If tmpSubPrice > 0 Then
                    KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceMU).Value = KPCurrencyFormat(tmpSubQty * tmpSubPrice / KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Qty).Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                    KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceMU).Value = KPCurrencyFormat(tmpSubQty * tmpSubPrice / KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                End If

                ' The all-unit list price and the after-discount price are aligned with the new
                ' prices. The row is then recalculated as if its sub quantity had been edited, and
                ' UpdateRowSetting_Consumed runs for the alt column.
                KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceAllUnit).Value = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceAllUnit).Value
                KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_AfterDiscount).Value = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceMU).Value
                GridCellEditCalculate_Consumed(GrdTag_SubQty, 0, False)
                UpdateRowSetting_Consumed(KpGridConsumed.Grid.CurrentRow.Index, KpGridConsumed.Grid.CurrentCell.ColumnIndex, 0)
            End If



            ' A sub quantity edit sets NetAmt from tmpSubQty times tmpSubPrice, and the net price
            ' from SubQty times the sub list price over MainQty, which overwrites the Qty-based
            ' division. Example: SubQty 36 at 2.50 over MainQty 3 gives 30.
            If KpGridConsumed.Grid.CurrentCell.ColumnIndex = GrdTag_SubQty Then
                KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value = KPCurrencyFormat(tmpSubQty * tmpSubPrice, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
                KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value * KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceSU).Value / KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Qty).Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)

                KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value * KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceSU).Value / KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)

            End If


            ' An amount edit works backward from NetAmt to the base amount, the tax amounts and
            ' the unit price. It then navigates and leaves the handler before the checks and
            ' recalculations further down.
            If KpGridConsumed.Grid.CurrentCell.ColumnIndex = GrdTag_NetAmt Then

                GrdAutuCalculateQty_Consumed(KpGridConsumed.Grid.CurrentRow.Index)

                ' Tax added on top (TaxType 2, not inclusive): the whole amount is the base.
                ' Region 1 uses IGST alone, and any other region splits into CGST and SGST.
                ' Example: NetAmt 1000 at IGST 18 gives IGSTAmt 180 and, for Qty 4, a net price of
                ' 250.
                If STypes.TaxType = 2 And STypes.TaxInclu = False Then
                    KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_AmtBeforTax).Value = KPCurrencyFormat(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value)
                    KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_AmtBeforTax).Value / KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Qty).Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)

                    If STypes.Region = 1 Then
                        KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_IGSTAmt).Value = KPCurrencyFormat((KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_AmtBeforTax).Value * KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_IGSTPer).Value) / 100)
                    Else
                        KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_CGSTAmt).Value = KPCurrencyFormat((KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_AmtBeforTax).Value * KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_CGSTPer).Value) / 100)
                        KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SGSTAmt).Value = KPCurrencyFormat((KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_AmtBeforTax).Value * KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SGSTPer).Value) / 100)
                    End If

                ElseIf STypes.TaxType = 2 And STypes.TaxInclu = True And STypes.CalMRP = False And STypes.TypeTrans = 1 Then
                    If STypes.Region = 1 Then
                        ' Tax-inclusive amount in Region 1: the base is the amount divided by (100
                        ' + IGST), times 100. Example: 1180 at 18% gives a base of 1000 and
                        ' IGSTAmt 180.
                        KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_AmtBeforTax).Value = KPCurrencyFormat(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value / (KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_IGSTPer).Value + 100) * 100)
                        KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_IGSTAmt).Value = KPCurrencyFormat((KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_AmtBeforTax).Value * KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_IGSTPer).Value) / 100)
                    Else
                        ' Other regions first compute the base and each tax the same way. They
                        ' then recompute each tax straight from NetAmt and set the base as NetAmt
                        ' minus both rounded taxes, so base plus the two taxes adds back to
                        ' NetAmt. Example: 1180 at CGST 9 and SGST 9 gives 90 each and a base of
                        ' 1000.
                        KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_AmtBeforTax).Value = KPCurrencyFormat(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value / ((CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_CGSTPer).Value) + CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SGSTPer).Value)) + 100) * 100)
                        KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_CGSTAmt).Value = KPCurrencyFormat((KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_AmtBeforTax).Value * KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_CGSTPer).Value) / 100)
                        KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SGSTAmt).Value = KPCurrencyFormat((KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_AmtBeforTax).Value * KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SGSTPer).Value) / 100)


                        KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_CGSTAmt).Value = KPCurrencyFormat(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value * KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_CGSTPer).Value / (CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_CGSTPer).Value) + CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SGSTPer).Value) + 100))
                        KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SGSTAmt).Value = KPCurrencyFormat(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value * KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SGSTPer).Value / (CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_CGSTPer).Value) + CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SGSTPer).Value) + 100))
                        KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_AmtBeforTax).Value = KPCurrencyFormat(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value - (CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_CGSTAmt).Value) + CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SGSTAmt).Value)))
                    End If
                    ' In the inclusive case the net price is the tax-inclusive amount divided by
                    ' Qty.
                    KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value / KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Qty).Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                End If

                ' EnterKeyGrdTag_NetAmt_Consumed runs before the editor is hidden and the notional
                ' values are recalculated, so both see the tax split above.
                EnterKey_NotValid = True
                EnterKeyGrdTag_NetAmt_Consumed(KpGridConsumed.Grid.CurrentRow.Index, KpGridConsumed.Grid.CurrentCell.ColumnIndex)

                txtNumberConsumed.Visible = False
                CalculateNotional_Consumed()
                ' Navigation rule, read as (not at EnterKeyColIndx and not at column 85) or
                ' EnterKeyColIndx above 85. When a later column was found, focus moves to column j
                ' on the same row; otherwise it moves to column 0 of the next row, which needs a
                ' row below. Example: editing column 40 with the next column at 42 moves to 42.
                ' Editing the last editable column leaves EnterKeyColIndx equal to the current
                ' column and goes to the next row.
                If Not (KpGridConsumed.Grid.CurrentCell.ColumnIndex = EnterKeyColIndx) And Not (KpGridConsumed.Grid.CurrentCell.ColumnIndex = 85) Or EnterKeyColIndx > 85 Then


                    KpGridConsumed.Grid.CurrentCell = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(j)
                    KpGridConsumed.Focus()
                Else
                    KpGridConsumed.Grid.CurrentCell = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index + 1).Cells(0)
                    KpGridConsumed.Focus()
                End If
                KpGridConsumed.Focus()
                Exit Sub
            End If


            ' Columns other than NetAmt and Qty get the generic edit recalculation here. Qty is
            ' handled by the block below and by the later discount and markup recalculation.
            If KpGridConsumed.Grid.CurrentCell.ColumnIndex <> GrdTag_NetAmt And KpGridConsumed.Grid.CurrentCell.ColumnIndex <> GrdTag_Qty Then
                GridCellEditCalculate_Consumed(KpGridConsumed.Grid.CurrentCell.ColumnIndex, 0, False)
            End If

            ' Quantity checks in order: costing for returnable-goods modes, then the stock balance
            ' for the row, then prompts for MRP-wise stock, negative stock and a negative entry.
            If KpGridConsumed.Grid.CurrentCell.ColumnIndex = GrdTag_Qty Then

                ' For voucher types 11, 4 and 39 in the RGP or NRGP mode, the main list price is
                ' replaced by C_MS.ItemCosting for the item, material centre, voucher date and
                ' quantity. The net price copies it, and the row is recalculated as a list-price
                ' edit.
                If (InventryVchtype = 11 Or InventryVchtype = 4 Or InventryVchtype = 39) And (txtMode.TextBox1.Text = "RGP - Returnable Goods" Or txtMode.TextBox1.Text = "NRGP - Non Returnable Goods") Then
                    KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceMU).Value = KPCurrencyFormat(C_MS.ItemCosting(vchData.GridInfoConsumed(KpGridConsumed.Grid.CurrentRow.Index).ItemCode, vchData.GridInfoConsumed(KpGridConsumed.Grid.CurrentRow.Index).MatCentCode, vchData.VchDate, KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Qty).Value), GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                    KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceAllUnit).Value = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceMU).Value
                    GridCellEditCalculate_Consumed(GrdTag_ListPriceMU, 0, False)
                End If
                ' The balance is read for the material centre named in txtMatCent when that box is
                ' visible, otherwise for the row's own material centre code. The date comes from
                ' txtDateNepali, and ModVchCode is passed along.
                If txtMatCent.Visible = True Then
                    tmpCalVali = C_MS.GetStk_Balance(vchData.GridInfoConsumed(KpGridConsumed.Grid.CurrentRow.Index).ItemCode, C_MS.MasterName2Code(txtMatCent.TextBox1.Text, 11), SetDateString_2_DateDDMM(txtDateNepali.TextBox1.Text), ModVchCode)
                Else
                    tmpCalVali = C_MS.GetStk_Balance(vchData.GridInfoConsumed(KpGridConsumed.Grid.CurrentRow.Index).ItemCode, vchData.GridInfoConsumed(KpGridConsumed.Grid.CurrentRow.Index).MatCentCode, SetDateString_2_DateDDMM(txtDateNepali.TextBox1.Text), ModVchCode)
                End If

                ' Compares like with like: the typed quantity plus the free quantity in the row's
                ' unit, against the balance in that unit. Example: unit is main, typed 8, FreeMU 2
                ' and MainStkBalance 9 give tmpCalQty 10 above tmpStkBalance 9.
                If KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Unit).Value = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value Then
                    tmpCalQty = CDbl(txtNumberConsumed.TextBox1.Text) + CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_FreeMU).Value)
                    tmpStkBalance = tmpCalVali.MainStkBalance
                ElseIf KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Unit).Value = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value Then
                    tmpCalQty = CDbl(txtNumberConsumed.TextBox1.Text) + CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_FreeAU).Value)
                    tmpStkBalance = tmpCalVali.AltStkBalance
                ElseIf KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Unit).Value = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value Then
                    tmpCalQty = CDbl(txtNumberConsumed.TextBox1.Text) + CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_FreeSU).Value)
                    tmpStkBalance = tmpCalVali.SubStkBalance
                End If

                ' With MRP-wise details on, CheckMRPRowCount is called with the item, the material
                ' centre from txtMatCent, the default bin and the voucher code. Only when it
                ' returns True is tmpCheckEditMRPPrice_Consumed_MRPMainQty tested.
                If GlobalConstant.ConfInventoryVij.MRPWiseDetails = True And C_MS.CheckMRPRowCount(vchData.GridInfoConsumed(KpGridConsumed.Grid.CurrentRow.Index).ItemCode, C_MS.MasterName2Code(txtMatCent.TextBox1.Text, 11), C_MS.MasterMC2BinDefCode(vchData.MatCent), vchData.VchCode, False, tmpCheckEditMRPPrice_Consumed_MRP, tmpCheckEditMRPPrice_Consumed_SalePrice1, tmpCheckEditMRPPrice_Consumed_SalePrice2, tmpCheckEditMRPPrice_Consumed_SalePrice3, tmpCheckEditMRPPrice_Consumed_MRPMainQty) = True Then

                    ' For voucher types 9 and 10, the prompt appears when that MRP quantity is
                    ' negative, or positive and below the row's Qty; an MRP quantity of exactly 0
                    ' does not prompt. Example: MRP quantity 5 with Qty 7 prompts, and with Qty 5
                    ' it does not.
                    If ((InventryVchtype = 9 Or InventryVchtype = 10) And KpGridConsumed.Grid.CurrentCell.ColumnIndex = GrdTag_Qty) And (tmpCheckEditMRPPrice_Consumed_MRPMainQty < 0 Or (tmpCheckEditMRPPrice_Consumed_MRPMainQty > 0 And KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Qty).Value > tmpCheckEditMRPPrice_Consumed_MRPMainQty)) Then
                        YesNoClick = 0
                        frmMsgYesNo.tmpfocusNo = True
                        frmMsgYesNo.MsgImg.Image = My.Resources.AutoNo
                        frmMsgYesNo.lblTitle.Text = "Invalid Data !"
                        frmMsgYesNo.lblMsg.Text = "MRP wise stock of Item ( " & KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_ItmName).Value & " ) is going negative. Do you want to Continue ?"
                        frmMsgYesNo.ShowDialog(Me)
                        frmMsgYesNo.Dispose()
                        ' If YesNoClick is still 0 after the dialog, the editor is placed back
                        ' over the cell from its display rectangle plus the grid's offset,
                        ' refilled with the Qty cell's value and focused. The handler then returns
                        ' without moving on; the same reopen sequence follows each rejected prompt
                        ' below.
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

                ' For the listed voucher types, the prompt needs the row's item to keep stock,
                ' NegativeStk above 0, and either a total balance already below zero or tmpCalQty
                ' above the unit balance. Against Challan and Against Order modes are excluded,
                ' and ItemMasterMaintainStk is checked again before prompting.
                If (InventryVchtype = 9 Or InventryVchtype = 6 Or InventryVchtype = 11 Or InventryVchtype = 10 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 8) And vchData.GridInfoConsumed(KpGridConsumed.Grid.CurrentRow.Index).ItemMaintainStkBalance = True And GlobalConstant.ConfWarningVij.NegativeStk > 0 And KpGridConsumed.Grid.CurrentCell.ColumnIndex = GrdTag_Qty And (tmpCalVali.StkBalance < 0 Or tmpCalQty > tmpStkBalance) And txtMode.TextBox1.Text <> "Against Challan" And txtMode.TextBox1.Text <> "Against Order" Then

                    If C_MS.ItemMasterMaintainStk(vchData.GridInfoConsumed(KpGridConsumed.Grid.CurrentRow.Index).ItemCode) Then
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


                ' A negative entry that brings the total balance to zero or below raises the same
                ' prompt. For example, a balance of 5 with -5 or -7 entered.
                If vchData.GridInfoConsumed(KpGridConsumed.Grid.CurrentRow.Index).ItemMaintainStkBalance = True And KpGridConsumed.Grid.CurrentCell.ColumnIndex = GrdTag_Qty And tmpCalVali.StkBalance + CDbl(txtNumberConsumed.TextBox1.Text) <= 0 And CDbl(txtNumberConsumed.TextBox1.Text) < 0 Then
                    If C_MS.ItemMasterMaintainStk(vchData.GridInfoConsumed(KpGridConsumed.Grid.CurrentRow.Index).ItemCode) Then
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
            End If

            ' tmpCritical holds MinQty and ReOrdQty for the item. ItemObj.SetCritical decides
            ' whether any level check runs at all.
            Dim tmpCritical As MasterService.udtItemCriticalLevel
            Dim ItemObj As NewMasterService.udtMasterItem

            ' Item info is loaded on every Enter that gets this far, whatever the column, but the
            ' level checks below act only on Qty edits.
            ItemObj = NewMasterService.LoadItemInfo_Vch(vchData.GridInfoConsumed(KpGridConsumed.Grid.CurrentCell.RowIndex).ItemCode, "", False, 0, 9, vchData.VchDate)
            If ItemObj.SetCritical = True Then

                ' Critical levels are looked up by party for voucher types 8, 5 and 6, and by
                ' material centre for the rest.
                If InventryVchtype = 8 Or InventryVchtype = 5 Or InventryVchtype = 6 Then
                    tmpCritical = C_MS.Get_CriticalLevel(vchData.GridInfoConsumed(KpGridConsumed.Grid.CurrentCell.RowIndex).ItemCode, vchData.Party)
                Else
                    tmpCritical = C_MS.Get_CriticalLevel(vchData.GridInfoConsumed(KpGridConsumed.Grid.CurrentCell.RowIndex).ItemCode, vchData.MatCent)
                End If


                ' MinimumLevel 1: the projected figure is the balance minus the typed quantity
                ' plus FreeMU, and a positive MinQty above it prompts. Example: balance 20, typed
                ' 15 and FreeMU 0 give 5, which prompts against MinQty 10 but not against MinQty
                ' 4.
                If GlobalConstant.ConfWarningVij.MinimumLevel = 1 And KpGridConsumed.Grid.CurrentCell.ColumnIndex = GrdTag_Qty And tmpCalVali.StkBalance - CDbl(txtNumberConsumed.TextBox1.Text) + KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_FreeMU).Value < tmpCritical.MinQty And tmpCritical.MinQty > 0 Then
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

                ' MinimumLevel 2 uses the same projected figure but prompts when it is above a
                ' positive MinQty. With the numbers above, MinQty 4 prompts and MinQty 10 does
                ' not.
                If GlobalConstant.ConfWarningVij.MinimumLevel = 2 And KpGridConsumed.Grid.CurrentCell.ColumnIndex = GrdTag_Qty And tmpCalVali.StkBalance - CDbl(txtNumberConsumed.TextBox1.Text) + KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_FreeMU).Value > tmpCritical.MinQty And tmpCritical.MinQty > 0 Then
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
                ' ReorderLevel 1 and 2 share the same test against a positive ReOrdQty and differ
                ' only in whether the message ends with a question. Example: a projected 5 against
                ' ReOrdQty 8 prompts under either setting.
                If GlobalConstant.ConfWarningVij.ReorderLevel = 1 And KpGridConsumed.Grid.CurrentCell.ColumnIndex = GrdTag_Qty And tmpCalVali.StkBalance - CDbl(txtNumberConsumed.TextBox1.Text) + KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_FreeMU).Value < tmpCritical.ReOrdQty And tmpCritical.ReOrdQty > 0 Then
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
                End If
                If GlobalConstant.ConfWarningVij.ReorderLevel = 2 And KpGridConsumed.Grid.CurrentCell.ColumnIndex = GrdTag_Qty And tmpCalVali.StkBalance - CDbl(txtNumberConsumed.TextBox1.Text) + KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_FreeMU).Value < tmpCritical.ReOrdQty And tmpCritical.ReOrdQty > 0 Then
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

            ' With zero validation on for the series, an edit of the Qty, alt or sub column is
            ' rejected when Qty reads as zero. Both Qty and MainQty are then set to 0, a message
            ' is shown, and the handler returns without moving.
            If VchSer.ConfigZeroValidation = True Then
                If KpGridConsumed.Grid.CurrentCell.ColumnIndex = GrdTag_Qty Or KpGridConsumed.Grid.CurrentCell.ColumnIndex = GrdTag_AltQty Or KpGridConsumed.Grid.CurrentCell.ColumnIndex = GrdTag_SubQty Then
                    If VchSer.udtConfigZeroValid.ZeroItemMainQty = True And Val(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Qty).Value) = 0 Then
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
                ' A net price that reads as zero is rejected the same way when ZeroItemMainPrice
                ' is set; the cell is reset to "0.00" and focus goes back to the grid.
                If KpGridConsumed.Grid.CurrentCell.ColumnIndex = GrdTag_NetPriceAllUnit Then
                    If VchSer.udtConfigZeroValid.ZeroItemMainPrice = True And Val(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceAllUnit).Value) = 0 Then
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
                    If VchSer.udtConfigZeroValid.ZeroItemMainAmount = True And Val(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value) = 0 Then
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

            ' For the listed voucher types with MinimumSalePrice above 0, a net price below the
            ' item's floor at the voucher date prompts. Example: a floor of 95 and a price of 90
            ' prompts.
            Dim tmpMinSalePrice As Double
            If (InventryVchtype = 9 Or InventryVchtype = 12 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 11 Or InventryVchtype = 26) And KpGridConsumed.Grid.CurrentCell.ColumnIndex = GrdTag_NetPriceAllUnit And GlobalConstant.ConfWarningVij.MinimumSalePrice > 0 Then

                ' TreatPurPriceMSP switches the floor from the item's minimum sale price to its
                ' minimum purchase price.
                If Not GlobalConstant.ConfWarningVij.TreatPurPriceMSP Then
                    tmpMinSalePrice = C_MS.GetItemMinimumSalePrice(vchData.GridInfoConsumed(KpGridConsumed.Grid.CurrentRow.Index).ItemCode, vchData.VchDate)
                Else
                    tmpMinSalePrice = C_MS.GetItemMinimumPurchasePrice(vchData.GridInfoConsumed(KpGridConsumed.Grid.CurrentRow.Index).ItemCode, vchData.VchDate)
                End If

                If KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceAllUnit).Value < tmpMinSalePrice Then
                    YesNoClick = 0
                    frmMsgYesNo.tmpfocusNo = True
                    frmMsgYesNo.MsgImg.Image = My.Resources.AutoNo
                    frmMsgYesNo.lblTitle.Text = "Minimum Sale Price !"
                    frmMsgYesNo.lblMsg.Text = "Item  - " & KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_ItmName).Value & " is being sold less then the minimum sale price (" & KPCurrencyFormat(tmpMinSalePrice, 2) & "/" & KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value & " ). Would you like to continue ?"
                    frmMsgYesNo.tmpfocusNo = True
                    frmMsgYesNo.ShowDialog(Me)
                    frmMsgYesNo.Dispose()
                    ' On 0 or 27 the editor regains focus and the handler returns, leaving the
                    ' typed price in the cell.
                    If YesNoClick = 27 Or YesNoClick = 0 Then
                        txtNumberConsumed.Focus()
                        Exit Sub
                    Else
                        KpGridConsumed.Focus()
                    End If
                End If
            End If

            ' Discount recalculation follows any change to Qty, the main list price or a discount
            ' percentage. It runs after the checks, so a rejected entry returns before it.
            If KpGridConsumed.Grid.CurrentCell.ColumnIndex = GrdTag_Qty Or KpGridConsumed.Grid.CurrentCell.ColumnIndex = GrdTag_ListPriceMU Or KpGridConsumed.Grid.CurrentCell.ColumnIndex = GrdTag_Discount1 Or KpGridConsumed.Grid.CurrentCell.ColumnIndex = GrdTag_Discount2 Or KpGridConsumed.Grid.CurrentCell.ColumnIndex = GrdTag_Discount3 Or KpGridConsumed.Grid.CurrentCell.ColumnIndex = GrdTag_Discount4 Or KpGridConsumed.Grid.CurrentCell.ColumnIndex = GrdTag_Discount5 Then
                CalculateDis_Consumed(0, False)
            End If


            ' Markup recalculation follows Qty, the main list price or any of the five markup
            ' columns.
            If KpGridConsumed.Grid.CurrentCell.ColumnIndex = GrdTag_Qty Or KpGridConsumed.Grid.CurrentCell.ColumnIndex = GrdTag_ListPriceMU Or KpGridConsumed.Grid.CurrentCell.ColumnIndex = GrdTag_Markup1 Or KpGridConsumed.Grid.CurrentCell.ColumnIndex = GrdTag_Markup2 Or KpGridConsumed.Grid.CurrentCell.ColumnIndex = GrdTag_Markup3 Or KpGridConsumed.Grid.CurrentCell.ColumnIndex = GrdTag_Markup4 Or KpGridConsumed.Grid.CurrentCell.ColumnIndex = GrdTag_Markup5 Then
                CalculateMark_Consumed(0, False)
            End If


            ' Skip path, taken when VchSer.SkipItmQty is set or the current column's grdTypes
            ' entry is 2. The editor is hidden, focus moves by the same rule as above, and the
            ' handler returns without UpdateRowSetting_Consumed or the final notional
            ' recalculation.
            If VchSer.SkipItmQty Or grdTypes(KpGridConsumed.Grid.CurrentCell.ColumnIndex) = 2 Then

                e.Handled = True
                ' CheckSkipPopForm_Consumed is called for the next editable column unless that
                ' column is 78; navigation still happens either way.
                If EnterKeyColIndx <> 78 Then CheckSkipPopForm_Consumed(EnterKeyColIndx)

                txtNumberConsumed.Visible = False

                If Not (KpGridConsumed.Grid.CurrentCell.ColumnIndex = EnterKeyColIndx) And Not (KpGridConsumed.Grid.CurrentCell.ColumnIndex = 85) Or EnterKeyColIndx > 85 Then
                    KpGridConsumed.Grid.CurrentCell = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(j)
                    KpGridConsumed.Focus()
                Else
                    KpGridConsumed.Grid.CurrentCell = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index + 1).Cells(0)
                    KpGridConsumed.Focus()
                End If

                Exit Sub
            End If
            ' Every column except Qty gets UpdateRowSetting_Consumed on the normal path, before
            ' the move.
            If Not KpGridConsumed.Grid.CurrentCell.ColumnIndex = GrdTag_Qty Then
                UpdateRowSetting_Consumed(KpGridConsumed.Grid.CurrentRow.Index, KpGridConsumed.Grid.CurrentCell.ColumnIndex, 0)
            End If

            ' Same move rule as on the amount path: column j on this row, or column 0 of the next
            ' row.
            If Not (KpGridConsumed.Grid.CurrentCell.ColumnIndex = EnterKeyColIndx) And Not (KpGridConsumed.Grid.CurrentCell.ColumnIndex = 85) Or EnterKeyColIndx > 85 Then


                KpGridConsumed.Grid.CurrentCell = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(j)
                KpGridConsumed.Focus()
            Else
                KpGridConsumed.Grid.CurrentCell = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index + 1).Cells(0)
                KpGridConsumed.Focus()
            End If


            ' The editor is hidden only after the move, so CurrentCell already points at the next
            ' cell when the grid takes focus.
            txtNumberConsumed.Visible = False
            KpGridConsumed.Focus()

        End If


        ' Reached by every key other than Enter and Escape, and by Enter paths that run to the
        ' end. The early returns above skip it, except the amount path, which calls it itself.
        CalculateNotional_Consumed()

        Exit Sub

' Shared error exit: the message shows Err.Description under the title "Error !!", then the editor
' is hidden and the grid refocused. No cell values are rolled back.
Err_Sub:
        frmMsgOk.lblTitle.Text = "Error !!"
        frmMsgOk.lblMsg.Text = Err.Description
        frmMsgOk.ShowDialog(Me)
        frmMsgOk.Dispose()

        txtNumberConsumed.Visible = False
        KpGridConsumed.Focus()

    End Sub

End Class
