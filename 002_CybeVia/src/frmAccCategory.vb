' Adds, modifies, duplicates and deletes one account category master, which holds a name, an
' under-group and one of three category choices. A nonzero ModMasterCode puts the form in modify
' mode: Load fills the fields through ModifyMaster_Load, and Save passes that code to
' SetAccountCategoryMaster, while a zero code saves a new master. Shortcuts arrive two ways, from
' the form's KeyDown and from KpBackScreen1's ShortCutId event matched by label text, and both
' share the global CopiedMaster, YesNoClick, Master_F3 and Master_AltM values with other forms.
' Callers must set ModMasterCode, Master_Duplicate or Master_F3New before showing the form,
' because Load reads them only once.
Imports GALRAZO.MasterConfig

Public Class frmAccCategory
    ''' <summary>
    ''' Set by a caller that opens this form to create a master on the fly; after a save it makes
    ''' the saved name go into Master_F3 and closes the form.
    ''' </summary>
    Public Master_F3New As Boolean
    ''' <summary>
    ''' Zero means add mode. A positive value is the code of the master shown, and Save passes it on
    ''' as MasterCode.
    ''' </summary>
    Public ModMasterCode As Integer = 0
    Public tmpMasterType As Integer = 0
    ''' <summary>
    ''' When true, Load fills the fields from ModMasterCode and then resets the code to zero, so
    ''' Save creates a new master from the copied values.
    ''' </summary>
    Public Master_Duplicate As Boolean

    ''' <summary>
    ''' Steps to the previous master. LoadPrvMasterCode gives a name relative to the current one,
    ''' its quotes are doubled, and MasterName2Code with type 101 turns that name into a code. A
    ''' zero result restores the old code from rtint and shows a no-more-records message; otherwise
    ''' the record is reloaded.
    ''' </summary>
    Private Sub PageUp_MasterPrv()
        Dim rtint As Long
        ' In add mode there is no current record to step from.
        If ModMasterCode = 0 Then Exit Sub
        rtint = ModMasterCode
        ModMasterCode = GlobalConstant.C_MS.MasterName2Code(GlobalConstant.LoadPrvMasterCode(txtName.TextBox1.Text, "Item").Replace("'", "''"), 101, 0)
        If ModMasterCode = 0 Then
            ModMasterCode = rtint
            frmMsgOk.MsgImg.Image = My.Resources.cry
            frmMsgOk.lblTitle.Text = "Previous Voucher "
            frmMsgOk.lblMsg.Text = "No More Records Found."
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
        ElseIf ModMasterCode = 0 Then
            ModMasterCode = GlobalConstant.C_MS.MasterName2Code(GlobalConstant.LoadPrvMasterCode(txtName.TextBox1.Text, "Item").Replace("'", "''"), 101, 0)
            ModifyMaster_Load()
        Else
            ModifyMaster_Load()
        End If
    End Sub
    ''' <summary>
    ''' Steps to the next master by the same name-to-code lookup as PageUp_MasterPrv, then reloads
    ''' the fields.
    ''' </summary>
    Private Sub PageDown_MasterNext()
        If ModMasterCode = 0 Then Exit Sub
        Dim OldMasterCode As Long = ModMasterCode
        ModMasterCode = GlobalConstant.C_MS.MasterName2Code(GlobalConstant.LoadNextMasterCode(txtName.TextBox1.Text, "Item").Replace("'", "''"), 101, 0)

        ' The end of the list is recognised when the lookup returns the code already shown.
        If OldMasterCode = ModMasterCode Then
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
    ''' Fills the fields for whatever code is in ModMasterCode. Paste sets that code only for the
    ''' duration of this call, so this method must read nothing else that paste changes.
    ''' </summary>
    Private Sub ModifyMaster_Load()
        KpBackScreen1.lblTitle.Text = "Modify Account Category Master"
        Dim UdtAccCategory As GALRAZO.MasterConfig.udtMasterAccCategory
        Dim rsTmp As ADODB.Recordset
        UdtAccCategory = GlobalConstant.C_MConfig.LoadAccCateMaster(ModMasterCode)
        txtName.TextBox1.Text = UdtAccCategory.Name
        ' The under-group is stored as a code and turned back into a name for display.
        txtUnderGrp.TextBox1.Text = GlobalConstant.C_MS.MasterCode2Name(UdtAccCategory.UnderGrp)
        ' SelectCatagory is an index into the three items Load adds (0 Category1, 1 Category2, 2
        ' Both), so the list must be filled before this runs; Load fills it before calling here.
        txtCategory.ListBox1.SelectedIndex = UdtAccCategory.SelectCatagory
        txtCategory.TextBox1.Text = txtCategory.ListBox1.Text


        ' The audit text is built only when both settings are on, in the form "(Added By - user
        ' date  ;   Modify By - user date)".
        If GlobalConstant.ConfGeneralVij.EnableUserDetailVchMaster And GlobalConstant.ConfGeneralVij.EnableDataCheckList Then
            LblCheckListDetail.Visible = True
            LblCheckListDetail.Text = "("
            rsTmp = New ADODB.Recordset()
            rsTmp.CursorLocation = ADODB.CursorLocationEnum.adUseClient
            ' Rows with method 1 record the creation; only the first row returned is read.
            rsTmp = GlobalConstant.C_EQ.RunSqlQueryReturn("select username,entrydate from checklist where type=1 and method=1 and vchcode=" & ModMasterCode & "", 1)

            If rsTmp.RecordCount > 0 Then
                LblCheckListDetail.Text = LblCheckListDetail.Text & "Added By - " & rsTmp.Fields("username").Value & "  " & rsTmp.Fields("entrydate").Value
            End If
            ' The label starts as "(" (length 1), so a length over 5 means the added-by part was
            ' appended, and only then is the separator added.
            If Len(Trim(LblCheckListDetail.Text)) > 5 Then
                LblCheckListDetail.Text = LblCheckListDetail.Text & "  ;  "
            End If

            ' Rows with method 2 record modifications; sorting on entrydate1 descending with top 1
            ' picks the newest.
            rsTmp = GlobalConstant.C_EQ.RunSqlQueryReturn("select top 1 username,entrydate from checklist where type=1 and method=2 and vchcode=" & ModMasterCode & " order by entrydate1 desc", 1)
            If rsTmp.RecordCount > 0 Then
                LblCheckListDetail.Text = LblCheckListDetail.Text & " Modify By - " & rsTmp.Fields("username").Value & "  " & rsTmp.Fields("entrydate").Value
            End If

            LblCheckListDetail.Text = LblCheckListDetail.Text & ")"
        Else
            LblCheckListDetail.Visible = False
        End If

    End Sub
    ''' <summary>
    ''' Dispatches on the sender's text, which must equal the label strings set in Load character
    ''' for character (for example "F12- Copy/Duplicate" has no space before the dash). Renaming a
    ''' label in Load means changing the matching string here.
    ''' </summary>
    Private Sub KpBackScreen1_ShortCutId(sender As Object, e As EventArgs) Handles KpBackScreen1.ShortCutId
        If sender.text = "Alt F1 - Help" Then
            frmMsgOk.MsgImg.Image = My.Resources.Question
            frmMsgOk.lblTitle.Text = "Alert !"
            frmMsgOk.lblMsg.Text = "Help file Coming Soon."
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
        ElseIf sender.text = "Esc - Quit" Then
            Me.Close()
        ElseIf sender.text = "F2/Alt S - Save" Then
            ' Load disables cmdSave when the user lacks the right to add or modify, so this check
            ' carries those rights over to the shortcut.
            If Not cmdSave.Enabled Then Exit Sub
            cmdSave_Click(sender, e)
        ElseIf sender.text = "Alt F - Configuration" Then
            frmShortCut.lblTitle.Text = "Configuration Type"
            frmShortCut.ShowDialog(Me)
            frmShortCut.Dispose()
        ElseIf sender.text = "Alt C - Copy" Then

            frmMsgOk.MsgImg.Image = My.Resources.smile
            frmMsgOk.lblTitle.Text = "Master Copied !"
            frmMsgOk.lblMsg.Text = "Master Copied to Clip Board."
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            ' In add mode this stores 0, which paste treats as an empty clip board.
            CopiedMaster = ModMasterCode
        ElseIf sender.text = "Alt V - Paste" Then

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
                frmMsgYesNo.lblMsg.Text = GlobalConstant.C_MS.MasterCode2Name(CopiedMaster)
                frmMsgYesNo.ShowDialog(Me)
                frmMsgYesNo.Dispose()
                ' Both 0 and 27 cancel; any other result pastes.
                If YesNoClick = 0 Or YesNoClick = 27 Then
                    Exit Sub
                Else
                    ' The copied master's fields are loaded and the code is then put back to 0, so
                    ' a save creates a new master with the pasted values and leaves the copied one
                    ' untouched.
                    ModMasterCode = CopiedMaster
                    ModifyMaster_Load()
                    ModMasterCode = 0
                End If
            End If

        ElseIf sender.text = "F12- Copy/Duplicate" Then
            ' YesNoClick is preset to 1 before the dialog. A result of 0 afterwards leads to the
            ' duplicate branch, and 1 with a loaded master leads to the copy branch.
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
                ' The duplicate form gets ModMasterCode to load the record's fields, and saves
                ' them as a new master.
                Dim fm As New frmAccCategory
                CopiedMaster = ModMasterCode
                fm.KpBackScreen1.lblTitle.Text = "Duplicate  Master"
                ' The new instance gets the code and Master_Duplicate, so its own Load fills the
                ' fields and then clears its code before the user saves.
                fm.ModMasterCode = ModMasterCode
                fm.Master_Duplicate = True
                fm.ShowDialog(Me)
                fm.Dispose()
            ElseIf YesNoClick = 1 And ModMasterCode > 0 Then
                frmMsgOk.MsgImg.Image = My.Resources.smile
                frmMsgOk.lblTitle.Text = "Master Copied !"
                frmMsgOk.lblMsg.Text = "Master Copied to Clip Board."
                frmMsgOk.ShowDialog(Me)
                frmMsgOk.Dispose()
                CopiedMaster = ModMasterCode
            Else
            End If
        ElseIf sender.text = "F8/Alt D - Delete" And (ModMasterCode > 0) Then


            ' Codes below 1390 are refused as predefined: code 1389 gets the refusal, while 1390
            ' gets the confirmation. Rights are not checked on this route; Load shows the Delete
            ' label only when both the delete and the modify rights are held.
            If ModMasterCode < 1390 Then
                YesNoClick = 0
                frmMsgOk.MsgImg.Image = My.Resources.delete
                frmMsgOk.lblTitle.Text = "Delete Voucher ?"
                frmMsgOk.lblMsg.Text = "Can't Delete. It is predefined master."
                frmMsgOk.ShowDialog(Me)
                frmMsgOk.Dispose()
            Else
                YesNoClick = 0
                frmMsgYesNo.MsgImg.Image = My.Resources.delete
                frmMsgYesNo.lblTitle.Text = "Delete Voucher ?"
                frmMsgYesNo.lblMsg.Text = "Do you want to delete this Master ?"
                frmMsgYesNo.ShowDialog(Me)
                frmMsgYesNo.Dispose()
                If YesNoClick = 0 Or YesNoClick = 27 Then
                    Exit Sub
                Else
                    ' The form closes after a delete, since it no longer has a record to show.
                    MasterStuctures.DeleteMaster(ModMasterCode, 0)
                    Me.Close()
                End If
            End If
        ElseIf sender.text = "F11 - Show List" Then
            ' Without the list right the shortcut does nothing, matching Load hiding its label.
            If Not NewGlobalConstant.ConfUserControl.MasterDetails.AccountCategory_List Then Exit Sub
            frmMasterList.NewMasterType = 101
            frmMasterList.ShowDialog(Me)
            frmMasterList.Dispose()
        End If
    End Sub
    ''' <summary>
    ''' Forwards each key to KpBackScreen1, then handles the specific shortcuts itself. cmdQuit is
    ''' disabled only while cmdSave_Click is saving, so the repeated checks on it block shortcuts
    ''' during a save.
    ''' </summary>
    Private Sub frmAccCategory_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        ' The lookup key is the modifier flag as text followed by the numeric key code; Alt+S
        ' gives "True83". Alt and Control with the same key build the same string.
        If ShortcutUniverse(CStr(e.Alt) & CStr(e.KeyCode)) Or ShortcutUniverse(CStr(e.Control) & CStr(e.KeyCode)) Then
            If cmdQuit.Enabled = False Then Exit Sub
            KpBackScreen1.ShortcutUniverse.Text = "True" & e.KeyCode
        Else
            ' List boxes and grids keep the keys for their own navigation, so they are not
            ' forwarded from those controls.
            If Me.ActiveControl.GetType().Name <> "KPListBox" And Me.ActiveControl.GetType().Name <> "KPGridW" Then
                If cmdQuit.Enabled = False Then Exit Sub
                KpBackScreen1.ShortcutUniverse.Text = e.KeyCode
            End If
            ' Alt+V repeats the paste logic of the ShortCutId handler, including putting the code
            ' back to 0 afterwards.
            If e.KeyCode = Keys.V And e.Alt = True Then
                If cmdQuit.Enabled = False Then Exit Sub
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
                    frmMsgYesNo.lblMsg.Text = GlobalConstant.C_MS.MasterCode2Name(CopiedMaster)
                    frmMsgYesNo.ShowDialog(Me)
                    frmMsgYesNo.Dispose()
                    If YesNoClick = 0 Or YesNoClick = 27 Then
                        Exit Sub
                    Else
                        ModMasterCode = CopiedMaster
                        ModifyMaster_Load()
                        ModMasterCode = 0
                    End If
                End If
            ElseIf e.KeyCode = Keys.Escape Then
                If cmdQuit.Enabled = False Then Exit Sub
                ' Clearing these before quitting ensures that a caller waiting for a new or
                ' modified name sees none.
                Master_F3 = ""
                Master_AltM = ""
                YesNoClick = 0
                frmMsgYesNo.MsgImg.Image = My.Resources.AutoNo
                frmMsgYesNo.lblTitle.Text = "Quit"
                frmMsgYesNo.lblMsg.Text = "Do you want to quit ?"
                frmMsgYesNo.ShowDialog(Me)
                frmMsgYesNo.Dispose()
                ' Only a result of 1 closes the form.
                If YesNoClick = 1 Then Me.Close()
            ElseIf (e.KeyCode = Keys.S And e.Alt = True) Or e.KeyCode = Keys.F2 Then
                If Not cmdSave.Enabled Then Exit Sub
                cmdSave_Click(sender, e)
            ElseIf (e.KeyCode = Keys.F1 And e.Alt = True) Then
                frmMsgOk.MsgImg.Image = My.Resources.Question
                frmMsgOk.lblTitle.Text = "Alert !"
                frmMsgOk.lblMsg.Text = "Help file Coming Soon."
                frmMsgOk.ShowDialog(Me)
                frmMsgOk.Dispose()
            ElseIf e.KeyCode = Keys.F11 And e.Alt = False Then
                If cmdQuit.Enabled = False Then Exit Sub
                If Not NewGlobalConstant.ConfUserControl.MasterDetails.AccountCategory_List Then Exit Sub
                frmMasterList.NewMasterType = 101
                frmMasterList.ShowDialog(Me)
                frmMasterList.Dispose()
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
                If YesNoClick = 0 Then
                    Dim fm As New frmAccCategory
                    CopiedMaster = ModMasterCode
                    fm.KpBackScreen1.lblTitle.Text = "Duplicate  Master"
                    fm.ModMasterCode = ModMasterCode
                    fm.Master_Duplicate = True
                    fm.ShowDialog(Me)
                    fm.Dispose()
                ElseIf YesNoClick = 1 And ModMasterCode > 0 Then
                    frmMsgOk.MsgImg.Image = My.Resources.smile
                    frmMsgOk.lblTitle.Text = "Master Copied !"
                    frmMsgOk.lblMsg.Text = "Master Copied to Clip Board."
                    frmMsgOk.ShowDialog(Me)
                    frmMsgOk.Dispose()
                    CopiedMaster = ModMasterCode
                    Exit Sub
                Else
                End If
            ElseIf ((e.KeyCode = Keys.D And e.Alt = True) Or e.KeyCode = Keys.F8) And (ModMasterCode > 0) And (NewGlobalConstant.ConfUserControl.MasterDetails.AccountCategory_Delete And NewGlobalConstant.ConfUserControl.MasterDetails.AccountCategory_Modify) Then
                If cmdQuit.Enabled = False Then Exit Sub
                ' Codes below 1390 get the predefined refusal, as in the ShortCutId handler.
                If ModMasterCode < 1390 Then
                    YesNoClick = 0
                    frmMsgOk.MsgImg.Image = My.Resources.delete
                    frmMsgOk.lblTitle.Text = "Delete Master ?"
                    frmMsgOk.lblMsg.Text = "Can't Delete. It is predefined master."
                    frmMsgOk.ShowDialog(Me)
                    frmMsgOk.Dispose()

                ElseIf ModMasterCode > 0 Then
                    YesNoClick = 0
                    frmMsgYesNo.MsgImg.Image = My.Resources.delete
                    frmMsgYesNo.lblTitle.Text = "Delete Master ?"
                    frmMsgYesNo.lblMsg.Text = "Do you want to delete this Master ?"
                    frmMsgYesNo.ShowDialog(Me)
                    frmMsgYesNo.Dispose()
                    If YesNoClick = 0 Or YesNoClick = 27 Then
                        Exit Sub
                    Else
                        MasterStuctures.DeleteMaster(ModMasterCode, 0)
                        Me.Close()
                    End If
                End If
            End If
        End If

    End Sub
    ''' <summary>
    ''' Sizes the form, fills the category list, labels the shortcuts, applies user rights and,
    ''' given a code, loads the record. The order matters: the list must exist before
    ''' ModifyMaster_Load sets its index, and the duplicate override must come after the rights
    ''' checks so that it can replace their result.
    ''' </summary>
    Private Sub frmCategory_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        KpBackScreen1.frm = Me
        ' The form spans the full screen width at left 0, top 22, and is 112 pixels shorter than
        ' the screen.
        Me.Height = CompInfo.ScreenHeight - 112
        Me.Width = CompInfo.ScreenWidth
        Me.Left = 0
        Me.Top = 22
        KpBackScreen1.Left = 0
        KpBackScreen1.Top = 0

        KpBackScreen1.lblTitle.Text = "Add Account Category Master"
        KpBackScreen1.TopGrpBox.BackColor = Color.FromArgb(64, 128, 200)
        KpBackScreen1.BottomGrp.BackColor = Color.FromArgb(64, 128, 200)
        KpBackScreen1.LeftGrpBox.BackColor = Color.FromArgb(235, 235, 250)
        KpBackScreen1.BackGroundScreen.BackColor = Color.FromArgb(235, 235, 250)
        Me.BackColor = Color.FromArgb(235, 235, 250)
        ' This item order defines the stored SelectCatagory values 0, 1 and 2.
        txtCategory.ListBox1.Items.Add("Category1")
        txtCategory.ListBox1.Items.Add("Category2")
        txtCategory.ListBox1.Items.Add("Both")
        txtCategory.TextBox1.Text = "Category1"
        txtCategory.ListBox1.SelectedIndex = 0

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

        ' The delete and copy/duplicate labels apply only to an existing master.
        If ModMasterCode > 0 Then
            KpBackScreen1.lbl_Short4.Visible = True
            KpBackScreen1.lbl_Short5.Visible = True
        End If

        ' In modify mode the modify right decides Save; in add mode the add right decides it.
        If (Not (NewGlobalConstant.ConfUserControl.MasterDetails.AccountCategory_Modify)) And (ModMasterCode > 0) Then
            cmdSave.Enabled = False
            KpBackScreen1.lbl_Short3.Visible = False
        ElseIf (Not (NewGlobalConstant.ConfUserControl.MasterDetails.AccountCategory_Add)) And (ModMasterCode = 0) Then
            cmdSave.Enabled = False
            KpBackScreen1.lbl_Short3.Visible = False
        End If

        ' Hidden again so that the rights check below alone decides whether Delete is shown.
        KpBackScreen1.lbl_Short4.Visible = False
        If (NewGlobalConstant.ConfUserControl.MasterDetails.AccountCategory_Delete) And (NewGlobalConstant.ConfUserControl.MasterDetails.AccountCategory_Modify) And (ModMasterCode > 0) Then
            KpBackScreen1.lbl_Short4.Visible = True
        End If
        If (Not NewGlobalConstant.ConfUserControl.MasterDetails.AccountCategory_List) Then
            KpBackScreen1.lbl_Short7.Visible = False
        End If

        ' Loading happens last, after every label and right has been set.
        If ModMasterCode > 0 Then
            ModifyMaster_Load()
            ' Clearing the code turns Save into an add, so Save now follows the add right rather
            ' than the modify right checked above.
            If Master_Duplicate Then
                ModMasterCode = 0
                cmdSave.Enabled = NewGlobalConstant.ConfUserControl.MasterDetails.AccountCategory_Add
                KpBackScreen1.lbl_Short3.Visible = cmdSave.Enabled
            End If
        End If

    End Sub
    Private Sub lblClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.Hide()
        Me.Close()
    End Sub
    Private Sub lblMinimize_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.WindowState = FormWindowState.Minimized
    End Sub
    ''' <summary>
    ''' Confirms before closing. Any result other than 0, including 27, closes here, while the
    ''' Escape key closes only on 1.
    ''' </summary>
    Private Sub cmdQuit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdQuit.Click
        Master_F3 = ""
        Master_AltM = ""
        YesNoClick = 0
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
    ''' Checks rights and the name, confirms, then writes the master with the current user. After
    ''' the save, modify mode closes and returns the name in Master_AltM, F3-new mode closes and
    ''' returns it in Master_F3, and plain add mode clears the name and stays open for the next
    ''' entry.
    ''' </summary>
    Private Sub cmdSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        Dim UdtAccCategroy As udtMasterAccCategory

        ' The modify right is checked again at save time, whichever route led to the save.
        If (Not (NewGlobalConstant.ConfUserControl.MasterDetails.AccountCategory_Modify)) And (ModMasterCode > 0) Then
            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.cry
            frmMsgOk.lblTitle.Text = "Warning"
            frmMsgOk.lblMsg.Text = "You are not authorized to Modify this master."
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
        ElseIf Len(Trim((txtName.TextBox1.Text))) = 0 Then
            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = "Master Name is Blank. "
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            txtName.Focus()
            cmdSave.Enabled = True

        Else
            YesNoClick = 0
            frmMsgYesNo.MsgImg.Image = My.Resources.save
            frmMsgYesNo.lblTitle.Text = "Save ?"
            frmMsgYesNo.lblMsg.Text = "Save this Master ?"
            frmMsgYesNo.ShowDialog(Me)
            frmMsgYesNo.Dispose()
            ' Only 0 aborts at this point.
            If YesNoClick = 0 Then
                Exit Sub
            End If
            ' Disabling cmdQuit marks the form as busy, so KeyDown and the dialogs ignore
            ' shortcuts until the save finishes.
            cmdSave.Enabled = False
            cmdQuit.Enabled = False
            ' A code of 0 here marks a new master; a positive code marks the record being
            ' modified.
            UdtAccCategroy.MasterCode = ModMasterCode
            UdtAccCategroy.Name = txtName.TextBox1.Text
            UdtAccCategroy.SelectCatagory = txtCategory.ListBox1.SelectedIndex
            If txtUnderGrp.Enabled Then
                ' The under-group name is converted to its code with master type 113.
                UdtAccCategroy.UnderGrp = GlobalConstant.C_MS.MasterName2Code(txtUnderGrp.TextBox1.Text, 113, 0)
            Else
                UdtAccCategroy.UnderGrp = 0
            End If
            UdtAccCategroy.UnderGrp = GlobalConstant.C_MS.MasterName2Code(Me.txtUnderGrp.TextBox1.Text, 113, 0)
            GlobalConstant.C_MConfig.SetAccountCategoryMaster(UdtAccCategroy, CompInfo.CurrentUser)
            ' The name is cleared before the close checks, so in add mode the form is ready for
            ' the next entry.
            txtName.TextBox1.Text = ""
            txtName.Focus()
            ' Close does not stop this method, so the lines below still run after it.
            If ModMasterCode > 0 Then
                Master_AltM = UdtAccCategroy.Name
                Me.Close()
            End If
            If Master_F3New = True Then
                Master_F3 = UdtAccCategroy.Name
                Master_F3New = False
                Me.Close()
            End If
            ' Re-enabled only for the add-mode case in which the form stays open.
            cmdSave.Enabled = True
            cmdQuit.Enabled = True
        End If
    End Sub
    ''' <summary>
    ''' While the pointer is over Quit, txtName_Validated skips its checks, so leaving a blank or
    ''' duplicate name does not pull focus back before Quit is clicked.
    ''' </summary>
    Private Sub cmdQuit_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdQuit.MouseEnter
        CompInfo.bValidateTextBox = False
    End Sub
    Private Sub cmdQuit_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdQuit.MouseLeave
        CompInfo.bValidateTextBox = True
    End Sub
    ''' <summary>
    ''' F3 (key code 114) or Alt+C (67) opens the group form in add mode, and Alt or Ctrl with M
    ''' (77) opens it in modify mode for the group typed in the field. Either way the name saved
    ''' there comes back through a global and becomes the field's only list item.
    ''' </summary>
    Private Sub txtUnderGrp_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtUnderGrp.Text_KeyDown
        If e.KeyCode = 114 Or (e.KeyCode = 67 And e.Alt = True) Then
            ' Without the group add right the key does nothing.
            If Not NewGlobalConstant.ConfUserControl.MasterDetails.AccountCategoryGroup_Add Then Exit Sub
            frmAccCategoryGrp.Master_F3New = True
            GlobalConstant.Master_F3 = ""
            frmAccCategoryGrp.KpBackScreen1.lblTitle.Text = "Account Category Group Master - Add"
            frmAccCategoryGrp.ShowDialog(Me)
            frmAccCategoryGrp.Dispose()

            ' An empty value means the group form closed without saving.
            If Master_F3 = "" Then Exit Sub
            txtUnderGrp.ListBox1.Items.Clear()
            txtUnderGrp.ListBox1.Items.Add(GlobalConstant.Master_F3)
            txtUnderGrp.ListBox1.SelectedIndex = 0
            Me.txtUnderGrp.TextBox1.Text = GlobalConstant.Master_F3
            ' Cleared so that a later form does not pick up this name.
            GlobalConstant.Master_F3 = ""
        End If
        If (e.Alt = True And e.KeyCode = 77) Or (e.Control = True And e.KeyCode = 77) Then
            If Not NewGlobalConstant.ConfUserControl.MasterDetails.AccountCategoryGroup_Modify Then Exit Sub
            frmAccCategoryGrp.KpBackScreen1.lblTitle.Text = "Modify Account Category Group Master"
            ' The group's code is found by name with master type 113, the same type used when
            ' saving the under-group.
            frmAccCategoryGrp.ModMasterCode = GlobalConstant.C_MS.MasterName2Code(txtUnderGrp.TextBox1.Text, 113, 0)
            frmAccCategoryGrp.ShowDialog(Me)
            frmAccCategoryGrp.Dispose()
            ' An empty value means the group form closed without a modification.
            If Master_AltM = "" Then Exit Sub
            txtUnderGrp.ListBox1.Items.Clear()
            txtUnderGrp.ListBox1.Items.Add(GlobalConstant.Master_AltM)
            txtUnderGrp.ListBox1.SelectedIndex = 0
            Me.txtUnderGrp.TextBox1.Text = GlobalConstant.Master_AltM
            GlobalConstant.Master_AltM = ""
        End If
    End Sub
    Private Sub txtName_Text_Validate(ByVal sender As Object) Handles txtName.Text_Validate

    End Sub
    ''' <summary>
    ''' Runs after focus leaves the name. A blank name is rejected only while refreshTest is set. A
    ''' name that resolves to a type 101 code other than ModMasterCode is a duplicate. In add mode
    ''' (code 0) any existing match fails, while in modify mode the record's own name resolves to
    ''' its own code and passes.
    ''' </summary>
    Private Sub txtName_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtName.Validated
        Dim rsTmp As String
        ' bValidateTextBox is false while the pointer is over Quit, so these checks are skipped
        ' then.
        If CompInfo.bValidateTextBox = False Then Exit Sub
        If Len(Trim((txtName.TextBox1.Text))) = 0 And CompInfo.refreshTest = True Then
            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = "Master Name is Blank. "
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            CompInfo.EnterKey_NotValid = True
            txtName.Focus()
        ElseIf GlobalConstant.C_MS.MasterName2Code(txtName.TextBox1.Text, 101, 0) > 0 And ModMasterCode <> GlobalConstant.C_MS.MasterName2Code(txtName.TextBox1.Text, 101, 0) Then

            ' The message says whether the existing master is deactivated, so the user knows why a
            ' name missing from the lists is still taken.
            If GlobalConstant.C_MS.IsMasterDeactivate(GlobalConstant.C_MS.MasterName2Code(txtName.TextBox1.Text.Replace("'", "''"), 101, 0)) = True Then
                rsTmp = "Master Name Already Exists as Deactivated Master."
            Else
                rsTmp = "Master Name Already Exists."
            End If
            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = rsTmp
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            txtName.Focus()
        End If
    End Sub
    ''' <summary>
    ''' Opens the history report filtered to this master's code; in add mode the filter is 0.
    ''' </summary>
    Private Sub LblCheckListDetail_Click(sender As Object, e As EventArgs) Handles LblCheckListDetail.Click
        Dim RptFrm As New frmReportLst
        RptFrm.NewMasterType = "Mastercodehistory"
        RptFrm.ReportFilters.Add(ModMasterCode)
        RptFrm.ShowDialog(Me)
        RptFrm.Dispose()
    End Sub
    ''' <summary>
    ''' F7 (key code 118) on an empty name fills in the name of the type 101 master with the highest
    ''' code. It does nothing if a name is already typed.
    ''' </summary>
    Private Sub txtName_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtName.Text_KeyDown
        Dim ADO_Rec As ADODB.Recordset
        If e.KeyCode = 118 And Len(Trim((txtName.TextBox1.Text))) = 0 Then
            ADO_Rec = New ADODB.Recordset()
            ADO_Rec.CursorLocation = ADODB.CursorLocationEnum.adUseClient
            ADO_Rec = GlobalConstant.C_EQ.RunSqlQueryReturn("SELECT top 1 Name FROM Master1  where mastertype =101 order by code desc ", 1)
            If ADO_Rec.RecordCount > 0 Then
                txtName.TextBox1.Text = ADO_Rec.Fields("Name").Value
            End If
        End If
    End Sub


End Class
