Imports System.Data.SqlClient
Imports BarcodeLib
Partial Public Class frmInventryVch_ReStr
    Inherits System.Windows.Forms.Form

    Private Sub InsertGridChanges(ByVal GridRowIndex As Integer, ByVal GridColIndex As Integer, Optional ByRef LongDoubleCode As Double = 0)
        UpdateRowSetting(GridRowIndex, GridColIndex, 0)
    End Sub

    Private Sub InsertGridChanges_Consumed(ByVal GridRowIndex As Integer, ByVal GridColIndex As Integer, Optional ByRef LongDoubleCode As Double = 0)
        UpdateRowSetting_Consumed(GridRowIndex, GridColIndex, 0)
    End Sub

    Private Sub loadGridChanges(ByVal GridRowIndex As Integer, ByVal GridColIndex As Integer, Optional ByRef editBSun As Boolean = False)
        ' Any error jumps to the end, skipping every later step, including the row refresh.
        On Error GoTo err_

        ' Each unit price is set only when that unit's quantity is above zero, which avoids
        ' dividing by zero; otherwise the old price stays. For example, net amount 250 over main
        ' quantity 4 gives 62.5 before formatting.
        If Val(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_MainQty).Value) > 0 Then KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_NetPriceMU).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_NetAmt).Value / KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_MainQty).Value, 2)
        If Val(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_AltQty).Value) > 0 Then KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_NetPriceAU).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_NetAmt).Value / KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_AltQty).Value, 2)
        If Val(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_SubQty).Value) > 0 Then KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_NetPriceSU).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_NetAmt).Value / KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_SubQty).Value, 2)

        InsertGridChanges(GridRowIndex, GridColIndex)

        If editBSun = True Then BSundry_EditCalculate(0, 0, True)

        Exit Sub
err_:
    End Sub
    Private Sub frmInventryVch_KeyUp(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyUp

    End Sub
    Private Function FormLoad_Task() As Task
        ' Both loaders run on pool threads, not the UI thread.
        Dim task1 As Task = Task.Run(Sub() FormLoad_TaskA())
        Dim task2 As Task = Task.Run(Sub() FormLoad_TaskB())

        ' Blocks the caller until both finish; a failure in either surfaces here.
        Task.WaitAll(task1, task2)
        Return Nothing

    End Function

End Class
