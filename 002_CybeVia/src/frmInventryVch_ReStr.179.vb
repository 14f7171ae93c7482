' Wraps grid-editing steps in pairs of an Async Sub and an Async Function: net price and tag
' quantity updates, amount recalculation, Enter-key cell navigation, row delete and repeat, and a
' grid reload. Each task function returns False. The net price, tag, amount and Enter-key Subs
' store that result in NewGlobalConstant.WaitAsyncEnterResponse. Apart from
' GridRowCloneAsync_Task, no task function awaits anything, so each body runs to completion on the
' caller's thread before its Sub resumes.
Partial Public Class frmInventryVch_ReStr
#Region "Show DataRow Async Process"
    Private Async Sub AsyncProcess_Update_NetPriceAllUnit()
        NewGlobalConstant.WaitAsyncEnterResponse = Await Update_NetPriceAllUnit_Task()
    End Sub
    Private Async Function Update_NetPriceAllUnit_Task() As Task(Of Boolean)
        ' The third argument is True when the current cell already holds the number typed in
        ' txtNumber. CDbl throws if either text is not numeric, and that includes an empty box.
        Update_NetPriceAllUnit(KpGridW1.Grid.CurrentRow.Index, KpGridW1.Grid.CurrentCell.ColumnIndex, CDbl(KpGridW1.Grid.CurrentCell.Value) = CDbl(txtNumber.TextBox1.Text), CDbl(txtNumber.TextBox1.Text), False)
        Return False
    End Function

    Private Async Sub AsyncProcess_TagALL()
        NewGlobalConstant.WaitAsyncEnterResponse = Await TagAll_Task()
    End Sub
    Private Async Function TagAll_Task() As Task(Of Boolean)
        ' This uses the same comparison as the net price update: the current cell's value against
        ' the typed number.
        Update_TagQty(KpGridW1.Grid.CurrentRow.Index, KpGridW1.Grid.CurrentCell.ColumnIndex, CDbl(KpGridW1.Grid.CurrentCell.Value) = CDbl(txtNumber.TextBox1.Text), False)
        Return False
    End Function

    Private Async Sub AsyncProcess_UpdateAmt()
        NewGlobalConstant.WaitAsyncEnterResponse = Await Update_NetAmt_Task()
    End Sub
    Private Async Function Update_NetAmt_Task() As Task(Of Boolean)
        Update_NetAmt()
        Return False
    End Function

    Private Async Sub AsyncProcess_MoveEnter()
        NewGlobalConstant.WaitAsyncEnterResponse = Await MoveEnter_Task()
    End Sub
    Private Async Function MoveEnter_Task() As Task(Of Boolean)
        Dim RowIndex As Integer = KpGridW1.Grid.CurrentCell.RowIndex
        Dim ColIndex As Integer = KpGridW1.Grid.CurrentCell.ColumnIndex
        GlobalConstant.EnterkeyForDllProcess = True
        Dim VisibleIndex As Integer = KpGridW1.Grid.CurrentCell.ColumnIndex
        Dim NewColIndex As Integer
        ' The loop finds the first visible column right of the current one whose grdTypes entry is
        ' 1. For example, from column 2 with column 3 hidden and column 4 of type 1, VisibleIndex
        ' and NewColIndex both become 4. With no match, VisibleIndex stays at the current column
        ' and NewColIndex ends at ColumnCount.
        For NewColIndex = KpGridW1.Grid.CurrentCell.ColumnIndex + 1 To KpGridW1.Grid.ColumnCount - 1
            If KpGridW1.Grid.Rows(RowIndex).Cells(NewColIndex).Visible = True And grdTypes(NewColIndex) = 1 Then
                VisibleIndex = NewColIndex
                Exit For
            End If
        Next
        ' For an "N.A." unit, focus goes straight to the net amount cell, and NewColIndex is
        ' overwritten so the move below targets that column.
        If Me.KpGridW1.Grid.Rows(RowIndex).Cells(GrdTag_Unit).Value = "N.A." Then
            KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(RowIndex).Cells(GrdTag_NetAmt)
            NewColIndex = GrdTag_NetAmt
        End If
        ' And binds tighter than Or, so this reads (current column is neither VisibleIndex nor
        ' NetAmt) Or (VisibleIndex > NetAmt with NewColIndex still a valid column).
        If KpGridW1.Grid.CurrentCell.ColumnIndex <> VisibleIndex And KpGridW1.Grid.CurrentCell.ColumnIndex <> GrdTag_NetAmt Or (VisibleIndex > GrdTag_NetAmt And NewColIndex < KpGridW1.Grid.ColumnCount) Then
            KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(RowIndex).Cells(NewColIndex)
        Else
            ' This wraps to the first cell of the next row, so a row must exist below RowIndex.
            KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(RowIndex + 1).Cells(0)
        End If
        ' The flag is cleared here, and the awaiting Sub then writes the returned False again.
        NewGlobalConstant.WaitAsyncEnterResponse = False
        Return False
    End Function

    Private Async Sub GridRowDeleteAsync()
        ' RowIndexDeleteComboKeyPress is read at the moment the Sub runs, not when the delete was
        ' requested.
        Await GridRowDeleteAsync_Task(RowIndexDeleteComboKeyPress)
    End Sub
    Private Async Function GridRowDeleteAsync_Task(ByVal RowIndex As Object) As Task(Of Boolean)
        KpGridW1_Row_DeleteRow(RowIndex)
        Return False
    End Function

    Private Async Sub GridRowCloneAsync()
        Await GridRowCloneAsync_Task()
    End Sub
    Private Async Function GridRowCloneAsync_Task() As Task(Of Boolean)
        ' This is the only task that truly awaits: a thread-pool lambda returns False and touches
        ' no grid.
        Return Await Task(Of Boolean).Run(Function()
                                              Return False
                                          End Function)
    End Function

    Private Async Sub AsyncProcess_SetLoadDataFromInsertGrid()
        ' The result is discarded, so WaitAsyncEnterResponse is left unchanged here.
        Await SetLoadDataFromInsertGrid_Task()
    End Sub
    Private Async Function SetLoadDataFromInsertGrid_Task() As Task(Of Boolean)
        CvsetLoadDataFromInsertGrid(1000)
        Return False
    End Function

    Private Async Sub GridRowRepeatAsync()
        Await GridRowRepeatAsync_Task(RowIndexDeleteComboKeyPress)
    End Sub
    Private Async Function GridRowRepeatAsync_Task(ByVal RowIndex As Object) As Task(Of Boolean)
        KpGridW1_Row_RepeatRow(RowIndex)
        Return False
    End Function

    Private Async Sub GridConsumedRowRepeatAsync()
        Await GridConsumedRowRepeatAsync_Task(RowIndexDeleteComboKeyPress)
    End Sub
    Private Async Function GridConsumedRowRepeatAsync_Task(ByVal RowIndex As Object) As Task(Of Boolean)
        ' This mirrors the row repeat above but acts on the consumed grid instead of KpGridW1.
        KpGridConsumed_Row_RepeatRow(RowIndex)
        Return False
    End Function

#End Region
End Class
