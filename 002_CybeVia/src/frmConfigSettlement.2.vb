' Closes this form when the cmdQuit button is clicked.
Partial Public Class frmConfigSettlement
    Inherits System.Windows.Forms.Form

    Private Sub cmdQuit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdQuit.Click
        Me.Close()
    End Sub
End Class
