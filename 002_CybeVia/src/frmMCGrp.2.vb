' Drives one Windows Forms dialog that adds, modifies, duplicates, pastes, deletes and pages
' through masters of type 10. Each master has a name, alias, parent group, primary flag,
' optional-field layout and bill-reference settings. The caller sets ModMasterCode (0 for a new
' master) and optionally Master_Duplicate before ShowDialog, because the Load handler reads both
' to decide rights, captions and whether mod_master fills the fields from C_MConfig. Actions
' arrive either as key codes in the form's KeyDown or as shortcut label clicks in
' KpBackScreen1_ShortCutId, and both paths lead to the same save, delete, copy, paste and paging
' steps. cmdSave_Click validates, writes the master through SetMCGrpMaster and then the
' optional-field rows through SaveConfiguration, while the shared globals YesNoClick, CopiedMaster
' and bValidateTextBox carry dialog answers, the copied code and the validation switch between
' handlers.
Imports ADODB
Imports GALRAZO
Partial Public Class frmMCGrp
    Public Master_F3New As Boolean
    ''' <summary>
    ''' Code of the master shown in the form; 0 means a new master. Load, save, delete, paging and
    ''' the checklist label all read it, so it must be set before the form is shown. Paste sets it
    ''' only for the load and then puts it back to 0.
    ''' </summary>
    Public ModMasterCode As Long = 0
    ''' <summary>
    ''' When True, Load fills the fields from ModMasterCode and then sets ModMasterCode to 0, so the
    ''' save creates a new master. It also makes the Add right, not the Modify right, decide whether
    ''' Save is enabled.
    ''' </summary>
    Public Master_Duplicate As Boolean
    ''' <summary>
    ''' Column indices of the optional-field grid: 0 name, 1 type, 2 decimal places, 3 maintain
    ''' database. Several handlers use the literals 0 to 3 instead, so these values and those
    ''' literals have to stay in step.
    ''' </summary>
    Dim GrdTag_Name As Integer = 0
    Dim GrdTag_Type As Integer = 1
    Dim GrdTag_Decimal As Integer = 2
    Dim GrdTag_MainDatabase As Integer = 3

    ''' <summary>
    ''' The grid's RowColEnter event is wired by hand because KpGridW1_Grid_CellkeyDown has no
    ''' Handles clause; without this line the Enter-key defaults in the decimal column never run.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
        AddHandler KpGridW1.RowColEnter, AddressOf KpGridW1_Grid_CellkeyDown
    End Sub

    ''' <summary>
    ''' While the pointer is over Quit, validation is switched off so that leaving a text box to
    ''' click Quit does not raise the txtName_Validated messages; MouseLeave turns it back on.
    ''' </summary>
    Private Sub cmdQuit_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdQuit.MouseEnter
        bValidateTextBox = False
    End Sub
    Private Sub cmdQuit_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdQuit.MouseLeave
        bValidateTextBox = True
    End Sub
    ''' <summary>
    ''' Each activation rereads v3 of the config row with mastercode and mastertype 103; a nonzero
    ''' value shows TabPage2, while zero hides it. The page is removed first so that repeated
    ''' activations end with at most one copy of it, and focus goes back to the name box every time
    ''' the form is activated.
    ''' </summary>
    Private Sub frmMCGrp_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        Dim rsopfld As New ADODB.Recordset

        Dim OptFldCondition As Integer = 0
        Dim txtstr As String = "Select v3 from config where mastercode=103 and mastertype=103"
        rsopfld = C_EQ.RunSqlQueryReturn(txtstr, 1)
        ' With no config row the condition stays 0 and the page stays hidden.
        If rsopfld.RecordCount > 0 Then
            OptFldCondition = rsopfld.Fields("v3").Value
        End If
        TabControl1.TabPages.Remove(TabPage2)
        If OptFldCondition = 0 Then
            TabControl1.TabPages.Remove(TabPage2)
        Else
            TabControl1.TabPages.Add(TabPage2)
        End If
        txtName.Focus()
    End Sub
    ''' <summary>
    ''' Moves to the master before the current one. LoadPrvMasterCode returns a name relative to the
    ''' current name, and that name is turned back into a code of master type 10 with apostrophes
    ''' doubled. A new master (code 0) has nothing to page from. A result of 0 means there is no
    ''' earlier master, so the old code is restored before the message and the form is left
    ''' unchanged.
    ''' </summary>
    Private Sub PageUp_MasterPrv()
        Dim TmpMCCountNo As Long

        If ModMasterCode = 0 Then Exit Sub
        TmpMCCountNo = ModMasterCode
        ModMasterCode = C_MS.MasterName2Code(LoadPrvMasterCode(txtName.TextBox1.Text, "MCGrp").Replace("'", "''"), 10, 0)
        If ModMasterCode = 0 Then
            ModMasterCode = TmpMCCountNo
            frmMsgOk.MsgImg.Image = My.Resources.cry
            frmMsgOk.lblTitle.Text = "Previous Voucher "
            frmMsgOk.lblMsg.Text = "No More Records Found."
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            Exit Sub
        End If
        If ModMasterCode = 0 Then
            ModMasterCode = C_MS.MasterName2Code(LoadPrvMasterCode(txtName.TextBox1.Text, "MCGrp").Replace("'", "''"), 10, 0)
        End If
        ModifyMaster_Load()
    End Sub
    ''' <summary>
    ''' Every reload of the fields goes through this wrapper, so the paging, paste and Load paths
    ''' all fill the form the same way.
    ''' </summary>
    Private Sub ModifyMaster_Load()
        Call mod_master()
    End Sub
    ''' <summary>
    ''' Moves to the next master the same way as PageUp_MasterPrv, but the end is detected when the
    ''' lookup returns the current code again, not 0. For example, on a last master with code 1500
    ''' the lookup gives 1500, the message is shown and the fields stay as they are.
    ''' </summary>
    Private Sub PageDown_MasterNext()
        Dim TmpMCCountNo As Long
        If ModMasterCode = 0 Then Exit Sub
        TmpMCCountNo = ModMasterCode
        ModMasterCode = C_MS.MasterName2Code(LoadNextMasterCode(txtName.TextBox1.Text, "MCGrp").Replace("'", "''"), 10, 0)
        If TmpMCCountNo = ModMasterCode Then
            frmMsgOk.MsgImg.Image = My.Resources.cry
            frmMsgOk.lblTitle.Text = "Next Voucher "
            frmMsgOk.lblMsg.Text = "No More Records Found."
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            Exit Sub
        End If
        ModifyMaster_Load()
    End Sub
    ''' <summary>
    ''' Handles clicks on the shortcut labels of KpBackScreen1. The clicked label arrives as sender
    ''' and its Text chooses the action, so each string here must match the text Load assigns to
    ''' lbl_Short1 to lbl_Short8 character for character. sender is typed Object, so .text is
    ''' resolved late, at run time.
    ''' </summary>
    Private Sub KpBackScreen1_ShortCutId(ByVal sender As Object, ByVal e As System.EventArgs) Handles KpBackScreen1.ShortCutId
        Dim MasterAdd As frmMCGrp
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
            ' CopiedMaster 0 means nothing was copied. Otherwise the copied master's name is shown
            ' for confirmation, and an answer of 0 or 27 leaves the form untouched. On yes,
            ' ModMasterCode is set to the copied code only for the load and then reset to 0, so
            ' the pasted values are saved as a new master instead of overwriting the copied one.
            If CopiedMaster = 0 Then
                frmMsgOk.MsgImg.Image = My.Resources.cry
                frmMsgOk.lblTitle.Text = "No Master Available !"
                frmMsgOk.lblMsg.Text = "No Master is available in Clip Board for copying."
                frmMsgOk.ShowDialog(Me)
                frmMsgOk.Dispose()
            ElseIf CopiedMaster > 0 Then
                ' YesNoClick is a shared global read back after the dialog closes; it is zeroed
                ' first so that a dialog that leaves it untouched reads as no.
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
            Exit Sub
        ElseIf sender.text = "F11 - Show List" Then
            ' Shows the master list for type 10, the same type this form looks names up in.
            frmMasterList.NewMasterType = 10
            frmMasterList.ShowDialog(Me)
            frmMasterList.Dispose()
        ElseIf sender.text = "Esc - Quit" Then
            ' Validation is off during Close so that the Validated handlers raise no messages
            ' while the form shuts; the flag is shared, so it is restored right after.
            bValidateTextBox = False : Me.Close() : bValidateTextBox = True
        ElseIf sender.text = "F2/Alt S - Save" Then
            Call cmdSave_Click(sender, e)
        ElseIf sender.text = "F12- Copy/Duplicate" Then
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
                MasterAdd = New frmMCGrp()
                CopiedMaster = ModMasterCode
                MasterAdd.KpBackScreen1.lblTitle.Text = "Duplicate  Master"
                MasterAdd.ModMasterCode = ModMasterCode
                MasterAdd.Master_Duplicate = True
                MasterAdd.ShowDialog(Me)
                MasterAdd.Dispose()
            ElseIf YesNoClick = 1 And ModMasterCode > 0 Then
                frmMsgOk.MsgImg.Image = My.Resources.smile
                frmMsgOk.lblTitle.Text = "Master Copied !"
                frmMsgOk.lblMsg.Text = "Master Copied to Clip Board."
                frmMsgOk.ShowDialog(Me)
                frmMsgOk.Dispose()
                CopiedMaster = ModMasterCode
            End If
        ElseIf sender.text = "F8/Alt D - Delete" And ModMasterCode > 0 Then
            If ModMasterCode < 1390 Then
                YesNoClick = 0
                frmMsgOk.MsgImg.Image = My.Resources.delete
                frmMsgOk.lblTitle.Text = "Delete Voucher ?"
                frmMsgOk.lblMsg.Text = "Can't Delete. It is predefined master."
                frmMsgOk.ShowDialog(Me)
                frmMsgOk.Dispose()
                GoTo MasterCode1_Lost_SecurityLevel
            End If
            If Len(Trim(GlobalConstant.GetMasterExistInMaster(ModMasterCode))) > 0 Then
                frmMsgOk.MsgImg.Image = My.Resources.delete
                frmMsgOk.lblTitle.Text = "Delete Master ?"
                frmMsgOk.lblMsg.Text = GlobalConstant.GetMasterExistInMaster(ModMasterCode)
                frmMsgOk.ShowDialog(Me)
                frmMsgOk.Dispose()
                GoTo AfterSwitchCase
            End If
            YesNoClick = 0
            frmMsgYesNo.MsgImg.Image = My.Resources.delete
            frmMsgYesNo.lblTitle.Text = "Delete Master ?"
            frmMsgYesNo.lblMsg.Text = "Do you want to delete this Master ?"
            frmMsgYesNo.ShowDialog(Me)
            frmMsgYesNo.Dispose()
            If YesNoClick = 0 Or YesNoClick = 27 Then
                GoTo MasterCode1_Lost_SecurityLevel
            Else
                Call DeleteMaster(ModMasterCode, 0)
                Me.Close()
            End If
        End If
' Both labels mark the single exit point that the GoTo statements above jump to.
AfterSwitchCase:
MasterCode1_Lost_SecurityLevel:
        Exit Sub
    End Sub
    ''' <summary>
    ''' Key handling first asks ShortcutUniverse whether the Alt or Ctrl combination is a shortcut
    ''' and, if so, forwards it to the back screen as "True" plus the key code. Other keys are
    ''' matched on Keys values: 86 V, 122 F11, 112 F1, 123 F12, 68 D, 119 F8, 27 Escape, 83 S, 113
    ''' F2, 33 PageUp, 34 PageDown. cmdSave_Click disables cmdQuit while a save runs, so most
    ''' branches check cmdQuit.Enabled first and ignore the key during a save.
    ''' </summary>
    Private Sub frmMCGrp_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Dim MasterAdd As frmMCGrp
        If ShortcutUniverse(CStr(e.Alt) & CStr(e.KeyCode)) Or ShortcutUniverse(CStr(e.Control) & CStr(e.KeyCode)) Then
            If cmdQuit.Enabled = False Then Exit Sub
            KpBackScreen1.ShortcutUniverse.Text = "True" & CStr(e.KeyCode)
        Else
            ' The bare key code is forwarded to the back screen only when focus is not in a
            ' KPListBox or KPGridW control, matched by type name; the key branches below run in
            ' either case.
            If Me.ActiveControl.GetType.Name <> "KPListBox" And Me.ActiveControl.GetType.Name <> "KPGridW" Then
                If cmdQuit.Enabled = False Then Exit Sub
                KpBackScreen1.ShortcutUniverse.Text = CStr(e.KeyCode)
            End If
            ' Alt+V pastes exactly as the Alt V label does in KpBackScreen1_ShortCutId, including
            ' resetting ModMasterCode to 0 after the load.
            If e.KeyCode = 86 And e.Alt = True Then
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
                If e.KeyCode = 122 And e.Alt = False Then
                    If cmdQuit.Enabled = False Then Exit Sub
                    frmMasterList.NewMasterType = 10
                    frmMasterList.ShowDialog(Me)
                    frmMasterList.Dispose()
                End If
                ' Alt+F1 is answered even during a save, since this branch has no cmdQuit check.
                If e.KeyCode = 112 And e.Alt = True Then
                    frmMsgOk.MsgImg.Image = My.Resources.Question
                    frmMsgOk.lblTitle.Text = "Alert !"
                    frmMsgOk.lblMsg.Text = "Help file Coming Soon."
                    frmMsgOk.ShowDialog(Me)
                    frmMsgOk.Dispose()
                Else
                    ' F12 repeats the copy or duplicate choice of the shortcut label. After a copy
                    ' the handler returns at once, so none of the later key checks run.
                    If e.KeyCode = 123 And e.Alt = False Then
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
                            MasterAdd = New frmMCGrp()
                            CopiedMaster = ModMasterCode
                            MasterAdd.KpBackScreen1.lblTitle.Text = "Duplicate  Master"
                            MasterAdd.ModMasterCode = ModMasterCode
                            MasterAdd.Master_Duplicate = True
                            MasterAdd.ShowDialog(Me)
                            MasterAdd.Dispose()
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
                    ' VB's And binds tighter than Or, so inside the parentheses this reads as
                    ' Alt+D or F8. Beyond that, the master must be saved and the user needs both
                    ' the Delete right and the Modify right, the same pair that makes the delete
                    ' label visible in Load.
                    If (e.KeyCode = 68 And e.Alt = True Or e.KeyCode = 119) And ModMasterCode > 0 _
                    And NewGlobalConstant.ConfUserControl.MasterDetails.MaterialCenterGroup_Delete = True _
                    And Not NewGlobalConstant.ConfUserControl.MasterDetails.MaterialCenterGroup_Modify = False Then
                        If cmdQuit.Enabled = False Then Exit Sub
                        ' Same refusal order as the label path: first the predefined codes below
                        ' 1390, then a master that is still referenced, and only then the yes or
                        ' no question.
                        If ModMasterCode < 1390 Then
                            YesNoClick = 0
                            frmMsgOk.MsgImg.Image = My.Resources.delete
                            frmMsgOk.lblTitle.Text = "Delete Master ?"
                            frmMsgOk.lblMsg.Text = "Can't Delete. It is predefined master."
                            frmMsgOk.ShowDialog(Me)
                            frmMsgOk.Dispose()
                            GoTo MasterCode1_Lost_SecurityLevel
                        End If
                        If ModMasterCode > 0 Then
                            If Len(Trim(GlobalConstant.GetMasterExistInMaster(ModMasterCode))) > 0 Then
                                frmMsgOk.MsgImg.Image = My.Resources.delete
                                frmMsgOk.lblTitle.Text = "Delete Master ?"
                                frmMsgOk.lblMsg.Text = GlobalConstant.GetMasterExistInMaster(ModMasterCode)
                                frmMsgOk.ShowDialog(Me)
                                frmMsgOk.Dispose()
                                GoTo MasterCode1_Lost_SecurityLevel
                            Else
                                YesNoClick = 0
                                frmMsgYesNo.MsgImg.Image = My.Resources.delete
                                frmMsgYesNo.lblTitle.Text = "Delete Master ?"
                                frmMsgYesNo.lblMsg.Text = "Do you want to delete this Master ?"
                                frmMsgYesNo.ShowDialog(Me)
                                frmMsgYesNo.Dispose()
                                If YesNoClick = 0 Or YesNoClick = 27 Then
                                    GoTo MasterCode1_Lost_SecurityLevel
                                Else
                                    Call DeleteMaster(ModMasterCode, 0)
                                    Me.Close()
                                End If
                            End If
                        End If
                    End If
                    ' Escape clears the Master_F3 and Master_AltM hand-over globals before asking,
                    ' whatever the answer; only an answer of 1 closes the form.
                    If e.KeyCode = 27 Then
                        If cmdQuit.Enabled = False Then Exit Sub
                        GlobalConstant.Master_F3 = ""
                        GlobalConstant.Master_AltM = ""
                        YesNoClick = 0
                        frmMsgYesNo.MsgImg.Image = My.Resources.AutoNo
                        frmMsgYesNo.lblTitle.Text = "Quit"
                        frmMsgYesNo.lblMsg.Text = "Do you want to quit ?"
                        frmMsgYesNo.ShowDialog(Me)
                        frmMsgYesNo.Dispose()
                        ' Mono validates a dialog's fields on Close (.NET does not): quitting leaves them unchecked.
                        If YesNoClick = 1 Then bValidateTextBox = False : Me.Close() : bValidateTextBox = True
                    Else
                        ' Alt+S or F2 saves, but only while cmdSave is enabled, which Load turns
                        ' off when the user lacks the right for this kind of save.
                        If e.KeyCode = 83 And e.Alt = True Or e.KeyCode = 113 Then
                            If cmdSave.Enabled = False Then Exit Sub
                            Call cmdSave_Click(sender, e)
                        End If
                        ' PageUp and PageDown step through masters; both helpers return at once
                        ' for a new master.
                        If e.KeyCode = 33 Then
                            If cmdQuit.Enabled = False Then Exit Sub
                            PageUp_MasterPrv()
                        End If
                        If e.KeyCode = 34 Then
                            If cmdQuit.Enabled = False Then Exit Sub
                            PageDown_MasterNext()
                        End If
                    End If
                End If
            End If
        End If
MasterCode1_Lost_SecurityLevel:
    End Sub
    ''' <summary>
    ''' Fills every field from the record that C_MConfig.LoadMCGrpMaster returns for ModMasterCode.
    ''' Group references are stored as codes and shown as names through MasterCode2Name, and flags
    ''' are shown as text through MasterTrueFalse2YesNo. OptionalFldOption is an index into the
    ''' three items Load adds to txtOptFldConfig, so those items must exist before this runs, as
    ''' they do in Load's order.
    ''' </summary>
    Private Sub mod_master()
        Dim M_udtMasterMCGrp As MasterConfig.udtMasterMCGrp = C_MConfig.LoadMCGrpMaster(ModMasterCode)
        txtName.TextBox1.Text = M_udtMasterMCGrp.Name
        txtAlias.TextBox1.Text = M_udtMasterMCGrp.AliasName
        txtUnderGrp.TextBox1.Text = C_MS.MasterCode2Name(M_udtMasterMCGrp.UnderGrp)
        txtPrimary.TextBox1.Text = MasterTrueFalse2YesNo(M_udtMasterMCGrp.PrimaryGrp)
        ' The stored option selects the list item by index, and the text box then copies that
        ' item's text.
        txtOptFldConfig.ListBox1.SelectedIndex = M_udtMasterMCGrp.OptionalFldOption
        txtOptFldConfig.TextBox1.Text = txtOptFldConfig.ListBox1.Text
        txtSpcBillRefGrp.TextBox1.Text = MasterTrueFalse2YesNo(M_udtMasterMCGrp.SpcBillRefGrp)
        txtCrDaysPur.TextBox1.Text = M_udtMasterMCGrp.CreditSale
        txtCrSaleDays.TextBox1.Text = M_udtMasterMCGrp.CreditPur
        txtBillRefGrp.TextBox1.Text = C_MS.MasterCode2Name(M_udtMasterMCGrp.BillRefGrpName)
        ' Rows for codes below 105 come from the global MC optional-field config, and rows for
        ' other codes come from udtConfigOptFld_MasterConfig after LoadConfigMastOptFld is called
        ' with this code. In both branches element 0's NoofOptFld gives the row count and element
        ' i fills grid row i; a count of 3 fills rows 0 to 2. The count is written to txtAccount
        ' before each row's cells, and txtAccount_Text_Change sets the grid's RowCount from that
        ' text.
        LoadConfigMastOptFld(ModMasterCode)
        If ModMasterCode < 105 Then
            For i As Integer = 0 To GlobalConstant.ConfMCMasterOpnFldVij.udtMasterOpFldConfigMC(0).NoofOptFld - 1
                txtAccount.TextBox1.Text = Val(GlobalConstant.ConfMCMasterOpnFldVij.udtMasterOpFldConfigMC(0).NoofOptFld)
                KpGridW1.Grid.Rows(i).Cells(GrdTag_Decimal).Value = GlobalConstant.ConfMCMasterOpnFldVij.udtMasterOpFldConfigMC(i).Deci
                KpGridW1.Grid.Rows(i).Cells(GrdTag_MainDatabase).Value = GlobalConstant.ConfMCMasterOpnFldVij.udtMasterOpFldConfigMC(i).MaitainData
                KpGridW1.Grid.Rows(i).Cells(GrdTag_Name).Value = GlobalConstant.ConfMCMasterOpnFldVij.udtMasterOpFldConfigMC(i).Name
                KpGridW1.Grid.Rows(i).Cells(GrdTag_Type).Value = GlobalConstant.ConfMCMasterOpnFldVij.udtMasterOpFldConfigMC(i).Type
                ' Each type leaves its unused cells blank: Text clears decimal places (column 2),
                ' Numeric clears maintain database (column 3), and Date and Yes/No clear both. The
                ' grid key handlers apply the same rule while editing.
                If KpGridW1.Grid.Rows(i).Cells(GrdTag_Type).Value = "Text" Then KpGridW1.Grid.Rows(i).Cells(2).Value = ""
                If KpGridW1.Grid.Rows(i).Cells(GrdTag_Type).Value = "Numeric" Then KpGridW1.Grid.Rows(i).Cells(3).Value = ""
                If KpGridW1.Grid.Rows(i).Cells(GrdTag_Type).Value = "Date" Then KpGridW1.Grid.Rows(i).Cells(2).Value = "" : KpGridW1.Grid.Rows(i).Cells(3).Value = ""
                If KpGridW1.Grid.Rows(i).Cells(GrdTag_Type).Value = "Yes/No" Then KpGridW1.Grid.Rows(i).Cells(2).Value = "" : KpGridW1.Grid.Rows(i).Cells(3).Value = ""

            Next
        Else
            For i As Integer = 0 To udtConfigOptFld_MasterConfig(0).NoofOptFld - 1
                txtAccount.TextBox1.Text = Val(udtConfigOptFld_MasterConfig(0).NoofOptFld)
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
        'LblCheckListDetail Master
        If GlobalConstant.ConfGeneralVij.EnableUserDetailVchMaster = True And GlobalConstant.ConfGeneralVij.EnableDataCheckList = True Then
            LblCheckListDetail.Visible = True
            LblCheckListDetail.Text = "("
            Dim rsf As New ADODB.Recordset
            rsf.CursorLocation = CursorLocationEnum.adUseClient
            rsf = GlobalConstant.C_EQ.RunSqlQueryReturn("select username,entrydate from checklist where type=1 and method=1 and vchcode=" & ModMasterCode & "", 1)
            If rsf.RecordCount > 0 Then
                LblCheckListDetail.Text = LblCheckListDetail.Text & "Added By - " & rsf.Fields("username").Value & "  " & rsf.Fields("entrydate").Value
            End If
            ' The separator is added only if the text grew past 5 characters, which happens only
            ' when an Added By entry was appended; with no such entry the text is just "(", of
            ' length 1.
            If Len(Trim(LblCheckListDetail.Text)) > 5 Then LblCheckListDetail.Text = LblCheckListDetail.Text & "  " & ";" & "  "
            rsf = GlobalConstant.C_EQ.RunSqlQueryReturn("select top 1 username,entrydate from checklist where type=1 and method=2 and vchcode=" & ModMasterCode & " order by entrydate1 desc", 1)
            If rsf.RecordCount > 0 Then
                LblCheckListDetail.Text = LblCheckListDetail.Text & " " & "Modify By - " & rsf.Fields("username").Value & "  " & rsf.Fields("entrydate").Value
            End If
            LblCheckListDetail.Text = LblCheckListDetail.Text & ")"
        Else
            LblCheckListDetail.Visible = False
        End If
        txtName.Focus()
    End Sub
    ''' <summary>
    ''' Load order matters. The shortcut label texts must match the strings KpBackScreen1_ShortCutId
    ''' compares, and the option and type list items must exist before mod_master selects by index.
    ''' The duplicate step runs after the fields are loaded, because it builds its caption from the
    ''' loaded name before clearing the code.
    ''' </summary>
    Private Sub frmMCGrp_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim G As DataGridViewRow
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
        ' The delete label's visibility is set several times. The rights check a few lines below
        ' decides the final state: it is shown only for a saved master when the user has both
        ' Delete and Modify rights.
        KpBackScreen1.lbl_Short4.Visible = False
        ' The F12 copy/duplicate label is made visible only for a saved master.
        If ModMasterCode > 0 Then
            KpBackScreen1.lbl_Short4.Visible = True
            KpBackScreen1.lbl_Short5.Visible = True
        End If
        ' Editing an existing master needs the Modify right; the Add right is checked only for a
        ' new or duplicated master.
        If NewGlobalConstant.ConfUserControl.MasterDetails.MaterialCenterGroup_Modify = False And ModMasterCode > 0 Then
            cmdSave.Enabled = False
            KpBackScreen1.lbl_Short3.Visible = False
        ElseIf NewGlobalConstant.ConfUserControl.MasterDetails.MaterialCenterGroup_Add = False And (ModMasterCode = 0 Or Master_Duplicate = True) Then
            cmdSave.Enabled = False
            KpBackScreen1.lbl_Short3.Visible = False
        End If
        KpBackScreen1.lbl_Short4.Visible = False
        If NewGlobalConstant.ConfUserControl.MasterDetails.MaterialCenterGroup_Delete = True And NewGlobalConstant.ConfUserControl.MasterDetails.MaterialCenterGroup_Modify = True And ModMasterCode > 0 Then
            KpBackScreen1.lbl_Short4.Visible = True
        End If
        ' Without the List right the F11 label is hidden.
        If NewGlobalConstant.ConfUserControl.MasterDetails.MaterialCenterGroup_List = False Then
            KpBackScreen1.lbl_Short7.Visible = False
        End If
        ' The item order is the stored value. OptionalFldOption saves the selected index (0
        ' Default, 1 Not Required, 2 Configurable), and cmdSave_Click writes grid rows only for
        ' index 2.
        txtOptFldConfig.ListBox1.Items.Add("Default")
        txtOptFldConfig.ListBox1.Items.Add("Not Required")
        txtOptFldConfig.ListBox1.Items.Add("Configurable")
        txtOptFldConfig.ListBox1.SelectedIndex = 0
        txtOptFldConfig.TextBox1.Text = "Default"
        KpBackScreen1.frm = Me
        ' The form spans the screen width and the screen height less 112 pixels, placed 22 pixels
        ' from the top.
        Me.Height = ScreenHeight - 112
        Me.Width = ScreenWidth
        Me.Left = 0
        Me.Top = 22
        KpBackScreen1.Left = 0
        KpBackScreen1.Top = 0
        KpBackScreen1.TopGrpBox.BackColor = Color.FromArgb(64, 128, 200)
        KpBackScreen1.BottomGrp.BackColor = Color.FromArgb(64, 128, 200)
        KpBackScreen1.LeftGrpBox.BackColor = Color.FromArgb(233, 254, 253)
        KpBackScreen1.BackGroundScreen.BackColor = Color.FromArgb(233, 254, 253)
        Me.BackColor = Color.FromArgb(235, 235, 250)
        ' Grid columns are created by count and named through the GrdTag indices. Widths use the
        ' same positions as literals and add up to 540 of the grid's 630 pixels.
        KpGridW1.Grid.ColumnCount = 4
        KpGridW1.Grid.Columns(GrdTag_Name).Name = "Name of Field"
        KpGridW1.Grid.Columns(GrdTag_Type).Name = "Type"
        KpGridW1.Grid.Columns(GrdTag_Decimal).Name = "Decimal Places"
        KpGridW1.Grid.Columns(GrdTag_MainDatabase).Name = "Maintain Database"
        KpGridW1.Grid.Columns(GrdTag_Name).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        KpGridW1.Grid.Columns(GrdTag_Type).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        KpGridW1.Grid.Columns(GrdTag_Decimal).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        KpGridW1.Grid.Columns(GrdTag_MainDatabase).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        KpGridW1.Width = 630
        KpGridW1.Grid.Columns(0).Width = 215
        KpGridW1.Grid.Columns(1).Width = 90
        KpGridW1.Grid.Columns(2).Width = 105
        KpGridW1.Grid.Columns(3).Width = 130
        ' With RowCount 0 the numbering loop has no rows to visit here; rows get their numbers
        ' when txtAccount_Text_Change resizes the grid.
        KpGridW1.Grid.RowCount = 0
        For Each G In KpGridW1.Grid.Rows
            G.HeaderCell.Value = String.Format("{0}", G.Index + 1)
        Next
        ' Unless TagBillRef in the account config is 2, the bill-reference tab and its fields are
        ' hidden and their labels disabled.
        If GlobalConstant.ConfAcctVij.udtAccountBillByBillConfigDet.TagBillRef <> 2 Then
            TabControl1.TabPages.Remove(TabPage1)
            txtSpcBillRefGrp.Visible = False
            Label9.Visible = False
            KpGroup3.Visible = False
            txtBillRefGrp.Visible = False
            txtCrSaleDays.Visible = False
            txtCrDaysPur.Visible = False
            Label9.Enabled = False
            Label10.Enabled = False
            lblCrDsale.Enabled = False
            lblCrDPur.Enabled = False
        End If
        ' These strings are compared literally in mod_master and in every grid handler, so an
        ' item's text and those comparisons have to match.
        ListType.ListBox1.Items.Clear()
        ListType.ListBox1.Items.Add("Text")
        ListType.ListBox1.Items.Add("Numeric")
        ListType.ListBox1.Items.Add("Date")
        ListType.ListBox1.Items.Add("Yes/No")
        ListYesNo.ListBox1.Items.Clear()
        ListYesNo.ListBox1.Items.Add("Yes")
        ListYesNo.ListBox1.Items.Add("No")
        If ModMasterCode > 0 Then
            KpBackScreen1.lblTitle.Text = "Modify Location Catogery"
            Call ModifyMaster_Load()
        Else
            KpBackScreen1.lblTitle.Text = "Add Location Catogery"
        End If
        ' For a duplicate, the code is cleared after the load, so the name check in cmdSave_Click
        ' treats the copied name as taken. If the source master has code 1500, MasterName2Code
        ' returns 1500, which differs from 0, and the save is refused until the name is changed.
        ' The message tells the user this up front.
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
        System.Windows.Forms.Application.DoEvents()
    End Sub
    ''' <summary>
    ''' Quit clears the lookup hand-over globals before asking; only a nonzero answer closes the
    ''' form.
    ''' </summary>
    Private Sub cmdQuit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdQuit.Click
        GlobalConstant.Master_F3 = ""
        GlobalConstant.Master_AltM = ""
        YesNoClick = 0
        frmMsgYesNo.MsgImg.Image = My.Resources.save
        frmMsgYesNo.lblTitle.Text = "Quit ?"
        frmMsgYesNo.lblMsg.Text = "Do you want to quit ?"
        frmMsgYesNo.ShowDialog(Me)
        frmMsgYesNo.Dispose()
        If YesNoClick = 0 Then Exit Sub
        Me.Close()
    End Sub
    Private Sub txtPrimary_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPrimary.Leave
    End Sub
    ''' <summary>
    ''' Checks run in order, and the first failure stops the save: the Modify right for a saved
    ''' master, a blank name, a name already used by a different code, and a missing parent group
    ''' for a non-primary group. Both buttons are disabled only after the user confirms, which also
    ''' makes KeyDown ignore keys until the save ends.
    ''' </summary>
    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        Dim udtCrGrpDetail As MasterConfig.udtMasterMCGrp
        If NewGlobalConstant.ConfUserControl.MasterDetails.MaterialCenterGroup_Modify = False And ModMasterCode > 0 Then
            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.cry
            frmMsgOk.lblTitle.Text = "Warning"
            frmMsgOk.lblMsg.Text = "You are not authorized to Modify this master."
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            GoTo MasterCode1_Lost_SecurityLevel
        ElseIf Len(Trim(txtName.TextBox1.Text)) = 0 Then
            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = "Master Name is Blank. "
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            txtName.Focus()
            cmdSave.Enabled = True
            Exit Sub
        ElseIf C_MS.MasterName2Code(txtName.TextBox1.Text, 10, 0) > 0 And ModMasterCode <> C_MS.MasterName2Code(txtName.TextBox1.Text, 10, 0) Then
            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = "Master Name Already Exists."
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            cmdSave.Enabled = True
            txtName.Focus()
            GoTo MasterCode1_Lost_SecurityLevel
        ElseIf txtUnderGrp.TextBox1.Text = "" And txtPrimary.TextBox1.Text = "N" Then
            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = "Group Name is Blank. "
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            txtUnderGrp.Focus()
            Exit Sub
        Else
            YesNoClick = 0
            frmMsgYesNo.MsgImg.Image = My.Resources.save
            frmMsgYesNo.lblTitle.Text = "Save ?"
            frmMsgYesNo.lblMsg.Text = "Save this Master ?"
            frmMsgYesNo.ShowDialog(Me)
            frmMsgYesNo.Dispose()
            If YesNoClick = 0 Then Exit Sub
            cmdSave.Enabled = False
            cmdQuit.Enabled = False
            udtCrGrpDetail.MasterCode = ModMasterCode
            udtCrGrpDetail.AliasName = txtAlias.TextBox1.Text
            udtCrGrpDetail.Name = txtName.TextBox1.Text
            udtCrGrpDetail.PrimaryGrp = MasterYesNo2TrueFalse(txtPrimary.TextBox1.Text)
            ' The parent group is stored only when its box is visible and the primary flag is N;
            ' txtPrimary_Text_Change keeps the two in step, and any other case stores 0. The
            ' bill-reference group is looked up as master type 115, not 10.
            If txtUnderGrp.Visible = True And txtPrimary.TextBox1.Text = "N" Then
                udtCrGrpDetail.UnderGrp = C_MS.MasterName2Code(txtUnderGrp.TextBox1.Text, 10, 0)
            Else
                udtCrGrpDetail.UnderGrp = 0
            End If
            udtCrGrpDetail.OptionalFldOption = txtOptFldConfig.ListBox1.SelectedIndex
            udtCrGrpDetail.SpcBillRefGrp = MasterYesNo2TrueFalse(txtSpcBillRefGrp.TextBox1.Text)
            udtCrGrpDetail.CreditSale = txtCrDaysPur.TextBox1.Text
            udtCrGrpDetail.CreditPur = txtCrSaleDays.TextBox1.Text
            udtCrGrpDetail.BillRefGrpName = C_MS.MasterName2Code(txtBillRefGrp.TextBox1.Text, 115, 0)
            ' The master record is written first, with CurrentUser passed along; the
            ' optional-field configuration follows.
            GlobalConstant.C_MConfig.SetMCGrpMaster(udtCrGrpDetail, CurrentUser)

            ' The fields are reset so that, when adding, the form is ready for the next master;
            ' for a saved master the form closes a few lines below.
            txtName.TextBox1.Text = ""
            txtAlias.TextBox1.Text = ""
            txtName.Focus()
            txtName.TextBox1.Text = ""
            txtAlias.TextBox1.Text = ""
            txtPrimary.TextBox1.Text = "N"
            txtUnderGrp.TextBox1.Text = ""
            txtSpcBillRefGrp.TextBox1.Text = "N"
            txtBillRefGrp.TextBox1.Text = ""
            txtCrSaleDays.TextBox1.Text = ""
            txtCrDaysPur.TextBox1.Text = ""
            txtName.Focus()
            ' Only the Configurable option (index 2) stores grid rows. The array is declared with
            ' upper bound RowCount, so it holds RowCount + 1 elements, and both loops stop at
            ' UBound - 1. With 3 rows, elements 0 to 3 exist and rows 0 to 2 are written.
            If txtOptFldConfig.ListBox1.SelectedIndex = 2 Then
                Dim udtMasterOpFldBuild(KpGridW1.Grid.RowCount) As udtConfigMasterOpFld
                For i As Integer = 0 To UBound(udtMasterOpFldBuild) - 1
                    udtMasterOpFldBuild(i).MasterCode = tmpMaxCode
                    udtMasterOpFldBuild(i).MasterType = 1
                    udtMasterOpFldBuild(i).Deci = Val(KpGridW1.Grid.Rows(i).Cells(GrdTag_Decimal).Value)
                    udtMasterOpFldBuild(i).MaitainData = KpGridW1.Grid.Rows(i).Cells(GrdTag_MainDatabase).Value
                    udtMasterOpFldBuild(i).Name = KpGridW1.Grid.Rows(i).Cells(GrdTag_Name).Value
                    udtMasterOpFldBuild(i).NoofOptFld = Val(txtAccount.TextBox1.Text)
                    udtMasterOpFldBuild(i).SrNo = i + 1
                    udtMasterOpFldBuild(i).Type = KpGridW1.Grid.Rows(i).Cells(GrdTag_Type).Value
                Next
                ' One ConfigDetails instance is reused and overwritten for each row before
                ' SaveConfiguration is called with it. The fields are filled as V1 serial number
                ' from 1, V2 decimals, V3 field count, T1 maintain database, T2 name and T3 type.
                Dim st As New ConfigDetails
                For Count As Integer = 0 To UBound(udtMasterOpFldBuild) - 1
                    st.MasterCode = udtMasterOpFldBuild(Count).MasterCode
                    st.MasterType = udtMasterOpFldBuild(Count).MasterType
                    st.V1 = udtMasterOpFldBuild(Count).SrNo
                    st.V2 = udtMasterOpFldBuild(Count).Deci
                    st.V3 = udtMasterOpFldBuild(Count).NoofOptFld
                    st.T1 = udtMasterOpFldBuild(Count).MaitainData
                    st.T2 = udtMasterOpFldBuild(Count).Name
                    st.T3 = udtMasterOpFldBuild(Count).Type
                    SaveConfiguration(st, st.MasterCode)
                Next
            Else
                ' Any other option makes a single SaveConfiguration call with an empty
                ' ConfigDetails for the master's code.
                Dim udtMasterOpFldBuild(0) As udtConfigMasterOpFld
                SaveConfiguration(New ConfigDetails, udtCrGrpDetail.MasterCode)
            End If
            ' After the save the grid is cleared. A saved master then closes the form, while a new
            ' one stays open with both buttons enabled again.
            BlankGrid()
            If ModMasterCode > 0 Then Me.Close()
            cmdSave.Enabled = True
            cmdQuit.Enabled = True
        End If
MasterCode1_Lost_SecurityLevel:
        Exit Sub
    End Sub
    ''' <summary>
    ''' Resets the option text to Default and the count to 0, then clears every cell row by row. It
    ''' stops at the first row whose name cell is empty (Len of Nothing is 0), so it relies on
    ''' filled rows coming before blank ones.
    ''' </summary>
    Private Sub BlankGrid()
        txtOptFldConfig.TextBox1.Text = "Default"
        txtAccount.TextBox1.Text = 0
        For i As Integer = 0 To KpGridW1.Grid.RowCount - 1
            If Len(KpGridW1.Grid.Rows(i).Cells(0).Value) = 0 Then Exit Sub
            For j As Integer = 0 To KpGridW1.Grid.ColumnCount - 1
                KpGridW1.Grid.Rows(i).Cells(j).Value = Nothing
            Next
        Next
    End Sub
    Private Sub txtPrimary_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPrimary.Load
    End Sub
    Private Sub txtName_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtName.Load
    End Sub
    ''' <summary>
    ''' Runs only while bValidateTextBox is on. The three checks are independent and each puts focus
    ''' back on the name: a blank name (only when the global refreshTest is True), a name taken by
    ''' another master of type 10 (reported as deactivated when IsMasterDeactivate says so), and a
    ''' name equal to the alias. More than one message can therefore appear in turn.
    ''' </summary>
    Private Sub txtName_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtName.Validated
        If bValidateTextBox = False Then Exit Sub
        Dim msg As String
        If Len(Trim(txtName.TextBox1.Text)) = 0 And refreshTest = True Then
            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = "Master Name is Blank. "
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            txtName.Focus()
        End If
        If C_MS.MasterName2Code(txtName.TextBox1.Text, 10, 0) > 0 And ModMasterCode <> C_MS.MasterName2Code(txtName.TextBox1.Text, 10, 0) Then
            If C_MS.IsMasterDeactivate(C_MS.MasterName2Code(txtName.TextBox1.Text.Replace("'", "''"), 10, 0)) = True Then
                msg = "Master Name Already Exists as Deactivated Master."
            Else
                msg = "Master Name Already Exists."
            End If
            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = msg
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
    Private Sub txtAlias_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtAlias.Load
    End Sub
    ''' <summary>
    ''' Unlike the name check, this runs regardless of bValidateTextBox. A blank alias is allowed. A
    ''' non-blank one is looked up among master names of type 10, so an alias may not match another
    ''' master's name, and it may not equal this master's own name.
    ''' </summary>
    Private Sub txtAlias_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtAlias.Validated
        Dim msg As String
        If txtAlias.TextBox1.Text <> "" And C_MS.MasterName2Code(txtAlias.TextBox1.Text, 10, 0) > 0 And ModMasterCode <> C_MS.MasterName2Code(txtAlias.TextBox1.Text, 10, 0) Then
            If C_MS.IsMasterDeactivate(C_MS.MasterName2Code(txtAlias.TextBox1.Text.Replace("'", "''"), 10, 0)) = True Then
                msg = "Master Alias Already Exists as Deactivated Master."
            Else
                msg = "Master Alias Already Exists."
            End If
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
        End If
    End Sub
    ''' <summary>
    ''' N shows the parent group box and enables its label; any other text hides it, and
    ''' cmdSave_Click then stores parent group 0.
    ''' </summary>
    Private Sub txtPrimary_Text_Change(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtPrimary.Text_Change
        If txtPrimary.TextBox1.Text = "N" Then
            txtUnderGrp.Visible = True
            txtUnderGrp.Visible = True
            Label5.Enabled = True
        Else
            txtUnderGrp.Visible = False
            txtUnderGrp.Visible = False
            Label5.Enabled = False
        End If
    End Sub
    Private Sub txtUnderGrp_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtUnderGrp.Load
    End Sub
    Private Sub txtUnderGrp_Text_Change(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtUnderGrp.Text_Change
    End Sub
    Private Sub txtUnderGrp_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtUnderGrp.Validated
        If txtUnderGrp.TextBox1.Text <> txtUnderGrp.TextBox1.Text Then
            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = "Group Name and Under Group Name Can not be same."
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
        End If
    End Sub
    Private Sub KpBackScreen1_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles KpBackScreen1.Load
    End Sub
    ''' <summary>
    ''' Configurable shows the field count box. Default hides the count and grid only when the
    ''' global MC config has no optional fields, and otherwise leaves them as they are. Not Required
    ''' hides them and sets the count text to 0, the value txtAccount_Text_Change reads to size the
    ''' grid.
    ''' </summary>
    Private Sub txtOptFldConfig_Text_Change(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtOptFldConfig.Text_Change
        If txtOptFldConfig.TextBox1.Text = "Configurable" Then
            Label4.Enabled = True
            txtAccount.Visible = True
            Label4.Visible = True
            txtAccount.Visible = True
        ElseIf txtOptFldConfig.TextBox1.Text = "Default" Then
            If Val(GlobalConstant.ConfMCMasterOpnFldVij.udtMasterOpFldConfigMC(0).NoofOptFld) = 0 Then
                Label4.Visible = False
                txtAccount.Visible = False
                KpGridW1.Visible = False
            End If
        Else
            Label4.Enabled = False
            txtAccount.Visible = False
            KpGridW1.Visible = False
            txtAccount.TextBox1.Text = 0
        End If
    End Sub
    ''' <summary>
    ''' The grid is sized from the text, and its row headers are numbered 1 to n. Counts above 20
    ''' are capped only after RowCount has been set: typing 25 first gives 25 rows, then the text
    ''' becomes 20, and GridRemoveAdd receives 20 because the text is read again. Non-numeric text
    ''' reads as 0 through Val and hides the grid.
    ''' </summary>
    Private Sub txtAccount_Text_Change(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtAccount.Text_Change
        If Val(txtAccount.TextBox1.Text) = 0 Then
            KpGridW1.Visible = False
        Else
            KpGridW1.Visible = True
        End If
        System.Windows.Forms.Application.DoEvents()
        KpGridW1.Grid.RowCount = Val(txtAccount.TextBox1.Text)
        System.Windows.Forms.Application.DoEvents()
        Dim G As DataGridViewRow
        For Each G In KpGridW1.Grid.Rows
            G.HeaderCell.Value = String.Format("{0}", G.Index + 1)
        Next
        If Val(txtAccount.TextBox1.Text) > 20 Then
            txtAccount.TextBox1.Text = 20
        End If
        If Val(txtAccount.TextBox1.Text) = 0 Then
            KpGridW1.Visible = False
        Else
            KpGridW1.Visible = True
        End If

        GlobalConstant.GridRemoveAdd(KpGridW1, Val(txtAccount.TextBox1.Text))

    End Sub
    ''' <summary>
    ''' On Enter in the decimal column, the row's type decides which cells apply. The unused cell
    ''' turns dark gray and is cleared, and the used one gets a default (No for Text, 0 for
    ''' Numeric). Text also moves to column 3, so the later checks, which all need column 2, no
    ''' longer match, and at most one branch runs per key.
    ''' </summary>
    Private Sub KpGridW1_Grid_CellkeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        If e.KeyCode = Keys.Enter Then
            If KpGridW1.Grid.CurrentCell.ColumnIndex = 2 And KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Type).Value = "Text" Then
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(0).Style.BackColor = Color.White
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(1).Style.BackColor = Color.White
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(2).Style.BackColor = Color.DarkGray
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(3).Style.BackColor = Color.White
                If Len(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(3).Value) = 0 Then KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(3).Value = "No"
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(2).Value = ""
                ' The Text branch moves the current cell to column 3, maintain database, the only
                ' cell a Text row still uses.
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(KpGridW1.Grid.CurrentCell.ColumnIndex + 1)
            End If
            If KpGridW1.Grid.CurrentCell.ColumnIndex = 2 And KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Type).Value = "Numeric" Then
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(0).Style.BackColor = Color.White
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(1).Style.BackColor = Color.White
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(2).Style.BackColor = Color.White
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(3).Style.BackColor = Color.DarkGray
                If Len(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(2).Value) = 0 Then KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(2).Value = 0
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(3).Value = ""
            End If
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
        Exit Sub
    End Sub
    Private Sub txtAccount_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtAccount.Load
    End Sub
    Private Sub txtOptFldConfig_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtOptFldConfig.Load
    End Sub
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        TabControl1.SelectTab(1)
    End Sub
    Private Sub txtSpcBillRefGrp_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSpcBillRefGrp.Load
    End Sub
    Private Sub txtSpcBillRefGrp_Text_Change(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSpcBillRefGrp.Text_Change
        If txtSpcBillRefGrp.TextBox1.Text = "Y" Then
            txtBillRefGrp.Visible = True
            txtCrSaleDays.Visible = True
            txtCrDaysPur.Visible = True
            Label10.Enabled = True
            lblCrDsale.Enabled = True
            lblCrDPur.Enabled = True
        Else
            txtBillRefGrp.Visible = False
            txtCrSaleDays.Visible = False
            txtCrDaysPur.Visible = False
            Label10.Enabled = False
            lblCrDsale.Enabled = False
            lblCrDPur.Enabled = False
        End If
    End Sub
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        cmdSave_Click(sender, e)

    End Sub
    Private Sub Button12_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button12.Click
        TabControl1.SelectTab(0)
    End Sub
    ''' <summary>
    ''' A keypress on a grid cell opens a floating editor over that cell instead of editing in
    ''' place. The editor is a proper-case text box for the name, the type list for column 1, a
    ''' numeric text box for the decimals of a Numeric row, or the Yes/No list for maintain database
    ''' of a Text row. Tab, Enter and Escape (character codes 9, 13, 27) are left to the grid, and
    ''' any error ends the handler silently.
    ''' </summary>
    Private Sub KpGridW1_RowColKeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles KpGridW1.RowColKeyPress
        On Error GoTo Exit_Line
        If Asc(e.KeyChar) = 9 Then Exit Sub
        If Asc(e.KeyChar) = 9 Or Asc(e.KeyChar) = 13 Or Asc(e.KeyChar) = 27 Then Exit Sub
        If KpGridW1.Grid.CurrentCell.ColumnIndex = 0 Then
            txtNameGrid.TextLoadType = TextLoadType.ProperCase
            txtNameGrid.TextBox1.Text = ""
            txtNameGrid.TextBox1.SelectionStart = 1
            ' The editor's position is the cell's display rectangle offset by the grid's own Left
            ' and Top, which lines up only while editor and grid share a parent.
            txtNameGrid.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            txtNameGrid.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            txtNameGrid.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            txtNameGrid.Visible = True
            txtNameGrid.Focus()
            ' The typed character seeds the editor so the first keystroke is not lost, and the
            ' caret is placed after it.
            txtNameGrid.TextBox1.Text = e.KeyChar
            txtNameGrid.TextBox1.SelectionStart = 1
            Exit Sub
        End If
        If KpGridW1.Grid.CurrentCell.ColumnIndex = 1 Then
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
        End If
        ' The decimals editor opens only for Numeric rows and the maintain-database list only for
        ' Text rows; for other types the key changes nothing, matching the cells grayed by
        ' KpGridW1_Grid_CellkeyDown.
        If KpGridW1.Grid.CurrentCell.ColumnIndex = 2 And KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(1).Value = "Numeric" Then
            txtNameGrid.TextLoadType = TextLoadType.NumbericOnly
            txtNameGrid.TextBox1.Text = ""
            txtNameGrid.TextBox1.SelectionStart = 1
            txtNameGrid.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            txtNameGrid.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            txtNameGrid.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            txtNameGrid.Visible = True
            txtNameGrid.Focus()
            ' Val turns a non-digit first key into 0.
            txtNameGrid.TextBox1.Text = Val(e.KeyChar)
            txtNameGrid.TextBox1.SelectionStart = 1
            Exit Sub
        End If
        If KpGridW1.Grid.CurrentCell.ColumnIndex = 3 And KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(1).Value = "Text" Then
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
Exit_Line:
        Exit Sub
    End Sub
    ''' <summary>
    ''' Enter on an empty editor keeps it open. Otherwise the value goes into the cell and the next
    ''' visible column to the right is chosen as the target.
    ''' </summary>
    Private Sub txtNameGrid_Text_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtNameGrid.Text_KeyDown
        Dim tempSetCurrentCell As Integer
        If e.KeyCode = Keys.Enter Then
            EnterKey_NotValid = True
            If txtNameGrid.TextBox1.Text = "" Then Exit Sub
            KpGridW1.Grid.CurrentCell.Value = txtNameGrid.TextBox1.Text
            tempSetCurrentCell = KpGridW1.Grid.CurrentCell.ColumnIndex
            ' If no visible cell lies to the right, the chosen index stays equal to the current
            ' column.
            For i As Integer = KpGridW1.Grid.CurrentCell.ColumnIndex + 1 To KpGridW1.Grid.ColumnCount - 1
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(i).Visible = True Then
                    tempSetCurrentCell = i
                    Exit For
                End If
            Next
            If e.KeyCode = Keys.F3 Or e.KeyCode = Keys.C And e.Alt Or e.KeyCode = Keys.Enter Then
                ' A Numeric row finishing its decimals finds column 3 next, so it skips maintain
                ' database and goes to column 0 of the next row, or to Save on the last row, where
                ' the editor is hidden by its LostFocus handler.
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(1).Value = "Numeric" And tempSetCurrentCell = 3 Then
                    If Not KpGridW1.Grid.Rows.Count = KpGridW1.Grid.CurrentRow.Index + 1 Then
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
                ' With And binding before Or and only four columns, this moves to the chosen
                ' column when one was found. When none was found, as after column 3, the chosen
                ' index still equals the current one, and the cell moves to column 0 of the next
                ' row.
                If KpGridW1.Grid.CurrentCell.ColumnIndex <> tempSetCurrentCell And KpGridW1.Grid.CurrentCell.ColumnIndex <> 76 Or tempSetCurrentCell > 76 Then
                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(tempSetCurrentCell)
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
    ''' Losing focus only hides the editor; the typed text reaches the cell only through Enter.
    ''' </summary>
    Private Sub txtNameGrid_Text_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtNameGrid.Text_LostFocus
        txtNameGrid.Visible = False
    End Sub
    ''' <summary>
    ''' Enter writes the chosen type and moves on according to that type. Text goes to maintain
    ''' database and, if that cell is empty, fills No and blanks decimals. Numeric goes to decimals
    ''' and fills 0 if empty. Date and Yes/No blank both cells and go to the next row, or to Save on
    ''' the last row. An unset cell holds Nothing, which VB's late-bound comparison treats as equal
    ''' to an empty string, so new rows get their defaults.
    ''' </summary>
    Private Sub ListType_Text_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ListType.Text_KeyDown
        If e.KeyCode = Keys.Enter Then
            EnterKey_GridList = True
            EnterKey_NotValid = True
            KpGridW1.Grid.CurrentCell.Value = ListType.ListBox1.Text
            If e.KeyCode = Keys.F3 Or e.KeyCode = Keys.C And e.Alt Or e.KeyCode = Keys.Enter Then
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
                    If Not KpGridW1.Grid.Rows.Count = KpGridW1.Grid.CurrentRow.Index + 1 Then
                        KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(0)
                    ElseIf KpGridW1.Grid.Rows.Count = KpGridW1.Grid.CurrentRow.Index + 1 Then
                        ' Moving focus to Save skips the hide below, and the ListType LostFocus
                        ' handler then hides the list.
                        cmdSave.Focus()
                        Exit Sub
                    End If
                ElseIf ListType.ListBox1.Text = "Yes/No" Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(2).Value = ""
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(3).Value = ""
                    If Not KpGridW1.Grid.Rows.Count = KpGridW1.Grid.CurrentRow.Index + 1 Then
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
            System.Windows.Forms.Application.DoEvents()
        End If
        Exit Sub
    End Sub
    ''' <summary>
    ''' As with the text editor, clicking away discards the choice.
    ''' </summary>
    Private Sub ListType_Text_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListType.Text_LostFocus
        ListType.Visible = False
    End Sub
    ''' <summary>
    ''' Enter writes Yes or No into the cell, moves to column 0 of the next row and marks the key
    ''' handled.
    ''' </summary>
    Private Sub ListYesNo_Text_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ListYesNo.Text_KeyDown
        If e.KeyCode = Keys.Enter Then
            EnterKey_GridList = True
            EnterKey_NotValid = True
            KpGridW1.Grid.CurrentCell.Value = ListYesNo.ListBox1.Text
            If e.KeyCode = Keys.F3 Or e.KeyCode = Keys.C And e.Alt Or e.KeyCode = Keys.Enter Then
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(0)
                KpGridW1.Focus()
                e.Handled = True
            End If
            ListYesNo.Visible = False
            KpGridW1.Focus()
            System.Windows.Forms.Application.DoEvents()
        End If
        Exit Sub
    End Sub
    Private Sub ListYesNo_Text_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListYesNo.Text_LostFocus
        ListYesNo.Visible = False

    End Sub
    ''' <summary>
    ''' Shows the Name of the control that currently has focus whenever the pointer moves over this
    ''' box.
    ''' </summary>
    Private Sub TextBox1_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles TextBox1.MouseMove
        TextBox1.Text = Me.ActiveControl.Name
    End Sub
    Private Sub TextBox1_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox1.TextChanged
    End Sub
    Private Sub txtBillRefGrp_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtBillRefGrp.Load

    End Sub
    ''' <summary>
    ''' F3 or Alt+C (And binds before Or) opens frmF3DefaultMaster to add a master of type 115, the
    ''' type the bill-reference group is looked up with on save. The new name comes back in
    ''' GlobalConstant.Master_F3, which is cleared first, so an empty value afterwards means nothing
    ''' was added. Otherwise the list is reduced to that one name, selected, and the global cleared
    ''' again.
    ''' </summary>
    Private Sub txtBillRefGrp_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtBillRefGrp.Text_KeyDown
        If e.KeyCode = Keys.F3 Or e.KeyCode = Keys.C And e.Alt Then
            frmF3DefaultMaster.Master_F3New = True
            GlobalConstant.Master_F3 = ""
            frmF3DefaultMaster.KpBackScreen1.lblTitle.Text = "Reference Group Master - Add"
            frmF3DefaultMaster.lblTitle.Text = "Reference Group Master - Add"
            frmF3DefaultMaster.CreateF3MasterCode = 115
            frmF3DefaultMaster.ShowDialog(Me)
            frmF3DefaultMaster.Dispose()
            If GlobalConstant.Master_F3 = "" Then Exit Sub
            txtBillRefGrp.ListBox1.Items.Clear()
            txtBillRefGrp.ListBox1.Items.Add(GlobalConstant.Master_F3)
            txtBillRefGrp.ListBox1.SelectedIndex = 0
            txtBillRefGrp.TextBox1.Text = GlobalConstant.Master_F3
            GlobalConstant.Master_F3 = ""
            GlobalConstant.Master_AltM = ""
        End If
        ' Alt+M or Ctrl+M opens the same dialog for the current name's code. The changed name
        ' returns in Master_AltM, and an empty value leaves the field as it is.
        If e.Alt = True And e.KeyCode = Keys.M Or e.Control = True And e.KeyCode = Keys.M Then
            frmF3DefaultMaster.KpBackScreen1.lblTitle.Text = "Reference Group Master - Modify"
            frmF3DefaultMaster.lblTitle.Text = "Reference Group Master - Modify"
            frmF3DefaultMaster.ModMasterCode = C_MS.MasterName2Code(txtBillRefGrp.TextBox1.Text, 115, 0)

            frmF3DefaultMaster.ShowDialog(Me)
            frmF3DefaultMaster.Dispose()
            If GlobalConstant.Master_AltM = "" Then Exit Sub
            txtBillRefGrp.ListBox1.Items.Clear()
            txtBillRefGrp.ListBox1.Items.Add(GlobalConstant.Master_AltM)
            txtBillRefGrp.ListBox1.SelectedIndex = 0
            txtBillRefGrp.TextBox1.Text = GlobalConstant.Master_AltM
            GlobalConstant.Master_AltM = ""
        End If
    End Sub
    ''' <summary>
    ''' Opens the master history report filtered by this master's code.
    ''' </summary>
    Private Sub LblCheckListDetail_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles LblCheckListDetail.Click
        Dim frmRep As New frmReportLst
        frmRep.NewMasterType = "Mastercodehistory"
        frmRep.ReportFilters.Add(ModMasterCode)
        frmRep.ShowDialog(Me)
        frmRep.Dispose()
    End Sub
    ''' <summary>
    ''' F7 on a blank name fills in the Name of the type 10 master with the highest code; with no
    ''' such master the box stays blank.
    ''' </summary>
    Private Sub txtName_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtName.Text_KeyDown
        If e.KeyCode = Keys.F7 And Len(Trim(txtName.TextBox1.Text)) = 0 Then
            Dim rs As New ADODB.Recordset
            rs.CursorLocation = ADODB.CursorLocationEnum.adUseClient
            rs = C_EQ.RunSqlQueryReturn("SELECT top 1 Name FROM Master1  where mastertype =" & 10 & " order by code desc ", 1)
            If rs.RecordCount > 0 Then
                txtName.TextBox1.Text = rs.Fields("Name").Value
            End If
        End If
    End Sub
End Class
