' Form part that attaches a handler with no body to ListBSMaster's Load event.
Partial Public Class frmInventryVch
    Inherits System.Windows.Forms.Form

    Private Sub ListBSMaster_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListBSMaster.Load

    End Sub

End Class
