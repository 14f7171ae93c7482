' Part of a Windows Forms form, with a handler subscribed to ListBSMaster's Load event.
Partial Public Class frmInventryVch_ReStr
    Inherits System.Windows.Forms.Form

    Private Sub ListBSMaster_Load(sender As System.Object, e As System.EventArgs) Handles ListBSMaster.Load

    End Sub
End Class
