' Handles the Enter key in two columns of the consumed-items grid on the inventory voucher form.
' In the list-price column, it passes the current row's quantities, units, prices and discounts to
' the item price discount dialog. After the dialog closes, it writes the chosen discount structure
' and the recomputed prices back to the grid and to the tran2 work table, matching rows by FormID
' and a row-based SrNo. In the MC column, it opens the ListMCConsumed popup over an empty cell.
' Both handlers take the current row and cell from the grid itself, and each ends by calling
' UpdateRowSetting_Consumed for that cell when it acts.
Imports VB = Microsoft.VisualBasic
Imports ADODB
Partial Public Class frmInventryVch
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Acts only when all of these hold: the current cell is the visible list-price column,
    ''' VchSer.ItmDiscount is on, and all five discount cells of the row are hidden. Otherwise it
    ''' does nothing. EnterKey_NotValid is False while the dialog is open and is set back to True
    ''' afterwards.
    ''' </summary>
    Private Sub EnterKeyGrdTag_ListPriceMU_Consumed(ByRef GridRowIndex As Integer, ByRef GridColIndex As Integer)
        If KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceMU).Visible = True And KpGridConsumed.Grid.CurrentCell.ColumnIndex = GrdTag_ListPriceMU And VchSer.ItmDiscount = True And KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Discount1).Visible = False And KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Discount2).Visible = False And KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Discount3).Visible = False And KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Discount4).Visible = False And KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Discount5).Visible = False Then
            EnterKey_NotValid = False

            FrmItemPriceDiscount.tmpItemDiscount = True
            ' The dialog receives the row's quantities, units, prices, discount percents and
            ' structure name through its tmp fields before ShowDialog.
            FrmItemPriceDiscount.tmpQty = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Qty).Value
            FrmItemPriceDiscount.tmpMainQty = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value
            FrmItemPriceDiscount.tmpAltQty = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value
            FrmItemPriceDiscount.tmpSubQty = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value

            ' Each conversion factor is assigned twice and the second assignment wins, so both
            ' factors are divided by MainQty. For example, MainQty 10 and AltQty 120 give
            ' tmpAltConFact 12.
            FrmItemPriceDiscount.tmpAltConFact = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value / KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Qty).Value
            FrmItemPriceDiscount.tmpAltConFact = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value / KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value
            FrmItemPriceDiscount.tmpSubConFact = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value / KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Qty).Value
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

            ' Places the dialog 50 pixels below the current cell's top edge, in form coordinates.
            ' For example, a cell top of 40 inside a grid whose Top is 200 gives 290.
            FrmItemPriceDiscount.TopGridPosition = 50 + KpGridConsumed.Grid.GetCellDisplayRectangle(KpGridConsumed.Grid.CurrentCell.ColumnIndex, KpGridConsumed.Grid.CurrentCell.RowIndex, False).Top + KpGridConsumed.Top

            FrmItemPriceDiscount.ShowDialog(Me)

            ' Copies back the structure name left in the dialog's field, whether or not it was
            ' changed.
            KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_DisStructure).Value = FrmItemPriceDiscount.tmpStructureName

            ' The tran2 row for grid row n has SrNo n + 1000, so grid row 0 matches SrNo 1000.
            ' Single quotes are doubled so the names fit inside the SQL literals.
            tmpQry_vchdata = "UPDATE tran2 SET ItemDisStrature = '" & Replace(FrmItemPriceDiscount.tmpStructureName, "'", "''") & "'    where SrNo = " & KpGridConsumed.Grid.CurrentRow.Index + 1000 & "  and FormID = '" & Replace(FormID, "'", "''") & "'"
            rss_vchData = C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)

            ' Passes the chosen structure and the grid row index on to SettingDiscountAccounts.
            SettingDiscountAccounts(FrmItemPriceDiscount.tmpStructureName, KpGridConsumed.Grid.CurrentRow.Index)

            ' The dialog is disposed only after all its fields have been read. The values written
            ' below come from the form's Vch_tmp variables, not from the dialog.
            FrmItemPriceDiscount.Dispose()
            EnterKey_NotValid = True
            KpGridConsumed.Focus()

            System.Threading.Thread.Sleep(10)

            ' The all-unit list price is always formatted to 2 decimals. The other prices use
            ' ItemPriceDecimal, and the discount percents use ItemDiscountPriceDecimal. The
            ' discount amounts are stored as they are, without formatting.
            KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceAllUnit).Value = KPCurrencyFormat(Vch_tmpListPrice, 2)
            KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Discount1).Value = KPQuantityFormat(Vch_tmpDisPer1, ConfInventoryVij.ItemDiscountPriceDecimal)
            KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Discount2).Value = KPQuantityFormat(Vch_tmpDisPer2, ConfInventoryVij.ItemDiscountPriceDecimal)
            KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Discount3).Value = KPQuantityFormat(Vch_tmpDisPer3, ConfInventoryVij.ItemDiscountPriceDecimal)
            KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Discount4).Value = KPQuantityFormat(Vch_tmpDisPer4, ConfInventoryVij.ItemDiscountPriceDecimal)
            KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Discount5).Value = KPQuantityFormat(Vch_tmpDisPer5, ConfInventoryVij.ItemDiscountPriceDecimal)

            KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_DisAmt1).Value = Vch_tmpDisAmt1
            KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_DisAmt2).Value = Vch_tmpDisAmt2
            KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_DisAmt3).Value = Vch_tmpDisAmt3
            KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_DisAmt4).Value = Vch_tmpDisAmt4
            KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_DisAmt5).Value = Vch_tmpDisAmt5


            ' The price and amount cells are rewritten only when tmpMainListPrice is True.
            ' Otherwise they keep their earlier values, while the discount columns above are still
            ' updated.
            If tmpMainListPrice = True Then
                KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceMU).Value = KPCurrencyFormat(Vch_tmpListPrice, ConfInventoryVij.ItemPriceDecimal)
                KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_AfterDiscount).Value = KPCurrencyFormat(Vch_tmpDisEffectPrice, ConfInventoryVij.ItemPriceDecimal)
                KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(Vch_tmpDisEffectPrice, ConfInventoryVij.ItemPriceDecimal)
                ' NetAmt is first set to Qty times the effective price and then overwritten by the
                ' next line with MainQty times that price. For example, MainQty 4 at 25.50 gives
                ' 102.00 in CurrencyDecimalPlace digits.
                KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value = KPCurrencyFormat((KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Qty).Value * Vch_tmpDisEffectPrice), ConfDefaultInfoVij.CurrencyDecimalPlace)

                KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value = KPCurrencyFormat((KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value * Vch_tmpDisEffectPrice), ConfDefaultInfoVij.CurrencyDecimalPlace)
            End If

            'For NetPriceMU
            If Val(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Qty).Value) > 0 Then
                ' If neither Qty nor MainQty is positive, NetPriceMU keeps its earlier value.
                KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceMU).Value = KPCurrencyFormat((KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value / KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Qty).Value), ConfInventoryVij.ItemPriceDecimal)
            End If
            ' This test runs after the Qty one, so a positive MainQty decides the result. For
            ' example, NetAmt 102 with MainQty 4 gives NetPriceMU 25.50.
            If Val(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value) > 0 Then
                KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceMU).Value = KPCurrencyFormat((KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value / KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value), ConfInventoryVij.ItemPriceDecimal)
            End If
            'For NetPriceAU
            If Val(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value) > 0 Then
                ' Alternate-unit price is the net amount spread over AltQty. For example, 102 over
                ' 48 gives 2.125, which is then rounded to ItemPriceDecimal.
                KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceAU).Value = KPCurrencyFormat((KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value / KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value), ConfInventoryVij.ItemPriceDecimal)
            End If
            'For NetPriceSU
            If Val(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value) > 0 Then
                ' Sub-unit price is worked out the same way from SubQty. A zero or blank SubQty
                ' leaves the earlier value in place.
                KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceSU).Value = KPCurrencyFormat((KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value / KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value), ConfInventoryVij.ItemPriceDecimal)
            End If

            ' This update matches SrNo n + 1001 and only rows whose MainQty is not zero. CDbl
            ' needs each of the three net price cells to hold a numeric value.
            tmpQry_vchdata = "UPDATE tran2 SET  NetPriceMU = " & CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceMU).Value) & " , NetPriceAU = " & CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceAU).Value) & " , NetPriceSU = " & CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceSU).Value) & "  where SrNo = " & KpGridConsumed.Grid.CurrentRow.Index + 1001 & " and MainQty <> 0  and FormID = '" & Replace(FormID, "'", "''") & "'"
            rss_vchData = C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)
            ' Refreshes the row's remaining settings for the current cell, with 0 as the third
            ' argument.
            UpdateRowSetting_Consumed(KpGridConsumed.Grid.CurrentRow.Index, KpGridConsumed.Grid.CurrentCell.ColumnIndex, 0)
        End If
    End Sub

    ''' <summary>
    ''' Opens the MC pick list over the current cell when that cell is in the MC column and still
    ''' empty. When txtMatCent is visible it returns at once, without the row refresh at the end.
    ''' </summary>
    Private Sub EnterKeyGrdTag_MC_Consumed(ByRef GridRowIndex As Integer, ByRef GridColIndex As Integer)
ESCFromMC:
        If txtMatCent.Visible = True Then
            Exit Sub
        End If
        ' Len of Nothing is 0, so a cell that was never set counts as empty here.
        If KpGridConsumed.Grid.CurrentCell.ColumnIndex = GrdTag_MC And Len(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_MC).Value) = 0 Then
            ListMCConsumed.TextBox1.Text = ""
            ListMCConsumed.TextBox1.SelectionStart = 1
            ' Cell rectangles are relative to the grid, so adding the grid's Left and Top moves
            ' the popup onto the cell in form coordinates. The popup is also given the cell's
            ' width.
            ListMCConsumed.Left = KpGridConsumed.Grid.GetCellDisplayRectangle(KpGridConsumed.Grid.CurrentCell.ColumnIndex, KpGridConsumed.Grid.CurrentCell.RowIndex, False).Left + KpGridConsumed.Left
            ListMCConsumed.Top = KpGridConsumed.Grid.GetCellDisplayRectangle(KpGridConsumed.Grid.CurrentCell.ColumnIndex, KpGridConsumed.Grid.CurrentCell.RowIndex, False).Top + KpGridConsumed.Top
            ListMCConsumed.Width = KpGridConsumed.Grid.GetCellDisplayRectangle(KpGridConsumed.Grid.CurrentCell.ColumnIndex, KpGridConsumed.Grid.CurrentCell.RowIndex, False).Width
            ListMCConsumed.Visible = True
            ListMCConsumed.Focus()
            ' The text box is cleared again after Focus, so the popup always starts with an empty
            ' filter.
            ListMCConsumed.TextBox1.Text = ""
            ListMCConsumed.TextBox1.SelectionStart = 1
            If ListMCConsumed.ListBox1.Items.Count > 0 Then
                ' Queues a space and then a backspace for the focused popup. The text goes through
                ' two edits and ends up empty again. This happens only when the list has items.
                SendKeys.Send(" ")
                SendKeys.Send("{backspace}")
            End If
        End If
       ' The same test is repeated. If the cell is still empty at this point, the popup is
       ' positioned, shown and sent the keys a second time.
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
                SendKeys.Send(" ")
                SendKeys.Send("{backspace}")
            End If
        End If
        ' Runs whether or not the popup was opened, as long as txtMatCent was hidden on entry.
        UpdateRowSetting_Consumed(KpGridConsumed.Grid.CurrentRow.Index, KpGridConsumed.Grid.CurrentCell.ColumnIndex, 0)
    End Sub


End Class
