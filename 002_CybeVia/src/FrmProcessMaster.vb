' Adds or edits one process master record: it adds a new one when ModMasterCode is zero, and
' otherwise loads, changes or deletes the record with that code. Load fills the screen, sets the
' shortcut hints and the buttons allowed by the user's rights, and proposes the next sequence
' number. cmdSave_Click checks the input, asks for confirmation, writes through
' C_MConfig.SetProcessMaster, and then either closes or clears the form for another entry. The
' form shares state with callers and child forms through globals: YesNoClick holds the answer from
' the yes/no dialog, and Master_F3 and Master_AltM pass a saved master's name back to the form
' that opened the dialog.
Imports ADODB
Imports GALRAZO

Public Class FrmProcessMaster

    Public Master_F3New As Boolean ' True if Open this form from createF3
    ''' <summary>
    ''' Zero, the default, puts the form in add mode. A positive value loads that record for editing
    ''' and enables delete.
    ''' </summary>
    Public ModMasterCode As Integer = 0 ' Modify this Master Code 
    Public CreateF3MasterCode As Long ' Which Master Call Create Create F3

    ''' <summary>
    ''' Turning validation off while the pointer is over Quit lets the user leave without
    ''' txtName_Validated raising blank or duplicate popups.
    ''' </summary>
    Private Sub cmdQuit_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdQuit.MouseEnter
        bValidateTextBox = False
    End Sub

    ''' <summary>
    ''' Validation comes back on once the pointer leaves Quit, so the name checks run again on
    ''' normal focus changes.
    ''' </summary>
    Private Sub cmdQuit_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdQuit.MouseLeave
        bValidateTextBox = True
    End Sub

    ''' <summary>
    ''' Handles every form-level shortcut. In VB, And binds tighter than Or, so the conditions below
    ''' read as, for example, "F8, or Alt together with D".
    ''' </summary>
    Private Sub FrmProcessMaster_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown

        ' A key combination that ShortcutUniverse accepts is forwarded to the background screen
        ' with a "True" prefix, and no local shortcut runs.
        If ShortcutUniverse(CStr(e.Alt) & CStr(e.KeyCode)) Or ShortcutUniverse(CStr(e.Control) & CStr(e.KeyCode)) Then
            ' Show new flash screen
            KpBackScreen1.ShortcutUniverse.Text = "True" & CStr(e.KeyCode)
        Else
            ' Key codes are not echoed to the background screen while a KPListBox or KPGridW has
            ' focus.
            If Not Me.ActiveControl.GetType.Name = "KPListBox" And Not Me.ActiveControl.GetType.Name = "KPGridW" Then
                KpBackScreen1.ShortcutUniverse.Text = CStr(e.KeyCode)
            End If

            ' Escape clears both hand-back names so that a caller does not pick up a stale value,
            ' and it closes the form only if the dialog leaves YesNoClick at 1.
            If e.KeyCode = Windows.Forms.Keys.Escape Then
                Master_F3 = ""
                Master_AltM = ""
                YesNoClick = 0
                frmMsgYesNo.MsgImg.Image = My.Resources.Resources.AutoNo
                frmMsgYesNo.lblTitle.Text = "Quit"
                frmMsgYesNo.lblMsg.Text = "Do you want to quit ?"
                frmMsgYesNo.ShowDialog(Me)
                frmMsgYesNo.Dispose()
                If YesNoClick = 1 Then
                    Me.Close()
                End If
            ElseIf e.KeyCode = Windows.Forms.Keys.F1 And e.Alt = True Then 'Help
                frmMsgOk.MsgImg.Image = My.Resources.Resources.Question
                frmMsgOk.lblTitle.Text = "Alert !"
                frmMsgOk.lblMsg.Text = "Help file Coming Soon."
                frmMsgOk.ShowDialog(Me)
                frmMsgOk.Dispose()
            ElseIf e.KeyCode = Windows.Forms.Keys.F8 Or e.KeyCode = Windows.Forms.Keys.D And e.Alt = True Then 'Delete
                If Not ConfUserControl.MasterDetails.ProcessMaster_Delete Then Exit Sub
                If ModMasterCode = 1443 Then ' ProcessRawMetal
                    frmMsgOk.MsgImg.Image = My.Resources.Resources.delete
                    frmMsgOk.lblTitle.Text = "Warning ?"
                    frmMsgOk.lblMsg.Text = "Can't Delete. It is predefined master."
                    frmMsgOk.ShowDialog(Me)
                    frmMsgOk.Dispose()
                    Exit Sub

                End If
                If ModMasterCode > 0 Then
                    ' A non-empty result from GetMasterExistInMaster blocks deletion, and that
                    ' same text is shown to the user as the reason.
                    If Len(Trim(GetMasterExistInMaster(ModMasterCode))) > 0 Then
                        frmMsgOk.MsgImg.Image = My.Resources.Resources.delete
                        frmMsgOk.lblTitle.Text = "Delete Master ?"
                        frmMsgOk.lblMsg.Text = GetMasterExistInMaster(ModMasterCode)
                        frmMsgOk.ShowDialog(Me)
                        frmMsgOk.Dispose()
                        Exit Sub
                    Else
                        YesNoClick = 0
                        frmMsgYesNo.MsgImg.Image = My.Resources.Resources.delete
                        frmMsgYesNo.lblTitle.Text = "Delete Master ?"
                        frmMsgYesNo.lblMsg.Text = "Do you want to delete this Master ?"
                        frmMsgYesNo.ShowDialog(Me)
                        frmMsgYesNo.Dispose()
                        ' A YesNoClick of 0 or 27 means the dialog was cancelled. Any other value
                        ' deletes the record and closes the form.
                        If YesNoClick = 0 Or YesNoClick = 27 Then
                            Exit Sub
                        Else
                            DeleteMaster(ModMasterCode, 0)
                            Me.Close()
                        End If

                    End If
                End If
            ElseIf e.KeyCode = Windows.Forms.Keys.S And e.Alt = True Or e.KeyCode = Windows.Forms.Keys.F2 Then 'Save

                If cmdSave.Enabled = False Then Exit Sub

                Call cmdSave_Click(sender, e)

            End If
        End If
    End Sub

    Private Sub FrmProcessMaster_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Leave

    End Sub

    ''' <summary>
    ''' Prepares the screen. The order matters: the working-area list must be filled before a stored
    ''' record is loaded, because its work area is applied as a list index.
    ''' </summary>
    Private Sub FrmProcessMaster_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        KpBackScreen1.frm = Me

        Dim udtPo As MasterConfig.udtMasterProcess


        'Screen Setting
        Me.Height = ScreenHeight - 112
        Me.Width = ScreenWidth
        Me.Left = 0
        Me.Top = 22

        KpBackScreen1.Left = 0
        KpBackScreen1.Top = 0

        KpBackScreen1.TopGrpBox.BackColor = Color.FromArgb(64, 128, 200)
        KpBackScreen1.BottomGrp.BackColor = Color.FromArgb(64, 128, 200)
        KpBackScreen1.LeftGrpBox.BackColor = Color.FromArgb(235, 235, 250)
        KpBackScreen1.BackGroundScreen.BackColor = Color.FromArgb(235, 235, 250)
        Me.BackColor = Color.FromArgb(235, 235, 250)

        'Short key Setting 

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

        ' The delete and copy hints appear only when an existing master is being edited.
        If ModMasterCode > 0 Then
            KpBackScreen1.lbl_Short4.Visible = True
            KpBackScreen1.lbl_Short5.Visible = True
        End If
        ' Save is disabled for an existing master without the modify right, and for a new master
        ' without the add right.
        If Not ConfUserControl.MasterDetails.ProcessMaster_Modify And ModMasterCode > 0 Then
            cmdSave.Enabled = False
            KpBackScreen1.lbl_Short3.Visible = False
        ElseIf Not ConfUserControl.MasterDetails.ProcessMaster_Add And ModMasterCode <= 0 Then
            cmdSave.Enabled = False
            KpBackScreen1.lbl_Short3.Visible = False
        End If
        KpBackScreen1.lbl_Short4.Visible = False

        ' The delete hint is shown only when all three hold: the delete right, the modify right
        ' and an existing record.
        If ConfUserControl.MasterDetails.ProcessMaster_Delete = True And ConfUserControl.MasterDetails.ProcessMaster_Modify = True And ModMasterCode > 0 Then KpBackScreen1.lbl_Short4.Visible = True

        If Not ConfUserControl.MasterDetails.ProcessMaster_List Then KpBackScreen1.lbl_Short7.Visible = False ' List

        ' The list order sets the value stored as ProcessWorkArea: index 0 is In-house, 1 is
        ' Out-Side Job Work and 2 is Open Area.
        txtWorkingArea.ListBox1.Items.Add("In-house")

        If ConfInventoryVij.EnableJobWorkOutSite Then
            txtWorkingArea.ListBox1.Items.Add("Out-Side Job Work") ' Also We need same Value for index3
            txtWorkingArea.ListBox1.Items.Add("Open Area") ' Also We need same Value for index3
        End If

        txtWorkingArea.ListBox1.Text = "In-house"
        txtWorkingArea.TextBox1.Text = "In-house"

        'For showing the default account
        If ConfInventoryVij.udtInvProcessManageDet.EnableAccountingEntryForLabour Then
            Label5.Enabled = True
            txtDefaultAccount.Visible = True
        Else
            Label5.Enabled = False
            txtDefaultAccount.Visible = False
        End If

        ' New entries start with the MC named by code 201 and the account from the inventory
        ' configuration. A loaded record overwrites both below.
        txtDefaultMC.TextBox1.Text = C_MS.MasterCode2Name(201)
        txtDefaultAccount.TextBox1.Text = C_MS.MasterCode2Name(ConfInventoryVij.udtInvProcessManageDet.DefaultAccount)

        ' Proposes the next free sequence before any record is loaded. In edit mode, the stored
        ' sequence then replaces it.
        MaxSequence()

        If ModMasterCode > 0 Then

            udtPo = C_MConfig.LoadProcessMaster(ModMasterCode)

            txtName.TextBox1.Text = udtPo.Name
            txtAlias.TextBox1.Text = udtPo.AliasName
            txtUnderGrp.TextBox1.Text = C_MS.MasterCode2Name(udtPo.ParentCategory)
            txtProcessSeq.TextBox1.Text = udtPo.ProcessSquence

            ' The stored work area is used directly as a list index, so it must fall within the
            ' items in the list.
            If udtPo.ProcessWorkArea >= txtWorkingArea.ListBox1.Items.Count And txtWorkingArea.ListBox1.Items.Count = 1 Then
                ' When the job-work option is off, only "In-house" is listed. The two other
                ' entries are added back in the same order, so that a stored index of 1 or 2 still
                ' points to the right text.
                txtWorkingArea.ListBox1.Items.Add("Out-Side Job Work")
                txtWorkingArea.ListBox1.Items.Add("Open Area")
            End If
            txtWorkingArea.ListBox1.SelectedIndex = udtPo.ProcessWorkArea
            txtWorkingArea.TextBox1.Text = txtWorkingArea.ListBox1.Text

            txtDefaultMC.TextBox1.Text = C_MS.MasterCode2Name(udtPo.DefaultMC)
            ' A stored account of 0 keeps the configured default account that is already on
            ' screen.
            If Not udtPo.DefaultAccount = 0 Then txtDefaultAccount.TextBox1.Text = C_MS.MasterCode2Name(udtPo.DefaultAccount)

            'Enable Match Qty
            txtEnableMatchQty.TextBox1.Text = MasterTrueFalse2YesNo(udtPo.EnableMatchQty)
            ' An MC is required only for In-house and Open Area work. The same rule is repeated
            ' after a save and in txtWorkingArea_Text_Change, so all three places must change
            ' together.
            If txtWorkingArea.TextBox1.Text = "In-house" Or txtWorkingArea.TextBox1.Text = "Open Area" Then
                Label4.Enabled = True
                txtDefaultMC.Visible = True
            Else
                Label4.Enabled = False
                txtDefaultMC.Visible = False
            End If
        End If
    End Sub

    ''' <summary>
    ''' Quit clears both hand-back names first, so a caller that checks Master_F3 or Master_AltM
    ''' after the dialog closes sees no saved master.
    ''' </summary>
    Private Sub cmdQuit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdQuit.Click
        Master_F3 = ""
        Master_AltM = ""
        newF3Press = True
        YesNoClick = 0
        frmMsgYesNo.MsgImg.Image = My.Resources.Resources.save
        frmMsgYesNo.lblTitle.Text = "Quit ?"
        frmMsgYesNo.lblMsg.Text = "Do you want to quit ?"
        frmMsgYesNo.ShowDialog(Me)
        frmMsgYesNo.Dispose()
        If YesNoClick = 0 Or YesNoClick = 27 Then
        Else
            Me.Close()
        End If

    End Sub

    ''' <summary>
    ''' Runs the checks in order and stops at the first failure with a message. Each failure path
    ''' re-enables Save and focuses the field at fault.
    ''' </summary>
    Private Sub cmdSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        Dim udtPO As MasterConfig.udtMasterProcess
        Dim RsTmp As Recordset

        If Len(Trim(txtName.TextBox1.Text)) = 0 Then
            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = "Master Name is Blank. "
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            txtName.Focus()
            cmdSave.Enabled = True
            Exit Sub
        ElseIf C_MS.MasterName2Code(txtName.TextBox1.Text, 206, 0) > 0 And ModMasterCode <> C_MS.MasterName2Code(txtName.TextBox1.Text, 206, 0) Then
            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = "Master Name Already Exists."
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            cmdSave.Enabled = True
            txtName.Focus()
            Exit Sub
        ElseIf txtAlias.TextBox1.Text <> "" And C_MS.MasterName2Code(txtAlias.TextBox1.Text.Replace("'", "''"), 206, 0) > 0 And ModMasterCode <> C_MS.MasterName2Code(txtAlias.TextBox1.Text.Replace("'", "''"), 206, 0) Then
            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = "Master Alias Already Exists."
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            cmdSave.Enabled = True
            txtAlias.Focus()
            Exit Sub
        ElseIf txtAlias.TextBox1.Text = (txtName.TextBox1.Text) And txtAlias.TextBox1.Text <> "" Then
            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = "Name and Alias Can not be same."
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            cmdSave.Enabled = True
            txtAlias.Focus()
            Exit Sub
        ElseIf Len(Trim(txtDefaultMC.TextBox1.Text)) = 0 And txtDefaultMC.Visible = True Then
            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = "Master MC is Blank. "
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            cmdSave.Enabled = True
            txtDefaultMC.Focus()
            Exit Sub
        End If


        RsTmp = New Recordset
        ' The sequence, stored in v1, must be unique among records of the same master type, not
        ' counting the record being edited. For example, saving sequence 5 when another process
        ' already holds 5 names that process in the message.
        RsTmp = C_EQ.RunSqlQueryReturn("SELECT top 1 * FROM Master1 where mastertype=" & 206 & " and v1=" & Val(txtProcessSeq.TextBox1.Text) & " and code<> " & ModMasterCode & " ", 1)
        If RsTmp.RecordCount > 0 Then
            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = "Sequence " & txtProcessSeq.TextBox1.Text & " is already exist in " & RsTmp.Fields("name").Value & "."
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            cmdSave.Enabled = True
            txtProcessSeq.Focus()
            Exit Sub
        End If
        newF3Press = True
        YesNoClick = 0
        frmMsgYesNo.MsgImg.Image = My.Resources.Resources.save
        frmMsgYesNo.lblTitle.Text = "Save ?"
        frmMsgYesNo.lblMsg.Text = "Save this Master ?"
        frmMsgYesNo.ShowDialog(Me)
        frmMsgYesNo.Dispose()
        ' Cancelling the confirmation keeps everything the user typed. Confirming disables both
        ' buttons while the record is written.
        If YesNoClick = 0 Or YesNoClick = 27 Then
            txtName.Focus()
            cmdSave.Enabled = True
            Exit Sub
        Else
            cmdSave.Enabled = False
            cmdQuit.Enabled = False
        End If

        udtPO.MasterCode = ModMasterCode
        udtPO.Name = txtName.TextBox1.Text
        udtPO.AliasName = txtAlias.TextBox1.Text
        ' The category name is turned back into a code by looking it up under type 207, the same
        ' type the category picker uses.
        udtPO.ParentCategory = C_MS.MasterName2Code(txtUnderGrp.TextBox1.Text, 207, 0)
        udtPO.ProcessSquence = Val(txtProcessSeq.TextBox1.Text)
        udtPO.ProcessWorkArea = txtWorkingArea.ListBox1.SelectedIndex

        ' A hidden MC field saves code 201, the same MC the field shows by default at load.
        If Not txtDefaultMC.Visible Then
            udtPO.DefaultMC = 201
        Else
            udtPO.DefaultMC = C_MS.MasterName2Code(txtDefaultMC.TextBox1.Text, 11, 0)
        End If
        ' When labour accounting entries are off, the account field is hidden and the configured
        ' default account is stored.
        If Not txtDefaultAccount.Visible Then
            udtPO.DefaultAccount = ConfInventoryVij.udtInvProcessManageDet.DefaultAccount
        Else
            udtPO.DefaultAccount = C_MS.MasterName2Code(txtDefaultAccount.TextBox1.Text, 2, 0)
        End If

        'EnableMatchQty
        udtPO.EnableMatchQty = MasterYesNo2TrueFalse(txtEnableMatchQty.TextBox1.Text)

        C_MConfig.SetProcessMaster(udtPO, CurrentUser)
        ' Master_AltM carries the saved name back to a form that opened this one for modification.
        Master_AltM = udtPO.Name ' 'Send Data to Another Screen is Master_F3 than Clear data immediatly 
        newF3ListTextKeydown = True


        ' Edit mode closes after saving. A form opened to create a master from another screen
        ' returns the new name in Master_F3 and resets Master_F3New before closing.
        If ModMasterCode > 0 Then
            Me.Close()
        ElseIf Master_F3New Then
            Master_F3 = udtPO.Name
            Master_F3New = False
            Me.Close()
        Else
            ' Plain add mode stays open for the next entry. It refreshes the suggested sequence
            ' and clears the name and alias, but keeps the category, working area, MC and account.
            cmdSave.Enabled = True
            cmdQuit.Enabled = True
            MaxSequence()
            txtName.TextBox1.Text = ""
            txtAlias.TextBox1.Text = ""
            If txtWorkingArea.TextBox1.Text = "In-house" Or txtWorkingArea.TextBox1.Text = "Open Area" Then
                Label4.Enabled = True
                txtDefaultMC.Visible = True
            Else
                Label4.Enabled = False
                txtDefaultMC.Visible = False
            End If
            txtName.Focus()
        End If

    End Sub

    ''' <summary>
    ''' The three checks below are independent and none of them exits early. A name that breaks more
    ''' than one rule can therefore show several popups in a row.
    ''' </summary>
    Private Sub txtName_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtName.Validated
        If Not bValidateTextBox Then Exit Sub


        ' The blank-name warning appears here only while the global refreshTest is True.
        ' cmdSave_Click checks for a blank name regardless.
        If Len(Trim(txtName.TextBox1.Text)) = 0 And refreshTest = True Then
            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = "Master Name is Blank. "
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            txtName.Focus()
        End If

        If C_MS.MasterName2Code(txtName.TextBox1.Text, 206, 0) > 0 And ModMasterCode <> C_MS.MasterName2Code(txtName.TextBox1.Text, 206, 0) Then
            Dim strMasterDeact As String
            ' The message tells the user when the clashing master is deactivated, so it can be
            ' found and reused instead of entered again.
            If C_MS.IsMasterDeactivate(C_MS.MasterName2Code(txtName.TextBox1.Text.Replace("'", "''"), 206, 0)) Then
                strMasterDeact = "Master Name Already Exists as Deactivated Master."
            Else
                strMasterDeact = "Master Name Already Exists."
            End If
            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = strMasterDeact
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
    ''' <summary>
    ''' Suggests the next sequence number. It is called at load and after each save that keeps the
    ''' form open.
    ''' </summary>
    Private Sub MaxSequence()
        'Check if No is Aliredy Exist or not
        Dim RsTmp As Recordset
        RsTmp = New Recordset
        RsTmp = C_EQ.RunSqlQueryReturn("SELECT max(v1) as  m1 FROM Master1 where mastertype=" & 206 & " ", 1)
        If RsTmp.RecordCount > 0 Then
            ' The suggestion is the highest stored v1 plus one. For example, a maximum of 7 gives
            ' 8; the first process (no maximum) gets 1.
            txtProcessSeq.TextBox1.Text = Val(RsTmp.Fields("m1").Value & "") + 1
        End If
    End Sub
    ''' <summary>
    ''' Runs the same alias checks as Save, but right away when the field loses focus. Unlike the
    ''' name check, it does not depend on bValidateTextBox.
    ''' </summary>
    Private Sub txtAlias_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtAlias.Validated

        If txtAlias.TextBox1.Text <> "" And C_MS.MasterName2Code(txtAlias.TextBox1.Text, 206, 0) > 0 And ModMasterCode <> C_MS.MasterName2Code(txtAlias.TextBox1.Text, 206, 0) Then
            Dim strMasterDeact As String
            If C_MS.IsMasterDeactivate(C_MS.MasterName2Code(txtAlias.TextBox1.Text.Replace("'", "''"), 206, 0)) Then
                strMasterDeact = "Master Alias Already Exists as Deactivated Master."
            Else
                strMasterDeact = "Master Alias Already Exists."
            End If
            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = strMasterDeact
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
            Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' Keeps the MC field's visibility in step with the working area whenever the user picks a
    ''' different one.
    ''' </summary>
    Private Sub txtWorkingArea_Text_Change(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtWorkingArea.Text_Change

        If txtWorkingArea.TextBox1.Text = "In-house" Or txtWorkingArea.TextBox1.Text = "Open Area" Then
            Label4.Enabled = True
            txtDefaultMC.Visible = True
        Else
            Label4.Enabled = False
            txtDefaultMC.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' F3 or Alt+C adds a process category, and Alt+M or Ctrl+M modifies the one shown. Each option
    ''' needs its own right.
    ''' </summary>
    Private Sub txtUnderGrp_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtUnderGrp.Text_KeyDown

        If e.KeyCode = Windows.Forms.Keys.F3 Or e.KeyCode = Windows.Forms.Keys.C And e.Alt = True Then
            If Not ConfUserControl.MasterDetails.ProcessCategory_Add Then Exit Sub 'Add
            frmProcessCategory.Master_F3New = True ' False for Create F3
            ' Master_F3 is cleared before the child dialog opens, so an empty value afterwards
            ' means no category was saved.
            Master_F3 = "" 'Clear Data from Another Screen is Master_F3
            frmProcessCategory.KpBackScreen1.lblTitle.Text = "Process Category Master - Add"
            frmProcessCategory.ShowDialog(Me)
            frmProcessCategory.Dispose()
            If Master_F3 = "" Then
                Exit Sub
            Else
                ' The list is cut down to the one returned name and that name is selected, so the
                ' field holds exactly the category just saved.
                txtUnderGrp.ListBox1.Items.Clear()
                txtUnderGrp.ListBox1.Items.Add(Master_F3)
                txtUnderGrp.ListBox1.SelectedIndex = 0
                txtUnderGrp.TextBox1.Text = Master_F3
                Master_F3 = ""
                Master_AltM = ""
                EnterKey_GridList = True
            End If
        ElseIf e.Alt = True And e.KeyCode = Windows.Forms.Keys.M Or e.Control = True And e.KeyCode = Windows.Forms.Keys.M Then 'Modify List
            If Not ConfUserControl.MasterDetails.ProcessCategory_Modify Then Exit Sub
            frmProcessCategory.KpBackScreen1.lblTitle.Text = "Modify Process Category Master"
            ' The category being edited is found by resolving the displayed name under type 207.
            frmProcessCategory.ModMasterCode = C_MS.MasterName2Code(txtUnderGrp.TextBox1.Text, 207, 0)
            frmProcessCategory.ShowDialog(Me)
            frmProcessCategory.Dispose()
            If Master_AltM = "" Then
                Exit Sub
            Else
                txtUnderGrp.ListBox1.Items.Clear()
                txtUnderGrp.ListBox1.Items.Add(Master_AltM)
                txtUnderGrp.ListBox1.SelectedIndex = 0
                txtUnderGrp.TextBox1.Text = Master_AltM
                Master_AltM = ""
            End If
        End If
    End Sub

    ''' <summary>
    ''' Follows the same add and modify pattern as the category picker, but for MC masters: it
    ''' resolves names under type 11 and checks the MaterialCenter rights.
    ''' </summary>
    Private Sub txtDefaultMC_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDefaultMC.Text_KeyDown

        If e.KeyCode = Windows.Forms.Keys.F3 Or e.KeyCode = Windows.Forms.Keys.C And e.Alt = True Then
            If Not ConfUserControl.MasterDetails.MaterialCenter_Add Then Exit Sub 'Add
            frmMC.Master_F3New = True ' False for Create F3
            Master_F3 = "" 'Clear Data from Another Screen is Master_F3
            frmMC.KpBackScreen1.lblTitle.Text = "MC Master - Add"
            frmMC.ShowDialog(Me)
            frmMC.Dispose()
            If Master_F3 = "" Then
                Exit Sub
            Else
                txtDefaultMC.ListBox1.Items.Clear()
                txtDefaultMC.ListBox1.Items.Add(Master_F3)
                txtDefaultMC.ListBox1.SelectedIndex = 0
                txtDefaultMC.TextBox1.Text = Master_F3
                Master_F3 = ""
                Master_AltM = ""
                EnterKey_GridList = True
            End If
        ElseIf e.Alt = True And e.KeyCode = Windows.Forms.Keys.M Or e.Control = True And e.KeyCode = Windows.Forms.Keys.M Then 'Modify List
            If Not ConfUserControl.MasterDetails.MaterialCenter_Modify Then Exit Sub
            frmMC.KpBackScreen1.lblTitle.Text = "Modify MC Master"
            frmMC.ModMasterCode = C_MS.MasterName2Code(txtDefaultMC.TextBox1.Text, 11, 0)
            frmMC.ShowDialog(Me)
            frmMC.Dispose()
            If Master_AltM = "" Then
                Exit Sub
            Else
                txtDefaultMC.ListBox1.Items.Clear()
                txtDefaultMC.ListBox1.Items.Add(Master_AltM)
                txtDefaultMC.ListBox1.SelectedIndex = 0
                txtDefaultMC.TextBox1.Text = Master_AltM

                Master_AltM = ""
            End If
        End If
    End Sub

    ''' <summary>
    ''' F7 on an empty name copies in the name of the type 206 record with the highest code. It does
    ''' nothing when the name already has text or when no such record exists.
    ''' </summary>
    Private Sub txtName_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtName.Text_KeyDown

        If e.KeyCode = Windows.Forms.Keys.F7 And Len(Trim(txtName.TextBox1.Text)) = 0 Then
            Dim RsTRansport As Recordset
            RsTRansport = New Recordset
            RsTRansport.CursorLocation = CursorLocationEnum.adUseClient
            RsTRansport = C_EQ.RunSqlQueryReturn("SELECT top 1 Name FROM Master1  where mastertype =" & 206 & " order by code desc ", 1)
            If RsTRansport.RecordCount > 0 Then txtName.TextBox1.Text = RsTRansport.Fields("Name").Value
            RsTRansport.Close()
        End If

    End Sub

End Class
