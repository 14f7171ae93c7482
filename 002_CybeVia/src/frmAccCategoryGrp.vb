''' <summary>
''' Edits one account category group master of master type 113. A code of 0 means a new entry, and a
''' positive code means an existing record that ModifyMaster_Load reads. With Master_Duplicate set,
''' the form loads a record and then drops its code, so saving adds a copy. Keys and clicks on
''' KpBackScreen1's shortcut labels lead to the same actions (save, delete, copy, paste, duplicate,
''' list, quit), each confirmed through the shared frmMsgOk or frmMsgYesNo dialogs, whose answer
''' comes back in YesNoClick. Shared state links this form to others: CopiedMaster holds a copied
''' code, Master_F3 and Master_AltM return a saved name to the caller, and bValidateTextBox and
''' refreshTest gate name validation.
''' </summary>
Public Class frmAccCategoryGrp
    ''' <summary>
    ''' When True, a successful save of a new record hands its name back through the shared
    ''' Master_F3, clears this flag and closes the form.
    ''' </summary>
    Public Master_F3New As Boolean
    ''' <summary>
    ''' Code of the record being edited, with 0 for a new record. Paste and duplicate set it only
    ''' long enough to load fields, then return it to 0 so the next save adds a record.
    ''' </summary>
    Public ModMasterCode As Integer = 0
    Public tmpMasterType As Integer = 0
    ''' <summary>
    ''' Set by the caller before showing. Load fills the fields from ModMasterCode and then zeroes
    ''' the code, and the Add right rather than Modify then decides whether Save is enabled.
    ''' </summary>
    Public Master_Duplicate As Boolean

    ''' <summary>
    ''' Steps to the record before the current name: the neighbour's name has its quotes doubled and
    ''' is turned back into a type-113 code. A result of 0 means there is no earlier record, so the
    ''' old code is restored and a message shown; otherwise the fields are reloaded. Does nothing on
    ''' a new record.
    ''' </summary>
    Private Sub PageUp_MasterPrv()
        Dim _tmpMasterCode As Long
        If ModMasterCode = 0 Then Exit Sub
        _tmpMasterCode = ModMasterCode
        ModMasterCode = C_MS.MasterName2Code(LoadPrvMasterCode(txtName.TextBox1.Text, "Item").Replace("'", "''"), 113)
        If ModMasterCode = 0 Then
            ModMasterCode = _tmpMasterCode
            frmMsgOk.MsgImg.Image = My.Resources.Cry
            frmMsgOk.lblTitle.Text = "Previous Voucher "
            frmMsgOk.lblMsg.Text = "No More Records Found."
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
        Else
            If ModMasterCode = 0 Then ModMasterCode = C_MS.MasterName2Code(LoadPrvMasterCode(txtName.TextBox1.Text, "Item").Replace("'", "''"), 113)
            ModifyMaster_Load()
        End If
    End Sub

    ''' <summary>
    ''' Steps forward the same way, but the end is recognised when the lookup returns the unchanged
    ''' code, so no restore is needed before the message.
    ''' </summary>
    Private Sub PageDown_MasterNext()
        Dim _tmpMasterCode As Long
        If ModMasterCode = 0 Then Exit Sub
        _tmpMasterCode = ModMasterCode
        ModMasterCode = C_MS.MasterName2Code(LoadNextMasterCode(txtName.TextBox1.Text, "Item").Replace("'", "''"), 113)
        If _tmpMasterCode = ModMasterCode Then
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
    ''' Fills the form from the record at ModMasterCode, so callers must set that code first. Paste
    ''' and duplicate call it with a borrowed code and reset the code themselves afterwards.
    ''' </summary>
    Private Sub ModifyMaster_Load()
        Dim MasterUDT As MasterStuctures.udtMasterAccCateGrp
        MasterUDT = MasterStuctures.LoadAccCateGrpMaster(ModMasterCode)
        txtName.TextBox1.Text = MasterUDT.Name
        txtUnderGrp.TextBox1.Text = C_MS.MasterCode2Name(MasterUDT.UnderGrp)
        txtPrimary.TextBox1.Text = MasterTrueFalse2YesNo(MasterUDT.PrimaryGrp)
        ' Record 1280 keeps its Primary answer locked; every other record can change it.
        If ModMasterCode = 1280 Then
            txtPrimary.TextLocked = TextLocked.LockTrue
        Else
            txtPrimary.TextLocked = TextLocked.LockFalse
        End If
        ' Only an exact N or Y switches the under-group field; any other value leaves its
        ' visibility as it was.
        If txtPrimary.TextBox1.Text = "N" Then
            Label2.Enabled = True
            txtUnderGrp.Visible = True
        ElseIf txtPrimary.TextBox1.Text = "Y" Then
            Label2.Enabled = False
            txtUnderGrp.Visible = False
        End If

        ' Both settings must be on. The label is built as "(Added By - user date  ;  Modify By -
        ' user date)", and each part appears only if the checklist has a matching row.
        If ConfGeneralVij.EnableUserDetailVchMaster And ConfGeneralVij.EnableDataCheckList Then
            Dim adoRs As ADODB.Recordset
            LblCheckListDetail.Visible = True
            LblCheckListDetail.Text = "("
            adoRs = New ADODB.Recordset
            adoRs.CursorLocation = ADODB.CursorLocationEnum.adUseClient
            ' Rows with method 1 are read as the addition of this master, and method 2 rows as
            ' later modifications. The Integer code is joined into the SQL as plain digits.
            adoRs = C_EQ.RunSqlQueryReturn("select username,entrydate from checklist where type=1 and method=1 and vchcode=" & ModMasterCode & "", 1)
            If adoRs.RecordCount > 0 Then LblCheckListDetail.Text = LblCheckListDetail.Text & "Added By - " & adoRs.Fields("username").Value & "  " & adoRs.Fields("entrydate").Value
            adoRs.Close()
            ' The label starts as "(" alone, so a trimmed length over 5 means the Added part was
            ' appended, and only then is the separator added. With no add row and one modify row
            ' the result is "( Modify By - ...)".
            If Len(Trim(LblCheckListDetail.Text)) > 5 Then LblCheckListDetail.Text = LblCheckListDetail.Text & "  ;  "
            ' Only the latest modification is shown, chosen by sorting on entrydate1 in descending
            ' order.
            adoRs = C_EQ.RunSqlQueryReturn("select top 1 username,entrydate from checklist where type=1 and method=2 and vchcode=" & ModMasterCode & " order by entrydate1 desc", 1)
            If adoRs.RecordCount > 0 Then LblCheckListDetail.Text = LblCheckListDetail.Text & " Modify By - " & adoRs.Fields("username").Value & "  " & adoRs.Fields("entrydate").Value
            adoRs.Close()
            LblCheckListDetail.Text = LblCheckListDetail.Text & ")"
        Else
            LblCheckListDetail.Visible = False
        End If


        txtName.Focus()
    End Sub

    ''' <summary>
    ''' While the pointer is over Quit, name validation is paused, so leaving a blank or duplicate
    ''' name to click Quit raises no message; MouseLeave turns it back on.
    ''' </summary>
    Private Sub cmdQuit_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdQuit.MouseEnter
        bValidateTextBox = False
    End Sub

    Private Sub cmdQuit_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdQuit.MouseLeave
        bValidateTextBox = True
    End Sub

 
    ''' <summary>
    ''' Runs when a shortcut label is chosen. The sender's text must equal the captions set in Load
    ''' exactly, so renaming a caption there means changing the matching branch here.
    ''' </summary>
    Private Sub KpBackScreen1_ShortCutId(ByVal sender As Object, ByVal e As System.EventArgs) Handles KpBackScreen1.ShortCutId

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
            frmMsgOk.MsgImg.Image = My.Resources.Smile
            frmMsgOk.lblTitle.Text = "Master Copied !"
            frmMsgOk.lblMsg.Text = "Master Copied to Clip Board."
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            ' CopiedMaster is shared, so a later paste in any instance of this form reads this
            ' code.
            CopiedMaster = ModMasterCode

        ElseIf sender.text = "Alt V - Paste" Then

            If CopiedMaster = 0 Then
                frmMsgOk.MsgImg.Image = My.Resources.Cry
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
                ' Answers of 0 and 27 are both treated as cancel.
                If YesNoClick = 0 Or YesNoClick = 27 Then Exit Sub

                ' The copied record is loaded only to fill the fields; zeroing the code afterwards
                ' makes the next save add a new record instead of overwriting the copied one. With
                ' CopiedMaster 1400, the fields come from record 1400 and ModMasterCode then
                ' becomes 0.
                ModMasterCode = CopiedMaster
                ModifyMaster_Load()
                ModMasterCode = 0
            End If

            Exit Sub

        ElseIf sender.text = "F11 - Show List" Then
            frmMasterList.NewMasterType = 113
            frmMasterList.ShowDialog(Me)
            frmMasterList.Dispose()

        ElseIf sender.text = "Esc - Quit" Then
            Me.Close()

        ElseIf sender.text = "F2/Alt S - Save" Then
            ' A disabled Save means either no right to save or a save already running, so the
            ' shortcut is ignored.
            If cmdSave.Enabled = False Then Exit Sub
            cmdSave_Click(sender, e)

        ElseIf sender.text = "F12- Copy/Duplicate" Then

            ' YesNoClick is preset to 1 and the buttons are relabelled Copy and Duplicate. An
            ' answer of 0 takes the Duplicate branch below, and 1 takes the Copy branch.
            YesNoClick = 1
            frmMsgYesNo.tmpfocusNo = True
            frmMsgYesNo.MsgImg.Image = My.Resources.Smile
            frmMsgYesNo.lblTitle.Text = "Alert"
            frmMsgYesNo.lblMsg.Text = "Select Option for Copy or Duplicate."
            frmMsgYesNo.cmdOk.Text = "Copy"
            frmMsgYesNo.cmdCancel.Text = "Duplicate"
            frmMsgYesNo.ShowDialog()
            frmMsgYesNo.Dispose()
            If YesNoClick = 0 Then
                ' Duplicate opens a second instance of this form on the same code with
                ' Master_Duplicate set, so its Load fills the fields and then zeroes its own code,
                ' leaving this form untouched.
                Dim FormName As New frmAccCategoryGrp
                With FormName
                    CopiedMaster = ModMasterCode
                    .KpBackScreen1.lblTitle.Text = "Duplicate  Master"
                    .ModMasterCode = ModMasterCode
                    .Master_Duplicate = True
                    .ShowDialog(Me)
                    .Dispose()
                End With
            ElseIf YesNoClick = 1 And ModMasterCode > 0 Then
                frmMsgOk.MsgImg.Image = My.Resources.Smile
                frmMsgOk.lblTitle.Text = "Master Copied !"
                frmMsgOk.lblMsg.Text = "Master Copied to Clip Board."
                frmMsgOk.ShowDialog(Me)
                frmMsgOk.Dispose()
                CopiedMaster = ModMasterCode
            Else

            End If


        ElseIf sender.text = "F8/Alt D - Delete" And ModMasterCode > 0 _
                    And ConfUserControl.MasterDetails.AccountCategoryGroup_Delete _
                    And ConfUserControl.MasterDetails.AccountCategoryGroup_Modify Then
            ' Codes below 1390 are refused as predefined; only higher codes reach the confirmation
            ' and deletion.
            If ModMasterCode < 1390 Then
                YesNoClick = 0
                frmMsgOk.MsgImg.Image = My.Resources.Delete
                frmMsgOk.lblTitle.Text = "Delete Voucher ?"
                frmMsgOk.lblMsg.Text = "Can't Delete. It is predefined master."
                frmMsgOk.ShowDialog(Me)
                frmMsgOk.Dispose()
            Else
                YesNoClick = 0
                frmMsgYesNo.MsgImg.Image = My.Resources.Delete
                frmMsgYesNo.lblTitle.Text = "Delete Voucher ?"
                frmMsgYesNo.lblMsg.Text = "Do you want to delete this Master ?"
                frmMsgYesNo.ShowDialog(Me)
                frmMsgYesNo.Dispose()
                If YesNoClick = 0 Or YesNoClick = 27 Then Exit Sub

                DeleteMaster(ModMasterCode)

                ' After deletion the form closes, since the record it showed no longer exists.
                Me.Close()
            End If
        End If
    End Sub

    Private Sub frmAccCategoryGrp_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        txtName.Focus()
    End Sub

    ''' <summary>
    ''' Every key is first passed to KpBackScreen1.ShortcutUniverse. A key found in ShortcutUniverse
    ''' under its modifier flag joined with the key code is sent with a "True" prefix and handled
    ''' nowhere else here. Other keys are forwarded unless a KPListBox or KPGridW has focus, and
    ''' they still run through the local branches below.
    ''' </summary>
    Private Sub frmAccCategoryGrp_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        If ShortcutUniverse(e.Alt & e.KeyCode) Or ShortcutUniverse(e.Control & e.KeyCode) Then
            ' Quit is disabled only while a save runs, so its state serves as the busy check for
            ' every key action.
            If Not cmdQuit.Enabled Then Exit Sub
            KpBackScreen1.ShortcutUniverse.Text = "True" & e.KeyCode
            Exit Sub

        ElseIf Not Me.ActiveControl.GetType.Name = "KPListBox" And Not Me.ActiveControl.GetType.Name = "KPGridW" Then
            If Not cmdQuit.Enabled Then Exit Sub
            KpBackScreen1.ShortcutUniverse.Text = e.KeyCode
        End If

        If e.KeyCode = Keys.F1 And e.Alt Then
            frmMsgOk.MsgImg.Image = My.Resources.Question
            frmMsgOk.lblTitle.Text = "Alert !"
            frmMsgOk.lblMsg.Text = "Help file Coming Soon."
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()

        ElseIf e.KeyCode = Keys.V And e.Alt Then
            If Not cmdQuit.Enabled Then Exit Sub
            If CopiedMaster = 0 Then
                frmMsgOk.MsgImg.Image = My.Resources.Cry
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
                If YesNoClick = 0 Or YesNoClick = 27 Then Exit Sub

                ModMasterCode = CopiedMaster
                ModifyMaster_Load()
                ModMasterCode = 0
            End If

        ElseIf e.KeyCode = Keys.F12 And Not e.Alt Then
            If Not cmdQuit.Enabled Then Exit Sub

            YesNoClick = 1
            frmMsgYesNo.tmpfocusNo = True
            frmMsgYesNo.MsgImg.Image = My.Resources.Smile
            frmMsgYesNo.lblTitle.Text = "Alert"
            frmMsgYesNo.lblMsg.Text = "Select Option for Copy or Duplicate."
            frmMsgYesNo.cmdOk.Text = "Copy"
            frmMsgYesNo.cmdCancel.Text = "Duplicate"
            frmMsgYesNo.ShowDialog()
            frmMsgYesNo.Dispose()
            If YesNoClick = 0 Then
                Dim FormName As New frmAccCategoryGrp
                With FormName
                    CopiedMaster = ModMasterCode
                    .KpBackScreen1.lblTitle.Text = "Duplicate  Master"
                    .ModMasterCode = ModMasterCode
                    .Master_Duplicate = True
                    .ShowDialog(Me)
                    .Dispose()
                End With
            ElseIf YesNoClick = 1 And ModMasterCode > 0 Then
                frmMsgOk.MsgImg.Image = My.Resources.Smile
                frmMsgOk.lblTitle.Text = "Master Copied !"
                frmMsgOk.lblMsg.Text = "Master Copied to Clip Board."
                frmMsgOk.ShowDialog(Me)
                frmMsgOk.Dispose()
                CopiedMaster = ModMasterCode
            Else

            End If


        ElseIf (((e.KeyCode = Keys.D And e.Alt) Or e.KeyCode = Keys.F8) And ModMasterCode > 0) _
                    And ConfUserControl.MasterDetails.AccountCategoryGroup_Delete _
                    And ConfUserControl.MasterDetails.AccountCategoryGroup_Modify Then
            ' Reached only for an existing record with both Delete and Modify rights; the same
            ' 1390 rule as the label shortcut applies.
            If Not cmdQuit.Enabled Then Exit Sub
            If ModMasterCode < 1390 Then
                YesNoClick = 0
                frmMsgOk.MsgImg.Image = My.Resources.Delete
                frmMsgOk.lblTitle.Text = "Delete Master ?"
                frmMsgOk.lblMsg.Text = "Can't Delete. It is predefined master."
                frmMsgOk.ShowDialog(Me)
                frmMsgOk.Dispose()
            ElseIf ModMasterCode > 0 Then

                YesNoClick = 0
                frmMsgYesNo.MsgImg.Image = My.Resources.Delete
                frmMsgYesNo.lblTitle.Text = "Delete Master ?"
                frmMsgYesNo.lblMsg.Text = "Do you want to delete this Master ?"
                frmMsgYesNo.ShowDialog(Me)
                frmMsgYesNo.Dispose()
                If YesNoClick = 0 Or YesNoClick = 27 Then Exit Sub

                DeleteMaster(ModMasterCode)

                Me.Close()
            End If

        ElseIf e.KeyCode = Keys.Escape Then
            If Not cmdQuit.Enabled Then Exit Sub

            ' The shared names are cleared before asking, so the caller sees no saved or changed
            ' name even if the user then stays on the form.
            Master_F3 = "" : Master_AltM = ""

            YesNoClick = 0
            frmMsgYesNo.MsgImg.Image = My.Resources.AutoNo
            frmMsgYesNo.lblTitle.Text = "Quit"
            frmMsgYesNo.lblMsg.Text = "Do you want to quit ?"
            frmMsgYesNo.ShowDialog(Me)
            frmMsgYesNo.Dispose()

            ' Escape closes only on an answer of 1. The Quit button instead closes on any answer
            ' except 0 or 27.
            If YesNoClick = 1 Then Me.Close()

        ElseIf e.KeyCode = Keys.F11 And Not e.Alt Then
            If Not cmdQuit.Enabled Then Exit Sub
            ' The key path checks the List right itself; Load hides the matching label when that
            ' right is missing.
            If Not ConfUserControl.MasterDetails.AccountCategoryGroup_List Then Exit Sub
            frmMasterList.NewMasterType = 113
            frmMasterList.ShowDialog(Me)
            frmMasterList.Dispose()

        ElseIf (e.KeyCode = Keys.S And e.Alt) Or e.KeyCode = Keys.F2 Then  'Save
            ' Save by key follows the same route as a click, including the disabled-button guard.
            If cmdSave.Enabled = False Then Exit Sub
            cmdSave_Click(sender, e)

        End If
    End Sub

    ''' <summary>
    ''' Sets the captions the shortcut handler compares against, hides actions that the rights or a
    ''' new record do not allow, sizes the form to the screen, and finally loads the record if a
    ''' code was given.
    ''' </summary>
    Private Sub frmCategoryGrp_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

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
        ' Copy/Duplicate is shown only for an existing record.
        If (ModMasterCode > 0) Then
            KpBackScreen1.lbl_Short4.Visible = True
            KpBackScreen1.lbl_Short5.Visible = True
        End If
        ' An existing record needs the Modify right to keep Save enabled; a new or duplicated
        ' record needs Add.
        If Not ConfUserControl.MasterDetails.AccountCategoryGroup_Modify And ModMasterCode > 0 Then
            cmdSave.Enabled = False
            KpBackScreen1.lbl_Short3.Visible = False
        ElseIf Not ConfUserControl.MasterDetails.AccountCategoryGroup_Add And (ModMasterCode = 0 Or Master_Duplicate) Then
            cmdSave.Enabled = False
            KpBackScreen1.lbl_Short3.Visible = False
        End If

        ' Delete visibility is decided again here from the rights, replacing the earlier setting:
        ' it shows only with both Delete and Modify rights on an existing record.
        KpBackScreen1.lbl_Short4.Visible = False
        If ConfUserControl.MasterDetails.AccountCategoryGroup_Delete _
            And ConfUserControl.MasterDetails.AccountCategoryGroup_Modify And ModMasterCode > 0 Then
            KpBackScreen1.lbl_Short4.Visible = True
        End If
        If Not ConfUserControl.MasterDetails.AccountCategoryGroup_List Then KpBackScreen1.lbl_Short7.Visible = False

        KpBackScreen1.frm = Me

        ' The form spans the whole screen width and is placed 22 pixels from the top.
        Me.Height = ScreenHeight - 112
        Me.Width = ScreenWidth
        Me.Left = 0
        Me.Top = 22

        KpBackScreen1.Left = 0
        KpBackScreen1.Top = 0

        KpBackScreen1.lblTitle.Text = "Add Account Category Group Master"

        KpBackScreen1.TopGrpBox.BackColor = Color.FromArgb(64, 128, 200)
        KpBackScreen1.BottomGrp.BackColor = Color.FromArgb(64, 128, 200)
        KpBackScreen1.LeftGrpBox.BackColor = Color.FromArgb(235, 235, 250)
        KpBackScreen1.BackGroundScreen.BackColor = Color.FromArgb(235, 235, 250)
        Me.BackColor = Color.FromArgb(235, 235, 250)

        ' Order matters here: the record is read while the code is still set, and only then does a
        ' duplicate drop the code to 0 so Save adds a new record. The rights and label checks
        ' above ran with the original code.
        If ModMasterCode > 0 Then ModifyMaster_Load()
        If Master_Duplicate Then ModMasterCode = 0

    End Sub

    Private Sub lblClose_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Me.Hide()
        Me.Close()
    End Sub

    Private Sub lblMinimize_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Me.WindowState = FormWindowState.Minimized
    End Sub

    ''' <summary>
    ''' Clears the shared names first, then closes unless the answer is 0 or 27.
    ''' </summary>
    Private Sub cmdQuit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdQuit.Click
        Master_F3 = "" : Master_AltM = ""

        YesNoClick = 0
        frmMsgYesNo.MsgImg.Image = My.Resources.Save
        frmMsgYesNo.lblTitle.Text = "Quit ?"
        frmMsgYesNo.lblMsg.Text = "Do you want to quit ?"
        frmMsgYesNo.ShowDialog(Me)
        frmMsgYesNo.Dispose()

        If YesNoClick = 0 Or YesNoClick = 27 Then Exit Sub
        Me.Close()
    End Sub

    ''' <summary>
    ''' Checks rights and a non-blank name, collects the fields, clears the form and saves through
    ''' SaveAllMaster as type 113. The form then closes for an edited record or an F3 entry, or
    ''' stays open and empty for the next new record.
    ''' </summary>
    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        Dim MasterUDT As MasterStuctures.udtMasterAccCateGrp
        Dim MstDetails As GlobalConstant.MasterDetails
        If Not ConfUserControl.MasterDetails.AccountCategoryGroup_Modify And ModMasterCode > 0 Then
            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.Cry
            frmMsgOk.lblTitle.Text = "Warning"
            frmMsgOk.lblMsg.Text = "You are not authorized to Modify this master."
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            Exit Sub
        End If

        If Len(Trim(txtName.TextBox1.Text)) = 0 Then
            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = "Master Name is Blank. "
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            txtName.Focus()
            cmdSave.Enabled = True
            Exit Sub
        End If


        ' Both buttons stay disabled until the end; the key handler and the shortcuts test them to
        ' block a second start while saving.
        cmdSave.Enabled = False
        cmdQuit.Enabled = False

        MasterUDT.MasterCode = ModMasterCode
        MasterUDT.Name = txtName.TextBox1.Text
        MasterUDT.PrimaryGrp = MasterYesNo2TrueFalse(txtPrimary.TextBox1.Text)
        ' The under-group field is visible only when Primary is N; a primary group is saved with
        ' parent 0.
        If txtUnderGrp.Visible Then
            MasterUDT.UnderGrp = C_MS.MasterName2Code(txtUnderGrp.TextBox1.Text, 113)
        Else
            MasterUDT.UnderGrp = 0
        End If

        ' The fields are cleared before the save call, with Primary reset to N, so a form left
        ' open is ready for the next entry; the values to save are already held in MasterUDT.
        txtName.TextBox1.Text = "" : txtPrimary.TextBox1.Text = "N"
        txtName.Focus()

        ' Maps the record onto the generic master structure: parent group goes to ParentGrp, the
        ' primary flag to B1, and the code stays 0 for a new or duplicated record.
        MstDetails = New GlobalConstant.MasterDetails
        MstDetails.Code = MasterUDT.MasterCode
        MstDetails.Name = MasterUDT.Name
        MstDetails.ParentGrp = MasterUDT.UnderGrp
        MstDetails.B1 = MasterUDT.PrimaryGrp
        MasterStuctures.SaveAllMaster(MstDetails, 113)


        ' Close does not leave this method, so the statements after it still run for an edited
        ' record.
        If ModMasterCode > 0 Then
            Me.Close()
        End If

        ' In a single-line If, the statements joined by colons all depend on the condition, so
        ' Master_AltM gets the saved name only for an edited record.
        If ModMasterCode > 0 Then Master_AltM = MstDetails.Name : Me.Close()
        ' For a form opened to create an entry for a lookup, the new name is handed back through
        ' Master_F3, and the flag is cleared so this happens once.
        If Master_F3New Then Master_F3 = MstDetails.Name : Master_F3New = False : Me.Close()

        ' Also reached after Close. For a new record without Master_F3New, this re-enables the
        ' buttons for the next entry.
        cmdSave.Enabled = True
        cmdQuit.Enabled = True
    End Sub

    ''' <summary>
    ''' Runs when the name field is validated, unless validation is paused by the pointer resting on
    ''' Quit.
    ''' </summary>
    Private Sub txtName_Text_Validate(ByVal sender As Object) Handles txtName.Text_Validate
        Dim MsgStr As String
        If bValidateTextBox = False Then Exit Sub
        ' The blank-name message appears only while the shared refreshTest flag is True.
        If Len(Trim(txtName.TextBox1.Text)) = 0 And refreshTest = True Then
            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = "Master Name is Blank. "
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            txtName.Focus()
        End If

        ' A name that maps to another type-113 code is refused, while a match with the edited
        ' record's own code passes, so keeping an unchanged name is allowed. Editing record 1400
        ' named X passes, but typing X on a new form with code 0 fails.
        If C_MS.MasterName2Code(txtName.TextBox1.Text, 113) > 0 And ModMasterCode <> C_MS.MasterName2Code(txtName.TextBox1.Text, 113) Then
            ' A deactivated master with that name gets its own message.
            If C_MS.IsMasterDeactivate(C_MS.MasterName2Code(txtName.TextBox1.Text.Replace("'", "''"), 113)) Then
                MsgStr = "Master Name Already Exists as Deactivated Master."
            Else
                MsgStr = "Master Name Already Exists."
            End If
            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = MsgStr
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            txtName.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Primary N needs a parent group, so the field is shown and focused; any other value hides it
    ''' and moves focus to Save.
    ''' </summary>
    Private Sub txtPrimary_Text_Change(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPrimary.Text_Change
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

    ''' <summary>
    ''' Opens the master history report filtered on the current code.
    ''' </summary>
    Private Sub LblCheckListDetail_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles LblCheckListDetail.Click

        Dim FormName As New frmReportLst
        With FormName
            .NewMasterType = "Mastercodehistory"
            .ReportFilters.Add(ModMasterCode)
            .ShowDialog(Me)
            .Dispose()
        End With

    End Sub

    ''' <summary>
    ''' F7 in an empty name field fills in the name of the type-113 master with the highest code;
    ''' text already typed is never overwritten.
    ''' </summary>
    Private Sub txtName_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtName.Text_KeyDown
        If e.KeyCode = Keys.F7 And Len(Trim(txtName.TextBox1.Text)) = 0 Then
            Dim ADORs As ADODB.Recordset
            ADORs = New ADODB.Recordset : ADORs.CursorLocation = ADODB.CursorLocationEnum.adUseClient
            ADORs = C_EQ.RunSqlQueryReturn("SELECT top 1 Name FROM Master1  where mastertype =" & 113 & " order by code desc ", 1)
            If ADORs.RecordCount > 0 Then txtName.TextBox1.Text = ADORs.Fields("Name").Value
            ADORs.Close()
        End If
    End Sub
End Class
