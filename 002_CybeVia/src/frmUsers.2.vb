' Handles the user-maintenance form's first activation and its keyboard shortcuts: quit, copy or
' duplicate a user, paste a copied user, delete a user, save, and move between tabs. Confirmations
' go through the shared frmMsgYesNo dialog, and the shared YesNoClick value it leaves behind
' selects the branch. CopiedUser holds a user name between form instances, and tmpUserName names
' the user being edited. Save and tab shortcuts only run while cmdSave is enabled.
Imports ADODB
Imports GALRAZO
Partial Public Class frmUsers
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' FirstTimeActive makes the focus move happen only on the first activation, so later
    ''' activations leave the focus where the user put it.
    ''' </summary>
    Private Sub frmUsers_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        If FirstTimeActive = True Then
            Exit Sub
        End If
        FirstTimeActive = True
        txtPersonName.Focus()
    End Sub


    Private Sub frmUsers_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            ' YesNoClick is preset to 0 before the dialog, so only a value of 1 left by the dialog
            ' closes the form.
            YesNoClick = 0
            frmMsgYesNo.MsgImg.Image = My.Resources.AutoNo
            frmMsgYesNo.lblTitle.Text = "Quit"
            frmMsgYesNo.lblMsg.Text = "Do you want to quit ?"
            frmMsgYesNo.ShowDialog(Me)
            frmMsgYesNo.Dispose()

            If YesNoClick = 1 Then : Me.Close()

            End If
        ElseIf e.KeyCode = Keys.F12 And e.Alt = False Then
            ' The Copy and Duplicate buttons replace the dialog's usual OK and Cancel captions. A
            ' result of 0 means Duplicate and 1 means Copy.
            YesNoClick = 1
            frmMsgYesNo.tmpfocusNo = True
            frmMsgYesNo.MsgImg.Image = My.Resources.smile
            frmMsgYesNo.lblTitle.Text = "Alert"
            frmMsgYesNo.lblMsg.Text = "Select Option for Copy or Duplicate."
            frmMsgYesNo.cmdOk.Text = "Copy"
            frmMsgYesNo.cmdCancel.Text = "Duplicate"
            frmMsgYesNo.ShowDialog()
            frmMsgYesNo.Dispose()
            If YesNoClick = 0 Then 'Alt#D Duplicate
                ' A duplicate opens a new instance of this form as a modal child, seeded with the
                ' current user name and the Master_Duplicate flag.
                Dim tmpForm As New frmUsers
                CopiedUser = Trim(tmpUserName)
                tmpForm.KpBackScreen1.lblTitle.Text = "Duplicate  User " & CopiedUser
                tmpForm.tmpUserName = Trim(tmpUserName)
                tmpForm.Master_Duplicate = True
                tmpForm.ShowDialog(Me)
                tmpForm.Dispose()


            ElseIf YesNoClick = 1 Then 'Alt#c Copy
                CopiedUser = Trim(tmpUserName)
                frmMsgOk.MsgImg.Image = My.Resources.smile
                frmMsgOk.lblTitle.Text = "User Copied !"
                frmMsgOk.lblMsg.Text = "User " & CopiedUser & " Copied to Clip Board."
                frmMsgOk.ShowDialog(Me)
                frmMsgOk.Dispose()
                Exit Sub
            End If

        ElseIf e.KeyCode = Keys.V And e.Alt = True Then
            ' Pasting changes data, so it is ignored when saving is disabled.
            If cmdSave.Enabled = False Then : Exit Sub : End If
            If Len(Trim(CopiedUser)) = 0 Then

                frmMsgOk.MsgImg.Image = My.Resources.cry
                frmMsgOk.lblTitle.Text = "No User Available !"
                frmMsgOk.lblMsg.Text = "No User is available in Clip Board for copying."
                frmMsgOk.ShowDialog(Me)
                frmMsgOk.Dispose()


            ElseIf Len(Trim(CopiedUser)) > 0 Then

                YesNoClick = 0
                frmMsgYesNo.MsgImg.Image = My.Resources.Question
                frmMsgYesNo.lblTitle.Text = "Paste User ?"
                frmMsgYesNo.lblMsg.Text = CopiedUser
                frmMsgYesNo.ShowDialog(Me)
                frmMsgYesNo.Dispose()
                ' A result of 0 or 27 cancels the paste.
                If YesNoClick = 0 Or YesNoClick = 27 Then : Exit Sub : End If
                ' ModifyUser works on tmpUserName, so the copied name is swapped in for the call
                ' and then cleared.
                tmpUserName = CopiedUser
                Call ModifyUser()
                tmpUserName = ""

            End If

        ElseIf e.KeyCode = Keys.D And e.Alt = True Or e.KeyCode = Keys.F8 Then 'Let Delete the Account
            ' The currently signed-in user cannot be deleted from here.
            If tmpUserName <> CurrentUser Then
                YesNoClick = 0
                frmMsgYesNo.MsgImg.Image = My.Resources.delete
                frmMsgYesNo.lblTitle.Text = "Delete User ?"
                frmMsgYesNo.lblMsg.Text = "Do you want to delete this User ?"
                frmMsgYesNo.ShowDialog(Me)
                frmMsgYesNo.Dispose()
                If YesNoClick = 0 Or YesNoClick = 27 Then : Exit Sub : End If
                Dim tRes As New Recordset
                tRes.CursorLocation = CursorLocationEnum.adUseClient

                ' Single quotes in the name are doubled, so a name like O'Neil becomes O''Neil
                ' inside the SQL literal.
                Dim sSqlQuery As String = "delete from UserControl where [Name] = '" & Replace(Trim(tmpUserName), "'", "''") & "'"
                Dim Ierrorl As Integer = 0
                Dim Ierrore As Integer = 0
                Dim ssErrorString As String = ""
                tRes = GlobalConstant.C_EQ.RunSqlQueryExecute(sSqlQuery, Ierrorl, Ierrore, ssErrorString)
                ' A nonzero error code or any non-blank error text counts as failure. The form
                ' stays open and shows the message.
                If Ierrore <> 0 Or Len(Trim(ssErrorString)) > 0 Then
                    frmMsgOk.MsgImg.Image = My.Resources.cry
                    frmMsgOk.lblTitle.Text = "User Not Deleted !"
                    frmMsgOk.lblMsg.Text = ssErrorString
                    frmMsgOk.ShowDialog(Me)
                    frmMsgOk.Dispose()
                    Exit Sub
                End If
                Me.Close()
                Exit Sub


            End If

        End If
        ' The remaining shortcuts all need saving to be enabled.
        If cmdSave.Enabled = False Then : Exit Sub : End If

        If (e.KeyCode = Keys.S And e.Control = True) Or (e.KeyCode = Keys.S And e.Alt = True) Or (e.KeyCode = Keys.F2 And Button6.Visible = True And cmdSave.Enabled = True) Then
            Call cmdSave_Click(sender, e)

        ElseIf (e.KeyCode = Keys.S And e.Alt = True) Or (e.KeyCode = Keys.F2) Then
            TabControl1.SelectTab(TabControl1.SelectedIndex + 1)
        ElseIf (e.KeyCode = Keys.F1 And TabControl1.SelectedIndex > 0) Then
            TabControl1.SelectTab(TabControl1.SelectedIndex - 1)


        End If
    End Sub


End Class
