Partial Public Class frmConfigInvRegFormat

    ''' <summary>
    ''' A page ejected after each document's footer holds that one document, so the documents per
    ''' page apply only while ejecting is off.
    ''' </summary>
    Private Sub txtEjectInvoice_Text_Change(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtEjectInvoice.Text_Change
        txtNoOfDoc.Enabled = txtEjectInvoice.TextBox1.Text <> "Y"
    End Sub
End Class
