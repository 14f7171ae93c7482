' Maintains one worker master record in a full-screen form. Load picks add mode (ModMasterCode 0,
' with the group and account fields prefilled) or modify mode (ModMasterCode > 0, with fields read
' through C_MConfig.LoadWorkerMaster), and the KeyDown handler maps keyboard shortcuts onto quit,
' delete and save. cmdSave_Click validates the fields in a fixed order, turns the group and
' account names back into codes and writes the record with C_MConfig.SetWorkerMaster. The form
' exchanges results with its caller and with the child group and account forms through shared
' variables: YesNoClick holds the frmMsgYesNo answer, Master_F3 returns a newly added name when
' Master_F3New was set, and Master_AltM carries the last saved name. Permission flags in
' ConfUserControl.MasterDetails gate the add, modify, delete and list actions.
Imports ADODB
Imports GALRAZO
Public Class frmWorker
    ''' <summary>
    ''' A caller that opens this form to create a worker from another field sets this to True; a
    ''' successful save then puts the new name in Master_F3 and closes the form instead of clearing
    ''' it for another entry.
    ''' </summary>
    Public Master_F3New As Boolean
    ''' <summary>
    ''' Code of the worker being edited, with 0 meaning a new record. It must be set before the form
    ''' is shown, because Load reads it to choose the mode and the delete and duplicate checks
    ''' compare against it.
    ''' </summary>
    Public ModMasterCode As Int32 = 0
    Public CreateF3MasterCode As Long
#Region "KeyPreview and Define Shortcut"
    Private Sub cmdQuit_MouseEnter(ByVal sender As Object, ByVal e As EventArgs) Handles cmdQuit.MouseEnter
        ' While the pointer is over Quit, clearing this flag stops txtName_Validated from showing
        ' its messages when clicking Quit takes focus from the name box. MouseLeave turns
        ' validation back on.
        bValidateTextBox = False
    End Sub

    Private Sub cmdQuit_MouseLeave(ByVal sender As Object, ByVal e As EventArgs) Handles cmdQuit.MouseLeave
        bValidateTextBox = True
    End Sub

    Private Sub frmWorker_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' A combination registered in ShortcutUniverse is passed to the back screen as "True" plus
        ' the key code, and none of this form's own shortcuts run for it.
        If ShortcutUniverse(CStr(e.Alt) & CStr(e.KeyCode)) = True Or ShortcutUniverse(CStr(e.Control) & CStr(e.KeyCode)) = True Then
            KpBackScreen1.ShortcutUniverse.Text = "True" & CStr(e.KeyCode)
        Else
            ' List and grid controls handle their own keys, so the plain key code goes to the back
            ' screen only when neither has focus. The form's shortcuts below still run in either
            ' case.
            If Me.ActiveControl.GetType.Name <> "KPListBox" And Me.ActiveControl.GetType.Name <> "KPGridW" Then
                KpBackScreen1.ShortcutUniverse.Text = CStr(e.KeyCode)
            End If
            '******************************ScapeForm********************
            If e.KeyCode = Keys.Escape Then
                ' Clearing both shared names before quitting lets a caller that is waiting for a
                ' new or modified name see blank values and treat the form as cancelled.
                Master_F3 = ""
                Master_AltM = ""
                ' YesNoClick is reset before each confirmation so that an answer from an earlier
                ' dialog is not read as this one. Here only a value of 1 closes the form.
                YesNoClick = 0
                frmMsgYesNo.MsgImg.Image = My.Resources.Resources.AutoNo
                frmMsgYesNo.lblTitle.Text = "Quit"
                frmMsgYesNo.lblMsg.Text = "Do you want to quit ?"
                frmMsgYesNo.ShowDialog(Me)
                frmMsgYesNo.Dispose()
                If YesNoClick = 1 Then
                    Me.Close()
                End If
            ElseIf e.KeyCode = Keys.F1 And e.Alt = True Then
                frmMsgOk.MsgImg.Image = My.Resources.Resources.Question
                frmMsgOk.lblTitle.Text = "Alert !"
                frmMsgOk.lblMsg.Text = "Help file Coming Soon."
                frmMsgOk.ShowDialog(Me)
                frmMsgOk.Dispose()
            ElseIf e.KeyCode = Keys.F8 Or e.KeyCode = Keys.D And e.Alt = True Then
                ' Only the delete right is checked here. Load ties the delete shortcut label to
                ' the modify right as well.
                If ConfUserControl.MasterDetails.Worker_Delete = False Then
                    Exit Sub
                End If
                ' Code 1443 is refused with a predefined-master message before any reference check
                ' or confirmation.
                If ModMasterCode = 1443 Then
                    frmMsgOk.MsgImg.Image = My.Resources.Resources.delete
                    frmMsgOk.lblTitle.Text = "Warning ?"
                    frmMsgOk.lblMsg.Text = "Can't Delete. It is predefined master."
                    frmMsgOk.ShowDialog(Me)
                    frmMsgOk.Dispose()
                    Exit Sub
                End If
                ' When ModMasterCode is 0, the record has not been saved yet and the delete keys
                ' do nothing.
                If ModMasterCode > 0 Then
                    ' Non-blank text from GetMasterExistInMaster blocks the deletion and is shown
                    ' as the message, so the function is called a second time to fill the label.
                    If Len(Trim(GetMasterExistInMaster(ModMasterCode))) > 0 Then
                        frmMsgOk.MsgImg.Image = My.Resources.Resources.delete
                        frmMsgOk.lblTitle.Text = "Delete Master ?"
                        frmMsgOk.lblMsg.Text = GetMasterExistInMaster(ModMasterCode)
                        frmMsgOk.ShowDialog(Me)
                        frmMsgOk.Dispose()
                        Exit Sub
                    End If
                    YesNoClick = 0
                    frmMsgYesNo.MsgImg.Image = My.Resources.Resources.delete
                    frmMsgYesNo.lblTitle.Text = "Delete Master ?"
                    frmMsgYesNo.lblMsg.Text = "Do you want to delete this Master ?"
                    frmMsgYesNo.ShowDialog(Me)
                    frmMsgYesNo.Dispose()
                    ' 0, the value set before the dialog was shown, or Keys.Escape (27) cancels.
                    ' Any other value goes on to delete.
                    If YesNoClick = 0 Or YesNoClick = Keys.Escape Then
                        Exit Sub
                    End If
                    Dim IntReturn As Long
                    ' The form closes as soon as DeleteMaster returns, so the deleted record is
                    ' not left on screen.
                    DeleteMaster(ModMasterCode, IntReturn)
                    Me.Close()
                End If
            ElseIf e.KeyCode = Keys.S And e.Alt = True Or e.KeyCode = Keys.F2 Then
                ' The keyboard save follows the button's state. When Load disables cmdSave for
                ' missing add or modify rights, F2 and Alt+S are blocked as well.
                If cmdSave.Enabled = False Then
                    Exit Sub
                End If
                Me.cmdSave_Click(sender, e)
            End If
        End If
    End Sub
#End Region
    Private Sub frmWorker_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim udtMaster As MasterConfig.udtMasterWorker
        KpBackScreen1.frm = Me
        Me.Height = ScreenHeight - 112
        Me.Width = ScreenWidth
        Me.Left = 0
        Me.Top = 22
        ' Screen Adjustability
        KpBackScreen1.Left = 0
        KpBackScreen1.Top = 0
        ' BackScreen color and other set color Section
        KpBackScreen1.TopGrpBox.BackColor = Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(200, Byte), Integer))
        KpBackScreen1.BottomGrp.BackColor = Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(200, Byte), Integer))
        KpBackScreen1.LeftGrpBox.BackColor = Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(250, Byte), Integer))
        KpBackScreen1.BackGroundScreen.BackColor = Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.BackColor = Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(250, Byte), Integer))
        ' Shortcut on Bottom set shortcut section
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
        'Prepare blank form
        Me.txtUnderGrp.TextBox1.Text = C_MS.MasterCode2Name(1447)
        Me.txtDefaultAcc.TextBox1.Text = C_MS.MasterCode2Name(1450)
        ' The default account box is shown only when accounting entries for labour are enabled. It
        ' is still filled when hidden, and cmdSave_Click still requires it to be non-blank.
        If ConfInventoryVij.udtInvProcessManageDet.EnableAccountingEntryForLabour = True Then
            Label9.Enabled = True
            txtDefaultAcc.Visible = True
        Else
            Label9.Enabled = False
            txtDefaultAcc.Visible = False
        End If
        'Disable Modify/Add/Delete Button
        If ConfUserControl.MasterDetails.Worker_Modify = False And ModMasterCode > 0 Then
            cmdSave.Enabled = False
            KpBackScreen1.lbl_Short3.Visible = False
        Else
            If ConfUserControl.MasterDetails.Worker_Add = False And ModMasterCode = 0 Then
                cmdSave.Enabled = False
                KpBackScreen1.lbl_Short3.Visible = False
            End If
        End If
        ' The delete label is worked out again from scratch, overriding the value set above. It
        ' shows only for an existing record when both the delete and modify rights are granted.
        KpBackScreen1.lbl_Short4.Visible = False
        If ConfUserControl.MasterDetails.Worker_Delete = True And ConfUserControl.MasterDetails.Worker_Modify = True And ModMasterCode > 0 Then
            KpBackScreen1.lbl_Short4.Visible = True
        End If
        If ConfUserControl.MasterDetails.Worker_List = False Then
            KpBackScreen1.lbl_Short7.Visible = False
        End If
        'Load and fill value if(MasterCode > 0)
        If ModMasterCode > 0 Then
            ' Group and account are stored as codes and shown as names. cmdSave_Click converts
            ' them back with MasterName2Code.
            udtMaster = C_MConfig.LoadWorkerMaster(ModMasterCode)
            txtName.TextBox1.Text = udtMaster.Name
            txtAlias.TextBox1.Text = udtMaster.AliasName
            txtUnderGrp.TextBox1.Text = C_MS.MasterCode2Name(udtMaster.ParentWorker)
            txtDefaultAcc.TextBox1.Text = C_MS.MasterCode2Name(udtMaster.DefaultAccount)
            txtPhoneNo.TextBox1.Text = udtMaster.PhoneNo
            txtEmailId.TextBox1.Text = udtMaster.EmailID
            txtAddLine1.TextBox1.Text = udtMaster.AddLine1
            txtAddLine2.TextBox1.Text = udtMaster.AddLine2
            txtAddLine3.TextBox1.Text = udtMaster.AddLine3
            txtAddLine4.TextBox1.Text = udtMaster.AddLine4
        End If
    End Sub

    Private Sub cmdQuit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdQuit.Click
        Master_F3 = ""
        Master_AltM = ""
        newF3Press = True
        YesNoClick = 0
        frmMsgYesNo.MsgImg.Image = My.Resources.Resources.save
        frmMsgYesNo.lblTitle.Text = "Quit ?"
        frmMsgYesNo.lblMsg.Text = "Do you want to quit ?"
        frmMsgYesNo.ShowDialog(Me)
        frmMsgYesNo.Dispose()

        ' 27 is the value of Keys.Escape, so this is the same cancel test used elsewhere in the
        ' form.
        If YesNoClick = 0 Or YesNoClick = 27 Then
            Exit Sub
        Else
            Me.Close()
        End If
    End Sub
    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        Dim udtMaster As MasterConfig.udtMasterWorker
        ' The checks form one ElseIf chain, so only the first failing rule is reported and focus
        ' moves to that field. The Validated handlers repeat the name and alias rules when focus
        ' leaves those boxes.
        If Len(Trim(txtName.TextBox1.Text)) = 0 Then
            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = "Master Name is Blank. "
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            txtName.Focus()
            cmdSave.Enabled = True
        ElseIf C_MS.MasterName2Code(txtName.TextBox1.Text, ConstMasters.WorkerMaste, 0) > 0 And ModMasterCode <> C_MS.MasterName2Code(txtName.TextBox1.Text, ConstMasters.WorkerMaste, 0) Then
            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = "Master Name Already Exists."
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            txtName.Focus()

        ElseIf txtAlias.TextBox1.Text <> "" And C_MS.MasterName2Code(txtAlias.TextBox1.Text.Replace("'", "''"), ConstMasters.WorkerMaste, 0) > 0 And ModMasterCode <> C_MS.MasterName2Code(txtAlias.TextBox1.Text.Replace("'", "''"), ConstMasters.WorkerMaste, 0) Then
            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = "Master Alias Already Exists."
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            cmdSave.Enabled = True
            txtAlias.Focus()
        ElseIf txtAlias.TextBox1.Text = txtName.TextBox1.Text And txtAlias.TextBox1.Text <> "" Then
            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = "Name and Alias Can not be same."
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            cmdSave.Enabled = True
            txtAlias.Focus()
        ElseIf Len(Trim(txtUnderGrp.TextBox1.Text)) = 0 Then
            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = "Group Can not be Blank."
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            cmdSave.Enabled = True
            txtUnderGrp.Focus()
        ElseIf Len(Trim(txtDefaultAcc.TextBox1.Text)) = 0 Then
            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = "Default Account Can not be Blank."
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            cmdSave.Enabled = True
            txtDefaultAcc.Focus()
        Else
            newF3Press = True
            YesNoClick = 0
            frmMsgYesNo.MsgImg.Image = My.Resources.Resources.save
            frmMsgYesNo.lblTitle.Text = "Save ?"
            frmMsgYesNo.lblMsg.Text = "Save this Master ?"
            frmMsgYesNo.ShowDialog(Me)
            frmMsgYesNo.Dispose()
            ' Cancelling the confirmation keeps the entered data and returns focus to the name.
            If YesNoClick = 0 Or YesNoClick = Keys.Escape Then
                txtName.Focus()
                cmdSave.Enabled = True
                Exit Sub
            End If
            ' Both buttons stay disabled while the record is written, so a second click or Quit
            ' cannot interrupt the save. They are turned back on only when the form stays open for
            ' another entry.
            cmdSave.Enabled = False
            cmdQuit.Enabled = False
            ' This carries ModMasterCode, which is 0 in add mode and the edited worker's code in
            ' modify mode.
            udtMaster.MasterCode = ModMasterCode
            udtMaster.Name = txtName.TextBox1.Text
            udtMaster.AliasName = txtAlias.TextBox1.Text
            ' The names in the lookup boxes become codes again, resolved only among worker groups
            ' and among accounts respectively.
            udtMaster.ParentWorker = C_MS.MasterName2Code(txtUnderGrp.TextBox1.Text, ConstMasters.WorkerMasteGroup, 0)
            udtMaster.DefaultAccount = C_MS.MasterName2Code(txtDefaultAcc.TextBox1.Text, ConstMasters.Account, 0)
            udtMaster.PhoneNo = txtPhoneNo.TextBox1.Text
            udtMaster.EmailID = txtEmailId.TextBox1.Text
            udtMaster.AddLine1 = txtAddLine1.TextBox1.Text
            udtMaster.AddLine2 = txtAddLine2.TextBox1.Text
            udtMaster.AddLine3 = txtAddLine3.TextBox1.Text
            udtMaster.AddLine4 = txtAddLine4.TextBox1.Text
            C_MConfig.SetWorkerMaster(udtMaster, CurrentUser)

            ' Master_AltM passes the saved name back to a caller that opened this form to modify a
            ' worker.
            Master_AltM = udtMaster.Name
            newF3ListTextKeydown = True
            ' After a save, modify mode closes the form. An add opened through another field's F3
            ' returns the new name in Master_F3 and closes. A plain add clears the entry fields
            ' for the next worker but keeps the group and default account.
            If ModMasterCode > 0 Then
                Me.Close()
            ElseIf Master_F3New = True Then
                Master_F3 = udtMaster.Name
                Master_F3New = False
                Me.Close()
            Else
                cmdSave.Enabled = True
                cmdQuit.Enabled = True
                txtName.TextBox1.Text = ""
                txtAlias.TextBox1.Text = ""
                txtPhoneNo.TextBox1.Text = ""
                txtEmailId.TextBox1.Text = ""
                txtAddLine1.TextBox1.Text = ""
                txtAddLine2.TextBox1.Text = ""
                txtAddLine3.TextBox1.Text = ""
                txtAddLine4.TextBox1.Text = ""
                txtName.Focus()
            End If
        End If
    End Sub

    Private Sub txtName_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtName.Validated
        Dim MsgStr As String
        ' Validation is skipped while the pointer is over Quit; see cmdQuit_MouseEnter.
        If bValidateTextBox = False Then
            Exit Sub
        End If
        'Name
        If Len(Trim(txtName.TextBox1.Text)) = 0 And refreshTest = True Then
            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = "Master Name is Blank. "
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            txtName.Focus()
        End If
        ' The own-record exception from cmdSave_Click applies here too: a lookup that resolves to
        ' ModMasterCode raises no message.
        If C_MS.MasterName2Code(txtName.TextBox1.Text, ConstMasters.WorkerMaste, 0) > 0 And ModMasterCode <> C_MS.MasterName2Code(txtName.TextBox1.Text, ConstMasters.WorkerMaste, 0) Then
            ' The message tells apart a clash with a deactivated worker and a clash with an active
            ' one.
            If C_MS.IsMasterDeactivate(C_MS.MasterName2Code(txtName.TextBox1.Text.Replace("'", "''"), ConstMasters.WorkerMaste, 0)) = True Then
                MsgStr = "Master Name Already Exists as Deactivated Master."
            Else
                MsgStr = "Master Name Already Exists."
            End If
            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = MsgStr
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            txtName.Focus()
        End If
        If txtAlias.TextBox1.Text = txtName.TextBox1.Text And Len(txtName.TextBox1.Text) > 0 Then
            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = "Name and Alias Can not be same."
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            txtName.Focus()
        End If
    End Sub

    Private Sub txtAlias_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtAlias.Validated
        ' A blank alias skips the lookup. Otherwise the check passes only when the lookup resolves
        ' to the worker being edited.
        If txtAlias.TextBox1.Text <> "" And C_MS.MasterName2Code(txtAlias.TextBox1.Text, ConstMasters.WorkerMaste, 0) > 0 And ModMasterCode <> C_MS.MasterName2Code(txtAlias.TextBox1.Text, ConstMasters.WorkerMaste, 0) Then
            Dim MsgStr As String
            If C_MS.IsMasterDeactivate(C_MS.MasterName2Code(txtAlias.TextBox1.Text.Replace("'", "''"), ConstMasters.WorkerMaste, 0)) = True Then
                MsgStr = "Master Alias Already Exists as Deactivated Master."
            Else
                MsgStr = "Master Alias Already Exists."
            End If
            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = MsgStr
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            txtAlias.Focus()
        End If
        If txtAlias.TextBox1.Text = txtName.TextBox1.Text And txtAlias.TextBox1.Text <> "" Then
            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = "Name and Alias Can not be same."
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            txtAlias.Focus()
        End If
    End Sub

    ''' <summary>
    ''' F3 or Alt+C opens the worker group form to add a group. Alt+M or Ctrl+M opens it to modify
    ''' the group named in the box. Each action needs the matching worker group right.
    ''' </summary>
    Private Sub txtUnderGrp_Text_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtUnderGrp.Text_KeyDown
        If e.KeyCode = Keys.F3 Or e.KeyCode = Keys.C And e.Alt = True Then
            If ConfUserControl.MasterDetails.WorkerGroup_Add = False Then
                Exit Sub
            End If
            ' The child form reports a newly saved group through Master_F3, so that variable is
            ' cleared first. If it is still blank after the dialog closes, nothing was added.
            frmWorkerGroup.Master_F3New = True
            Master_F3 = ""
            frmWorkerGroup.KpBackScreen1.lblTitle.Text = "Worker Group - Add"
            frmWorkerGroup.ShowDialog(Me)
            frmWorkerGroup.Dispose()
            If Master_F3 = "" Then
                Exit Sub
            End If
            ' The lookup list is replaced by only the returned name, which is then selected, so
            ' the box holds a valid pick without reopening the list. The shared variables are
            ' cleared afterwards so the next dialog starts empty.
            txtUnderGrp.ListBox1.Items.Clear()
            txtUnderGrp.ListBox1.Items.Add(Master_F3)
            txtUnderGrp.ListBox1.SelectedIndex = 0
            txtUnderGrp.TextBox1.Text = Master_F3
            Master_F3 = ""
            Master_AltM = ""
            EnterKey_GridList = True
        End If
        If (e.Alt = True And e.KeyCode = Keys.M) Or (e.Control = True And e.KeyCode = Keys.M) Then
            If ConfUserControl.MasterDetails.WorkerGroup_Modify = False Then
                Exit Sub
            End If
            frmWorkerGroup.KpBackScreen1.lblTitle.Text = "Modify Worker Group Master"
            ' The text currently in the box is resolved to a code among worker groups, and that
            ' code tells the child form which record to load.
            frmWorkerGroup.ModMasterCode = C_MS.MasterName2Code(txtUnderGrp.TextBox1.Text, ConstMasters.WorkerMasteGroup, 0)
            frmWorkerGroup.ShowDialog(Me)
            frmWorkerGroup.Dispose()
            ' Master_AltM carries the saved name, which differs from the old one if the group was
            ' renamed. A blank value means no save was reported, so the box is left unchanged.
            If Master_AltM = "" Then
                Exit Sub
            End If
            txtUnderGrp.ListBox1.Items.Clear()
            txtUnderGrp.ListBox1.Items.Add(Master_AltM)
            txtUnderGrp.ListBox1.SelectedIndex = 0
            txtUnderGrp.TextBox1.Text = Master_AltM
            Master_AltM = ""
        End If
    End Sub

    ''' <summary>
    ''' This follows the same add and modify steps as the worker group box, but uses the account
    ''' form and the account rights.
    ''' </summary>
    Private Sub txtDefaultAcc_Text_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDefaultAcc.Text_KeyDown
        If e.KeyCode = Keys.F3 Or e.KeyCode = Keys.C And e.Alt = True Then
            If ConfUserControl.MasterDetails.Account_Add = False Then
                Exit Sub
            End If
            frmAccount.Master_F3New = True
            Master_F3 = ""
            frmAccount.KpBackScreen1.lblTitle.Text = "Account Master - Add"
            frmAccount.ShowDialog(Me)
            frmAccount.Dispose()
            If Master_F3 = "" Then
                Exit Sub
            End If
            txtDefaultAcc.ListBox1.Items.Clear()
            txtDefaultAcc.ListBox1.Items.Add(Master_F3)
            txtDefaultAcc.ListBox1.SelectedIndex = 0
            txtDefaultAcc.TextBox1.Text = Master_F3
            Master_F3 = ""
            Master_AltM = ""
            EnterKey_GridList = True
        End If
        If (e.Alt = True And e.KeyCode = Keys.M) Or (e.Control = True And e.KeyCode = Keys.M) Then
            If ConfUserControl.MasterDetails.Account_Modify = False Then
                Exit Sub
            End If
            frmAccount.KpBackScreen1.lblTitle.Text = "Modify Account Master"
            frmAccount.ModMasterCode = C_MS.MasterName2Code(txtDefaultAcc.TextBox1.Text, ConstMasters.Account, 0)
            frmAccount.ShowDialog(Me)
            frmAccount.Dispose()
            If Master_AltM = "" Then
                Exit Sub
            End If
            txtDefaultAcc.ListBox1.Items.Clear()
            txtDefaultAcc.ListBox1.Items.Add(Master_AltM)
            txtDefaultAcc.ListBox1.SelectedIndex = 0
            txtDefaultAcc.TextBox1.Text = Master_AltM
            Master_AltM = ""
        End If
    End Sub

    Private Sub txtName_Text_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtName.Text_KeyDown
        ' F7 in an empty name box copies the name of the worker with the highest code, using a
        ' top-1 query ordered by code descending. The RecordCount guard leaves the box empty when
        ' no worker exists yet.
        If e.KeyCode = Keys.F7 And Len(Trim(txtName.TextBox1.Text)) = 0 Then
            Dim pRs As New ADODB.Recordset
            Dim strError As String
            pRs.CursorLocation = CursorLocationEnum.adUseClient
            strError = "SELECT top 1 Name FROM Master1 " & _
            " where mastertype =" & ConstMasters.WorkerMaste & " order by code desc "
            pRs = C_EQ.RunSqlQueryReturn(strError, 1)
            If pRs.RecordCount > 0 Then
                txtName.TextBox1.Text = pRs("Name").Value
            End If
            pRs.Close()
        End If
    End Sub
End Class
