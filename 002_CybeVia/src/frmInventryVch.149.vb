' Works on the consumed-items grid of an inventory voucher form, using temporary tables keyed by
' FormID to track item prices and markups. Two functions read the per-item MRP records in
' VchItemMRPWiseDetails into the shared tmpCheckEditMRPPrice_Consumed fields. One loads a baseline
' and the other compares the current records against it and reports any change, so the baseline
' call has to run first for the same row. The after-discount handler can open the item price and
' markup dialog for the current row and copy its results back into the grid. It then recomputes
' per-unit net prices from the net amount, writes them to tran2 and refreshes the row.
Imports ADODB
Imports BarcodeLib
Imports System.Drawing.Drawing2D
Imports GALRAZO

Partial Public Class frmInventryVch
    Inherits System.Windows.Forms.Form

#Region "Local Variables"

#End Region

#Region "General Function"

    ''' <summary>
    ''' Loads a baseline of MRP and the three sale prices for one consumed row, for
    ''' CheckEditMRPPrice_Consumed to compare against later. Grid rows are zero-based while ItemSrno
    ''' is one-based, so grid row 0 reads ItemSrno 1. When several records match, each overwrites
    ''' the fields in srno order, so the last record's values remain; when none match, all four stay
    ''' 0.
    ''' </summary>
    Private Function CheckEditMRPPrice_Consumed_Before(ByVal GridRowIndex As Integer)
        ' All four fields are zeroed first so that a row with no MRP records does not keep the
        ' prices of a row read earlier.
        tmpCheckEditMRPPrice_Consumed_MRP = 0

        tmpCheckEditMRPPrice_Consumed_SalePrice1 = 0
        tmpCheckEditMRPPrice_Consumed_SalePrice2 = 0
        tmpCheckEditMRPPrice_Consumed_SalePrice3 = 0

        Dim rssCheckMRPforPrice As ADODB.Recordset
        rssCheckMRPforPrice = New ADODB.Recordset
        Dim Strsql As String
        Dim CntMRP As Integer
        Strsql = "SELECT *  FROM VchItemMRPWiseDetails" & " " & _
                " where  FormID = '" & FormID & "' and ItemSrno = " & GridRowIndex + 1 & "  order by srno "
        CntMRP = 0
        rssCheckMRPforPrice = C_EQ.RunTmpSqlQueryExecute(Strsql, 1)
        While Not rssCheckMRPforPrice.EOF

            ' Values are stored rounded to two decimals through KPCurrencyFormat, a fixed
            ' precision rather than the ItemPriceDecimal setting used for grid prices.
            tmpCheckEditMRPPrice_Consumed_MRP = KPCurrencyFormat(rssCheckMRPforPrice.Fields("MRP").Value, 2)

            tmpCheckEditMRPPrice_Consumed_SalePrice1 = _
            KPCurrencyFormat(rssCheckMRPforPrice.Fields("SalePrice1").Value, 2)
            tmpCheckEditMRPPrice_Consumed_SalePrice2 = _
            KPCurrencyFormat(rssCheckMRPforPrice.Fields("SalePrice2").Value, 2)
            tmpCheckEditMRPPrice_Consumed_SalePrice3 = _
            KPCurrencyFormat(rssCheckMRPforPrice.Fields("SalePrice3").Value, 2)

            CntMRP = CntMRP + 1
            rssCheckMRPforPrice.MoveNext()
        End While
        rssCheckMRPforPrice.Close()
    End Function

    ''' <summary>
    ''' The markup dialog opens only when the current cell is in the after-discount column, the
    ''' voucher series enables item markup and all five markup cells of the current row are hidden.
    ''' The net-price recalculation and the tran2 write further down run in every case, so rows
    ''' whose amounts changed by other means are also refreshed.
    ''' </summary>
    Private Sub EnterKeyGrdTag_AfterDiscount_Consumed(ByRef GridRowIndex As Integer, ByRef GridColIndex As Integer)
        If KpGridConsumed.Grid.CurrentCell.ColumnIndex = GrdTag_AfterDiscount And VchSer.ItmMarkup = True And _
            KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Markup1).Visible = False And _
            KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Markup2).Visible = False And _
            KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Markup3).Visible = False And _
            KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Markup4).Visible = False And _
            KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Markup5).Visible = False Then

            ' EnterKey_NotValid is held False while the modal dialog is open and is set back to
            ' True once the dialog is disposed.
            EnterKey_NotValid = False

            FrmItemPriceDiscount.lblTitle.Text = "Item Price And Markup"

            FrmItemPriceDiscount.tmpItemDiscount = False

            FrmItemPriceDiscount.tmpQty = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Qty).Value
            FrmItemPriceDiscount.tmpMainQty = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value
            FrmItemPriceDiscount.tmpAltQty = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value
            FrmItemPriceDiscount.tmpSubQty = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value


            ' Conversion factors are ratios of this row's quantities, for example AltQty 48 over
            ' MainQty 4 gives 12. Each factor is assigned twice, and the second assignment, the
            ' one divided by MainQty, is the value the dialog keeps.
            FrmItemPriceDiscount.tmpAltConFact = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value / _
                                                    KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Qty).Value
            FrmItemPriceDiscount.tmpAltConFact = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value / _
                                                    KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value
            FrmItemPriceDiscount.tmpSubConFact = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value / _
                                                    KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Qty).Value
            FrmItemPriceDiscount.tmpSubConFact = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value / _
                                                    KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value


            FrmItemPriceDiscount.tmpUnit = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Unit).Value
            FrmItemPriceDiscount.tmpMainUnit = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value
            FrmItemPriceDiscount.tmpAltUnit = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value
            FrmItemPriceDiscount.tmpSubUnit = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value

            FrmItemPriceDiscount.tmpMRPPrice = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_ItemMRP).Value
            FrmItemPriceDiscount.tmpListPrice = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_AfterDiscount).Value
            FrmItemPriceDiscount.tmpDisPer1 = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Markup1).Value
            FrmItemPriceDiscount.tmpDisPer2 = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Markup2).Value
            FrmItemPriceDiscount.tmpDisPer3 = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Markup3).Value
            FrmItemPriceDiscount.tmpDisPer4 = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Markup4).Value
            FrmItemPriceDiscount.tmpDisPer5 = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Markup5).Value

            FrmItemPriceDiscount.tmpStructureName = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_MarkStructure).Value

            ' The vertical position is the current cell's top within the grid, plus the grid's own
            ' top, plus 50 pixels, so the dialog is placed relative to the edited cell.
            FrmItemPriceDiscount.TopGridPosition = (50 + _
                KpGridConsumed.Grid.GetCellDisplayRectangle(KpGridConsumed.Grid.CurrentCell.ColumnIndex, _
                KpGridConsumed.Grid.CurrentCell.RowIndex, False).Top + KpGridConsumed.Top)
            ' ShowDialog is modal, so the lines below run only after the dialog closes, and they
            ' read the chosen structure back from tmpStructureName.
            FrmItemPriceDiscount.ShowDialog(Me)

            KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_MarkStructure).Value = _
            FrmItemPriceDiscount.tmpStructureName

            ' Single quotes in the structure name are doubled so the SQL literal stays valid. This
            ' update keys SrNo by the zero-based row index + 1000.
            tmpQry_vchdata = "UPDATE tran2 SET ItemMarkStrature = '" & Replace(CStr(FrmItemPriceDiscount.tmpStructureName), "'", "''") & "'    where SrNo = " & KpGridConsumed.Grid.CurrentRow.Index + 1000 & "  and FormID = '" & FormID & "'"
            rss_vchData = C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)
            ' Runs with the zero-based row index, after the structure name is already in both the
            ' grid cell and tran2.
            SettingMarkupAccounts(FrmItemPriceDiscount.tmpStructureName, KpGridConsumed.Grid.CurrentRow.Index)

            ' The dialog is disposed only after tmpStructureName has been read for the grid, for
            ' tran2 and for SettingMarkupAccounts.
            FrmItemPriceDiscount.Dispose()

            EnterKey_NotValid = True

            KpGridConsumed.Focus()
            System.Threading.Thread.Sleep(10)

            ' The list price, the five markup percentages and the five markup amounts are copied
            ' from the Vch_tmp fields into the row, replacing what the row held before the dialog.
            KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceAllUnit).Value = Vch_tmpListPrice
            KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Markup1).Value = Vch_tmpDisPer1
            KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Markup2).Value = Vch_tmpDisPer2
            KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Markup3).Value = Vch_tmpDisPer3
            KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Markup4).Value = Vch_tmpDisPer4
            KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Markup5).Value = Vch_tmpDisPer5

            KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_MarkAmt1).Value = Vch_tmpDisAmt1
            KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_MarkAmt2).Value = Vch_tmpDisAmt2
            KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_MarkAmt3).Value = Vch_tmpDisAmt3
            KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_MarkAmt4).Value = Vch_tmpDisAmt4
            KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_MarkAmt5).Value = Vch_tmpDisAmt5


            ' When tmpMainListPrice is True, Vch_tmpDisEffectPrice becomes the all-unit net price,
            ' rounded to ItemPriceDecimal, and the net amount is rebuilt from it at
            ' CurrencyDecimalPlace.
            If tmpMainListPrice = True Then
                KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceAllUnit).Value = _
                KPCurrencyFormat(Vch_tmpDisEffectPrice, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)

                KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value = _
                KPCurrencyFormat(CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Qty).Value) * _
                        Vch_tmpDisEffectPrice, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)

                ' NetAmt is assigned three times, and the last assignment, MainQty times the
                ' effective price, is the one that stands. For example, MainQty 4 at 12.50 gives
                ' NetAmt 50.00.
                KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value = _
                KPCurrencyFormat(CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value) * _
                        Vch_tmpDisEffectPrice, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)

                KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value = _
                KPCurrencyFormat(CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value) * _
                        Vch_tmpDisEffectPrice, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)

            End If

        End If

        ' Per-unit net prices come from dividing NetAmt by each quantity. The Val > 0 guard leaves
        ' a price unchanged when its quantity is empty or zero, instead of dividing by zero.
        ' NetPriceMU is set from Qty first and then overwritten from MainQty when MainQty is
        ' positive.
        If Val(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Qty).Value) > 0 Then
            KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceMU).Value = _
            KPCurrencyFormat(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value / _
            KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Qty).Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
        End If

        If Val(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value) > 0 Then
            KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceMU).Value = _
            KPCurrencyFormat(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value / _
            KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
        End If

        ' For the alternate unit, NetAmt 50.00 over AltQty 48 gives about 1.04 per alternate unit,
        ' rounded to ItemPriceDecimal.
        If Val(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value) > 0 Then
            KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceAU).Value = _
            KPCurrencyFormat(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value / _
            KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
        End If

        ' The sub-unit price follows the same rule, based on SubQty.
        If Val(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value) > 0 Then
            KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceSU).Value = _
            KPCurrencyFormat(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value / _
            KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
        End If

        ' Writes the three net prices to tran2 for this row, matched by FormID and SrNo equal to
        ' the zero-based row index + 1001, so grid row 0 updates SrNo 1001. Records whose MainQty
        ' is 0 are not updated.
        tmpQry_vchdata = "UPDATE tran2 SET  NetPriceMU = " & CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceMU).Value) & _
                  " , NetPriceAU = " & CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceAU).Value) & _
                  " , NetPriceSU = " & CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceSU).Value) & _
                  "  where SrNo = " & KpGridConsumed.Grid.CurrentRow.Index + 1001 & " and MainQty <> 0  and FormID = '" & FormID & "'"
        rss_vchData = C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)

        ' The row refresh runs last, so it sees the recalculated net prices already in the grid.
        Call UpdateRowSetting_Consumed(KpGridConsumed.Grid.CurrentRow.Index, KpGridConsumed.Grid.CurrentCell.ColumnIndex, 0)

    End Sub

    ''' <summary>
    ''' Reports whether any MRP record for the row differs from the baseline left in the shared
    ''' fields by CheckEditMRPPrice_Consumed_Before. Each differing value is copied into its field
    ''' as it is found, so after the call the fields hold the new prices. For example, a baseline
    ''' MRP of 120.00 against a record now at 125 returns True and sets the MRP field to 125.00.
    ''' </summary>
    Private Function CheckEditMRPPrice_Consumed(ByVal GridRowIndex As Integer) As Boolean
        Dim CheckEditMRPPrice_Consumed_Return_Val As Boolean = False

        Dim rssCheckMRPforPrice As ADODB.Recordset
        rssCheckMRPforPrice = New ADODB.Recordset
        Dim Strsql As String
        Dim CntMRP As Integer
        Strsql = "SELECT *  FROM VchItemMRPWiseDetails" & " " & _
                " where  FormID = '" & FormID & "' and ItemSrno = " & GridRowIndex + 1 & "  order by srno "
        CntMRP = 0
        rssCheckMRPforPrice = C_EQ.RunTmpSqlQueryExecute(Strsql, 1)
        While Not rssCheckMRPforPrice.EOF

            ' Each of the four prices is checked on its own, so a change in a single sale price is
            ' enough to return True.
            If tmpCheckEditMRPPrice_Consumed_MRP <> CDbl(rssCheckMRPforPrice.Fields("MRP").Value) Then
                tmpCheckEditMRPPrice_Consumed_MRP = KPCurrencyFormat(rssCheckMRPforPrice.Fields("MRP").Value, 2)
                CheckEditMRPPrice_Consumed_Return_Val = True
            End If

            If tmpCheckEditMRPPrice_Consumed_SalePrice1 <> CDbl(rssCheckMRPforPrice.Fields("SalePrice1").Value) Then
                tmpCheckEditMRPPrice_Consumed_SalePrice1 = KPCurrencyFormat(rssCheckMRPforPrice.Fields("SalePrice1").Value, 2)
                CheckEditMRPPrice_Consumed_Return_Val = True
            End If
            If tmpCheckEditMRPPrice_Consumed_SalePrice2 <> CDbl(rssCheckMRPforPrice.Fields("SalePrice2").Value) Then
                tmpCheckEditMRPPrice_Consumed_SalePrice2 = KPCurrencyFormat(rssCheckMRPforPrice.Fields("SalePrice2").Value, 2)
                CheckEditMRPPrice_Consumed_Return_Val = True
            End If
            If tmpCheckEditMRPPrice_Consumed_SalePrice3 <> CDbl(rssCheckMRPforPrice.Fields("SalePrice3").Value) Then
                tmpCheckEditMRPPrice_Consumed_SalePrice3 = KPCurrencyFormat(rssCheckMRPforPrice.Fields("SalePrice3").Value, 2)
                CheckEditMRPPrice_Consumed_Return_Val = True
            End If

            CntMRP = CntMRP + 1
            rssCheckMRPforPrice.MoveNext()
        End While
        rssCheckMRPforPrice.Close()

        ' False when no records match the row or every value read equals its field.
        Return CheckEditMRPPrice_Consumed_Return_Val
    End Function

#End Region

End Class
