' Handles the Enter key in the voucher item grid's after-discount column. When item markup is on
' and the row's five markup cells are hidden, it opens the price-and-markup dialog seeded from the
' current row. It then writes the chosen markup structure and the Vch_tmp list price, markup
' percent and markup amount values back into that row. On every call it recomputes the per-unit
' net prices from the row's net amount and quantities and saves them to the tran2 work table. Rows
' in tran2 are matched by SrNo equal to the grid row index plus FormID, so grid order and stored
' SrNo must agree.
Imports GALRAZO

Partial Public Class frmInventryVch
    Inherits System.Windows.Forms.Form

    Private Sub EnterKeyGrdTag_AfterDiscount(ByRef GridRowIndex As Integer, ByRef GridColIndex As Integer)
        ' The tests are joined with And, not AndAlso, so all six are always evaluated. The whole
        ' method reads CurrentRow and CurrentCell, so both must be set whenever it runs, even
        ' outside this column.
        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_AfterDiscount _
            And VchSer.ItmMarkup _
            And Not KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Markup1).Visible _
            And Not KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Markup2).Visible _
            And Not KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Markup3).Visible _
            And Not KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Markup4).Visible _
            And Not KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Markup5).Visible Then

            ' The flag is cleared only while the dialog is open. It is set back to True after the
            ' dialog closes and is disposed.
            CompInfo.EnterKey_NotValid = False
            frmItemPriceDiscount.lblTitle.Text = "Item Price And Markup"
            frmItemPriceDiscount.tmpItemDiscount = False
            ' The dialog's fields are all filled before ShowDialog, because it reads them as its
            ' starting values.
            frmItemPriceDiscount.tmpQty = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Qty).Value
            frmItemPriceDiscount.tmpMainQty = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value
            frmItemPriceDiscount.tmpAltQty = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value
            frmItemPriceDiscount.tmpSubQty = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value
            ' Each conversion factor is assigned twice, and only the second, divided by MainQty,
            ' reaches the dialog. Example: AltQty 12 and MainQty 3 give tmpAltConFact 4.
            frmItemPriceDiscount.tmpAltConFact = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value / KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Qty).Value
            frmItemPriceDiscount.tmpAltConFact = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value / KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value
            frmItemPriceDiscount.tmpSubConFact = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value / KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Qty).Value
            frmItemPriceDiscount.tmpSubConFact = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value / KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value
            frmItemPriceDiscount.tmpUnit = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Unit).Value
            frmItemPriceDiscount.tmpMainUnit = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value
            frmItemPriceDiscount.tmpAltUnit = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value
            frmItemPriceDiscount.tmpSubUnit = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value
            frmItemPriceDiscount.tmpMRPPrice = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ItemMRP).Value
            frmItemPriceDiscount.tmpListPrice = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AfterDiscount).Value
            frmItemPriceDiscount.tmpDisPer1 = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Markup1).Value
            frmItemPriceDiscount.tmpDisPer2 = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Markup2).Value
            frmItemPriceDiscount.tmpDisPer3 = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Markup3).Value
            frmItemPriceDiscount.tmpDisPer4 = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Markup4).Value
            frmItemPriceDiscount.tmpDisPer5 = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Markup5).Value
            frmItemPriceDiscount.tmpStructureName = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MarkStructure).Value
            ' Places the dialog just below the edited cell in form coordinates. Example: cell top
            ' 120 inside the grid and grid top 80 give 50 + 120 + 80 = 250.
            frmItemPriceDiscount.TopGridPosition = 50 + KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            ' ShowDialog blocks, so everything below runs only after the user closes the dialog.
            frmItemPriceDiscount.ShowDialog(Me)
            ' The structure name is copied back first, so the grid row, tran2 and
            ' SettingMarkupAccounts all receive the same value.
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MarkStructure).Value = frmItemPriceDiscount.tmpStructureName
            ' The row is keyed by SrNo equal to the grid row index, within this form's FormID.
            tmpQry_vchdata = "UPDATE tran2 SET ItemMarkStrature = " & frmItemPriceDiscount.tmpStructureName & "" _
                & "    where SrNo = " & KpGridW1.Grid.CurrentRow.Index & "" _
                & "  and FormID = '" & FormID & "'"
            rss_vchData = C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)
            Call SettingMarkupAccounts(frmItemPriceDiscount.tmpStructureName, KpGridW1.Grid.CurrentRow.Index)

            ' Dispose comes after every read of the dialog's fields, since nothing is read from it
            ' afterwards.
            frmItemPriceDiscount.Dispose()
            CompInfo.EnterKey_NotValid = True

            ' Focus returns to the grid, with a 10 ms pause on the UI thread, before the row's
            ' cells are rewritten.
            KpGridW1.Focus()
            System.Threading.Thread.Sleep(10)
            ' The list price, markup percents 1 to 5 and markup amounts 1 to 5 come from the
            ' Vch_tmp fields, as they stand once the dialog has closed.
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
            ' Net price and net amount are recalculated only when tmpMainListPrice is set. NetAmt
            ' is written three times, and the last write, MainQty times the effective price, is
            ' the one that stays. Example: MainQty 4 at 12.5 gives 50.
            If tmpMainListPrice Then
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(Vch_tmpDisEffectPrice, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value = KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Qty).Value) * Vch_tmpDisEffectPrice, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value = KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value) * Vch_tmpDisEffectPrice, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value = KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value) * Vch_tmpDisEffectPrice, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
            End If
        End If
        ' These per-unit prices are recomputed on every call, whether or not the dialog opened.
        ' Val treats blank or non-numeric quantities as 0, so a unit with no positive quantity
        ' keeps its old net price and no division by zero happens. The MainQty line overwrites
        ' NetPriceMU from the Qty line. Example: NetAmt 50, MainQty 4, AltQty 8 and SubQty 0 give
        ' NetPriceMU 12.5 and NetPriceAU 6.25, and NetPriceSU is left unchanged.
        If Val(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Qty).Value) > 0 Then KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceMU).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value / KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Qty).Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
        If Val(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value) > 0 Then KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceMU).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value / KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
        If Val(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value) > 0 Then KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceAU).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value / KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
        If Val(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value) > 0 Then KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceSU).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value / KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
        ' CDbl converts each net price cell as it stands, and a value it cannot convert raises an
        ' exception. The MainQty <> 0 filter means tran2 rows whose stored main quantity is zero
        ' keep their old prices.
        tmpQry_vchdata = "UPDATE tran2 SET  NetPriceMU = " & CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceMU).Value) & " , NetPriceAU = " & CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceAU).Value) & " , NetPriceSU = " & CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceSU).Value) & "" _
                & "  where SrNo = " & KpGridW1.Grid.CurrentRow.Index & " and MainQty <> 0  and FormID = '" & FormID & "'"
        rss_vchData = C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)
        ' The current row and column indexes are passed on only after the grid and tran2 both hold
        ' the new prices.
        UpdateRowSetting(KpGridW1.Grid.CurrentRow.Index, KpGridW1.Grid.CurrentCell.ColumnIndex, 0)

    End Sub

End Class
