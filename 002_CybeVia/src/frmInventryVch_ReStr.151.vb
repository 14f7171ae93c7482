' Tracks and edits per-item prices on the consumed-items grid of an inventory voucher, keeping the
' grid and the `tran2` and `VchItemMRPWiseDetails` rows for the current `FormID` in step.
' `CheckEditMRPPrice_Consumed_Before` and `CheckEditMRPPrice_Consumed` share the four
' `tmpCheckEditMRPPrice_Consumed_*` fields. The first must run before the second, because it fills
' those fields with a snapshot that the second compares against.
' `EnterKeyGrdTag_AfterDiscount_Consumed` opens a price-and-markup dialog for the current row,
' copies the results back into the grid, derives net unit prices from the net amount and saves
' them to `tran2`.
Imports ADODB
Partial Public Class frmInventryVch_ReStr
    Inherits System.Windows.Forms.Form

#Region "Function Index"
#End Region
#Region "Checks"
    ''' <summary>
    ''' Takes a snapshot of an item's MRP and three sale prices, each rounded to 2 decimals by
    ''' `KPCurrencyFormat`, into the shared `tmpCheckEditMRPPrice_Consumed_*` fields, for a later
    ''' call to `CheckEditMRPPrice_Consumed` to compare against. No value is returned; the snapshot
    ''' in those fields is the whole result.
    ''' </summary>
    Private Function CheckEditMRPPrice_Consumed_Before(ByVal GridRowIndex As Integer)
        Dim RowsCount As Integer
        ' Resetting to zero first means an item with no MRP-wise detail rows leaves a snapshot of
        ' all zeros rather than the values of a previously checked row.
        tmpCheckEditMRPPrice_Consumed_MRP = 0
        tmpCheckEditMRPPrice_Consumed_SalePrice1 = 0
        tmpCheckEditMRPPrice_Consumed_SalePrice2 = 0
        tmpCheckEditMRPPrice_Consumed_SalePrice3 = 0

        Dim rss As Recordset
        Dim strQuery As String
        rss = New Recordset
        ' Grid rows are zero-based while `ItemSrno` is one-based, so grid row 2 reads `ItemSrno`
        ' 3; `Replace` doubles any apostrophe in `FormID` so it stays inside the SQL string
        ' literal.
        strQuery = "SELECT *  FROM VchItemMRPWiseDetails  where  FormID = '" & Replace(FormID, "'", "''") & "' and ItemSrno = " & (GridRowIndex + 1) & "  order by srno "
        RowsCount = 0
        rss = GlobalConstant.C_EQ.RunTmpSqlQueryExecute(strQuery, 1)
        ' Each row overwrites the four fields, so after the loop they hold the values of the row
        ' with the highest `srno`; with rows whose MRP is 90 and then 100, the snapshot MRP ends
        ' as 100.00.
        While Not rss.EOF
            tmpCheckEditMRPPrice_Consumed_MRP = KPCurrencyFormat(rss.Fields("MRP").Value, 2)
            tmpCheckEditMRPPrice_Consumed_SalePrice1 = KPCurrencyFormat(rss.Fields("SalePrice1").Value, 2)
            tmpCheckEditMRPPrice_Consumed_SalePrice2 = KPCurrencyFormat(rss.Fields("SalePrice2").Value, 2)
            tmpCheckEditMRPPrice_Consumed_SalePrice3 = KPCurrencyFormat(rss.Fields("SalePrice3").Value, 2)

            RowsCount = RowsCount + 1
            rss.MoveNext()
        End While
        rss.Close()
    End Function
    ''' <summary>
    ''' Handles Enter on the after-discount price cell of the current consumed row. It works on the
    ''' grid's current row and cell, and every step below indexes `KpGridConsumed.Grid.CurrentRow`.
    ''' </summary>
    Private Sub EnterKeyGrdTag_AfterDiscount_Consumed(ByRef GridRowIndex As Integer, ByRef GridColIndex As Integer)
        ' The dialog opens only when voucher-series item markup is on and all five markup cells of
        ' the row are hidden. The per-unit price recalculation after this block runs in either
        ' case.
        If KpGridConsumed.Grid.CurrentCell.ColumnIndex = GrdTag_AfterDiscount And VchSer.ItmMarkup = True And KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Markup1).Visible = False And KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Markup2).Visible = False And KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Markup3).Visible = False And KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Markup4).Visible = False And KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Markup5).Visible = False Then
            ' Enter-key handling is flagged invalid while the modal dialog is open and set back to
            ' True once it has been disposed.
            CompInfo.EnterKey_NotValid = False
            FrmItemPriceDiscount.lblTitle.Text = "Item Price And Markup"
            FrmItemPriceDiscount.tmpItemDiscount = False
            FrmItemPriceDiscount.tmpQty = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Qty).Value
            FrmItemPriceDiscount.tmpMainQty = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value
            FrmItemPriceDiscount.tmpAltQty = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value
            FrmItemPriceDiscount.tmpSubQty = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value


            ' Each conversion factor is assigned twice and the second assignment wins, so the
            ' dialog gets `AltQty / MainQty` and `SubQty / MainQty`; for example, MainQty 4,
            ' AltQty 48 and SubQty 96 give 12 and 24.
            FrmItemPriceDiscount.tmpAltConFact = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value / KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Qty).Value
            FrmItemPriceDiscount.tmpAltConFact = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value / KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value
            FrmItemPriceDiscount.tmpSubConFact = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value / KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Qty).Value
            FrmItemPriceDiscount.tmpSubConFact = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value / KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value

            FrmItemPriceDiscount.tmpUnit = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Unit).Value
            FrmItemPriceDiscount.tmpMainUnit = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value
            FrmItemPriceDiscount.tmpAltUnit = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value
            FrmItemPriceDiscount.tmpSubUnit = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value

            FrmItemPriceDiscount.tmpMRPPrice = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_ItemMRP).Value

            ' The dialog's list price is seeded from the row's after-discount price, and its five
            ' percentages from the row's markup cells.
            FrmItemPriceDiscount.tmpListPrice = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_AfterDiscount).Value
            FrmItemPriceDiscount.tmpDisPer1 = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Markup1).Value
            FrmItemPriceDiscount.tmpDisPer2 = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Markup2).Value
            FrmItemPriceDiscount.tmpDisPer3 = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Markup3).Value
            FrmItemPriceDiscount.tmpDisPer4 = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Markup4).Value
            FrmItemPriceDiscount.tmpDisPer5 = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Markup5).Value
            FrmItemPriceDiscount.tmpStructureName = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_MarkStructure).Value


            ' Places the dialog vertically 50 pixels below the top of the current cell, measured
            ' from the grid's own top offset on the form.
            FrmItemPriceDiscount.TopGridPosition = 50 + KpGridConsumed.Grid.GetCellDisplayRectangle(KpGridConsumed.Grid.CurrentCell.ColumnIndex, KpGridConsumed.Grid.CurrentCell.RowIndex, False).Top + KpGridConsumed.Top
            FrmItemPriceDiscount.ShowDialog(Me)
            ' The markup structure chosen in the dialog is written to the grid and then to the
            ' `tran2` row whose `SrNo` is the grid index plus 1000 (grid row 0 gives `SrNo` 1000).
            KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_MarkStructure).Value = FrmItemPriceDiscount.tmpStructureName
            tmpQry_vchdata = "UPDATE tran2 SET ItemMarkStrature = '" & Replace(FrmItemPriceDiscount.tmpStructureName, "'", "''") & "'  " & "  where SrNo = " & KpGridConsumed.Grid.CurrentRow.Index + 1000 & "  and FormID = '" & Replace(FormID, "'", "''") & "'"
            rss_vchData = C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)


            ' Markup accounts are set from the chosen structure for this row before the dialog is
            ' disposed.
            SettingMarkupAccounts(FrmItemPriceDiscount.tmpStructureName, KpGridConsumed.Grid.CurrentRow.Index)

            FrmItemPriceDiscount.Dispose()
            CompInfo.EnterKey_NotValid = True
            KpGridConsumed.Focus()
            Threading.Thread.Sleep(10)
            ' Results are read from the shared `GlobalConstant.Vch_tmp*` fields rather than from
            ' the dialog, which has already been disposed.
            KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceAllUnit).Value = GlobalConstant.Vch_tmpListPrice
            KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Markup1).Value = GlobalConstant.Vch_tmpDisPer1
            KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Markup2).Value = GlobalConstant.Vch_tmpDisPer2
            KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Markup3).Value = GlobalConstant.Vch_tmpDisPer3
            KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Markup4).Value = GlobalConstant.Vch_tmpDisPer4
            KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Markup5).Value = GlobalConstant.Vch_tmpDisPer5
            KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_MarkAmt1).Value = GlobalConstant.Vch_tmpDisAmt1
            KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_MarkAmt2).Value = GlobalConstant.Vch_tmpDisAmt2
            KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_MarkAmt3).Value = GlobalConstant.Vch_tmpDisAmt3
            KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_MarkAmt4).Value = GlobalConstant.Vch_tmpDisAmt4
            KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_MarkAmt5).Value = GlobalConstant.Vch_tmpDisAmt5
            ' The net price and net amount are rewritten only when the `tmpMainListPrice` flag is
            ' set; otherwise the row keeps its existing net amount.
            If GlobalConstant.tmpMainListPrice = True Then
                KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(GlobalConstant.Vch_tmpDisEffectPrice, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)


                ' `NetAmt` is assigned three times, and the last assignment, main quantity times
                ' the effective price, is the one kept; MainQty 4 at an effective price of 12.5
                ' gives 50 at the currency decimal places.
                KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value = KPCurrencyFormat(CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Qty).Value) * GlobalConstant.Vch_tmpDisEffectPrice, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)

                KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value = KPCurrencyFormat(CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value) * GlobalConstant.Vch_tmpDisEffectPrice, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)

                KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value = KPCurrencyFormat(CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value) * GlobalConstant.Vch_tmpDisEffectPrice, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
            End If
        End If
        ' Each unit price is the net amount divided by the quantity in that unit, computed only
        ' when that quantity is positive so a zero or empty quantity never reaches the division.
        If Val(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Qty).Value) > 0 Then
            KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceMU).Value = KPCurrencyFormat(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value / KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Qty).Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
        End If
        ' When the main quantity is positive, this overwrites the value just set from `Qty`; with
        ' NetAmt 50 and MainQty 4, `NetPriceMU` becomes 12.5, and AltQty 48 gives a `NetPriceAU`
        ' of 50/48 at `ItemPriceDecimal` places.
        If Val(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value) > 0 Then
            KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceMU).Value = KPCurrencyFormat(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value / KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
        End If
        If Val(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value) > 0 Then
            KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceAU).Value = KPCurrencyFormat(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value / KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
        End If
        If Val(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value) > 0 Then
            KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceSU).Value = KPCurrencyFormat(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value / KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
        End If
        ' The three net unit prices are saved to the `tran2` row whose `SrNo` is the grid index
        ' plus 1001 (grid row 0 gives `SrNo` 1001), and only when that row's `MainQty` is
        ' non-zero.
        tmpQry_vchdata = "UPDATE tran2 SET " & _
                         " NetPriceMU = " & CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceMU).Value) & _
                         " , NetPriceAU = " & CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceAU).Value) & _
                         " , NetPriceSU = " & CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceSU).Value) & _
                         "  where SrNo = " & KpGridConsumed.Grid.CurrentRow.Index + 1001 & " and MainQty <> 0  and FormID = '" & Replace(FormID, "'", "''") & "'"
        rss_vchData = C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)

        ' The row settings are refreshed last, after the grid cells and `tran2` already hold the
        ' new prices.
        UpdateRowSetting_Consumed(KpGridConsumed.Grid.CurrentRow.Index, KpGridConsumed.Grid.CurrentCell.ColumnIndex, 0)

    End Sub
    ''' <summary>
    ''' Reports whether the item's MRP-wise detail rows differ from the snapshot taken by
    ''' `CheckEditMRPPrice_Consumed_Before`, and updates the shared fields as it goes, so after a
    ''' run they again hold the last row's values.
    ''' </summary>
    Private Function CheckEditMRPPrice_Consumed(ByVal GridRowIndex As Integer) As Boolean
        Dim RowsCount As Integer
        ' Stays False when the item has no detail rows or none of its values differ, and the
        ' snapshot is then left untouched.
        CheckEditMRPPrice_Consumed = False
        Dim rss As Recordset
        Dim strQuery As String
        rss = New Recordset
        strQuery = "SELECT *  FROM VchItemMRPWiseDetails  where  FormID = '" & Replace(FormID, "'", "''") & "' and ItemSrno = " & (GridRowIndex + 1) & "  order by srno "
        RowsCount = 0
        rss = C_EQ.RunTmpSqlQueryExecute(strQuery, 1)
        While Not rss.EOF
            ' Each field is compared with the value currently held, which is the snapshot for the
            ' first row and after that whichever earlier row last differed; a single row with MRP
            ' 100.00 in the snapshot and 120.00 now stores 120.00 and returns True.
            If tmpCheckEditMRPPrice_Consumed_MRP <> CDbl(KPCurrencyFormat(rss.Fields("MRP").Value, 2)) Then
                tmpCheckEditMRPPrice_Consumed_MRP = KPCurrencyFormat(rss.Fields("MRP").Value, 2)
                CheckEditMRPPrice_Consumed = True
            End If
            If tmpCheckEditMRPPrice_Consumed_SalePrice1 <> CDbl(KPCurrencyFormat(rss.Fields("SalePrice1").Value, 2)) Then
                tmpCheckEditMRPPrice_Consumed_SalePrice1 = KPCurrencyFormat(rss.Fields("SalePrice1").Value, 2)
                CheckEditMRPPrice_Consumed = True
            End If
            If tmpCheckEditMRPPrice_Consumed_SalePrice2 <> CDbl(KPCurrencyFormat(rss.Fields("SalePrice2").Value, 2)) Then
                tmpCheckEditMRPPrice_Consumed_SalePrice2 = KPCurrencyFormat(rss.Fields("SalePrice2").Value, 2)
                CheckEditMRPPrice_Consumed = True
            End If
            If tmpCheckEditMRPPrice_Consumed_SalePrice3 <> CDbl(KPCurrencyFormat(rss.Fields("SalePrice3").Value, 2)) Then
                tmpCheckEditMRPPrice_Consumed_SalePrice3 = KPCurrencyFormat(rss.Fields("SalePrice3").Value, 2)
                CheckEditMRPPrice_Consumed = True
            End If


            RowsCount = RowsCount + 1
            rss.MoveNext()
        End While
        rss.Close()
    End Function
#End Region
End Class
