Partial Public Class frmInventryVch
    ' Recalculates grid row GridRowIndex after its GridColIndex cell changed: the row's quantities, prices, taxes
    ' and amounts (GridCellEditCalculate on that row) when Recalculate, then the row is written back to tran2 with
    ' the GST and form totals refreshed (UpdateRowSetting) when SaveRow. Callers pass the edited-cell and
    ' pending-row flags (third and sixth) as well; both paths already read the row's own cells.
    Private Sub Update_GridValues(ByVal GridRowIndex As Integer, ByVal GridColIndex As Integer, ByVal CellEdited As Boolean, ByVal Recalculate As Boolean, ByVal SaveRow As Boolean, ByVal FromPending As Boolean)
        If Recalculate Then GridCellEditCalculate(GridColIndex, GridRowIndex, True)
        If SaveRow Then UpdateRowSetting(GridRowIndex, GridColIndex)
    End Sub
End Class
