' Opens an item price and markup dialog for the current row of the voucher grid on this form, then
' writes the chosen markup structure and resulting markup values back into that row and into the
' tran2 table. The dialog runs only when the current cell is the after-discount column, item
' markup is on, and the row's five markup cells are hidden. Whether or not the dialog runs, the
' method then recomputes the row's net price per main, alternate and sub unit from its net amount
' and saves them to tran2. A grid row maps to a tran2 row through SrNo, which equals the grid row
' index, together with this form's FormID.
Imports ADODB
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.Shared
Imports excel = Microsoft.Office.Interop.Excel
Partial Public Class frmInventryVch_ReStr
    Inherits System.Windows.Forms.Form

    '-------------------------------------
    '-----------------------------

    Private Sub EnterKeyGrdTag_AfterDiscount(ByRef GridRowIndex As Integer, ByRef GridColIndex As Integer)

        ' The dialog path runs only if all five markup cells in the current row are hidden. If any
        ' one of them is visible, or ItmMarkup is off, control skips straight to the net-price
        ' recalculation below.
        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_AfterDiscount And VchSer.ItmMarkup = True _
            And KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Markup1).Visible = False And KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Markup2).Visible = False _
            And KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Markup3).Visible = False And KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Markup4).Visible = False _
            And KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Markup5).Visible = False Then
            ' This flag is cleared before the dialog opens. It is set back to True only after the
            ' dialog has closed and its results have been read and saved.
            CompInfo.EnterKey_NotValid = False

            FrmItemPriceDiscount.lblTitle.Text = "Item Price And Markup"
            ' tmpItemDiscount is set to False, and the title is set to markup rather than
            ' discount, so the shared dialog is reused here for markup.
            FrmItemPriceDiscount.tmpItemDiscount = False
            ' The dialog's inputs are read from the current row's cells as they stand. They must
            ' be loaded before ShowDialog, because the dialog works from these fields.
            FrmItemPriceDiscount.tmpQty = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Qty).Value
            FrmItemPriceDiscount.tmpMainQty = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value
            FrmItemPriceDiscount.tmpAltQty = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value
            FrmItemPriceDiscount.tmpSubQty = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value

            FrmItemPriceDiscount.tmpAltConFact = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value / KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Qty).Value
            ' This line overwrites the value from the line above, so tmpAltConFact ends up as
            ' AltQty / MainQty. For example, AltQty 12 with MainQty 2 gives 6.
            FrmItemPriceDiscount.tmpAltConFact = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value / KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value
            FrmItemPriceDiscount.tmpSubConFact = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value / KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Qty).Value
            ' Likewise, tmpSubConFact ends up as SubQty / MainQty. For example, SubQty 24 with
            ' MainQty 2 gives 12.
            FrmItemPriceDiscount.tmpSubConFact = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value / KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value

            FrmItemPriceDiscount.tmpUnit = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Unit).Value
            FrmItemPriceDiscount.tmpMainUnit = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value
            FrmItemPriceDiscount.tmpAltUnit = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value
            FrmItemPriceDiscount.tmpSubUnit = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value

            FrmItemPriceDiscount.tmpMRPPrice = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ItemMRP).Value
            ' The row's after-discount price is handed to the dialog as its list price, and the
            ' existing markup percents are handed in as tmpDisPer1 to tmpDisPer5.
            FrmItemPriceDiscount.tmpListPrice = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AfterDiscount).Value

            FrmItemPriceDiscount.tmpDisPer1 = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Markup1).Value
            FrmItemPriceDiscount.tmpDisPer2 = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Markup2).Value
            FrmItemPriceDiscount.tmpDisPer3 = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Markup3).Value
            FrmItemPriceDiscount.tmpDisPer4 = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Markup4).Value
            FrmItemPriceDiscount.tmpDisPer5 = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Markup5).Value
            FrmItemPriceDiscount.tmpStructureName = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MarkStructure).Value
            ' The dialog's vertical position is 50 plus the current cell's top within the grid
            ' plus the grid's top on the form. For example, a cell top of 120 and a grid top of 80
            ' gives 250.
            FrmItemPriceDiscount.TopGridPosition = 50 + KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            ' The dialog is shown modally, so the lines below run only after it has closed.
            FrmItemPriceDiscount.ShowDialog(Me)
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MarkStructure).Value = FrmItemPriceDiscount.tmpStructureName
            ' The structure name is converted with CDbl before it goes into the SQL text, so it
            ' must be numeric, or CDbl throws. Only the tran2 row whose SrNo equals the grid row
            ' index and whose FormID matches this form is updated.
            tmpQry_vchdata = "UPDATE tran2 SET ItemMarkStrature = " & CDbl(FrmItemPriceDiscount.tmpStructureName) & "    where SrNo = " & KpGridW1.Grid.CurrentRow.Index & "  and FormID = '" & FormID & "'"
            rss_vchData = C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)
            ' The markup accounts are set from the structure just chosen, for this same row index.
            SettingMarkupAccounts(FrmItemPriceDiscount.tmpStructureName, KpGridW1.Grid.CurrentRow.Index)
            ' The dialog is disposed only after tmpStructureName has been read from it and used.
            FrmItemPriceDiscount.Dispose()
            CompInfo.EnterKey_NotValid = True
            KpGridW1.Focus()
            ' This blocks the UI thread for 10 ms after focus is requested, before the row cells
            ' are rewritten.
            System.Threading.Thread.Sleep(10)
            ' The list price and markup percents are taken from the Vch_tmp* values, which are
            ' read only after the dialog has closed and SettingMarkupAccounts has run.
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceAllUnit).Value = Vch_tmpListPrice
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Markup1).Value = Vch_tmpDisPer1
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Markup2).Value = Vch_tmpDisPer2
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Markup3).Value = Vch_tmpDisPer3
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Markup4).Value = Vch_tmpDisPer4
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Markup5).Value = Vch_tmpDisPer5

            ' The five markup amount cells are filled from the matching Vch_tmpDisAmt values in
            ' the same order.
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MarkAmt1).Value = Vch_tmpDisAmt1
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MarkAmt2).Value = Vch_tmpDisAmt2
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MarkAmt3).Value = Vch_tmpDisAmt3
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MarkAmt4).Value = Vch_tmpDisAmt4
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MarkAmt5).Value = Vch_tmpDisAmt5
            ' Net price and net amount are replaced only when tmpMainListPrice is True; otherwise
            ' the row keeps its earlier net values.
            If tmpMainListPrice = True Then
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(Vch_tmpDisEffectPrice, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value = KPCurrencyFormat((CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Qty).Value) * Vch_tmpDisEffectPrice), GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
                ' This assignment, and the one after it, replace the Qty-based net amount above.
                ' The final value is MainQty times the effective price; for example, MainQty 5 at
                ' 20.00 gives 100.00.
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value = KPCurrencyFormat((CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value) * Vch_tmpDisEffectPrice), GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)

                'the following  Is For Setting NetAMt
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value = KPCurrencyFormat((CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value) * Vch_tmpDisEffectPrice), GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
            End If
        End If
        ' From here on, the code runs whether or not the dialog was shown. Val turns a blank or
        ' non-numeric quantity into 0, so that unit's price cell is left unchanged instead of
        ' being divided by it.
        If Val(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Qty).Value) > 0 Then KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceMU).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value / KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Qty).Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
        ' When MainQty is positive, this replaces the Qty-based value from the line above. For
        ' example, NetAmt 500 with Qty 4 first gives 125, and then MainQty 5 makes it 100.
        If Val(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value) > 0 Then KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceMU).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value / KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)

        ' The alternate and sub unit prices are the same net amount spread over their own
        ' quantities. For example, 500 over AltQty 50 gives 10.
        If Val(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value) > 0 Then KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceAU).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value / KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
        If Val(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value) > 0 Then KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceSU).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value / KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)

        ' The three unit prices are converted with CDbl, so each cell must hold a numeric value.
        ' Rows whose stored MainQty is 0 are not updated.
        tmpQry_vchdata = "UPDATE tran2 SET  NetPriceMU = " & CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceMU).Value) _
        & " , NetPriceAU = " & CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceAU).Value) _
        & " , NetPriceSU = " & CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceSU).Value) _
        & "  where SrNo = " & KpGridW1.Grid.CurrentRow.Index _
        & " and MainQty <> 0  and FormID = '" & FormID & "'"
        rss_vchData = C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)
        ' The row's remaining setup is refreshed last, for the current row and column, after both
        ' the grid and tran2 hold the new prices.
        UpdateRowSetting(KpGridW1.Grid.CurrentRow.Index, KpGridW1.Grid.CurrentCell.ColumnIndex, 0)
    End Sub

End Class
