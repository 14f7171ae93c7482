' Adds keyboard shortcuts to the special cash account picker: F3 or Alt+C opens the account master
' dialog to add an account, and Alt+M or Ctrl+M opens it to modify the account named in the
' picker. After the dialog closes, any name left in the shared Master_F3 or Master_AltM value
' replaces the picker's list and text, and is then cleared.
Imports GALRAZO

Partial Public Class frmConfigSettlement
    Inherits System.Windows.Forms.Form

    Private Sub txtSpcCashAccount_Text_KeyDown1(ByVal sender As Object, ByVal e As KeyEventArgs) Handles txtSpcCashAccount.Text_KeyDown
        ' And binds tighter than Or, so this reads as F3 alone, or C together with Alt.
        If e.KeyCode = Keys.F3 Or e.KeyCode = Keys.C And e.Alt = True Then

            If ConfUserControl.MasterDetails.Account_Add = False Then Exit Sub

            My.Forms.frmAccount.Master_F3New = True
            ' Cleared before the dialog opens so that an earlier leftover value is not taken as
            ' the new account.
            Master_F3 = ""
            My.Forms.frmAccount.KpBackScreen1.lblTitle.Text = "Account  Master - Add"
            My.Forms.frmAccount.ShowDialog(Me)
            My.Forms.frmAccount.Dispose()
            If Master_F3 = "" Then Exit Sub
            txtSpcCashAccount.ListBox1.Items.Clear()
            txtSpcCashAccount.ListBox1.Items.Add(Master_F3)
            txtSpcCashAccount.ListBox1.SelectedIndex = 0
            txtSpcCashAccount.TextBox1.Text = Master_F3
            Master_F3 = ""
        End If

        '//Modify
        If e.Alt = True And e.KeyCode = Keys.M Or e.Control = True And e.KeyCode = Keys.M Then
            If ConfUserControl.MasterDetails.Account_Modify = False Then Exit Sub
            My.Forms.frmAccount.KpBackScreen1.lblTitle.Text = "Modify Account Master"
            My.Forms.frmAccount.ModMasterCode = C_MS.MasterName2Code(txtSpcCashAccount.TextBox1.Text, 2, 0)
            My.Forms.frmAccount.ShowDialog(Me)
            My.Forms.frmAccount.Dispose()
            ' An empty Master_AltM means nothing to apply, so the picker is left unchanged.
            If Master_AltM = "" Then Exit Sub
            txtSpcCashAccount.ListBox1.Items.Clear()
            txtSpcCashAccount.ListBox1.Items.Add(Master_AltM)
            txtSpcCashAccount.ListBox1.SelectedIndex = 0
            txtSpcCashAccount.TextBox1.Text = Master_AltM
            Master_AltM = ""
        End If
    End Sub

    Private Sub txtCashCreditEnable_Load(ByVal sender As Object, ByVal e As EventArgs) Handles txtCashCreditEnable.Load

    End Sub

End Class
