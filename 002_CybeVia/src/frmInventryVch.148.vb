' Part of the partial form that attaches a handler to ListMastersConsumed's Load event.
Partial Public Class frmInventryVch
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The body is empty, so loading ListMastersConsumed does nothing here.
    ''' </summary>
    Private Sub ListMasterConsumed_Load_1(sender As Object, e As EventArgs) Handles ListMastersConsumed.Load

    End Sub
End Class
