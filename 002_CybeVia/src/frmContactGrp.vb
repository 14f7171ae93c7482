' Edits one contact-group master record: it loads an existing group, validates name and alias, and
' writes the group plus its optional-field configuration. Load sets up the shortcut labels,
' permission gates, the field grid and pick lists, then calls ModifyMaster_Load when ModMasterCode
' is above zero. Paste, duplicate and Page Up/Down also reuse ModifyMaster_Load to refill the form
' from a code. Shortcuts, dialogs and saving share module-level globals: YesNoClick is set by the
' Yes/No dialog, CopiedMaster acts as a clipboard, and Master_F3/Master_AltM return the saved
' name. Grid cells are edited through overlay controls that RowColKeyPress places over the current
' cell.
Imports ADODB
Imports GALRAZO

Public Class frmContactGrp

    ''' <summary>
    ''' When True, a successful save puts the saved name in Master_F3 and closes the form.
    ''' </summary>
    Public Master_F3New As Boolean
    ''' <summary>
    ''' Code of the master being edited; 0 means a new record. Paste and duplicate set it only for
    ''' the moment they load data, then zero it so the next save is checked as a new name.
    ''' </summary>
    Public ModMasterCode As Integer = 0
    ''' <summary>
    ''' Non-blank only after ModifyMaster_Load has loaded a code below 1300. cmdSave_Click then
    ''' stores it as DefaultMasterName instead of copying that value from the parent group.
    ''' </summary>
    Dim DefaultGrpName As String
    Dim ConfAcct As udtConfigAccount
    ''' <summary>
    ''' Set by the F12 duplicate action on the new instance. Load then fills the form from
    ''' ModMasterCode and resets that code to 0.
    ''' </summary>
    Public Master_Duplicate As Boolean
    ''' <summary>
    ''' Column indexes of KpGridW1. Several handlers use the literals 0 to 3 directly, so changing
    ''' the column order means changing those literals as well.
    ''' </summary>
    Dim GrdTag_Name As Integer = 0
    Dim GrdTag_Type As Integer = 1
    Dim GrdTag_Decimal As Integer = 2
    Dim GrdTag_MainDatabase As Integer = 3

    Public Sub New()
        InitializeComponent()
        ' RowColEnter is wired here rather than with Handles. Every row/column Enter in the grid
        ' therefore goes to KpGridW1_RowColEnter.
        AddHandler KpGridW1.RowColEnter, AddressOf KpGridW1_RowColEnter
    End Sub

    ''' <summary>
    ''' Turning validation off while the pointer is over Quit lets the user leave a field with a
    ''' blank or duplicate name without the Validated handlers raising their dialogs.
    ''' </summary>
    Private Sub cmdQuit_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdQuit.MouseEnter
        bValidateTextBox = False
    End Sub
    Private Sub cmdQuit_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdQuit.MouseLeave
        bValidateTextBox = True
    End Sub
    ''' <summary>
    ''' Runs when a shortcut label on the back screen fires. The branch is chosen by the sender's
    ''' Text, so every string tested here must match, character for character, the label texts
    ''' assigned in Load.
    ''' </summary>
    Private Sub KpBackScreen1_ShortCutId(ByVal sender As System.Object, ByVal e As EventArgs) Handles KpBackScreen1.ShortCutId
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
            ' CopiedMaster is a global shared across master forms. 0 means nothing has been
            ' copied, and a positive value is the code of the copied master.
            If CopiedMaster = 0 Then
                frmMsgOk.MsgImg.Image = My.Resources.cry
                frmMsgOk.lblTitle.Text = "No Master Available !"
                frmMsgOk.lblMsg.Text = "No Master is available in Clip Board for copying."
                frmMsgOk.ShowDialog(Me)
                frmMsgOk.Dispose()
            ElseIf CopiedMaster > 0 Then

                ' The Yes/No dialog writes YesNoClick. It is reset first so that closing the
                ' dialog without choosing reads as No; 27 is also treated as a refusal here.
                YesNoClick = 0
                frmMsgYesNo.MsgImg.Image = My.Resources.Question
                frmMsgYesNo.lblTitle.Text = "Paste Master ?"
                frmMsgYesNo.lblMsg.Text = C_MS.MasterCode2Name(CopiedMaster)
                frmMsgYesNo.ShowDialog(Me)
                frmMsgYesNo.Dispose()

                If YesNoClick = 0 Or YesNoClick = 27 Then Exit Sub
                ' Loading with the copied code fills every field. Resetting to 0 afterwards means
                ' Save treats the form as a new master, so the name check rejects the copied name
                ' unchanged.
                ModMasterCode = CopiedMaster
                ModifyMaster_Load()
                ModMasterCode = 0

            End If


        ElseIf sender.text = "F11 - Show List" Then
            ' Unlike the F11 key path, this branch does not test ContactGroup_List. Load hides
            ' this label when that permission is off.
            frmMasterList.NewMasterType = 110
            frmMasterList.ShowDialog(Me)
            frmMasterList.Dispose()
        ElseIf sender.text = "Esc - Quit" Then
            Me.Close()

        ElseIf sender.text = "F2/Alt S - Save" Then
            ' cmdSave is disabled while a save is running and when the user lacks add or modify
            ' rights. Both cases end here.
            If cmdSave.Enabled = False Then Exit Sub
            cmdSave_Click(sender, e)

        ElseIf sender.text = "F12- Copy/Duplicate" Then

            ' YesNoClick is preset to 1 and the Cancel button is relabeled "Duplicate". Afterwards
            ' 0 means Duplicate, and any path that leaves the value at 1 means Copy.
            YesNoClick = 1
            frmMsgYesNo.tmpfocusNo = True
            frmMsgYesNo.MsgImg.Image = My.Resources.smile
            frmMsgYesNo.lblTitle.Text = "Alert"
            frmMsgYesNo.lblMsg.Text = "Select Option for Copy or Duplicate."
            frmMsgYesNo.cmdOk.Text = "Copy"
            frmMsgYesNo.cmdCancel.Text = "Duplicate"
            frmMsgYesNo.ShowDialog()
            frmMsgYesNo.Dispose()

            ' Duplicating opens a fresh instance of this form with this code and Master_Duplicate
            ' set. Its Load fills the fields and then zeroes the code, so the copy is saved as a
            ' new master.
            If YesNoClick = 0 Then   ' Duplicate
                Dim frmNew As New frmContactGrp
                CopiedMaster = ModMasterCode
                frmNew.KpBackScreen1.lblTitle.Text = "Duplicate  Master"
                frmNew.ModMasterCode = ModMasterCode
                frmNew.Master_Duplicate = True
                frmNew.ShowDialog(Me)
                frmNew.Dispose()
            ElseIf YesNoClick = 1 And ModMasterCode > 0 Then
                frmMsgOk.MsgImg.Image = My.Resources.smile
                frmMsgOk.lblTitle.Text = "Master Copied !"
                frmMsgOk.lblMsg.Text = "Master Copied to Clip Board."
                frmMsgOk.ShowDialog(Me)
                frmMsgOk.Dispose()
                CopiedMaster = ModMasterCode
            End If

        ElseIf sender.text = "F8/Alt D - Delete" And ModMasterCode > 0 Then
            ' Codes below 1390 are refused as predefined masters before any dependency check or
            ' confirmation.
            If ModMasterCode < 1390 Then
                YesNoClick = 0
                frmMsgOk.MsgImg.Image = My.Resources.delete
                frmMsgOk.lblTitle.Text = "Delete Voucher ?"
                frmMsgOk.lblMsg.Text = "Can't Delete. It is predefined master."
                frmMsgOk.ShowDialog(Me)
                frmMsgOk.Dispose()
                Exit Sub
            End If

            ' A non-blank result from GetMasterExistInMaster blocks the delete, and that same text
            ' is shown as the reason.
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
            frmMsgYesNo.lblTitle.Text = "Delete Voucher ?"
            frmMsgYesNo.lblMsg.Text = "Do you want to delete this Master ?"
            frmMsgYesNo.ShowDialog(Me)
            frmMsgYesNo.Dispose()
            If YesNoClick = 0 Or YesNoClick = 27 Then Exit Sub

            ' The form closes right after deleting because its fields still describe the removed
            ' record.
            DeleteMaster(ModMasterCode, 0)
            Me.Close()

        End If
    End Sub
    ''' <summary>
    ''' Handles every key on the form, because each shortcut is raised from here and not from a
    ''' control. Most branches exit while cmdQuit is disabled, which cmdSave_Click does for the
    ''' duration of a save, so shortcuts cannot run part-way through a save.
    ''' </summary>
    Private Sub frmContactGrp_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' The lookup key is the Alt (or Control) flag concatenated with the key code. A registered
        ' combination is passed to the back screen prefixed with "True".
        If ShortcutUniverse(e.Alt & e.KeyCode) Or ShortcutUniverse(e.Control & e.KeyCode) Then
            If cmdQuit.Enabled = False Then Exit Sub
            KpBackScreen1.ShortcutUniverse.Text = "True" & e.KeyCode

        Else
            ' Keys typed into list and grid controls are not forwarded to the back screen, so
            ' those controls keep their own navigation keys.
            If Not Me.ActiveControl.GetType.Name = "KPListBox" And Not Me.ActiveControl.GetType.Name = "KPGridW" Then
                If cmdQuit.Enabled = False Then Exit Sub
                KpBackScreen1.ShortcutUniverse.Text = e.KeyCode
            End If
            ' Same paste flow as the "Alt V - Paste" label branch in KpBackScreen1_ShortCutId.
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
                    frmMsgYesNo.lblMsg.Text = C_MS.MasterCode2Name(CopiedMaster)
                    frmMsgYesNo.ShowDialog(Me)
                    frmMsgYesNo.Dispose()

                    If YesNoClick = 0 Or YesNoClick = 27 Then Exit Sub
                    ModMasterCode = CopiedMaster
                    ModifyMaster_Load()
                    ModMasterCode = 0

                End If
            Else
                ' F11 opens the master list for type 110 only when list permission is granted.
                If e.KeyCode = Keys.F11 And e.Alt = False Then
                    If cmdQuit.Enabled = False Then Exit Sub
                    If Not ConfUserControl.MasterDetails.ContactGroup_List Then Exit Sub
                    frmMasterList.NewMasterType = 110
                    frmMasterList.ShowDialog(Me)
                    frmMasterList.Dispose()
                End If

                If e.KeyCode = Keys.F1 And e.Alt = True Then
                    frmMsgOk.MsgImg.Image = My.Resources.Question
                    frmMsgOk.lblTitle.Text = "Alert !"
                    frmMsgOk.lblMsg.Text = "Help file Coming Soon."
                    frmMsgOk.ShowDialog(Me)
                    frmMsgOk.Dispose()
                Else
                    ' Same Copy/Duplicate dialog as the F12 label branch. After a copy the method
                    ' exits, so no other key test runs.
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

                        If YesNoClick = 0 Then   ' Duplicate
                            Dim frmNew As New frmContactGrp
                            CopiedMaster = ModMasterCode
                            frmNew.KpBackScreen1.lblTitle.Text = "Duplicate  Master"
                            frmNew.ModMasterCode = ModMasterCode
                            frmNew.Master_Duplicate = True
                            frmNew.ShowDialog(Me)
                            frmNew.Dispose()
                        ElseIf YesNoClick = 1 And ModMasterCode > 0 Then
                            frmMsgOk.MsgImg.Image = My.Resources.smile
                            frmMsgOk.lblTitle.Text = "Master Copied !"
                            frmMsgOk.lblMsg.Text = "Master Copied to Clip Board."
                            frmMsgOk.ShowDialog(Me)
                            frmMsgOk.Dispose()
                            CopiedMaster = ModMasterCode
                            Exit Sub
                        End If
                    End If

                    ' VB binds And tighter than Or, so the key test inside the brackets reads as
                    ' (Alt+D) or F8. Both the Delete and Modify rights are then required.
                    If (e.KeyCode = Keys.D And e.Alt = True Or e.KeyCode = Keys.F8) And ModMasterCode > 0 And ConfUserControl.MasterDetails.ContactGroup_Delete = True And ConfUserControl.MasterDetails.ContactGroup_Modify = True Then

                        If cmdQuit.Enabled = False Then Exit Sub

                        ' Same predefined-code limit as the label path: codes below 1390 cannot be
                        ' deleted.
                        If ModMasterCode < 1390 Then
                            YesNoClick = 0
                            frmMsgOk.MsgImg.Image = My.Resources.delete
                            frmMsgOk.lblTitle.Text = "Delete Master ?"
                            frmMsgOk.lblMsg.Text = "Can't Delete. It is predefined master."
                            frmMsgOk.ShowDialog(Me)
                            frmMsgOk.Dispose()
                        Else
                            If Len(Trim(GetMasterExistInMaster(ModMasterCode))) > 0 Then
                                frmMsgOk.MsgImg.Image = My.Resources.delete
                                frmMsgOk.lblTitle.Text = "Delete Master ?"
                                frmMsgOk.lblMsg.Text = GetMasterExistInMaster(ModMasterCode)
                                frmMsgOk.ShowDialog(Me)
                                frmMsgOk.Dispose()
                                Exit Sub
                            End If
                            If ModMasterCode > 0 Then

                                YesNoClick = 0
                                frmMsgYesNo.MsgImg.Image = My.Resources.delete
                                frmMsgYesNo.lblTitle.Text = "Delete Master ?"
                                frmMsgYesNo.lblMsg.Text = "Do you want to delete this Master ?"
                                frmMsgYesNo.ShowDialog(Me)
                                frmMsgYesNo.Dispose()

                                If YesNoClick = 0 Or YesNoClick = 27 Then Exit Sub

                                DeleteMaster(ModMasterCode, 0)
                                Me.Close()

                            End If
                        End If
                    End If

                    ' Esc asks before closing, and only an explicit Yes (YesNoClick = 1) closes
                    ' the form.
                    If e.KeyCode = Keys.Escape Then

                        If cmdQuit.Enabled = False Then Exit Sub

                        ' Clearing these globals on quit means the calling form receives no saved
                        ' name.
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

                    Else
                        ' Precedence again makes this (Alt+S) or F2. A disabled Save button blocks
                        ' both.
                        If e.KeyCode = Keys.S And e.Alt = True Or e.KeyCode = Keys.F2 Then
                            If cmdSave.Enabled = False Then Exit Sub
                            cmdSave_Click(sender, e)
                        End If

                        ' Page Up and Page Down move between existing groups, and only when a
                        ' master is loaded.
                        If e.KeyCode = Keys.PageUp Then
                            If cmdQuit.Enabled = False Then Exit Sub
                            PageUp_MasterPrv()
                        End If

                        If e.KeyCode = Keys.PageDown Then
                            If cmdQuit.Enabled = False Then Exit Sub
                            PageDown_MasterNext()
                        End If
                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Sets up the screen in order: shortcut labels, permission gates, layout and colours, grid
    ''' columns and pick lists, then loads the record if one is being edited. Duplicate handling
    ''' comes last because it needs the loaded name and then clears the code.
    ''' </summary>
    Private Sub frmContactGrp_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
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

        ' The Delete label is decided twice. The second test at 329 overrides this one and adds
        ' the permission check.
        KpBackScreen1.lbl_Short4.Visible = False
        If ModMasterCode > 0 Then
            KpBackScreen1.lbl_Short4.Visible = True
            KpBackScreen1.lbl_Short5.Visible = True
        End If


        ' When editing, the Modify right is what counts. For a new record (code 0), the first test
        ' is False and the Add right decides instead.
        If Not ConfUserControl.MasterDetails.ContactGroup_Modify And ModMasterCode > 0 Then
            cmdSave.Enabled = False
            KpBackScreen1.lbl_Short3.Visible = False

        ElseIf Not ConfUserControl.MasterDetails.ContactGroup_Add Then
            cmdSave.Enabled = False
            KpBackScreen1.lbl_Short3.Visible = False

        End If


        KpBackScreen1.lbl_Short4.Visible = False
        If ConfUserControl.MasterDetails.ContactGroup_Delete And ConfUserControl.MasterDetails.ContactGroup_Modify And ModMasterCode > 0 Then KpBackScreen1.lbl_Short4.Visible = True

        If Not ConfUserControl.MasterDetails.ContactGroup_List Then KpBackScreen1.lbl_Short7.Visible = False

        ' Blank until ModifyMaster_Load finds a code below 1300. Index 0 ("Default") is the
        ' starting option for a new group.
        DefaultGrpName = ""
        txtOptFldConfig.ListBox1.Items.Add("Default")
        txtOptFldConfig.ListBox1.Items.Add("Not Required")
        txtOptFldConfig.ListBox1.Items.Add("Configurable")
        txtOptFldConfig.ListBox1.SelectedIndex = 0
        txtOptFldConfig.TextBox1.Text = "Default"
        KpBackScreen1.frm = Me
        ' Fills the screen width and sits 22 pixels from the top, with 112 pixels taken off the
        ' screen height.
        Me.Height = ScreenHeight - (84 + 28)
        Me.Width = ScreenWidth
        Me.Left = 0
        Me.Top = 22

        KpBackScreen1.Left = 0
        KpBackScreen1.Top = 0
        KpBackScreen1.TopGrpBox.BackColor = Color.FromArgb(64, 128, 200)
        KpBackScreen1.BottomGrp.BackColor = Color.FromArgb(64, 128, 200)
        KpBackScreen1.LeftGrpBox.BackColor = Color.FromArgb(235, 235, 250)
        KpBackScreen1.BackGroundScreen.BackColor = Color.FromArgb(235, 235, 250)
        BackColor = Color.FromArgb(235, 235, 250)

        ' Four columns whose positions match the GrdTag_ fields. The column widths add up to 540
        ' inside the 630-pixel grid.
        KpGridW1.Grid.ColumnCount = 4
        KpGridW1.Grid.Columns.Item(GrdTag_Name).Name = "Name of Field"
        KpGridW1.Grid.Columns.Item(GrdTag_Type).Name = "Type"
        KpGridW1.Grid.Columns.Item(GrdTag_Decimal).Name = "Decimal Places"
        KpGridW1.Grid.Columns.Item(GrdTag_MainDatabase).Name = "Maintain Database"
        KpGridW1.Grid.Columns.Item(GrdTag_Name).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        KpGridW1.Grid.Columns.Item(GrdTag_Type).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        KpGridW1.Grid.Columns.Item(GrdTag_Decimal).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        KpGridW1.Grid.Columns.Item(GrdTag_MainDatabase).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        KpGridW1.Width = 630
        KpGridW1.Grid.Columns.Item(0).Width = 215
        KpGridW1.Grid.Columns.Item(1).Width = 90
        KpGridW1.Grid.Columns.Item(2).Width = 105
        KpGridW1.Grid.Columns.Item(3).Width = 130
        ' The grid starts empty. Rows are created only when txtAccount_Text_Change sets RowCount
        ' from the field count, so this header loop numbers nothing here.
        KpGridW1.Grid.RowCount = 0
        For Each r1 As DataGridViewRow In KpGridW1.Grid.Rows
            r1.HeaderCell.Value = String.Format("{0}", r1.Index + 1)
        Next

        ' These texts are the values stored in the Type column. Several handlers compare against
        ' "Text", "Numeric", "Date" and "Yes/No" exactly.
        ListType.ListBox1.Items.Clear()
        ListType.ListBox1.Items.Add(("Text"))
        ListType.ListBox1.Items.Add(("Numeric"))
        ListType.ListBox1.Items.Add(("Date"))
        ListType.ListBox1.Items.Add(("Yes/No"))

        ListYesNo.ListBox1.Items.Clear()
        ListYesNo.ListBox1.Items.Add(("Yes"))
        ListYesNo.ListBox1.Items.Add(("No"))

        ' Editing an existing code fills the fields and grid before the optional-field visibility
        ' test below.
        If ModMasterCode > 0 Then
            ModifyMaster_Load()
        Else
        End If

        ' Loads configuration for code 102. When the first entry of
        ' GlobalConstant.ConfContactMasterOpnFldVij has zero fields, the whole optional-field
        ' section is hidden.
        LoadConfigMastOptFld(102)

        If Val(GlobalConstant.ConfContactMasterOpnFldVij.udtMasterOpFldConfigContact(0).NoofOptFld) = 0 Then
            Label8.Enabled = False
            txtOptFldConfig.Visible = False
            Label4.Visible = False
            txtAccount.Visible = False
            KpGridW1.Visible = False
        End If


        ' The title shows the loaded name as "Copy of '...'" before ModMasterCode is zeroed. The
        ' user must then rename, because the unchanged name now counts as an existing master.
        If Master_Duplicate Then
            KpBackScreen1.lblTitleSeries.Visible = True
            KpBackScreen1.lblTitleSeries.Text = "Copy of '" & txtName.TextBox1.Text & "'"
            ModMasterCode = 0

            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Master duplicate !"
            frmMsgOk.lblMsg.Text = "Master duplicated successfully. Change the name of the master to save it."
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()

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
    ''' Quit asks first. Only a YesNoClick of 0 keeps the form open, and any other value closes it.
    ''' </summary>
    Private Sub cmdQuit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdQuit.Click
        Master_F3 = ""
        Master_AltM = ""

        YesNoClick = 0
        frmMsgYesNo.MsgImg.Image = My.Resources.save
        frmMsgYesNo.lblTitle.Text = "Quit ?"
        frmMsgYesNo.lblMsg.Text = "Do you want to quit ?"
        frmMsgYesNo.ShowDialog(Me)
        frmMsgYesNo.Dispose()

        ' YesNoClick was reset to 0 before the dialog, so dismissing it without an answer also
        ' keeps the form open.
        If YesNoClick = 0 Then
            Exit Sub
        Else
            Me.Close()
        End If
    End Sub
    ''' <summary>
    ''' Checks rights, then a blank name, then a duplicate name, before disabling both buttons and
    ''' writing. Each failed check returns with the buttons still enabled.
    ''' </summary>
    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        If Not ConfUserControl.MasterDetails.ContactGroup_Modify And ModMasterCode > 0 Then   ' For Save
            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.cry
            frmMsgOk.lblTitle.Text = "Warning"
            frmMsgOk.lblMsg.Text = "You are not authorized to Modify this master."
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            Exit Sub
        End If

        ' Same blank-name test as txtName_Validated, repeated here because Save can be reached by
        ' F2 without that field losing focus.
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

        ' Single quotes are doubled before lookup. A positive code that differs from ModMasterCode
        ' means another master of type 110 already has this name; matching the current code allows
        ' the record to be saved under its own name.
        If C_MS.MasterName2Code(txtName.TextBox1.Text.Replace("'", "''"), 110, 0) > 0 And ModMasterCode <> C_MS.MasterName2Code(txtName.TextBox1.Text.Replace("'", "''"), 110, 0) Then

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

        ' Both buttons stay disabled until the end of this method. Every shortcut that checks
        ' cmdQuit.Enabled is blocked meanwhile.
        cmdSave.Enabled = False
        cmdQuit.Enabled = False

        Dim udtMasterContactGrp As MasterConfig.udtMasterContactGrp
        Dim x As MasterConfig.udtMasterContactGrp
        Dim ConfigMasterOpFld() As MasterStuctures.udtConfigMasterOpFld
        Dim ConfigDetail As MasterStuctures.ConfigDetails

        udtMasterContactGrp.MasterCode = ModMasterCode

        udtMasterContactGrp.AliasName = txtAlias.TextBox1.Text
        udtMasterContactGrp.Name = txtName.TextBox1.Text
        ' The Y/N text of txtPrimary is converted to a Boolean for storage.
        udtMasterContactGrp.PrimaryGrp = MasterYesNo2TrueFalse(txtPrimary.TextBox1.Text)
        udtMasterContactGrp.OptionalFldOption = txtOptFldConfig.ListBox1.SelectedIndex

        ' txtUnderGrp is enabled only when Primary is "N" (see txtPrimary_Text_Change). A primary
        ' group is therefore stored with UnderGrp 0.
        If txtUnderGrp.Enabled = True Then
            udtMasterContactGrp.UnderGrp = C_MS.MasterName2Code(txtUnderGrp.TextBox1.Text, 110, 0)
        Else
            udtMasterContactGrp.UnderGrp = 0
        End If

        ' For groups below code 1300, ModifyMaster_Load keeps the original name. Any other group
        ' takes DefaultMasterName from the group it sits under.
        If DefaultGrpName = "" Then
            x = C_MConfig.LoadMasterContactGrp(C_MS.MasterName2Code(txtUnderGrp.TextBox1.Text, 110, 0))
            udtMasterContactGrp.DefaultMasterName = x.DefaultMasterName
        Else
            udtMasterContactGrp.DefaultMasterName = DefaultGrpName
        End If

        ' The group record is written before its optional-field configuration.
        C_MConfig.SetContactGrpMaster(udtMasterContactGrp, CurrentUser)


        ' Index 2 is "Configurable". Only then are the grid rows turned into configuration
        ' entries.
        If txtOptFldConfig.ListBox1.SelectedIndex = 2 Then

            ' ReDim to RowCount gives RowCount + 1 elements, and the loop stops at UBound - 1, so
            ' each grid row maps to one element. For example, 3 rows give indices 0 to 3, and rows
            ' 0 to 2 are read.
            ReDim ConfigMasterOpFld(KpGridW1.Grid.RowCount)
            For mRowIndex As Integer = 0 To UBound(ConfigMasterOpFld) - 1

                ' Each entry takes its master code from the global tmpMaxCode, not from
                ' ModMasterCode. SrNo numbers the rows from 1.
                ConfigMasterOpFld(mRowIndex).MasterCode = tmpMaxCode
                ConfigMasterOpFld(mRowIndex).MasterType = 1
                ConfigMasterOpFld(mRowIndex).Deci = Val(KpGridW1.Grid.Rows(mRowIndex).Cells(GrdTag_Decimal).Value)    'Decimal Place
                ConfigMasterOpFld(mRowIndex).MaitainData = KpGridW1.Grid.Rows(mRowIndex).Cells(GrdTag_MainDatabase).Value
                ConfigMasterOpFld(mRowIndex).Name = KpGridW1.Grid.Rows(mRowIndex).Cells(GrdTag_Name).Value
                ConfigMasterOpFld(mRowIndex).NoofOptFld = Val(txtAccount.TextBox1.Text)
                ConfigMasterOpFld(mRowIndex).SrNo = mRowIndex + 1
                ConfigMasterOpFld(mRowIndex).Type = KpGridW1.Grid.Rows(mRowIndex).Cells(GrdTag_Type).Value


            Next mRowIndex

            ' A single ConfigDetails object is reused. Every field is overwritten before each
            ' SaveConfiguration call, which writes one row per grid line.
            Dim ConfigDetail1 As New ConfigDetails
            For j As Integer = 0 To UBound(ConfigMasterOpFld) - 1

                ConfigDetail1.MasterCode = ConfigMasterOpFld(j).MasterCode
                ConfigDetail1.MasterType = ConfigMasterOpFld(j).MasterType

                ConfigDetail1.V1 = ConfigMasterOpFld(j).SrNo
                ConfigDetail1.V2 = ConfigMasterOpFld(j).Deci
                ConfigDetail1.V3 = ConfigMasterOpFld(j).NoofOptFld
                ConfigDetail1.T1 = ConfigMasterOpFld(j).MaitainData
                ConfigDetail1.T2 = ConfigMasterOpFld(j).Name
                ConfigDetail1.T3 = ConfigMasterOpFld(j).Type

                SaveConfiguration(ConfigDetail1, ConfigDetail1.MasterCode)

            Next j

        Else

            ' For "Default" and "Not Required", a declared ConfigDetails is saved under the
            ' group's code without any values being assigned to it first.
            ReDim ConfigMasterOpFld(0)
            Call SaveConfiguration(ConfigDetail, udtMasterContactGrp.MasterCode)

        End If
        ' Close does not leave this method. The reset lines below still run on a form that is
        ' closing.
        If ModMasterCode > 0 Then
            Master_AltM = udtMasterContactGrp.Name
            Me.Close()
        End If

        ' The F3 caller receives the new name through Master_F3. The flag is cleared so that a
        ' later save does not close the form again.
        If Master_F3New Then
            Master_F3 = udtMasterContactGrp.Name
            Master_F3New = False
            Me.Close()
        End If

        ' On an add, the form is cleared for the next entry and Primary returns to "N", which
        ' shows the under-group field again.
        txtName.TextBox1.Text = ""
        txtAlias.TextBox1.Text = ""
        txtPrimary.TextBox1.Text = "N"
        txtUnderGrp.TextBox1.Text = ""

        txtName.Focus()
        Call BlankGrid()

        cmdSave.Enabled = True
        cmdQuit.Enabled = True
    End Sub

    ''' <summary>
    ''' Resets the optional-field controls and clears grid cells row by row. It stops at the first
    ''' row whose name cell is empty; for example, with rows 0 and 1 filled and row 2 blank, only
    ''' rows 0 and 1 are cleared.
    ''' </summary>
    Private Sub BlankGrid()
        txtOptFldConfig.TextBox1.Text = "Default"
        ' A count of 0 is what txtAccount_Text_Change uses to hide the grid and set RowCount to 0.
        txtAccount.TextBox1.Text = 0

        For j As Integer = 0 To KpGridW1.Grid.RowCount - 1
            If Len(KpGridW1.Grid.Rows(j).Cells(0).Value) = 0 Then
                Exit Sub
            End If
            For i As Integer = 0 To KpGridW1.Grid.ColumnCount - 1
                KpGridW1.Grid.Rows(j).Cells(i).Value = Nothing
            Next i
        Next j
    End Sub

    Private Sub txtName_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtName.Load

    End Sub

    ''' <summary>
    ''' Runs when the name field loses focus. It reports a blank name, a name held by another master
    ''' (active or deactivated), and a name equal to the alias, each in its own dialog.
    ''' </summary>
    Private Sub txtName_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtName.Validated
        If bValidateTextBox = False Then Exit Sub

        ' The blank check also depends on the global refreshTest. The duplicate and alias checks
        ' below run whatever its value.
        If Len(Trim(txtName.TextBox1.Text)) = 0 And refreshTest = True Then
            YesNoClick = 0

            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = "Master Name is Blank. "
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            txtName.Focus()

        End If

        ' Same duplicate rule as Save. IsMasterDeactivate only changes the wording, so a
        ' deactivated master still blocks the name.
        If C_MS.MasterName2Code(txtName.TextBox1.Text.Replace("'", "''"), 110, 0) > 0 And ModMasterCode <> C_MS.MasterName2Code(txtName.TextBox1.Text.Replace("'", "''"), 110, 0) Then
            Dim str As String
            If C_MS.IsMasterDeactivate(C_MS.MasterName2Code(txtName.TextBox1.Text.Replace("'", "''"), 110, 0)) Then
                str = "Master Name Already Exists as Deactivated Master."
            Else
                str = "Master Name Already Exists."
            End If
            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = str
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            txtName.Focus()

        End If


        ' An empty name is excluded, so two blank fields do not raise this message.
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

    Private Sub txtAlias_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtAlias.Load

    End Sub

    ''' <summary>
    ''' Checks the alias against master names of type 110 with the same rules as the name. A blank
    ''' alias is skipped.
    ''' </summary>
    Private Sub txtAlias_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtAlias.Validated

        If txtAlias.TextBox1.Text <> "" And C_MS.MasterName2Code(txtAlias.TextBox1.Text.Replace("'", "''"), 110, 0) > 0 And ModMasterCode <> C_MS.MasterName2Code(txtAlias.TextBox1.Text.Replace("'", "''"), 110, 0) Then
            Dim str As String
            If C_MS.IsMasterDeactivate(C_MS.MasterName2Code(txtAlias.TextBox1.Text.Replace("'", "''"), 110, 0)) Then
                str = "Master Alias Already Exists as Deactivated Master."
            Else
                str = "Master Alias Already Exists."
            End If
            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = str
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            txtAlias.Focus()
        End If

        ' This mirrors the name-equals-alias check in txtName_Validated, so the message appears
        ' whichever field is left last.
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

    ''' <summary>
    ''' Moves to the previous group. It asks LoadPrvMasterCode for the neighbouring name of the
    ''' current one, then turns that name back into a code of type 110.
    ''' </summary>
    Private Sub PageUp_MasterPrv()
        If ModMasterCode = 0 Then Exit Sub
        Dim ModCode As Long = ModMasterCode
        ' The neighbour is found by the name now in txtName, so unsaved edits to the name change
        ' which record counts as previous.
        ModMasterCode = C_MS.MasterName2Code(LoadPrvMasterCode(txtName.TextBox1.Text, "ContactGrp").Replace("'", "''"), 110, 0)

        ' A code of 0 means there is no earlier record. The saved code is restored so the form
        ' keeps editing the same master.
        If ModMasterCode = 0 Then
            ModMasterCode = ModCode
            frmMsgOk.MsgImg.Image = My.Resources.cry
            frmMsgOk.lblTitle.Text = "Previous Voucher "
            frmMsgOk.lblMsg.Text = "No More Records Found."
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
        Else
            If ModMasterCode = 0 Then ModMasterCode = C_MS.MasterName2Code(LoadPrvMasterCode(txtName.TextBox1.Text, "ContactGrp").Replace("'", "''"), 110, 0)
            Call ModifyMaster_Load()
        End If
    End Sub

    ''' <summary>
    ''' Moves to the next group the same way as PageUp_MasterPrv.
    ''' </summary>
    Private Sub PageDown_MasterNext()
        If ModMasterCode = 0 Then Exit Sub

        Dim ModCode As Long = ModMasterCode
        ModMasterCode = C_MS.MasterName2Code(LoadNextMasterCode(txtName.TextBox1.Text, "ContactGrp").Replace("'", "''"), 110, 0)

        ' Here the end of the list is detected by getting back the same code, not 0.
        If ModCode = ModMasterCode Then
            frmMsgOk.MsgImg.Image = My.Resources.cry
            frmMsgOk.lblTitle.Text = "Next Voucher "
            frmMsgOk.lblMsg.Text = "No More Records Found."
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
        Else
            Call ModifyMaster_Load()
        End If
    End Sub

    ''' <summary>
    ''' Fills every field from the record for ModMasterCode. It locks predefined groups, builds the
    ''' optional-field grid and shows the audit line. Load, paste, duplicate and paging all call it
    ''' after setting ModMasterCode.
    ''' </summary>
    Private Sub ModifyMaster_Load()

        ' Cleared first so a value from a previously loaded group does not carry over to the next
        ' save.
        DefaultGrpName = ""

        Dim xMaster As MasterConfig.udtMasterContactGrp

        xMaster = C_MConfig.LoadMasterContactGrp(ModMasterCode)

        Me.txtName.TextBox1.Text = xMaster.Name
        Me.txtAlias.TextBox1.Text = xMaster.AliasName
        Me.txtPrimary.TextBox1.Text = MasterTrueFalse2YesNo(xMaster.PrimaryGrp)
        Me.txtUnderGrp.TextBox1.Text = C_MS.MasterCode2Name(xMaster.UnderGrp)
        ' Groups below code 1300 show their original name and lock both Primary and Under Group.
        ' Their DefaultMasterName is kept so cmdSave_Click stores it unchanged.
        If ModMasterCode < 1300 Then
            lblDefGroup.Visible = True
            lblDefGroup.Text = "( Original Name for this group is  : - " & xMaster.DefaultMasterName & " )"
            DefaultGrpName = xMaster.DefaultMasterName
            txtPrimary.TextLocked = TextLocked.LockTrue
            txtUnderGrp.TextListLocked = TextListLocked.LockTrue
            System.Windows.Forms.Application.DoEvents()
        Else
            ' The label stays hidden, and DefaultGrpName is blank so that a save takes the default
            ' name from the parent group.
            lblDefGroup.Visible = False
            lblDefGroup.Text = lblDefGroup.Text & xMaster.DefaultMasterName & " )"
            DefaultGrpName = ""
            txtPrimary.TextLocked = TextLocked.LockFalse
            txtUnderGrp.TextListLocked = TextListLocked.LockFalse
        End If

        ' The stored option index is selected, and the text box is synced to it. That fires
        ' txtOptFldConfig_Text_Change, which sets which controls are shown.
        txtOptFldConfig.ListBox1.SelectedIndex = xMaster.OptionalFldOption
        txtOptFldConfig.TextBox1.Text = txtOptFldConfig.ListBox1.Text


        Call LoadConfigMastOptFld(ModMasterCode)
        ' Codes below 105 read their optional fields from GlobalConstant.ConfContactMasterOpnFldVij and all
        ' others from udtConfigOptFld_MasterConfig. Both sources are filled by the
        ' LoadConfigMastOptFld call just above.
        If ModMasterCode < 105 Then

            ' The loop count is taken from the first entry's NoofOptFld. The grid must already
            ' have that many rows; txtAccount_Text_Change in this form sizes the grid from the
            ' count written on the next line.
            For f As Integer = 0 To GlobalConstant.ConfContactMasterOpnFldVij.udtMasterOpFldConfigContact(0).NoofOptFld - 1
                ' The same count is written on every pass. It mirrors the field count in
                ' txtAccount before the row is filled.
                txtAccount.TextBox1.Text = Val(GlobalConstant.ConfContactMasterOpnFldVij.udtMasterOpFldConfigContact(0).NoofOptFld)
                KpGridW1.Grid.Rows(f).Cells(GrdTag_Decimal).Value = GlobalConstant.ConfContactMasterOpnFldVij.udtMasterOpFldConfigContact(f).Deci
                KpGridW1.Grid.Rows(f).Cells(GrdTag_MainDatabase).Value = GlobalConstant.ConfContactMasterOpnFldVij.udtMasterOpFldConfigContact(f).MaitainData
                KpGridW1.Grid.Rows(f).Cells(GrdTag_Name).Value = GlobalConstant.ConfContactMasterOpnFldVij.udtMasterOpFldConfigContact(f).Name
                KpGridW1.Grid.Rows(f).Cells(GrdTag_Type).Value = GlobalConstant.ConfContactMasterOpnFldVij.udtMasterOpFldConfigContact(f).Type

                ' Blanks the columns that do not apply to the type: Text has no Decimal Places
                ' (2), Numeric has no Maintain Database (3), and Date and Yes/No have neither.
                If KpGridW1.Grid.Rows(f).Cells(GrdTag_Type).Value = "Text" Then
                    KpGridW1.Grid.Rows(f).Cells(2).Value = ""
                End If
                If KpGridW1.Grid.Rows(f).Cells(GrdTag_Type).Value = "Numeric" Then
                    KpGridW1.Grid.Rows(f).Cells(3).Value = ""
                End If
                If KpGridW1.Grid.Rows(f).Cells(GrdTag_Type).Value = "Date" Then
                    KpGridW1.Grid.Rows(f).Cells(2).Value = ""
                    KpGridW1.Grid.Rows(f).Cells(3).Value = ""
                End If
                If KpGridW1.Grid.Rows(f).Cells(GrdTag_Type).Value = "Yes/No" Then
                    KpGridW1.Grid.Rows(f).Cells(2).Value = ""
                    KpGridW1.Grid.Rows(f).Cells(3).Value = ""
                End If
            Next f

        Else
            ' Same filling and blanking as the branch above, but read from
            ' udtConfigOptFld_MasterConfig.
            For f As Integer = 0 To udtConfigOptFld_MasterConfig(0).NoofOptFld - 1
                txtAccount.TextBox1.Text = Val(udtConfigOptFld_MasterConfig(0).NoofOptFld)
                KpGridW1.Grid.Rows(f).Cells(GrdTag_Decimal).Value = udtConfigOptFld_MasterConfig(f).Deci
                KpGridW1.Grid.Rows(f).Cells(GrdTag_MainDatabase).Value = udtConfigOptFld_MasterConfig(f).MaitainData
                KpGridW1.Grid.Rows(f).Cells(GrdTag_Name).Value = udtConfigOptFld_MasterConfig(f).Name
                KpGridW1.Grid.Rows(f).Cells(GrdTag_Type).Value = udtConfigOptFld_MasterConfig(f).Type
                If KpGridW1.Grid.Rows(f).Cells(GrdTag_Type).Value = "Text" Then
                    KpGridW1.Grid.Rows(f).Cells(2).Value = ""
                End If
                If KpGridW1.Grid.Rows(f).Cells(GrdTag_Type).Value = "Numeric" Then
                    KpGridW1.Grid.Rows(f).Cells(3).Value = ""
                End If
                If KpGridW1.Grid.Rows(f).Cells(GrdTag_Type).Value = "Date" Then
                    KpGridW1.Grid.Rows(f).Cells(2).Value = ""
                    KpGridW1.Grid.Rows(f).Cells(3).Value = ""
                End If
                If KpGridW1.Grid.Rows(f).Cells(GrdTag_Type).Value = "Yes/No" Then
                    KpGridW1.Grid.Rows(f).Cells(2).Value = ""
                    KpGridW1.Grid.Rows(f).Cells(3).Value = ""
                End If
            Next f
        End If

        ' The audit line appears only when both general settings are on. It reads the checklist
        ' table for this code and builds "(Added By - user date  ;   Modify By - user date)".
        If GlobalConstant.ConfGeneralVij.EnableUserDetailVchMaster And GlobalConstant.ConfGeneralVij.EnableDataCheckList Then
            LblCheckListDetail.Visible = True
            LblCheckListDetail.Text = "("
            Dim RsRecSet As New ADODB.Recordset
            RsRecSet.CursorLocation = CursorLocationEnum.adUseClient
            ' Method 1 rows are taken as the add entry. The code is an integer, so it is
            ' concatenated straight into the SQL text.
            RsRecSet = C_EQ.RunSqlQueryReturn("select username,entrydate from checklist where type=1 and method=1 and vchcode=" & ModMasterCode & "", 1)
            If RsRecSet.RecordCount > 0 Then LblCheckListDetail.Text = LblCheckListDetail.Text & "Added By - " & RsRecSet.Fields("username").Value & "  " & RsRecSet.Fields("entrydate").Value

            ' The label starts as "(", which is 1 character. The separator is therefore added only
            ' when an "Added By" part was appended and pushed the length past 5.
            If Len(Trim(LblCheckListDetail.Text)) > 5 Then LblCheckListDetail.Text = LblCheckListDetail.Text & "  ;  "
            RsRecSet.Close()
            ' Method 2 rows are modifications. Sorting by entrydate1 descending and taking the top
            ' row keeps only the latest one.
            RsRecSet = C_EQ.RunSqlQueryReturn("select top 1 username,entrydate from checklist where type=1 and method=2 and vchcode=" & ModMasterCode & " order by entrydate1 desc", 1)
            If RsRecSet.RecordCount > 0 Then LblCheckListDetail.Text = LblCheckListDetail.Text & " Modify By - " & RsRecSet.Fields("username").Value & "  " & RsRecSet.Fields("entrydate").Value
            RsRecSet.Close()
            LblCheckListDetail.Text = LblCheckListDetail.Text & ")"
        Else
            LblCheckListDetail.Visible = False
        End If

    End Sub

    Private Sub txtPrimary_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPrimary.Load

    End Sub

    ''' <summary>
    ''' Only "N" shows the under-group field. Any other text hides and disables it, and
    ''' cmdSave_Click then stores UnderGrp as 0.
    ''' </summary>
    Private Sub txtPrimary_Text_Change(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPrimary.Text_Change
        If txtPrimary.TextBox1.Text = "N" Then
            lblUdrGrp.Enabled = True
            txtUnderGrp.Visible = True
            txtUnderGrp.Enabled = True
        Else
            lblUdrGrp.Enabled = False
            txtUnderGrp.Visible = False
            txtUnderGrp.Enabled = False
        End If

    End Sub

    Private Sub KpGroup1_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles KpGroup1.Load
    End Sub

    ''' <summary>
    ''' Sets the optional-field controls for the three options. "Configurable" shows the count
    ''' field; "Default" hides it only when the default configuration has zero fields; "Not
    ''' Required" hides everything and resets the count to 0.
    ''' </summary>
    Private Sub txtOptFldConfig_Text_Change(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtOptFldConfig.Text_Change
        If txtOptFldConfig.TextBox1.Text = "Configurable" Then


            Label4.Enabled = True
            txtAccount.Visible = True
            Label4.Visible = True
            txtAccount.Visible = True
        ElseIf txtOptFldConfig.TextBox1.Text = "Default" Then
            ' When the default configuration has fields, the controls are left as they were.
            If Val(GlobalConstant.ConfContactMasterOpnFldVij.udtMasterOpFldConfigContact(0).NoofOptFld) = 0 Then
                Label4.Visible = False
                txtAccount.Visible = False
                KpGridW1.Visible = False
            End If
        Else
            ' Writing 0 to the count raises txtAccount_Text_Change, which hides the grid and sets
            ' its row count to 0.
            Label4.Enabled = False
            txtAccount.Visible = False
            KpGridW1.Visible = False
            txtAccount.TextBox1.Text = 0


        End If
    End Sub

    ''' <summary>
    ''' Sizes the grid from the typed count, numbers the row headers from 1, caps the count at 20,
    ''' and passes the final count to GridRemoveAdd.
    ''' </summary>
    Private Sub txtAccount_Text_Change(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtAccount.Text_Change
        If Val(txtAccount.TextBox1.Text) = 0 Then
            KpGridW1.Visible = False

        Else
            KpGridW1.Visible = True

        End If
        System.Windows.Forms.Application.DoEvents()
        ' RowCount is set before the cap is applied. Typing 25 first makes 25 rows, then the text
        ' becomes 20, and GridRemoveAdd is called with 20.
        KpGridW1.Grid.RowCount = Val(txtAccount.TextBox1.Text)
        System.Windows.Forms.Application.DoEvents()
        ' Row header captions are written as index + 1, so the user sees rows 1 to N.
        For Each r1 As DataGridViewRow In KpGridW1.Grid.Rows
            r1.HeaderCell.Value = String.Format("{0}", r1.Index + 1)
        Next
        ' Visibility is decided again after the cap, because the cap may have changed the count.
        If Val(txtAccount.TextBox1.Text) > 20 Then txtAccount.TextBox1.Text = 20

        If Val(txtAccount.TextBox1.Text) = 0 Then
            KpGridW1.Visible = False

        Else
            KpGridW1.Visible = True

        End If

        GridRemoveAdd(KpGridW1, Val(txtAccount.TextBox1.Text))
    End Sub

    ''' <summary>
    ''' On Enter in the Decimal Places column, greys out and fills the cells that do not apply to
    ''' the row's type. Only the Text branch moves the current cell, and it moves to column 3, so
    ''' the later ColumnIndex = 2 tests no longer match.
    ''' </summary>
    Private Sub KpGridW1_Grid_CellkeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        If e.KeyCode = Keys.Enter Then

            ' For Text, Decimal Places is greyed and blanked, and an empty Maintain Database
            ' defaults to "No".
            If KpGridW1.Grid.CurrentCell.ColumnIndex = 2 And _
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Type).Value = "Text" Then

                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(0).Style.BackColor = Color.White
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(1).Style.BackColor = Color.White
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(2).Style.BackColor = Color.DarkGray
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(3).Style.BackColor = Color.White

                If Len(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(3).Value) = 0 Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(3).Value = "No"
                End If

                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(2).Value = ""
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(KpGridW1.Grid.CurrentCell.ColumnIndex + 1)
            End If
            ' For Numeric, Maintain Database is greyed and blanked, and an empty Decimal Places
            ' defaults to 0.
            If KpGridW1.Grid.CurrentCell.ColumnIndex = 2 And KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Type).Value = "Numeric" Then
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(0).Style.BackColor = Color.White
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(1).Style.BackColor = Color.White
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(2).Style.BackColor = Color.White
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(3).Style.BackColor = Color.DarkGray

                If Len(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(2).Value) = 0 Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(2).Value = 0
                End If

                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(3).Value = ""
            End If
            ' Date and Yes/No rows use neither column, so both are greyed and blanked.
            If KpGridW1.Grid.CurrentCell.ColumnIndex = 2 And KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Type).Value = "Date" Then
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(2).Style.BackColor = Color.DarkGray
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(3).Style.BackColor = Color.DarkGray
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(2).Value = ""
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(3).Value = ""
            End If

            If KpGridW1.Grid.CurrentCell.ColumnIndex = 2 And KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Type).Value = "Yes/No" Then
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(2).Style.BackColor = Color.DarkGray
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(3).Style.BackColor = Color.DarkGray
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(2).Value = ""
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(3).Value = ""
            End If
        End If
    End Sub


    Private Sub txtOptFldConfig_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtOptFldConfig.Load

    End Sub

    ''' <summary>
    ''' Turns a typed character in a grid cell into an overlay editor placed over that cell and
    ''' seeded with the character. Column 0 uses proper-case text, column 1 the type list, column 2
    ''' a numeric box only for Numeric rows, and column 3 the Yes/No list only for Text rows.
    ''' </summary>
    Private Sub KpGridW1_RowColKeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles KpGridW1.RowColKeyPress

        Try
            If Asc(e.KeyChar) = 9 Then Exit Sub
            ' Tab, Enter and Esc do not open an editor, so they keep their normal grid behaviour.
            If Asc(e.KeyChar) = 9 Or Asc(e.KeyChar) = 13 Or Asc(e.KeyChar) = 27 Then Exit Sub
            ' The overlay's position is the cell's display rectangle plus the grid's offset on the
            ' form. This lines it up with the visible cell even after scrolling.
            If KpGridW1.Grid.CurrentCell.ColumnIndex = 0 Then

                txtNameGrid.TextLoadType = TextLoadType.ProperCase
                txtNameGrid.TextBox1.Text = ""
                txtNameGrid.TextBox1.SelectionStart = 1

                txtNameGrid.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
                txtNameGrid.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                txtNameGrid.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
                txtNameGrid.Visible = True
                txtNameGrid.Focus()

                txtNameGrid.TextBox1.Text = e.KeyChar
                txtNameGrid.TextBox1.SelectionStart = 1

            ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = 1 Then

                ListType.TextBox1.Text = ""
                ListType.TextBox1.SelectionStart = 1

                ListType.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
                ListType.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                ListType.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
                ListType.Visible = True
                ListType.Focus()

                ListType.TextBox1.Text = e.KeyChar
                ListType.TextBox1.SelectionStart = 1

            ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = 2 And KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(1).Value = "Numeric" Then

                ' In the Decimal column, Val turns the first key into a number. A non-digit key
                ' therefore starts the entry at 0.
                txtNameGrid.TextLoadType = TextLoadType.NumbericOnly
                txtNameGrid.TextBox1.Text = ""
                txtNameGrid.TextBox1.SelectionStart = 1


                txtNameGrid.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
                txtNameGrid.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                txtNameGrid.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width

                txtNameGrid.Visible = True
                txtNameGrid.Focus()

                ' Any exception in this handler is caught and ignored, so a failed overlay
                ' placement leaves the grid unchanged.
                txtNameGrid.TextBox1.Text = Val(e.KeyChar)
                txtNameGrid.TextBox1.SelectionStart = 1

            ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = 3 And KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(1).Value = "Text" Then

                ListYesNo.TextBox1.Text = ""
                ListYesNo.TextBox1.SelectionStart = 1

                ListYesNo.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
                ListYesNo.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                ListYesNo.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
                ListYesNo.Visible = True
                ListYesNo.Focus()

                ListYesNo.TextBox1.Text = e.KeyChar
                ListYesNo.TextBox1.SelectionStart = 1

            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Enter commits the overlay text to the current cell and moves on to the next visible column.
    ''' For a Numeric row whose next column is 3, it goes to the next row, or to Save on the last
    ''' row.
    ''' </summary>
    Private Sub txtNameGrid_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtNameGrid.Text_KeyDown
        If e.KeyCode = Keys.Enter Then
            ' This global is set before the blank check, so it stays set even when an empty entry
            ' is ignored.
            EnterKey_NotValid = True
            ' An empty entry is not written. The overlay stays open for another try.
            If txtNameGrid.TextBox1.Text = "" Then Exit Sub

            KpGridW1.Grid.CurrentCell.Value = txtNameGrid.TextBox1.Text

            Dim ColIdx As Integer = KpGridW1.Grid.CurrentCell.ColumnIndex
            Dim TmpIdx As Integer = ColIdx

            ' Searches right for the first visible cell. If none is found, ColIdx stays equal to
            ' the current column.
            For c As Integer = KpGridW1.Grid.CurrentCell.ColumnIndex + 1 To KpGridW1.Grid.ColumnCount - 1
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(c).Visible = True Then
                    ColIdx = c : Exit For
                End If
            Next c

            If e.KeyCode = Keys.F3 Or e.KeyCode = Keys.C And e.Alt = True Or e.KeyCode = Keys.Enter Then
                ' Numeric rows skip Maintain Database. Entering the decimal count moves straight
                ' on to the next row.
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(1).Value = "Numeric" And ColIdx = 3 Then

                    If Not (KpGridW1.Grid.Rows.Count = KpGridW1.Grid.CurrentRow.Index + 1) Then
                        KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(0)
                    ElseIf KpGridW1.Grid.Rows.Count = KpGridW1.Grid.CurrentRow.Index + 1 Then
                        cmdSave.Focus()
                        Exit Sub
                    End If
                    txtNameGrid.Visible = False
                    KpGridW1.Focus()
                    System.Windows.Forms.Application.DoEvents()
                    Exit Sub
                End If

                ' And binds tighter than Or. From column 0, ColIdx is 1 and the cell moves to
                ' Type; from column 3, no later column exists, ColIdx equals the current column,
                ' and the cell moves to column 0 of the next row.
                If Not KpGridW1.Grid.CurrentCell.ColumnIndex = ColIdx And Not KpGridW1.Grid.CurrentCell.ColumnIndex = 76 Or ColIdx > 76 Then

                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(ColIdx)
                Else
                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(0)
                End If
            End If
            txtNameGrid.Visible = False
            KpGridW1.Focus()
            System.Windows.Forms.Application.DoEvents()
        End If

    End Sub

    ''' <summary>
    ''' Row and column entry handling is delegated to the shared OptFieldGridRowColEnter, along with
    ''' this form's overlays and Save button.
    ''' </summary>
    Private Sub KpGridW1_RowColEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        OptFieldGridRowColEnter(KpGridW1, e, txtNameGrid, ListType, ListYesNo, cmdSave)
    End Sub
    ''' <summary>
    ''' Losing focus hides the overlay without committing. Only Enter writes its text to the cell.
    ''' </summary>
    Private Sub txtNameGrid_Text_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtNameGrid.Text_LostFocus
        txtNameGrid.Visible = False
    End Sub

    ''' <summary>
    ''' Enter commits the chosen type, then routes the cursor by type. Text goes to Maintain
    ''' Database with a default of "No". Numeric goes to Decimal Places with a default of "0". Date
    ''' and Yes/No clear both columns and go to the next row, or to Save on the last row.
    ''' </summary>
    Private Sub ListType_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ListType.Text_KeyDown
        If e.KeyCode = Keys.Enter Then

            EnterKey_GridList = True
            EnterKey_NotValid = True
            KpGridW1.Grid.CurrentCell.Value = ListType.ListBox1.Text


            If e.KeyCode = Keys.F3 Or e.KeyCode = Keys.C And e.Alt = True Or e.KeyCode = Keys.Enter Then
                ' The defaults apply only while the target cell is blank, so values already typed
                ' are kept when the type is chosen again.
                If ListType.ListBox1.Text = "Text" Then
                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(3)
                    If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(3).Value = "" Then
                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(3).Value = "No"
                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(2).Value = ""
                    End If
                ElseIf ListType.ListBox1.Text = "Numeric" Then
                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(2)
                    If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(2).Value = "" Then
                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(2).Value = "0"
                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(3).Value = ""
                    End If
                ElseIf ListType.ListBox1.Text = "Date" Then

                    ' Date rows have no decimals and no maintain option, so both cells are cleared
                    ' before moving on.
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(2).Value = ""
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(3).Value = ""

                    If Not (KpGridW1.Grid.Rows.Count = KpGridW1.Grid.CurrentRow.Index + 1) Then
                        KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(0)
                    ElseIf KpGridW1.Grid.Rows.Count = KpGridW1.Grid.CurrentRow.Index + 1 Then
                        cmdSave.Focus()
                        Exit Sub
                    End If
                ElseIf ListType.ListBox1.Text = "Yes/No" Then

                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(2).Value = ""
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(3).Value = ""
                    If Not (KpGridW1.Grid.Rows.Count = KpGridW1.Grid.CurrentRow.Index + 1) Then
                        KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(0)
                    ElseIf KpGridW1.Grid.Rows.Count = KpGridW1.Grid.CurrentRow.Index + 1 Then
                        cmdSave.Focus()
                        Exit Sub
                    Else
                        KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(2)
                    End If
                End If
            End If
            ' The list is hidden and focus goes back to the grid. On the last row of a Date or
            ' Yes/No type, the method has already returned with focus on Save.
            ListType.Visible = False
            KpGridW1.Focus()
            System.Windows.Forms.Application.DoEvents()
        End If
    End Sub

    Private Sub ListType_Text_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListType.Text_LostFocus
        ListType.Visible = False

    End Sub

    ''' <summary>
    ''' Enter commits Yes or No to Maintain Database and moves to column 0 of the next row. On the
    ''' last row the current cell stays where it is.
    ''' </summary>
    Private Sub ListYesNo_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ListYesNo.Text_KeyDown
        If e.KeyCode = Keys.Enter Then

            EnterKey_GridList = True
            EnterKey_NotValid = True
            KpGridW1.Grid.CurrentCell.Value = ListYesNo.ListBox1.Text

            If e.KeyCode = Keys.F3 Or e.KeyCode = Keys.C And e.Alt = True Or e.KeyCode = Keys.Enter Then
                ' There is another row only when Rows.Count is greater than the current index + 1.
                If KpGridW1.Grid.Rows.Count > KpGridW1.Grid.CurrentRow.Index + 1 Then
                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(0)
                End If
                KpGridW1.Focus()
                e.Handled = True
            End If
            ListYesNo.Visible = False
            KpGridW1.Focus()
            System.Windows.Forms.Application.DoEvents()
        End If
    End Sub

    Private Sub ListYesNo_Text_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListYesNo.Text_LostFocus
        ListYesNo.Visible = False
    End Sub

    ''' <summary>
    ''' Opens the code-history report filtered to this master's code.
    ''' </summary>
    Private Sub LblCheckListDetail_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles LblCheckListDetail.Click

        Dim frmRepLst As New frmReportLst
        frmRepLst.NewMasterType = "Mastercodehistory"
        frmRepLst.ReportFilters.Add(ModMasterCode)
        frmRepLst.ShowDialog(Me)
        frmRepLst.Dispose()
    End Sub


    ''' <summary>
    ''' F7 on an empty name fills in the name of the type 110 master with the highest code.
    ''' </summary>
    Private Sub txtName_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtName.Text_KeyDown
        If e.KeyCode = Keys.F7 And Len(Trim(txtName.TextBox1.Text)) = 0 Then
            Dim RsRecSet As New ADODB.Recordset
            RsRecSet.CursorLocation = CursorLocationEnum.adUseClient
            RsRecSet = C_EQ.RunSqlQueryReturn("SELECT top 1 Name FROM Master1  where mastertype =" & 110 & " order by code desc ", 1)
            If RsRecSet.RecordCount > 0 Then txtName.TextBox1.Text = RsRecSet.Fields("Name").Value
            RsRecSet.Close()
        End If

    End Sub

End Class
