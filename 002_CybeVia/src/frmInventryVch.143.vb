' Handles unit-based pricing, bundle loading and number formatting for rows of the consumed-items
' grid on the inventory voucher form. When the user picks a unit on a row, the per-unit price is
' copied into that unit's list-price column and the net amount is recomputed from the matching
' quantity. The row is then handed to GridCellEditCalculate_Consumed and loadGridChanges_Consumed
' for the rest of the recalculation. Bundle lines are read from the MasterBundle table for one
' grid row and bin, and copied into an item record passed by reference. All grid work goes through
' KpGridConsumed.Grid, using its current row and cell.
Option Explicit On

Imports System.IO.Compression
Imports ADODB
Imports GALRAZO.ExecuteQuery
Imports PdfSharp
Imports PdfSharp.Drawing
Imports PdfSharp.Fonts
Imports PdfSharp.Pdf

Partial Public Class frmInventryVch
    Inherits System.Windows.Forms.Form


#Region "Functions Consumed"

    ''' <summary>
    ''' Works on the grid's current row and current cell, not on GridRowIndex. The current cell is
    ''' expected to hold the unit just chosen, which is matched against the row's main, alternate
    ''' and sub unit names.
    ''' </summary>
    Private Sub EnterKeyGrdTag_PerUnitSelection_Consumed(ByRef GridRowIndex As Integer)

        ' The branches are tested in order and the first match wins. If the main unit and
        ' alternate unit share a name, the main-unit branch runs. Choosing the main unit clears
        ' the alternate and sub list prices to "0.00", so only the main-unit price stays.
        If KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value = KpGridConsumed.Grid.CurrentCell.Value Then
            KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceAU).Value = "0.00"
            KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceSU).Value = "0.00"
            KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceMU).Value = KPCurrencyFormat(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceAllUnit).Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
            ' Worked example: with NetPriceAllUnit 12.5, MainQty 4 and two currency decimals,
            ' NetAmt becomes the formatted value of 50. Item prices use ItemPriceDecimal, but
            ' amounts use CurrencyDecimalPlace.
            KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value = KPCurrencyFormat(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceAllUnit).Value * KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
        ElseIf KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value = KpGridConsumed.Grid.CurrentCell.Value Then
            KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceAU).Value = KPCurrencyFormat(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceAllUnit).Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
            KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value = KPCurrencyFormat(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceAllUnit).Value * KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
        ElseIf KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value = KpGridConsumed.Grid.CurrentCell.Value Then
            KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceSU).Value = KPCurrencyFormat(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceAllUnit).Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
            KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value = KPCurrencyFormat(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceAllUnit).Value * KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
        End If

        If (KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value = KpGridConsumed.Grid.CurrentCell.Value) And (KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeAU).Value = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value & "/" & KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value) And (Val(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceAU).Value) > 0) Then
        ElseIf (KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeAU).Value = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value & "/" & KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value) And (Val(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceAU).Value) > 0) Then
        End If

        ' Whichever unit was chosen, the all-unit list price is made equal to the net per-unit
        ' price. AfterDiscount ends up holding that same value.
        KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceAllUnit).Value = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceAllUnit).Value
        KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_AfterDiscount).Value = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceMU).Value
        KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_AfterDiscount).Value = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceAllUnit).Value

        ' The full row recalculation runs before loadGridChanges_Consumed, so the follow-up step
        ' sees the updated amounts. The SubQty column is passed as the edited column whichever
        ' unit was picked.
        GridCellEditCalculate_Consumed(GrdTag_SubQty, KpGridConsumed.Grid.CurrentRow.Index, False)
        loadGridChanges_Consumed(KpGridConsumed.Grid.CurrentRow.Index, KpGridConsumed.Grid.CurrentCell.ColumnIndex, False)
    End Sub

    ''' <summary>
    ''' Does nothing when bundles are disabled in configuration, so OpnItmInfo is returned unchanged
    ''' in that case and also when no rows match. BinCode is only read here, even though it is
    ''' passed by reference.
    ''' </summary>
    Private Sub GetBundleDetails_Consumed(ByVal GridRowIndex As Integer, ByRef OpnItmInfo As GALRAZO.InventryVoucherUDT.udtVchItemMCBin, ByRef BinCode As Long)

        If GlobalConstant.ConfInventoryVij.EnableBundle = False Then Exit Sub
        Dim rsSelectdata As New ADODB.Recordset
        Dim SqlQuery As String
        Dim k As Integer
        ' The single quotes in FormID are doubled so the value stays a valid SQL string literal.
        ' The grid row index is zero-based, but GridSN is stored one-based, so row 0 matches
        ' GridSN 1. Ordering by Srno fixes the sequence in which entries fill the array.
        SqlQuery = "SELECT *  FROM MasterBundle  where  FormID = '" & Replace(FormID, "'", "''") & "' and  GridSN = " & GridRowIndex + 1 & " and  vchtype = " & InventryVchtype & " and BinCode = " & BinCode & " order by Srno "
        k = 0
        rsSelectdata = C_EQ.RunTmpSqlQueryExecute(SqlQuery, 1)

        ' Each record fills slot k, and k counts the records read so far.
        While rsSelectdata.EOF = False

            ' ReDim Preserve keeps earlier entries and sets the upper bound to k + 1. After three
            ' records the upper bound is 3, so the array holds four slots and the last one is left
            ' empty.
            ReDim Preserve OpnItmInfo.udtItmBundleRef(k + 1)
            OpnItmInfo.udtItmBundleRef(k).Vchcode = ModVchCode
            ' Voucher type, GridSN and SrNo are set here rather than copied from the record. SrNo
            ' is renumbered 1, 2, 3… in read order, whatever Srno values are stored.
            OpnItmInfo.udtItmBundleRef(k).Vchtype = 9
            OpnItmInfo.udtItmBundleRef(k).VchNo = Me.txtVchNo.TextBox1.Text
            OpnItmInfo.udtItmBundleRef(k).GridSN = 1
            OpnItmInfo.udtItmBundleRef(k).VchItemSrno = rsSelectdata.Fields("VchItemSrno").Value
            OpnItmInfo.udtItmBundleRef(k).Dated = CDate(rsSelectdata.Fields("Dated").Value)
            OpnItmInfo.udtItmBundleRef(k).ItemCode = rsSelectdata.Fields("ItemCode").Value
            OpnItmInfo.udtItmBundleRef(k).MCCode = rsSelectdata.Fields("MCCode").Value
            OpnItmInfo.udtItmBundleRef(k).BinCode = rsSelectdata.Fields("BINCode").Value
            OpnItmInfo.udtItmBundleRef(k).MainUnit = rsSelectdata.Fields("MainUnit").Value
            OpnItmInfo.udtItmBundleRef(k).AltUnit = rsSelectdata.Fields("AltUnit").Value
            OpnItmInfo.udtItmBundleRef(k).SubUnit = rsSelectdata.Fields("SubUnit").Value
            OpnItmInfo.udtItmBundleRef(k).SrNo = k + 1
            OpnItmInfo.udtItmBundleRef(k).GridItemCode = rsSelectdata.Fields("GridItemCode").Value
            OpnItmInfo.udtItmBundleRef(k).MRP = rsSelectdata.Fields("GrdTag_MRP").Value
            OpnItmInfo.udtItmBundleRef(k).MainQty = CDbl(rsSelectdata.Fields("MainQty").Value)
            OpnItmInfo.udtItmBundleRef(k).AltQty = CDbl(rsSelectdata.Fields("AltQty").Value)
            OpnItmInfo.udtItmBundleRef(k).SubQty = CDbl(rsSelectdata.Fields("SubQty").Value)
            ' These assignments overwrite the raw unit values set a few lines above, so the units
            ' end up stored as Long.
            OpnItmInfo.udtItmBundleRef(k).MainUnit = CLng((rsSelectdata.Fields("MainUnit").Value))
            OpnItmInfo.udtItmBundleRef(k).AltUnit = CLng((rsSelectdata.Fields("AltUnit").Value))
            OpnItmInfo.udtItmBundleRef(k).SubUnit = CLng((rsSelectdata.Fields("SubUnit").Value))

            ' Prices, conversion factors and v1–v3 are passed through KPCurrencyFormat with two
            ' decimals and converted back to Double. Their stored values are therefore rounded to
            ' the form's two-decimal text before use. The list prices, discount, markup and
            ' notional fields are converted directly, without this formatting.
            OpnItmInfo.udtItmBundleRef(k).MainPrice = CDbl(KPCurrencyFormat(rsSelectdata.Fields("MainPrice").Value, 2))
            OpnItmInfo.udtItmBundleRef(k).AltPrice = CDbl(KPCurrencyFormat(rsSelectdata.Fields("AltPrice").Value, 2))
            OpnItmInfo.udtItmBundleRef(k).SubPrice = CDbl(KPCurrencyFormat(rsSelectdata.Fields("SubPrice").Value, 2))

            OpnItmInfo.udtItmBundleRef(k).ConFAU = CDbl(KPCurrencyFormat(rsSelectdata.Fields("ConFAU").Value, 2))
            OpnItmInfo.udtItmBundleRef(k).ConFSU = CDbl(KPCurrencyFormat(rsSelectdata.Fields("ConFSU").Value, 2))

            OpnItmInfo.udtItmBundleRef(k).ConFTypeAU = CDbl((rsSelectdata.Fields("ConFTypeAU").Value))
            OpnItmInfo.udtItmBundleRef(k).ConFTypeSU = CDbl((rsSelectdata.Fields("ConFTypeSU").Value))

            OpnItmInfo.udtItmBundleRef(k).ListPriceMU = CDbl((rsSelectdata.Fields("ListPriceMU").Value))
            OpnItmInfo.udtItmBundleRef(k).ListPriceAU = CDbl((rsSelectdata.Fields("ListPriceAU").Value))
            OpnItmInfo.udtItmBundleRef(k).ListPriceSU = CDbl((rsSelectdata.Fields("ListPriceSU").Value))

            OpnItmInfo.udtItmBundleRef(k).Discount = CDbl((rsSelectdata.Fields("Discount").Value))
            OpnItmInfo.udtItmBundleRef(k).Markup = CDbl((rsSelectdata.Fields("Markup").Value))

            OpnItmInfo.udtItmBundleRef(k).LotUID = CStr(rsSelectdata.Fields("LotUID").Value)

            OpnItmInfo.udtItmBundleRef(k).NotionalPer = CDbl(rsSelectdata.Fields("NotionalPer").Value)
            OpnItmInfo.udtItmBundleRef(k).NotionalAmt = CDbl(rsSelectdata.Fields("NotionalAmt").Value)
            OpnItmInfo.udtItmBundleRef(k).GrdTag_GrdPrice = CDbl(rsSelectdata.Fields("GrdTag_GrdPrice").Value)
            OpnItmInfo.udtItmBundleRef(k).GrdTag_GrdAmount = CDbl(rsSelectdata.Fields("GrdTag_GrdAmount").Value)

            OpnItmInfo.udtItmBundleRef(k).v1 = CDbl(KPCurrencyFormat(rsSelectdata.Fields("v1").Value, 2))
            OpnItmInfo.udtItmBundleRef(k).v2 = CDbl(KPCurrencyFormat(rsSelectdata.Fields("v2").Value, 2))
            OpnItmInfo.udtItmBundleRef(k).v3 = CDbl(KPCurrencyFormat(rsSelectdata.Fields("v3").Value, 2))
            OpnItmInfo.udtItmBundleRef(k).GrdTag_Narration = CStr(rsSelectdata.Fields("GrdTag_Narration").Value)

            k = k + 1
            rsSelectdata.MoveNext()
        End While
        ' The recordset is closed only after the loop has read every record.
        rsSelectdata.Close()
    End Sub

    ''' <summary>
    ''' Reformats one row in place; tmpR1 is the row index and is not changed.
    ''' </summary>
    Private Sub discountDecimalsetting_Consumed(ByRef tmpR1 As Integer)
        With KpGridConsumed
            ' Each of the five discount cells is converted to text and formatted with
            ' ItemDiscountPriceDecimal, whether or not it holds a value.
            .Grid.Rows(tmpR1).Cells(GrdTag_Discount1).Value =
                    KPQuantityFormat(CStr(.Grid.Rows(tmpR1).Cells(GrdTag_Discount1).Value), GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
            .Grid.Rows(tmpR1).Cells(GrdTag_Discount2).Value =
                    KPQuantityFormat(CStr(.Grid.Rows(tmpR1).Cells(GrdTag_Discount2).Value), GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
            .Grid.Rows(tmpR1).Cells(GrdTag_Discount3).Value =
                    KPQuantityFormat(CStr(.Grid.Rows(tmpR1).Cells(GrdTag_Discount3).Value), GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
            .Grid.Rows(tmpR1).Cells(GrdTag_Discount4).Value =
                    KPQuantityFormat(CStr(.Grid.Rows(tmpR1).Cells(GrdTag_Discount4).Value), GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
            .Grid.Rows(tmpR1).Cells(GrdTag_Discount5).Value =
                    KPQuantityFormat(CStr(.Grid.Rows(tmpR1).Cells(GrdTag_Discount5).Value), GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
            ' Amount cells are reformatted only when they hold text, so empty or unset cells stay
            ' blank. Net amount uses the configured currency decimals.
            If Len(.Grid.Rows(tmpR1).Cells(GrdTag_NetAmt).Value) > 0 Then .Grid.Rows(tmpR1).Cells(GrdTag_NetAmt).Value =
                        KPCurrencyFormat(.Grid.Rows(tmpR1).Cells(GrdTag_NetAmt).Value, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
            ' Tax amount and both multi-currency amounts always use two decimals, not the
            ' configured currency setting.
            If Len(.Grid.Rows(tmpR1).Cells(GrdTag_TaxAmt).Value) > 0 Then .Grid.Rows(tmpR1).Cells(GrdTag_TaxAmt).Value =
                        KPCurrencyFormat(.Grid.Rows(tmpR1).Cells(GrdTag_TaxAmt).Value, 2)
            If Len(.Grid.Rows(tmpR1).Cells(GrdTag_TaxAmt_MultiCurr).Value) > 0 Then .Grid.Rows(tmpR1).Cells(GrdTag_TaxAmt_MultiCurr).Value =
                        KPCurrencyFormat(.Grid.Rows(tmpR1).Cells(GrdTag_TaxAmt_MultiCurr).Value, 2)
            If Len(.Grid.Rows(tmpR1).Cells(GrdTag_NetAmt_MultiCurr).Value) > 0 Then .Grid.Rows(tmpR1).Cells(GrdTag_NetAmt_MultiCurr).Value =
                        KPCurrencyFormat(.Grid.Rows(tmpR1).Cells(GrdTag_NetAmt_MultiCurr).Value, 2)
        End With
    End Sub

#End Region


End Class
