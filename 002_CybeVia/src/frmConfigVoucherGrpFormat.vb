''' <summary>
''' Collects a format name, rejects it if empty or already stored as a type-51 master, and otherwise
''' saves it through SaveAllMaster and closes the form. The Quit button, Label4 and Escape all just
''' close the form, while F2 runs the same save path as the Save button.
''' </summary>
Public Class FrmConfigVoucherGrpFormat

    Private Sub cmdSave_Click(sender As System.Object, e As System.EventArgs) Handles cmdSave.Click
        ' An empty name or a name that already exists is rejected before saving; "OrElse" skips
        ' the lookup for an empty name.
        If (txtFormatName.TextBox1.Text = "" OrElse (C_MS.MasterName2Code(txtFormatName.TextBox1.Text.Replace("'", "''"), 51, 0) > 0)) Then
            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            ' A non-empty name reaching this point means the lookup found a duplicate, so
            ' emptiness alone picks the message.
            frmMsgOk.lblMsg.Text = If(txtFormatName.TextBox1.Text = "", "Format Name Required.", "Format Already Exist.")
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            txtFormatName.Focus()
            Exit Sub

        End If

        ' Both buttons are disabled so a second click cannot save twice before the form closes.
        cmdSave.Enabled = False
        cmdQuit.Enabled = False
        ' Type 51 matches the duplicate lookup above, so the check and the save cover the same
        ' kind of master record.
        Call SaveAllMaster(New MasterDetails() With {
            .Code = 0,
            .AliasName = "",
            .Name = txtFormatName.TextBox1.Text,
            .PrintName = txtFormatName.TextBox1.Text,
            .ParentGrp = 0
                            }, 51, CurrentUser)
        Me.Close()

    End Sub

    Private Sub cmdQuit_Click(sender As System.Object, e As System.EventArgs) Handles cmdQuit.Click
        Me.Close()
    End Sub

    Private Sub Label4_Click(sender As System.Object, e As System.EventArgs) Handles Label4.Click
        Me.Close()
    End Sub

    Private Sub FrmConfigVoucherGrpFormat_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If (e.KeyCode = Keys.Escape) Then
            Me.Close()
        ElseIf (e.KeyCode = Keys.F2) Then
            ' F2 reuses the click handler, so keyboard saves get the same validation.
            cmdSave_Click(sender, e)
        End If
    End Sub
End Class
