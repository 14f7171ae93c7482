' Adds an event-handler-shaped method that closes this form whenever it is invoked.
Partial Public Class frmVchOptFld
    Inherits System.Windows.Forms.Form

    Private Sub Label4_Click(sender As System.Object, e As System.EventArgs)
        Me.Close()
    End Sub

End Class
