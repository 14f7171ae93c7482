''' <summary>
''' Lets the user choose the account for an item posting, moving between account names and codes
''' through MasterName2Code and MasterCode2Name. On load, the code already held in the shared
''' tmpItemPostAccCode is shown as a name in txtAccName. On close (the close label, or F2, Enter or
''' Escape at form level), the chosen name is turned back into a code in tmpItemPostAccCode and
''' GridItemCode. F3 and Alt/Ctrl+M open the account master dialog, and a name it hands back through
''' Master_F3 or Master_AltM becomes the only list entry and the current text.
''' </summary>
Public Class frmVchItemAccPost
    ''' <summary>
    ''' Holds the resolved account code, set just before the close label or the form-level keys
    ''' close the form, so a caller can read it after ShowDialog returns.
    ''' </summary>
    Public GridItemCode As Long
    Private Sub lblClose_Click(ByVal sender As Object, ByVal e As EventArgs) Handles lblClose.Click
        ' A name that is blank after trimming stops the close: the shared message dialog is shown
        ' and focus goes back to the name box.
        If Len(Trim(txtAccName.TextBox1.Text)) = 0 Then
            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = "Blank Account Name is not allowed. "
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            Me.Enabled = True
            txtAccName.Focus()
        Else
            tmpItemPostAccCode = MasterName2Code(txtAccName.TextBox1.Text, 2)
            GridItemCode = tmpItemPostAccCode
            Me.Close()
        End If
    End Sub
    Private Sub cmdSave_Click(ByVal sender As Object, ByVal e As EventArgs)

    End Sub
    Private Sub frmVchItemAccPost_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' F2 or Enter copies the highlighted list entry into the text before resolving it, so the
        ' list selection replaces any partly typed text.
        If e.KeyCode = Keys.F2 Or e.KeyCode = Keys.Enter Then
            txtAccName.TextBox1.Text = txtAccName.ListBox1.Text
            tmpItemPostAccCode = MasterName2Code(txtAccName.TextBox1.Text, 2)
            GridItemCode = tmpItemPostAccCode
            Me.Close()
        End If
        ' Escape with a blank name is refused in the same way as the close label, while Escape
        ' with text resolves it and closes.
        If Len(Trim(txtAccName.TextBox1.Text)) = 0 And e.KeyCode = Keys.Escape Then
            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = "Blank Account Name is not allowed. "
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            Me.Enabled = True
            txtAccName.Focus()
        ElseIf e.KeyCode = Keys.Escape Then
            tmpItemPostAccCode = MasterName2Code(txtAccName.TextBox1.Text, 2)
            GridItemCode = tmpItemPostAccCode
            Me.Close()
        End If

    End Sub

    Private Sub frmVchItemAccPost_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load
        ' The caller must set tmpItemPostAccCode before opening the form, because that code
        ' decides the name shown here.
        txtAccName.TextBox1.Text = MasterCode2Name(tmpItemPostAccCode)
    End Sub

    Private Sub txtMCName_Load(ByVal sender As Object, ByVal e As EventArgs) Handles txtAccName.Load

    End Sub


    Private Sub txtAccName_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtAccName.Text_KeyDown

        If e.KeyCode = Keys.Enter Then
            tmpItemPostAccCode = MasterName2Code(txtAccName.TextBox1.Text, 2)
            Me.Close()
        End If

        If e.KeyCode = Keys.F3 Then
            ' F3 needs add rights. Master_F3 is cleared before the dialog opens, so a non-empty
            ' value afterwards is the name that the account master returned.
            If ConfUserControl.MasterDetails.Account_Add = False Then Exit Sub
            frmAccount.Master_F3New = True
            Master_F3 = ""
            frmAccount.KpBackScreen1.lblTitle.Text = "Account  Master - Add"
            frmAccount.ShowDialog(Me)
            frmAccount.Dispose()
            If Master_F3 = "" Then Exit Sub
            txtAccName.ListBox1.Items.Clear()
            txtAccName.ListBox1.Items.Add(Master_F3)
            txtAccName.ListBox1.SelectedIndex = 0
            txtAccName.TextBox1.Text = Master_F3
            Master_F3 = ""
            Master_AltM = ""
        End If

        If (e.Alt = True And e.KeyCode = Keys.M) Or (e.Control = True And e.KeyCode = Keys.M) Then
            If ConfUserControl.MasterDetails.Account_Modify = False Then Exit Sub
            frmAccount.KpBackScreen1.lblTitle.Text = "Modify Account Master"

            ' The account master opens on the code of the current name, and a non-empty
            ' Master_AltM afterwards holds the modified name.
            frmAccount.ModMasterCode = GlobalConstant.C_MS.MasterName2Code(txtAccName.TextBox1.Text, 2, Nothing)

            frmAccount.ShowDialog(Me)
            frmAccount.Dispose()
            If Master_AltM = "" Then Exit Sub
            txtAccName.ListBox1.Items.Clear()
            txtAccName.ListBox1.Items.Add(Master_AltM)
            txtAccName.ListBox1.SelectedIndex = 0
            txtAccName.TextBox1.Text = Master_AltM
            Master_AltM = ""
        End If
    End Sub

    Private Sub txtAccName_Text_KeyPress(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtAccName.Text_KeyPress
    End Sub

End Class
