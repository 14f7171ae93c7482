' Edits one unit-of-measure master record: its name, alias and print name, and the codes used for
' GST returns, e-way bills and e-invoices. ModMasterCode sets the mode: 0 is a new unit, and a
' positive code is loaded by ModifyMaster_Load and saved back as an edit. Duplicate and paste load
' a source record and then reset the code to 0, so the next save creates a new unit. Keystrokes
' reach frmUnit_KeyDown and shortcut-label clicks reach KpBackScreen1_ShortCutId, and both lead to
' the same save, delete, copy, paste, list and paging actions. Results go back to calling screens
' through shared globals (Master_F3, Master_AltM, CopiedMaster), and prompts use the shared
' frmMsgOk and frmMsgYesNo dialogs, with the answer read from YesNoClick.
Imports GALRAZO

Public Class frmUnit
    ' add for f3 new create master
    Public Master_F3New As Boolean
    ''' <summary>
    ''' Code of the unit on screen; 0 means a new unit. Loading, saving, deleting and paging all
    ''' depend on it, and callers set it before ShowDialog so that frmUnit_Load can load that
    ''' record.
    ''' </summary>
    Public ModMasterCode As Long = 0
    ' Checklist rows: type 1 is a master's history, method 1 its creation and 2 a modification (as the other master forms query them).
    Private Enum ChecklistHistoryType : DataMaster = 1 : End Enum
    Private Enum CheckListMethod : Added = 1 : Modified = 2 : End Enum
    ''' <summary>
    ''' When set, a successful save returns the name through Master_F3 and closes the form.
    ''' </summary>
    Public F3CreateMaster As Boolean
    ''' <summary>
    ''' Set by the F12 duplicate path on a new instance before ShowDialog. frmUnit_Load then loads
    ''' the source record, clears ModMasterCode and lets the add right, not the modify right, decide
    ''' whether saving is allowed.
    ''' </summary>
    Public Master_Duplicate As Boolean

    ''' <summary>
    ''' Steps to the unit before the current one by name. LoadPrvMasterCode receives the displayed
    ''' name and returns a string, and MasterName2Code turns that string back into a code. A result
    ''' of 0 restores the saved code and shows a message; any other code reloads the fields.
    ''' </summary>
    Private Sub PageUp_MasterPrv()
        ' risky function, if code id having any gap it will select the wrong code next time.
        ' discussed with sir
        Dim tmpcurcode As Long

        ' Paging needs a loaded record. On a new, pasted or duplicated form the code is 0, so
        ' nothing happens.
        If ModMasterCode = 0 Then Exit Sub

        ' Kept so that a failed lookup can put the form back on the current record instead of
        ' leaving it on code 0.
        tmpcurcode = ModMasterCode

        ' Single quotes are doubled before the lookup, so a name containing an apostrophe still
        ' resolves.
        ModMasterCode = GlobalConstant.C_MS.MasterName2Code _
                (GlobalConstant.LoadPrvMasterCode(txtName.TextBox1.Text, _
                                                      "Unit").Replace("'", "''"), MasterType.UnitMaster, 0L)

        If ModMasterCode = 0 Then
            ' reset when all thing fails and shown error
            ModMasterCode = tmpcurcode

            frmMsgOk.MsgImg.Image = My.Resources.cry
            frmMsgOk.lblTitle.Text = "Previous Voucher "
            frmMsgOk.lblMsg.Text = _
                "No More Records Found."
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()

        Else
            If ModMasterCode = 0 Then ModMasterCode = _
                     GlobalConstant.C_MS.MasterName2Code(GlobalConstant.LoadPrvMasterCode _
                    (txtName.TextBox1.Text, "Unit"), MasterType.UnitMaster, 0L)

            ' Refills every field from the new ModMasterCode, which discards any unsaved edits on
            ' screen.
            ModifyMaster_Load()
        End If
    End Sub
    ''' <summary>
    ''' Fills the fields from the unit record stored under ModMasterCode. When both the user-detail
    ''' and checklist options are on, it also builds a label such as "(Added By - user  date  ;
    ''' Modify By - user  date)" from the checklist table. Callers set ModMasterCode first; paste
    ''' and duplicate reset it to 0 afterwards, so the fields keep the source values while the save
    ''' creates a new unit.
    ''' </summary>
    Private Sub ModifyMaster_Load()
        Dim tmpMasterRec As New MasterConfig.udtMasterUnit
        tmpMasterRec = GlobalConstant.C_MConfig.LoadUnitMaster(ModMasterCode)

        With tmpMasterRec
            txtName.TextBox1.Text = .Name
            txtAlias.TextBox1.Text = .AliasName
            txtPrintName.TextBox1.Text = .PrintName
            ' The list part and the text part of each code picker are both set, so the shown
            ' selection agrees with TextBox1, which is the part cmdSave_Click reads.
            txtGSTReturn.ListBox1.Text = .GSTEReturn
            txtGSTReturn.TextBox1.Text = .GSTEReturn
            ' 2.4.21
            txtEwayBill.ListBox1.Text = .EWayBill
            txtEwayBill.TextBox1.Text = .EWayBill
            txtEInvoice.ListBox1.Text = .EInvoice
            txtEInvoice.TextBox1.Text = .EInvoice
        End With

        ' The label and its two queries run only when both options are on. Otherwise the label is
        ' hidden, so no history is shown for the record.
        If GlobalConstant.ConfGeneralVij.EnableUserDetailVchMaster = True And _
           GlobalConstant.ConfGeneralVij.EnableDataCheckList = True Then
            LblCheckListDetail.Visible = True
            ' Starts as "(" alone. Its trimmed length of 1 is what the test against 5 below uses
            ' to tell whether an "Added" part was appended.
            LblCheckListDetail.Text = "("

            Dim rs As New ADODB.Recordset
            rs.CursorLocation = ADODB.CursorLocationEnum.adUseClient
            ' Fetches the creation row of this unit from the checklist; only the first row's user
            ' and date are shown.
            rs = GlobalConstant.C_EQ.RunSqlQueryReturn _
               ("select username,entrydate from checklist where type=" & _
                ChecklistHistoryType.DataMaster & " and method=" & CheckListMethod.Added & " and vchcode=" _
               & ModMasterCode & "", 1)
            ' Appends text only when a row exists. With no creation row the label stays "(".
            If rs.RecordCount > 0 Then LblCheckListDetail.Text = LblCheckListDetail.Text & "Added By - " & rs.Fields("username").Value & "  " & rs.Fields("entrydate").Value
            rs.Close()

            ' The separator is added only after an Added part. "(" alone trims to length 1, while
            ' "(Added By - ..." is always longer than 5.
            If Len(Trim$(LblCheckListDetail.Text)) > 5 Then LblCheckListDetail.Text = LblCheckListDetail.Text & "  ;  "

            ' Only the latest modification is shown: top 1, ordered by entrydate1 descending.
            rs = GlobalConstant.C_EQ.RunSqlQueryReturn _
              ("select top 1 username,entrydate from checklist" _
              & " where type=" & ChecklistHistoryType.DataMaster & " and method=" & CheckListMethod.Modified & " and vchcode=" _
              & ModMasterCode & " order by entrydate1 desc", 1)

            If rs.RecordCount > 0 Then LblCheckListDetail.Text = LblCheckListDetail.Text & " Modify By - " & rs.Fields("username").Value & "  " & rs.Fields("entrydate").Value
            rs.Close()
            ' The closing bracket is added even when neither row exists, which leaves the label
            ' reading "()".
            LblCheckListDetail.Text = LblCheckListDetail.Text & ")"
        Else
            LblCheckListDetail.Visible = False
        End If

    End Sub
    ''' <summary>
    ''' Steps to the next unit by name in the same way as PageUp_MasterPrv. It detects the end
    ''' differently: the lookup returns the same code as before, rather than 0.
    ''' </summary>
    Private Sub PageDown_MasterNext()
        ' risky function, if code id having any gap it will select the wrong code next time.
        ' discussed with sir
        Dim tmpcurcode As Long

        If ModMasterCode = 0 Then Exit Sub

        tmpcurcode = ModMasterCode

        ModMasterCode = GlobalConstant.C_MS.MasterName2Code _
                            (GlobalConstant.LoadNextMasterCode(txtName.TextBox1.Text, _
                                                      "Unit").Replace("'", "''"), MasterType.UnitMaster, 0L)
        ' Example: on the last unit, code 12, the lookup returns 12 again, so the message is shown
        ' and the form stays on 12.
        If tmpcurcode = ModMasterCode Then

            frmMsgOk.MsgImg.Image = My.Resources.cry
            frmMsgOk.lblTitle.Text = "Next Voucher "
            frmMsgOk.lblMsg.Text = _
                "No More Records Found."
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()


        Else
            ModifyMaster_Load()
        End If
    End Sub
    ''' <summary>
    ''' While the pointer is over Quit, name validation is switched off, so leaving the name box to
    ''' click Quit raises no warnings. txtName_Validated checks this flag first and exits early.
    ''' </summary>
    Private Sub cmdQuit_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdQuit.MouseEnter
        bValidateTextBox = False
    End Sub
    ''' <summary>
    ''' Turns validation back on as soon as the pointer leaves Quit.
    ''' </summary>
    Private Sub cmdQuit_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdQuit.MouseLeave
        bValidateTextBox = True
    End Sub
    Private Sub lblClose_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Me.Hide()
        Me.Close()
    End Sub
    Private Sub lblMinimize_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Me.WindowState = FormWindowState.Minimized
    End Sub

    Private Sub cmdQuit_Click(ByVal sender As System.Object, _
     ByVal e As System.EventArgs) _
    Handles cmdQuit.Click
        ' The return globals are cleared before the question is asked, so they stay empty even
        ' when the user decides not to quit.
        GlobalConstant.Master_F3 = ""
        GlobalConstant.Master_AltM = ""
        YesNoClick = 0
        frmMsgYesNo.MsgImg.Image = My.Resources.save
        frmMsgYesNo.lblTitle.Text = "Quit ?"
        frmMsgYesNo.lblMsg.Text = "Do you want to quit ?"
        frmMsgYesNo.ShowDialog(Me)
        frmMsgYesNo.Dispose()
        ' YesNoClick is reset to 0 before the dialog, so a dialog that sets nothing counts as
        ' "no". An answer of 0 or 27 keeps the form open; any other answer closes it.
        If YesNoClick = 0 Or YesNoClick = 27 Then Exit Sub Else Me.Close()
    End Sub

    ''' <summary>
    ''' Validates the input, writes the record with SetUnitMaster under CurrentUser, then decides
    ''' what follows. An F3 create returns the name in Master_F3, an edit of an existing unit
    ''' returns it in Master_AltM, and both close the form. A plain new unit leaves the form open
    ''' and cleared for the next entry.
    ''' </summary>
    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        ' This check covers existing units only; a new unit (code 0) passes it. The add right is
        ' enforced elsewhere by disabling cmdSave, and the keyboard and shortcut saves test
        ' cmdSave.Enabled before calling here.
        If Not NewGlobalConstant.ConfUserControl.MasterDetails.Unit_Modify And ModMasterCode > 0 Then
            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.cry
            frmMsgOk.lblTitle.Text = "Warning"
            frmMsgOk.lblMsg.Text = _
                 "You are not authorized to Modify this master."
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            Exit Sub
        End If

        Dim NewMasterRec As MasterConfig.udtMasterUnit

        ' Trim makes a name of only spaces count as blank.
        If Len(Trim$(txtName.TextBox1.Text)) = 0 Then
            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = _
                "Master Name is Blank. "
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()

            txtName.Focus()
            cmdSave.Enabled = True
            Exit Sub
        End If

        'duplicate name here

        If C_MS.MasterName2Code(txtName.TextBox1.Text, MasterType.UnitMaster, 0L) > 0 _
            And ModMasterCode <> C_MS.MasterName2Code(txtName.TextBox1.Text, MasterType.UnitMaster, 0L) Then
            ' Reached when the name maps to a different unit's code. The unit's own code is
            ' allowed, so re-saving an unchanged name during an edit passes. Example: while
            ' editing code 7, a name that maps to 7 passes and one that maps to 9 stops here.
            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = _
                "Master Name Already Exists."
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()

            txtName.Focus()
            cmdSave.Enabled = True
            Exit Sub
        End If

        ' Both buttons are disabled during the write. The keyboard handler tests cmdQuit.Enabled,
        ' so other shortcuts are blocked until the buttons are re-enabled below.
        cmdSave.Enabled = False
        cmdQuit.Enabled = False

        With NewMasterRec
            ' 0 for a new or duplicated unit, or the existing code for an edit; SetUnitMaster
            ' receives it inside the record.
            .MasterCode = ModMasterCode
            .AliasName = txtAlias.TextBox1.Text
            .Name = txtName.TextBox1.Text
            .PrintName = txtPrintName.TextBox1.Text
            .GSTEReturn = txtGSTReturn.TextBox1.Text
            .EWayBill = txtEwayBill.TextBox1.Text
            .EInvoice = txtEInvoice.TextBox1.Text

            GlobalConstant.C_MConfig.SetUnitMaster(NewMasterRec, CurrentUser)
            ' Name, alias and print name are cleared after the write, but the three code pickers
            ' keep their values for the next entry.
            txtName.TextBox1.Text = ""
            txtAlias.TextBox1.Text = ""
            txtPrintName.TextBox1.Text = ""
            txtName.Focus()

            ' When opened to create a unit from another screen, the new name goes back through
            ' Master_F3 and the form closes.
            If F3CreateMaster Then
                ' The record's Name was copied before the text boxes were cleared, so the saved
                ' name is returned, not the emptied box.
                GlobalConstant.Master_F3 = .Name
                Master_F3New = False
                Me.Close()
            End If

            ' The name box was just emptied. As on Escape, refreshTest is cleared before closing,
            ' so the close does not raise the blank-name message.
            If ModMasterCode > 0 Then
                GlobalConstant.Master_AltM = .Name
                refreshTest = False
                Me.Close()
            End If

            ' For a new unit the form stays open, and these lines re-enable both buttons for the
            ' next entry.
            cmdSave.Enabled = True
            cmdQuit.Enabled = True

        End With
    End Sub

    ''' <summary>
    ''' Runs the action for a clicked shortcut label. The sender's text is matched exactly against
    ''' the strings set in frmUnit_Load, so changing a label's text there needs the same change
    ''' here.
    ''' </summary>
    Private Sub KpBackScreen1_ShortCutId(ByVal sender As Object, ByVal e As System.EventArgs) Handles KpBackScreen1.ShortCutId
        If sender.text = "Alt F1 - Help" Then
            frmMsgOk.MsgImg.Image = My.Resources.Question
            frmMsgOk.lblTitle.Text = "Alert !"
            frmMsgOk.lblMsg.Text = _
                "Help file Coming Soon."

            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            Exit Sub
        End If
        ' This branch has no Exit Sub, so the tests below still run, but none of them matches this
        ' text.
        If sender.text = "Alt F - Configuration" Then
            frmShortCut.lblTitle.Text = "Configuration Type"
            frmShortCut.ShowDialog(Me)
            frmShortCut.Dispose()
        End If

        If sender.text = "Alt C - Copy" Then

        End If

        ' Paste loads the copied unit's fields into this form, then sets ModMasterCode back to 0,
        ' so saving creates a new unit instead of overwriting the source. Without the add right,
        ' saving is blocked again, as in Load.
        If sender.text = "Alt V - Paste" Then
            If GlobalConstant.CopiedMaster = 0 Then
                frmMsgOk.MsgImg.Image = My.Resources.cry
                frmMsgOk.lblTitle.Text = "No Master Available !"
                frmMsgOk.lblMsg.Text = _
            "No Master is available in Clip Board for copying."
                frmMsgOk.ShowDialog(Me)
                frmMsgOk.Dispose()
            ElseIf GlobalConstant.CopiedMaster > 0 Then

                YesNoClick = 0
                frmMsgYesNo.MsgImg.Image = My.Resources.Question
                frmMsgYesNo.lblTitle.Text = "Paste Master ?"
                ' The prompt shows the copied unit's name, looked up from its code.
                frmMsgYesNo.lblMsg.Text = C_MS.MasterCode2Name(CopiedMaster)
                frmMsgYesNo.ShowDialog(Me)
                frmMsgYesNo.Dispose()
                If YesNoClick = 0 Or YesNoClick = 27 Then Exit Sub

                ModMasterCode = GlobalConstant.CopiedMaster
                ModifyMaster_Load()
                ModMasterCode = 0
                If Not NewGlobalConstant.ConfUserControl.MasterDetails.Unit_Add Then cmdSave.Enabled = False : KpBackScreen1.lbl_Short3.Visible = False
            End If
            Exit Sub
        End If

        ' Unlike F11 in the keyboard handler, this path does not test Unit_List; Load hides the
        ' label when that right is missing.
        If sender.text = "F11 - Show List" Then
            frmMasterList.NewMasterType = MasterType.UnitMaster
            frmMasterList.ShowDialog(Me)
            frmMasterList.Dispose()
            Exit Sub
        End If
        If sender.text = "Esc - Quit" Then
            Me.Close()
            Exit Sub
        End If

        ' Goes through cmdSave.Enabled, so a save that is blocked by rights, or already running,
        ' cannot start from the shortcut.
        If sender.text = "F2/Alt S - Save" Then
            If Not cmdSave.Enabled Then Exit Sub
            cmdSave_Click(sender, e)
            Exit Sub
        End If
        ' YesNoClick is preset to 1 and the dialog's buttons are relabelled Copy and Duplicate.
        ' Afterwards, 0 opens a new frmUnit in duplicate mode on this unit. A result of 1 with a
        ' loaded unit records the code in CopiedMaster for a later Alt V paste.
        If sender.text = "F12- Copy/Duplicate" Then
            YesNoClick = 1
            frmMsgYesNo.tmpfocusNo = True
            frmMsgYesNo.MsgImg.Image = My.Resources.smile
            frmMsgYesNo.lblTitle.Text = "Alert"
            frmMsgYesNo.lblMsg.Text = _
                "Select Option for Copy or Duplicate."
            frmMsgYesNo.cmdOk.Text = "Copy"
            frmMsgYesNo.cmdCancel.Text = "Duplicate"
            frmMsgYesNo.ShowDialog()
            frmMsgYesNo.Dispose()

            If YesNoClick = 0 Then
                ' A second instance is used so that this form keeps its own record. The new form's
                ' Load reads the Master_Duplicate and ModMasterCode values set here before
                ' ShowDialog.
                Dim newobj As New frmUnit
                GlobalConstant.CopiedMaster = ModMasterCode
                newobj.KpBackScreen1.lblTitle.Text = "Duplicate  Master"
                newobj.ModMasterCode = ModMasterCode
                newobj.Master_Duplicate = True
                newobj.ShowDialog(Me)
                newobj.Dispose()
            ElseIf YesNoClick = 1 And ModMasterCode > 0 Then
                frmMsgOk.MsgImg.Image = My.Resources.smile
                frmMsgOk.lblTitle.Text = "Master Copied !"
                frmMsgOk.lblMsg.Text = "Master Copied to Clip Board."
                frmMsgOk.ShowDialog(Me)
                frmMsgOk.Dispose()
                GlobalConstant.CopiedMaster = ModMasterCode
                Exit Sub
            End If
        End If

        ' Delete acts only on a loaded unit. One fixed code is refused outright. For any other
        ' code, GetMasterExistInMaster returns a non-blank text when the unit is still in use, and
        ' that text is shown instead of deleting.
        If sender.text = "F8/Alt D - Delete" And ModMasterCode > 0 Then

            If ModMasterCode = 455 Then
                YesNoClick = 0
                frmMsgOk.MsgImg.Image = My.Resources.delete
                frmMsgOk.lblTitle.Text = "Delete Master ?"
                frmMsgOk.lblMsg.Text = _
                    "Can't Delete. It is predefined master."
                frmMsgOk.ShowDialog(Me)
                frmMsgOk.Dispose()
            ElseIf ModMasterCode > 0 Then

                ' The usage check is called twice: once to test the result and once to get the
                ' text to display.
                If Len(Trim$(GetMasterExistInMaster(ModMasterCode))) > 0 Then
                    frmMsgOk.MsgImg.Image = My.Resources.delete
                    frmMsgOk.lblTitle.Text = "Delete Master ?"
                    frmMsgOk.lblMsg.Text = _
                        GetMasterExistInMaster(ModMasterCode)
                    frmMsgOk.ShowDialog(Me)
                    frmMsgOk.Dispose()
                    Exit Sub
                Else
                    YesNoClick = 0
                    frmMsgYesNo.MsgImg.Image = My.Resources.delete
                    frmMsgYesNo.lblTitle.Text = "Delete Master ?"
                    frmMsgYesNo.lblMsg.Text = _
                        "Do you want to delete this Master ?"
                    frmMsgYesNo.ShowDialog(Me)
                    frmMsgYesNo.Dispose()
                    If YesNoClick = 0 Or YesNoClick = 27 Then Exit Sub
                    ' After DeleteMaster the form closes, since it no longer has a record to show.
                    MasterStuctures.DeleteMaster(ModMasterCode, 0L)
                    Me.Close()
                End If
            End If
            Exit Sub
        End If

    End Sub

    ''' <summary>
    ''' Turns keys into the same actions as the shortcut labels. While the form is disabled, from
    ''' Load until Shown, keys are swallowed. Most actions also return early while cmdQuit is
    ''' disabled, which is the case during a save.
    ''' </summary>
    Private Sub frmUnit_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If Not Me.Enabled Then
            e.SuppressKeyPress = True
            e.Handled = True
            Return
        End If

        ' Keys listed in ShortcutUniverse are handed to KpBackScreen1 with "True" prefixed. The
        ' lookup key is the Alt or Control flag text joined to the key code.
        If GlobalConstant.ShortcutUniverse(e.Alt & CStr(e.KeyCode)) Or GlobalConstant.ShortcutUniverse(e.Control & CStr(e.KeyCode)) Then
            If Not cmdQuit.Enabled Then Exit Sub
            KpBackScreen1.ShortcutUniverse.Text = "True" & CStr(e.KeyCode)
            Exit Sub
        End If

        ' Outside list and grid controls, every key code is also passed to KpBackScreen1; inside
        ' those controls the keys are left to the control.
        If Not Me.ActiveControl.GetType.Name = "KPListBox" And Not Me.ActiveControl.GetType.Name = "KPGridW" Then
            If Not cmdQuit.Enabled Then Exit Sub
            KpBackScreen1.ShortcutUniverse.Text = CStr(e.KeyCode)
        End If

        ' Alt V repeats the paste path of the shortcut label, including the reset of ModMasterCode
        ' to 0 after loading.
        If e.KeyCode = Keys.V And e.Alt Then
            If Not cmdQuit.Enabled Then Exit Sub
            If GlobalConstant.CopiedMaster = 0 Then
                frmMsgOk.MsgImg.Image = My.Resources.cry
                frmMsgOk.lblTitle.Text = "No Master Available !"
                frmMsgOk.lblMsg.Text = _
            "No Master is available in Clip Board for copying."
                frmMsgOk.ShowDialog(Me)
                frmMsgOk.Dispose()
            ElseIf GlobalConstant.CopiedMaster > 0 Then

                YesNoClick = 0
                frmMsgYesNo.MsgImg.Image = My.Resources.Question
                frmMsgYesNo.lblTitle.Text = "Paste Master ?"
                frmMsgYesNo.lblMsg.Text = C_MS.MasterCode2Name(CopiedMaster)
                frmMsgYesNo.ShowDialog(Me)
                frmMsgYesNo.Dispose()
                If YesNoClick = 0 Or YesNoClick = 27 Then Exit Sub

                ModMasterCode = GlobalConstant.CopiedMaster
                ModifyMaster_Load()
                ModMasterCode = 0
                If Not NewGlobalConstant.ConfUserControl.MasterDetails.Unit_Add Then cmdSave.Enabled = False : KpBackScreen1.lbl_Short3.Visible = False
            End If
        Else
            ' Here F11 also requires the Unit_List right.
            If e.KeyCode = Keys.F11 And Not e.Alt Then
                If Not cmdQuit.Enabled Then Exit Sub
                If Not NewGlobalConstant.ConfUserControl.MasterDetails.Unit_List Then Exit Sub
                frmMasterList.NewMasterType = MasterType.UnitMaster
                frmMasterList.ShowDialog(Me)
                frmMasterList.Dispose()
            End If
            If e.KeyCode = Keys.F1 And e.Alt Then
                frmMsgOk.MsgImg.Image = My.Resources.Question
                frmMsgOk.lblTitle.Text = "Alert !"
                frmMsgOk.lblMsg.Text = _
                     "Help file Coming Soon."
                frmMsgOk.ShowDialog(Me)
                frmMsgOk.Dispose()
            Else

                ' Same Copy/Duplicate choice as the F12 shortcut label: 0 duplicates into a new
                ' form, and 1 with a loaded unit copies the code to CopiedMaster.
                If e.KeyCode = Keys.F12 And Not e.Alt Then
                    If Not cmdQuit.Enabled Then Exit Sub
                    YesNoClick = 1
                    frmMsgYesNo.tmpfocusNo = True
                    frmMsgYesNo.MsgImg.Image = My.Resources.smile
                    frmMsgYesNo.lblTitle.Text = "Alert"
                    frmMsgYesNo.lblMsg.Text = _
                        "Select Option for Copy or Duplicate."
                    frmMsgYesNo.cmdOk.Text = "Copy"
                    frmMsgYesNo.cmdCancel.Text = "Duplicate"
                    frmMsgYesNo.ShowDialog()
                    frmMsgYesNo.Dispose()

                    If YesNoClick = 0 Then
                        Dim newobj As New frmUnit
                        GlobalConstant.CopiedMaster = ModMasterCode
                        newobj.KpBackScreen1.lblTitle.Text = "Duplicate  Master"
                        newobj.ModMasterCode = ModMasterCode
                        newobj.Master_Duplicate = True
                        newobj.ShowDialog(Me)
                        newobj.Dispose()
                    ElseIf YesNoClick = 1 And ModMasterCode > 0 Then
                        frmMsgOk.MsgImg.Image = My.Resources.smile
                        frmMsgOk.lblTitle.Text = "Master Copied !"
                        frmMsgOk.lblMsg.Text = "Master Copied to Clip Board."
                        frmMsgOk.ShowDialog(Me)
                        frmMsgOk.Dispose()
                        GlobalConstant.CopiedMaster = ModMasterCode
                        Exit Sub
                    End If
                End If

                ' The explicit parentheses make this (Alt+D or F8), combined with a loaded unit
                ' and both the delete and the modify rights.
                If (e.KeyCode = Keys.D And e.Alt Or e.KeyCode = Keys.F8) And ModMasterCode > 0 _
                    And NewGlobalConstant.ConfUserControl.MasterDetails.Unit_Delete _
                    And NewGlobalConstant.ConfUserControl.MasterDetails.Unit_Modify Then
                    If Not cmdQuit.Enabled Then Exit Sub
                    ' The same fixed code refused by the shortcut-label delete is refused here
                    ' too.
                    If ModMasterCode = 455 Then
                        YesNoClick = 0
                        frmMsgOk.MsgImg.Image = My.Resources.delete
                        frmMsgOk.lblTitle.Text = "Delete Master ?"
                        frmMsgOk.lblMsg.Text = _
                            "Can't Delete. It is predefined master."
                        frmMsgOk.ShowDialog(Me)
                        frmMsgOk.Dispose()
                    ElseIf ModMasterCode > 0 Then

                        If Len(Trim$(GetMasterExistInMaster(ModMasterCode))) > 0 Then
                            frmMsgOk.MsgImg.Image = My.Resources.delete
                            frmMsgOk.lblTitle.Text = "Delete Master ?"
                            frmMsgOk.lblMsg.Text = _
                                GetMasterExistInMaster(ModMasterCode)
                            frmMsgOk.ShowDialog(Me)
                            frmMsgOk.Dispose()
                            Exit Sub
                        Else
                            YesNoClick = 0
                            frmMsgYesNo.MsgImg.Image = My.Resources.delete
                            frmMsgYesNo.lblTitle.Text = "Delete Master ?"
                            frmMsgYesNo.lblMsg.Text = _
                                "Do you want to delete this Master ?"
                            frmMsgYesNo.ShowDialog(Me)
                            frmMsgYesNo.Dispose()
                            If YesNoClick = 0 Or YesNoClick = 27 Then Exit Sub
                            MasterStuctures.DeleteMaster(ModMasterCode, 0L)
                            Me.Close()
                        End If
                    End If
                End If

                If e.KeyCode = Keys.Escape Then
                    If Not cmdQuit.Enabled Then Exit Sub
                    ' Escape clears the return globals, so callers see no name, then closes
                    ' without asking.
                    GlobalConstant.Master_F3 = ""
                    GlobalConstant.Master_AltM = ""
                    ' Quitting checks no name: Mono validates the boxes on Close, and an Enter
                    ' pressed before would report a blank name.
                    refreshTest = False
                    Me.Close()

                ElseIf e.KeyCode = Keys.Escape Then
                    If Not cmdQuit.Enabled Then Exit Sub
                    GlobalConstant.Master_F3 = ""
                    GlobalConstant.Master_AltM = ""
                    YesNoClick = 0
                    frmMsgYesNo.MsgImg.Image = My.Resources.AutoNo
                    frmMsgYesNo.lblTitle.Text = "Quit"
                    frmMsgYesNo.lblMsg.Text = _
                     "Do you want to quit ?"
                    frmMsgYesNo.ShowDialog(Me)
                    frmMsgYesNo.Dispose()
                    If YesNoClick = 1 Then
                        Me.Close()
                    End If
                    Exit Sub
                ElseIf e.KeyCode = Keys.S And e.Alt Or e.KeyCode = Keys.F2 Then
                    If Not cmdSave.Enabled Then Exit Sub
                    cmdSave_Click(sender, e)
                End If

                ' PageUp and PageDown load the neighbouring unit by name and discard any unsaved
                ' edits.
                If e.KeyCode = Keys.PageUp Then
                    If Not cmdQuit.Enabled Then Exit Sub
                    PageUp_MasterPrv()
                End If

                If e.KeyCode = Keys.PageDown Then
                    If Not cmdQuit.Enabled Then Exit Sub
                    PageDown_MasterNext()
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Sizes the form to the screen and fills the two unit-code pickers. It shows fields and
    ''' shortcut labels according to GST options and user rights, then loads or duplicates the
    ''' record given by ModMasterCode. The form stays disabled until Shown, so keys pressed during
    ''' loading are swallowed by the KeyDown handler.
    ''' </summary>
    Private Sub frmUnit_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Me.Enabled = False
        Me.KpBackScreen1.frm = Me

        ' Full screen width; the height is reduced by 112 and the top offset is 22.
        Me.Height = CInt(CompInfo.ScreenHeight - 112)
        Me.Width = CInt(CompInfo.ScreenWidth)
        Me.Left = 0
        Me.Top = 22

        ' Fixed list of unit names offered for the e-way bill code.
        txtEwayBill.ListBox1.Items.Add("BAGS")
        txtEwayBill.ListBox1.Items.Add("BALE")
        txtEwayBill.ListBox1.Items.Add("BILLION OF UNITS")
        txtEwayBill.ListBox1.Items.Add("BOTTLES")
        txtEwayBill.ListBox1.Items.Add("BOX")
        txtEwayBill.ListBox1.Items.Add("BUCKLES")
        txtEwayBill.ListBox1.Items.Add("BUNCHES")
        txtEwayBill.ListBox1.Items.Add("BUNDLES")
        txtEwayBill.ListBox1.Items.Add("CANS")
        txtEwayBill.ListBox1.Items.Add("CARTONS")
        txtEwayBill.ListBox1.Items.Add("CENTIMETERS")
        txtEwayBill.ListBox1.Items.Add("CUBIC CENTIMETERS")
        txtEwayBill.ListBox1.Items.Add("CUBIC METERS")
        txtEwayBill.ListBox1.Items.Add("DOZENS")
        txtEwayBill.ListBox1.Items.Add("DRUMS")
        txtEwayBill.ListBox1.Items.Add("GRAMMES")
        txtEwayBill.ListBox1.Items.Add("GREAT GROSS")
        txtEwayBill.ListBox1.Items.Add("GROSS")
        txtEwayBill.ListBox1.Items.Add("GROSS YARDS")
        txtEwayBill.ListBox1.Items.Add("KILOGRAMS")
        txtEwayBill.ListBox1.Items.Add("KILOLITRE")
        txtEwayBill.ListBox1.Items.Add("KILOMETER")
        txtEwayBill.ListBox1.Items.Add("LITRES")
        txtEwayBill.ListBox1.Items.Add("METERS")
        txtEwayBill.ListBox1.Items.Add("METRIC TON")
        txtEwayBill.ListBox1.Items.Add("MILILITRE")
        txtEwayBill.ListBox1.Items.Add("MILLI LITRES")
        txtEwayBill.ListBox1.Items.Add("NUMBERS")
        txtEwayBill.ListBox1.Items.Add("OTHERS")
        txtEwayBill.ListBox1.Items.Add("PACKS")
        txtEwayBill.ListBox1.Items.Add("PAIRS")
        txtEwayBill.ListBox1.Items.Add("PIECES")
        txtEwayBill.ListBox1.Items.Add("QUINTAL")
        txtEwayBill.ListBox1.Items.Add("QUINTALS")
        txtEwayBill.ListBox1.Items.Add("ROLLS")
        txtEwayBill.ListBox1.Items.Add("SETS")
        txtEwayBill.ListBox1.Items.Add("SQUARE FEET")
        txtEwayBill.ListBox1.Items.Add("SQUARE METERS")
        txtEwayBill.ListBox1.Items.Add("SQUARE YARDS")
        txtEwayBill.ListBox1.Items.Add("TABLETS")
        txtEwayBill.ListBox1.Items.Add("TEN GROSS")
        txtEwayBill.ListBox1.Items.Add("THOUSANDS")
        txtEwayBill.ListBox1.Items.Add("TONNES")
        txtEwayBill.ListBox1.Items.Add("TUBES")
        txtEwayBill.ListBox1.Items.Add("UNITS")
        txtEwayBill.ListBox1.Items.Add("US GALLONS")
        txtEwayBill.ListBox1.Items.Add("YARDS")

        ' Same list, in the same order, as the e-way bill picker; keep the two identical when
        ' either changes.
        txtEInvoice.ListBox1.Items.Add("BAGS")
        txtEInvoice.ListBox1.Items.Add("BALE")
        txtEInvoice.ListBox1.Items.Add("BILLION OF UNITS")
        txtEInvoice.ListBox1.Items.Add("BOTTLES")
        txtEInvoice.ListBox1.Items.Add("BOX")
        txtEInvoice.ListBox1.Items.Add("BUCKLES")
        txtEInvoice.ListBox1.Items.Add("BUNCHES")
        txtEInvoice.ListBox1.Items.Add("BUNDLES")
        txtEInvoice.ListBox1.Items.Add("CANS")
        txtEInvoice.ListBox1.Items.Add("CARTONS")
        txtEInvoice.ListBox1.Items.Add("CENTIMETERS")
        txtEInvoice.ListBox1.Items.Add("CUBIC CENTIMETERS")
        txtEInvoice.ListBox1.Items.Add("CUBIC METERS")
        txtEInvoice.ListBox1.Items.Add("DOZENS")
        txtEInvoice.ListBox1.Items.Add("DRUMS")
        txtEInvoice.ListBox1.Items.Add("GRAMMES")
        txtEInvoice.ListBox1.Items.Add("GREAT GROSS")
        txtEInvoice.ListBox1.Items.Add("GROSS")
        txtEInvoice.ListBox1.Items.Add("GROSS YARDS")
        txtEInvoice.ListBox1.Items.Add("KILOGRAMS")
        txtEInvoice.ListBox1.Items.Add("KILOLITRE")
        txtEInvoice.ListBox1.Items.Add("KILOMETER")
        txtEInvoice.ListBox1.Items.Add("LITRES")
        txtEInvoice.ListBox1.Items.Add("METERS")
        txtEInvoice.ListBox1.Items.Add("METRIC TON")
        txtEInvoice.ListBox1.Items.Add("MILILITRE")
        txtEInvoice.ListBox1.Items.Add("MILLI LITRES")
        txtEInvoice.ListBox1.Items.Add("NUMBERS")
        txtEInvoice.ListBox1.Items.Add("OTHERS")
        txtEInvoice.ListBox1.Items.Add("PACKS")
        txtEInvoice.ListBox1.Items.Add("PAIRS")
        txtEInvoice.ListBox1.Items.Add("PIECES")
        txtEInvoice.ListBox1.Items.Add("QUINTAL")
        txtEInvoice.ListBox1.Items.Add("QUINTALS")
        txtEInvoice.ListBox1.Items.Add("ROLLS")
        txtEInvoice.ListBox1.Items.Add("SETS")
        txtEInvoice.ListBox1.Items.Add("SQUARE FEET")
        txtEInvoice.ListBox1.Items.Add("SQUARE METERS")
        txtEInvoice.ListBox1.Items.Add("SQUARE YARDS")
        txtEInvoice.ListBox1.Items.Add("TABLETS")
        txtEInvoice.ListBox1.Items.Add("TEN GROSS")
        txtEInvoice.ListBox1.Items.Add("THOUSANDS")
        txtEInvoice.ListBox1.Items.Add("TONNES")
        txtEInvoice.ListBox1.Items.Add("TUBES")
        txtEInvoice.ListBox1.Items.Add("UNITS")
        txtEInvoice.ListBox1.Items.Add("US GALLONS")
        txtEInvoice.ListBox1.Items.Add("YARDS")

        ' 13.12.22 ewayBill
        If GlobalConstant.ConfGSTVij.EnableEInvoice Then
            ' The field and its label follow the e-invoice option. A hidden field still saves
            ' whatever its TextBox1 holds.
            txtEInvoice.Visible = True
            Label6.Enabled = True
        Else
            txtEInvoice.Visible = False
            Label6.Enabled = False
        End If

        ' Same rule for the e-way bill field and its label.
        If GlobalConstant.ConfGSTVij.EnableEwayBill Then
            txtEwayBill.Visible = True
            Label4.Enabled = True
        Else
            txtEwayBill.Visible = False
            Label4.Enabled = False
        End If

        ' These texts are matched literally in KpBackScreen1_ShortCutId.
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
        ' Delete starts hidden and is shown only for an existing unit; it is decided again below
        ' from the user's rights.
        KpBackScreen1.lbl_Short4.Visible = False

        If ModMasterCode > 0 Then
            KpBackScreen1.lbl_Short4.Visible = True
            KpBackScreen1.lbl_Short5.Visible = True
        End If

        ' The add right is required only for a new unit or a duplicate. The modify right is
        ' required for an existing unit.
        If Not NewGlobalConstant.ConfUserControl.MasterDetails.Unit_Modify _
           And ModMasterCode > 0 Then
            cmdSave.Enabled = False
            KpBackScreen1.lbl_Short3.Visible = False
        ElseIf Not NewGlobalConstant.ConfUserControl.MasterDetails.Unit_Add _
           And (ModMasterCode = 0 Or Master_Duplicate) Then
            cmdSave.Enabled = False
            KpBackScreen1.lbl_Short3.Visible = False
        End If

        ' Delete visibility is reset here and decided by the delete and modify rights together
        ' with an existing code.
        KpBackScreen1.lbl_Short4.Visible = False
        If NewGlobalConstant.ConfUserControl.MasterDetails.Unit_Delete _
            And NewGlobalConstant.ConfUserControl.MasterDetails.Unit_Modify _
            And ModMasterCode > 0 Then KpBackScreen1.lbl_Short4.Visible = True

        If Not NewGlobalConstant.ConfUserControl.MasterDetails.Unit_List Then KpBackScreen1.lbl_Short7.Visible = False

        KpBackScreen1.Left = 0
        KpBackScreen1.Top = 0

        KpBackScreen1.TopGrpBox.BackColor = Drawing.Color.FromArgb(64, 128, 200)
        KpBackScreen1.BottomGrp.BackColor = Drawing.Color.FromArgb(64, 128, 200)
        KpBackScreen1.LeftGrpBox.BackColor = Drawing.Color.FromArgb(235, 235, 250)
        KpBackScreen1.BackGroundScreen.BackColor = Drawing.Color.FromArgb(235, 235, 250)

        Me.BackColor = Drawing.Color.FromArgb(235, 235, 250)

        ' The record loads after the pickers are filled, so its stored codes are set into lists
        ' that already hold their items.
        If ModMasterCode > 0 Then ModifyMaster_Load()

        ' For a duplicate, the record was just loaded under the source code. Resetting
        ' ModMasterCode to 0 makes the next save a new unit. Copying "BOX" keeps the name BOX,
        ' which the duplicate check in cmdSave_Click rejects until the unit is renamed.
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

            Return
        End If

    End Sub
    ''' <summary>
    ''' The print name follows every change to the name and overwrites anything typed there earlier;
    ''' a different print name must be entered after the name.
    ''' </summary>
    Private Sub txtName_Text_Change(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtName.Text_Change
        txtPrintName.TextBox1.Text = txtName.TextBox1.Text
    End Sub
    ''' <summary>
    ''' Runs when focus leaves the name box. It checks for a blank name, a name already used by
    ''' another unit, and a name equal to the alias. Each failure shows a message and puts focus
    ''' back, but the focus change itself is not cancelled.
    ''' </summary>
    Private Sub txtName_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtName.Validated
        If Not bValidateTextBox Then Exit Sub
        ' The blank test is skipped while refreshTest is off, which the save and Escape paths set
        ' before closing.
        If Len(Trim$(txtName.TextBox1.Text)) = 0 And CompInfo.refreshTest Then
            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = _
                "Master Name is Blank. "
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            txtName.Focus()
        End If

        If C_MS.MasterName2Code(txtName.TextBox1.Text, MasterType.UnitMaster, 0L) > 0 _
            And ModMasterCode <> C_MS.MasterName2Code(txtName.TextBox1.Text, MasterType.UnitMaster, 0L) Then
            Dim msg As String
            ' The deactivated test changes only the wording of the message; the name is rejected
            ' either way.
            If C_MS.IsMasterDeactivate(C_MS.MasterName2Code _
                                       (txtName.TextBox1.Text.Replace("'", "''"), MasterType.UnitMaster, 0L)) Then
                msg = "Master Name Already Exists as Deactivated Master."
            Else : msg = "Master Name Already Exists."
            End If

            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = msg
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()

            txtName.Focus()
        End If

        ' An empty name equal to an empty alias is not reported here, because it was already
        ' caught as blank.
        If txtAlias.TextBox1.Text = txtName.TextBox1.Text And Len(txtName.TextBox1.Text) > 0 Then
            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = _
                "Name and Alias Can not be same."
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()

            txtName.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Applies the same checks to the alias, comparing it with existing unit names. Unlike the name
    ''' handler, it does not test bValidateTextBox, so it still runs when Quit is clicked.
    ''' </summary>
    Private Sub txtAlias_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtAlias.Validated
        ' An empty alias never raises the "already exists" warning.
        If txtAlias.TextBox1.Text <> "" And C_MS.MasterName2Code(txtAlias.TextBox1.Text, MasterType.UnitMaster, 0L) > 0 _
            And ModMasterCode <> C_MS.MasterName2Code(txtAlias.TextBox1.Text, MasterType.UnitMaster, 0L) Then
            Dim msg As String
            If C_MS.IsMasterDeactivate(C_MS.MasterName2Code _
                                       (txtAlias.TextBox1.Text.Replace("'", "''"), MasterType.UnitMaster, 0L)) Then
                msg = "Master Alias Already Exists as Deactivated Master."
            Else : msg = "Master Alias Already Exists."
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
            frmMsgOk.lblMsg.Text = _
                "Name and Alias Can not be same."
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()

            txtAlias.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Opens the history report for this unit, passing its code as the only filter.
    ''' </summary>
    Private Sub LblCheckListDetail_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LblCheckListDetail.Click
        Dim NewMaster As New frmReportLst
        NewMaster.NewMasterType = "Mastercodehistory"
        NewMaster.ReportFilters.Add(ModMasterCode)
        NewMaster.ShowDialog(Me)
        NewMaster.Dispose()
    End Sub

    ''' <summary>
    ''' F7 in an empty name box fills in the name of the unit with the highest code; once any text
    ''' is typed, F7 does nothing.
    ''' </summary>
    Private Sub txtName_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtName.Text_KeyDown
        ' F7 added 16/9/2019
        If e.KeyCode = Keys.F7 And Len(Trim$(txtName.TextBox1.Text)) = 0 Then
            Dim rs As New ADODB.Recordset
            rs.CursorLocation = ADODB.CursorLocationEnum.adUseClient
            rs = GlobalConstant.C_EQ.RunSqlQueryReturn _
                ("SELECT top 1 Name FROM Master1  where mastertype =" & CStr(MasterType.UnitMaster) & " order by code desc ", 1)

            If rs.RecordCount > 0 Then txtName.TextBox1.Text = CStr(rs.Fields("Name").Value)
            rs.Close()
        End If
    End Sub
    ''' <summary>
    ''' Pending messages are processed while the form is still disabled; only then does it start
    ''' accepting input.
    ''' </summary>
    Private Sub frmUnit_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        Application.DoEvents()
        Me.Enabled = True
    End Sub
End Class
