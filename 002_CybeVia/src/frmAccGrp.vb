''' <summary>
''' Edits one account group master record: a new one when ModMasterCode is 0, or an existing one
''' loaded by ModifyMaster_Load when it is positive, with copy, paste, duplicate, delete and
''' PageUp/PageDown browsing on top. Callers set ModMasterCode, Master_Duplicate or Master_F3New
''' before ShowDialog, because frmAccGrp_Load reads them once to choose the mode. Keystrokes go
''' through frmAccGrp_KeyDown and shortcut-label clicks through KpBackScreen1_ShortCutId, and both
''' drive the same shared dialogs, which report their answer in the global YesNoClick. Other globals
''' carry state between forms: CopiedMaster for copy and paste, and Master_F3/Master_AltM, which
''' return a saved name to a parent frmAccGrp. The optional-field grid is edited through overlay
''' controls placed over the current cell, and cmdSave_Click writes the group first and its
''' optional-field rows after it.
''' </summary>
Public Class frmAccGrp
    ''' <summary>
    ''' Set by a parent form that opens this one with F3. When it is True, a successful save of a
    ''' new group puts the group's name in Master_F3 and closes the form, instead of clearing the
    ''' fields for the next entry.
    ''' </summary>
    Public Master_F3New As Boolean
    ''' <summary>
    ''' 0 means a new group; a positive value is the code of the group on screen. Save, delete, copy
    ''' and paging read it. cmdSave_Click compares it with the code found for the typed name, so an
    ''' edited group may keep its own name.
    ''' </summary>
    Public ModMasterCode As Integer = 0
    ''' <summary>
    ''' Filled only by ModifyMaster_Load for codes below 1300. When it is empty, cmdSave_Click takes
    ''' the default name from the under-group's record instead.
    ''' </summary>
    Dim DefaultGrpName As String
    Dim ConfAcct As MasterStuctures.udtConfigAccount
    Dim ConfMisc As MasterStuctures.udtConfigMisc
    ''' <summary>
    ''' Set on a fresh instance by the F12 Duplicate option. frmAccGrp_Load first loads the source
    ''' record through ModMasterCode, then sets ModMasterCode to 0 so that saving creates a new
    ''' group.
    ''' </summary>
    Public Master_Duplicate As Boolean
    ''' <summary>
    ''' Column indexes of the optional-field grid. Several handlers below also index Cells(1),
    ''' Cells(2) and Cells(3) directly, so these values must keep matching those literals.
    ''' </summary>
    Dim GrdTag_Name As Integer = 0
    Dim GrdTag_Type As Integer = 1
    Dim GrdTag_Decimal As Integer = 2
    Dim GrdTag_MainDatabase As Integer = 3

    Public Sub New()
        InitializeComponent()
        ' KpGridW1_RowColEnter has no Handles clause, so this line is the only thing that routes
        ' the grid's RowColEnter event to OptFieldGridRowColEnter.
        AddHandler KpGridW1.RowColEnter, AddressOf KpGridW1_RowColEnter
    End Sub

    Private Sub cmdQuit_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdQuit.MouseEnter
        ' Turns validation off while the pointer is over Quit. Focus leaving txtName for the Quit
        ' button then does not show the blank-name or duplicate-name messages. MouseLeave turns it
        ' back on.
        bValidateTextBox = False
    End Sub

    Private Sub cmdQuit_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdQuit.MouseLeave
        bValidateTextBox = True
    End Sub


    Private Sub txtFixLength_Text_Change(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtFixLength.Text_Change
        ' Total length and padding character are only relevant to fixed-length auto aliases.
        ' cmdSave_Click reads them only when this box holds "Y".
        If txtFixLength.TextBox1.Text = "Y" Then
            Label7.Enabled = True
            Label6.Enabled = True
            txtTotalLength.Visible = True
            txtPadChr.Visible = True
        Else
            Label7.Enabled = False
            Label6.Enabled = False
            txtTotalLength.Visible = False
            txtPadChr.Visible = False
        End If
    End Sub

    Private Sub KpBackScreen1_ShortCutId(ByVal sender As Object, ByVal e As System.EventArgs) Handles KpBackScreen1.ShortCutId

        ' Clicks on shortcut labels arrive here with the label as sender, and are told apart by
        ' caption text through late binding. Each string must therefore match exactly the caption
        ' set in frmAccGrp_Load, or the click does nothing.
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
            ' CopiedMaster holds the code stored by an earlier F12 Copy or Duplicate; 0 means
            ' nothing has been copied.
            If CopiedMaster = 0 Then
                frmMsgOk.MsgImg.Image = My.Resources.cry
                frmMsgOk.lblTitle.Text = "No Master Available !"
                frmMsgOk.lblMsg.Text = "No Master is available in Clip Board for copying."
                frmMsgOk.ShowDialog(Me)
                frmMsgOk.Dispose()
            ElseIf CopiedMaster > 0 Then
                ' YesNoClick is reset before the dialog and read after it closes. Here 0 or 27
                ' counts as a refusal, and any other value goes on to the paste.
                YesNoClick = 0
                frmMsgYesNo.MsgImg.Image = My.Resources.Question
                frmMsgYesNo.lblTitle.Text = "Paste Master ?"
                frmMsgYesNo.lblMsg.Text = C_MS.MasterCode2Name(CopiedMaster)
                frmMsgYesNo.ShowDialog(Me)
                frmMsgYesNo.Dispose()
                If YesNoClick = 0 Or YesNoClick = 27 Then Exit Sub
                ' Points ModMasterCode at the copied code only long enough for ModifyMaster_Load
                ' to fill the fields, then resets it to 0 so a save creates a new group. Example:
                ' CopiedMaster 1450 fills the form from group 1450, but ModMasterCode ends as 0.
                ModMasterCode = CopiedMaster
                ModifyMaster_Load()
                ModMasterCode = 0
            End If

        ElseIf sender.text = "F11 - Show List" Then
            ' NewMasterType 1 is the same master type that this form passes to MasterName2Code and
            ' stores as MasterType on optional-field rows.
            frmMasterList.NewMasterType = 1
            frmMasterList.ShowDialog(Me)
            frmMasterList.Dispose()
        ElseIf sender.text = "Esc - Quit" Then
            ' Validation is switched off around Close so that the Validated handlers do not pop up
            ' messages while the form is closing.
            bValidateTextBox = False : Me.Close() : bValidateTextBox = True
        ElseIf sender.text = "F2/Alt S - Save" Then
            ' Save can be disabled for lack of rights (frmAccGrp_Load) or while a save is running
            ' (cmdSave_Click disables it), and this check honours both.
            If cmdSave.Enabled = False Then Exit Sub
            cmdSave_Click(sender, e)
        ElseIf sender.text = "F12- Copy/Duplicate" Then
            ' The dialog's OK button is relabelled Copy and its Cancel button Duplicate. The
            ' branches below treat YesNoClick 0 as Duplicate and 1 as Copy, and the preset value
            ' of 1 is what remains unless the dialog changes it.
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
                ' Duplicate opens a second instance of this form with the same code and
                ' Master_Duplicate set. Its Load fills the fields from that code and then clears
                ' its own ModMasterCode. CopiedMaster is also updated, so a later paste offers the
                ' same group.
                Dim frm As New frmAccGrp
                CopiedMaster = ModMasterCode
                frm.KpBackScreen1.lblTitle.Text = "Duplicate  Master"
                frm.ModMasterCode = ModMasterCode
                frm.Master_Duplicate = True
                frm.ShowDialog(Me)
                frm.Dispose()
            ElseIf YesNoClick = 1 And ModMasterCode > 0 Then
                frmMsgOk.MsgImg.Image = My.Resources.smile
                frmMsgOk.lblTitle.Text = "Master Copied !"
                frmMsgOk.lblMsg.Text = "Master Copied to Clip Board."
                frmMsgOk.ShowDialog(Me)
                frmMsgOk.Dispose()
                CopiedMaster = ModMasterCode
            End If

        ElseIf sender.text = "F8/Alt D - Delete" And ModMasterCode > 0 Then
            ' Codes below 1390 are refused here as predefined masters, before any lookup for use
            ' elsewhere.
            If ModMasterCode < 1390 Then
                YesNoClick = 0
                frmMsgOk.MsgImg.Image = My.Resources.delete
                frmMsgOk.lblTitle.Text = "Delete Voucher ?"
                frmMsgOk.lblMsg.Text = "Can't Delete. It is predefined master."
                frmMsgOk.ShowDialog(Me)
                frmMsgOk.Dispose()
                Exit Sub
            End If
            ' A non-blank result from GetMasterExistInMaster blocks deletion, and the same text is
            ' fetched again to be shown as the message.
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
            If YesNoClick = 0 Or YesNoClick = 27 Then Exit Sub
            ' The code is widened to Long for DeleteMaster. The form closes afterwards because the
            ' record it shows no longer exists.
            Call MasterStuctures.DeleteMaster(CLng(ModMasterCode), 0)
            Me.Close()
        End If
    End Sub

    Private Sub frmAccGrp_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' e.Alt & e.KeyCode concatenates the Boolean and the numeric key code, for example Alt+S
        ' gives "True83". A match on either the Alt or the Control form forwards the key to
        ' KpBackScreen1 and ends the handler, so the direct handling below sees only keys that
        ' ShortcutUniverse did not match.
        If ShortcutUniverse(e.Alt & e.KeyCode) = True Or ShortcutUniverse(e.Control & e.KeyCode) = True Then
            If cmdQuit.Enabled = False Then Exit Sub 'to kill duplicate msgbox 
            KpBackScreen1.ShortcutUniverse.Text = "True" & e.KeyCode
            Exit Sub
        Else
            ' The check goes by type name string. Keys typed in a KPListBox or KPGridW are not
            ' forwarded, so those controls keep their own key handling; renaming either control
            ' class changes this behaviour.
            If Not (Me.ActiveControl.GetType.Name = "KPListBox") And Not (Me.ActiveControl.GetType.Name = "KPGridW") Then
                If cmdQuit.Enabled = False Then Exit Sub 'to kill duplicate msgbox 
                KpBackScreen1.ShortcutUniverse.Text = e.KeyCode
            End If
        End If
        ' Direct handling of keys that reached this point. cmdQuit is disabled while a save runs,
        ' and the checks on it below make keys ignored during that time.
        If e.KeyCode = Keys.F1 And e.Alt = True Then
            frmMsgOk.MsgImg.Image = My.Resources.Question
            frmMsgOk.lblTitle.Text = "Alert !"
            frmMsgOk.lblMsg.Text = "Help file Coming Soon."
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
        ElseIf e.KeyCode = Keys.V And e.Alt = True Then
            If cmdQuit.Enabled = False Then Exit Sub 'to kill duplicate msgbox 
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
        ElseIf e.KeyCode = Keys.F11 And e.Alt = False Then
            If cmdQuit.Enabled = False Then Exit Sub 'to kill duplicate msgbox 
            frmMasterList.NewMasterType = 1
            frmMasterList.ShowDialog(Me)
            frmMasterList.Dispose()
        End If
        ' F12 starts a separate If chain, so the delete ElseIf below belongs to it and is tested
        ' only when the key is not F12.
        If e.KeyCode = Keys.F12 And e.Alt = False Then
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
                Dim frm As New frmAccGrp
                CopiedMaster = ModMasterCode
                frm.KpBackScreen1.lblTitle.Text = "Duplicate  Master"
                frm.ModMasterCode = ModMasterCode
                frm.Master_Duplicate = True
                frm.ShowDialog(Me)
                frm.Dispose()
            ElseIf YesNoClick = 1 And ModMasterCode > 0 Then
                frmMsgOk.MsgImg.Image = My.Resources.smile
                frmMsgOk.lblTitle.Text = "Master Copied !"
                frmMsgOk.lblMsg.Text = "Master Copied to Clip Board."
                frmMsgOk.ShowDialog(Me)
                frmMsgOk.Dispose()
                CopiedMaster = ModMasterCode
            End If
        ElseIf (((e.KeyCode = Keys.D And e.Alt = True) Or e.KeyCode = Keys.F8) And ModMasterCode > 0 And NewGlobalConstant.ConfUserControl.MasterDetails.AccountGroup_Delete _
                And NewGlobalConstant.ConfUserControl.MasterDetails.AccountGroup_Modify) Then
            If cmdQuit.Enabled = False Then Exit Sub
            ' The same predefined-master refusal as the caption path: codes below 1390 cannot be
            ' deleted.
            If ModMasterCode < 1390 Then
                YesNoClick = 0
                frmMsgOk.MsgImg.Image = My.Resources.delete
                frmMsgOk.lblTitle.Text = "Delete Master ?"
                frmMsgOk.lblMsg.Text = "Can't Delete. It is predefined master."
                frmMsgOk.ShowDialog(Me)
                frmMsgOk.Dispose()
                Exit Sub
            ElseIf ModMasterCode > 0 Then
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
                If YesNoClick = 0 Or YesNoClick = 27 Then Exit Sub
                Call MasterStuctures.DeleteMaster(CLng(ModMasterCode), 0)
                Me.Close()
            End If

        End If
        If e.KeyCode = Keys.Escape Then
            If cmdQuit.Enabled = False Then Exit Sub 'to kill duplicate msgbox 
            ' Both return names are cleared before asking, so a parent waiting in
            ' txtUnderGrp_Text_KeyDown sees an empty value and leaves its list unchanged when this
            ' form closes without saving.
            Master_F3 = ""
            Master_AltM = ""
            YesNoClick = 0
            frmMsgYesNo.MsgImg.Image = My.Resources.AutoNo
            frmMsgYesNo.lblTitle.Text = "Quit"
            frmMsgYesNo.lblMsg.Text = "Do you want to quit ?"
            frmMsgYesNo.ShowDialog(Me)
            frmMsgYesNo.Dispose()
            ' Escape closes only when YesNoClick is 1. cmdQuit_Click, by contrast, closes on any
            ' value other than 0.
            If YesNoClick = 1 Then
                bValidateTextBox = False : Me.Close() : bValidateTextBox = True
            End If
        End If
        ' Shares the rule used by the caption path: the shortcut does nothing while cmdSave is
        ' disabled.
        If (e.KeyCode = Keys.S And e.Alt = True) Or e.KeyCode = Keys.F2 Then
            If cmdSave.Enabled = False Then Exit Sub
            cmdSave_Click(sender, e)
        End If
        ' PageUp and PageDown browse neighbouring groups by name, and only once a group is loaded;
        ' both helpers return at once when ModMasterCode is 0.
        If e.KeyCode = Keys.PageUp Then
            If cmdQuit.Enabled = False Then Exit Sub 'to kill duplicate msgbox 
            PageUp_MasterPrv()
        End If
        If e.KeyCode = Keys.PageDown Then
            If cmdQuit.Enabled = False Then Exit Sub 'to kill duplicate msgbox 
            PageDown_MasterNext()
        End If
    End Sub


    ''' <summary>
    ''' Order matters here: captions and rights first, then grid and list setup, then
    ''' ModifyMaster_Load when a code was passed in, then optional-field configuration, and last the
    ''' duplicate handling, which reads the name ModifyMaster_Load has just filled in.
    ''' </summary>
    Private Sub frmAccGrp_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' The auto-alias switch shows only when auto alias is enabled and configured per group.
        ' When EnableAutoAlias is False, neither branch runs and the controls keep their designer
        ' state.
        If GlobalConstant.ConfAcctVij.EnableAutoAlias = True Then
            If GlobalConstant.ConfAcctVij.udtAccountAutoAliasConfigDet.SeperateItemGrp = True Then
                Label12.Enabled = True
                txtEnableAutoAlias.Visible = True
            Else
                Label12.Enabled = False
                txtEnableAutoAlias.Visible = False
            End If
        End If


        ' These captions are the exact strings that KpBackScreen1_ShortCutId compares against, so
        ' edit both places together.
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
        ' Delete's caption is hidden, shown for a loaded group, then hidden again further down and
        ' shown only with both Delete and Modify rights. The net result is that it is visible only
        ' when the rights are held and ModMasterCode is greater than 0.
        KpBackScreen1.lbl_Short4.Visible = False
        If ModMasterCode > 0 Then
            KpBackScreen1.lbl_Short4.Visible = True
            KpBackScreen1.lbl_Short5.Visible = True
        End If
        ' The ElseIf applies to new and duplicated records only. A user without add rights keeps
        ' Save on an existing record.
        If NewGlobalConstant.ConfUserControl.MasterDetails.AccountGroup_Modify = False And ModMasterCode > 0 Then
            cmdSave.Enabled = False
            KpBackScreen1.lbl_Short3.Visible = False
        ElseIf NewGlobalConstant.ConfUserControl.MasterDetails.AccountGroup_Add = False And (ModMasterCode = 0 Or Master_Duplicate = True) Then
            cmdSave.Enabled = False
            KpBackScreen1.lbl_Short3.Visible = False
        End If
        KpBackScreen1.lbl_Short4.Visible = False
        If NewGlobalConstant.ConfUserControl.MasterDetails.AccountGroup_Delete = True And NewGlobalConstant.ConfUserControl.MasterDetails.AccountGroup_Modify = True And ModMasterCode > 0 Then
            KpBackScreen1.lbl_Short4.Visible = True
        End If
        ' Without the List right the F11 caption is hidden, but the F11 key itself in
        ' frmAccGrp_KeyDown does not test that right.
        If NewGlobalConstant.ConfUserControl.MasterDetails.AccountGroup_List = False Then
            KpBackScreen1.lbl_Short7.Visible = False
        End If
        ' Cleared so that a new entry takes its default name from the under-group at save time.
        DefaultGrpName = ""

        ' The order of the three items fixes their indexes 0, 1 and 2. cmdSave_Click stores
        ' SelectedIndex as OptionalFldOption and treats 2 as Configurable.
        txtOptFldConfig.ListBox1.Items.Add("Default")
        txtOptFldConfig.ListBox1.Items.Add("Not Required")
        txtOptFldConfig.ListBox1.Items.Add("Configurable")
        txtOptFldConfig.ListBox1.SelectedIndex = 0
        txtOptFldConfig.TextBox1.Text = "Default"

        KpBackScreen1.frm = Me
        ' The form fills the width of the screen and fits below a fixed top offset, using the
        ' ScreenHeight and ScreenWidth globals.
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

        ' Four columns are addressed through the GrdTag constants. The column widths 215 + 90 +
        ' 105 + 130 add up to 540, inside the grid width of 630.
        KpGridW1.Grid.ColumnCount = 4
        KpGridW1.Grid.Columns.Item(GrdTag_Name).Name = "Name of Field"
        KpGridW1.Grid.Columns.Item(GrdTag_Type).Name = "Type"
        KpGridW1.Grid.Columns.Item(GrdTag_Decimal).Name = "Decimal Places"
        KpGridW1.Grid.Columns.Item(GrdTag_MainDatabase).Name = "Maintain Database"

        KpGridW1.Grid.Columns.Item(GrdTag_Name).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        KpGridW1.Grid.Columns.Item(GrdTag_Type).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        KpGridW1.Grid.Columns.Item(GrdTag_Decimal).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        KpGridW1.Grid.Columns.Item(GrdTag_MainDatabase).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

        KpGridW1.Width = 630
        KpGridW1.Grid.Columns(0).Width = 215
        KpGridW1.Grid.Columns(1).Width = 90
        KpGridW1.Grid.Columns(2).Width = 105
        KpGridW1.Grid.Columns(3).Width = 130

        ' With RowCount 0 the header loop labels nothing here; rows are created and numbered later
        ' by txtAccount_Text_Change.
        KpGridW1.Grid.RowCount = 0
        For Each r As DataGridViewRow In KpGridW1.Grid.Rows
            r.HeaderCell.Value = String.Format("{0}", r.Index + 1)
        Next

        ' These type strings are compared literally in KpGridW1_RowColKeyPress,
        ' ListType_Text_KeyDown and ModifyMaster_Load, so renaming one means changing them all.
        ListType.ListBox1.Items.Clear()
        ListType.ListBox1.Items.Add("Text")
        ListType.ListBox1.Items.Add("Numeric")
        ListType.ListBox1.Items.Add("Date")
        ListType.ListBox1.Items.Add("Yes/No")
        ListYesNo.ListBox1.Items.Clear()
        ListYesNo.ListBox1.Items.Add("Yes")
        ListYesNo.ListBox1.Items.Add("No")

        ' With credit limits off, txtMaxCr still holds "0.00" so that CDbl in cmdSave_Click gets a
        ' number, and "N" stores MaintainCrLmt as not set.
        If GlobalConstant.ConfAcctVij.udtAccountCreditLmtConfigDet.EnableCreditLmtGrp = False Then
            lblMaintCrLmt.Enabled = False
            lblMaxCrLmt.Enabled = False
            txtMaintainCr.TextBox1.Text = "N"
            txtMaintainCr.Enabled = False
            txtMaxCr.TextBox1.Text = "0.00"
            txtMaxCr.Visible = False
        Else
            lblMaintCrLmt.Enabled = True
            txtMaintainCr.Enabled = True
            txtMaxCr.TextBox1.Text = "0.00"
        End If
        ' An existing group is loaded before the option checks below, so those checks see the
        ' group's own optional-field option.
        If ModMasterCode > 0 Then
            ModifyMaster_Load()
        End If

        ' Configurable shows the field-count box. Default reloads the fixed configuration for code
        ' 101 and hides the grid when it defines no fields. Not Required hides everything and sets
        ' the count to 0.
        If txtOptFldConfig.TextBox1.Text = "Configurable" Then
            Label4.Enabled = True
            txtAccount.Visible = True
        ElseIf txtOptFldConfig.TextBox1.Text = "Default" Then
            ReDim GlobalConstant.ConfAccMasterOpnFldVij.udtMasterOpFldConfigAccount(0 To 20)
            MasterStuctures.LoadConfigMastOptFld(101)
            If Val(GlobalConstant.ConfAccMasterOpnFldVij.udtMasterOpFldConfigAccount(0).NoofOptFld) = 0 Then
                KpGridW1.Visible = False
            End If
        Else
            Label4.Enabled = False
            txtAccount.Visible = False
            KpGridW1.Visible = False
            txtAccount.TextBox1.Text = 0
        End If

        Dim ADORs As New ADODB.Recordset
        Dim intCnt As Integer = 0
        ' Replaces the whole account configuration structure. When it defines no optional fields,
        ' the option selector itself is hidden.
        GlobalConstant.ConfAccMasterOpnFldVij = C_Config.LoadConfigMasterAccountOpnFld()
        intCnt = Val(GlobalConstant.ConfAccMasterOpnFldVij.udtMasterOpFldConfigAccount(0).NoofOptFld)
        If intCnt = 0 Then
            Label8.Enabled = False
            txtOptFldConfig.Visible = False
        Else
            Label8.Enabled = True
            txtOptFldConfig.Visible = True
        End If

        ' The title quotes the source name already loaded into txtName. Setting ModMasterCode to 0
        ' makes a save create a new record, and cmdSave_Click rejects any existing name whose code
        ' differs from 0, so the user must rename the copy before it can be saved.
        If Master_Duplicate = True Then
            KpBackScreen1.lblTitleSeries.Visible = True
            KpBackScreen1.lblTitleSeries.Text = "Copy of" & " " & "'" & txtName.TextBox1.Text & "'"
            ModMasterCode = 0
            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Master duplicate !"
            frmMsgOk.lblMsg.Text = "Master duplicated successfully. Change the name of the master to save it."
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
        End If


    End Sub

    Private Sub KpGridW1_Grid_CellGotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles KpGridW1.Grid_CellGotFocus
        ' Selected cells show Silver while the grid has focus; KpGridW1_Grid_CellLostFocus turns
        ' them back to White.
        KpGridW1.BackColor = Color.Transparent
        KpGridW1.Grid.DefaultCellStyle.SelectionBackColor = Color.Silver
    End Sub

    Private Sub KpGridW1_RowColKeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles KpGridW1.RowColKeyPress
        ' Any runtime error, for example when there is no current cell, jumps to ErrGridPress and
        ' ends the handler without a message.
        On Error GoTo ErrGridPress
        If Asc(e.KeyChar) = 9 Then Exit Sub 'tab key
        If Asc(e.KeyChar) = 9 Or Asc(e.KeyChar) = 13 Or Asc(e.KeyChar) = 27 Then Exit Sub
        ' Typing a character on a cell opens an overlay editor placed over that cell and seeded
        ' with the typed character. Its position is the cell's display rectangle plus the grid's
        ' own offset, so the overlay controls must share the grid's parent. Column 0 gets a
        ' proper-case text box.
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
            Exit Sub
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
            Exit Sub
        ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = 2 And (KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(1).Value = "Numeric") Then
            txtNameGrid.TextLoadType = TextLoadType.NumbericOnly
            txtNameGrid.TextBox1.Text = ""
            txtNameGrid.TextBox1.SelectionStart = 1
            txtNameGrid.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            txtNameGrid.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            txtNameGrid.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            txtNameGrid.Visible = True
            txtNameGrid.Focus()
            txtNameGrid.TextBox1.Text = Val(e.KeyChar)
            txtNameGrid.TextBox1.SelectionStart = 1
            Exit Sub
        ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = 3 And (KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(1).Value = "Text") Then
            ListYesNo.TextBox1.Text = ""
            ListYesNo.TextBox1.SelectionStart = 1
            ListYesNo.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            ListYesNo.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            ListYesNo.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            ListYesNo.Visible = True
            ListYesNo.Focus()
            ListYesNo.TextBox1.Text = e.KeyChar
            ListYesNo.TextBox1.SelectionStart = 1
            Exit Sub
        End If
ErrGridPress:
        On Error GoTo 0
    End Sub


    Private Sub lblClose_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Me.Hide()
        ' Hides the form before closing it.
        Me.Close()
    End Sub

    Private Sub lblMinimize_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Me.WindowState = FormWindowState.Minimized
    End Sub


    Private Sub cmdQuit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdQuit.Click
        ' Both return names are cleared, so a parent form sees no saved name. The form closes on
        ' any answer except 0.
        Master_F3 = ""
        Master_AltM = ""
        YesNoClick = 0
        frmMsgYesNo.MsgImg.Image = My.Resources.save
        frmMsgYesNo.lblTitle.Text = "Quit ?"
        frmMsgYesNo.lblMsg.Text = "Do you want to quit ?"
        frmMsgYesNo.ShowDialog(Me)
        frmMsgYesNo.Dispose()
        If YesNoClick = 0 Then
            Exit Sub
        End If
        Me.Close()
    End Sub

    Private Sub txtPrimary_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPrimary.Leave

    End Sub

    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        ' Checks run in order: the Modify right for an existing group, a non-blank name, then name
        ' uniqueness. Each failure leaves the form open with Save enabled.
        Dim AccGrp As GALRAZO.MasterConfig.udtMasterAccGrp
        If NewGlobalConstant.ConfUserControl.MasterDetails.AccountGroup_Modify = False And ModMasterCode > 0 Then
            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.cry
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
        ' A positive code for the typed name that differs from ModMasterCode means another group
        ' already holds the name. Example: editing group 1500 under its unchanged name looks up
        ' 1500 and passes; a new entry (code 0) fails on any match.
        If (C_MS.MasterName2Code(txtName.TextBox1.Text, 1, 0) > 0) And ModMasterCode <> C_MS.MasterName2Code(txtName.TextBox1.Text, 1, 0) Then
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
        ' Both buttons stay disabled until the save finishes. Disabled Quit is the flag that
        ' frmAccGrp_KeyDown uses to ignore keys in the meantime.
        cmdSave.Enabled = False
        cmdQuit.Enabled = False
        AccGrp.MasterCode = ModMasterCode
        AccGrp.AliasName = txtAlias.TextBox1.Text
        AccGrp.Name = txtName.TextBox1.Text
        AccGrp.PrimaryGrp = GlobalConstant.MasterYesNo2TrueFalse(txtPrimary.TextBox1.Text)
        ' A parent group is stored only when the under-group box is visible and Primary is "N"; in
        ' every other case UnderGrp is 0.
        If txtUnderGrp.Visible = True And txtPrimary.TextBox1.Text = "N" Then
            AccGrp.UnderGrp = C_MS.MasterName2Code(txtUnderGrp.TextBox1.Text, 1, 0)
        Else
            AccGrp.UnderGrp = 0
        End If
        ' Predefined groups keep the default name read by ModifyMaster_Load. Others take the
        ' DefaultMasterName of the record found for the under-group's name, looked up with type
        ' 113.
        If DefaultGrpName = "" Then
            AccGrp.DefaultMasterName = C_MConfig.LoadAccGrpMaster(C_MS.MasterName2Code(txtUnderGrp.TextBox1.Text, 113, 0)).DefaultMasterName
        Else
            AccGrp.DefaultMasterName = DefaultGrpName
        End If
        AccGrp.MaintainCrLmt = GlobalConstant.MasterYesNo2TrueFalse(txtMaintainCr.TextBox1.Text)
        ' CDbl needs a number here. Load and ModifyMaster_Load always put "0.00" or a formatted
        ' amount into this box.
        AccGrp.MaintaintCrAmt = CDbl(txtMaxCr.TextBox1.Text)
        AccGrp.OptionalFldOption = txtOptFldConfig.ListBox1.SelectedIndex
        AccGrp.EnableAutoAlias = GlobalConstant.MasterYesNo2TrueFalse(txtEnableAutoAlias.TextBox1.Text)
        ' The auto-alias fields default to empty or zero and are overwritten only when auto alias
        ' is enabled and configured per group.
        AccGrp.Prefix = ""
        AccGrp.Suffix = ""
        AccGrp.StartNumber = 0
        AccGrp.FixLength = False
        AccGrp.TotalLength = 0
        AccGrp.PaddingChr = ""
        If GlobalConstant.ConfAcctVij.EnableAutoAlias = True Then
            If GlobalConstant.ConfAcctVij.udtAccountAutoAliasConfigDet.SeperateItemGrp = True Then
                AccGrp.Prefix = txtPrefix.TextBox1.Text
                AccGrp.Suffix = txtSuffix.TextBox1.Text
                ' Val reads empty text as 0. The field accepts digits without commas and starts at
                ' "1".
                AccGrp.StartNumber = CLng(Val(txtStartingNumber.TextBox1.Text))
                AccGrp.FixLength = GlobalConstant.MasterYesNo2TrueFalse(txtFixLength.TextBox1.Text)
                If txtFixLength.TextBox1.Text = "Y" Then
                    AccGrp.TotalLength = CLng(Val(txtTotalLength.TextBox1.Text))
                    AccGrp.PaddingChr = txtPadChr.TextBox1.Text
                Else
                    ' When the alias is not fixed-length, TotalLength is stored as 4 and the
                    ' padding character as 0, regardless of what the hidden boxes hold.
                    AccGrp.TotalLength = 4
                    AccGrp.PaddingChr = 0
                End If
            End If
        End If
        AccGrp.EnableAppAllSubGrp = GlobalConstant.MasterYesNo2TrueFalse(ApplicableAllSubGrp.TextBox1.Text)
        ' The group record is written before its optional-field rows, and those rows are keyed by
        ' GlobalConstant.tmpMaxCode, which is read after this call.
        C_MConfig.SetAccountGrpMaster(AccGrp, CurrentUser)
        If txtOptFldConfig.ListBox1.SelectedIndex = 2 Then
            ' Declaring the array with bound RowCount gives RowCount + 1 slots. Both loops stop at
            ' UBound - 1, so each grid row is written exactly once: 3 rows give slots 0 to 3 and
            ' loop over 0 to 2.
            Dim udtConfigOptFld_MasterConfig(KpGridW1.Grid.RowCount) As MasterStuctures.udtConfigMasterOpFld
            Dim i As Integer
            For i = 0 To UBound(udtConfigOptFld_MasterConfig) - 1

                udtConfigOptFld_MasterConfig(i).MasterCode = GlobalConstant.tmpMaxCode
                udtConfigOptFld_MasterConfig(i).MasterType = 1
                udtConfigOptFld_MasterConfig(i).Deci = Val(KpGridW1.Grid.Rows(i).Cells(GrdTag_Decimal).Value)
                udtConfigOptFld_MasterConfig(i).MaitainData = KpGridW1.Grid.Rows(i).Cells(GrdTag_MainDatabase).Value
                udtConfigOptFld_MasterConfig(i).Name = KpGridW1.Grid.Rows(i).Cells(GrdTag_Name).Value
                udtConfigOptFld_MasterConfig(i).NoofOptFld = Val(txtAccount.TextBox1.Text)
                ' Serial numbers are 1-based, matching the row header numbers shown in the grid.
                udtConfigOptFld_MasterConfig(i).SrNo = i + 1
                udtConfigOptFld_MasterConfig(i).Type = KpGridW1.Grid.Rows(i).Cells(GrdTag_Type).Value
            Next

            Dim strConfigDetail As MasterStuctures.ConfigDetails

            ' Each row is mapped onto the generic slots (SrNo, Deci and the field count into V1 to
            ' V3; MaintainData, Name and Type into T1 to T3) and saved with one SaveConfiguration
            ' call.
            For i = 0 To UBound(udtConfigOptFld_MasterConfig) - 1
                strConfigDetail.MasterCode = udtConfigOptFld_MasterConfig(i).MasterCode
                strConfigDetail.MasterType = udtConfigOptFld_MasterConfig(i).MasterType
                strConfigDetail.V1 = udtConfigOptFld_MasterConfig(i).SrNo
                strConfigDetail.V2 = udtConfigOptFld_MasterConfig(i).Deci
                strConfigDetail.V3 = udtConfigOptFld_MasterConfig(i).NoofOptFld
                strConfigDetail.T1 = udtConfigOptFld_MasterConfig(i).MaitainData
                strConfigDetail.T2 = udtConfigOptFld_MasterConfig(i).Name
                strConfigDetail.T3 = udtConfigOptFld_MasterConfig(i).Type
                Call MasterStuctures.SaveConfiguration(strConfigDetail, strConfigDetail.MasterCode)
            Next
        Else
            Dim udtConfigOptFld_MasterConfig(0) As MasterStuctures.udtConfigMasterOpFld
            ' For the Default and Not Required options, SaveConfiguration is called once with
            ' Nothing and the group's code instead of row data.
            Call MasterStuctures.SaveConfiguration(Nothing, AccGrp.MasterCode)
        End If
        ' After editing an existing group, its name is handed back through Master_AltM to a parent
        ' that opened this form with Alt+M, and the form closes.
        If ModMasterCode > 0 Then
            Master_AltM = AccGrp.Name
            Me.Close()
            Exit Sub
        End If
        ' A form opened with F3 returns the new name through Master_F3 and closes; otherwise the
        ' fields are cleared for the next entry.
        If Master_F3New = True Then
            Master_F3 = AccGrp.Name
            Master_F3New = False
            Me.Close()
        Else
            ' Only the fields listed here are reset. Primary, under-group and credit-limit choices
            ' keep their values for the next entry.
            txtName.TextBox1.Text = ""
            txtAlias.TextBox1.Text = ""
            txtAccount.TextBox1.Text = 0
            txtMaxCr.TextBox1.Text = "0.00"
            lblMaxCrLmt.Enabled = False
            txtPrefix.TextBox1.Text = ""
            txtSuffix.TextBox1.Text = ""
            txtStartingNumber.TextBox1.Text = 1
            txtFixLength.TextBox1.Text = "N"
            Label7.Enabled = False
            Label6.Enabled = False
            txtTotalLength.Visible = False
            txtPadChr.Visible = False
            txtName.Focus()
            BlankGrid()
            cmdSave.Enabled = True
            cmdQuit.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Resets the option to Default and the field count to 0, then clears grid cells row by row. It
    ''' stops at the first row whose name cell is empty; Len of Nothing is 0, so unset cells count
    ''' as empty.
    ''' </summary>
    Private Sub BlankGrid()
        Dim intCntWork As Integer
        Dim intCntCol As Integer
        txtOptFldConfig.TextBox1.Text = "Default"
        txtAccount.TextBox1.Text = 0
        For intCntWork = 0 To KpGridW1.Grid.RowCount - 1
            If Len(KpGridW1.Grid.Rows(intCntWork).Cells(0).Value) = 0 Then
                Exit Sub
            End If
            For intCntCol = 0 To KpGridW1.Grid.ColumnCount - 1
                KpGridW1.Grid.Rows(intCntWork).Cells(intCntCol).Value = Nothing
            Next
        Next
    End Sub

    Private Sub txtName_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtName.Load

    End Sub

    Private Sub txtName_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtName.Validated
        ' The handler does nothing while validation is switched off around Quit and Close.
        If bValidateTextBox = False Then Exit Sub
        ' The three checks are independent and only the last one exits, so one focus change can
        ' show more than one message. The blank check also depends on the global refreshTest.
        If Len(Trim(txtName.TextBox1.Text)) = 0 And refreshTest = True Then
            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = "Master Name is Blank. "
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            txtName.Focus()
        End If

        If (C_MS.MasterName2Code(txtName.TextBox1.Text, 1, 0) > 0) And ModMasterCode <> C_MS.MasterName2Code(txtName.TextBox1.Text, 1, 0) Then
            Dim msg As String
            ' The deactivation lookup doubles each apostrophe in the name before the lookup, and
            ' the result only chooses which message is shown.
            If C_MS.IsMasterDeactivate(C_MS.MasterName2Code(txtName.TextBox1.Text.Replace("'", "''"), 1, 0)) = True Then _
                msg = "Master Name Already Exists as Deactivated Master." Else msg = "Master Name Already Exists."
            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = msg
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            txtName.Focus()
        End If

        ' Name and alias must differ, but only when the name is not blank.
        If txtAlias.TextBox1.Text = txtName.TextBox1.Text And Len(txtName.TextBox1.Text) > 0 Then
            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = "Name and Alias Can not be same."
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            txtName.Focus()
            Exit Sub
        End If
    End Sub

    Private Sub txtAlias_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtAlias.Load

    End Sub
    Private Sub txtAlias_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtAlias.Validated
        ' An empty alias skips the lookup. Unlike txtName_Validated, this handler does not test
        ' bValidateTextBox.
        If (txtAlias.TextBox1.Text <> "") And (C_MS.MasterName2Code(txtAlias.TextBox1.Text, 1, 0) > 0) And ModMasterCode <> C_MS.MasterName2Code(txtAlias.TextBox1.Text, 1, 0) Then
            Dim msg As String
            If C_MS.IsMasterDeactivate(C_MS.MasterName2Code(txtAlias.TextBox1.Text.Replace("'", "''"), 1, 0)) = True Then _
                msg = "Master Alias Already Exists as Deactivated Master." Else msg = "Master Alias Already Exists."
            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = msg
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
            Exit Sub
        End If
    End Sub

    Private Sub txtMaxCr_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtMaxCr.Load

    End Sub

    Private Sub txtMaintainCr_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtMaintainCr.Load

    End Sub
    Private Sub txtMaintainCr_Text_Change(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtMaintainCr.Text_Change
        ' The maximum amount box is shown only while maintaining a credit limit is "Y". A hidden
        ' box still holds its last amount, which cmdSave_Click stores.
        If txtMaintainCr.TextBox1.Text = "Y" Then
            txtMaxCr.Visible = True
            lblMaxCrLmt.Enabled = True
        Else
            txtMaxCr.Visible = False
            lblMaxCrLmt.Enabled = False
        End If
    End Sub


    Private Sub PageUp_MasterPrv()
        ' Navigation goes by name. LoadPrvMasterCode returns the neighbouring name, apostrophes
        ' are doubled, and the name is turned back into a code. A code of 0 means there is no
        ' earlier group: the old code is restored and the form is left unchanged.
        If ModMasterCode = 0 Then Exit Sub
        Dim mNewMasterCode As Long
        mNewMasterCode = ModMasterCode
        ModMasterCode = C_MS.MasterName2Code(LoadPrvMasterCode(txtName.TextBox1.Text, "AccountGrp").Replace("'", "''"), 1, 0)
        If ModMasterCode = 0 Then
            ModMasterCode = mNewMasterCode
            frmMsgOk.MsgImg.Image = My.Resources.cry
            frmMsgOk.lblTitle.Text = "Previous Voucher "
            frmMsgOk.lblMsg.Text = "No More Records Found."
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            Exit Sub
        ElseIf ModMasterCode = 0 Then
            ModMasterCode = C_MS.MasterName2Code(LoadPrvMasterCode(txtName.TextBox1.Text, "AccountGrp").Replace("'", "''"), 1, 0)
        End If
        ModifyMaster_Load()
    End Sub

    Private Sub PageDown_MasterNext()
        ' The end of the list is detected when the lookup returns the current code again, whereas
        ' PageUp_MasterPrv tests for 0.
        If ModMasterCode = 0 Then Exit Sub
        Dim mNewMasterCode As Long
        mNewMasterCode = ModMasterCode
        ModMasterCode = C_MS.MasterName2Code(LoadNextMasterCode(txtName.TextBox1.Text, "AccountGrp").Replace("'", "''"), 1, 0)
        If mNewMasterCode = ModMasterCode Then
            frmMsgOk.MsgImg.Image = My.Resources.cry
            frmMsgOk.lblTitle.Text = "Next Voucher "
            frmMsgOk.lblMsg.Text = "No More Records Found."
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            Exit Sub
        End If
        ModifyMaster_Load()
    End Sub


    Private Sub ModifyMaster_Load()
        Dim AccGrp As GALRAZO.MasterConfig.udtMasterAccGrp
        ' Fills every control from the stored record for ModMasterCode. DefaultGrpName is cleared
        ' first and set again only for predefined codes.
        DefaultGrpName = ""
        AccGrp = C_MConfig.LoadAccGrpMaster(CLng(ModMasterCode))
        txtName.TextBox1.Text = AccGrp.Name
        txtAlias.TextBox1.Text = AccGrp.AliasName
        txtPrimary.TextBox1.Text = GlobalConstant.MasterTrueFalse2YesNo(AccGrp.PrimaryGrp)
        txtUnderGrp.TextBox1.Text = C_MS.MasterCode2Name(AccGrp.UnderGrp)
        txtMaintainCr.TextBox1.Text = GlobalConstant.MasterTrueFalse2YesNo(AccGrp.MaintainCrLmt)
        txtMaxCr.TextBox1.Text = FormatNumber(AccGrp.MaintaintCrAmt, 2)
        ' The stored option index selects the list item and the text box copies that item's text,
        ' keeping SelectedIndex, which cmdSave_Click reads, in step with the visible text.
        txtOptFldConfig.ListBox1.SelectedIndex = AccGrp.OptionalFldOption
        txtOptFldConfig.TextBox1.Text = txtOptFldConfig.ListBox1.Text
        txtPrefix.TextBox1.Text = AccGrp.Prefix
        txtSuffix.TextBox1.Text = AccGrp.Suffix
        ' A stored start number of 0 is shown as 1, the same value cmdSave_Click puts back after a
        ' save.
        If AccGrp.StartNumber = 0 Then
            txtStartingNumber.TextBox1.Text = 1
        Else
            txtStartingNumber.TextBox1.Text = AccGrp.StartNumber
        End If
        txtFixLength.TextBox1.Text = GlobalConstant.MasterTrueFalse2YesNo(AccGrp.FixLength)
        txtTotalLength.TextBox1.Text = AccGrp.TotalLength
        txtPadChr.TextBox1.Text = AccGrp.PaddingChr
        txtEnableAutoAlias.TextBox1.Text = GlobalConstant.MasterTrueFalse2YesNo(AccGrp.EnableAutoAlias)
        If txtFixLength.TextBox1.Text = "Y" Then
            Label7.Enabled = True
            Label6.Enabled = True
            txtTotalLength.Visible = True
            txtPadChr.Visible = True
        Else
            Label7.Enabled = False
            Label6.Enabled = False
            txtTotalLength.Visible = False
            txtPadChr.Visible = False
        End If
        ' Codes below 1300 show their default name and lock Primary and Under Group. Each & is
        ' doubled because a Windows Forms label treats a single & as a mnemonic marker: "P&L"
        ' becomes "P&&L" and displays as "P&L".
        If ModMasterCode < 1300 Then
            lblDefGroup.Visible = True
            lblDefGroup.Text = Replace("(" & "Group Default Name - " & AccGrp.DefaultMasterName & " )", "&", "&&")
            DefaultGrpName = AccGrp.DefaultMasterName
            txtPrimary.TextLocked = TextLocked.LockTrue
            txtUnderGrp.TextListLocked = TextListLocked.LockTrue
            Application.DoEvents()
        Else
            ' For other codes the label is hidden and DefaultGrpName is left empty, so
            ' cmdSave_Click derives the default from the under-group.
            lblDefGroup.Visible = False
            lblDefGroup.Text = lblDefGroup.Text & AccGrp.DefaultMasterName & " )"
            DefaultGrpName = ""
            txtPrimary.TextLocked = TextLocked.LockFalse
            txtUnderGrp.TextListLocked = TextListLocked.LockFalse
        End If
        ' The group's own field list is read into udtConfigOptFld_MasterConfig (21 slots, 0 to 20).
        ' ReDim without Preserve leaves 21 empty slots in the account configuration.
        MasterStuctures.LoadConfigMastOptFld(ModMasterCode)
        ReDim GlobalConstant.ConfAccMasterOpnFldVij.udtMasterOpFldConfigAccount(0 To 20)

        ' Codes below 105 fill the grid from the account-level configuration; others use
        ' udtConfigOptFld_MasterConfig. In both cases the loop runs NoofOptFld of slot 0 times,
        ' and the rows written must already exist, since only txtAccount_Text_Change sets the
        ' grid's RowCount from txtAccount's text.
        If ModMasterCode < 105 Then
            txtAccount.TextBox1.Text = Val(GlobalConstant.ConfAccMasterOpnFldVij.udtMasterOpFldConfigAccount(0).NoofOptFld)
            Dim i As Integer
            For i = 0 To (GlobalConstant.ConfAccMasterOpnFldVij.udtMasterOpFldConfigAccount(0).NoofOptFld - 1)
                KpGridW1.Grid.Rows(i).Cells(GrdTag_Decimal).Value = GlobalConstant.ConfAccMasterOpnFldVij.udtMasterOpFldConfigAccount(i).Deci
                KpGridW1.Grid.Rows(i).Cells(GrdTag_MainDatabase).Value = GlobalConstant.ConfAccMasterOpnFldVij.udtMasterOpFldConfigAccount(i).MaitainData
                KpGridW1.Grid.Rows(i).Cells(GrdTag_Name).Value = GlobalConstant.ConfAccMasterOpnFldVij.udtMasterOpFldConfigAccount(i).Name
                KpGridW1.Grid.Rows(i).Cells(GrdTag_Type).Value = GlobalConstant.ConfAccMasterOpnFldVij.udtMasterOpFldConfigAccount(i).Type
                If KpGridW1.Grid.Rows(i).Cells(GrdTag_Type).Value = "Text" Then KpGridW1.Grid.Rows(i).Cells(2).Value = ""
                If KpGridW1.Grid.Rows(i).Cells(GrdTag_Type).Value = "Numeric" Then KpGridW1.Grid.Rows(i).Cells(3).Value = ""
                ' In a single-line If, every statement after Then joined by colons belongs to the
                ' Then. Date and Yes/No rows clear both the decimal and maintain cells, Text rows
                ' clear only decimal, and Numeric rows clear only maintain.
                If KpGridW1.Grid.Rows(i).Cells(GrdTag_Type).Value = "Date" Then KpGridW1.Grid.Rows(i).Cells(2).Value = "" : KpGridW1.Grid.Rows(i).Cells(3).Value = ""
                If KpGridW1.Grid.Rows(i).Cells(GrdTag_Type).Value = "Yes/No" Then KpGridW1.Grid.Rows(i).Cells(2).Value = "" : KpGridW1.Grid.Rows(i).Cells(3).Value = ""
            Next
        Else
            txtAccount.TextBox1.Text = Val(udtConfigOptFld_MasterConfig(0).NoofOptFld)
            Dim i As Integer
            For i = 0 To (udtConfigOptFld_MasterConfig(0).NoofOptFld - 1)
                KpGridW1.Grid.Rows(i).Cells(GrdTag_Decimal).Value = udtConfigOptFld_MasterConfig(i).Deci
                KpGridW1.Grid.Rows(i).Cells(GrdTag_MainDatabase).Value = udtConfigOptFld_MasterConfig(i).MaitainData
                KpGridW1.Grid.Rows(i).Cells(GrdTag_Name).Value = udtConfigOptFld_MasterConfig(i).Name
                KpGridW1.Grid.Rows(i).Cells(GrdTag_Type).Value = udtConfigOptFld_MasterConfig(i).Type
                If KpGridW1.Grid.Rows(i).Cells(GrdTag_Type).Value = "Text" Then KpGridW1.Grid.Rows(i).Cells(2).Value = ""
                If KpGridW1.Grid.Rows(i).Cells(GrdTag_Type).Value = "Numeric" Then KpGridW1.Grid.Rows(i).Cells(3).Value = ""
                If KpGridW1.Grid.Rows(i).Cells(GrdTag_Type).Value = "Date" Then KpGridW1.Grid.Rows(i).Cells(2).Value = "" : KpGridW1.Grid.Rows(i).Cells(3).Value = ""
                If KpGridW1.Grid.Rows(i).Cells(GrdTag_Type).Value = "Yes/No" Then KpGridW1.Grid.Rows(i).Cells(2).Value = "" : KpGridW1.Grid.Rows(i).Cells(3).Value = ""
            Next
        End If
        ' Same show/hide layout as txtEnableAutoAlias_Text_Change, applied here from the loaded
        ' value; keep the two blocks matched.
        If txtEnableAutoAlias.TextBox1.Text = "Y" Then
            Label11.Enabled = True
            Label10.Enabled = True
            Label9.Enabled = True
            Label5.Enabled = True
            txtPrefix.Visible = True
            txtSuffix.Visible = True
            txtStartingNumber.Visible = True
            txtFixLength.Visible = True
            If txtFixLength.TextBox1.Text = "Y" Then
                txtTotalLength.Visible = True
                txtPadChr.Visible = True
                Label7.Enabled = True
                Label6.Enabled = True
            Else
                txtTotalLength.Visible = False
                txtPadChr.Visible = False
                Label7.Enabled = False
                Label6.Enabled = False
            End If
            ApplicableAllSubGrp.Visible = True
            Label16.Enabled = True
        Else
            ApplicableAllSubGrp.Visible = False
            Label16.Enabled = False
            Label11.Enabled = False
            Label10.Enabled = False
            Label9.Enabled = False
            Label5.Enabled = False
            txtPrefix.Visible = False
            txtSuffix.Visible = False
            txtStartingNumber.Visible = False
            txtFixLength.Visible = False
            txtTotalLength.Visible = False
            txtPadChr.Visible = False
            Label7.Enabled = False
            Label6.Enabled = False
        End If
        ApplicableAllSubGrp.TextBox1.Text = MasterTrueFalse2YesNo(AccGrp.EnableAppAllSubGrp)
        ' The label starts as "(" (length 1). The first query adds the creator, and the separator
        ' is appended only when the text has grown past 5 characters, which means only when a
        ' creator was found. The second query adds the latest modifier, ordered by entrydate1.
        If GlobalConstant.ConfGeneralVij.EnableUserDetailVchMaster = True And GlobalConstant.ConfGeneralVij.EnableDataCheckList = True Then
            LblCheckListDetail.Visible = True
            LblCheckListDetail.Text = "("
            Dim lrsCheckList As New ADODB.Recordset
            lrsCheckList.CursorLocation = ADODB.CursorLocationEnum.adUseClient
            lrsCheckList = C_EQ.RunSqlQueryReturn("select username,entrydate from checklist where type=1 and method=1 and vchcode=" & ModMasterCode & "", 1)
            If lrsCheckList.RecordCount > 0 Then : LblCheckListDetail.Text = LblCheckListDetail.Text & "Added By - " & lrsCheckList.Fields("username").Value & "  " & lrsCheckList.Fields("entrydate").Value : End If
            lrsCheckList.Close()
            If Len(Trim(LblCheckListDetail.Text)) > 5 Then : LblCheckListDetail.Text = LblCheckListDetail.Text & "  ;  " : End If
            lrsCheckList = C_EQ.RunSqlQueryReturn("select top 1 username,entrydate from checklist where type=1 and method=2 and vchcode=" & ModMasterCode & " order by entrydate1 desc", 1)
            If lrsCheckList.RecordCount > 0 Then : LblCheckListDetail.Text = LblCheckListDetail.Text & " Modify By - " & lrsCheckList.Fields("username").Value & "  " & lrsCheckList.Fields("entrydate").Value : End If
            lrsCheckList.Close()
            LblCheckListDetail.Text = LblCheckListDetail.Text & ")"
        Else
            LblCheckListDetail.Visible = False
        End If
    End Sub



    Private Sub txtPrimary_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtPrimary.Load

    End Sub

    Private Sub txtPrimary_Text_Change(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPrimary.Text_Change
        ' "N" (not a primary group) shows the under-group box. cmdSave_Click stores UnderGrp only
        ' while that box is visible.
        If txtPrimary.TextBox1.Text = "N" Then
            lblUdrGrp.Enabled = True
            txtUnderGrp.Visible = True
            txtUnderGrp.Visible = True
        Else
            lblUdrGrp.Enabled = False
            txtUnderGrp.Visible = False
            txtUnderGrp.Visible = False
        End If
    End Sub

    Private Sub txtUnderGrp_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtUnderGrp.Load

    End Sub

    Private Sub txtAccount_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtAccount.Load

    End Sub
    Private Sub txtAccount_Text_Change(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtAccount.Text_Change
        ' The grid shows only for a positive count. Rows are sized from the typed value first, and
        ' a value above 20 is then set back to 20: typing 25 gives RowCount 25, after which
        ' GridRemoveAdd receives 20. The limit of 20 matches the 0 To 20 configuration arrays.
        If Val(txtAccount.TextBox1.Text) = 0 Then
            KpGridW1.Visible = False
        Else
            KpGridW1.Visible = True
        End If
        Application.DoEvents()
        KpGridW1.Grid.RowCount = Val(txtAccount.TextBox1.Text)
        Application.DoEvents()
        For Each r As DataGridViewRow In KpGridW1.Grid.Rows
            r.HeaderCell.Value = String.Format("{0}", r.Index + 1)
        Next
        If Val(txtAccount.TextBox1.Text) > 20 Then
            txtAccount.TextBox1.Text = 20
        End If
        If Val(txtAccount.TextBox1.Text) = 0 Then
            KpGridW1.Visible = False
        Else
            KpGridW1.Visible = True
        End If
        GridRemoveAdd(KpGridW1, Val(txtAccount.TextBox1.Text))
    End Sub

    Private Sub txtNarrYesNo_Load(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub KpTextBox1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub txtOptFldConfig_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtOptFldConfig.Load

    End Sub

    Private Sub txtOptFldConfig_Text_Change(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtOptFldConfig.Text_Change
        ' Configurable shows the count box and leaves the grid's visibility to
        ' txtAccount_Text_Change. Default hides the box and the grid but keeps the count. Not
        ' Required also resets the count to 0.
        If txtOptFldConfig.TextBox1.Text = "Configurable" Then
            Label4.Enabled = True
            Label4.Visible = True
            txtAccount.Visible = True
            txtAccount.Visible = True
            Exit Sub
        ElseIf txtOptFldConfig.TextBox1.Text = "Default" Then
            Label4.Visible = False
            txtAccount.Visible = False
            KpGridW1.Visible = False
            Exit Sub
        Else
            Label4.Enabled = False
            txtAccount.Visible = False
            KpGridW1.Visible = False
            txtAccount.TextBox1.Text = 0
        End If
    End Sub

    Private Sub txtNameGrid_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtNameGrid.Load

    End Sub

    Private Sub txtNameGrid_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtNameGrid.Text_KeyDown
        Dim intAskewFocusCol As Integer
        Dim intLastColVis As Integer
        Dim intcntCol As Integer
        ' Enter on an empty editor keeps it open without writing anything. Otherwise the text is
        ' stored in the current cell and the loop finds the next visible column on the row.
        If e.KeyCode = Keys.Enter Then
            EnterKey_NotValid = True
            If txtNameGrid.TextBox1.Text = "" Then Exit Sub
            KpGridW1.Grid.CurrentCell.Value = txtNameGrid.TextBox1.Text
            intAskewFocusCol = KpGridW1.Grid.CurrentCell.ColumnIndex
            intLastColVis = intAskewFocusCol
            For intcntCol = KpGridW1.Grid.CurrentCell.ColumnIndex + 1 To KpGridW1.Grid.ColumnCount - 1
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(intcntCol).Visible = True Then
                    intAskewFocusCol = intcntCol
                    Exit For
                End If
            Next intcntCol
            If e.KeyCode = Keys.F3 Or (e.KeyCode = Keys.C And e.Alt = True) Or e.KeyCode = Keys.Enter Then
                ' On a Numeric row, leaving Decimal Places for column 3 instead jumps to the next
                ' row's name cell, or to Save on the last row, because Maintain Database applies
                ' only to Text rows.
                If (KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(1).Value = "Numeric") And intAskewFocusCol = 3 Then
                    If KpGridW1.Grid.Rows.Count <> KpGridW1.Grid.CurrentRow.Index + 1 Then
                        KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(0)
                    ElseIf KpGridW1.Grid.Rows.Count = KpGridW1.Grid.CurrentRow.Index + 1 Then
                        cmdSave.Focus()
                        Exit Sub
                    End If
                    txtNameGrid.Visible = False
                    KpGridW1.Focus()
                    Application.DoEvents()
                    Exit Sub
                End If
                ' And binds tighter than Or here. When no later visible column exists,
                ' intAskewFocusCol equals the current column: for example, from column 3 the Else
                ' branch moves to column 0 of the next row.
                If (KpGridW1.Grid.CurrentCell.ColumnIndex <> intAskewFocusCol) And KpGridW1.Grid.CurrentCell.ColumnIndex <> 76 Or intAskewFocusCol > 76 Then
                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(intAskewFocusCol)
                Else
                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(0)
                End If
            End If
            txtNameGrid.Visible = False
            KpGridW1.Focus()
            Application.DoEvents()
        End If
    End Sub
    Private Sub KpGridW1_RowColEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        ' Enter handling is delegated to the shared OptFieldGridRowColEnter, together with this
        ' form's three overlays and the Save button.
        OptFieldGridRowColEnter(KpGridW1, e, txtNameGrid, ListType, ListYesNo, cmdSave)
    End Sub
    Private Sub txtNameGrid_Text_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtNameGrid.Text_LostFocus
        ' Hiding on focus loss keeps a stale editor from staying over the grid after the user
        ' clicks elsewhere.
        txtNameGrid.Visible = False
    End Sub

    Private Sub ListType_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ListType.Text_KeyDown
        If e.KeyCode = Keys.Enter Then
            EnterKey_GridList = True
            EnterKey_NotValid = True
            ' The chosen type is written before moving on. A cell that was never set is Nothing,
            ' which VB treats as equal to "", so new rows pick up the defaults below.
            KpGridW1.Grid.CurrentCell.Value = ListType.ListBox1.Text
            If e.KeyCode = Keys.F3 Or (e.KeyCode = Keys.C And e.Alt = True) Or e.KeyCode = Keys.Enter Then
                ' Text moves on to Maintain Database, defaulting it to "No". Numeric moves on to
                ' Decimal Places, defaulting it to "0". Date and Yes/No clear both cells and move
                ' to the next row, or to Save on the last row.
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
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(2).Value = ""
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(3).Value = ""
                    If KpGridW1.Grid.Rows.Count <> KpGridW1.Grid.CurrentRow.Index + 1 Then
                        KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(0)
                    ElseIf KpGridW1.Grid.Rows.Count = KpGridW1.Grid.CurrentRow.Index + 1 Then
                        cmdSave.Focus()
                        Exit Sub

                    End If
                ElseIf ListType.ListBox1.Text = "Yes/No" Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(2).Value = ""
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(3).Value = ""

                    If KpGridW1.Grid.Rows.Count <> KpGridW1.Grid.CurrentRow.Index + 1 Then
                        KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(0)
                    ElseIf KpGridW1.Grid.Rows.Count = KpGridW1.Grid.CurrentRow.Index + 1 Then
                        cmdSave.Focus()
                        Exit Sub
                    Else
                        KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(2)
                    End If
                End If
            End If
            ListType.Visible = False
            KpGridW1.Focus()
            Application.DoEvents()
        End If
    End Sub
    Private Sub ListType_Text_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListType.Text_LostFocus
        ListType.Visible = False
    End Sub

    Private Sub ListYesNo_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ListYesNo.Text_KeyDown
        If e.KeyCode = Keys.Enter Then
            EnterKey_GridList = True
            EnterKey_NotValid = True
            ' Stores Yes or No, then moves to the next row's name cell, or to Save when this was
            ' the last row.
            KpGridW1.Grid.CurrentCell.Value = ListYesNo.ListBox1.Text
            If e.KeyCode = Keys.F3 Or (e.KeyCode = Keys.C And e.Alt = True) Or e.KeyCode = Keys.Enter Then
                If KpGridW1.Grid.Rows.Count <> KpGridW1.Grid.CurrentRow.Index + 1 Then
                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(0)
                Else
                    cmdSave.Focus()
                    Exit Sub
                End If
                KpGridW1.Focus()
                e.Handled = True
            End If
            ListYesNo.Visible = False
            KpGridW1.Focus()
            Application.DoEvents()
        End If
    End Sub
    Private Sub ListYesNo_Text_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListYesNo.Text_LostFocus
        ListYesNo.Visible = False
    End Sub

    Private Sub KpGridW1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles KpGridW1.Load

    End Sub

    Private Sub ListYesNo_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListYesNo.Load

    End Sub

    Private Sub ListType_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListType.Load

    End Sub

    Private Sub KpGridW1_Grid_CellLostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles KpGridW1.Grid_CellLostFocus
        ' Undoes the Silver selection colour set when the grid gained focus.
        KpGridW1.Grid.DefaultCellStyle.SelectionBackColor = Color.White
    End Sub

    Private Sub txtEnableAutoAlias_Text_Change(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtEnableAutoAlias.Text_Change
        ' Turning auto alias on shows prefix, suffix, start number and fixed length. Total length
        ' and padding also depend on the fixed-length box, and the sub-group switch follows the
        ' same setting.
        If txtEnableAutoAlias.TextBox1.Text = "Y" Then
            Label11.Enabled = True
            Label10.Enabled = True
            Label9.Enabled = True
            Label5.Enabled = True
            txtPrefix.Visible = True
            txtSuffix.Visible = True
            txtStartingNumber.Visible = True
            txtFixLength.Visible = True
            If txtFixLength.TextBox1.Text = "Y" Then
                txtTotalLength.Visible = True
                txtPadChr.Visible = True
                Label7.Enabled = True
                Label6.Enabled = True
            Else
                txtTotalLength.Visible = False
                txtPadChr.Visible = False
                Label7.Enabled = False
                Label6.Enabled = False
            End If
            ApplicableAllSubGrp.Visible = True
            Label16.Enabled = True
        Else
            Label11.Enabled = False
            Label10.Enabled = False
            Label9.Enabled = False
            Label5.Enabled = False
            txtPrefix.Visible = False
            txtSuffix.Visible = False
            txtStartingNumber.Visible = False
            txtFixLength.Visible = False
            txtTotalLength.Visible = False
            txtPadChr.Visible = False
            Label7.Enabled = False
            Label6.Enabled = False
            ApplicableAllSubGrp.Visible = False
            Label16.Enabled = False

        End If
    End Sub

    Private Sub LblCheckListDetail_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles LblCheckListDetail.Click
        ' Clicking the checklist label opens the history report filtered to the current group's
        ' code.
        Dim FrmRep As New frmReportLst
        FrmRep.NewMasterType = "Mastercodehistory"
        FrmRep.ReportFilters.Add(ModMasterCode)
        FrmRep.ShowDialog(Me)
        FrmRep.Dispose()
    End Sub

    Private Sub txtName_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtName.Text_KeyDown
        ' F7 on an empty name fills in the name of the type-1 master with the highest code.
        If (e.KeyCode = Keys.F7 And Len(Trim(txtName.TextBox1.Text)) = 0) Then
            Dim lrs As New ADODB.Recordset
            lrs.CursorLocation = ADODB.CursorLocationEnum.adUseClient
            lrs = C_EQ.RunSqlQueryReturn("SELECT top 1 Name FROM Master1  where mastertype =" & 1 & " order by code desc ", 1)
            If lrs.RecordCount > 0 Then : txtName.TextBox1.Text = lrs.Fields("Name").Value : End If
        End If
    End Sub

    Private Sub txtUnderGrp_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtUnderGrp.Text_KeyDown
        ' F3 or Alt+C opens a nested add form, if the user holds the Add right. Master_F3 is
        ' cleared first and filled only when the child saves with Master_F3New set, so an empty
        ' value afterwards means the child was closed without saving.
        If e.KeyCode = Keys.F3 Or (e.KeyCode = Keys.C And e.Alt = True) Then
            If NewGlobalConstant.ConfUserControl.MasterDetails.AccountGroup_Add = False Then
                Exit Sub
            End If
            Dim frmNw As New frmAccGrp
            frmNw.Master_F3New = True
            Master_F3 = ""
            frmNw.KpBackScreen1.lblTitle.Text = "Account Group  Master - Add"
            frmNw.ShowDialog(Me)
            frmNw.Dispose()
            If Master_F3 = "" Then Exit Sub
            ' The under-group list is replaced by the single returned name, and the globals are
            ' cleared so a later close of this form does not pass the name on.
            txtUnderGrp.ListBox1.Items.Clear()
            txtUnderGrp.ListBox1.Items.Add(Master_F3)
            txtUnderGrp.ListBox1.SelectedIndex = 0
            txtUnderGrp.TextBox1.Text = Master_F3
            Master_F3 = ""
            Master_AltM = ""
        End If
        ' Alt+M or Ctrl+M opens the current under-group for editing in a nested form, if the user
        ' holds the Modify right. The child returns its saved name through Master_AltM, and Escape
        ' or Quit in the child clear it.
        If (e.Alt = True And e.KeyCode = Keys.M) Or (e.Control = True And e.KeyCode = Keys.M) Then
            If NewGlobalConstant.ConfUserControl.MasterDetails.AccountGroup_Modify = False Then
                Exit Sub
            End If
            Dim frmMod As New frmAccGrp
            frmMod.KpBackScreen1.lblTitle.Text = "Modify Account Group Master"
            frmMod.ModMasterCode = C_MS.MasterName2Code(txtUnderGrp.TextBox1.Text, 1, 0)
            frmMod.ShowDialog(Me)
            frmMod.Dispose()
            If Master_AltM = "" Then Exit Sub
            txtUnderGrp.ListBox1.Items.Clear()
            txtUnderGrp.ListBox1.Items.Add(Master_AltM)
            txtUnderGrp.ListBox1.SelectedIndex = 0
            txtUnderGrp.TextBox1.Text = Master_AltM
            Master_AltM = ""
        End If
    End Sub
End Class
