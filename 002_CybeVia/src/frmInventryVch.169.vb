' Moves the grid cursor to the next column that takes entry, using the shared grdTypes array,
' where 1 marks such a column. SetParaCellTypes sets that array for a line's parameter columns,
' which decides where navigation stops.
Imports BarcodeLib
Partial Public Class frmInventryVch

    Private Async Function MoveToNextColumn() As Task(Of Boolean)
        Dim nextCol As Integer = KpGridW1.Grid.CurrentCell.ColumnIndex
        Dim i As Integer
        ' Takes the first later visible cell whose column is marked 1; if there is none, nextCol
        ' stays the current column.
        For i = KpGridW1.Grid.CurrentCell.ColumnIndex + 1 To KpGridW1.Grid.ColumnCount - 1
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(i).Visible And grdTypes(i) = 1 Then
                nextCol = i
                Exit For
            End If
        Next
        ' From the net amount column, the cursor moves only to a column beyond it.
        If Not KpGridW1.Grid.CurrentCell.ColumnIndex = nextCol And (Not KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_NetAmt Or nextCol > GrdTag_NetAmt) Then
            KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(i)
        Else
            ' A line with no item name keeps the cursor on its item name; otherwise it goes to the
            ' next row's first cell.
            If Len(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ItmName).Value) = 0 Then
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ItmName)
            Else
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(0)
            End If
        End If
    End Function
    ' The configured parameters' cells (shown with Parameterized Details on) take entry, and so stop Enter, only on a
    ' line whose item is parameter-wise (the item's Enable Parameter Wise Details).
    Private Sub SetParaCellTypes(r As Integer)
        If Not ConfInventoryVij.ParameterDetails Then Exit Sub
        Dim ParaWise As Boolean = NewMasterService.LoadItemInfo_Vch(vchData.GridInfo(r).ItemCode).ParameterDet
        ' At most five parameter columns are set: with SrNo 7, only Para1 to Para5.
        For P As Integer = 0 To Math.Min(ConfigParam.SrNo, 5) - 1 : grdTypes(GrdTag_Para1 + P) = If(ParaWise, 1, 0) : Next
    End Sub

End Class
