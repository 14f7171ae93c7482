' Reprices and reformats rows of the consumed-items grid of an inventory voucher form, and loads
' stored bundle lines into a voucher item record. The unit-selection handler reads the row's unit
' and net-price cells and writes a list price for the chosen unit and a net amount. It then passes
' the row to GridCellEditCalculate_Consumed and loadGridChanges_Consumed to recalculate. All three
' routines share the KpGridConsumed grid, the GrdTag_* column indexes and the decimal settings in
' ConfInventoryVij and ConfDefaultInfoVij. The bundle loader instead reads the MasterBundle table
' for one grid row and bin.
Imports ADODB
Imports CybeVia.GlobalConstant
Imports CybeVia.NewGlobalConstant
Imports CybeVia.ModuleConstant
Imports System.Math
Imports GALRAZO

Partial Public Class frmInventryVch_ReStr
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Runs on the grid's current row and current cell rather than GridRowIndex, so the unit cell
    ''' must be current when this is called.
    ''' </summary>
    Private Sub EnterKeyGrdTag_PerUnitSelection_Consumed(ByRef GridRowIndex As Integer)
        ' The chosen unit is matched against main, then alternate, then sub unit. If two units
        ' share a name, the earlier branch wins. The main-unit branch is the only one that zeroes
        ' the other units' list prices.
        If KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value = KpGridConsumed.Grid.CurrentCell.Value Then
            KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceAU).Value = "0.00"
            KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceSU).Value = "0.00"
            ' The single net price becomes the main-unit list price, rounded to the item price
            ' decimals.
            KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceMU).Value = KPCurrencyFormat(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceAllUnit).Value, ConfInventoryVij.ItemPriceDecimal)
            ' Net amount is price times main quantity, e.g. 12.5 × 4 = 50, then formatted to the
            ' currency decimal places.
            KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value = KPCurrencyFormat(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceAllUnit).Value * KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value, ConfDefaultInfoVij.CurrencyDecimalPlace)
        ElseIf KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value = KpGridConsumed.Grid.CurrentCell.Value Then
            ' Only the alternate-unit list price is set here. Main and sub list prices keep
            ' whatever they held before.
            KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceAU).Value = KPCurrencyFormat(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceAllUnit).Value, ConfInventoryVij.ItemPriceDecimal)

            ' For the alternate unit the amount uses AltQty, e.g. price 3 × AltQty 10 = 30.
            KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value = KPCurrencyFormat(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceAllUnit).Value * KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value, ConfDefaultInfoVij.CurrencyDecimalPlace)


        ElseIf KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value = KpGridConsumed.Grid.CurrentCell.Value Then
            ' Same pattern for the sub unit: its list price is set and the amount is price times
            ' SubQty.
            KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceSU).Value = KPCurrencyFormat(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceAllUnit).Value, ConfInventoryVij.ItemPriceDecimal)
            KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value = KPCurrencyFormat(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceAllUnit).Value * KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value, ConfDefaultInfoVij.CurrencyDecimalPlace)


        End If

        If (KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value = KpGridConsumed.Grid.CurrentCell.Value) And (KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeAU).Value = (KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value & "/" & KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value)) And Val(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceAU).Value) > 0 Then

        ElseIf (KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeAU).Value = (KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value & "/" & KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value)) And Val(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceAU).Value) > 0 Then

        Else

        End If

        ' Whatever unit was picked, the all-unit list price is reset to the net price.
        KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceAllUnit).Value = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceAllUnit).Value
        ' The second assignment overwrites this one, so AfterDiscount ends up equal to
        ' ListPriceAllUnit.
        KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_AfterDiscount).Value = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceMU).Value
        KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_AfterDiscount).Value = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceAllUnit).Value


        ' Recalculation is triggered as if SubQty had been edited, with False passed as the third
        ' argument. The row's cells must be updated before this call, because it reads them.
        Call GridCellEditCalculate_Consumed(GrdTag_SubQty, KpGridConsumed.Grid.CurrentRow.Index, False)
        ' Follow-up processing uses the current cell's column index, which at this point is still
        ' the unit column.
        Call loadGridChanges_Consumed(KpGridConsumed.Grid.CurrentRow.Index, KpGridConsumed.Grid.CurrentCell.ColumnIndex, False)
    End Sub

    ''' <summary>
    ''' Fills OpnItmInfo.udtItmBundleRef with the stored bundle lines for one grid row and bin. When
    ''' bundles are disabled, or no rows match, the array is left exactly as passed in.
    ''' </summary>
    Private Sub GetBundleDetails_Consumed(ByVal GridRowIndex As Integer, ByRef OpnItmInfo As InventryVoucherUDT.udtVchItemMCBin, ByRef BinCode As Long)
        If ConfInventoryVij.EnableBundle = False Then Exit Sub
        Dim ADORs As Recordset
        Dim TmpSQL As String
        Dim I As Integer
        ADORs = New Recordset
        ' FormID has its single quotes doubled before being put in the SQL text. GridSN is stored
        ' 1-based, so the 0-based grid row index gets 1 added, e.g. row 0 is matched as GridSN 1.
        TmpSQL = "SELECT *  FROM MasterBundle " & _
      " where  FormID = '" & Replace(FormID, "'", "''") & "' and  GridSN = " & (GridRowIndex + 1) & " and  vchtype = " & InventryVchtype & " and BinCode = " & BinCode & " order by Srno "
        I = 0
        ADORs = C_EQ.RunTmpSqlQueryExecute(TmpSQL, 1)
        Try
        While ADORs.EOF = False
            ' The array is grown to I+1 before each record is filled, so it always has one spare
            ' element past the last filled one. With three records the bounds end as 0 to 3, and
            ' slot 3 is empty.
            ReDim Preserve OpnItmInfo.udtItmBundleRef(0 To I + 1)
            ' Voucher code and number come from the form's current voucher, not the stored row.
            ' Vchtype and GridSN are set to the fixed values 9 and 1.
            OpnItmInfo.udtItmBundleRef(I).Vchcode = ModVchCode
            OpnItmInfo.udtItmBundleRef(I).Vchtype = 9
            OpnItmInfo.udtItmBundleRef(I).VchNo = txtVchNo.TextBox1.Text
            OpnItmInfo.udtItmBundleRef(I).GridSN = 1
            OpnItmInfo.udtItmBundleRef(I).VchItemSrno = ADORs.Fields("VchItemSrno").Value
            OpnItmInfo.udtItmBundleRef(I).Dated = ADORs.Fields("Dated").Value
            OpnItmInfo.udtItmBundleRef(I).ItemCode = ADORs.Fields("ItemCode").Value
            OpnItmInfo.udtItmBundleRef(I).MCCode = ADORs.Fields("MCCode").Value
            OpnItmInfo.udtItmBundleRef(I).BinCode = ADORs.Fields("BINCode").Value
            OpnItmInfo.udtItmBundleRef(I).MainUnit = ADORs.Fields("MainUnit").Value
            OpnItmInfo.udtItmBundleRef(I).AltUnit = ADORs.Fields("AltUnit").Value
            OpnItmInfo.udtItmBundleRef(I).SubUnit = ADORs.Fields("SubUnit").Value
            ' SrNo is renumbered 1, 2, 3… in the query's Srno order rather than copied from the
            ' table.
            OpnItmInfo.udtItmBundleRef(I).SrNo = I + 1
            OpnItmInfo.udtItmBundleRef(I).GridItemCode = ADORs.Fields("GridItemCode").Value
            OpnItmInfo.udtItmBundleRef(I).MRP = ADORs.Fields("GrdTag_MRP").Value
            OpnItmInfo.udtItmBundleRef(I).MainQty = ADORs.Fields("MainQty").Value
            OpnItmInfo.udtItmBundleRef(I).AltQty = ADORs.Fields("AltQty").Value
            OpnItmInfo.udtItmBundleRef(I).SubQty = ADORs.Fields("SubQty").Value
            OpnItmInfo.udtItmBundleRef(I).MainUnit = ADORs.Fields("MainUnit").Value
            OpnItmInfo.udtItmBundleRef(I).AltUnit = ADORs.Fields("AltUnit").Value
            OpnItmInfo.udtItmBundleRef(I).SubUnit = ADORs.Fields("SubUnit").Value
            ' Prices, conversion factors and v1–v3 are formatted to 2 decimals. The list prices,
            ' discount and markup below are copied unformatted.
            OpnItmInfo.udtItmBundleRef(I).MainPrice = KPCurrencyFormat(ADORs.Fields("MainPrice").Value, 2)
            OpnItmInfo.udtItmBundleRef(I).AltPrice = KPCurrencyFormat(ADORs.Fields("AltPrice").Value, 2)
            OpnItmInfo.udtItmBundleRef(I).SubPrice = KPCurrencyFormat(ADORs.Fields("SubPrice").Value, 2)
            OpnItmInfo.udtItmBundleRef(I).ConFAU = KPCurrencyFormat(ADORs.Fields("ConFAU").Value, 2)
            OpnItmInfo.udtItmBundleRef(I).ConFSU = KPCurrencyFormat(ADORs.Fields("ConFSU").Value, 2)
            OpnItmInfo.udtItmBundleRef(I).ConFTypeAU = ADORs.Fields("ConFTypeAU").Value
            OpnItmInfo.udtItmBundleRef(I).ConFTypeSU = ADORs.Fields("ConFTypeSU").Value
            OpnItmInfo.udtItmBundleRef(I).ListPriceMU = ADORs.Fields("ListPriceMU").Value
            OpnItmInfo.udtItmBundleRef(I).ListPriceAU = ADORs.Fields("ListPriceAU").Value
            OpnItmInfo.udtItmBundleRef(I).ListPriceSU = ADORs.Fields("ListPriceSU").Value
            OpnItmInfo.udtItmBundleRef(I).Discount = ADORs.Fields("Discount").Value
            OpnItmInfo.udtItmBundleRef(I).Markup = ADORs.Fields("Markup").Value
            OpnItmInfo.udtItmBundleRef(I).LotUID = ADORs.Fields("LotUID").Value
            OpnItmInfo.udtItmBundleRef(I).NotionalPer = ADORs.Fields("NotionalPer").Value
            OpnItmInfo.udtItmBundleRef(I).NotionalAmt = ADORs.Fields("NotionalAmt").Value
            OpnItmInfo.udtItmBundleRef(I).GrdTag_GrdPrice = ADORs.Fields("GrdTag_GrdPrice").Value
            OpnItmInfo.udtItmBundleRef(I).GrdTag_GrdAmount = ADORs.Fields("GrdTag_GrdAmount").Value
            OpnItmInfo.udtItmBundleRef(I).v1 = KPCurrencyFormat(ADORs.Fields("v1").Value, 2)
            OpnItmInfo.udtItmBundleRef(I).v2 = KPCurrencyFormat(ADORs.Fields("v2").Value, 2)
            OpnItmInfo.udtItmBundleRef(I).v3 = KPCurrencyFormat(ADORs.Fields("v3").Value, 2)
            OpnItmInfo.udtItmBundleRef(I).GrdTag_Narration = ADORs.Fields("GrdTag_Narration").Value
            I = I + 1
            ADORs.MoveNext()
        End While
        Finally
        ' The recordset is closed however the loop ends.
        ADORs.Close()
        End Try

    End Sub

    ''' <summary>
    ''' Normalizes the display precision of the discount, amount and tax cells of row tmpR1. The row
    ''' index is not changed despite being passed ByRef.
    ''' </summary>
    Private Sub discountDecimalsetting_Consumed(ByRef tmpR1 As Integer)
        ' All five discount cells are always formatted, empty or not, using the item discount
        ' decimal setting.
        KpGridConsumed.Grid.Rows(tmpR1).Cells(GrdTag_Discount1).Value = KPQuantityFormat(KpGridConsumed.Grid.Rows(tmpR1).Cells(GrdTag_Discount1).Value, ConfInventoryVij.ItemDiscountPriceDecimal)
        KpGridConsumed.Grid.Rows(tmpR1).Cells(GrdTag_Discount2).Value = KPQuantityFormat(KpGridConsumed.Grid.Rows(tmpR1).Cells(GrdTag_Discount2).Value, ConfInventoryVij.ItemDiscountPriceDecimal)
        KpGridConsumed.Grid.Rows(tmpR1).Cells(GrdTag_Discount3).Value = KPQuantityFormat(KpGridConsumed.Grid.Rows(tmpR1).Cells(GrdTag_Discount3).Value, ConfInventoryVij.ItemDiscountPriceDecimal)
        KpGridConsumed.Grid.Rows(tmpR1).Cells(GrdTag_Discount4).Value = KPQuantityFormat(KpGridConsumed.Grid.Rows(tmpR1).Cells(GrdTag_Discount4).Value, ConfInventoryVij.ItemDiscountPriceDecimal)
        KpGridConsumed.Grid.Rows(tmpR1).Cells(GrdTag_Discount5).Value = KPQuantityFormat(KpGridConsumed.Grid.Rows(tmpR1).Cells(GrdTag_Discount5).Value, ConfInventoryVij.ItemDiscountPriceDecimal)

        ' Amount cells are formatted only when non-empty, so blank cells stay blank. Net amount
        ' uses the configured currency decimals.
        If Len(KpGridConsumed.Grid.Rows(tmpR1).Cells(GrdTag_NetAmt).Value) > 0 Then KpGridConsumed.Grid.Rows(tmpR1).Cells(GrdTag_NetAmt).Value = KPCurrencyFormat(KpGridConsumed.Grid.Rows(tmpR1).Cells(GrdTag_NetAmt).Value, ConfDefaultInfoVij.CurrencyDecimalPlace)
        ' The tax and multi-currency cells are fixed at 2 decimals instead of using the currency
        ' decimal setting.
        If Len(KpGridConsumed.Grid.Rows(tmpR1).Cells(GrdTag_TaxAmt).Value) > 0 Then KpGridConsumed.Grid.Rows(tmpR1).Cells(GrdTag_TaxAmt).Value = KPCurrencyFormat(KpGridConsumed.Grid.Rows(tmpR1).Cells(GrdTag_TaxAmt).Value, 2)
        If Len(KpGridConsumed.Grid.Rows(tmpR1).Cells(GrdTag_TaxAmt_MultiCurr).Value) > 0 Then KpGridConsumed.Grid.Rows(tmpR1).Cells(GrdTag_TaxAmt_MultiCurr).Value = KPCurrencyFormat(KpGridConsumed.Grid.Rows(tmpR1).Cells(GrdTag_TaxAmt_MultiCurr).Value, 2)
        If Len(KpGridConsumed.Grid.Rows(tmpR1).Cells(GrdTag_NetAmt_MultiCurr).Value) > 0 Then KpGridConsumed.Grid.Rows(tmpR1).Cells(GrdTag_NetAmt_MultiCurr).Value = KPCurrencyFormat(KpGridConsumed.Grid.Rows(tmpR1).Cells(GrdTag_NetAmt_MultiCurr).Value, 2)
    End Sub

End Class
