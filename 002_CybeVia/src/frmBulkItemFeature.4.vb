' Part of a form class; handles txtDefUnitSale's Load event with an empty body, so nothing runs.
Partial Public Class frmBulkItemFeature
    Inherits System.Windows.Forms.Form

    Private Sub txtDefUnitSale_Load(sender As Object, e As EventArgs) Handles txtDefUnitSale.Load

    End Sub
End Class
