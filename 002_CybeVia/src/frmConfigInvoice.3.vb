' Enables txtNumCopies5, txtCanChangeCopies5 and their labels only while txtDefCopies5's inner
' text box holds "Y", re-checking on each text change.
Partial Public Class frmConfigInvoice
    Inherits System.Windows.Forms.Form

    Private Sub KpTextBox29_Text_Change(sender As System.Object, e As System.EventArgs) Handles txtDefCopies5.Text_Change
        ' The comparison is exact and case-sensitive, so "y", " Y" or an empty box all take the
        ' Else branch and disable these controls.
        If txtDefCopies5.TextBox1.Text = "Y" Then
            Label31.Enabled = True
            txtNumCopies5.Enabled = True
            Label30.Enabled = True
            txtCanChangeCopies5.Enabled = True
        Else
            Label31.Enabled = False
            txtNumCopies5.Enabled = False
            Label30.Enabled = False
            txtCanChangeCopies5.Enabled = False
        End If
    End Sub
End Class
