' Creates or edits one worker group master record. A ModMasterCode above zero makes the Load
' handler fill the fields from C_MConfig.LoadWorkerGrpMaster; zero starts a blank new record. The
' KeyDown handler routes keyboard shortcuts to quit, help, delete and save, and both F2/Alt+S and
' the Save button go through cmdSave_Click. cmdSave_Click validates the fields, asks for
' confirmation and writes through C_MConfig.SetWorkerGrpMaster. Every dialog shares the YesNoClick
' answer and the frmMsgOk/frmMsgYesNo forms, and the saved name goes back to callers through the
' shared Master_F3 and Master_AltM values.
Imports GALRAZO.MasterConfig

Public Class frmWorkerGroup
    ''' <summary>
    ''' The caller sets this before showing the form to create a group on request; after a new save
    ''' the name is returned in Master_F3 and the flag is cleared.
    ''' </summary>
    Public Master_F3New As Boolean

    ''' <summary>
    ''' Zero (the Integer value of Nothing) means a new group; a positive value is the code of the
    ''' group being edited, and it decides loading, deleting and which permission gates saving.
    ''' </summary>
    Public ModMasterCode As Integer = Nothing
    Public CreateF3MasterCode As Long


    'User defined focus function
    Private Sub cmdQuit_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdQuit.MouseEnter
        ' Turning validation off while the pointer is over Quit lets the user leave the name field
        ' for Quit without txtName_Validated raising its dialogs; MouseLeave turns it back on.
        bValidateTextBox = False
    End Sub

    Private Sub cmdQuit_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdQuit.MouseLeave
        bValidateTextBox = True
    End Sub

    Private Sub frmWorkerGroup_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        ' Alt and Control combinations found in ShortcutUniverse are passed on to KpBackScreen1,
        ' and the local handling below is skipped; keys pressed in list boxes or grids are not
        ' forwarded, so those controls keep them.
        If ShortcutUniverse(e.Alt & e.KeyCode) = True Or ShortcutUniverse(e.Control & e.KeyCode) = True Then
            KpBackScreen1.ShortcutUniverse.Text = "True" & e.KeyCode
            Exit Sub
        ElseIf (Not (Me.ActiveControl.GetType().Name) = "KPListBox") And (Not (Me.ActiveControl.GetType().Name) = "KPGridW") Then
            KpBackScreen1.ShortcutUniverse.Text = CInt(e.KeyCode)
        Else
        End If
        'ESC Button
        If e.KeyCode = Keys.Escape Then
            Master_F3 = ""
            Master_AltM = ""
            YesNoClick = Nothing
            frmMsgYesNo.MsgImg.Image = My.Resources.AutoNo
            frmMsgYesNo.lblTitle.Text = "Quit"
            frmMsgYesNo.lblMsg.Text = "Do you want to quit ?"
            frmMsgYesNo.ShowDialog(Me)
            frmMsgYesNo.Dispose()
            If YesNoClick = 1 Then
                Me.Close()
            End If
            '########## Help File ############
        ElseIf e.KeyCode = Keys.F1 And e.Alt = True Then
            frmMsgOk.MsgImg.Image = My.Resources.Question
            frmMsgOk.lblTitle.Text = "Alert !"
            frmMsgOk.lblMsg.Text = "Help file Coming Soon."
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            '########## Delete data ############
        ElseIf e.KeyCode = Keys.F8 Or e.KeyCode = Keys.D And e.Alt = True Then
            ' Only the Delete permission is checked for the key; Modify is not required here,
            ' unlike for the shortcut hint set in Load.
            If ConfUserControl.MasterDetails.WorkerGroup_Delete = False Then
                Exit Sub
            End If
            ' Code 1443 is refused with the predefined-master message before any reference check
            ' runs.
            If ModMasterCode = 1443 Then
                frmMsgOk.MsgImg.Image = My.Resources.delete
                frmMsgOk.lblTitle.Text = "Warning ?"
                frmMsgOk.lblMsg.Text = "Can't Delete. It is predefined master."
                frmMsgOk.ShowDialog(Me)
                frmMsgOk.Dispose()
                Exit Sub
            End If
            ' A new group (code 0) has nothing to delete, so the key does nothing.
            If ModMasterCode > 0 Then
                ' GetMasterExistInMaster returns non-blank text when the master may not be
                ' deleted; that text becomes the message and deletion stops, so it is called once
                ' to test and once to show.
                If Len(Trim(GetMasterExistInMaster(ModMasterCode))) > 0 Then
                    frmMsgOk.MsgImg.Image = My.Resources.delete
                    frmMsgOk.lblTitle.Text = "Delete Master ?"
                    frmMsgOk.lblMsg.Text = GetMasterExistInMaster(ModMasterCode)
                    frmMsgOk.ShowDialog(Me)
                    frmMsgOk.Dispose()
                    Exit Sub
                Else
                    YesNoClick = Nothing
                    frmMsgYesNo.MsgImg.Image = My.Resources.delete
                    frmMsgYesNo.lblTitle.Text = "Delete Master ?"
                    frmMsgYesNo.lblMsg.Text = "Do you want to delete this Master ?"
                    frmMsgYesNo.ShowDialog(Me)
                    frmMsgYesNo.Dispose()
                    ' 0 and 27 are the cancel answers; any other answer deletes the record and
                    ' closes the form.
                    If YesNoClick = 0 Or YesNoClick = 27 Then
                        Exit Sub
                    End If
                    DeleteMaster(ModMasterCode)
                    Me.Close()
                End If
            End If
            '########## Save Data ##############
        ElseIf (e.KeyCode = Keys.S And e.Alt = True) Or (e.KeyCode = Keys.F2) Then
            ' When Load disabled the Save button for lack of permission, the shortcut is blocked
            ' too, so F2 or Alt+S cannot get round those checks.
            If cmdSave.Enabled = False Then
                Exit Sub
            End If
            cmdSave_Click(sender, e)
        End If
    End Sub

    Private Sub frmWorkerGroup_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        KpBackScreen1.frm = Me
        ' The form spans the full screen width, is 112 pixels shorter than the screen and starts
        ' 22 pixels from the top.
        Me.Height = CInt(ScreenHeight - 112)
        Me.Width = CInt(ScreenWidth)
        Me.Left = 0
        Me.Top = 22

        KpBackScreen1.Left = 0
        KpBackScreen1.Top = 0

        KpBackScreen1.TopGrpBox.BackColor = Color.FromArgb(64, 128, 200)
        KpBackScreen1.BottomGrp.BackColor = Color.FromArgb(64, 128, 200)
        KpBackScreen1.LeftGrpBox.BackColor = Color.FromArgb(235, 235, 250)
        KpBackScreen1.BackGroundScreen.BackColor = Color.FromArgb(235, 235, 250)
        Me.BackColor = Color.FromArgb(235, 235, 250)

        KpBackScreen1.lbl_Short1.Text = "Alt F1 - Help"
        KpBackScreen1.lbl_Short2.Text = "Esc - Quit"
        KpBackScreen1.lbl_Short3.Text = "F2/Alt S - Save"
        KpBackScreen1.lbl_Short4.Text = "F8/Alt D - Delete"
        KpBackScreen1.lbl_Short5.Text = "F12- Copy/Duplicate"
        KpBackScreen1.lbl_Short6.Text = "Alt V - Paste"
        KpBackScreen1.lbl_Short7.Text = "F11 - Show List"
        KpBackScreen1.lbl_Short8.Text = "Alt F - Configuration"

        KpBackScreen1.lbl_Short8.Visible = True
        KpBackScreen1.lbl_Short7.Visible = True
        KpBackScreen1.lbl_Short1.Visible = True
        KpBackScreen1.lbl_Short2.Visible = True
        KpBackScreen1.lbl_Short3.Visible = True
        KpBackScreen1.lbl_Short6.Visible = True

        KpBackScreen1.lbl_Short4.Visible = False

        If ModMasterCode > 0 Then
            KpBackScreen1.lbl_Short4.Visible = True
            KpBackScreen1.lbl_Short5.Visible = True
        End If

        ' Editing needs Modify; Add is checked only for a new group.
        If ConfUserControl.MasterDetails.WorkerGroup_Modify = False And ModMasterCode > 0 Then
            cmdSave.Enabled = False
            KpBackScreen1.lbl_Short3.Visible = False
        ElseIf ConfUserControl.MasterDetails.WorkerGroup_Add = False And ModMasterCode <= 0 Then
            cmdSave.Enabled = False
            KpBackScreen1.lbl_Short3.Visible = False
        End If

        ' The final visibility of the delete hint is decided here, whatever the earlier lines set:
        ' it shows only for an existing group when both Delete and Modify are allowed.
        KpBackScreen1.lbl_Short4.Visible = False
        If ConfUserControl.MasterDetails.WorkerGroup_Delete = True And ConfUserControl.MasterDetails.WorkerGroup_Modify = True And ModMasterCode > 0 Then
            KpBackScreen1.lbl_Short4.Visible = True
        End If
        If ConfUserControl.MasterDetails.WorkerGroup_List = False Then
            KpBackScreen1.lbl_Short7.Visible = False
        End If

        '############### Modify Master ##################
        If ModMasterCode > 0 Then
            ' Primary is stored as a Boolean and shown as Yes/No text; the under-group is stored
            ' as a code and shown by name through C_MS.MasterCode2Name.
            Dim udtWorkerGroup As udtMasterWorkerGroup
            udtWorkerGroup = C_MConfig.LoadWorkerGrpMaster(ModMasterCode)
            txtName.TextBox1.Text = udtWorkerGroup.Name
            txtAlias.TextBox1.Text = udtWorkerGroup.AliasName
            txtPrimary.TextBox1.Text = MasterTrueFalse2YesNo(udtWorkerGroup.PrimaryYN)
            txtUnderGrp.TextBox1.Text = C_MS.MasterCode2Name(udtWorkerGroup.UnderWorker)
        End If
    End Sub

    Private Sub cmdQuit_Click(sender As Object, e As EventArgs) Handles cmdQuit.Click
        ' Unlike Escape, the Quit button also sets newF3Press before asking.
        Master_F3 = ""
        Master_AltM = ""
        newF3Press = True
        YesNoClick = Nothing
        frmMsgYesNo.MsgImg.Image = My.Resources.save
        frmMsgYesNo.lblTitle.Text = "Quit ?"
        frmMsgYesNo.lblMsg.Text = "Do you want to quit ?"
        frmMsgYesNo.ShowDialog(Me)
        frmMsgYesNo.Dispose()
        ' 0 or 27 keeps the form open; any other answer closes it.
        If YesNoClick = 0 Or YesNoClick = 27 Then
        Else
            Me.Close()
        End If
    End Sub

    Private Sub cmdSave_Click(sender As Object, e As EventArgs) Handles cmdSave.Click
        ' Checks run in order (blank name, duplicate name, duplicate alias, alias equal to name)
        ' and the first failure shows its message and stops; a lookup that returns the form's own
        ' code is not a duplicate, so an edited group can keep its name.
        If Len(Trim(txtName.TextBox1.Text)) = 0 Then
            YesNoClick = Nothing
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = "Master Name is Blank. "
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            txtName.Focus()
            cmdSave.Enabled = True
            Exit Sub
        ElseIf C_MS.MasterName2Code(txtName.TextBox1.Text, 209) > 0 And ModMasterCode <> C_MS.MasterName2Code(txtName.TextBox1.Text, 209) Then
            YesNoClick = Nothing
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = "Master Name Already Exists."
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            txtName.Focus()
            Exit Sub
        ElseIf txtAlias.TextBox1.Text <> "" And C_MS.MasterName2Code(txtAlias.TextBox1.Text.Replace("'", "''"), 209) > 0 And ModMasterCode <> C_MS.MasterName2Code(txtAlias.TextBox1.Text.Replace("'", "''"), 209) Then
            YesNoClick = Nothing
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = "Master Alias Already Exists."
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            cmdSave.Enabled = True
            txtAlias.Focus()
            Exit Sub
        ElseIf txtAlias.TextBox1.Text = txtName.TextBox1.Text And txtAlias.TextBox1.Text <> "" Then
            YesNoClick = Nothing
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = "Name and Alias Can not be same."
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            cmdSave.Enabled = True
            txtAlias.Focus()
            Exit Sub
        End If
        Dim udtWorkerGroup As udtMasterWorkerGroup
        newF3Press = True
        YesNoClick = Nothing
        frmMsgYesNo.MsgImg.Image = My.Resources.save
        frmMsgYesNo.lblTitle.Text = "Save ?"
        frmMsgYesNo.lblMsg.Text = "Save this Master ?"
        frmMsgYesNo.ShowDialog(Me)
        frmMsgYesNo.Dispose()
        If YesNoClick = 0 Or YesNoClick = 27 Then
            txtName.Focus()
            cmdSave.Enabled = True
            Exit Sub
        Else

            ' Both buttons stay disabled during the write, so a second save or a quit cannot start
            ' until the outcome below re-enables them or closes the form.
            cmdSave.Enabled = False
            cmdQuit.Enabled = False

            udtWorkerGroup.MasterCode = ModMasterCode
            udtWorkerGroup.Name = txtName.TextBox1.Text
            udtWorkerGroup.AliasName = txtAlias.TextBox1.Text
            ' The under-group name is turned back into a code with the same 209 argument used by
            ' the lookups; when Primary is not N the field is hidden, but its text still goes into
            ' UnderWorker.
            udtWorkerGroup.PrimaryYN = MasterYesNo2TrueFalse(txtPrimary.TextBox1.Text)
            udtWorkerGroup.UnderWorker = C_MS.MasterName2Code(txtUnderGrp.TextBox1.Text, 209)

            C_MConfig.SetWorkerGrpMaster(udtWorkerGroup, CurrentUser)

            ' Every successful save puts the saved name in Master_AltM and raises
            ' newF3ListTextKeydown.
            Master_AltM = udtWorkerGroup.Name
            newF3ListTextKeydown = True

            ' An edit closes the form, and a save requested through Master_F3New returns the name
            ' in Master_F3 and closes; otherwise the form stays open for another new group,
            ' clearing Name and Alias but leaving Primary and Under group as they were.
            If ModMasterCode > 0 Then
                Me.Close()
                Exit Sub
            ElseIf Master_F3New Then 'F3 New Return Value
                Master_F3 = udtWorkerGroup.Name
                Master_F3New = False
                Me.Close()
                Exit Sub
            End If

            cmdSave.Enabled = True
            cmdQuit.Enabled = True
            txtName.TextBox1.Text = ""
            txtAlias.TextBox1.Text = ""
            txtName.Focus()
            Exit Sub
        End If
    End Sub


    Private Sub txtName_Validated(sender As Object, e As EventArgs) Handles txtName.Validated
        ' Skipped while the pointer is over Quit (see cmdQuit_MouseEnter).
        If bValidateTextBox = False Then
            Exit Sub
        End If
        Dim strErr As String
        ' The blank-name message appears only when refreshTest is True; the checks below still
        ' run, and each failing check shows its own dialog and refocuses, so one leave can raise
        ' several messages.
        If Len(Trim(txtName.TextBox1.Text)) = 0 And refreshTest = True Then
            YesNoClick = Nothing
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = "Master Name is Blank. "
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            txtName.Focus()
        End If
        If C_MS.MasterName2Code(txtName.TextBox1.Text, 209) > 0 And ModMasterCode <> C_MS.MasterName2Code(txtName.TextBox1.Text, 209) Then
            ' The clashing code is looked up again to tell a deactivated master apart, so the
            ' message says which case blocks the name.
            If C_MS.IsMasterDeactivate(C_MS.MasterName2Code(txtName.TextBox1.Text.Replace("'", "''"), 209)) Then
                strErr = "Master Name Already Exists as Deactivated Master."
            Else
                strErr = "Master Name Already Exists."
            End If
            YesNoClick = Nothing
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = strErr
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            txtName.Focus()
        End If
        If txtAlias.TextBox1.Text = txtName.TextBox1.Text And Len(txtName.TextBox1.Text) > 0 Then
            YesNoClick = Nothing
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = "Name and Alias Can not be same."
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            txtName.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Runs the same alias checks as cmdSave_Click when leaving the alias field; unlike
    ''' txtName_Validated, it does not look at bValidateTextBox.
    ''' </summary>
    Private Sub txtAlias_Validated(sender As Object, e As EventArgs) Handles txtAlias.Validated
        Dim strErr As String
        If txtAlias.TextBox1.Text <> "" And C_MS.MasterName2Code(txtAlias.TextBox1.Text, 209) > 0 And ModMasterCode <> C_MS.MasterName2Code(txtAlias.TextBox1.Text, 209) Then
            If C_MS.IsMasterDeactivate(C_MS.MasterName2Code(txtAlias.TextBox1.Text.Replace("'", "''"), 209)) Then
                strErr = "Master Alias Already Exists as Deactivated Master."
            Else
                strErr = "Master Alias Already Exists."
            End If
            YesNoClick = Nothing
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = strErr
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            txtAlias.Focus()
        End If
        If txtAlias.TextBox1.Text = txtName.TextBox1.Text And txtAlias.TextBox1.Text <> "" Then
            YesNoClick = Nothing
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = "Name and Alias Can not be same."
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            txtAlias.Focus()
        End If
    End Sub

    Private Sub txtPrimary_Text_Change(sender As Object, e As EventArgs) Handles txtPrimary.Text_Change
        ' Only the exact text "N" shows the under-group field; "Y", an empty field or any other
        ' text hides it, so only a non-primary group is placed under another.
        If txtPrimary.TextBox1.Text = "N" Then
            lblUdrGrp.Enabled = True
            txtUnderGrp.Visible = True
        Else
            lblUdrGrp.Enabled = False
            txtUnderGrp.Visible = False
        End If
    End Sub
End Class
