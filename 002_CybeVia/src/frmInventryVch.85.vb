' Shows a control from any thread by moving the call onto the control's UI thread, and does
' nothing while the form is disabled.
Imports System.Data.OleDb
Imports System.Math
Imports GALRAZO
Imports System.Management

Partial Public Class frmInventryVch
    Inherits System.Windows.Forms.Form

    Private Sub UpdateLabel2(ByVal TargetControl As Object)
    End Sub
    Private Sub Updatevisible(ByVal TargetControl As Object)
        If Me.Enabled = False Then Exit Sub
        If TargetControl.InvokeRequired Then
            ' Invoke blocks until the call re-runs on the control's own thread, where
            ' InvokeRequired is False.
            TargetControl.Invoke(New MethodInvoker(Sub() Updatevisible(TargetControl)))
            Return
        End If
        TargetControl.visible = True
    End Sub
End Class
