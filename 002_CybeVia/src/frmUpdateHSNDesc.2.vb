Partial Public Class frmUpdateHSNDesc
    ' Enter on a cell without typing moves on as the column editors do: to the next visible column,
    ' from the last one to column 0 of the next row, and from the last row to Save.
    Private Sub KpGridW1_RowColEnter(ByVal sender As Object, ByVal e As KeyEventArgs)
        If e.KeyCode <> Keys.Enter Then Exit Sub
        Dim Row As Integer = KpGridW1.Grid.CurrentRow.Index
        For Col As Integer = KpGridW1.Grid.CurrentCell.ColumnIndex + 1 To KpGridW1.Grid.ColumnCount - 1
            If KpGridW1.Grid.Rows(Row).Cells(Col).Visible Then
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(Row).Cells(Col)
                Exit Sub
            End If
        Next
        If Row + 1 < KpGridW1.Grid.RowCount Then
            KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(Row + 1).Cells(0)
        Else
            cmdSave.Focus()
        End If
    End Sub
End Class
