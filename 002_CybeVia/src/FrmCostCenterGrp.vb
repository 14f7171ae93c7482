' Edits one cost center group master: it adds a new group, modifies or duplicates an existing one,
' pastes a copied one, and steps to the previous or next group. ModMasterCode is the shared state.
' When it is 0 a save creates a new group, and when it is above 0 ModifyMaster_Load fills the
' boxes from that code and cmdSave_Click writes back to it. The Paste and Duplicate paths load a
' record and then put the code back to 0, so the next save creates a new group. Keyboard shortcuts
' in the KeyDown handler and clicks on the hint labels of KpBackScreen1 lead to the same actions.
' The user's rights in NewGlobalConstant.ConfUserControl decide which actions are offered.
Option Explicit On

Public Class FrmCostCenterGrp
    ''' <summary>
    ''' Must be set by the caller before the form is shown, because Load decides from it whether to
    ''' load a record and which rights to check; 0 means a new group.
    ''' </summary>
    Public ModMasterCode As Long = 0
    ''' <summary>
    ''' Set by the Duplicate option: after loading, the form treats the group as a new record, so a
    ''' save creates a copy.
    ''' </summary>
    Public Master_Duplicate As Boolean
    ''' <summary>
    ''' Set True by the form's KeyPress handler and never reset in this class, so once the user has
    ''' typed anything, Escape asks before closing.
    ''' </summary>
    Private FirstTime_Keypress As Boolean
    Private FirstTime_Active As Boolean
    ''' <summary>
    ''' The Escape, PageUp, PageDown, F11, F12 and Alt+V branches return at once while cmdQuit is
    ''' disabled, which cmdSave_Click does during a save.
    ''' </summary>
    Private Sub FrmCostCenterGrp_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' The lookup key joins the modifier Boolean and the key code as text, e.g. Alt+A gives
        ' "True65". A key found here is forwarded to KpBackScreen1 and never reaches the later
        ' branches, so a ShortcutUniverse entry overrides this form's own handling of that key.
        If GlobalConstant.ShortcutUniverse(e.Alt & CInt(e.KeyCode)) Or GlobalConstant.ShortcutUniverse(e.Control & CInt(e.KeyCode)) = True Then
            If cmdQuit.Enabled = False Then Exit Sub
            KpBackScreen1.ShortcutUniverse.Text = "True" & CInt(e.KeyCode)
        ElseIf e.KeyCode = Windows.Forms.Keys.V And e.Alt = True Then
            If cmdQuit.Enabled = False Then Exit Sub
            ' CopiedMaster is 0 until the Copy or Duplicate hint stores a code in it.
            If GlobalConstant.CopiedMaster = 0 Then
                frmMsgOk.MsgImg.Image = My.Resources.Resources.cry
                frmMsgOk.lblTitle.Text = "No Master Available !"
                frmMsgOk.lblMsg.Text = "No Master is available in Clip Board for copying."
                frmMsgOk.ShowDialog(Me)
                frmMsgOk.Dispose()
            ElseIf GlobalConstant.CopiedMaster > 0 Then
                ' YesNoClick is cleared before the dialog, so closing it without an answer counts
                ' as No; any result other than 0 or 27 goes on to paste.
                CompInfo.YesNoClick = 0
                frmMsgYesNo.MsgImg.Image = My.Resources.Resources.Question
                frmMsgYesNo.lblTitle.Text = "Paste Master ?"
                frmMsgYesNo.lblMsg.Text = GlobalConstant.C_MS.MasterCode2Name(GlobalConstant.CopiedMaster)
                frmMsgYesNo.ShowDialog(Me)
                frmMsgYesNo.Dispose()
                If CompInfo.YesNoClick = 0 Or CompInfo.YesNoClick = 27 Then Exit Sub
                ' The copied group is loaded under its own code and the code is then reset to 0,
                ' so the boxes show the copied values while a save sends MasterCode 0, as for a
                ' new group.
                ModMasterCode = GlobalConstant.CopiedMaster
                ModifyMaster_Load()
                ModMasterCode = 0
            End If
        ElseIf e.KeyCode = Windows.Forms.Keys.Escape And FirstTime_Keypress = False Then
            'Exit on Escape
            If cmdQuit.Enabled = False Then Exit Sub
            GlobalConstant.Master_F3 = ""
            GlobalConstant.Master_AltM = ""
            ' Quitting checks no name: Mono validates the boxes on Close, and an Enter pressed
            ' before would report a blank name.
            CompInfo.refreshTest = False
            Me.Close()
        ElseIf e.KeyCode = Windows.Forms.Keys.Escape And FirstTime_Keypress = True Then
            If cmdQuit.Enabled = False Then Exit Sub
            GlobalConstant.Master_F3 = ""
            GlobalConstant.Master_AltM = ""
            CompInfo.YesNoClick = 0
            frmMsgYesNo.MsgImg.Image = My.Resources.Resources.AutoNo
            frmMsgYesNo.lblTitle.Text = "Quit"
            frmMsgYesNo.lblMsg.Text = "Do you want to quit ?"
            frmMsgYesNo.ShowDialog(Me)
            frmMsgYesNo.Dispose()
            If CompInfo.YesNoClick = 1 Then
                CompInfo.refreshTest = False
                Me.Close()
            End If
            Exit Sub
        ElseIf (e.KeyCode = Windows.Forms.Keys.S And e.Control = True) Or (e.KeyCode = Windows.Forms.Keys.S And e.Alt = True) Or e.KeyCode = Windows.Forms.Keys.F2 Then
            If cmdSave.Enabled = False Then Exit Sub
            cmdSave_Click(sender, e)
        ElseIf e.KeyCode = Windows.Forms.Keys.PageDown Then
            If cmdQuit.Enabled = False Then Exit Sub
            PageDown_MasterNext()
        ElseIf e.KeyCode = Windows.Forms.Keys.PageUp Then
            If cmdQuit.Enabled = False Then Exit Sub
            PageUp_MasterPrv()
        ElseIf e.KeyCode = Windows.Forms.Keys.F11 And e.Alt = False Then
            If cmdQuit.Enabled = False Then Exit Sub
            ' Without the List right F11 does nothing, matching the hidden hint label set in Load.
            If NewGlobalConstant.ConfUserControl.MasterDetails.CostCenterGroup_List = False Then Exit Sub
            frmListFilter.NewMasterType1 = 3
            frmListFilter.ShowDialog(Me)
            frmListFilter.Dispose()
        ElseIf e.KeyCode = Windows.Forms.Keys.F1 And e.Alt = True Then
            frmMsgOk.MsgImg.Image = My.Resources.Resources.Question
            frmMsgOk.lblTitle.Text = "Alert !"
            frmMsgOk.lblMsg.Text = "Help file Coming Soon."
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
        ElseIf e.KeyCode = Windows.Forms.Keys.F12 And e.Alt = False Then
            If cmdQuit.Enabled = False Then Exit Sub
            ' F12 opens a second copy of this form on the same code with Master_Duplicate set,
            ' without the Copy/Duplicate prompt and without touching CopiedMaster. On a new group
            ' the code passed is 0, so the copy opens blank.
            Dim tmpfrm As FrmCostCenterGrp = New FrmCostCenterGrp()
            tmpfrm.KpBackScreen1.lblTitle.Text = "Duplicate  Master"
            tmpfrm.ModMasterCode = ModMasterCode
            tmpfrm.Master_Duplicate = True
            tmpfrm.ShowDialog(Me)
            tmpfrm.Dispose()
        End If
    End Sub
    ''' <summary>
    ''' Steps from the name now in txtName, not from the stored code, so an edited but unsaved name
    ''' changes where the step starts. Does nothing on a new group, where ModMasterCode is 0.
    ''' </summary>
    Private Sub PageUp_MasterPrv()
        If ModMasterCode = 0 Then Exit Sub
        Dim oldcode As Long = ModMasterCode
        ' The name found is sent with single quotes doubled, so "Head's Office" goes as "Head''s
        ' Office". If the lookup gives 0, the current code is put back.
        ModMasterCode = GlobalConstant.C_MS.MasterName2Code(GlobalConstant.LoadPrvMasterCode(txtName.TextBox1.Text, "CostCenterGrp").Replace("'", "''"), 3, 0)
        If ModMasterCode = 0 Then
            ModMasterCode = oldcode
            frmMsgOk.MsgImg.Image = My.Resources.Resources.cry
            frmMsgOk.lblTitle.Text = "Previous Voucher "
            frmMsgOk.lblMsg.Text = "No More Records Found."
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
        Else
            If ModMasterCode = 0 Then ModMasterCode = GlobalConstant.C_MS.MasterName2Code(GlobalConstant.LoadPrvMasterCode(txtName.TextBox1.Text, "CostCenterGrp").Replace("'", "''"), 3, 0)
            ModifyMaster_Load()
        End If
    End Sub
    ''' <summary>
    ''' The end of the list is detected when the lookup returns the code already shown. Any other
    ''' code is loaded, and the name typed but not saved is replaced.
    ''' </summary>
    Private Sub PageDown_MasterNext()
        If ModMasterCode = 0 Then Exit Sub
        Dim oldcode As Long = ModMasterCode
        ModMasterCode = GlobalConstant.C_MS.MasterName2Code(GlobalConstant.LoadNextMasterCode(txtName.TextBox1.Text, "CostCenterGrp").Replace("'", "''"), 3, 0)
        If oldcode = ModMasterCode Then
            frmMsgOk.MsgImg.Image = My.Resources.Resources.cry
            frmMsgOk.lblTitle.Text = "Next Voucher "
            frmMsgOk.lblMsg.Text = "No More Records Found."
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
        Else
            ModifyMaster_Load()
        End If
    End Sub
    ''' <summary>
    ''' Runs after focus leaves the alias box. A match on the group's own code is allowed, so saving
    ''' a group under its current alias passes. cmdSave_Click does not repeat these alias checks,
    ''' and the alias is kept after the message.
    ''' </summary>
    Private Sub txtAlias_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtAlias.Validated
        Dim tmpmsg As String
        If txtAlias.TextBox1.Text <> "" And GlobalConstant.C_MS.MasterName2Code(txtAlias.TextBox1.Text.Replace("'", "''"), 3, 0) > 0 And ModMasterCode <> GlobalConstant.C_MS.MasterName2Code(txtAlias.TextBox1.Text.Replace("'", "''"), 3, 0) Then
            If GlobalConstant.C_MS.IsMasterDeactivate(GlobalConstant.C_MS.MasterName2Code(txtAlias.TextBox1.Text.Replace("'", "''"), 3, 0)) = True Then
                tmpmsg = "Master Alias Already Exists as Deactivated Master."
            Else
                tmpmsg = "Master Alias Already Exists."
            End If
            CompInfo.YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = tmpmsg
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            txtAlias.Focus()
        End If
        ' Checked even when the alias clash above has already been reported, so one exit can show
        ' two messages.
        If txtAlias.TextBox1.Text = txtName.TextBox1.Text And txtAlias.TextBox1.Text <> "" Then
            CompInfo.YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = "Name and Alias Can not be same."
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            txtAlias.Focus()
        End If
    End Sub
    ''' <summary>
    ''' CompInfo.bValidateTextBox switches the whole check off. The blank-name message also depends
    ''' on CompInfo.refreshTest, which the Escape and quit paths clear before closing.
    ''' </summary>
    Private Sub txtName_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtName.Validated
        If CompInfo.bValidateTextBox = False Then Exit Sub
        If Len(Trim(txtName.TextBox1.Text)) = 0 And CompInfo.refreshTest = True Then
            CompInfo.YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = "Master Name is Blank. "
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            txtName.Focus()
        End If
        ' The group's own code is excluded. Example: while editing code 15 named "Admin", the
        ' lookup returns 15, which equals ModMasterCode, so no message appears; on a new group
        ' (code 0) the same name gives 15 ≠ 0 and is reported.
        If GlobalConstant.C_MS.MasterName2Code(txtName.TextBox1.Text.Replace("'", "''"), 3, 0) > 0 And ModMasterCode <> GlobalConstant.C_MS.MasterName2Code(txtName.TextBox1.Text.Replace("'", "''"), 3, 0) Then
            Dim tmpmsg As String
            If GlobalConstant.C_MS.IsMasterDeactivate(GlobalConstant.C_MS.MasterName2Code(txtName.TextBox1.Text.Replace("'", "''"), 3, 0)) = True Then
                tmpmsg = "Master Name Already Exists as Deactivated Master."
            Else
                tmpmsg = "Master Name Already Exists."
            End If
            CompInfo.YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = tmpmsg
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            txtName.Focus()
        End If
        If txtAlias.TextBox1.Text = txtName.TextBox1.Text And Len(txtName.TextBox1.Text) > 0 Then
            CompInfo.YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = "Name and Alias Can not be same."
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            txtName.Focus()
        End If
    End Sub
    ''' <summary>
    ''' Dispatches on the clicked label's text, read late-bound from sender. Each string must match
    ''' the text assigned in Load exactly, or the click does nothing.
    ''' </summary>
    Private Sub KpBackScreen1_ShortCutId(ByVal sender As Object, ByVal e As System.EventArgs) Handles KpBackScreen1.ShortCutId
        If sender.text = "Alt F1 - Help" Then
            frmMsgOk.MsgImg.Image = My.Resources.Resources.Question
            frmMsgOk.lblTitle.Text = "Alert !"
            frmMsgOk.lblMsg.Text = "Help file Coming Soon."
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
        ElseIf sender.text = "Alt F - Configuration" Then
            frmShortCut.lblTitle.Text = "Configuration Type"
            frmShortCut.ShowDialog(Me)
            frmShortCut.Dispose()
        ElseIf sender.text = "Alt C - Copy" Then
        ElseIf sender.text = "Alt V - Paste" Then
            'Paste Copied Master
            If GlobalConstant.CopiedMaster = 0 Then
                frmMsgOk.MsgImg.Image = My.Resources.Resources.cry
                frmMsgOk.lblTitle.Text = "No Master Available !"
                frmMsgOk.lblMsg.Text = "No Master is available in Clip Board for copying."
                frmMsgOk.ShowDialog(Me)
                frmMsgOk.Dispose()
            ElseIf GlobalConstant.CopiedMaster > 0 Then
                CompInfo.YesNoClick = 0
                frmMsgYesNo.MsgImg.Image = My.Resources.Resources.Question
                frmMsgYesNo.lblTitle.Text = "Paste Master ?"
                frmMsgYesNo.lblMsg.Text = GlobalConstant.C_MS.MasterCode2Name(GlobalConstant.CopiedMaster)
                frmMsgYesNo.ShowDialog(Me)
                frmMsgYesNo.Dispose()
                If CompInfo.YesNoClick = 0 Or CompInfo.YesNoClick = 27 Then Exit Sub
                ModMasterCode = GlobalConstant.CopiedMaster
                ModifyMaster_Load()
                ModMasterCode = 0
            End If
        ElseIf sender.text = "F11 - Show List" Then
            frmListFilter.NewMasterType1 = 3
            frmListFilter.ShowDialog(Me)
            frmListFilter.Dispose()
        ElseIf sender.text = "Esc - Quit" Then
            ' Unlike the Escape key, this closes without asking and leaves CompInfo.refreshTest
            ' unchanged.
            If cmdQuit.Enabled = False Then Exit Sub
            GlobalConstant.Master_F3 = ""
            GlobalConstant.Master_AltM = ""
            Me.Close()
        ElseIf sender.text = "F2/Alt S - Save" Then
            If cmdSave.Enabled = False Then Exit Sub
            cmdSave_Click(sender, e)
        ElseIf sender.text = "F12- Copy/Duplicate" Then
            ' The result is preset to 1 and the dialog's buttons are relabelled. In the branches
            ' below, a result of 0 opens the duplicate form and a result of 1 copies. Copy needs a
            ' saved group (code above 0); on a new group neither branch runs.
            CompInfo.YesNoClick = 1
            frmMsgYesNo.tmpfocusNo = True
            frmMsgYesNo.MsgImg.Image = My.Resources.Resources.smile
            frmMsgYesNo.lblTitle.Text = "Alert"
            frmMsgYesNo.lblMsg.Text = "Select Option for Copy or Duplicate."
            frmMsgYesNo.cmdOk.Text = "Copy"
            frmMsgYesNo.cmdCancel.Text = "Duplicate"
            frmMsgYesNo.ShowDialog()
            frmMsgYesNo.Dispose()
            If CompInfo.YesNoClick = 0 Then
                Dim tmpfrm As FrmCostCenterGrp = New FrmCostCenterGrp()
                ' The Duplicate choice also stores the code for a later paste, which the F12 key
                ' path does not.
                GlobalConstant.CopiedMaster = ModMasterCode
                tmpfrm.KpBackScreen1.lblTitle.Text = "Duplicate  Master"
                tmpfrm.ModMasterCode = ModMasterCode
                tmpfrm.Master_Duplicate = True
                tmpfrm.ShowDialog(Me)
                tmpfrm.Dispose()
            ElseIf CompInfo.YesNoClick = 1 And ModMasterCode > 0 Then
                frmMsgOk.MsgImg.Image = My.Resources.Resources.smile
                frmMsgOk.lblTitle.Text = "Master Copied !"
                frmMsgOk.lblMsg.Text = "Master Copied to Clip Board."
                frmMsgOk.ShowDialog(Me)
                frmMsgOk.Dispose()
                GlobalConstant.CopiedMaster = ModMasterCode
                Exit Sub
            End If
        End If

    End Sub
    ''' <summary>
    ''' Fits the form to the screen, sets the hint labels and colours, applies the rights, and only
    ''' then loads the record, so the rights checks see the code the caller passed.
    ''' </summary>
    Private Sub FrmCostCenterGrp_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        KpBackScreen1.frm = Me
        Me.Height = CompInfo.ScreenHeight - 112
        Me.Width = CompInfo.ScreenWidth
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


        ' The Copy/Duplicate hint is only made visible when a saved group is being edited.
        If ModMasterCode > 0 Then
            KpBackScreen1.lbl_Short4.Visible = True
            KpBackScreen1.lbl_Short5.Visible = True
        End If

        ' Editing an existing group needs the Modify right; the Add right is checked only for a
        ' new or duplicated group.
        If NewGlobalConstant.ConfUserControl.MasterDetails.CostCenterGroup_Modify = False And ModMasterCode > 0 Then
            cmdSave.Enabled = False
            KpBackScreen1.lbl_Short3.Visible = False
        ElseIf NewGlobalConstant.ConfUserControl.MasterDetails.CostCenterGroup_Add = False And (ModMasterCode = 0 Or Master_Duplicate = True) Then
            cmdSave.Enabled = False
            KpBackScreen1.lbl_Short3.Visible = False
        End If
        ' Overrides the earlier settings: the Delete hint shows only with both Delete and Modify
        ' rights on a saved group.
        KpBackScreen1.lbl_Short4.Visible = False
        If NewGlobalConstant.ConfUserControl.MasterDetails.CostCenterGroup_Delete = True And NewGlobalConstant.ConfUserControl.MasterDetails.CostCenterGroup_Modify = True And ModMasterCode > 0 Then
            KpBackScreen1.lbl_Short4.Visible = True
        End If
        ' Without the List right, the Show List shortcut hint is hidden.
        If NewGlobalConstant.ConfUserControl.MasterDetails.CostCenterGroup_List = False Then
            KpBackScreen1.lbl_Short7.Visible = False
        End If

        ' The same Primary rule is applied here, in ModifyMaster_Load and on each text change.
        ' Here it uses whatever text the Primary box starts with, before any record is loaded.
        If txtPrimary.TextBox1.Text = "N" Then
            txtUnderGrp.Visible = True
            lblUdrGrp.Enabled = True
            txtUnderGrp.Enabled = True
        Else
            txtUnderGrp.Visible = False
            lblUdrGrp.Enabled = False
            txtUnderGrp.Enabled = False
        End If

        ' For a duplicate the values stay in the boxes but the code goes back to 0, so the save
        ' creates a new group.
        If ModMasterCode > 0 Then
            ModifyMaster_Load()
            If Master_Duplicate Then ModMasterCode = 0
        End If
    End Sub
    ''' <summary>
    ''' Reads the group for the current ModMasterCode and fills the boxes. The Primary flag is
    ''' turned into Y/N text and the parent code into its name, and cmdSave_Click turns both back.
    ''' Callers set ModMasterCode first; Load, Paste and both navigation methods use it.
    ''' </summary>
    Private Sub ModifyMaster_Load()
        Dim udt As GALRAZO.MasterConfig.udtMasterCostCenterGrp
        udt = GlobalConstant.C_MConfig.LoadCostCenterGrpMaster(ModMasterCode)
        txtName.TextBox1.Text = udt.Name
        txtAlias.TextBox1.Text = udt.AliasName
        txtPrimary.TextBox1.Text = GlobalConstant.MasterTrueFalse2YesNo(udt.PrimaryGrp)
        txtUnderGrp.TextBox1.Text = GlobalConstant.C_MS.MasterCode2Name(udt.UnderGrp)

        If txtPrimary.TextBox1.Text = "N" Then
            txtUnderGrp.Visible = True
            lblUdrGrp.Enabled = True
            txtUnderGrp.Enabled = True
        Else
            txtUnderGrp.Visible = False
            lblUdrGrp.Enabled = False
            txtUnderGrp.Enabled = False
        End If

        ' The locks are reapplied on every load, so moving from code 2 to another group unlocks
        ' both boxes again.
        If ModMasterCode = 2 Then
            txtPrimary.TextLocked = TextLocked.LockTrue
            txtUnderGrp.TextListLocked = TextListLocked.LockTrue
        Else
            txtPrimary.TextLocked = TextLocked.LockFalse
            txtUnderGrp.TextListLocked = TextListLocked.LockFalse
        End If

        ' Builds an audit line of the form "(Added By - user date ; Modify By - user date)" from
        ' the checklist table, with only the latest modification included.
        If GlobalConstant.ConfGeneralVij.EnableUserDetailVchMaster = True And GlobalConstant.ConfGeneralVij.EnableDataCheckList = True Then
            LblCheckListDetail.Visible = True
            LblCheckListDetail.Text = "("
            Dim RsTemp As ADODB.Recordset
            RsTemp = New ADODB.Recordset
            RsTemp.CursorLocation = ADODB.CursorLocationEnum.adUseClient
            RsTemp = GlobalConstant.C_EQ.RunSqlQueryReturn("select username,entrydate from checklist where type=1 and method=1 and vchcode=" & ModMasterCode & "", 1)
            If RsTemp.RecordCount > 0 Then
                LblCheckListDetail.Text = LblCheckListDetail.Text & "Added By - " & RsTemp.Fields("username").Value & "  " & RsTemp.Fields("entrydate").Value & ""
            End If
            ' The text is just "(" unless an add entry was appended, and "Added By - " alone is
            ' longer than 5 characters, so the separator appears only after an add entry. With
            ' neither entry the label reads "()".
            If Len(Trim(LblCheckListDetail.Text)) > 5 Then LblCheckListDetail.Text = LblCheckListDetail.Text & "  ;  "
            RsTemp.Close()
            RsTemp = GlobalConstant.C_EQ.RunSqlQueryReturn("select top 1 username,entrydate from checklist where type=1 and method=2 and vchcode=" & ModMasterCode & " order by entrydate1 desc", 1)
            If RsTemp.RecordCount > 0 Then
                LblCheckListDetail.Text = LblCheckListDetail.Text & " Modify By - " & RsTemp.Fields("username").Value & "  " & RsTemp.Fields("entrydate").Value & ""
            End If
            RsTemp.Close()
            LblCheckListDetail.Text = LblCheckListDetail.Text & ")"
        Else
            LblCheckListDetail.Visible = False
        End If

        ' Focus ends on the name box, so navigation and paste leave the user ready to edit the
        ' name.
        txtName.Focus()
    End Sub
    Private Sub frmAccount_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        FirstTime_Keypress = True
    End Sub
    ''' <summary>
    ''' Repeats the Modify right check because a hint-label click can reach this method. The name
    ''' checks come next, and then the write.
    ''' </summary>
    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        If NewGlobalConstant.ConfUserControl.MasterDetails.CostCenterGroup_Modify = False And ModMasterCode > 0 Then
            CompInfo.YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.Resources.cry
            frmMsgOk.lblTitle.Text = "Warning"
            frmMsgOk.lblMsg.Text = "You are not authorized to Modify this master."
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            Exit Sub
        End If

        Dim udt As GALRAZO.MasterConfig.udtMasterCostCenterGrp
        If Len(Trim(txtName.TextBox1.Text)) = 0 Then
            CompInfo.YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = "Master Name is Blank. "
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            txtName.Focus()
            cmdSave.Enabled = True
            Exit Sub
        End If
        ' Uses the same own-code exclusion as txtName_Validated but does not tell deactivated
        ' masters apart.
        If GlobalConstant.C_MS.MasterName2Code(txtName.TextBox1.Text.Replace("'", "''"), 3, 0) > 0 And ModMasterCode <> GlobalConstant.C_MS.MasterName2Code(txtName.TextBox1.Text.Replace("'", "''"), 3, 0) Then
            CompInfo.YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = "Master Name Already Exists."
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            cmdSave.Enabled = True
            txtName.Focus()
            Exit Sub
        Else
            ' Disabling Quit as well makes the keyboard and hint shortcuts ignore input during the
            ' write. If SetCostCenterGrpMaster raises an error, the lines that re-enable both
            ' buttons are not reached.
            cmdSave.Enabled = False
            cmdQuit.Enabled = False
        End If
        udt.MasterCode = ModMasterCode
        udt.AliasName = txtAlias.TextBox1.Text
        udt.Name = txtName.TextBox1.Text
        udt.PrimaryGrp = GlobalConstant.MasterYesNo2TrueFalse(txtPrimary.TextBox1.Text)
        ' The parent group is saved only while its box is enabled, that is when Primary is "N";
        ' otherwise 0 is sent.
        If txtUnderGrp.Enabled = True Then
            udt.UnderGrp = GlobalConstant.C_MS.MasterName2Code(txtUnderGrp.TextBox1.Text.Replace("'", "''"), 3, 0)
        Else
            udt.UnderGrp = 0
        End If
        GlobalConstant.C_MConfig.SetCostCenterGrpMaster(udt, CompInfo.CurrentUser)

        cmdSave.Enabled = True
        cmdQuit.Enabled = True
        ' Only the name and alias are cleared for the next entry; Primary and Under Group keep
        ' their values.
        txtAlias.TextBox1.Text = ""
        txtName.TextBox1.Text = ""
        txtName.Focus()
    End Sub
    Private Sub cmdQuit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdQuit.Click
        GlobalConstant.Master_F3 = ""
        GlobalConstant.Master_AltM = ""
        Me.Close()
    End Sub
    Private Sub txtAlias_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtAlias.Load

    End Sub
    Private Sub txtPrimary_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPrimary.Load
    End Sub
    ''' <summary>
    ''' Keeps the Under Group box in step while Primary is edited. Any text other than "N",
    ''' including empty, hides it, and a save then sends parent 0.
    ''' </summary>
    Private Sub txtPrimary_Text_Change(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtPrimary.Text_Change
        If txtPrimary.TextBox1.Text = "N" Then
            txtUnderGrp.Visible = True
            lblUdrGrp.Enabled = True
            txtUnderGrp.Enabled = True
        Else
            txtUnderGrp.Visible = False
            lblUdrGrp.Enabled = False
            txtUnderGrp.Enabled = False
        End If
    End Sub
    ''' <summary>
    ''' Opens the history report filtered by the current code, which is 0 on a new, pasted or
    ''' duplicated group.
    ''' </summary>
    Private Sub LblCheckListDetail_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LblCheckListDetail.Click
        Dim frmrls As New frmReportLst
        frmrls.NewMasterType = "Mastercodehistory"
        frmrls.ReportFilters.Add(ModMasterCode)
        frmrls.ShowDialog(Me)
        frmrls.Dispose()
    End Sub
    ''' <summary>
    ''' F7 on an empty name copies in the name of the cost center group with the highest code. That
    ''' name already exists, so unless it belongs to the group being edited, the name checks reject
    ''' it until it is changed. Text already typed is never overwritten.
    ''' </summary>
    Private Sub txtName_Text_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtName.Text_KeyDown
        If e.KeyCode = Windows.Forms.Keys.F7 And Len(Trim(txtName.TextBox1.Text)) = 0 Then
            Dim RsTemp As ADODB.Recordset
            RsTemp = New ADODB.Recordset
            RsTemp.CursorLocation = ADODB.CursorLocationEnum.adUseClient
            RsTemp = GlobalConstant.C_EQ.RunSqlQueryReturn("SELECT top 1 Name FROM Master1  where mastertype =" & ConstMasters.CostCenterGroup & " order by code desc ", 1)
            If RsTemp.RecordCount > 0 Then txtName.TextBox1.Text = RsTemp.Fields("Name").Value
        End If
    End Sub

    Private Sub FrmCostCenterGrp_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Leave

    End Sub
End Class
