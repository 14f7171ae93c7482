Public Class FrmCostCenter
    ''' <summary>
    ''' Code of the record being edited, where 0 means a new record. Load reads it before the form
    ''' appears, so a caller must set it before ShowDialog. Paste, PageUp, PageDown and save all
    ''' read or change it afterwards.
    ''' </summary>
    Public ModMasterCode As Long = 0

    ''' <summary>
    ''' Set by the first KeyPress on the form and never reset. Once it is true, Esc asks for
    ''' confirmation instead of closing at once.
    ''' </summary>
    Dim FirstTime_Keypress As Boolean
    Dim FirstTime_Active As Boolean
    ''' <summary>
    ''' Set by a caller that opens this form to add a record on the fly. After such a save, the new
    ''' name goes into GlobalConstant.Master_F3 and the form closes so the caller can pick the name
    ''' up.
    ''' </summary>
    Public Master_F3New As Boolean
    ''' <summary>
    ''' Set by a caller that opens a record as a template. After loading, the form treats it as a
    ''' new record, so a save creates a copy.
    ''' </summary>
    Public Master_Duplicate As Boolean
    ''' <summary>
    ''' Filled once in Load from LoadConfigMiscInfo3 with the argument 7.
    ''' </summary>
    Dim ConfigMisc3 As MasterStuctures.udtConfigMisc3

    ''' <summary>
    ''' Central keyboard dispatcher. Most branches return at once while cmdQuit is disabled.
    ''' cmdSave_Click disables it for the length of a save, so shortcuts cannot act on the form
    ''' mid-save.
    ''' </summary>
    Private Sub FrmCostCenter_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' Keys are looked up by the modifier flag joined to the key code as text, so Alt+A gives
        ' the key "True65" and plain A gives "False65". A registered key is passed on to
        ' KpBackScreen1 by writing "True" plus the key code into its ShortcutUniverse text, and
        ' none of the branches below run for it.
        If GlobalConstant.ShortcutUniverse(e.Alt & CInt(e.KeyCode)) = True or GlobalConstant.ShortcutUniverse(e.Control & CInt(e.KeyCode))=True Then
            if cmdQuit.Enabled = False then exit sub
            KpBackScreen1.ShortcutUniverse.Text = "True" & e.KeyCode
            Exit Sub
        End If

        ' Alt+V pastes. CopiedMaster holds a code stored by the F12 Copy or Duplicate choice, and
        ' 0 means nothing has been copied.
        If e.KeyCode = Keys.V And e.Alt = True Then
            if cmdQuit.Enabled = False then exit sub
            If GlobalConstant.CopiedMaster = 0 Then
                frmMsgOk.MsgImg.Image = My.Resources.cry
                frmMsgOk.lblTitle.Text = "No Master Available !"
                frmMsgOk.lblMsg.Text = "No Master is available in Clip Board for copying."
                frmMsgOk.ShowDialog(Me)
                frmMsgOk.Dispose()
            ElseIf GlobalConstant.CopiedMaster > 0 then
                CompInfo.YesNoClick = 0
                frmMsgYesNo.MsgImg.Image = My.Resources.Question
                frmMsgYesNo.lblTitle.Text = "Paste Master ?"
                frmMsgYesNo.lblMsg.Text = GlobalConstant.C_MS.MasterCode2Name(GlobalConstant.CopiedMaster)
                frmMsgYesNo.ShowDialog(Me)
                frmMsgYesNo.Dispose()
                ' A YesNoClick of 0 or 27 counts as a refusal. Only another value goes on to the
                ' paste.
                If CompInfo.YesNoClick = 0 Or CompInfo.YesNoClick = 27 Then
                    Exit Sub
                End If
                ' The copied record is loaded into the fields, then the code is reset to 0. The
                ' form then treats the pasted data as a new record, so a save adds a copy and
                ' leaves the source unchanged.
                ModMasterCode = GlobalConstant.CopiedMaster
                ModifyMaster_Load()
                ModMasterCode = 0
            End if

        ElseIf e.KeyCode = Keys.Escape And FirstTime_Keypress = False Then
            If cmdQuit.Enabled = False then exit sub
            GlobalConstant.Master_F3 = ""
            GlobalConstant.Master_AltM= ""
            ' Validation is turned off around Close so txtName_Validated, which checks
            ' bValidateTextBox, shows no blank or duplicate messages while focus leaves the boxes
            ' during closing. It is then turned back on for other forms.
            CompInfo.bValidateTextBox = False : Me.Close() : CompInfo.bValidateTextBox = True
        ElseIf e.KeyCode = Keys.Escape And FirstTime_Keypress = True Then
            If cmdQuit.Enabled = False then exit sub
            GlobalConstant.Master_F3 = ""
            GlobalConstant.Master_AltM= ""
            CompInfo.YesNoClick = 0
            frmMsgYesNo.MsgImg.Image = My.Resources.AutoNo
            frmMsgYesNo.lblTitle.Text = "Quit"
            frmMsgYesNo.lblMsg.Text = "Do you want to quit ?"
            frmMsgYesNo.ShowDialog(Me)
            frmMsgYesNo.Dispose()
            If CompInfo.YesNoClick = 1 Then CompInfo.bValidateTextBox = False : Me.Close() : CompInfo.bValidateTextBox = True
            Exit Sub
        ElseIf (e.KeyCode = Keys.S And e.Control = True) Or (e.KeyCode = Keys.S And e.Alt = True) Or (e.KeyCode = Keys.F2 ) Then
            If cmdSave.Enabled = False then exit sub
            cmdSave_Click(sender, e)
        ElseIf e.KeyCode = Keys.PageDown Then
            If cmdQuit.Enabled = False then exit sub
            PageDown_MasterNext()
        ElseIf e.KeyCode = Keys.PageUp Then
            If cmdQuit.Enabled = False then exit sub
            PageUp_MasterPrv()
        ElseIf e.KeyCode = Keys.F11 And e.Alt = False Then
            If cmdQuit.Enabled = False then exit sub
            ' The list opens only with the list right. NewMasterType 4 is the same type value this
            ' form passes to every name lookup of its own records.
            If NewGlobalConstant.ConfUserControl.MasterDetails.CostCenter_List = False Then Exit Sub
            frmMasterList.NewMasterType = 4
            frmMasterList.ShowDialog(me)
            frmMasterList.Dispose()
        ElseIf e.KeyCode = Keys.F1 And e.Alt = True Then
            frmMsgOk.MsgImg.Image = My.Resources.Question
            frmMsgOk.lblTitle.text = "Alert !"
            frmMsgOk.lblMsg.text = "Help file Coming Soon."
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
        ElseIf e.KeyCode = Keys.F12 And e.Alt = False Then
            If cmdQuit.Enabled = False then exit sub
            Dim newMast As New FrmCostCenter
            newMast.KpBackScreen1.lblTitle.text = "Duplicate  Master"
            newMast.ModMasterCode = ModMasterCode
            newMast.Master_Duplicate = True
            newMast.ShowDialog(Me)
            newMast.Dispose()
        End If
    End Sub

    ''' <summary>
    ''' Any character typed anywhere on the form marks it as edited, which makes Esc ask before
    ''' closing.
    ''' </summary>
    Private Sub frmAccount_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        FirstTime_Keypress = True
    End Sub

    ''' <summary>
    ''' Does nothing for a new record. The lookup starts from the name in txtName; the name it
    ''' returns has its quotes doubled for the SQL. A result of 0 means there is no earlier record, and the current code is
    ''' restored.
    ''' </summary>
    Private Sub PageUp_MasterPrv()
        If ModMasterCode = 0 Then Exit Sub
        Dim tmpMasterCode As Long
        ' Kept so the current record can be restored when no earlier record is found.
        tmpMasterCode = ModMasterCode
        ModMasterCode = GlobalConstant.C_MS.MasterName2Code(GlobalConstant.LoadPrvMasterCode(txtName.TextBox1.Text,"CostCenter").Replace("'", "''"),4, 0)
        If ModMasterCode = 0 Then
            ModMasterCode = tmpMasterCode
            frmMsgOk.MsgImg.Image = My.Resources.cry
            frmMsgOk.lblTitle.Text = "Previous Voucher "
            frmMsgOk.lblMsg.Text = "No More Records Found."
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
        Else
            If ModMasterCode = 0 Then ModMasterCode = GlobalConstant.C_MS.MasterName2Code(GlobalConstant.LoadPrvMasterCode(txtName.TextBox1.Text,"CostCenter").Replace("'", "''"),4, 0)
            ' ModifyMaster_Load refills every header field and clears and refills the grid for the
            ' new code.
            ModifyMaster_Load()
        End If
    End Sub
    ''' <summary>
    ''' Does nothing for a new record. The end of the list is detected when the lookup comes back
    ''' with the same code as before, and in that case ModMasterCode is left unchanged and only a
    ''' message is shown.
    ''' </summary>
    Private Sub PageDown_MasterNext()
        If ModMasterCode = 0 Then Exit Sub
        Dim tmpMasterCode As Long
        tmpMasterCode = ModMasterCode
        ModMasterCode = GlobalConstant.C_MS.MasterName2Code(GlobalConstant.LoadNextMasterCode(txtName.TextBox1.Text,"CostCenter").Replace("'", "''"),4, 0)
        If tmpMasterCode = ModMasterCode Then
            frmMsgOk.MsgImg.Image = My.Resources.cry
            frmMsgOk.lblTitle.Text = "Next Voucher "
            frmMsgOk.lblMsg.Text = "No More Records Found."
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
        else
            ModifyMaster_Load()
        End If

    End Sub


    ''' <summary>
    ''' Runs after the alias box loses focus. An alias clashes only when it resolves to a code other
    ''' than the record being edited, so a record may keep its own alias. The checks only show a
    ''' message and return focus; the text is not cleared.
    ''' </summary>
    Private Sub txtAlias_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtAlias.Validated
        Dim s As String
        ' For example, editing code 15 with an alias that resolves to 15 shows nothing, while one
        ' that resolves to 22 shows a message. The text of that message depends on whether code 22
        ' is deactivated.
        If (txtAlias.TextBox1.Text <> "" And (GlobalConstant.C_MS.MasterName2Code(txtAlias.TextBox1.Text.Replace("'", "''"), 4, 0)) > 0) And (ModMasterCode <> GlobalConstant.C_MS.MasterName2Code(txtAlias.TextBox1.Text.Replace("'", "''"), 4, 0)) Then
            If GlobalConstant.C_MS.IsMasterDeactivate(GlobalConstant.C_MS.MasterName2Code(txtAlias.TextBox1.Text.Replace("'", "''"), 4, 0)) Then
                s = "Master Alias Already Exists as Deactivated Master."
            Else
                s = "Master Alias Already Exists."
            End If
            CompInfo.YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = s
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            txtAlias.Focus()
        End If
        ' An empty alias is exempt. Otherwise it must differ from the name as an exact string
        ' comparison.
        If txtAlias.TextBox1.Text = txtName.TextBox1.Text And txtAlias.TextBox1.Text <> "" Then
            CompInfo.YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = "Name and Alias Can not be same."
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            txtAlias.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Hovering over Quit turns validation off. The click that moves focus away from a text box
    ''' then raises no blank or duplicate-name messages.
    ''' </summary>
    Private Sub cmdQuit_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdQuit.MouseEnter
        CompInfo.bValidateTextBox = False

    End Sub

    ''' <summary>
    ''' Leaving the Quit button without clicking turns validation back on.
    ''' </summary>
    Private Sub cmdQuit_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdQuit.MouseLeave
        CompInfo.bValidateTextBox = True
    End Sub


    ''' <summary>
    ''' Skipped entirely while bValidateTextBox is off. The three checks run independently, so one
    ''' focus change can show up to three messages in turn. The blank check also requires
    ''' CompInfo.refreshTest.
    ''' </summary>
    Private Sub txtName_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtName.Validated
        Dim s As String
        If CompInfo.bValidateTextBox = False Then Exit Sub
        If Len(Trim(txtName.TextBox1.Text)) = 0 And CompInfo.refreshTest Then
            CompInfo.YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = "Master Name is Blank. "
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            txtName.Focus()
        End If

        ' A name clashes only when it resolves to another record's code. Editing a record and
        ' keeping its own name passes.
        If (GlobalConstant.C_MS.MasterName2Code(txtName.TextBox1.Text.Replace("'", "''"), 4, 0) > 0) And (ModMasterCode <> GlobalConstant.C_MS.MasterName2Code(txtName.TextBox1.Text.Replace("'", "''"), 4, 0)) Then
            If GlobalConstant.C_MS.IsMasterDeactivate(GlobalConstant.C_MS.MasterName2Code(txtName.TextBox1.Text.Replace("'", "''"), 4, 0)) Then
                s = "Master Name Already Exists as Deactivated Master."
            Else
                s = "Master Name Already Exists."
            End If
            CompInfo.YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = s
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            txtName.Focus()
        End If
        ' The same name-versus-alias rule as the alias box, here guarded by a non-empty name.
        If txtAlias.TextBox1.Text = txtName.TextBox1.Text And Len(txtName.TextBox1.Text)>0 Then
            CompInfo.YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = "Name and Alias Can not be same."
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            txtName.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Clicking a shortcut label raises this with the label as sender. The branch is chosen by the
    ''' label's text exactly as Load sets it, so renaming a label in Load needs the same string
    ''' here. Apart from save, these branches do not test cmdQuit.Enabled.
    ''' </summary>
    Private Sub KpBackScreen1_ShortCutId(ByVal sender As Object, ByVal e As System.EventArgs) Handles KpBackScreen1.ShortCutId
        If sender.text = "Alt F1 - Help" Then
            frmMsgOk.MsgImg.Image = My.Resources.Question
            frmMsgOk.lblTitle.text = "Alert !"
            frmMsgOk.lblMsg.text = "Help file Coming Soon."
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
        ElseIf sender.text = "Alt F - Configuration" Then
            frmShortCut.lblTitle.text = "Configuration Type"
            frmShortCut.ShowDialog(Me)
            frmShortCut.Dispose()
        ElseIf sender.text = "Alt C - Copy" Then
        ElseIf sender.text = "Alt V - Paste" Then
            If GlobalConstant.CopiedMaster = 0 Then
                frmMsgOk.MsgImg.Image = My.Resources.cry
                frmMsgOk.lblTitle.Text = "No Master Available !"
                frmMsgOk.lblMsg.Text = "No Master is available in Clip Board for copying."
                frmMsgOk.ShowDialog(Me)
                frmMsgOk.Dispose()
            ElseIf GlobalConstant.CopiedMaster > 0 then
                CompInfo.YesNoClick = 0
                frmMsgYesNo.MsgImg.Image = My.Resources.Question
                frmMsgYesNo.lblTitle.Text = "Paste Master ?"
                frmMsgYesNo.lblMsg.Text = GlobalConstant.C_MS.MasterCode2Name(GlobalConstant.CopiedMaster)
                frmMsgYesNo.ShowDialog(Me)
                frmMsgYesNo.Dispose()
                If CompInfo.YesNoClick = 0 Or CompInfo.YesNoClick = 27 Then
                    Exit Sub
                End If
                ModMasterCode = GlobalConstant.CopiedMaster
                ModifyMaster_Load()
                ModMasterCode = 0
            End if
        ElseIf sender.text = "F11 - Show List" Then
            frmMasterList.NewMasterType = 4
            frmMasterList.ShowDialog(Me)
            frmMasterList.Dispose()
        ElseIf sender.text = "Esc - Quit" Then
            CompInfo.bValidateTextBox = False : Me.Close() : CompInfo.bValidateTextBox = True
        ElseIf sender.text = "F2/Alt S - Save" Then
            If cmdSave.Enabled = False then exit sub
            cmdSave_Click(sender, e)
        ElseIf sender.text = "F12- Copy/Duplicate" Then
            ' Preset to 1, so a dialog that leaves it unchanged counts as Copy. The dialog's OK
            ' button is relabelled Copy and its Cancel button Duplicate.
            CompInfo.YesNoClick = 1
            frmMsgYesNo.tmpfocusNo = True
            frmMsgYesNo.MsgImg.Image = My.Resources.smile
            frmMsgYesNo.lblTitle.Text = "Alert"
            frmMsgYesNo.lblMsg.Text = "Select Option for Copy or Duplicate."
            frmMsgYesNo.cmdOk.Text  = "Copy"
            frmMsgYesNo.cmdCancel.Text  = "Duplicate"
            frmMsgYesNo.ShowDialog()
            frmMsgYesNo.Dispose()
            ' Duplicate opens a second instance as F12 does in KeyDown. It also stores the current
            ' code in CopiedMaster, so Alt+V can paste the record later.
            If CompInfo.YesNoClick = 0 Then
                Dim newMast As New FrmCostCenter
                GlobalConstant.CopiedMaster = ModMasterCode
                newMast.KpBackScreen1.lblTitle.text = "Duplicate  Master"
                newMast.ModMasterCode = ModMasterCode
                newMast.Master_Duplicate = True
                newMast.ShowDialog(Me)
                newMast.Dispose()
            ElseIf CompInfo.YesNoClick = 1 And ModMasterCode > 0 Then
                frmMsgOk.MsgImg.Image = My.Resources.smile
                frmMsgOk.lblTitle.Text = "Master Copied !"
                frmMsgOk.lblMsg.Text = "Master Copied to Clip Board."
                frmMsgOk.ShowDialog(Me)
                frmMsgOk.Dispose()
                GlobalConstant.CopiedMaster = ModMasterCode
            End If

        End If
    End Sub

    ''' <summary>
    ''' Runs before the form appears, with ModMasterCode and Master_Duplicate already set by the
    ''' caller. The record is loaded last, after the grid has its columns and rows, because
    ''' ModifyMaster_Load writes straight into grid rows.
    ''' </summary>
    Private Sub FrmCostCenter_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim res As System.Windows.Forms.DataGridViewRow
        ConfigMisc3=MasterStuctures.LoadConfigMiscInfo3(7)
        KpBackScreen1.frm = Me
        ' Fills the screen width, and the height less a fixed margin, with the form placed just
        ' below the top edge.
        Me.Height = CompInfo.ScreenHeight - 112
        Me.Width = CompInfo.ScreenWidth
        Me.Left = 0
        Me.Top = 22
        KpBackScreen1.Left = 0
        KpBackScreen1.Top = 0
        KpBackScreen1.TopGrpBox.BackColor = Color.FromArgb(64,128, 200)
        KpBackScreen1.BottomGrp.BackColor = Color.FromArgb(64,128, 200)
        KpBackScreen1.LeftGrpBox.BackColor = color.FromArgb(235,235, 250)
        KpBackScreen1.BackGroundScreen.BackColor = color.FromArgb(235,235, 250)
        Me.BackColor= color.FromArgb(235,235, 250)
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
        ' Delete and Copy/Duplicate labels are shown only for an existing record. The Delete label
        ' is hidden again further down and then decided by rights alone.
        If ModMasterCode > 0 Then
            KpBackScreen1.lbl_Short4.Visible = True
            KpBackScreen1.lbl_Short5.Visible = True

        End If
        ' Column 0 holds the account name, column 1 the D/C side and column 2 the opening balance.
        ' Every handler below addresses them by these indexes.
        KpGridW1.Grid.ColumnCount = 3
        KpGridW1.Grid.Columns(0).Name = "Account Name"
        KpGridW1.Grid.Columns(1).Name = "D/C"
        KpGridW1.Grid.Columns(2).Name = "Opn Bal."

        KpGridW1.Grid.Columns(0).DefaultCellStyle.Alignment =  DataGridViewContentAlignment.MiddleLeft
        KpGridW1.Grid.Columns(1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        KpGridW1.Grid.Columns(2).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        KpGridW1.Width = 523
        KpGridW1.Grid.Columns(0).Width = 288
        KpGridW1.Grid.Columns(1).Width = 50
        KpGridW1.Grid.Columns(2).Width = 105
        ' With per-account opening balances the grid gets a fixed 100 rows. Otherwise it has none
        ' and is disabled, and save uses KpGridW1.Enabled to skip its duplicate-account scan and
        ' the clearing of the grid.
        If GlobalConstant.ConfAcctVij.udtAccountCostCenterConfigDet.MaintainCostCenterOpnBal=true then
            KpGridW1.Grid.RowCount = 100
            KpGridW1.Enabled=true
            KpGroup2.Enabled = true
        Else
            KpGridW1.Grid.RowCount = 0
            KpGridW1.Enabled=false
            KpGroup2.Enabled = false
        End If
        ' Chooses the account picker's source: every account, or the RevenueGrpAcc list type.
        ' RowColEnter repeats the same choice each time the picker opens.
        If GlobalConstant.ConfAcctVij.udtAccountCostCenterConfigDet.MaintainCostCenterNonExp = true then
            GridAcc.ListBox1.Items.Clear()
            GridAcc.ListLoadType = ListLoadType.Account
        else
            GridAcc.ListBox1.Items.Clear()
            GridAcc.ListLoadType = ListLoadType.RevenueGrpAcc
         end if
        ' The D/C picker offers only C and D. RecalculateGrid treats any value starting with "C"
        ' as credit and everything else as debit.
        lstDC.ListBox1.Items.Add("C")
        lstDC.ListBox1.Items.Add("D")

        ' Row headers show 1-based serial numbers, the same numbering save uses in its "Duplicate
        ' Account on Srno" message.
        For Each res In KpGridW1.Grid.Rows
            res.HeaderCell.Value = String.Format("{0}", res.Index + 1)
        Next

        ' The Modify right applies only when editing. The Add right is tested only for a new or
        ' duplicated cost center.
        If NewGlobalConstant.ConfUserControl.MasterDetails.CostCenter_Modify = False And ModMasterCode>0 Then
            cmdSave.Enabled = False
            KpBackScreen1.lbl_Short3.Visible=false
        ElseIf NewGlobalConstant.ConfUserControl.MasterDetails.CostCenter_Add = False And (ModMasterCode = 0 Or Master_Duplicate = True)
            cmdSave.Enabled = False
            KpBackScreen1.lbl_Short3.Visible=false
        End If
        ' Hidden first so that only the rights test on the next line decides whether Delete is
        ' shown.
        KpBackScreen1.lbl_Short4.Visible=false
        If NewGlobalConstant.ConfUserControl.MasterDetails.CostCenter_Delete = true And NewGlobalConstant.ConfUserControl.MasterDetails.CostCenter_Modify = true   And ModMasterCode>0  then KpBackScreen1.lbl_Short4.Visible=true
        If NewGlobalConstant.ConfUserControl.MasterDetails.CostCenter_List = False Then 	KpBackScreen1.lbl_Short7.Visible=false

        If ModMasterCode > 0 Then
            ModifyMaster_Load()
            ' For a duplicate, the fields keep the loaded values but the code becomes 0, so save
            ' and the PageUp/PageDown guards treat the form as a new record.
            If Master_Duplicate Then ModMasterCode = 0
        End If
        ' The selection starts white so no cell looks highlighted until the grid gets focus.
        ' CellGotFocus switches it to silver and CellLostFocus back to white.
        KpGridW1.Grid.DefaultCellStyle.SelectionBackColor = Color.White
    End Sub

    Private Sub KpGridW1_Grid_CellGotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles KpGridW1.Grid_CellGotFocus
        KpGridW1.BackColor = Color.Transparent
        KpGridW1.Grid.DefaultCellStyle.SelectionBackColor = Color.Silver
    End Sub

    Private Sub KpGridW1_Grid_CellLostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles KpGridW1.Grid_CellLostFocus
        KpGridW1.Grid.DefaultCellStyle.SelectionBackColor = Color.White
    End Sub

    ''' <summary>
    ''' Handles keys in a grid cell. F3 or Alt+C in the account column adds an account, and Alt+M or
    ''' Ctrl+M modifies the one in the cell. Enter on an empty cell opens that column's picker. Any
    ''' other Enter moves to the next cell.
    ''' </summary>
    Private Sub KpGridW1_RowColEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles KpGridW1.RowColEnter
        Dim intColIndex As Integer
        Dim cnter As Integer
        If KpGridW1.Grid.CurrentCell.ColumnIndex = 0 And (e.KeyCode = Keys.F3 Or e.KeyCode = Keys.C And e.Alt = True) Then
            If NewGlobalConstant.ConfUserControl.MasterDetails.Account_Add = False Then Exit Sub
            frmAccount.Master_F3New = True
            GlobalConstant.Master_F3 = ""
            frmAccount.KpBackScreen1.lblTitle.Text = "Account  Master - Add"
            frmAccount.ShowDialog(Me)
            frmAccount.Dispose()
            ' frmAccount hands back the new name through Master_F3. An empty value means the add
            ' was cancelled and the cell is left alone.
            If GlobalConstant.Master_F3 = "" Then Exit Sub
            GridAcc.ListBox1.Items.Clear()
            GridAcc.ListBox1.Items.Add(GlobalConstant.Master_F3)
            GridAcc.ListBox1.SelectedIndex=0
            ' The new name goes straight into the cell, and the picker's list is reduced to that
            ' one name, already selected.
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(0).Value=GlobalConstant.Master_F3
            GlobalConstant.Master_F3 = ""
            GlobalConstant.Master_AltM = ""

            CompInfo.EnterKey_GridList = True
        ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = 0 And (e.Alt = True And e.KeyCode = Keys.M Or e.Control = True And e.KeyCode = Keys.M) Then
            If NewGlobalConstant.ConfUserControl.MasterDetails.Account_Modify = False Then Exit Sub
            frmAccount.KpBackScreen1.lblTitle.Text = "Modify Account Master"
            ' The cell's account name is turned into a code with type argument 2, the same type
            ' save uses for grid accounts, and frmAccount opens on that code.
            frmAccount.ModMasterCode = GlobalConstant.C_MS.MasterName2Code(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(0).Value, 2, 0)
            frmAccount.ShowDialog(Me)
            frmAccount.Dispose()
            If GlobalConstant.Master_AltM = "" Then Exit Sub
            GridAcc.ListBox1.Items.Clear()
            GridAcc.ListBox1.Items.Add(GlobalConstant.Master_AltM)
            GridAcc.ListBox1.SelectedIndex=0
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(0).Value=GlobalConstant.Master_AltM
            GlobalConstant.Master_AltM = ""
        ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = 0 And e.KeyCode = Keys.Enter And KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(0).Value = "" Then
            If GlobalConstant.ConfAcctVij.udtAccountCostCenterConfigDet.MaintainCostCenterNonExp = true then
                GridAcc.ListBox1.Items.Clear()
                GridAcc.ListLoadType = ListLoadType.Account
            else
                GridAcc.ListBox1.Items.Clear()
                GridAcc.ListLoadType = ListLoadType.RevenueGrpAcc
             end if
             GridAcc.TextBox1.Text=""
            GridAcc.TextBox1.SelectionStart=1
            GridAcc.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            GridAcc.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            GridAcc.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            GridAcc.Visible = True
            GridAcc.Focus()
            GridAcc.TextBox1.Text=""
            GridAcc.TextBox1.SelectionStart=1
            ' Sending a space and then a backspace to the focused picker leaves its text empty
            ' while still feeding it key input.
            System.Windows.Forms.SendKeys.Send(" ")
            System.Windows.Forms.SendKeys.Send("{backspace}")
            CompInfo.EnterKey_NotValid = True
        ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = 1 And e.KeyCode = Keys.Enter And Len(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(1).Value) = 0 Then
            lstDC.TextBox1.Text=""
            lstDC.TextBox1.SelectionStart=1
            lstDC.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            lstDC.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            lstDC.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            lstDC.Visible = True
            lstDC.Focus()
            lstDC.TextBox1.Text=""
            lstDC.TextBox1.SelectionStart=1
            System.Windows.Forms.SendKeys.Send(" ")
            System.Windows.Forms.SendKeys.Send("{backspace}")
            CompInfo.EnterKey_NotValid = True
        ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = 2 And e.KeyCode = Keys.Enter And KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(2).Value = "" Then
            GridOpnBal.TextBox1.Text=""
            GridOpnBal.TextBox1.SelectionStart=1
            GridOpnBal.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            GridOpnBal.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            GridOpnBal.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            GridOpnBal.Visible = True
            GridOpnBal.Focus()
            GridOpnBal.TextBox1.Text=""
            GridOpnBal.TextBox1.SelectionStart=1
            System.Windows.Forms.SendKeys.Send(" ")
            System.Windows.Forms.SendKeys.Send("{backspace}")
            CompInfo.EnterKey_NotValid = True
        Else
            ' Finds the next visible column in the current row. At column 0 it stops at 1. At
            ' column 2 the loop never runs, so cnter ends at 3 and intColIndex stays 2.
            intColIndex = KpGridW1.Grid.CurrentCell.ColumnIndex
            For cnter = KpGridW1.Grid.CurrentCell.ColumnIndex + 1 To KpGridW1.Grid.ColumnCount - 1
                    If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(cnter).Visible = True Then
                        intColIndex = cnter
                        Exit For
                    End If
            Next
            If e.KeyCode = Keys.Enter Then
                ' With three columns only the first part of this test can be true. It is true when
                ' a later visible column was found. Otherwise Enter moves to column 0 of the next
                ' row, as in the column-2 case.
                If (KpGridW1.Grid.CurrentCell.ColumnIndex <> intColIndex) And (KpGridW1.Grid.CurrentCell.ColumnIndex <> 75) Or (intColIndex > 75) Then
                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(cnter)
                Else
                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(0)
                End If
            Else
            End If
        End If
    End Sub

    ''' <summary>
    ''' A printable key typed in a cell opens that column's picker seeded with the character, so
    ''' typing starts the search straight away. Tab, Enter and Esc are ignored. The error handler
    ''' jumps to the end, so any error simply drops the key.
    ''' </summary>
    Private Sub KpGridW1_RowColKeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles KpGridW1.RowColKeyPress
        On Error GoTo erring
            If Asc(e.KeyChar) = 9 Then Exit Sub
        If Asc(e.KeyChar) = 9 Or Asc(e.KeyChar) = 13 Or Asc(e.KeyChar) = 27 Then
            Exit Sub
        ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = 0 Then
            GridAcc.TextBox1.Text=""
            GridAcc.TextBox1.SelectionStart=1
            GridAcc.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            GridAcc.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            GridAcc.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            GridAcc.Visible = True
            GridAcc.Focus()
            GridAcc.TextBox1.Text=CStr(e.KeyChar)
            GridAcc.TextBox1.SelectionStart=1
        ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = 1 Then
            lstDC.TextBox1.Text=""
            lstDC.TextBox1.SelectionStart=1
            lstDC.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            lstDC.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            lstDC.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            lstDC.Visible = True
            lstDC.Focus()
            lstDC.TextBox1.Text=CStr(e.KeyChar)
            lstDC.TextBox1.SelectionStart=1
        ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = 2 Then
            GridOpnBal.TextBox1.Text=""
            GridOpnBal.TextBox1.SelectionStart=1
            GridOpnBal.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            GridOpnBal.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            GridOpnBal.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            GridOpnBal.Visible = True
            GridOpnBal.Focus()
            ' Seeded with Val of the character, so typing 7 starts the box at "7" and typing x
            ' starts it at "0".
            GridOpnBal.TextBox1.Text=CStr(Val(e.KeyChar))
            GridOpnBal.TextBox1.SelectionStart=1
        End If
erring:
    End Sub

    ''' <summary>
    ''' Key handler of the D/C picker. Esc does nothing and leaves the picker showing. Keys other
    ''' than Enter also change nothing beyond working out the next column.
    ''' </summary>
    Private Sub GridDC_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles lstDC.Text_KeyDown
        Dim intColIndex As Integer
        Dim cnter As Integer
        If e.KeyCode = Keys.Escape Then
        Else
            intColIndex = KpGridW1.Grid.CurrentCell.ColumnIndex
            For cnter = KpGridW1.Grid.CurrentCell.ColumnIndex + 1 To KpGridW1.Grid.ColumnCount - 1
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(cnter).Visible = True Then
                    intColIndex = cnter
                    Exit For
                End If
            Next
            If e.KeyCode = Keys.Enter Then
                If KpGridW1.Grid.CurrentCell.ColumnIndex = 1 Then
                    ' The committed value is the list's selected item, not whatever text was
                    ' typed.
                    lstDC.TextBox1.Text = lstDC.ListBox1.Text
                    KpGridW1.Grid.CurrentCell.Value = lstDC.TextBox1.Text
                End If
                ' Marking the key handled and suppressed stops this Enter from reaching the
                ' picker's text box as well.
                e.Handled = True
                e.SuppressKeyPress = True
                CompInfo.EnterKey_NotValid = True
                If (KpGridW1.Grid.CurrentCell.ColumnIndex <> intColIndex) And (KpGridW1.Grid.CurrentCell.ColumnIndex <> 75) Or (intColIndex > 75) Then
                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(cnter)
                    KpGridW1.Focus()
                Else
                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(0)
                    KpGridW1.Focus()
                End If
                ' Hidden only after the current cell has moved and the grid has taken focus.
                lstDC.Visible = False
            End If
        End If

    End Sub

    ' The cost centre's opening balance is the net of the grid's account openings (Dr less Cr).
    Private Sub RecalculateGrid()
        ' For example, rows "Cash" 1,000.00 D and "Bank" 250.00 C give Net = 1000 - 250 = 750,
        ' shown as 750 with side D. A Net of 0 also shows D.
        Dim Net As Double = 0
        For i As Integer = 0 To KpGridW1.Grid.RowCount - 1
            ' Stops at the first row without an account, so rows after a gap are left out of the
            ' total.
            If KpGridW1.Grid.Rows(i).Cells(0).Value = Nothing Then Exit For
            ' Thousands separators are stripped first, because Val stops at a comma and would read
            ' "1,000.00" as 1.
            Dim A As Double = Val(Replace(KpGridW1.Grid.Rows(i).Cells(2).Value & "", ",", ""))
            If Strings.Left(KpGridW1.Grid.Rows(i).Cells(1).Value & "", 1) = "C" Then Net -= A Else Net += A
        Next
        ' The header shows the absolute value. The side comes from the sign on the next line.
        txtOpnBal.TextBox1.Text = GlobalConstant.KPCurrencyFormat(Math.Abs(Net), 2)
        txtOpDrCr.TextBox1.Text = If(Net < 0, "C", "D")
    End Sub

    ''' <summary>
    ''' Key handler of the balance picker. Enter writes the formatted amount into column 2, moves to
    ''' the next cell, hides the picker and recomputes the header total. Esc and other keys change
    ''' nothing.
    ''' </summary>
    Private Sub txtNumber_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles GridOpnBal.Text_KeyDown
        Dim intColIndex As Integer
        Dim cnter As Integer
        If e.KeyCode = Keys.Escape Then
        Else
            intColIndex = KpGridW1.Grid.CurrentCell.ColumnIndex
            For cnter = KpGridW1.Grid.CurrentCell.ColumnIndex + 1 To KpGridW1.Grid.ColumnCount - 1
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(cnter).Visible = True Then
                    intColIndex = cnter
                    Exit For
                End If
            Next
            If e.KeyCode = Keys.Enter Then
                ' Val of empty or non-numeric text is 0, so such text becomes "0.00" and CDbl on
                ' the next line gets a number. For example, "" is stored as 0.00 and "12.5" as
                ' 12.5 formatted.
                If Val(GridOpnBal.TextBox1.Text) = 0 Then GridOpnBal.TextBox1.Text = "0.00"
                If KpGridW1.Grid.CurrentCell.ColumnIndex = 2 Then KpGridW1.Grid.CurrentCell.Value= GlobalConstant.KPCurrencyFormat(CDbl(GridOpnBal.TextBox1.Text),2)
                e.Handled = True
                e.SuppressKeyPress = True
                CompInfo.EnterKey_NotValid = True
                If (KpGridW1.Grid.CurrentCell.ColumnIndex <> intColIndex) And (KpGridW1.Grid.CurrentCell.ColumnIndex <> 75) Or (intColIndex > 75) Then
                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(cnter)
                    KpGridW1.Focus()
                Else
                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(0)
                    KpGridW1.Focus()
                End If
                GridOpnBal.Visible = False
                ' Only balance entry triggers the header total. Changing an account or its D/C
                ' side does not call RecalculateGrid.
                RecalculateGrid()
            Else
            End If
        End If

    End Sub

    ''' <summary>
    ''' Key handler of the account picker. F3 or Alt+C adds an account and Alt+M or Ctrl+M modifies
    ''' the typed one. Both then fall through to the same commit as Enter, and every other key
    ''' returns at once.
    ''' </summary>
    Private Sub ListManufac_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles GridAcc.Text_KeyDown
        Dim intColIndex As Integer
        Dim cnter As Integer
        ' And binds tighter than Or, so this reads as F3 alone, or C together with Alt.
        If e.KeyCode = Keys.F3 Or e.KeyCode = Keys.C And e.Alt = True Then
            If NewGlobalConstant.ConfUserControl.MasterDetails.Account_Add = False Then Exit Sub
            frmAccount.Master_F3New = True
            GlobalConstant.Master_F3 = ""
            frmAccount.KpBackScreen1.lblTitle.Text = "Account  Master - Add"
            frmAccount.ShowDialog(Me)
            frmAccount.Dispose()
            If GlobalConstant.Master_F3 = "" Then Exit Sub
            GridAcc.ListBox1.Items.Clear()
            GridAcc.ListBox1.Items.Add(GlobalConstant.Master_F3)
            GridAcc.ListBox1.SelectedIndex=0
            GridAcc.TextBox1.Text = GlobalConstant.Master_F3
            GlobalConstant.Master_F3 = ""
            GlobalConstant.Master_AltM = ""
            CompInfo.EnterKey_GridList = True
        ElseIf e.Alt = True And e.KeyCode = Keys.M Or e.Control = True And e.KeyCode = Keys.M Then
            If NewGlobalConstant.ConfUserControl.MasterDetails.Account_Modify = False Then Exit Sub
            frmAccount.KpBackScreen1.lblTitle.Text = "Modify Account Master"
            ' The typed text is resolved with type argument 2 to the code that frmAccount opens.
            frmAccount.ModMasterCode = GlobalConstant.C_MS.MasterName2Code(GridAcc.TextBox1.Text.Replace("'", "''"), 2, 0)
            frmAccount.ShowDialog(Me)
            frmAccount.Dispose()
            If GlobalConstant.Master_AltM = "" Then Exit Sub
            GridAcc.ListBox1.Items.Clear()
            GridAcc.ListBox1.Items.Add(GlobalConstant.Master_AltM)
            GridAcc.ListBox1.SelectedIndex=0
            GridAcc.TextBox1.text =GlobalConstant.Master_AltM
            GlobalConstant.Master_AltM = ""
        ElseIf e.KeyCode = Keys.Enter Then
        Else
            Exit Sub
        End If
            ' Same next-visible-column search as the other grid handlers.
            intColIndex = KpGridW1.Grid.CurrentCell.ColumnIndex
            For cnter = KpGridW1.Grid.CurrentCell.ColumnIndex + 1 To KpGridW1.Grid.ColumnCount - 1
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(cnter).Visible = True Then
                    intColIndex = cnter
                    Exit For
                End If
            Next
        
        ' The value committed is the list's current selection. After an add or modify, the list
        ' holds only the new name at index 0, so that name is committed.
        GridAcc.TextBox1.Text = GridAcc.ListBox1.Text
        ' The name goes through its code and back, so the cell holds the spelling stored for that
        ' account.
        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(0).Value = GlobalConstant.C_MS.MasterCode2Name(GlobalConstant.C_MS.MasterName2Code(GridAcc.TextBox1.Text, 2, 0))
        ' The D/C cell is filled automatically. The account's code leads to its parent group code
        ' and then the group name, and MasterAccGrpNature returns that group's nature from the
        ' database at CompInfo.DatabaseFullPath.
        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(1).Value= MasterStuctures.MasterAccGrpNature(CompInfo.DatabaseFullPath,GlobalConstant.C_MS.MasterCode2Name(GlobalConstant.C_MS.MasterCode2ParGrpCode(GlobalConstant.C_MS.MasterName2Code(GridAcc.TextBox1.Text,2, 0))),1)
        If GridAcc.TextBox1.Text = "" Then
            CompInfo.YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = "No Account Found."
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
        End If
        ' With no selection the picker stays open and the current cell does not move.
        If GridAcc.TextBox1.Text = "" Then Exit sub
        ' Same next-cell rule as the other handlers: a later visible column, otherwise column 0 of
        ' the next row.
        If (KpGridW1.Grid.CurrentCell.ColumnIndex <> intColIndex) And (KpGridW1.Grid.CurrentCell.ColumnIndex <> 85) Or (intColIndex > 85) Then
            KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(cnter)
            KpGridW1.Focus()
        Else
            KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(0)
            KpGridW1.Focus()
        End If
        ' Pending window messages are processed before and after hiding the picker, so the focus
        ' change to the grid is handled around the hide.
        Application.DoEvents()
        GridAcc.Visible = False
        Application.DoEvents()
    End Sub
    ''' <summary>
    ''' Fills the header and, when per-account balances are kept, the grid from
    ''' LoadCostCenterMaster. Called from Load, paste and paging, and returns at once for code 0.
    ''' </summary>
    Private Sub ModifyMaster_Load()
        Dim i As Integer
        If ModMasterCode = 0 Then Exit Sub
        Dim myCostCenterDetail As GALRAZO.MasterConfig.udtMasterCostCenter
        myCostCenterDetail = GlobalConstant.C_MConfig.LoadCostCenterMaster(ModMasterCode)
        txtAlias.TextBox1.Text = myCostCenterDetail.AliasName
        txtName.TextBox1.Text = myCostCenterDetail.Name
        txtGrpName.TextBox1.Text = GlobalConstant.C_MS.MasterCode2Name(myCostCenterDetail.UnderGrp)
        ' The header balance is the stored value and is not recomputed from the grid rows here.
        txtOpnBal.TextBox1.Text = GlobalConstant.KPCurrencyFormat(myCostCenterDetail.OpnBal, 2)
        txtOpDrCr.TextBox1.Text = GlobalConstant.MasterCode2DrCr(myCostCenterDetail.DrCr)
        If GlobalConstant.ConfAcctVij.udtAccountCostCenterConfigDet.MaintainCostCenterOpnBal=true then

            ' Every row is emptied first, so rows from a previously shown record do not remain
            ' after paging or a paste.
            For i = 0 To KpGridW1.Grid.RowCount - 1
                KpGridW1.Grid.Rows(i).Cells(0).Value = Nothing
                KpGridW1.Grid.Rows(i).Cells(1).Value = Nothing
                KpGridW1.Grid.Rows(i).Cells(2).Value = Nothing
            Next
            ' Reads indices 0 to UBound-1 and stops at the first detail whose MasterCode2 is 0.
            ' For example, an array with UBound 3 gives at most rows 0, 1 and 2.
            For i = 0 To UBound(myCostCenterDetail.udtMasterCostCenterDetail) - 1
                If myCostCenterDetail.udtMasterCostCenterDetail(i).MasterCode2 = 0 Then Exit For
                KpGridW1.Grid.Rows(i).Cells(0).Value = GlobalConstant.C_MS.MasterCode2Name(myCostCenterDetail.udtMasterCostCenterDetail(i).MasterCode2)
                KpGridW1.Grid.Rows(i).Cells(1).Value = GlobalConstant.MasterCode2DrCr(myCostCenterDetail.udtMasterCostCenterDetail(i).DrCr)
                KpGridW1.Grid.Rows(i).Cells(2).Value = GlobalConstant.KPCurrencyFormat(myCostCenterDetail.udtMasterCostCenterDetail(i).OpnBal, 2)
            Next
        end if
        ' The audit label needs both settings. The first query adds who created the record (method
        ' 1). The second adds the latest modification (method 2, newest entrydate1 first). The
        ' result reads like "(Added By - user  date  ;   Modify By - user  date)".
        If GlobalConstant.ConfGeneralVij.EnableUserDetailVchMaster And GlobalConstant.ConfGeneralVij.EnableDataCheckList Then
            LblCheckListDetail.Visible = True
            LblCheckListDetail.Text = "("
            Dim rs1 As New ADODB.Recordset()
            rs1.CursorLocation = ADODB.CursorLocationEnum.adUseClient
            rs1 = GlobalConstant.C_EQ.RunSqlQueryReturn("select username,entrydate from checklist where type=1 and method=1 and vchcode=" & ModMasterCode & "", 1)
            If rs1.RecordCount > 0 Then
                LblCheckListDetail.Text = LblCheckListDetail.Text & "Added By - " & rs1.Fields("username").Value & "  " & rs1.Fields("entrydate").value
            End If
            rs1.Close()
            ' The separator is added only when the creation part was written. "(" alone has length
            ' 1 and gets no separator.
            If Len(Trim(LblCheckListDetail.Text)) > 5 Then
                LblCheckListDetail.Text = LblCheckListDetail.Text & "  ;  "
            End If
            rs1 = GlobalConstant.C_EQ.RunSqlQueryReturn("select top 1 username,entrydate from checklist where type=1 and method=2 and vchcode=" & ModMasterCode & " order by entrydate1 desc", 1)
            If rs1.RecordCount > 0 Then
                LblCheckListDetail.Text = LblCheckListDetail.Text & " Modify By - " & rs1.Fields("username").Value & "  " & rs1.Fields("entrydate").value
            End If
            rs1.Close()
            LblCheckListDetail.Text = LblCheckListDetail.Text & ")"
        Else
            LblCheckListDetail.Visible = False
        End If
        txtName.Focus()
    End Sub
    ''' <summary>
    ''' Runs the checks in order: modify right, blank name, duplicate name, confirmation, then
    ''' duplicate accounts in the grid. It then locks the buttons, builds and saves the record,
    ''' clears the form, and either closes or stays ready for the next entry. The Add right is not
    ''' tested here; Load disables Save instead.
    ''' </summary>
    Private Sub cmdSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        Dim saveRecord As GALRAZO.MasterConfig.udtMasterCostCenter
        Dim i As Integer
        Dim j As Integer
        Dim k As Integer
        Dim p As Integer
        If NewGlobalConstant.ConfUserControl.MasterDetails.CostCenter_Modify = False And ModMasterCode>0 Then
            CompInfo.YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.cry
            frmMsgOk.lblTitle.Text = "Warning"
            frmMsgOk.lblMsg.Text = "You are not authorized to Modify this master."
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            Exit Sub
        End If
          If Len(Trim(txtName.TextBox1.Text)) = 0 Then
            CompInfo.YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = "Master Name is Blank. "
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            txtName.Focus()
            cmdSave.Enabled = True
            Exit Sub
        End If
        ' Same clash rule as txtName_Validated, where resolving to the record's own code passes.
        ' Here the message does not tell deactivated masters apart.
        If GlobalConstant.C_MS.MasterName2Code(txtName.TextBox1.Text.Replace("'", "''"), 4, 0) > 0 And (ModMasterCode <> GlobalConstant.C_MS.MasterName2Code(txtName.TextBox1.Text.Replace("'", "''"), 4, 0)) Then
            CompInfo.YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = "Master Name Already Exists."
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            cmdSave.Enabled = True
            txtName.Focus()
            Exit Sub
        End If

        CompInfo.YesNoClick = 0
        frmMsgYesNo.MsgImg.Image = My.Resources.save
        frmMsgYesNo.lblTitle.Text = "Save ?"
        frmMsgYesNo.lblMsg.Text = "Save this Master ?"
        frmMsgYesNo.ShowDialog(Me)
        frmMsgYesNo.Dispose()
        If CompInfo.YesNoClick = 0 Or CompInfo.YesNoClick = 27 Then
            cmdSave.Enabled = True
            Exit Sub
        End If
        ' Compares each filled row with every later row up to the first empty account. For
        ' example, "Cash", "Bank", "Cash" matches at i = 0 and j = 2 and reports Srno 3.
        If KpGridW1.Enabled = True then
            For i = 0 To KpGridW1.Grid.RowCount - 1
                With KpGridW1.Grid
                If .Rows(i).Cells(0).Value = Nothing Then Exit For
                For j = i + 1 To .RowCount - 1
                    If .Rows(j).Cells(0).Value = Nothing Then Exit For
                    If .Rows(j).Cells(0).Value = .Rows(i).Cells(0).Value Then
                        CompInfo.YesNoClick = 0
                        frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                        Application.DoEvents()
                        frmMsgOk.lblTitle.Text = "Invalid Data !"
                        frmMsgOk.lblMsg.Text = "Duplicate Account on Srno : " & j + 1 & "."
                        frmMsgOk.ShowDialog(Me)
                        frmMsgOk.Dispose()
                        KpGridW1.Focus()
                        Exit Sub
                    End If

                Next
                End With
            Next
        end if
        ' Save and Quit are disabled and validation is off while saving. KeyDown tests
        ' cmdQuit.Enabled, so shortcuts are ignored until both buttons are re-enabled.
        cmdSave.Enabled = False
        cmdQuit.Enabled = False
        CompInfo.bValidateTextBox = False
        ' Carries 0 for a new or duplicated record and the existing code for an edit.
        ' SetCostCenterMaster receives it as is.
        saveRecord.MasterCode = ModMasterCode
        saveRecord.AliasName = txtAlias.TextBox1.Text
        saveRecord.Name = txtName.TextBox1.Text
        ' The group name is resolved with type argument 3.
        saveRecord.UnderGrp =GlobalConstant.C_MS.MasterName2Code(txtGrpName.TextBox1.Text.Replace("'", "''"), 3, 0)
        saveRecord.OpnBal = txtOpnBal.TextBox1.Text
        saveRecord.DrCr = GlobalConstant.MasterDrCr2Code(txtOpDrCr.TextBox1.Text)

        For j = 0 To KpGridW1.Grid.RowCount - 1
            ' The array grows before the empty test, so it ends with one zeroed element after the
            ' last filled row. With two filled rows it holds indices 0 to 2, and index 2 is empty.
            ' This matches the UBound-1 bound and the stop at MasterCode2 = 0 in
            ' ModifyMaster_Load.
            ReDim Preserve saveRecord.udtMasterCostCenterDetail(j)
            If KpGridW1.Grid.Rows(j).Cells(0).Value = Nothing Then Exit For
            saveRecord.udtMasterCostCenterDetail(j).SrNo = j + 1
            ' Every detail row carries the header's code, which is 0 for a new record.
            saveRecord.udtMasterCostCenterDetail(j).MasterCode = saveRecord.MasterCode
            saveRecord.udtMasterCostCenterDetail(j).MasterCode2 = GlobalConstant.C_MS.MasterName2Code(KpGridW1.Grid.Rows(j).Cells(0).Value, 2, 0)
            saveRecord.udtMasterCostCenterDetail(j).OpnBal = KpGridW1.Grid.Rows(j).Cells(2).Value
            saveRecord.udtMasterCostCenterDetail(j).DrCr = GlobalConstant.MasterDrCr2Code(KpGridW1.Grid.Rows(j).Cells(1).Value)
        Next
        GlobalConstant.C_MConfig.SetCostCenterMaster(saveRecord, CompInfo.CurrentUser)

        ' Grid values are emptied row by row up to the first empty account, after moving the
        ' current cell to the top.
        If KpGridW1.Enabled = True then
            KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(0).Cells(0)
            KpGridW1.Focus()
            'Clear Grid Records
            For k = 0 To KpGridW1.Grid.RowCount - 1
                If Len(KpGridW1.Grid.Rows(k).Cells(0).Value) = 0 Then
                    Exit For
                Else
                    For p = 0 To KpGridW1.Grid.ColumnCount - 1
                        KpGridW1.Grid.Rows(k).Cells(p).Value = Nothing
                    Next
                End If
            Next
        End If
        ' Header fields are reset for the next entry. The group name is left as it is, so
        ' consecutive new entries keep the same group.
        txtAlias.TextBox1.Text = ""
        txtName.TextBox1.Text = ""
        txtOpnBal.TextBox1.Text = "0.0"
        txtOpDrCr.TextBox1.Text = "D"
        cmdSave.Enabled = True
        cmdQuit.Enabled = True
              ' After an edit, the saved name is handed back through Master_AltM and the form
              ' closes; RowColEnter and the account picker read that global the same way. An
              ' on-the-fly add hands the name back through Master_F3. Otherwise the form stays
              ' open and validation is turned back on.
              If ModMasterCode > 0 Then
            GlobalConstant.Master_AltM = saveRecord.Name
            Me.Close()
        ElseIf Master_F3New = True Then
            GlobalConstant.Master_F3 = saveRecord.Name
            Master_F3New = False
            Me.Close()
        Else
            CompInfo.bValidateTextBox = True
            txtName.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Clearing both hand-back globals tells a calling form that nothing was saved.
    ''' </summary>
    Private Sub cmdQuit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdQuit.Click
        GlobalConstant.Master_F3 = ""
        GlobalConstant.Master_AltM= ""
        CompInfo.bValidateTextBox = False
        Me.Close()
    End Sub

    Private Sub txtOpDrCr_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtOpDrCr.Load

    End Sub

    ''' <summary>
    ''' Opens the change-history report filtered by the current record's code.
    ''' </summary>
    Private Sub LblCheckListDetail_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LblCheckListDetail.Click
        Dim NewList As New frmReportLst
        NewList.NewMasterType = "Mastercodehistory"
        NewList.ReportFilters.Add(ModMasterCode)
        NewList.ShowDialog(Me)
        NewList.Dispose()
    End Sub

    ''' <summary>
    ''' F7 in an empty name box fills in the name of the record with the highest code among masters
    ''' of type 4. Any other key, or F7 with text already typed, does nothing.
    ''' </summary>
    Private Sub txtName_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtName.Text_KeyDown
        Dim rs As ADODB.Recordset
        If e.KeyCode = Keys.F7 And Len(Trim(txtName.TextBox1.Text)) = 0 Then
            rs = New ADODB.Recordset
            rs.CursorLocation = ADODB.CursorLocationEnum.adUseClient
            rs = GlobalConstant.C_EQ.RunSqlQueryReturn("SELECT top 1 Name FROM Master1  where mastertype =" & 4 & " order by code desc ", 1)
            If rs.RecordCount > 0 Then
                txtName.TextBox1.Text = rs.Fields("Name").Value
            End If
        End If
    End Sub
End Class
