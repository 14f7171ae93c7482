' Handles the numeric entry box used to edit cells of the inventory voucher grid. On focus, the
' box takes its decimal places from the configured item price precision when the current column is
' a price or amount column. When Enter is handled on the rate column, the rate goes into the list
' price column for the row's chosen unit, the row is recalculated, and the typed value is written
' back to the edited cell.
Imports System.Math
Imports ADODB
Imports System.Environment
Imports AxWBCXCLib.AxExtdWB
Imports CybeVia.BarcodeWriter
Imports System.Data.SqlClient
Partial Public Class frmInventryVch
    Inherits System.Windows.Forms.Form

    Private Sub txtNumber_Text_Change(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtNumber.Text_Change
        GrdTag_Qty = GrdTag_Qty
    End Sub
    Private Sub txtNumber_Text_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtNumber.Text_GotFocus

        CompInfo.EnterKey_NotValid = False

        ' Raises the box in z-order so it sits above the grid while a cell is edited.
        txtNumber.BringToFront()

        ' Every branch sets the same price precision; any other column keeps whatever decimal
        ' length the box already had.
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


        ' The row's unit is matched against main, alternate and sub unit in that order, and only
        ' the first match is updated; if none match, no list price changes.
        If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Unit).Value Then
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceMU).Value = GlobalConstant.KPCurrencyFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_RatePerUnit).Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
        ElseIf KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Unit).Value Then
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceAU).Value = GlobalConstant.KPCurrencyFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_RatePerUnit).Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
        ElseIf KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Unit).Value Then
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceSU).Value = GlobalConstant.KPCurrencyFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_RatePerUnit).Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
        End If

        ' Recalculation runs after the list price is set, so it sees the new price.
        Update_GridValues(KpGridW1.Grid.CurrentRow.Index, GrdTag_Qty, False, True, True, False)

        ' Written after the recalculation, so the typed text wins over anything Update_GridValues
        ' put in this cell.
        KpGridW1.Grid.Rows(GridRowIndex).Cells(GridColIndex).Value = GlobalConstant.KPQuantityFormat(txtNumber.TextBox1.Text, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)

        ' Lets pending window messages, such as repaints, run before returning.
        Windows.Forms.Application.DoEvents()

    End Sub


End Class
