' Partial form code that loads grid data for a voucher being modified and moves focus through the
' entry grid. Each loader passes the voucher code, voucher type and form id to a library routine
' and stores the resulting object in vchData. The cell mover jumps right to an editable column, or
' else returns to the item name or goes down a row.
Imports ADODB
Imports BarcodeLib.Barcode


Imports DevComponents.DotNetBar

Imports DevComponents.DotNetBar.Controls

Partial Public Class frmInventryVch_ReStr
    Inherits System.Windows.Forms.Form

    Private Async Function LoadModifyGridInfoAsync() As Task
        Dim gridInfo As Object = Nothing
        InventryModify_DLL.LoadModify_InvVch_GridInfo_DLL(ModVchCode, InventryVchtype, gridInfo, FormID)
        vchData.GridInfo = gridInfo
    End Function

    Private Async Function LoadModifyGridInfoConsumedAsync() As Task
        Dim gridInfoConsumed As Object = Nothing
        InventryModify_DLL.LoadModify_InvVch_GridInfo_Consumed_DLL(ModVchCode, InventryVchtype, gridInfoConsumed, FormID)
        vchData.GridInfoConsumed = gridInfoConsumed
    End Function

    Private Async Function InitAsync() As Task
    End Function

    Private Async Function MoveToNextCellAsync() As Task(Of Boolean)
        Dim col As Integer
        Dim nextCol As Integer = KpGridW1.Grid.CurrentCell.ColumnIndex
        ' Finds the first visible column to the right whose grdTypes entry is 1, e.g. from column
        ' 3, with 4 hidden and 5 typed 1, it picks 5; with none found, nextCol stays the current
        ' column.
        For col = KpGridW1.Grid.CurrentCell.ColumnIndex + 1 To KpGridW1.Grid.ColumnCount - 1
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(col).Visible And grdTypes(col) = 1 Then
                nextCol = col
                Exit For
            End If
        Next
        ' After Exit For, col equals nextCol; from the net amount column focus only moves right to
        ' a target beyond it, otherwise the row counts as finished.
        If Not (KpGridW1.Grid.CurrentCell.ColumnIndex = nextCol) And (Not (KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_NetAmt) Or nextCol > GrdTag_NetAmt) Then
            KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(col)
        Else
            ' A blank item name pulls focus back to that cell instead of moving to the next row's
            ' first cell.
            If Len(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ItmName).Value) = 0 Then
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ItmName)
            Else
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(0)
            End If
        End If
    End Function
End Class
