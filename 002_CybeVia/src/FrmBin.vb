' Edits one bin master record, which the lookups here identify by type 130, with a parent MC
' looked up by type 11. The caller sets ModMasterCode, Master_Duplicate and Master_F3New before
' ShowDialog, so the form opens empty for a new bin, filled for editing, or filled and then
' detached as a duplicate. Keyboard shortcuts and clicks on KpBackScreen1's shortcut labels lead
' to the same save, delete, copy/duplicate, list, navigate and quit actions. Results reach callers
' through shared globals: Master_AltM, Master_F3 and CopiedMaster, with YesNoClick read back from
' the shared yes/no dialog. While cmdSave.Enabled is False, as it is during a save, most handlers
' do nothing.
Imports System.IO
Imports System.String
Imports GALRAZO
Public Class FrmBin
    ''' <summary>
    ''' When the caller sets this, a successful save of a new bin puts its name in Master_F3 and
    ''' closes the form instead of clearing it for another entry.
    ''' </summary>
    Public Master_F3New As Boolean
    ''' <summary>
    ''' Zero (Nothing for an Integer) means a new bin. A positive value is the code of the bin being
    ''' edited, and FrmBin_Load resets it to zero again for a duplicate.
    ''' </summary>
    Public ModMasterCode As Integer = Nothing
    Private DefaultGrpName As String
    ''' <summary>
    ''' Set by the opener of a duplicate form; it makes cmdSave_Click write MasterCode 0, so
    ''' SetBinMaster receives the loaded values as a new record.
    ''' </summary>
    Public Master_Duplicate As Boolean

    ''' <summary>
    ''' Runs when a shortcut label is clicked; the late-bound sender.text is matched against the
    ''' exact captions assigned in FrmBin_Load, so both sides must change together.
    ''' </summary>
    Private Sub KpBackScreen1_ShortCutId(ByVal sender As Object, ByVal e As EventArgs) Handles KpBackScreen1.ShortCutId
        If sender.text = "Alt F1 - Help" Then
            frmMsgOk.MsgImg.Image = My.Resources.Question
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
        ElseIf sender.text = "F11 - Show List" Then
            frmMasterList.NewMasterType = 130
            frmMasterList.ShowDialog(Me)
            frmMasterList.Dispose()
        ElseIf sender.text = "Esc - Quit" Then
            Me.Close()
        ElseIf sender.text = "F2/Alt S - Save" Then
            If cmdSave.Enabled = False Then Exit Sub
            cmdSave_Click(sender, e)
        ElseIf sender.text = "F12- Copy/Duplicate" Then
            ' YesNoClick is preset to 1 so the dialog's return can be told apart. Afterwards, 0
            ' means the button captioned "Duplicate" was chosen, and 1 means "Copy".
            YesNoClick = 1
            frmMsgYesNo.tmpfocusNo = True
            frmMsgYesNo.MsgImg.Image = My.Resources.smile
            frmMsgYesNo.lblTitle.Text = "Alert"
            frmMsgYesNo.lblMsg.Text = "Select Option for Copy or Duplicate."
            frmMsgYesNo.cmdOk.Text = "Copy"
            frmMsgYesNo.cmdCancel.Text = "Duplicate"
            frmMsgYesNo.ShowDialog()
            frmMsgYesNo.Dispose()
            If YesNoClick = 0 Then 'Duplicate
                ' The duplicate opens as a second FrmBin that receives the source code and loads
                ' its values. Unlike Copy, this branch does not require ModMasterCode > 0.
                Dim frmM As New FrmBin
                CopiedMaster = ModMasterCode
                frmM.KpBackScreen1.lblTitle.Text = "Duplicate  Master"
                frmM.ModMasterCode = ModMasterCode
                frmM.Master_Duplicate = True
                frmM.ShowDialog(Me)
                frmM.Dispose()
            ElseIf YesNoClick = 1 And ModMasterCode > 0 Then 'Copy
                frmMsgOk.MsgImg.Image = My.Resources.smile
                frmMsgOk.lblTitle.Text = "Master Copied !"
                frmMsgOk.lblMsg.Text = "Master Copied to Clip Board."
                frmMsgOk.ShowDialog(Me)
                frmMsgOk.Dispose()
                ' Only the code is stored in the shared CopiedMaster for a later paste; the record
                ' itself is not read here.
                CopiedMaster = ModMasterCode
                Exit Sub
            End If
        ElseIf sender.text = "F8/Alt D - Delete" And ModMasterCode > 0 And NewGlobalConstant.ConfUserControl.MasterDetails.Bin_Delete = True And NewGlobalConstant.ConfUserControl.MasterDetails.Bin_Modify = True Then
            ' The visible default-bin label marks a predefined bin, and that bin is never deleted.
            If lblDefaultBin.Visible = True Then
                YesNoClick = 0
                frmMsgOk.MsgImg.Image = My.Resources.delete
                frmMsgOk.lblTitle.Text = "Delete Master ?"
                frmMsgOk.lblMsg.Text = "Can't Delete. It is predefined master."
                frmMsgOk.ShowDialog(Me)
                frmMsgOk.Dispose()
                Exit Sub
            End If
            ' Any non-blank text from GetMasterExistInMaster blocks the delete, and that same text
            ' is shown to the user as the reason.
            If Len(Strings.Trim(GetMasterExistInMaster(ModMasterCode))) > 0 Then
                frmMsgOk.MsgImg.Image = My.Resources.delete
                frmMsgOk.lblTitle.Text = "Delete Master ?"
                frmMsgOk.lblMsg.Text = GetMasterExistInMaster(ModMasterCode)
                frmMsgOk.ShowDialog(Me)
                frmMsgOk.Dispose()
                Exit Sub
            End If
            YesNoClick = 0
            frmMsgYesNo.MsgImg.Image = My.Resources.delete
            frmMsgYesNo.lblTitle.Text = "Delete Master ?"
            frmMsgYesNo.lblMsg.Text = "Do you want to delete this Master ?"
            frmMsgYesNo.ShowDialog(Me)
            frmMsgYesNo.Dispose()
            ' Both 0 and 27 from the yes/no dialog abort; only another value goes on to delete.
            If YesNoClick = 0 Or YesNoClick = 27 Then
                Exit Sub
            End If
            DeleteMaster(ModMasterCode, 0)
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' Checks run in order: modify permission, blank name, duplicate name, then whether the parent
    ''' MC allows bins. Each failure re-enables Save and returns focus to the field at fault.
    ''' </summary>
    Private Sub cmdSave_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdSave.Click
        If NewGlobalConstant.ConfUserControl.MasterDetails.Bin_Modify = False And ModMasterCode > 0 Then
            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.cry
            frmMsgOk.lblTitle.Text = "Warning"
            frmMsgOk.lblMsg.Text = "You are not authorized to Modify this master."
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            Exit Sub
        End If
        Dim udtMasterBin As MasterConfig.udtMasterBin
        Dim udtmcCnfg As udtMasterMC
        If Len(Strings.Trim(txtName.TextBox1.Text)) = 0 Then
            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = "Master Name is Blank. "
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            txtName.Focus()
            cmdSave.Enabled = True
            Exit Sub
        ElseIf C_MS.MasterName2Code(Me.txtName.TextBox1.Text, 130) > 0 And ModMasterCode <> C_MS.MasterName2Code(Me.txtName.TextBox1.Text, 130) Then
            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = "Master Name Already Exists."
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            cmdSave.Enabled = True
            txtName.Focus()
            Exit Sub
        End If
        ' The parent MC must have EnableBin set in its own master. Otherwise the save stops and
        ' the message names that MC.
        udtmcCnfg = LoadMCMaster(C_MS.MasterName2Code(Me.txtUnderMC.TextBox1.Text, 11))
        If udtmcCnfg.EnableBin = False Then
            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Warning !"
            frmMsgOk.lblMsg.Text = "This MC is Not Configured to Create Multiple Bins. First Allow this Option in " & txtUnderMC.TextBox1.Text & " MC Master."
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            txtUnderMC.Focus()
            cmdSave.Enabled = True
            Exit Sub
        End If
        YesNoClick = 0
        frmMsgYesNo.MsgImg.Image = My.Resources.save
        frmMsgYesNo.lblTitle.Text = "Save ?"
        frmMsgYesNo.lblMsg.Text = "Save this Master ?"
        frmMsgYesNo.ShowDialog(Me)
        frmMsgYesNo.Dispose()
        If YesNoClick = 0 Or YesNoClick = 27 Then
            cmdSave.Enabled = True
            Exit Sub
        End If
        ' Disabling both buttons makes the keyboard, quit and shortcut handlers ignore input until
        ' the save finishes. Only the stay-open branch below enables them again.
        cmdSave.Enabled = False
        cmdQuit.Enabled = False
        udtMasterBin.MasterCode = If(Master_Duplicate, 0, ModMasterCode)
        udtMasterBin.AliasName = Me.txtAlias.TextBox1.Text
        udtMasterBin.Name = Me.txtName.TextBox1.Text
        udtMasterBin.UnderMC = C_MS.MasterName2Code(Me.txtUnderMC.TextBox1.Text, 11)
        udtMasterBin.MaintainMaxQty = MasterYesNo2TrueFalse(Me.txtEnableMaxQty.TextBox1.Text)
        ' MaxQty is assigned straight from the text box, relying on VB's implicit conversion of
        ' the text.
        udtMasterBin.MaxQty = Me.txtMaxQty.TextBox1.Text
        If lblDefaultBin.Visible = True Then
            udtMasterBin.DefaultBin = True
        Else
            udtMasterBin.DefaultBin = False
        End If
        C_MConfig.SetBinMaster(udtMasterBin, CurrentUser)
        ' An edit reports the saved name in Master_AltM, and an add started by F3 reports it in
        ' Master_F3. Callers read these after ShowDialog returns, as txtUnderMC_Text_KeyDown1 does
        ' for frmMC.
        If ModMasterCode > 0 Then
            Master_AltM = udtMasterBin.Name
            Me.Close()
        Else
            If Master_F3New = True Then
                Master_F3 = udtMasterBin.Name
                Master_F3New = False
                Me.Close()
            Else
                ' For repeated entry the name, alias and quantity are cleared, but the parent MC
                ' and the max-qty flag stay for the next bin.
                Me.txtAlias.TextBox1.Text = ""
                Me.txtName.TextBox1.Text = ""
                Me.txtMaxQty.TextBox1.Text = 0.0
                If Me.txtEnableMaxQty.TextBox1.Text = "N" Then
                    Me.txtMaxQty.Visible = False
                End If
                If Me.txtEnableMaxQty.TextBox1.Text = "Y" Then
                    Me.txtMaxQty.Visible = True
                End If
                cmdSave.Enabled = True
                cmdQuit.Enabled = True
                txtName.Focus()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Fills every field from the record at ModMasterCode. FrmBin_Load and the PageUp/PageDown
    ''' navigation both call it after changing ModMasterCode.
    ''' </summary>
    Private Sub ModifyMaster_Load()
        Dim udtMst As MasterConfig.udtMasterBin
        DefaultGrpName = ""
        udtMst = C_MConfig.LoadBinMaster(ModMasterCode)
        Me.txtName.TextBox1.Text = udtMst.Name
        Me.txtAlias.TextBox1.Text = udtMst.AliasName
        Me.txtUnderMC.TextBox1.Text = C_MS.MasterCode2Name(udtMst.UnderMC)
        Me.txtEnableMaxQty.TextBox1.Text = MasterTrueFalse2YesNo(udtMst.MaintainMaxQty)
        If udtMst.DefaultBin = True Then
            lblDefaultBin.Visible = True
        Else
            lblDefaultBin.Visible = False
        End If
        Me.txtMaxQty.TextBox1.Text = udtMst.MaxQty
        ' The audit label is built only when both global flags are on. It is made from "(", the
        ' adding user and date (method=1), a separator, the newest modifier (method=2, newest
        ' entrydate1 first) and ")". With no rows the label reads "()".
        If GlobalConstant.ConfGeneralVij.EnableUserDetailVchMaster = True And GlobalConstant.ConfGeneralVij.EnableDataCheckList = True Then
            LblCheckListDetail.Visible = True
            LblCheckListDetail.Text = "("
            Dim recDT As New ADODB.Recordset
            recDT.CursorLocation = ADODB.CursorLocationEnum.adUseClient
            recDT = C_EQ.RunSqlQueryReturn("select username,entrydate from checklist where type=1 and method=1 and vchcode=" & ModMasterCode & "", 1)
            If recDT.RecordCount > 0 Then
                LblCheckListDetail.Text = LblCheckListDetail.Text & "Added By - " & recDT.Fields.Item("username").Value & "  " & recDT.Fields.Item("entrydate").Value
            End If
            recDT.Close()
            ' The separator is added only when an "Added By" part follows the opening "(", because
            ' the trimmed text is then longer than 5 characters.
            If Len(Strings.Trim(LblCheckListDetail.Text)) > 5 Then
                LblCheckListDetail.Text = LblCheckListDetail.Text & "  ;  "
            End If
            recDT = C_EQ.RunSqlQueryReturn("select top 1 username,entrydate from checklist where type=1 and method=2 and vchcode=" & ModMasterCode & " order by entrydate1 desc", 1)
            If recDT.RecordCount > 0 Then
                LblCheckListDetail.Text = LblCheckListDetail.Text & " Modify By - " & recDT.Fields.Item("username").Value & "  " & recDT.Fields.Item("entrydate").Value
            End If
            recDT.Close()
            LblCheckListDetail.Text = LblCheckListDetail.Text & ")"
        Else
            LblCheckListDetail.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' The button is ignored while a save is running. The globals are cleared first, so a caller
    ''' reading them after a quit sees no new or edited name.
    ''' </summary>
    Private Sub cmdQuit_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdQuit.Click
        If cmdSave.Enabled = False Then
            Exit Sub
        End If
        Master_F3 = ""
        Master_AltM = ""
        YesNoClick = 0
        frmMsgYesNo.MsgImg.Image = My.Resources.AutoNo
        frmMsgYesNo.lblTitle.Text = "Quit"
        frmMsgYesNo.lblMsg.Text = "Do you want to quit ?"
        frmMsgYesNo.ShowDialog(Me)
        frmMsgYesNo.Dispose()
        If YesNoClick = 1 Then
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' First gives KpBackScreen1.ShortcutUniverse.Text the key, prefixed with "True" when
    ''' ShortcutUniverse accepts the modifier-plus-key value. Plain keys are not passed while focus
    ''' is in a KPListBox or KPGridW, so those controls keep their own keys. The form's own key
    ''' actions run only in the Else branch.
    ''' </summary>
    Private Sub FrmBin_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles Me.KeyDown
        If ShortcutUniverse(e.Alt & e.KeyCode) Or ShortcutUniverse(e.Control & e.KeyCode) Then
            If cmdSave.Enabled = False Then
                Exit Sub
            End If
            KpBackScreen1.ShortcutUniverse.Text = "True" & e.KeyCode
        Else
            If Me.ActiveControl.GetType.Name <> "KPListBox" And Me.ActiveControl.GetType.Name <> "KPGridW" Then
                If cmdSave.Enabled = False Then
                    Exit Sub
                End If
                KpBackScreen1.ShortcutUniverse.Text = e.KeyCode
            End If
            If e.KeyCode = Windows.Forms.Keys.Escape Then
                If cmdQuit.Enabled = False Then Exit Sub
                Master_F3 = ""
                Master_AltM = ""
                YesNoClick = 0
                frmMsgYesNo.MsgImg.Image = My.Resources.AutoNo
                frmMsgYesNo.lblTitle.Text = "Quit"
                frmMsgYesNo.lblMsg.Text = "Do you want to quit ?"
                frmMsgYesNo.ShowDialog(Me)
                frmMsgYesNo.Dispose()
                If YesNoClick = 1 Then
                    Me.Close()
                End If
            ElseIf e.KeyCode = Keys.PageDown Then 'next key
                ' Navigation, list, copy and delete check cmdQuit.Enabled, which is False only
                ' while a save is running.
                If cmdQuit.Enabled = False Then Exit Sub
                PageDown_MasterNext()
            ElseIf e.KeyCode = Windows.Forms.Keys.F11 And e.Alt = False Then
                If cmdQuit.Enabled = False Then Exit Sub
                frmMasterList.NewMasterType = 130
                frmMasterList.ShowDialog(Me)
                frmMasterList.Dispose()
            ElseIf e.KeyCode = Windows.Forms.Keys.F1 And e.Alt = True Then
                frmMsgOk.MsgImg.Image = My.Resources.Question
                frmMsgOk.lblTitle.Text = "Alert !"
                frmMsgOk.lblMsg.Text = "Help file Coming Soon."
                frmMsgOk.ShowDialog(Me)
                frmMsgOk.Dispose()
            ElseIf e.KeyCode = Keys.F12 And e.Alt = False Then
                If cmdQuit.Enabled = False Then Exit Sub
                YesNoClick = 1
                frmMsgYesNo.tmpfocusNo = True
                frmMsgYesNo.MsgImg.Image = My.Resources.smile
                frmMsgYesNo.lblTitle.Text = "Alert"
                frmMsgYesNo.lblMsg.Text = "Select Option for Copy or Duplicate."
                frmMsgYesNo.cmdOk.Text = "Copy"
                frmMsgYesNo.cmdCancel.Text = "Duplicate"
                frmMsgYesNo.ShowDialog()
                frmMsgYesNo.Dispose()
                If YesNoClick = 0 Then 'Duplicate
                    Dim frmM As New FrmBin
                    CopiedMaster = ModMasterCode
                    frmM.KpBackScreen1.lblTitle.Text = "Duplicate  Master"
                    frmM.ModMasterCode = ModMasterCode
                    frmM.Master_Duplicate = True
                    frmM.ShowDialog(Me)
                    frmM.Dispose()
                ElseIf YesNoClick = 1 And ModMasterCode > 0 Then 'Copy
                    frmMsgOk.MsgImg.Image = My.Resources.smile
                    frmMsgOk.lblTitle.Text = "Master Copied !"
                    frmMsgOk.lblMsg.Text = "Master Copied to Clip Board."
                    frmMsgOk.ShowDialog(Me)
                    frmMsgOk.Dispose()
                    CopiedMaster = ModMasterCode
                    Exit Sub
                End If

            ElseIf e.KeyCode = Keys.PageUp Then 'perv
                If cmdQuit.Enabled = False Then Exit Sub
                PageUp_MasterPrv()
            End If

            ' From here on the key actions are save and delete, and neither runs during a save.
            If cmdSave.Enabled = False Then Exit Sub

            If (e.KeyCode = Windows.Forms.Keys.S And e.Alt = True) Or e.KeyCode = Windows.Forms.Keys.F2 Then
                If cmdSave.Enabled = False Then Exit Sub
                cmdSave_Click(sender, e)
            ElseIf ((e.KeyCode = Keys.D And e.Alt = True) Or e.KeyCode = Keys.F8) And ModMasterCode > 0 And NewGlobalConstant.ConfUserControl.MasterDetails.Bin_Delete = True And NewGlobalConstant.ConfUserControl.MasterDetails.Bin_Modify = True Then
                If cmdQuit.Enabled = False Then
                    Exit Sub
                End If
                If lblDefaultBin.Visible = True Then
                    YesNoClick = 0
                    frmMsgOk.MsgImg.Image = My.Resources.delete
                    frmMsgOk.lblTitle.Text = "Delete Master ?"
                    frmMsgOk.lblMsg.Text = "Can't Delete. It is predefined master."
                    frmMsgOk.ShowDialog(Me)
                    frmMsgOk.Dispose()
                    Exit Sub
                End If
                If Len(Strings.Trim(GetMasterExistInMaster(ModMasterCode))) > 0 Then
                    frmMsgOk.MsgImg.Image = My.Resources.delete
                    frmMsgOk.lblTitle.Text = "Delete Master ?"
                    frmMsgOk.lblMsg.Text = GetMasterExistInMaster(ModMasterCode)
                    frmMsgOk.ShowDialog(Me)
                    frmMsgOk.Dispose()
                    Exit Sub
                End If
                YesNoClick = 0
                frmMsgYesNo.MsgImg.Image = My.Resources.delete
                frmMsgYesNo.lblTitle.Text = "Delete Master ?"
                frmMsgYesNo.lblMsg.Text = "Do you want to delete this Master ?"
                frmMsgYesNo.ShowDialog(Me)
                frmMsgYesNo.Dispose()
                If YesNoClick = 0 Or YesNoClick = 27 Then
                    Exit Sub
                End If
                DeleteMaster(ModMasterCode, 0)
                Me.Close()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Several lbl_Short4 visibility assignments follow; the last one reached, inside the
    ''' ModMasterCode &gt; 0 block, is the one that takes effect.
    ''' </summary>
    Private Sub FrmBin_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load

        Me.KpBackScreen1.lbl_Short1.Text = "Alt F1 - Help"
        Me.KpBackScreen1.lbl_Short2.Text = "Esc - Quit"
        Me.KpBackScreen1.lbl_Short3.Text = "F2/Alt S - Save"
        Me.KpBackScreen1.lbl_Short4.Text = "F8/Alt D - Delete"
        Me.KpBackScreen1.lbl_Short5.Text = "F12- Copy/Duplicate"
        Me.KpBackScreen1.lbl_Short6.Text = "Alt V - Paste"
        Me.KpBackScreen1.lbl_Short7.Text = "F11 - Show List"
        Me.KpBackScreen1.lbl_Short8.Text = "Alt F - Configuration"

        Me.KpBackScreen1.lbl_Short8.Visible = True
        Me.KpBackScreen1.lbl_Short7.Visible = True
        Me.KpBackScreen1.lbl_Short1.Visible = True
        Me.KpBackScreen1.lbl_Short2.Visible = True
        Me.KpBackScreen1.lbl_Short3.Visible = True
        Me.KpBackScreen1.lbl_Short6.Visible = True
        Me.KpBackScreen1.lbl_Short4.Visible = False

        If ModMasterCode > 0 Then
            Me.KpBackScreen1.lbl_Short4.Visible = True
            Me.KpBackScreen1.lbl_Short5.Visible = True
        End If

        ' A missing Bin_Add disables saving only for a new record or a duplicate; an existing
        ' record depends on Bin_Modify.
        If NewGlobalConstant.ConfUserControl.MasterDetails.Bin_Modify = False And ModMasterCode > 0 Then
            Me.cmdSave.Enabled = False
            Me.KpBackScreen1.lbl_Short3.Visible = False
        ElseIf NewGlobalConstant.ConfUserControl.MasterDetails.Bin_Add = False And (ModMasterCode = 0 Or Master_Duplicate = True) Then
            Me.cmdSave.Enabled = False
            Me.KpBackScreen1.lbl_Short3.Visible = False
        End If

        Me.KpBackScreen1.lbl_Short4.Visible = False
        If NewGlobalConstant.ConfUserControl.MasterDetails.Bin_Delete = True And NewGlobalConstant.ConfUserControl.MasterDetails.Bin_Modify = True And ModMasterCode > 0 Then
            Me.KpBackScreen1.lbl_Short4.Visible = True
        End If

        If NewGlobalConstant.ConfUserControl.MasterDetails.Bin_List = False Then Me.KpBackScreen1.lbl_Short7.Visible = False

        Me.KpBackScreen1.frm = Me

        ' The form spans the full screen width at top 22, with height ScreenHeight minus 112.
        Me.Height = CInt(ScreenHeight - 112)
        Me.Width = CInt(ScreenWidth)
        Me.Left = 0
        Me.Top = 22


        Me.KpBackScreen1.Left = 0
        Me.KpBackScreen1.Top = 0
        Me.KpBackScreen1.TopGrpBox.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.KpBackScreen1.BottomGrp.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.KpBackScreen1.LeftGrpBox.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.KpBackScreen1.BackGroundScreen.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(250, Byte), Integer))

        If ModMasterCode > 0 Then
            KpBackScreen1.lbl_Short4.Visible = (NewGlobalConstant.ConfUserControl.MasterDetails.Bin_Delete = True And NewGlobalConstant.ConfUserControl.MasterDetails.Bin_Modify = True)
            ModifyMaster_Load()
            ' A duplicate saves as a new bin: its name must differ from the source's, and it is not the default bin.
            If Master_Duplicate Then ModMasterCode = 0 : lblDefaultBin.Visible = False
        End If
        ' Here the quantity field is hidden only for exactly "N", so blank text shows it.
        ' txtEnableMaxQty_Text_Change instead shows the field only for "Y".
        If Me.txtEnableMaxQty.TextBox1.Text = "N" Then
            Me.txtMaxQty.Visible = False
        Else
            Me.txtMaxQty.Visible = True
        End If
        ' A predefined bin's name and parent MC are locked. A duplicate has already had the label
        ' cleared above, so its copy stays editable.
        If lblDefaultBin.Visible = True Then
            Me.txtName.TextListLocked = TextListLocked.LockTrue
            Me.txtUnderMC.TextListLocked = TextListLocked.LockTrue
            Me.txtName.TextLocked = TextLocked.LockTrue
        End If
        Me.txtName.Focus()
    End Sub
    ''' <summary>
    ''' A new bin (code 0) has nothing to step from. The previous bin's name is found from the
    ''' current name, its quotes are doubled, and it is turned back into a code. A zero result
    ''' restores the old code and reports the start of the list.
    ''' </summary>
    Private Sub PageUp_MasterPrv()
        Dim tmpCode As Long
        If ModMasterCode = Nothing Then
            Exit Sub
        End If
        tmpCode = ModMasterCode
        ModMasterCode = C_MS.MasterName2Code(LoadPrvMasterCode(txtName.TextBox1.Text, "Bin").Replace("'", "''"), 130)
        If ModMasterCode = Nothing Then
            ModMasterCode = tmpCode
            frmMsgOk.MsgImg.Image = My.Resources.cry
            frmMsgOk.lblTitle.Text = "Previous Voucher "
            frmMsgOk.lblMsg.Text = "No More Records Found."
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
        Else
            If ModMasterCode = Nothing Then
                ModMasterCode = C_MS.MasterName2Code(LoadPrvMasterCode(txtName.TextBox1.Text, "Bin").Replace("'", "''"), 130)
            End If
            ModifyMaster_Load()
        End If
    End Sub
    ''' <summary>
    ''' The end of the list is detected when the lookup returns the same code as before. In that
    ''' case the fields are left unreloaded.
    ''' </summary>
    Private Sub PageDown_MasterNext()
        Dim tmpCodenext As Long
        If ModMasterCode = Nothing Then
            Exit Sub
        End If
        tmpCodenext = ModMasterCode
        ModMasterCode = C_MS.MasterName2Code(LoadNextMasterCode(txtName.TextBox1.Text, "Bin").Replace("'", "''"), 130)
        If tmpCodenext = ModMasterCode Then
            frmMsgOk.MsgImg.Image = My.Resources.cry
            frmMsgOk.lblTitle.Text = "Next Voucher "
            frmMsgOk.lblMsg.Text = "No More Records Found."
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
        Else
            ModifyMaster_Load()
        End If
    End Sub

    ''' <summary>
    ''' Returns at once unless the global bValidateTextBox is set. The blank check also needs
    ''' refreshTest. The three checks run independently, so one exit can show more than one message.
    ''' </summary>
    Private Sub txtName_Validated(ByVal sender As Object, ByVal e As EventArgs) Handles txtName.Validated
        Dim strMsg As String
        If bValidateTextBox = False Then Exit Sub
        If Len(Strings.Trim(txtName.TextBox1.Text)) = 0 And refreshTest = True Then
            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = "Master Name is Blank. "
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            txtName.Focus()
        End If
        ' Same exclusion of the bin's own code as in cmdSave_Click. The message also tells the
        ' user when the clashing master is deactivated.
        If C_MS.MasterName2Code(Me.txtName.TextBox1.Text, 130) > 0 And ModMasterCode <> C_MS.MasterName2Code(Me.txtName.TextBox1.Text, 130) Then
            If C_MS.IsMasterDeactivate(C_MS.MasterName2Code(Me.txtName.TextBox1.Text.Replace("'", "''"), 130)) = True Then
                strMsg = "Master Name Already Exists as Deactivated Master."
            Else
                strMsg = "Master Name Already Exists."
            End If
            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = strMsg
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            txtName.Focus()
        End If

        If txtAlias.TextBox1.Text = txtName.TextBox1.Text And Len(txtName.TextBox1.Text) > 0 Then
            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = "Name and Alias Can not be same."
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            txtName.Focus()
        End If
    End Sub


    Private Sub txtAlias_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtAlias.Load

    End Sub

    ''' <summary>
    ''' Aliases are checked against lookup type 120, not 130. An empty alias is allowed and skips
    ''' both checks.
    ''' </summary>
    Private Sub txtAlias_Validated(ByVal sender As Object, ByVal e As EventArgs) Handles txtAlias.Validated
        Dim strMsg As String
        If txtAlias.TextBox1.Text <> "" And C_MS.MasterName2Code(Me.txtAlias.TextBox1.Text, 120) > 0 And ModMasterCode <> C_MS.MasterName2Code(Me.txtAlias.TextBox1.Text, 120) Then
            If C_MS.IsMasterDeactivate(C_MS.MasterName2Code(Me.txtAlias.TextBox1.Text.Replace("'", "''"), 120)) = True Then
                strMsg = "Master Alias Already Exists as Deactivated Master."
            Else
                strMsg = "Master Alias Already Exists."
            End If
            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = strMsg
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            txtAlias.Focus()
        End If
        If txtAlias.TextBox1.Text = txtName.TextBox1.Text And txtAlias.TextBox1.Text <> "" Then
            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = "Name and Alias Can not be same."
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            txtAlias.Focus()
        End If

    End Sub

    Private Sub txtUnderGrp_Text_Change(ByVal sender As Object, ByVal e As EventArgs)

    End Sub

    Private Sub txtUnderGrp_Text_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs)

    End Sub

    ''' <summary>
    ''' Only the exact text "Y" shows the quantity field; any other value hides it.
    ''' </summary>
    Private Sub txtEnableMaxQty_Text_Change(ByVal sender As Object, ByVal e As EventArgs) Handles txtEnableMaxQty.Text_Change
        If Me.txtEnableMaxQty.TextBox1.Text = "Y" Then
            Me.txtMaxQty.Visible = True
        Else
            Me.txtMaxQty.Visible = False
        End If
    End Sub

    Private Sub txtUnderMC_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtUnderMC.Load

    End Sub

    Private Sub txtUnderMC2_Load(ByVal sender As System.Object, ByVal e As System.EventArgs)
    End Sub


    ''' <summary>
    ''' F3 or Alt+C opens frmMC to add an MC, and Alt/Ctrl+M opens it to modify the current one.
    ''' Each needs the matching MaterialCenter permission. The new or changed name comes back in
    ''' Master_F3 or Master_AltM and becomes the only list entry.
    ''' </summary>
    Private Sub txtUnderMC_Text_KeyDown1(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtUnderMC.Text_KeyDown
        If ((e.KeyCode = Windows.Forms.Keys.F3) Or (e.KeyCode = Windows.Forms.Keys.C And e.Alt = True)) Then
            If NewGlobalConstant.ConfUserControl.MasterDetails.MaterialCenter_Add = False Then Exit Sub
            frmMC.Master_F3New = True
            ' Clearing Master_F3 before the dialog means a name found afterwards can only have
            ' been set during this dialog.
            Master_F3 = ""
            frmMC.KpBackScreen1.lblTitle.Text = "MC Master - Add"
            frmMC.ShowDialog(Me)
            frmMC.Dispose()
            If Master_F3 = "" Then Exit Sub
            txtUnderMC.ListBox1.Items.Clear()
            txtUnderMC.ListBox1.Items.Add(Master_F3)
            txtUnderMC.ListBox1.SelectedIndex = 0
            txtUnderMC.TextBox1.Text = Master_F3
            Master_F3 = ""
            Master_AltM = ""
        ElseIf (e.Alt = True And e.KeyCode = Windows.Forms.Keys.M) Or (e.Control = True And e.KeyCode = Windows.Forms.Keys.M) Then 'Master Edit ALt+M
            If NewGlobalConstant.ConfUserControl.MasterDetails.MaterialCenter_Modify = False Then Exit Sub
            frmMC.KpBackScreen1.lblTitle.Text = "Modify MC Master"
            frmMC.ModMasterCode = C_MS.MasterName2Code(txtUnderMC.TextBox1.Text, 11)
            frmMC.ShowDialog(Me)
            frmMC.Dispose()
            If Master_AltM = "" Then Exit Sub
            txtUnderMC.ListBox1.Items.Clear()
            txtUnderMC.ListBox1.Items.Add(Master_AltM)
            txtUnderMC.ListBox1.SelectedIndex = 0
            txtUnderMC.TextBox1.Text = Master_AltM
            Master_AltM = ""
        End If
    End Sub

    ''' <summary>
    ''' Opens the "Mastercodehistory" report list, with this bin's code as its only filter.
    ''' </summary>
    Private Sub LblCheckListDetail_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LblCheckListDetail.Click
        Dim frmRepLst As New frmReportLst()
        frmRepLst.NewMasterType = "Mastercodehistory"
        frmRepLst.ReportFilters.Add(ModMasterCode)
        frmRepLst.ShowDialog(Me)
        frmRepLst.Dispose()
    End Sub

    Private Sub txtName_Text_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles txtName.Text_KeyDown
        ' F7 on an empty name fills in the name of the type-130 master with the highest code. The
        ' recordset is closed on both paths.
        If e.KeyCode = Windows.Forms.Keys.F7 And Len(Strings.Trim(txtName.TextBox1.Text)) = 0 Then
            Dim recDT As New ADODB.Recordset
            recDT.CursorLocation = ADODB.CursorLocationEnum.adUseClient
            recDT = C_EQ.RunSqlQueryReturn("SELECT top 1 Name FROM Master1  where mastertype =" & 130 & " order by code desc ", 1)
            If recDT.RecordCount > 0 Then
                txtName.TextBox1.Text = recDT.Fields.Item("Name").Value
                recDT.Close()
                Exit Sub
            End If
            recDT.Close()
        End If
    End Sub
End Class
