Imports System.Data.OleDb
Imports System.Math
Imports GALRAZO
Imports System.Management

Partial Public Class frmInventryVch
    Inherits System.Windows.Forms.Form

    Private Sub UpdateLabel2(ByVal abc As Object)
    End Sub
    Private Sub Updatevisible(ByVal abc As Object)
        ' Disabled screen ignores every request.
        If Me.Enabled = False Then Exit Sub
        If abc.InvokeRequired Then
            ' Reruns this method on the UI thread, repeating the Enabled check there.
            abc.Invoke(New MethodInvoker(Sub() Updatevisible(abc)))
            Return
        End If
        abc.visible = True
    End Sub
End Class
