Public Class FrmBlendModify

    Private Sub cmdQuit_Click(sender As System.Object, e As System.EventArgs) Handles cmdQuit.Click
        ' Disposing closes the dialog and frees its controls; it cannot be shown again.
        Me.Dispose()
    End Sub
End Class
