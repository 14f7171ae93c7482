Partial Public Class frmInventryVch_ReStr
    ' Recalculates grid row GridRowIndex after its GridColIndex cell changed: the row's quantities, prices, taxes
    ' and amounts (GridCellEditCalculate on that row) when Recalculate, then the row is written back to tran2 with
    ' the GST and form totals refreshed (UpdateRowSetting) when SaveRow. Callers pass the edited-cell and
    ' pending-row flags (third and sixth) as well; both paths already read the row's own cells.
    Private Sub Update_GridValues(ByVal GridRowIndex As Integer, ByVal GridColIndex As Integer, ByVal CellEdited As Boolean, ByVal Recalculate As Boolean, ByVal SaveRow As Boolean, ByVal FromPending As Boolean)
        If Recalculate Then GridCellEditCalculate(GridColIndex, GridRowIndex, True)
        If SaveRow Then UpdateRowSetting(GridRowIndex, GridColIndex)
    End Sub

    ' Enter on the Qty or MainQty cell: the number typed in txtNumber goes into the cell (quantity decimals), the row
    ' is recalculated and stored, and the editor closes. False releases the caller's wait flag.
    Private Function Update_Grid() As Boolean
        KpGridW1.Grid.CurrentCell.Value = KPQuantityFormat(txtNumber.TextBox1.Text, ConfInventoryVij.QtyDecimal)
        Update_GridValues(KpGridW1.Grid.CurrentRow.Index, KpGridW1.Grid.CurrentCell.ColumnIndex, True, True, True, False)
        txtNumber.Visible = False
        Return False
    End Function

    ' Enter on the AltQty or SubQty cell: as Update_Grid with the alternate or sub quantity decimals. 0 releases the
    ' caller's wait flag.
    Private Async Function TagUpdate() As Task(Of Integer)
        Dim Decimals As Integer = If(KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_AltQty, ConfInventoryVij.AltQtyDecimal, ConfInventoryVij.SubUnitDecimal)
        KpGridW1.Grid.CurrentCell.Value = KPQuantityFormat(txtNumber.TextBox1.Text, Decimals)
        Update_GridValues(KpGridW1.Grid.CurrentRow.Index, KpGridW1.Grid.CurrentCell.ColumnIndex, True, True, True, False)
        txtNumber.Visible = False
        Return 0
    End Function
End Class
