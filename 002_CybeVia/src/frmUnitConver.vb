''' <summary>
''' Drives a full-screen form for adding, editing, duplicating, pasting, browsing and deleting unit
''' conversion records, each built from a main unit, a sub unit and a conversion factor.
''' ModMasterCode is the state everything else shares: 0 means a new record, and a positive value is
''' the record that ModifyMaster_Load fills the text boxes from. It is also the code that
''' cmdSave_Click saves under and that Delete removes. Keyboard shortcuts in frmUnitConver_KeyDown
''' and clicks on the KpBackScreen1 shortcut labels lead to the same actions, and the ones that
''' change data are skipped while CmdSave is disabled. Copy and paste pass a code through the shared
''' CopiedMaster value, and every dialog reports its answer through the shared YesNoClick value.
''' </summary>
Public Class frmUnitConver
    ''' <summary>
    ''' Starts at 0, which makes the form a new-record entry. A positive value loads that record on
    ''' Load, and it can later be changed by paging, pasting or duplicating.
    ''' </summary>
    Public ModMasterCode As Long = 0
    ''' <summary>
    ''' Set by the caller before ShowDialog and read in frmUnit_Load. When True, the record is
    ''' loaded as a template and ModMasterCode is then reset to 0, so the save creates a new record.
    ''' </summary>
    Public Master_Duplicate As Boolean
    Private Sub PageUp_MasterPrv()
        Dim lCurrentVoucherNo As Long
        ' Paging needs a current record. The previous record is found from the main unit text, and
        ' that lookup's result is turned back into a code.
        If ModMasterCode = 0 Then Exit Sub
        lCurrentVoucherNo = ModMasterCode
        ' Apostrophes in the returned name are doubled before the lookup, which is the usual
        ' escaping for a quoted SQL string literal.
        ModMasterCode = C_MS.MasterName2Code(LoadPrvMasterCode(txtMainUnit.TextBox1.Text, "UnitCover").Replace("'", "''"), 16)
        ' A result of 0 means there is no earlier record. The old code is restored so the form
        ' keeps pointing at the record still on screen.
        If ModMasterCode = 0 Then
            ModMasterCode = lCurrentVoucherNo
            frmMsgOk.MsgImg.Image = My.Resources.cry
            frmMsgOk.lblTitle.Text = "Previous Voucher "
            frmMsgOk.lblMsg.Text = "No More Records Found."
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            Exit Sub
        End If
        If ModMasterCode = 0 Then ModMasterCode = C_MS.MasterName2Code(LoadPrvMasterCode(txtMainUnit.TextBox1.Text, "UnitCover").Replace("'", "''"), 16)
        ModMasterCode = C_MS.MasterName2Code(LoadPrvMasterCode(txtMainUnit.TextBox1.Text, "UnitCover").Replace("'", "''"), 16)
        ' If the lookup gives 0, the code is taken from the main unit text and nothing is
        ' reloaded. Otherwise the fields are refilled from the new code.
        If ModMasterCode = 0 Then
            ModMasterCode = C_MS.MasterName2Code(txtMainUnit.TextBox1.Text, 16)
        Else
            Call ModifyMaster_Load()
        End If
    End Sub
    ''' <summary>
    ''' Handles clicks on the KpBackScreen1 shortcut labels, matching on the label text, so the text
    ''' set in frmUnit_Load must stay identical to these strings. Each branch repeats the matching
    ''' key path in frmUnit_KeyDown.
    ''' </summary>
    Private Sub KpBackScreen1_ShortCutId(sender As Object, e As System.EventArgs) Handles KpBackScreen1.ShortCutId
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

            ' CopiedMaster holds a code that Copy or Duplicate placed there. A value of 0 means
            ' nothing has been copied.
            If CopiedMaster = 0 Then
                frmMsgOk.MsgImg.Image = My.Resources.cry
                frmMsgOk.lblTitle.Text = "No Master Available !"
                frmMsgOk.lblMsg.Text = "No Master is available in Clip Board for copying."
                frmMsgOk.ShowDialog(Me)
                frmMsgOk.Dispose()
            ElseIf CopiedMaster > 0 Then
                YesNoClick = 0
                frmMsgYesNo.MsgImg.Image = My.Resources.Question
                frmMsgYesNo.lblTitle.Text = "Paste Master ?"
                frmMsgYesNo.lblMsg.Text = C_MS.MasterCode2Name(CopiedMaster)
                frmMsgYesNo.ShowDialog(Me)
                frmMsgYesNo.Dispose()
                ' The dialog leaves its answer in YesNoClick, which is preset to 0. A result of 0
                ' or 27 is treated as a refusal.
                If YesNoClick = 0 Or YesNoClick = 27 Then
                    Exit Sub
                End If
                ' The copied record is loaded through ModMasterCode and then reset to 0. Without
                ' the reset, a save would overwrite the copied record instead of adding a new one,
                ' and the duplicate-name check would let the unchanged name through.
                ModMasterCode = CopiedMaster
                Call ModifyMaster_Load()
                ModMasterCode = 0
                ' Pasting turns the form into a new entry, so a missing Add right disables Save
                ' and hides its hint.
                If NewGlobalConstant.ConfUserControl.MasterDetails.UnitConversion_Add = False Then CmdSave.Enabled = False : KpBackScreen1.lbl_Short3.Visible = False
                Exit Sub
            End If

        ElseIf sender.text = "F11 - Show List" Then
            frmMasterList.NewMasterType = 16
            frmMasterList.ShowDialog(Me)
            frmMasterList.Dispose()
        ElseIf sender.text = "Esc - Quit" Then
            Me.Close()
        ElseIf sender.text = "F2/Alt S - Save" Then

            ' Keeps the label path in step with the keyboard path, which ignores Save while the
            ' button is disabled, including during a save in progress.
            If cmdSave.Enabled = False Then Exit Sub
            Call cmdSave_Click(sender, e)
        ElseIf sender.text = "F12- Copy/Duplicate" Then
            Dim objmaster As frmUnitConver
            ' YesNoClick is preset to 1 before the dialog, whose OK button reads Copy and whose
            ' Cancel button reads Duplicate.
            yesnoclick = 1
            frmMsgYesNo.tmpfocusNo = True
            frmMsgYesNo.MsgImg.Image = My.Resources.smile
            frmMsgYesNo.lblTitle.Text = "Alert"
            frmMsgYesNo.lblMsg.Text = "Select Option for Copy or Duplicate."
            frmMsgYesNo.cmdOk.Text = "Copy"
            frmMsgYesNo.cmdCancel.Text = "Duplicate"
            frmMsgYesNo.ShowDialog()
            frmMsgYesNo.Dispose()

            ' A result of 0 opens a second instance of this form in duplicate mode for the current
            ' record, and also places the code in CopiedMaster. That instance loads the fields and
            ' then resets its own code to 0, as frmUnit_Load shows.
            If yesnoclick = 0 Then
                objmaster = New frmUnitConver
                CopiedMaster = ModMasterCode
                objmaster.KpBackScreen1.lblTitle.Text = "Duplicate  Master"

                objmaster.ModMasterCode = ModMasterCode
                objmaster.Master_Duplicate = True
                objmaster.ShowDialog(Me)
                objmaster.Dispose()
            ElseIf yesnoclick = 1 And ModMasterCode > 0 Then
                frmMsgOk.MsgImg.Image = My.Resources.smile
                frmMsgOk.lblTitle.Text = "Master Copied !"
                frmMsgOk.lblMsg.Text = "Master Copied to Clip Board."
                frmMsgOk.ShowDialog(Me)
                frmMsgOk.Dispose()
                CopiedMaster = ModMasterCode
                Exit Sub

            End If
            Exit Sub
        ElseIf (sender.text = "F8/Alt D - Delete") And (ModMasterCode > 0) Then
            If ModMasterCode > 0 Then
                ' A non-empty text from GetMasterExistInMaster blocks the deletion, and that text
                ' is shown as the reason. The same call is made again to fill the message.
                If Len(Trim(GetMasterExistInMaster(ModMasterCode))) > 0 Then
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
                ' The form closes after deleting, because ModMasterCode would otherwise still
                ' point at the removed record.
                MasterStuctures.DeleteMaster(ModMasterCode)
                Me.Close()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Fills the three text boxes from the record at ModMasterCode. Unit codes are turned back into
    ''' names so the boxes show text. Callers must set ModMasterCode before calling.
    ''' </summary>
    Private Sub ModifyMaster_Load()

        Dim MasterInfo As MasterStuctures.udtMasterUnitConver
        MasterInfo = MasterStuctures.LoadUnitConverMaster(ModMasterCode)
        txtMainUnit.TextBox1.Text = C_MS.MasterCode2Name(MasterInfo.MainUnit)
        txtSubunit.TextBox1.Text = C_MS.MasterCode2Name(MasterInfo.SubUnit)
        txtConFactor.TextBox1.Text = MasterInfo.ConFactor


        ' Both settings must be on for the audit line. When either is off, the label is hidden.
        If GlobalConstant.ConfGeneralVij.EnableUserDetailVchMaster = True And GlobalConstant.ConfGeneralVij.EnableDataCheckList = True Then
            LblCheckListDetail.Visible = True
            LblCheckListDetail.Text = "("
            Dim rsloadtempchecklist As New ADODB.Recordset
            rsloadtempchecklist.CursorLocation = ADODB.CursorLocationEnum.adUseClient
            ' The single row with method=1 supplies the "Added By" part.
            rsloadtempchecklist = GlobalConstant.C_EQ.RunSqlQueryReturn("select username,entrydate from checklist where type=1 and method=1 and vchcode=" & ModMasterCode & "", 1)
            If rsloadtempchecklist.RecordCount > 0 Then
                LblCheckListDetail.Text = LblCheckListDetail.Text & "Added By - " & rsloadtempchecklist.Fields("username").Value & "  " & rsloadtempchecklist.Fields("entrydate").Value & ""
            End If
            ' The label holds only "(" unless an added entry was appended. The separator is
            ' therefore added only after an added entry, giving "(Added By - user date  ;   Modify
            ' By - user date)", or "( Modify By - user date)" when there is no added entry.
            If Len(Trim(LblCheckListDetail.Text)) > 5 Then
                LblCheckListDetail.Text = LblCheckListDetail.Text & "  ;  "
            End If
            ' Only the newest row with method=2, ordered by entrydate1 descending, supplies the
            ' "Modify By" part.
            rsloadtempchecklist = GlobalConstant.C_EQ.RunSqlQueryReturn("select top 1 username,entrydate from checklist where type=1 and method=2 and vchcode=" & ModMasterCode & " order by entrydate1 desc", 1)
            If rsloadtempchecklist.RecordCount > 0 Then
                LblCheckListDetail.Text = LblCheckListDetail.Text & " Modify By - " & rsloadtempchecklist.Fields("username").Value & "  " & rsloadtempchecklist.Fields("entrydate").Value & ""
            End If
            LblCheckListDetail.Text = LblCheckListDetail.Text & ")"
        Else
            LblCheckListDetail.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Moves to the record after the current main unit name, looked up the same way as
    ''' PageUp_MasterPrv.
    ''' </summary>
    Private Sub PageDown_MasterNext()

        Dim lCurrentVoucherNo As Long
        If ModMasterCode = 0 Then Exit Sub
        lCurrentVoucherNo = ModMasterCode
        ModMasterCode = C_MS.MasterName2Code(LoadNextMasterCode(txtMainUnit.TextBox1.Text, "UnitCover").Replace("'", "''"), 16)
        ' Getting back the same code is how the end is detected. In that case ModMasterCode
        ' already holds the current value and nothing is reloaded.
        If lCurrentVoucherNo = ModMasterCode Then
            frmMsgOk.MsgImg.Image = My.Resources.cry
            frmMsgOk.lblTitle.Text = "Next Voucher "
            frmMsgOk.lblMsg.Text = "No More Records Found."
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            Exit Sub
        End If
        Call ModifyMaster_Load()
    End Sub

    Private Sub cmdQuit_MouseEnter(sender As Object, e As System.EventArgs) Handles cmdQuit.MouseEnter
        ' Clears the shared bValidateTextBox flag while the pointer is over Quit. MouseLeave sets
        ' it back, so the flag is False only during hover.
        bValidateTextBox = False
    End Sub

    Private Sub cmdQuit_MouseLeave(sender As Object, e As System.EventArgs) Handles cmdQuit.MouseLeave
        bValidateTextBox = True
    End Sub

    Private Sub cmdQuit_Click(sender As Object, e As System.EventArgs) Handles cmdQuit.Click
        YesNoClick = 0
        frmMsgYesNo.MsgImg.Image = My.Resources.save
        frmMsgYesNo.lblTitle.Text = "Quit ?"
        frmMsgYesNo.lblMsg.Text = "Do you want to quit ?"
        frmMsgYesNo.ShowDialog(Me)
        frmMsgYesNo.Dispose()
        ' Only an answer other than 0 or 27 closes the form.
        If YesNoClick = 0 Or YesNoClick = 27 Then
        Else
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' Validates the entries, then saves. On success the form closes when an existing record was
    ''' edited, or is cleared for the next entry when a new record was added.
    ''' </summary>
    Private Sub cmdSave_Click(sender As Object, e As System.EventArgs) Handles CmdSave.Click
        ' The Modify right is checked only for an existing record, so new, pasted and duplicated
        ' entries, which all have ModMasterCode 0, skip this test.
        If NewGlobalConstant.ConfUserControl.MasterDetails.UnitConversion_Modify = False And ModMasterCode > 0 Then
            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.cry
            frmMsgOk.lblTitle.Text = "Warning"
            frmMsgOk.lblMsg.Text = "You are not authorized to Modify this master."
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            Exit Sub
        ElseIf (txtMainUnit.TextBox1.Text = txtSubunit.TextBox1.Text) Then
            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = "Main unit and Alt unit can't be same."
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            txtMainUnit.Focus()
            Exit Sub
        ElseIf C_MS.MasterName2Code(txtMainUnit.TextBox1.Text + "/" + txtSubunit.TextBox1.Text, 16) > 0 And ModMasterCode <> C_MS.MasterName2Code(txtMainUnit.TextBox1.Text + "/" + txtSubunit.TextBox1.Text, 16) Then
            Dim Msg_Master_Err As String
            ' A match that is deactivated gets its own message, because it would not otherwise be
            ' visible to the user.
            If C_MS.IsMasterDeactivate(C_MS.MasterName2Code(txtMainUnit.TextBox1.Text + "/" + txtSubunit.TextBox1.Text, 16)) = True Then
                Msg_Master_Err = "Master Name Already Exists as Deactivated Master."
            Else
                Msg_Master_Err = "Master Name Already Exists."
            End If
            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = Msg_Master_Err
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            txtMainUnit.Focus()
            Exit Sub
        Else
            ' Val gives 0 for empty or non-numeric text, so a blank factor is saved as 1.
            If Val(txtConFactor.TextBox1.Text) = 0 Then
                txtConFactor.TextBox1.Text = 1
            End If
            ' Disabling Save makes every shortcut in frmUnitConver_KeyDown exit until the save
            ' finishes. Both buttons are enabled again after SaveAllMaster returns.
            cmdSave.Enabled = False
            cmdQuit.Enabled = False
            Dim objMasterInfo As MasterStuctures.udtMasterUnitConver
            ' All values are read into objMasterInfo before the boxes are cleared below. Reversing
            ' the order would save empty names.
            objMasterInfo.MasterCode = ModMasterCode
            objMasterInfo.MainUnit = C_MS.MasterName2Code(txtMainUnit.TextBox1.Text, 8)
            objMasterInfo.SubUnit = C_MS.MasterName2Code(txtSubunit.TextBox1.Text, 8)
            objMasterInfo.ConFactor = CDbl( _
            txtConFactor.TextBox1.Text)
            objMasterInfo.Name = txtMainUnit.TextBox1.Text + "/" + txtSubunit.TextBox1.Text

            ' The form is reset for another entry before the save, so an added record leaves blank
            ' units and a factor of "1.00".
            txtMainUnit.TextBox1.Text = ""
            txtSubunit.TextBox1.Text = ""
            txtConFactor.TextBox1.Text = "1.00"
            txtMainUnit.Focus()
            Dim MasterDetails As GlobalConstant.MasterDetails
            MasterDetails.Code = objMasterInfo.MasterCode
            MasterDetails.Name = objMasterInfo.Name

            MasterDetails.V1 = objMasterInfo.MainUnit
            MasterDetails.V2 = objMasterInfo.SubUnit
            MasterDetails.V3 = objMasterInfo.ConFactor
            Dim strMCode As String
            ' MC1 lists the unit codes between fixed end markers, skipping zero codes. For
            ' example, main unit 5 and sub unit 7 give "-1,5,7,-10", and a sub unit of 0 gives
            ' "-1,5,-10".
            strMCode = "-1,"
            If MasterDetails.V1 <> 0 Then
                strMCode = strMCode & CStr(MasterDetails.V1) & ","
            End If
            If MasterDetails.V2 <> 0 Then
                strMCode = strMCode & CStr(MasterDetails.V2) & ","
            End If
            strMCode = strMCode & "-10"
            MasterDetails.MC1 = strMCode
            MasterStuctures.SaveAllMaster(MasterDetails, 16, CurrentUser)
            CmdSave.Enabled = True
            cmdQuit.Enabled = True
            ' Only an edit of an existing record closes the form. A new record leaves it open for
            ' the next entry.
            If ModMasterCode > 0 Then
                Me.Close()
            End If
        End If
    End Sub

    Private Sub frmUnitConver_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' Concatenating a Boolean and a key code gives strings such as "True83" for Alt+S. When
        ' the combination is listed in ShortcutUniverse, it is passed to KpBackScreen1 and no
        ' other handling happens here.
        If GlobalConstant.ShortcutUniverse(e.Alt & e.KeyCode) = True Or GlobalConstant.ShortcutUniverse(e.Control & e.KeyCode) = True Then
            If CmdSave.Enabled = False Then Exit Sub
            KpBackScreen1.ShortcutUniverse.Text = "True" & e.KeyCode
            Exit Sub
        End If
        ' Unless focus is in a KPListBox or KPGridW, the bare key code is also passed to
        ' KpBackScreen1. The branches below still run after that.
        If Me.ActiveControl.GetType().Name <> "KPListBox" And Me.ActiveControl.GetType().Name <> "KPGridW" Then
            If CmdSave.Enabled = False Then Exit Sub
            KpBackScreen1.ShortcutUniverse.Text = e.KeyCode
        End If
        ' Alt+V pastes exactly as the Paste label does: the copied record is loaded, and the code
        ' is reset to 0 so that saving adds a new record.
        If e.KeyCode = Keys.V And e.Alt = True Then
            If CmdSave.Enabled = False Then Exit Sub
            If CopiedMaster = 0 Then
                frmMsgOk.MsgImg.Image = My.Resources.cry
                frmMsgOk.lblTitle.Text = "No Master Available !"
                frmMsgOk.lblMsg.Text = "No Master is available in Clip Board for copying."
                frmMsgOk.ShowDialog(Me)
                frmMsgOk.Dispose()
            ElseIf CopiedMaster > 0 Then
                YesNoClick = 0
                frmMsgYesNo.MsgImg.Image = My.Resources.Question
                frmMsgYesNo.lblTitle.Text = "Paste Master ?"
                frmMsgYesNo.lblMsg.Text = C_MS.MasterCode2Name(CopiedMaster)
                frmMsgYesNo.ShowDialog(Me)
                frmMsgYesNo.Dispose()
                If YesNoClick = 0 Or YesNoClick = 27 Then
                    Exit Sub
                End If
                ModMasterCode = CopiedMaster
                Call ModifyMaster_Load()
                ModMasterCode = 0
                If NewGlobalConstant.ConfUserControl.MasterDetails.UnitConversion_Add = False Then CmdSave.Enabled = False : KpBackScreen1.lbl_Short3.Visible = False
                Exit Sub
            End If
        ElseIf (e.KeyCode = Keys.F11) And e.Alt = False Then
            ' Opens the list for master type 16, the same type this form saves under. It is
            ' skipped while Save is disabled.
            If CmdSave.Enabled = False Then Exit Sub

            frmMasterList.NewMasterType = 16
            frmMasterList.ShowDialog(Me)

            frmMasterList.Dispose()

        ElseIf e.KeyCode = Keys.F1 And e.Alt = True Then
            frmMsgOk.MsgImg.Image = My.Resources.Question
            frmMsgOk.lblTitle.Text = "Alert !"
            frmMsgOk.lblMsg.Text = "Help file Coming Soon."
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
        ElseIf (e.KeyCode = Keys.F12) And e.Alt = False Then

            Dim objmaster As frmUnitConver
            ' Same Copy or Duplicate choice as the F12 label. Here it runs without the
            ' Save-enabled guard the other shortcuts have.
            yesnoclick = 1
            frmMsgYesNo.tmpfocusNo = True
            frmMsgYesNo.MsgImg.Image = My.Resources.smile
            frmMsgYesNo.lblTitle.Text = "Alert"
            frmMsgYesNo.lblMsg.Text = "Select Option for Copy or Duplicate."
            frmMsgYesNo.cmdOk.Text = "Copy"
            frmMsgYesNo.cmdCancel.Text = "Duplicate"
            frmMsgYesNo.ShowDialog()
            frmMsgYesNo.Dispose()

            If yesnoclick = 0 Then
                objmaster = New frmUnitConver
                CopiedMaster = ModMasterCode
                objmaster.KpBackScreen1.lblTitle.Text = "Duplicate  Master"

                objmaster.ModMasterCode = ModMasterCode
                objmaster.Master_Duplicate = True
                objmaster.ShowDialog(Me)
                objmaster.Dispose()
            ElseIf yesnoclick = 1 And ModMasterCode > 0 Then
                frmMsgOk.MsgImg.Image = My.Resources.smile
                frmMsgOk.lblTitle.Text = "Master Copied !"
                frmMsgOk.lblMsg.Text = "Master Copied to Clip Board."
                frmMsgOk.ShowDialog(Me)
                frmMsgOk.Dispose()
                CopiedMaster = ModMasterCode
                Exit Sub

            End If
        ElseIf (((e.KeyCode = Keys.D And e.Alt = True) Or e.KeyCode = Keys.F8) And (ModMasterCode > 0 And NewGlobalConstant.ConfUserControl.MasterDetails.UnitConversion_Delete And NewGlobalConstant.ConfUserControl.MasterDetails.UnitConversion_Modify)) Then
            If CmdSave.Enabled = False Then Exit Sub
            If ModMasterCode > 0 Then
                If Len(Trim(GetMasterExistInMaster(ModMasterCode))) > 0 Then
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
                MasterStuctures.DeleteMaster(ModMasterCode)
                Me.Close()
            End If
        ElseIf (e.KeyCode = Keys.Escape) Then
            ' Escape clears the shared Master_F3 and Master_AltM values, then closes without
            ' asking.
            If CmdSave.Enabled = False Then Exit Sub
            GlobalConstant.Master_F3 = ""
            GlobalConstant.Master_AltM = ""
            Me.Close()
        ElseIf (e.KeyCode = Keys.Escape) Then
            If CmdSave.Enabled = False Then Exit Sub
            GlobalConstant.Master_F3 = ""
            GlobalConstant.Master_AltM = ""
            YesNoClick = 0
            frmMsgYesNo.MsgImg.Image = My.Resources.AutoNo
            frmMsgYesNo.lblTitle.Text = "Quit"
            frmMsgYesNo.lblMsg.Text = "Do you want to quit ?"
            frmMsgYesNo.ShowDialog(Me)
            frmMsgYesNo.Dispose()
            If YesNoClick = 1 Then
                Me.Close()
            End If
            Exit Sub
        ElseIf (e.KeyCode = Keys.S And e.Alt = True Or e.KeyCode = Keys.F2) Then
            If CmdSave.Enabled = False Then Exit Sub
            Call cmdSave_Click(sender, e)
        ElseIf (e.KeyCode = Keys.V And e.Alt = True) Then
            If CmdSave.Enabled = False Then Exit Sub
            If CopiedMaster = 0 Then
                frmMsgOk.MsgImg.Image = My.Resources.cry
                frmMsgOk.lblTitle.Text = "No Master Available !"
                frmMsgOk.lblMsg.Text = "No Master is available in Clip Board for copying."
                frmMsgOk.ShowDialog(Me)
                frmMsgOk.Dispose()
            ElseIf CopiedMaster > 0 Then
                YesNoClick = 0
                frmMsgYesNo.MsgImg.Image = My.Resources.Question
                frmMsgYesNo.lblTitle.Text = "Paste Master ?"
                frmMsgYesNo.lblMsg.Text = C_MS.MasterCode2Name(CopiedMaster)
                frmMsgYesNo.ShowDialog(Me)
                frmMsgYesNo.Dispose()
                If YesNoClick = 0 Or YesNoClick = 27 Then
                    Exit Sub
                End If
                ModMasterCode = CopiedMaster
                Call ModifyMaster_Load()
                ModMasterCode = 0
                If NewGlobalConstant.ConfUserControl.MasterDetails.UnitConversion_Add = False Then CmdSave.Enabled = False : KpBackScreen1.lbl_Short3.Visible = False
                Exit Sub
            End If
        ElseIf e.KeyCode = Keys.PageUp Then
            ' Paging is ignored while Save is disabled, for example during a save.
            If CmdSave.Enabled = False Then Exit Sub
            Call PageUp_MasterPrv()
        ElseIf e.KeyCode = Keys.PageDown Then
            If CmdSave.Enabled = False Then Exit Sub
            Call PageDown_MasterNext()
        End If
    End Sub

    ''' <summary>
    ''' Sizes the form to the screen and sets up the shortcut hints. It then shows or hides those
    ''' hints and Save according to the user's rights. If a code was passed in it loads that record,
    ''' and it converts the form to a new entry when duplicating.
    ''' </summary>
    Private Sub frmUnit_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load
        KpBackScreen1.frm = Me
        ' The form spans the full screen width and starts 22 pixels down. Its height is the screen
        ' height minus 112.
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

        'Common for Add/Modify/Delete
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
        ' The Delete hint visibility set here and just below is overwritten by the rights check
        ' further down. Only the Copy/Duplicate hint, lbl_Short5, keeps the rule that it is shown
        ' only for an existing record.
        KpBackScreen1.lbl_Short4.Visible = False

        If ModMasterCode > 0 Then
            KpBackScreen1.lbl_Short4.Visible = True
            KpBackScreen1.lbl_Short5.Visible = True
        End If

        ' With no Modify right but with the Add right on an existing record, Save stays enabled here
        ' and cmdSave_Click refuses it instead. A missing Add right disables Save for a new or
        ' duplicated record.
        If NewGlobalConstant.ConfUserControl.MasterDetails.UnitConversion_Modify = False And ModMasterCode > 0 And NewGlobalConstant.ConfUserControl.MasterDetails.UnitConversion_Add = True Then
        ElseIf NewGlobalConstant.ConfUserControl.MasterDetails.UnitConversion_Add = False And (ModMasterCode = 0 Or Master_Duplicate = True) Then
            CmdSave.Enabled = False
            KpBackScreen1.lbl_Short3.Visible = False
        End If

        KpBackScreen1.lbl_Short4.Visible = False

        ' The final Delete hint visibility needs both the Delete and Modify rights and a loaded
        ' record.
        If NewGlobalConstant.ConfUserControl.MasterDetails.UnitConversion_Delete = True And NewGlobalConstant.ConfUserControl.MasterDetails.UnitConversion_Modify Then
            If ModMasterCode > 0 Then KpBackScreen1.lbl_Short4.Visible = True
        End If

        ' The List right controls lbl_Short7, which is the Show List hint.
        If NewGlobalConstant.ConfUserControl.MasterDetails.UnitConversion_List = False Then
            KpBackScreen1.lbl_Short7.Visible = False
        End If
        ' Loading must come before the duplicate step below, which reads the loaded main unit name
        ' and then clears ModMasterCode.
        If ModMasterCode > 0 Then
            Call ModifyMaster_Load()
        Else

        End If
        If Master_Duplicate Then
            KpBackScreen1.lblTitleSeries.Visible = True
            ' The banner uses the main unit name just loaded, for example "Copy of 'Box'".
            KpBackScreen1.lblTitleSeries.Text = "Copy of '" & txtMainUnit.TextBox1.Text & "'"
            ' Resetting to 0 makes cmdSave_Click add a new record. The duplicate-name check then
            ' forces a name change before saving.
            ModMasterCode = 0
            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Master duplicate !"
            frmMsgOk.lblMsg.Text = "Master duplicated successfully. Change the name of the master to save it."
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
        End If
    End Sub


    ''' <summary>
    ''' Opens the "Mastercodehistory" report filtered to the current ModMasterCode. On a new or
    ''' duplicated entry that code is 0.
    ''' </summary>
    Private Sub LblCheckListDetail_Click(sender As Object, e As EventArgs) Handles LblCheckListDetail.Click
        Dim objrocklist As New frmReportLst
        objrocklist.NewMasterType = "Mastercodehistory"
        objrocklist.ReportFilters.Add(ModMasterCode)
        objrocklist.ShowDialog(Me)
        objrocklist.Dispose()
    End Sub
End Class
