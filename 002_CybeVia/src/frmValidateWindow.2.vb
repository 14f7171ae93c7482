Partial Public Class frmValidateWindow
    ' Browse: picks the licence request file (DollarLicence.Req, written by frmLicManagement) and lists what it holds.
    Private Sub Button1_Click(ByVal sender As Object, ByVal e As EventArgs)
        Using dlg As New OpenFileDialog()
            dlg.Title = "Select File to Validate"
            If dlg.ShowDialog(Me) <> DialogResult.OK Then Exit Sub
            TempFilePath = dlg.FileName
        End Using
        tmpListView()
    End Sub

    ' Reads the request file back into its "<;>" fields through the licence cipher.
    Sub decoding()
        ReqData = Split(New EncryptDecriptVB("").DecryptStringKPS(IO.File.ReadAllText(TempFilePath)), "<;>")
    End Sub
End Class
