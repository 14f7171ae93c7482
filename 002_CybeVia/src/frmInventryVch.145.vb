' Reprices the current row of the consumed-items grid after a rate is entered. The rate is read
' from the row's RatePerUnit cell and stored as the list price of the unit (main, alternate or
' sub) that the row's PerUnitSelection names. From that price it derives a net price per main unit
' and a line amount (net price times Qty), then copies the net price into the list-price and
' after-discount cells. Every read and write goes through KpGridConsumed.Grid.CurrentRow, so a
' current row must exist. GridCellEditCalculate_Consumed and then UpdateRowSetting_Consumed are
' called last, after all price cells hold their new values.
Partial Public Class frmInventryVch
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' The branches compare unit names as cell values, and the first unit whose name matches
    ''' PerUnitSelection wins. If the main and sub units share a name, the main-unit branch runs.
    ''' </summary>
    Private Sub EnterKeyGrdTag_RatePerUnit_Consumed(ByRef GridRowIndex As Integer, ByRef GridColIndex As Integer)
        If KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_PerUnitSelection).Value Then
            ' For the main unit, the entered rate becomes both the list price and the net price,
            ' formatted to ItemPriceDecimal places. With rate 25 and Qty 3, the amount set further
            ' down is 75.
            KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceMU).Value = GlobalConstant.KPCurrencyFormat(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_RatePerUnit).Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
            ' Alternate-unit and sub-unit prices are cleared so that an earlier entry in another
            ' unit doesn't stay in the row.
            KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceAU).Value = "0.00"
            KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceSU).Value = "0.00"
            KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceAllUnit).Value = GlobalConstant.KPCurrencyFormat(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_RatePerUnit).Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
        ElseIf KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_PerUnitSelection).Value Then
            ' The alternate-unit rate is stored unformatted. NetPriceAllUnit is rebuilt from it
            ' only by the check further down; otherwise it keeps its previous value.
            KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceAU).Value = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_RatePerUnit).Value
        ElseIf KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_PerUnitSelection).Value Then
            ' A sub-unit rate is converted to a per-main-unit price as SubQty times rate over
            ' MainQty. SubQty 12, rate 5 and MainQty 1 give 60.
            KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceSU).Value = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_RatePerUnit).Value
            KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceAllUnit).Value = GlobalConstant.KPCurrencyFormat((KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value * KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceSU).Value) / KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
            KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value = GlobalConstant.KPCurrencyFormat(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceAllUnit).Value * KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Qty).Value, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
            ' The main-unit list price takes the same converted value as the net price.
            KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceMU).Value = GlobalConstant.KPCurrencyFormat((KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value * KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceSU).Value) / KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
        End If
        ' The net price is rebuilt only when the conversion text reads alternate unit, slash, main
        ' unit and the alternate price is positive. It becomes ListPriceAU times AltQty over Qty,
        ' so price 100, AltQty 2 and Qty 4 give 50.
        If (KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_PerUnitSelection).Value) And (KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeAU).Value = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value & "/" & KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value) And (Val(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceAU).Value) > 0) Then
            KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceAllUnit).Value = GlobalConstant.KPCurrencyFormat(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceAU).Value * KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value / KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Qty).Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
        ElseIf (KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeAU).Value = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value & "/" & KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value) And (Val(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceAU).Value) > 0) Then
        End If
        ' The line amount is recomputed here for every branch, rounded to CurrencyDecimalPlace
        ' rather than the item-price precision. A net price of 50 with Qty 4 gives 200.
        KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value = GlobalConstant.KPCurrencyFormat(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceAllUnit).Value * KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Qty).Value, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
        ' ListPriceAllUnit mirrors the net price, which is the same value AfterDiscount gets next.
        KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceAllUnit).Value = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceAllUnit).Value
        ' AfterDiscount takes the net price rebuilt above, so it must be set after the branches.
        KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_AfterDiscount).Value = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceAllUnit).Value
        ' Recalculation runs as though the SubQty cell had been edited, and it comes after every
        ' price cell has been set.
        GridCellEditCalculate_Consumed(GrdTag_SubQty, 0, False)
        ' Row settings are refreshed last, for the current row and the column of the current cell.
        UpdateRowSetting_Consumed(KpGridConsumed.Grid.CurrentRow.Index, KpGridConsumed.Grid.CurrentCell.ColumnIndex, 0)
    End Sub

End Class
