' Maintains one item category group master record on a full-screen form. It adds a new group,
' edits or deletes an existing one, duplicates it, and copies or pastes through a shared clipboard
' code. The caller sets ModMasterCode (0 means add mode), and can also set Master_Duplicate or
' Master_F3New, before showing the form; Load applies permissions and, for a nonzero code, fills
' the fields through ModifyMaster_Load. Keys arrive in frmItemCategoryGrp_KeyDown and
' shortcut-label clicks in KpBackScreen1_ShortCutId, which repeat much of the same dispatch.
' Dialog answers come back through the global YesNoClick, and cmdSave_Click disables cmdQuit while
' saving, which every shortcut action checks before acting.
Imports CybeVia.MasterStuctures
Public Class frmItemCategoryGrp
    ''' <summary>
    ''' Fixed codes compared against ModMasterCode: the first decides when the Primary field is
    ''' locked in ModifyMaster_Load, and the second is the delete threshold, below which a code is
    ''' treated as predefined and refused.
    ''' </summary>
    Private Enum MasterNo : BaseItemGroup_Code_Group = 1280 : LedMulti_Code_Ledger = 1390 : End Enum 'as frmAccCategoryGrp
    ''' <summary>
    ''' When set by the caller, a successful save puts the saved name in GlobalConstant.Master_F3,
    ''' clears this flag and closes the form.
    ''' </summary>
    Public Master_F3New As Boolean
    ''' <summary>
    ''' Code of the record being edited; 0 (Nothing for an Integer) means add mode. Save, delete,
    ''' copy and the name-uniqueness check all key on it, and paste and duplicate reset it to 0 so
    ''' the next save adds a record rather than overwriting one.
    ''' </summary>
    Public ModMasterCode As Integer = Nothing
    Public tmpMasterType As Integer = Nothing
    ''' <summary>
    ''' Steps to the previous group by name: the helper returns a neighbouring name relative to the
    ''' current text, which is turned back into a code; a 0 result means there is none, so the old
    ''' code is restored and a message shown instead of reloading.
    ''' </summary>
    Private Sub PageUp_MasterPrv()
        If ModMasterCode = Nothing Then Exit Sub
        Dim tmpMasterCode As Long
        tmpMasterCode = ModMasterCode
        ' Single quotes are doubled, the SQL string-literal escape, before the name is looked up.
        ModMasterCode = GlobalConstant.C_MS.MasterName2Code(GlobalConstant.LoadPrvMasterCode(txtName.TextBox1.Text, "Item").Replace("'", "''"), MasterType.ItemCategoryGroup, Nothing)
        If ModMasterCode = Nothing Then
            ModMasterCode = tmpMasterCode
            With frmMsgOk
                .MsgImg.Image = My.Resources.cry
                .lblTitle.Text = "Previous Voucher "
                .lblMsg.Text = "No More Records Found."
                .ShowDialog(Me)
                .Dispose()
            End With
            Exit Sub
        End If
        If ModMasterCode = Nothing Then ModMasterCode = GlobalConstant.C_MS.MasterName2Code(GlobalConstant.LoadPrvMasterCode(txtName.TextBox1.Text, "Item").Replace("'", "''"), MasterType.ItemCategoryGroup, Nothing)
        ModifyMaster_Load()
    End Sub
    ''' <summary>
    ''' Same as PageUp_MasterPrv but forward; here the end is detected when the lookup gives back
    ''' the current code, and only that case keeps the old record without reloading.
    ''' </summary>
    Private Sub PageDown_MasterNext()
        If ModMasterCode = Nothing Then Exit Sub
        Dim tmpMasterCode As Long
        tmpMasterCode = ModMasterCode
        ModMasterCode = GlobalConstant.C_MS.MasterName2Code(GlobalConstant.LoadNextMasterCode(txtName.TextBox1.Text, "Item").Replace("'", "''"), MasterType.ItemCategoryGroup, Nothing)
        If tmpMasterCode = ModMasterCode Then
            With frmMsgOk
                .MsgImg.Image = My.Resources.cry
                .lblTitle.Text = "Next Voucher "
                .lblMsg.Text = "No More Records Found."
                .ShowDialog(Me)
                .Dispose()
            End With
            Exit Sub
        End If
        ModifyMaster_Load()
    End Sub
    ''' <summary>
    ''' Fills the form from the stored record for ModMasterCode, using the structure and loader
    ''' named for account category groups, the same structure cmdSave_Click builds. The parent code
    ''' is shown as its name and the audit label is rebuilt. Callers must set ModMasterCode first,
    ''' as Load, paste and the page-up/down steps do.
    ''' </summary>
    Private Sub ModifyMaster_Load()
        Dim MstCopy As MasterStuctures.udtMasterAccCateGrp = MasterStuctures.LoadAccCateGrpMaster(ModMasterCode)
        txtName.TextBox1.Text = MstCopy.Name
        txtUnderGrp.TextBox1.Text = GlobalConstant.C_MS.MasterCode2Name(MstCopy.UnderGrp)
        txtPrimary.TextBox1.Text = GlobalConstant.MasterTrueFalse2YesNo(MstCopy.PrimaryGrp)
        ' Only the record whose code equals BaseItemGroup_Code_Group gets a locked Primary field;
        ' every other record is unlocked, so the lock does not carry over when another record is
        ' loaded.
        If ModMasterCode = MasterNo.BaseItemGroup_Code_Group Then txtPrimary.TextLocked = TextLocked.LockTrue Else txtPrimary.TextLocked = TextLocked.LockFalse
        ' The under-group field is shown only when Primary reads exactly "N"; any other text hides
        ' it, matching txtPrimary_Text_Change and the parent choice in cmdSave_Click.
        If txtPrimary.TextBox1.Text = "N" Then
            Label2.Enabled = True
            txtUnderGrp.Visible = True
        Else
            Label2.Enabled = False
            txtUnderGrp.Visible = False
        End If
        ' The audit line appears only when both configuration flags are on. It is built as "("
        ' then an Added By part, a separator and a Modify By part, then ")".
        If (ConfGeneralVij.EnableUserDetailVchMaster) And (ConfGeneralVij.EnableDataCheckList) Then
            LblCheckListDetail.Visible = True
            LblCheckListDetail.Text = "("
            Dim tmprs As New ADODB.Recordset
            tmprs.CursorLocation = ADODB.CursorLocationEnum.adUseClient
            ' Rows with method 1 supply the Added By part; below, the newest row with method 2,
            ' ordered by entrydate1, supplies Modify By.
            tmprs = GlobalConstant.C_EQ.RunSqlQueryReturn("select username,entrydate from checklist where type=1 and method=1 and vchcode=" & Me.ModMasterCode & "", 1)
            If tmprs.RecordCount > 0 Then LblCheckListDetail.Text = LblCheckListDetail.Text & "Added By - " & tmprs.Fields("username").Value & "  " & tmprs.Fields("entrydate").Value
            ' The separator is added only when Added By text exists: with no add row the text is
            ' just "(" (length 1), so nothing is appended; after an Added By part the length is
            ' well over 5.
            If Len(Trim(LblCheckListDetail.Text)) > 5 Then LblCheckListDetail.Text = LblCheckListDetail.Text & "  ;  "
            tmprs = GlobalConstant.C_EQ.RunSqlQueryReturn("select top 1 username,entrydate from checklist where type=1 and method=2 and vchcode=" & Me.ModMasterCode & " order by entrydate1 desc", 1)
            If tmprs.RecordCount > 0 Then LblCheckListDetail.Text = LblCheckListDetail.Text & " Modify By - " & tmprs.Fields("username").Value & "  " & tmprs.Fields("entrydate").Value
            LblCheckListDetail.Text = LblCheckListDetail.Text & ")"
        Else
            LblCheckListDetail.Visible = False
        End If
    End Sub
    ''' <summary>
    ''' While the pointer is over Quit, name validation is switched off, so leaving the name box to
    ''' click Quit does not raise the blank or duplicate-name messages in txtName_Text_Validate;
    ''' MouseLeave turns it back on.
    ''' </summary>
    Private Sub cmdQuit_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdQuit.MouseEnter
        CompInfo.bValidateTextBox = False
    End Sub
    Private Sub cmdQuit_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdQuit.MouseLeave
        CompInfo.bValidateTextBox = True
    End Sub
    ''' <summary>
    ''' Handles clicks on the shortcut labels; sender carries the clicked label's caption, so each
    ''' branch matches the exact text assigned in frmItemCategoryGrp_Load, and a caption changed
    ''' there must be changed here too.
    ''' </summary>
    Private Sub KpBackScreen1_ShortCutId(ByVal sender As Object, ByVal e As System.EventArgs) Handles KpBackScreen1.ShortCutId
        If sender.text = "Alt F1 - Help" Then
            frmMsgOk.MsgImg.Image = My.Resources.Question
            frmMsgOk.lblTitle.Text = "Alert !"
            frmMsgOk.lblMsg.Text = "Help file Coming Soon."
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
        ElseIf sender.text = "Alt C - Copy" Then
        ElseIf sender.text = "Alt V - Paste" Then
            ' A CopiedMaster of 0 means nothing was copied; only positive codes are offered for
            ' pasting, and the dialog shows the copied master's name.
            If GlobalConstant.CopiedMaster = Nothing Then
                frmMsgOk.MsgImg.Image = My.Resources.cry
                frmMsgOk.lblTitle.Text = "No Master Available !"
                frmMsgOk.lblMsg.Text = "No Master is available in Clip Board for copying."
                frmMsgOk.ShowDialog(Me)
                frmMsgOk.Dispose()
            Else
                If GlobalConstant.CopiedMaster > 0 Then
                    ' YesNoClick is reset before the dialog so a dismissal that sets nothing reads
                    ' as No; 0 and 27 both cancel.
                    YesNoClick = 0
                    frmMsgYesNo.MsgImg.Image = My.Resources.Question
                    frmMsgYesNo.lblTitle.Text = "Paste Master ?"
                    frmMsgYesNo.lblMsg.Text = GlobalConstant.C_MS.MasterCode2Name(GlobalConstant.CopiedMaster)
                    frmMsgYesNo.ShowDialog(Me)
                    frmMsgYesNo.Dispose()
                    If YesNoClick = 0 Or YesNoClick = 27 Then Exit Sub
                    ' The copied record is loaded into the fields, then ModMasterCode is cleared
                    ' so the next save adds a new record instead of overwriting the copied one.
                    ModMasterCode = GlobalConstant.CopiedMaster
                    ModifyMaster_Load()
                    Me.ModMasterCode = Nothing
                End If
            End If
        ElseIf sender.text = "F11 - Show List" Then
            ' Unlike the F11 key path, this branch does not check the List permission itself; it
            ' relies on the label being hidden in Load when that permission is missing.
            frmMasterList.NewMasterType = MasterType.ItemCategoryGroup
            frmMasterList.ShowDialog(Me)
            frmMasterList.Dispose()
        ElseIf sender.text = "Esc - Quit" Then
            Me.Close()
        ElseIf sender.text = "F2/Alt S - Save" Then
            Me.cmdSave_Click(sender, e)
        ElseIf sender.text = "F12- Copy/Duplicate" Then
            ' YesNoClick is preset to 1 and the dialog's buttons are relabeled Copy and Duplicate.
            ' A result of 0 opens a duplicate, 1 with a saved record copies its code to the
            ' clipboard, and any other value does nothing.
            YesNoClick = 1
            frmMsgYesNo.tmpfocusNo = True
            frmMsgYesNo.MsgImg.Image = My.Resources.smile
            frmMsgYesNo.lblTitle.Text = "Alert"
            frmMsgYesNo.lblMsg.Text = "Select Option for Copy or Duplicate."
            frmMsgYesNo.cmdOk.Text = "Copy"
            frmMsgYesNo.cmdCancel.Text = "Duplicate"
            frmMsgYesNo.ShowDialog()
            frmMsgYesNo.Dispose()
            If YesNoClick = 0 Then
                ' A second instance of this form receives the current code and Master_Duplicate;
                ' its Load fills the fields and then clears its own code, so saving there adds a
                ' new record. The code is also placed on the clipboard.
                Dim tmpfrmedit As New frmItemCategoryGrp
                GlobalConstant.CopiedMaster = ModMasterCode
                tmpfrmedit.KpBackScreen1.lblTitle.Text = "Duplicate  Master"
                tmpfrmedit.ModMasterCode = (ModMasterCode)
                tmpfrmedit.Master_Duplicate = True
                tmpfrmedit.ShowDialog(Me)
                tmpfrmedit.Dispose()
            ElseIf YesNoClick = 1 And ModMasterCode > 0 Then
                With frmMsgOk
                    .MsgImg.Image = My.Resources.smile
                    .lblTitle.Text = "Master Copied !"
                    .lblMsg.Text = "Master Copied to Clip Board."
                    .ShowDialog(Me)
                    .Dispose()
                End With
                GlobalConstant.CopiedMaster = ModMasterCode
            End If
        ElseIf (sender.text = "F8/Alt D - Delete") And ModMasterCode > Nothing And NewGlobalConstant.ConfUserControl.MasterDetails.ItemCategoryGroup_Delete And NewGlobalConstant.ConfUserControl.MasterDetails.ItemCategoryGroup_Modify Then
            If ModMasterCode < MasterNo.LedMulti_Code_Ledger Then
                YesNoClick = 0
                frmMsgOk.MsgImg.Image = My.Resources.delete
                frmMsgOk.lblTitle.Text = "Delete Voucher ?"
                frmMsgOk.lblMsg.Text = "Can't Delete. It is predefined master."
                frmMsgOk.ShowDialog(Me)
                frmMsgOk.Dispose()
            ElseIf Len(Trim(GlobalConstant.GetMasterExistInMaster(ModMasterCode))) > 0 Then
                With frmMsgOk
                    .MsgImg.Image = My.Resources.delete
                    .lblTitle.Text = "Delete Master ?"
                    .lblMsg.Text = GlobalConstant.GetMasterExistInMaster(ModMasterCode)
                    .ShowDialog(Me)
                    .Dispose()
                End With
            Else
                YesNoClick = 0
                frmMsgYesNo.MsgImg.Image = My.Resources.delete
                frmMsgYesNo.lblTitle.Text = "Delete Voucher ?"
                frmMsgYesNo.lblMsg.Text = "Do you want to delete this Master ?"
                frmMsgYesNo.ShowDialog(Me)
                frmMsgYesNo.Dispose()
                If YesNoClick = 0 Or YesNoClick = 27 Then Exit Sub
                ' The record is deleted and the form closed only after the user confirms.
                MasterStuctures.DeleteMaster(ModMasterCode, 0)
                Me.Close()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Combinations the shared shortcut table knows are passed to KpBackScreen1; other keys are
    ''' passed too unless focus is in a list or grid control, and the form then handles paste, list,
    ''' help, copy/duplicate, delete, quit and save itself. Every action except help returns early
    ''' while cmdQuit is disabled, which cmdSave_Click does for the length of a save.
    ''' </summary>
    Private Sub frmItemCategoryGrp_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' Lookup keys are built by string concatenation of the modifier flag and the numeric key
        ' code, so Alt held gives "True" followed by the code; the same prefixed text is written
        ' to KpBackScreen1.
        If (GlobalConstant.ShortcutUniverse(e.Alt & e.KeyCode)) Or (GlobalConstant.ShortcutUniverse(e.Control & e.KeyCode)) Then
            If cmdQuit.Enabled = False Then Exit Sub
            KpBackScreen1.ShortcutUniverse.Text = "True" & e.KeyCode
        Else
            ' Controls are recognised by type name, so a focused KPListBox or KPGridW keeps its
            ' keys instead of having them forwarded.
            If (Me.ActiveControl.GetType().Name = "KPListBox") = False And (Me.ActiveControl.GetType().Name = "KPGridW") = False Then
                If cmdQuit.Enabled = False Then Exit Sub
                KpBackScreen1.ShortcutUniverse.Text = e.KeyCode
            End If

            ' Alt+V repeats the paste logic of KpBackScreen1_ShortCutId; negative clipboard codes
            ' fall through both branches and do nothing.
            If e.KeyCode = Keys.V And e.Alt = True Then
                If cmdQuit.Enabled = False Then Exit Sub
                If GlobalConstant.CopiedMaster = Nothing Then
                    frmMsgOk.MsgImg.Image = My.Resources.cry
                    frmMsgOk.lblTitle.Text = "No Master Available !"
                    frmMsgOk.lblMsg.Text = "No Master is available in Clip Board for copying."
                    frmMsgOk.ShowDialog(Me)
                    frmMsgOk.Dispose()
                ElseIf GlobalConstant.CopiedMaster > 0 Then
                    YesNoClick = 0
                    frmMsgYesNo.MsgImg.Image = My.Resources.Question
                    frmMsgYesNo.lblTitle.Text = "Paste Master ?"
                    frmMsgYesNo.lblMsg.Text = GlobalConstant.C_MS.MasterCode2Name(GlobalConstant.CopiedMaster)
                    frmMsgYesNo.ShowDialog(Me)
                    frmMsgYesNo.Dispose()
                    If YesNoClick = 0 Or YesNoClick = 27 Then Exit Sub
                    ModMasterCode = GlobalConstant.CopiedMaster
                    ModifyMaster_Load()
                    Me.ModMasterCode = Nothing
                End If
            Else
                If e.KeyCode = Keys.F11 And e.Alt = False Then
                    If cmdQuit.Enabled = False Then Exit Sub
                    ' The F11 list opens only with the List permission.
                    If Not NewGlobalConstant.ConfUserControl.MasterDetails.ItemCategoryGroup_List Then Exit Sub
                    frmMasterList.NewMasterType = MasterType.ItemCategoryGroup
                    frmMasterList.ShowDialog(Me)
                    frmMasterList.Dispose()
                End If

                ' Copy/duplicate, delete, quit and save are checked only when the key is not
                ' Alt+F1.
                If e.KeyCode = Keys.F1 And e.Alt = True Then
                    frmMsgOk.MsgImg.Image = My.Resources.Question
                    frmMsgOk.lblTitle.Text = "Alert !"
                    frmMsgOk.lblMsg.Text = "Help file Coming Soon."
                    frmMsgOk.ShowDialog(Me)
                    frmMsgOk.Dispose()
                Else
                    If e.KeyCode = Keys.F12 And e.Alt = False Then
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
                        If YesNoClick = 0 Then
                            Dim tmpfrmedit As New frmItemCategoryGrp
                            GlobalConstant.CopiedMaster = ModMasterCode
                            tmpfrmedit.KpBackScreen1.lblTitle.Text = "Duplicate  Master"
                            tmpfrmedit.ModMasterCode = (ModMasterCode)
                            tmpfrmedit.Master_Duplicate = True
                            tmpfrmedit.ShowDialog(Me)
                            tmpfrmedit.Dispose()
                        ElseIf YesNoClick = 1 And ModMasterCode > 0 Then
                            With frmMsgOk
                                .MsgImg.Image = My.Resources.smile
                                .lblTitle.Text = "Master Copied !"
                                .lblMsg.Text = "Master Copied to Clip Board."
                                .ShowDialog(Me)
                                .Dispose()
                            End With
                            GlobalConstant.CopiedMaster = ModMasterCode
                            ' After copying, the handler returns so none of the later key checks
                            ' run.
                            Exit Sub
                        End If
                    End If
                    ' F8 triggers delete whether or not Alt is held, while D needs Alt. The
                    ' permission and predefined-code rules are the same as on the label path.
                    If ((e.KeyCode = Keys.D And e.Alt = True) Or (e.KeyCode = Keys.F8)) And ModMasterCode > Nothing And NewGlobalConstant.ConfUserControl.MasterDetails.ItemCategoryGroup_Delete And NewGlobalConstant.ConfUserControl.MasterDetails.ItemCategoryGroup_Modify Then
                        If cmdQuit.Enabled = False Then Exit Sub
                        If ModMasterCode < MasterNo.LedMulti_Code_Ledger Then
                            YesNoClick = 0
                            frmMsgOk.MsgImg.Image = My.Resources.delete
                            frmMsgOk.lblTitle.Text = "Delete Master ?"
                            frmMsgOk.lblMsg.Text = "Can't Delete. It is predefined master."
                            frmMsgOk.ShowDialog(Me)
                            frmMsgOk.Dispose()
                        ElseIf Len(Trim(GlobalConstant.GetMasterExistInMaster(ModMasterCode))) > 0 Then
                            With frmMsgOk
                                .MsgImg.Image = My.Resources.delete
                                .lblTitle.Text = "Delete Master ?"
                                .lblMsg.Text = GlobalConstant.GetMasterExistInMaster(ModMasterCode)
                                .ShowDialog(Me)
                                .Dispose()
                            End With
                        ElseIf ModMasterCode > Nothing Then
                            YesNoClick = 0
                            frmMsgYesNo.MsgImg.Image = My.Resources.delete
                            frmMsgYesNo.lblTitle.Text = "Delete Master ?"
                            frmMsgYesNo.lblMsg.Text = "Do you want to delete this Master ?"
                            frmMsgYesNo.ShowDialog(Me)
                            frmMsgYesNo.Dispose()
                            If YesNoClick = 0 Or YesNoClick = 27 Then Exit Sub
                            MasterStuctures.DeleteMaster(ModMasterCode, 0)
                            Me.Close()
                        End If
                    End If
                    If e.KeyCode = Keys.Escape Then
                        If cmdQuit.Enabled = False Then Exit Sub
                        ' Master_F3 and Master_AltM are cleared before the question, so even if
                        ' the user stays, the names meant for a caller are gone. Only a YesNoClick
                        ' of 1 closes.
                        GlobalConstant.Master_F3 = ""
                        GlobalConstant.Master_AltM = ""
                        YesNoClick = 0
                        frmMsgYesNo.MsgImg.Image = My.Resources.AutoNo
                        frmMsgYesNo.lblTitle.Text = "Quit"
                        frmMsgYesNo.lblMsg.Text = "Do you want to quit ?"
                        frmMsgYesNo.ShowDialog(Me)
                        frmMsgYesNo.Dispose()
                        If YesNoClick = 1 Then Me.Close()
                    ElseIf (e.KeyCode = Keys.S And e.Alt = True) Or e.KeyCode = Keys.F2 Then
                        ' cmdSave is disabled during a save and when Load found the save
                        ' permissions missing, so this one check covers both.
                        If cmdSave.Enabled = False Then Exit Sub
                        Me.cmdSave_Click(sender, e)
                    End If
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Sets the shortcut captions that KpBackScreen1_ShortCutId matches by text, applies
    ''' permissions to Save, Delete and List, sizes the form to the screen, then loads the record
    ''' and handles duplication.
    ''' </summary>
    Private Sub frmItemCategoryGrp_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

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

        ' Editing an existing record without Modify, or lacking Add in any mode, disables Save and
        ' hides its caption; cmdSave_Click checks the Modify case again.
        If Not NewGlobalConstant.ConfUserControl.MasterDetails.ItemCategoryGroup_Modify And Me.ModMasterCode > Nothing Then
            Me.cmdSave.Enabled = False
            KpBackScreen1.lbl_Short3.Visible = False
        End If
        If Not NewGlobalConstant.ConfUserControl.MasterDetails.ItemCategoryGroup_Add Then
            Me.cmdSave.Enabled = False
            KpBackScreen1.lbl_Short3.Visible = False
        End If
        ' This overrides the earlier settings of lbl_Short4, so the Delete caption's final
        ' visibility depends only on the Delete and Modify permissions.
        KpBackScreen1.lbl_Short4.Visible = False
        If NewGlobalConstant.ConfUserControl.MasterDetails.ItemCategoryGroup_Delete And NewGlobalConstant.ConfUserControl.MasterDetails.ItemCategoryGroup_Modify Then KpBackScreen1.lbl_Short4.Visible = True

        If Not NewGlobalConstant.ConfUserControl.MasterDetails.ItemCategoryGroup_List Then KpBackScreen1.lbl_Short7.Visible = False
        KpBackScreen1.frm = Me

        ' Full screen width; height is screen height minus 112 and the form starts 22 pixels down,
        ' so a 768-high screen gives a 656-high form.
        Me.Height = CompInfo.ScreenHeight - 112
        Me.Width = CompInfo.ScreenWidth
        Me.Left = 0
        Me.Top = 22

        KpBackScreen1.Left = 0
        KpBackScreen1.Top = 0
        KpBackScreen1.lblTitle.Text = "Add Item Category Group Master"
        KpBackScreen1.TopGrpBox.BackColor = Color.FromArgb(64, 128, 200)
        KpBackScreen1.BottomGrp.BackColor = Color.FromArgb(64, 128, 200)
        KpBackScreen1.LeftGrpBox.BackColor = Color.FromArgb(235, 235, 250)
        KpBackScreen1.BackGroundScreen.BackColor = Color.FromArgb(235, 235, 250)
        Me.BackColor = Color.FromArgb(235, 235, 250)

        ' Order matters: the record must load while ModMasterCode still holds the source code, and
        ' txtName must be filled before the Copy of caption is built.
        If ModMasterCode > 0 Then ModifyMaster_Load()
        If Master_Duplicate Then
            KpBackScreen1.lblTitleSeries.Visible = True
            KpBackScreen1.lblTitleSeries.Text = "Copy of '" & txtName.TextBox1.Text & "'"
            ' Clearing the code makes the next save add a new record; the copy still carries the
            ' source name, which txtName_Text_Validate reports as existing, so the user has to
            ' rename it.
            Me.ModMasterCode = Nothing
            YesNoClick = Nothing
            With frmMsgOk
                .MsgImg.Image = My.Resources.AutoNo
                .lblTitle.Text = "Master duplicate !"
                .lblMsg.Text = "Master duplicated successfully. Change the name of the master to save it."
                .ShowDialog(Me)
                .Dispose()
            End With
        End If
    End Sub
    Private Sub lblClose_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Me.Hide()
        Me.Close()
    End Sub
    Private Sub lblMinimize_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Me.WindowState = FormWindowState.Minimized
    End Sub
    ''' <summary>
    ''' Set by the caller before ShowDialog, as the F12 duplicate path does; read only in
    ''' frmItemCategoryGrp_Load.
    ''' </summary>
    Public Master_Duplicate As Boolean
    ''' <summary>
    ''' Clears the global names meant for a caller, asks to quit, and closes on any nonzero answer;
    ''' only 0 keeps the form open.
    ''' </summary>
    Private Sub cmdQuit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdQuit.Click
        GlobalConstant.Master_F3 = ""
        GlobalConstant.Master_AltM = ""
        YesNoClick = Nothing
        frmMsgYesNo.MsgImg.Image = My.Resources.save
        frmMsgYesNo.lblTitle.Text = "Quit ?"
        frmMsgYesNo.lblMsg.Text = "Do you want to quit ?"
        frmMsgYesNo.ShowDialog(Me)
        frmMsgYesNo.Dispose()
        If YesNoClick = 0 Then
        Else
            Me.Close()
        End If
    End Sub
    ''' <summary>
    ''' Checks Modify permission for existing records and a non-blank name, then locks both buttons,
    ''' copies the fields into a record, resets the inputs and saves through SaveAllMaster. An
    ''' existing record closes the form afterwards; a new one leaves it open for the next entry
    ''' unless Master_F3New asks for the name to be returned.
    ''' </summary>
    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        If Not NewGlobalConstant.ConfUserControl.MasterDetails.ItemCategoryGroup_Modify And Me.ModMasterCode > Nothing Then
            YesNoClick = Nothing
            With frmMsgOk
                .MsgImg.Image = My.Resources.cry
                .lblTitle.Text = "Warning"
                .lblMsg.Text = "You are not authorized to Modify this master."
                .ShowDialog(Me)
                .Dispose()
            End With
            Exit Sub
        End If
        ' Len of the trimmed name compared with Nothing means a length of 0, so a name of only
        ' spaces is also rejected.
        If Len(Trim(txtName.TextBox1.Text)) = Nothing Then
            YesNoClick = Nothing
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = "Master Name is Blank. "
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            txtName.Focus()
            cmdSave.Enabled = True
            Exit Sub
        End If
        ' Disabling cmdQuit blocks every shortcut action in frmItemCategoryGrp_KeyDown until both
        ' buttons are re-enabled below.
        cmdSave.Enabled = False
        cmdQuit.Enabled = False
        Dim CategoryGroup As MasterStuctures.udtMasterAccCateGrp
        CategoryGroup.MasterCode = ModMasterCode
        CategoryGroup.Name = txtName.TextBox1.Text
        CategoryGroup.PrimaryGrp = MasterYesNo2TrueFalse(txtPrimary.TextBox1.Text)
        ' A primary group gets parent 0; otherwise the under-group name is turned back into a
        ' code.
        If txtPrimary.TextBox1.Text = "N" Then
            CategoryGroup.UnderGrp = GlobalConstant.C_MS.MasterName2Code(txtUnderGrp.TextBox1.Text, GlobalConstant.MasterType.ItemCategoryGroup, Nothing)
        Else
            CategoryGroup.UnderGrp = Nothing
        End If

        ' Inputs can be reset before saving because CategoryGroup already holds their values.
        txtName.TextBox1.Text = ""
        txtPrimary.TextBox1.Text = "N"
        txtName.Focus()

        Dim tmpMstr As New GlobalConstant.MasterDetails
        tmpMstr.Code = CategoryGroup.MasterCode
        tmpMstr.Name = CategoryGroup.Name
        tmpMstr.ParentGrp = CategoryGroup.UnderGrp
        tmpMstr.B1 = CategoryGroup.PrimaryGrp
        ' MC1 is built as "-1," then the parent code and a comma when there is one, then "-10":
        ' parent 1305 gives "-1,1305,-10", and a primary group gives "-1,-10".
        Dim tmpMC1 As String = "-1,"
        If tmpMstr.ParentGrp <> Nothing Then tmpMC1 &= tmpMstr.ParentGrp & ","
        tmpMstr.MC1 = tmpMC1 & "-10"

        MasterStuctures.SaveAllMaster(tmpMstr, MasterType.ItemCategoryGroup)
        ' When editing, the form closes after saving; in add mode it stays open and the buttons
        ' are re-enabled.
        If ModMasterCode > Nothing Then Me.Close()
        cmdSave.Enabled = True
        cmdQuit.Enabled = True
        If Master_F3New Then
            GlobalConstant.Master_F3 = tmpMstr.Name
            Master_F3New = False
            Me.Close()
        End If
    End Sub
    ''' <summary>
    ''' Skipped while the pointer is over Quit. A blank name is reported only when
    ''' CompInfo.refreshTest is on; then any name that resolves to a group other than the one being
    ''' edited is reported as taken, with a separate message if that group is deactivated.
    ''' </summary>
    Private Sub txtName_Text_Validate(ByVal sender As Object) Handles txtName.Text_Validate
        If CompInfo.bValidateTextBox = False Then Exit Sub
        If Len(Trim(txtName.TextBox1.Text)) = Nothing And CompInfo.refreshTest = True Then
            YesNoClick = Nothing
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = "Master Name is Blank. "
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            txtName.Focus()
        End If
        ' Example: editing code 1500 named Spares and keeping the name resolves to 1500, equal to
        ' ModMasterCode, so no message appears; in add or duplicate mode ModMasterCode is 0, so
        ' any existing name is reported.
        If GlobalConstant.C_MS.MasterName2Code(txtName.TextBox1.Text, MasterType.ItemCategoryGroup, Nothing) > Nothing _
        And ModMasterCode <> GlobalConstant.C_MS.MasterName2Code(txtName.TextBox1.Text, GlobalConstant.MasterType.ItemCategoryGroup, Nothing) Then
            Dim tmp_ChkStatus As String
            If GlobalConstant.C_MS.IsMasterDeactivate(GlobalConstant.C_MS.MasterName2Code(txtName.TextBox1.Text.Replace("'", "''"), MasterType.ItemCategoryGroup, Nothing)) Then
                tmp_ChkStatus = "Master Name Already Exists as Deactivated Master."
            Else
                tmp_ChkStatus = "Master Name Already Exists."
            End If
            YesNoClick = Nothing
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = tmp_ChkStatus
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            txtName.Focus()
        End If
    End Sub
    Private Sub txtPrimary_Text_Change(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtPrimary.Text_Change
        ' Primary "N" reveals the under-group field and moves focus to it; any other value hides
        ' it and moves focus to Save, consistent with ModifyMaster_Load.
        If txtPrimary.TextBox1.Text = "N" Then
            Label2.Enabled = True
            txtUnderGrp.Visible = True
            txtUnderGrp.Focus()
        Else
            Label2.Enabled = False
            txtUnderGrp.Visible = False
            cmdSave.Focus()
        End If
    End Sub
    Private Sub LblCheckListDetail_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LblCheckListDetail.Click
        ' Opens the code-history report for the current record, passing ModMasterCode as its only
        ' filter.
        Dim frmReport As New frmReportLst
        frmReport.NewMasterType = "Mastercodehistory"
        frmReport.ReportFilters.Add(Me.ModMasterCode)
        frmReport.ShowDialog(Me)
        frmReport.Dispose()
    End Sub
    Private Sub txtName_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtName.Text_KeyDown
        ' F7 in an empty name box fills it with the name of the item category group with the
        ' highest code; typed text is never overwritten because the name must be blank.
        If e.KeyCode = Keys.F7 And Len(Trim(txtName.TextBox1.Text)) = Nothing Then
            Dim tmpRs As New ADODB.Recordset
            tmpRs.CursorLocation = ADODB.CursorLocationEnum.adUseClient
            tmpRs = GlobalConstant.C_EQ.RunSqlQueryReturn("SELECT top 1 Name FROM Master1  where mastertype =" & MasterType.ItemCategoryGroup & " order by code desc ", 1)
            If tmpRs.RecordCount > 0 Then txtName.TextBox1.Text = tmpRs.Fields("Name").Value
        End If
    End Sub
End Class
