' Runs four form loaders on thread-pool threads through Task.Run, each wrapped in an Async Sub, so
' callers start the load without waiting for it to finish.
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports System.Math
Partial Public Class frmInventryVch
    Inherits Form

    Private Async Sub privedexAsync1()
        Await Task.Run(Sub() DisplayCbo2_NewItem())
    End Sub
    Private Async Sub privedexAsync2()
        Await Task.Run(Sub() LoadcboStockItem())
    End Sub
    Private Async Sub privedexAsync4()
        Await Task.Run(Sub() LoadGrid())
    End Sub
    Private Async Sub privedexAsync3()
        ' The lambda reads lblMasterID.Text when the task runs, not when this method is called.
        Await Task.Run(Sub() LoadSelectedVoucher(lblMasterID.Text))
    End Sub
End Class
