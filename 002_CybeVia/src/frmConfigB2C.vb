''' <summary>
''' A dialog for editing four B2C QR payment details: name, UPI ID, bank account number and IFSC
''' code. On load it copies them from the shared GlobalConstant.ConfGSTVij.udtGSTB2CQRDet into its
''' text boxes. On save it writes them back and closes. Escape, Label4 and Alt+S/F2 map onto close
''' or save.
''' </summary>
Public Class frmConfigB2C

    Private Sub frmConfigB2C_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.txtName.TextBox1.Text = GlobalConstant.ConfGSTVij.udtGSTB2CQRDet.Name
        Me.txtUPIID.TextBox1.Text = GlobalConstant.ConfGSTVij.udtGSTB2CQRDet.UPIID
        Me.txtBankAccNo.TextBox1.Text = GlobalConstant.ConfGSTVij.udtGSTB2CQRDet.BankAccountNo
        Me.txtIFSCCode.TextBox1.Text = GlobalConstant.ConfGSTVij.udtGSTB2CQRDet.IFSCCode
    End Sub

    ''' <summary>
    ''' Closing here skips the write-back, so edits made in the boxes are discarded.
    ''' </summary>
    Private Sub Label4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label4.Click
        Me.Close()
    End Sub

    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        ' Text is stored exactly as typed, with no trimming or validation, so an empty box stores
        ' an empty value.
        GlobalConstant.ConfGSTVij.udtGSTB2CQRDet.Name = (Me.txtName.TextBox1.Text)
        GlobalConstant.ConfGSTVij.udtGSTB2CQRDet.UPIID = (Me.txtUPIID.TextBox1.Text)
        GlobalConstant.ConfGSTVij.udtGSTB2CQRDet.BankAccountNo = (Me.txtBankAccNo.TextBox1.Text)
        GlobalConstant.ConfGSTVij.udtGSTB2CQRDet.IFSCCode = (Me.txtIFSCCode.TextBox1.Text)

        Me.Close()
    End Sub

    Private Sub frmConfigB2C_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = System.Windows.Forms.Keys.Escape Then
            Me.Close()
        ElseIf (e.KeyCode = System.Windows.Forms.Keys.S And e.Alt) Or e.KeyCode = System.Windows.Forms.Keys.F2 Then
            cmdSave_Click(sender, e)
        End If
    End Sub

End Class
