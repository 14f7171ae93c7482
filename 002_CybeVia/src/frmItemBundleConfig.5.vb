' Adds to the form class a handler for ListMaster's Load event.
Partial Public Class frmItemBundleConfig
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The body is empty, so loading ListMaster runs no code here.
    ''' </summary>
    Private Sub ListMaster_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListMaster.Load

    End Sub
End Class
