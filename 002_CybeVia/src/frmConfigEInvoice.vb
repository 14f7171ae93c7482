''' <summary>
''' Lets the user view and edit the e-invoice settings held in ConfGSTVij.udtGSTEInvoiceDet. Load
''' copies each field into its text box, and Save copies the boxes back and closes the form. The
''' sub-user restriction flag goes through MasterTrueFalse2YesNo on load and MasterYesNo2TrueFalse
''' on save.
''' </summary>
Public Class frmConfigEInvoice
    Private Sub Label4_Click(sender As Object, e As EventArgs) Handles Label4.Click
        Me.Close()
    End Sub

    Private Sub cmdSave_Click(sender As Object, e As EventArgs) Handles cmdSave.Click

        ConfGSTVij.udtGSTEInvoiceDet.CompanyDeliveryPlace = Me.txtCompDelPlace.TextBox1.Text
        ConfGSTVij.udtGSTEInvoiceDet.PinCode = Me.txtPinCode.TextBox1.Text
        ConfGSTVij.udtGSTEInvoiceDet.GSPUserID = Me.txtGSPUserID.TextBox1.Text
        ConfGSTVij.udtGSTEInvoiceDet.GSPPassword = Me.txtGSPPassword.TextBox1.Text
        ConfGSTVij.udtGSTEInvoiceDet.RistrictSubUserAddModify = MasterYesNo2TrueFalse(Me.txtRistrictSubUser.TextBox1.Text)

        Me.Close()
    End Sub

    Private Sub frmConfigEInvoice_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        ElseIf e.KeyCode = Keys.S And e.Alt Or e.KeyCode = Keys.F2 Then
            Call cmdSave_Click(sender, e)
        Else
        End If
    End Sub

    Private Sub frmConfigEInvoice_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.txtCompDelPlace.TextBox1.Text = ConfGSTVij.udtGSTEInvoiceDet.CompanyDeliveryPlace
        Me.txtPinCode.TextBox1.Text = ConfGSTVij.udtGSTEInvoiceDet.PinCode
        Me.txtGSPUserID.TextBox1.Text = ConfGSTVij.udtGSTEInvoiceDet.GSPUserID
        Me.txtGSPPassword.TextBox1.Text = ConfGSTVij.udtGSTEInvoiceDet.GSPPassword
        Me.txtRistrictSubUser.TextBox1.Text = MasterTrueFalse2YesNo(ConfGSTVij.udtGSTEInvoiceDet.RistrictSubUserAddModify)
    End Sub
End Class
