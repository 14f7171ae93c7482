' Handles numeric entry in the inventory voucher grid through the shared txtNumber editor. When
' the editor gains focus, its decimal places are set for price columns. When Enter is pressed in
' the rate column, the rate is copied to the list-price column of the unit the row uses, the row
' is recalculated, and the typed value is written back. Both methods act on the grid's current
' cell and row.
Imports System.Data.SqlClient

Partial Public Class frmInventryVch_ReStr
    Inherits System.Windows.Forms.Form

    Private Sub txtNumber_Text_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtNumber.Text_GotFocus
        CompInfo.EnterKey_NotValid = False
        txtNumber.BringToFront()
        ' Each listed price or amount column gets ItemPriceDecimal. For any other column,
        ' TextDecimalLen keeps whatever value it last held.
        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_NetPriceAllUnit Then
            txtNumber.TextDecimalLen = GlobalConstant.ConfInventoryVij.ItemPriceDecimal
        ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_NetAmt Then
            txtNumber.TextDecimalLen = GlobalConstant.ConfInventoryVij.ItemPriceDecimal
        ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_ListPriceAllUnit Then
            txtNumber.TextDecimalLen = GlobalConstant.ConfInventoryVij.ItemPriceDecimal
        ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_ItemMRP Then
            txtNumber.TextDecimalLen = GlobalConstant.ConfInventoryVij.ItemPriceDecimal
        ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_ListPriceMU Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_ListPriceAU Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_ListPriceSU Then
            txtNumber.TextDecimalLen = GlobalConstant.ConfInventoryVij.ItemPriceDecimal
        End If
    End Sub
    Private Sub EnterKeyGrdTag_RatePerUnit(ByRef GridRowIndex As Integer, ByRef GridColIndex As Integer)
        ' Unit is tested against MainUnit, then AltUnit, then SubUnit, and only the first match
        ' receives the rate. For example, if Unit equals both MainUnit and AltUnit, only
        ' ListPriceMU changes; if nothing matches, no list price changes.
        If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Unit).Value Then
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceMU).Value = GlobalConstant.KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_RatePerUnit).Value), GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
        ElseIf KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Unit).Value Then
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceAU).Value = GlobalConstant.KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_RatePerUnit).Value), GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
        ElseIf KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Unit).Value Then
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceSU).Value = GlobalConstant.KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_RatePerUnit).Value), GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
        End If
        ' Runs with the matching list price already updated.
        Update_GridValues(KpGridW1.Grid.CurrentRow.Index, GrdTag_Qty, False, True, True, False)
        ' This write comes after the recalculation, so the cell ends up showing the typed text.
        ' The ByRef indexes are only read.
        KpGridW1.Grid.Rows(GridRowIndex).Cells(GridColIndex).Value = GlobalConstant.KPQuantityFormat(txtNumber.TextBox1.Text, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
        ' Lets pending UI messages run so the grid repaints.
        Application.DoEvents()
    End Sub

End Class
