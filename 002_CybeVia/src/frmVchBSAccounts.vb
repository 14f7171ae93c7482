''' <summary>
''' Lets the user choose the sales and party accounts to post to, reading and writing them through
''' the shared udtVchBSAccounts record. On load, each account box is shown only when its flag in
''' that record is set, and it is filled with the name looked up from the stored code. On save, the
''' names in both boxes are turned back into codes and stored before the form closes. In either box,
''' F3 opens the account master to add an account and Alt+M or Ctrl+M opens it to modify the current
''' one. The result comes back through the shared Master_F3 and Master_AltM values.
''' </summary>
Public Class frmVchBSAccounts
    Private Sub lblClose_Click(sender As System.Object, e As System.EventArgs) Handles lblClose.Click
        Me.Close()
    End Sub
    Private Sub cmdQuit_Click(sender As System.Object, e As System.EventArgs) Handles cmdQuit.Click
        Me.Close()
    End Sub
    Private Sub frmVchBSAccounts_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        If e.KeyCode = Keys.Escape Then Me.Close()
        ' Alt+S or F2 runs the same save as the Save button, so it also closes the form.
        If (e.KeyCode = Keys.S And e.Alt) Or e.KeyCode = Keys.F2 Then cmdSave_Click(sender, e)
    End Sub
    Private Sub cmdSave_Click(sender As System.Object, e As System.EventArgs) Handles cmdSave.Click
        ' Both codes are written even when a box is hidden: a hidden sales box holds "0" and a
        ' hidden party box holds empty text, and each is passed to MasterName2Code as it stands.
        With udtVchBSAccounts
            .SalesAccPost = C_MS.MasterName2Code(txtSalesAccount.TextBox1.Text, 2, 0)
            .PartyAccPost = C_MS.MasterName2Code(txtPartyAccount.TextBox1.Text, 2, 0)
        End With
        Me.Close()
    End Sub
    
    Private Sub frmVchBSAccounts_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        If udtVchBSAccounts.SaleAcc = True Then
            txtSalesAccount.Visible = True : lblSalesAcc.Visible = True
            txtSalesAccount.TextBox1.Text = C_MS.MasterCode2Name(udtVchBSAccounts.SalesAccPost)
        Else
            txtSalesAccount.Visible = False : lblSalesAcc.Visible = False
            ' The number 0 is implicitly converted to the text "0".
            txtSalesAccount.TextBox1.Text = 0
        End If
        If udtVchBSAccounts.PartyAcc = True Then
            txtPartyAccount.Visible = True : lblPartyAcc.Visible = True
            txtPartyAccount.TextBox1.Text = C_MS.MasterCode2Name(udtVchBSAccounts.PartyAccPost)
        Else
            txtPartyAccount.Visible = False : lblPartyAcc.Visible = False
            txtPartyAccount.TextBox1.Text = ""
        End If
    End Sub

    Private Sub txtSalesAccount_Load(sender As System.Object, e As System.EventArgs) Handles txtSalesAccount.Load

    End Sub
    Private Sub txtSalesAccount_Text_KeyDown(sender As System.Object, e As System.Windows.Forms.KeyEventArgs) Handles txtSalesAccount.Text_KeyDown
        ' Master_F3 is cleared before the dialog opens, so a non-empty value afterwards was set
        ' while the dialog ran. If it is still empty, the box keeps its old content.
        If e.KeyCode = Keys.F3 Then
            If NewGlobalConstant.ConfUserControl.MasterDetails.Account_Add = False Then Exit Sub
            frmAccount.Master_F3New = True : Master_F3 = ""
            ' Disposing the default instance means the next use of frmAccount creates a new form.
            frmAccount.KpBackScreen1.lblTitle.Text = "Account  Master - Add" : frmAccount.ShowDialog(Me) : frmAccount.Dispose()
            If Master_F3 = "" Then Exit Sub
            txtSalesAccount.ListBox1.Items.Clear()
            txtSalesAccount.ListBox1.Items.Add(Master_F3) : txtSalesAccount.ListBox1.SelectedIndex = 0
            ' The new name becomes the only list item and is selected. Both shared values are then
            ' cleared so a later lookup cannot reuse them.
            txtSalesAccount.TextBox1.Text = Master_F3 : Master_F3 = "" : Master_AltM = ""
        End If
        If ((e.Alt And e.KeyCode = Keys.M) Or (e.Control And e.KeyCode = Keys.M)) Then
            If NewGlobalConstant.ConfUserControl.MasterDetails.Account_Modify = False Then Exit Sub
            frmAccount.KpBackScreen1.lblTitle.Text = "Modify Account Master"
            ' The modify dialog is given the code of whatever name is currently typed in the box.
            frmAccount.ModMasterCode = C_MS.MasterName2Code(txtSalesAccount.TextBox1.Text, 2, 0)
            frmAccount.ShowDialog(Me) : frmAccount.Dispose()
            If Master_AltM = "" Then Exit Sub
            txtSalesAccount.ListBox1.Items.Clear()
            txtSalesAccount.ListBox1.Items.Add(Master_AltM) : txtSalesAccount.ListBox1.SelectedIndex = 0
            ' Only Master_AltM is cleared here, whereas the F3 path clears both shared values.
            txtSalesAccount.TextBox1.Text = Master_AltM : Master_AltM = ""
        End If
    End Sub

    Private Sub txtPartyAccount_Load(sender As System.Object, e As System.EventArgs) Handles txtPartyAccount.Load

    End Sub

    ''' <summary>
    ''' This mirrors the sales handler for the party box, so a change to one should be made to the
    ''' other.
    ''' </summary>
    Private Sub txtPartyAccount_Text_KeyDown(sender As System.Object, e As System.Windows.Forms.KeyEventArgs) Handles txtPartyAccount.Text_KeyDown
        If e.KeyCode = Keys.F3 Then
            If NewGlobalConstant.ConfUserControl.MasterDetails.Account_Add = False Then Exit Sub
            frmAccount.Master_F3New = True : Master_F3 = ""
            frmAccount.KpBackScreen1.lblTitle.Text = "Account  Master - Add" : frmAccount.ShowDialog(Me) : frmAccount.Dispose()
            If Master_F3 = "" Then Exit Sub
            txtPartyAccount.ListBox1.Items.Clear()
            txtPartyAccount.ListBox1.Items.Add(Master_F3) : txtPartyAccount.ListBox1.SelectedIndex = 0
            txtPartyAccount.TextBox1.Text = Master_F3 : Master_F3 = "" : Master_AltM = ""
        End If
        If ((e.Alt And e.KeyCode = Keys.M) Or (e.Control And e.KeyCode = Keys.M)) Then
            If NewGlobalConstant.ConfUserControl.MasterDetails.Account_Modify = False Then Exit Sub
            frmAccount.KpBackScreen1.lblTitle.Text = "Modify Account Master"
            frmAccount.ModMasterCode = C_MS.MasterName2Code(txtPartyAccount.TextBox1.Text, 2, 0)
            frmAccount.ShowDialog(Me) : frmAccount.Dispose()
            If Master_AltM = "" Then Exit Sub
            txtPartyAccount.ListBox1.Items.Clear()
            txtPartyAccount.ListBox1.Items.Add(Master_AltM) : txtPartyAccount.ListBox1.SelectedIndex = 0
            txtPartyAccount.TextBox1.Text = Master_AltM : Master_AltM = ""
        End If
    End Sub
End Class
