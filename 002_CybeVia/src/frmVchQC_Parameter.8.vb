' Hides the txtNumber control whenever its Text_OnLeave event is raised.
Partial Public Class frmVchQC_Parameter
    Inherits System.Windows.Forms.Form

    Private Sub txtNumber_Text_OnLeave(sender As Object) Handles txtNumber.Text_OnLeave
        txtNumber.Visible = False
    End Sub
End Class
