' Closes this form whenever Button2 is clicked, wired through the Handles clause.
Partial Public Class frmConfigAdvancePOS
    Inherits System.Windows.Forms.Form

    Private Sub Button2_Click(sender As System.Object, e As System.EventArgs) Handles Button2.Click
        Me.Close()
    End Sub
End Class
