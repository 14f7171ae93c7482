' Handles the Enter key on two columns of the consumed-items grid, working on the current row each
' time. On the list-price column it copies that row's quantities, units, prices and discounts into
' FrmItemPriceDiscount's fields and shows that form as a modal dialog. It then writes the chosen
' discount structure and the Vch_tmp price and discount values back into the grid and into tran2,
' and recomputes the per-unit net prices. On the MC column it opens the ListMCConsumed picker over
' the cell. Both handlers end with UpdateRowSetting_Consumed; CompInfo.EnterKey_NotValid stays
' False while the dialog is open.
Imports System.Math
Imports BarcodeLib.Barcode
Imports System.Drawing.Printing
Imports ADODB
Partial Public Class frmInventryVch_ReStr
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The dialog route runs only when the current cell is the visible list-price column, item
    ''' discounts are on for the voucher series, and all five discount cells in the row are hidden.
    ''' The per-unit net-price refresh and the tran2 update after the If run on every call.
    ''' </summary>
    Private Sub EnterKeyGrdTag_ListPriceMU_Consumed(ByRef GridRowIndex As Integer, ByRef GridColIndex As Integer)

        'List Price MU
        If KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceMU).Visible = True And KpGridConsumed.Grid.CurrentCell.ColumnIndex = GrdTag_ListPriceMU And _
            VchSer.ItmDiscount = True And KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Discount1).Visible = False And _
            KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Discount2).Visible = False And KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Discount3).Visible = False And _
            KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Discount4).Visible = False And KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Discount5).Visible = False Then

            ' Stays False until the dialog closes, when the flag is set back to True.
            CompInfo.EnterKey_NotValid = False
            FrmItemPriceDiscount.tmpItemDiscount = True
            ' Every value the dialog needs is placed in its fields before ShowDialog, because the
            ' form only reads them after it opens.
            FrmItemPriceDiscount.tmpQty = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Qty).Value
            FrmItemPriceDiscount.tmpMainQty = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value
            FrmItemPriceDiscount.tmpAltQty = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value
            FrmItemPriceDiscount.tmpSubQty = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value
            FrmItemPriceDiscount.tmpAltConFact = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value / KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Qty).Value
            ' This assignment replaces the one above, so the factor passed is AltQty / MainQty.
            ' For example, AltQty 12 and MainQty 4 give 3.
            FrmItemPriceDiscount.tmpAltConFact = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value / KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value
            FrmItemPriceDiscount.tmpSubConFact = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value / KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Qty).Value
            ' Likewise replaces the line above, so the factor is SubQty / MainQty.
            FrmItemPriceDiscount.tmpSubConFact = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value / KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value
            FrmItemPriceDiscount.tmpUnit = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Unit).Value
            FrmItemPriceDiscount.tmpMainUnit = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value
            FrmItemPriceDiscount.tmpAltUnit = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value
            FrmItemPriceDiscount.tmpSubUnit = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value
            FrmItemPriceDiscount.tmpMRPPrice = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_ItemMRP).Value
            FrmItemPriceDiscount.tmpListPrice = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceMU).Value
            FrmItemPriceDiscount.tmpDisPer1 = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Discount1).Value
            FrmItemPriceDiscount.tmpDisPer2 = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Discount2).Value
            FrmItemPriceDiscount.tmpDisPer3 = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Discount3).Value
            FrmItemPriceDiscount.tmpDisPer4 = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Discount4).Value
            FrmItemPriceDiscount.tmpDisPer5 = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Discount5).Value
            FrmItemPriceDiscount.tmpStructureName = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_DisStructure).Value
            ' Sets the dialog's top edge 50 pixels below the current cell's top, measured on the
            ' form by adding the grid's own Top.
            FrmItemPriceDiscount.TopGridPosition = 50 + KpGridConsumed.Grid.GetCellDisplayRectangle(KpGridConsumed.Grid.CurrentCell.ColumnIndex, KpGridConsumed.Grid.CurrentCell.RowIndex, False).Top + KpGridConsumed.Top

            ' Modal call: nothing below runs until the dialog is closed.
            FrmItemPriceDiscount.ShowDialog(Me)

            ' The structure name is read back here, before Dispose on the dialog further down.
            KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_DisStructure).Value = FrmItemPriceDiscount.tmpStructureName
            ' Apostrophes in the structure name and FormID are doubled so they stay inside the SQL
            ' literals. The row is matched by SrNo = grid row index + 1000, so grid row 0 maps to
            ' SrNo 1000.
            tmpQry_vchdata = "UPDATE tran2 SET ItemDisStrature = '" & Replace(FrmItemPriceDiscount.tmpStructureName, "'", "''") & "'    where SrNo = " & KpGridConsumed.Grid.CurrentRow.Index + 1000 & "  and FormID = '" & Replace(FormID, "'", "''") & "'"
            rss_vchData = C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)

            ' Passes the chosen structure name and the grid row index on to
            ' SettingDiscountAccounts.
            SettingDiscountAccounts(FrmItemPriceDiscount.tmpStructureName, KpGridConsumed.Grid.CurrentRow.Index)

            FrmItemPriceDiscount.Dispose()
            CompInfo.EnterKey_NotValid = True
            ' Returns focus to the grid after the modal dialog, then pauses the UI thread for 10
            ' ms.
            KpGridConsumed.Focus()
            System.Threading.Thread.Sleep(10)

            ' The all-unit list price is always formatted to 2 decimals, while the columns below
            ' use the configured price and discount decimals.
            KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceAllUnit).Value = KPCurrencyFormat(Vch_tmpListPrice, 2)
            KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Discount1).Value = KPQuantityFormat(Vch_tmpDisPer1, ConfInventoryVij.ItemDiscountPriceDecimal)
            KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Discount2).Value = KPQuantityFormat(Vch_tmpDisPer2, ConfInventoryVij.ItemDiscountPriceDecimal)
            KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Discount3).Value = KPQuantityFormat(Vch_tmpDisPer3, ConfInventoryVij.ItemDiscountPriceDecimal)
            KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Discount4).Value = KPQuantityFormat(Vch_tmpDisPer4, ConfInventoryVij.ItemDiscountPriceDecimal)
            KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Discount5).Value = KPQuantityFormat(Vch_tmpDisPer5, ConfInventoryVij.ItemDiscountPriceDecimal)
            ' Discount amounts are copied from the Vch_tmp fields without formatting.
            KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_DisAmt1).Value = Vch_tmpDisAmt1
            KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_DisAmt2).Value = Vch_tmpDisAmt2
            KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_DisAmt3).Value = Vch_tmpDisAmt3
            KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_DisAmt4).Value = Vch_tmpDisAmt4
            KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_DisAmt5).Value = Vch_tmpDisAmt5

            ' The list price, after-discount price and net amount are rewritten only when
            ' tmpMainListPrice is True. Otherwise those cells keep their earlier values.
            If tmpMainListPrice = True Then

                KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceMU).Value = KPCurrencyFormat(Vch_tmpListPrice, ConfInventoryVij.ItemPriceDecimal)
                KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_AfterDiscount).Value = KPCurrencyFormat(Vch_tmpDisEffectPrice, ConfInventoryVij.ItemPriceDecimal)
                KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(Vch_tmpDisEffectPrice, ConfInventoryVij.ItemPriceDecimal)
                KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value = KPCurrencyFormat((KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Qty).Value * (Vch_tmpDisEffectPrice)), ConfDefaultInfoVij.CurrencyDecimalPlace)
                ' Overwrites the net amount from the line above, so the stored value is MainQty ×
                ' discounted price. For example, 10 × 25.50 = 255.00 at the currency decimal
                ' places.
                KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value = KPCurrencyFormat((KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value * (Vch_tmpDisEffectPrice)), ConfDefaultInfoVij.CurrencyDecimalPlace)
            End If
        End If
        ' Val returns 0 for empty or non-numeric text, so a zero or blank quantity skips the
        ' division.
        If Val(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Qty).Value) > 0 Then

            KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceMU).Value = KPCurrencyFormat(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value / KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Qty).Value, ConfInventoryVij.ItemPriceDecimal)
        End If
        ' Writes the same NetPriceMU cell as the block above, so when MainQty > 0 this result
        ' wins. For example, NetAmt 255 over MainQty 10 gives 25.50.
        If Val(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value) > 0 Then

            KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceMU).Value = KPCurrencyFormat(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value / KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value, ConfInventoryVij.ItemPriceDecimal)
        End If
        ' Net price per alternate unit. With NetAmt 255 and AltQty 30, it is 8.50.
        If Val(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value) > 0 Then

            KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceAU).Value = KPCurrencyFormat(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value / KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value, ConfInventoryVij.ItemPriceDecimal)
        End If
        ' Net price per sub unit, computed from the same net amount with SubQty as the divisor.
        If Val(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value) > 0 Then

            KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceSU).Value = KPCurrencyFormat(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value / KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value, ConfInventoryVij.ItemPriceDecimal)
        End If
        ' The three prices are put into the SQL without quotes and so must be plain numbers. Grid
        ' row 0 matches SrNo 1001 here, and rows with MainQty 0 in tran2 are left untouched.
        tmpQry_vchdata = "UPDATE tran2 SET  NetPriceMU = " & KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceMU).Value & " , NetPriceAU = " & KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceAU).Value & " , NetPriceSU = " & KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceSU).Value & "  where SrNo = " & KpGridConsumed.Grid.CurrentRow.Index + 1001 & " and MainQty <> 0  and FormID = '" & Replace(FormID, "'", "''") & "'"
        rss_vchData = C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)

        ' Passes the current row, the current column and 0 to UpdateRowSetting_Consumed once the
        ' prices are stored.
        UpdateRowSetting_Consumed(KpGridConsumed.Grid.CurrentRow.Index, KpGridConsumed.Grid.CurrentCell.ColumnIndex, 0)
    End Sub

    ''' <summary>
    ''' Opens the MC pick list when Enter is pressed on an empty MC cell, unless txtMatCent is
    ''' already visible.
    ''' </summary>
    Private Sub EnterKeyGrdTag_MC_Consumed(ByRef GridRowIndex As Integer, ByRef GridColIndex As Integer)
        ' While txtMatCent is shown, this handler does nothing, and not even
        ' UpdateRowSetting_Consumed runs.
        If txtMatCent.Visible = True Then

        Else

            ' Len returns 0 for an empty string and for a cell holding Nothing, so both count as
            ' empty.
            If KpGridConsumed.Grid.CurrentCell.ColumnIndex = GrdTag_MC And Len(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_MC).Value) = 0 Then

                ListMCConsumed.TextBox1.Text = ""
                ' The text is empty, so TextBox places the caret at the end (position 0).
                ListMCConsumed.TextBox1.SelectionStart = 1
                ' Places the list over the current cell in form coordinates, using the cell's
                ' rectangle plus the grid's Left and Top, and matches the cell's width.
                ListMCConsumed.Left = KpGridConsumed.Grid.GetCellDisplayRectangle(KpGridConsumed.Grid.CurrentCell.ColumnIndex, KpGridConsumed.Grid.CurrentCell.RowIndex, False).Left + KpGridConsumed.Left
                ListMCConsumed.Top = KpGridConsumed.Grid.GetCellDisplayRectangle(KpGridConsumed.Grid.CurrentCell.ColumnIndex, KpGridConsumed.Grid.CurrentCell.RowIndex, False).Top + KpGridConsumed.Top
                ListMCConsumed.Width = KpGridConsumed.Grid.GetCellDisplayRectangle(KpGridConsumed.Grid.CurrentCell.ColumnIndex, KpGridConsumed.Grid.CurrentCell.RowIndex, False).Width
                ListMCConsumed.Visible = True
                ListMCConsumed.Focus()
                ' Clears and positions the text again after Focus, giving the same empty state the
                ' search starts from.
                ListMCConsumed.TextBox1.Text = ""
                ListMCConsumed.TextBox1.SelectionStart = 1
                If ListMCConsumed.ListBox1.Items.Count > 0 Then
                    ' A space followed by a backspace goes to the control that has focus. This
                    ' produces input events while leaving the search text empty, and it happens
                    ' only when the list has entries.
                    System.Windows.Forms.SendKeys.Send(" ")
                    System.Windows.Forms.SendKeys.Send("{backspace}")
                End If
            End If
            ' The same test and steps run a second time. Nothing above writes the MC cell, so the
            ' test does not depend on the first block's outcome.
            If KpGridConsumed.Grid.CurrentCell.ColumnIndex = GrdTag_MC And Len(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_MC).Value) = 0 Then

                ListMCConsumed.TextBox1.Text = ""
                ListMCConsumed.TextBox1.SelectionStart = 1
                ListMCConsumed.Left = KpGridConsumed.Grid.GetCellDisplayRectangle(KpGridConsumed.Grid.CurrentCell.ColumnIndex, KpGridConsumed.Grid.CurrentCell.RowIndex, False).Left + KpGridConsumed.Left
                ListMCConsumed.Top = KpGridConsumed.Grid.GetCellDisplayRectangle(KpGridConsumed.Grid.CurrentCell.ColumnIndex, KpGridConsumed.Grid.CurrentCell.RowIndex, False).Top + KpGridConsumed.Top
                ListMCConsumed.Width = KpGridConsumed.Grid.GetCellDisplayRectangle(KpGridConsumed.Grid.CurrentCell.ColumnIndex, KpGridConsumed.Grid.CurrentCell.RowIndex, False).Width
                ListMCConsumed.Visible = True
                ListMCConsumed.Focus()
                ListMCConsumed.TextBox1.Text = ""
                ListMCConsumed.TextBox1.SelectionStart = 1
                If ListMCConsumed.ListBox1.Items.Count > 0 Then
                    System.Windows.Forms.SendKeys.Send(" ")
                    System.Windows.Forms.SendKeys.Send("{backspace}")
                End If
            End If
            ' Runs after the picker setup whether or not the list was opened, because it sits
            ' outside both If blocks.
            UpdateRowSetting_Consumed(KpGridConsumed.Grid.CurrentRow.Index, KpGridConsumed.Grid.CurrentCell.ColumnIndex, 0)
        End If

    End Sub

End Class
