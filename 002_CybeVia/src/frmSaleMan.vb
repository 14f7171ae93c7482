''' <summary>
''' Creates, edits, duplicates and deletes one record of master type 19, driven by ModMasterCode: 0
''' means a new record, and a positive code makes the Load handler call ModifyMaster_Load to fill
''' the controls. cmdSave_Click does the reverse, packing the controls into a udtMasterSalesMan and
''' passing it to C_MConfig.SetSaleManMaster. Shortcut keys arrive either through the form's KeyDown
''' handler or through the ShortCutId labels of KpBackScreen1, and both lead to largely the same
''' copy, paste, delete, list and save actions. State is shared with other forms through
''' GlobalConstant: CopiedMaster holds the clip-board record code, and Master_F3 and Master_AltM
''' carry the name of a just added or modified record back to the form that opened the editor. The
''' Load handler must fill the list controls before ModifyMaster_Load sets their selected indexes.
''' </summary>
Public Class frmSaleMan
    ''' <summary>
    ''' When True, a successful save stores the saved name in GlobalConstant.Master_F3 and closes
    ''' the form, so a caller that opened this editor to add a record can read back what was
    ''' created; cmdSave_Click resets it to False before closing.
    ''' </summary>
    Public Master_F3New As Boolean
    ''' <summary>
    ''' Zero means a new record; a positive value is the code of the record being edited, loaded by
    ''' ModifyMaster_Load and sent back as MasterCode on save. Paste and duplicate borrow it to load
    ''' another record and then set it back to 0, so the next save creates a new record.
    ''' </summary>
    Public ModMasterCode As Integer = 0
    ''' <summary>
    ''' Set by the caller before showing the form; the Load handler loads the source record, then
    ''' zeroes ModMasterCode and shows a "Copy of" title, so saving inserts a new record.
    ''' </summary>
    Public Master_Duplicate As Boolean
    Dim ConfAcct As MasterStuctures.udtConfigAccount

#Region "AlterParm"

    ''' <summary>
    ''' Steps to the record before the current one by name: the current name goes to
    ''' GlobalConstant.LoadPrvMasterCode, single quotes in the returned name are doubled, and the
    ''' name is turned into a type 19 code. A code of 0 is taken to mean nothing earlier exists.
    ''' </summary>
    Private Sub PageUp_MasterPrv()
        ' With a new, unsaved entry there is no current record to step from.
        If ModMasterCode = 0 Then Exit Sub
        Dim tmpCode As Long
        ' Kept so the form can return to the record it was showing when the lookup finds nothing.
        tmpCode = ModMasterCode
        ModMasterCode = C_MS.MasterName2Code(GlobalConstant.LoadPrvMasterCode(txtName.TextBox1.Text, "Item").Replace("'", "''"), 19)
        ' Restoring the earlier code keeps the form showing, and later saving, the same record
        ' after the message.
        If ModMasterCode = 0 Then
            ModMasterCode = tmpCode
            frmMsgOk.MsgImg.Image = My.Resources.Resources.cry
            frmMsgOk.lblTitle.Text = "Previous Voucher "
            frmMsgOk.lblMsg.Text = "No More Records Found."
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            Exit Sub
        End If
        ' Refills every control from the newly chosen code.
        ModifyMaster_Load()
    End Sub

    ''' <summary>
    ''' Fills the controls from the record named by ModMasterCode, turning stored values back into
    ''' display text: flags become Y/N, account codes become names through C_MS.MasterCode2Name, and
    ''' mode values become list selections. The list items must already exist, which the Load
    ''' handler ensures before calling this. cmdSave_Click performs the reverse mapping, so a change
    ''' on one side needs the same change on the other.
    ''' </summary>
    Private Sub ModifyMaster_Load()
        Dim MasterData As GALRAZO.MasterConfig.udtMasterSalesMan
        MasterData = C_MConfig.LoadSalesMan(ModMasterCode, , False)
        With MasterData
            txtAdd1.TextBox1.Text = .Add1
            txtAdd2.TextBox1.Text = .Add2
            txtAdd3.TextBox1.Text = .Add3
            txtAdd4.TextBox1.Text = .Add4
            txtAlias.TextBox1.Text = .AliasName

            ' Stored booleans are shown as Y/N text; cmdSave_Click converts them back with
            ' MasterYesNo2TrueFalse, so the pair round-trips.
            txtDefComm.TextBox1.Text = GlobalConstant.MasterTrueFalse2YesNo(.CommDetails)
            txtFreezeComm.TextBox1.Text = GlobalConstant.MasterTrueFalse2YesNo(.CommFrz)
            ' CommMode is a position in the list built in the Load handler, not a fixed code: with
            ' AltUnit off and SubUnit on, index 3 is "Per Sub Qty.", while with both on, index 3
            ' is "Per Alt Qty.". The text box then copies the selected item's text.
            txtCommMode.ListBox1.SelectedIndex = .CommMode
            txtCommMode.TextBox1.Text = txtCommMode.ListBox1.Text
            ' Shown with two decimals; cmdSave_Click reads it back with CDbl.
            txtCommission.TextBox1.Text = GlobalConstant.KPCurrencyFormat(.Commision, 2)
            txtEmail.TextBox1.Text = .Email

            txtMobNo.TextBox1.Text = .MobNo
            txtName.TextBox1.Text = .Name
            txtPrintName.TextBox1.Text = .PrintName
            txtTelNo.TextBox1.Text = .Telno
            ' Account codes are shown as names; cmdSave_Click resolves these names back to codes
            ' with master type 2.
            txtSalesAccCredit.TextBox1.Text = C_MS.MasterCode2Name(.SalesManCreditAcc)

            ' The SalesManDebitPurAcc field supplies the list index of the mode and
            ' SalesManDebitPurAmt the account code; cmdSave_Click writes them the same way round,
            ' and the sale pair below follows the same pattern.
            txtDebitPurMode.ListBox1.SelectedIndex = .SalesManDebitPurAcc
            txtDebitPurMode.TextBox1.Text = txtDebitPurMode.ListBox1.Text
            txtDebitPurAcc.TextBox1.Text = C_MS.MasterCode2Name(.SalesManDebitPurAmt)

            txtDebitMode.ListBox1.SelectedIndex = .SalesManDebitSaleAcc
            txtDebitMode.TextBox1.Text = txtDebitMode.ListBox1.Text
            txtDebitSales.TextBox1.Text = C_MS.MasterCode2Name(.SalesManDebitSaleAmt)

            ' The type is stored as a code and shown only as text; cmdSave_Click resolves the text
            ' back through types 117, 118 and 119.
            txtSalemanType.TextBox1.Text = C_MS.MasterCode2Name(.SalesManType)

            ' Receipt and payment each store a mode index and an account code under Mode and Acc
            ' names.
            txtDebitReceiptMode.ListBox1.SelectedIndex = .SalesManDebitReceiptMode
            txtDebitReceiptMode.TextBox1.Text = txtDebitReceiptMode.ListBox1.Text
            txtDebitReceiptAcc.TextBox1.Text = C_MS.MasterCode2Name(.SalesManDebitReceiptAcc)


            txtDebitPaymentMode.ListBox1.SelectedIndex = .SalesManDebitPaymentMode
            txtDebitPaymentMode.TextBox1.Text = txtDebitPaymentMode.ListBox1.Text
            txtDebitPaymentAcc.TextBox1.Text = C_MS.MasterCode2Name(.SalesManDebitPaymentAcc)

            ' A stored 0 is shown as "Tax Include Amount" and any other value as "Taxable Amount";
            ' only the text box changes, and cmdSave_Click derives the stored value from this
            ' text.
            If .SalesManAppliedOn = 0 Then
                txtTaxAppliedOn.TextBox1.Text = "Tax Include Amount"
            Else
                txtTaxAppliedOn.TextBox1.Text = "Taxable Amount"
            End If

        End With


        ' The audit line appears only when both the user-detail and the checklist options are on;
        ' otherwise the label is hidden.
        If GlobalConstant.ConfGeneralVij.EnableUserDetailVchMaster = True And GlobalConstant.ConfGeneralVij.EnableDataCheckList = True Then
            LblCheckListDetail.Visible = True
            ' The label is built up as "(Added By - user date  ;   Modify By - user date)", each
            ' part present only when its query returns a row.
            LblCheckListDetail.Text = "("

            Dim RCheckList As New ADODB.Recordset
            RCheckList.CursorLocation = ADODB.CursorLocationEnum.adUseClient
            ' Rows with method 1 supply the user and entry date shown as "Added By" for this
            ' record's code.
            RCheckList = C_EQ.RunSqlQueryReturn("select username,entrydate from checklist where type=1 and method=1 and vchcode=" & ModMasterCode & "", 1)
            If RCheckList.RecordCount > 0 Then
                LblCheckListDetail.Text = LblCheckListDetail.Text & "Added By - " & RCheckList.Fields("username").Value & "  " & RCheckList.Fields("entrydate").Value
            End If
            RCheckList.Close()


            ' The text is just "(" unless the Added By part was appended, so a trimmed length over
            ' 5 means an added entry exists and a separator is needed before any modify entry.
            ' Example: "(" gets no separator, "(Added By - ..." gets "  ;  ".
            If Len(Trim(LblCheckListDetail.Text)) > 5 Then
                LblCheckListDetail.Text = LblCheckListDetail.Text & "  ;  "
            End If

            ' Only the latest modification is shown, chosen by top 1 with entrydate1 in descending
            ' order.
            RCheckList = C_EQ.RunSqlQueryReturn("select top 1 username,entrydate from checklist where type=1 and method=2 and vchcode=" & ModMasterCode & " order by entrydate1 desc", 1)
            If RCheckList.RecordCount > 0 Then
                LblCheckListDetail.Text = LblCheckListDetail.Text & " Modify By - " & RCheckList.Fields("username").Value & "  " & RCheckList.Fields("entrydate").Value
            End If
            RCheckList.Close()

            ' The closing bracket is added even when neither query found a row, leaving "()".
            LblCheckListDetail.Text = LblCheckListDetail.Text & ")"
        Else
            LblCheckListDetail.Visible = False
        End If

    End Sub

    ''' <summary>
    ''' Steps to the next record by name, mirroring PageUp_MasterPrv with
    ''' GlobalConstant.LoadNextMasterCode; here the end of the list is recognised when the lookup
    ''' returns the code already shown, rather than 0.
    ''' </summary>
    Private Sub PageDown_MasterNext()
        If ModMasterCode = 0 Then Exit Sub
        Dim tmpCode As Long
        tmpCode = ModMasterCode
        ModMasterCode = C_MS.MasterName2Code(GlobalConstant.LoadNextMasterCode(txtName.TextBox1.Text, "Item").Replace("'", "''"), 19)
        ' An unchanged code means no later record was found, so the form reports it and keeps its
        ' current contents.
        If tmpCode = ModMasterCode Then
            frmMsgOk.MsgImg.Image = My.Resources.Resources.cry
            frmMsgOk.lblTitle.Text = "Next Voucher "
            frmMsgOk.lblMsg.Text = "No More Records Found."
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            Exit Sub
        End If

        ModifyMaster_Load()
    End Sub



#End Region
    ''' <summary>
    ''' While the pointer is over Quit, bValidateTextBox is False and the name handlers skip their
    ''' checks, so clicking Quit does not first raise blank-name or duplicate-name messages when
    ''' focus leaves a text box.
    ''' </summary>
    Private Sub cmdQuit_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdQuit.MouseEnter
        bValidateTextBox = False
    End Sub

    ''' <summary>
    ''' Validation resumes once the pointer leaves Quit without a click.
    ''' </summary>
    Private Sub cmdQuit_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdQuit.MouseLeave
        bValidateTextBox = True
    End Sub

    ''' <summary>
    ''' Runs the action for a shortcut label clicked on KpBackScreen1. The label text is the key, so
    ''' each string here must match exactly the text set on the labels in the Load handler.
    ''' </summary>
    Private Sub KpBackScreen1_ShortCutId(ByVal sender As Object, ByVal e As System.EventArgs) Handles KpBackScreen1.ShortCutId
        If sender.text = "Alt F1 - Help" Then
            frmMsgOk.MsgImg.Image = My.Resources.Resources.Question
            frmMsgOk.lblTitle.Text = "Alert !"
            frmMsgOk.lblMsg.Text = "Help file Coming Soon."
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
        ElseIf sender.text = "Alt F - Configuration" Then
            frmShortCut.lblTitle.Text = "Configuration Type"
            frmShortCut.ShowDialog(Me)
            frmShortCut.Dispose()
        ElseIf sender.text = "Esc - Quit" Then
            Me.Close()
        ElseIf sender.text = "F2/Alt S - Save" Then
            ' Calls cmdSave_Click directly; when save rights are missing, the Load handler hides
            ' this label instead.
            cmdSave_Click(sender, e)
        ElseIf sender.text = "Alt C - Copy" Then

        ElseIf sender.text = "Alt V - Paste" Then
            ' CopiedMaster 0 means nothing has been copied; a positive value is a code placed
            ' there by the copy or duplicate action.
            If GlobalConstant.CopiedMaster = 0 Then
                frmMsgOk.MsgImg.Image = My.Resources.Resources.cry
                frmMsgOk.lblTitle.Text = "No Master Available !"
                frmMsgOk.lblMsg.Text = "No Master is available in Clip Board for copying."
                frmMsgOk.ShowDialog(Me)
                frmMsgOk.Dispose()
            ElseIf GlobalConstant.CopiedMaster > 0 Then
                ' YesNoClick is reset before the dialog, so closing it without an answer counts as
                ' No; 0 and 27 are both treated as declining.
                YesNoClick = 0
                frmMsgYesNo.MsgImg.Image = My.Resources.Resources.Question
                frmMsgYesNo.lblTitle.Text = "Paste Master ?"
                frmMsgYesNo.lblMsg.Text = GlobalConstant.C_MS.MasterCode2Name(GlobalConstant.CopiedMaster)
                frmMsgYesNo.ShowDialog(Me)
                frmMsgYesNo.Dispose()
                If YesNoClick = 0 Or YesNoClick = 27 Then Exit Sub

                ' The copied record is loaded into the controls, then ModMasterCode goes back to
                ' 0, so the next save inserts a new record instead of overwriting the source or
                ' the record shown before.
                ModMasterCode = GlobalConstant.CopiedMaster
                ModifyMaster_Load()
                ModMasterCode = 0
            End If


        ElseIf sender.text = "F12- Copy/Duplicate" Then
            ' The dialog's buttons are relabelled so that an answer of 0 leads to Duplicate and 1
            ' to Copy.
            YesNoClick = 1
            frmMsgYesNo.tmpfocusNo = True
            frmMsgYesNo.MsgImg.Image = My.Resources.Resources.smile
            frmMsgYesNo.lblTitle.Text = "Alert"
            frmMsgYesNo.lblMsg.Text = "Select Option for Copy or Duplicate."
            frmMsgYesNo.cmdOk.Text = "Copy"
            frmMsgYesNo.cmdCancel.Text = "Duplicate"
            frmMsgYesNo.ShowDialog()
            frmMsgYesNo.Dispose()
            If YesNoClick = 0 Then
                ' Duplicate opens a second instance of this form with the current code and
                ' Master_Duplicate set; its Load handler loads the record and then clears the
                ' code. The code is also placed in CopiedMaster, so Alt V can paste it later.
                Dim NewF3 As New frmSaleMan
                GlobalConstant.CopiedMaster = ModMasterCode
                NewF3.KpBackScreen1.lblTitle.Text = "Duplicate  Master"
                NewF3.ModMasterCode = ModMasterCode
                NewF3.Master_Duplicate = True
                NewF3.ShowDialog(Me)
                NewF3.Dispose()
            ElseIf YesNoClick = 1 And ModMasterCode > 0 Then
                frmMsgOk.MsgImg.Image = My.Resources.Resources.smile
                frmMsgOk.lblTitle.Text = "Master Copied !"
                frmMsgOk.lblMsg.Text = "Master Copied to Clip Board."
                frmMsgOk.ShowDialog(Me)
                frmMsgOk.Dispose()
                GlobalConstant.CopiedMaster = ModMasterCode
                Exit Sub
            End If

        ElseIf sender.text = "F8/Alt D - Delete" And ModMasterCode > 0 Then
            ' Codes below 1390 are refused as predefined masters; only codes from 1390 up reach
            ' the delete prompt.
            If ModMasterCode < 1390 Then
                YesNoClick = 0
                frmMsgOk.MsgImg.Image = My.Resources.Resources.delete
                frmMsgOk.lblTitle.Text = "Delete Voucher ?"
                frmMsgOk.lblMsg.Text = "Can't Delete. It is predefined master."
                frmMsgOk.ShowDialog(Me)
                frmMsgOk.Dispose()
            Else

                YesNoClick = 0
                frmMsgYesNo.MsgImg.Image = My.Resources.Resources.delete
                frmMsgYesNo.lblTitle.Text = "Delete Voucher ?"
                frmMsgYesNo.lblMsg.Text = "Do you want to delete this Master ?"
                frmMsgYesNo.ShowDialog(Me)
                frmMsgYesNo.Dispose()

                If YesNoClick = 0 Or YesNoClick = 27 Then Exit Sub
                ' After the delete the form closes, since ModMasterCode no longer refers to a
                ' stored record.
                MasterStuctures.DeleteMaster(ModMasterCode, 0)
                Me.Close()


            End If

        ElseIf sender.text = "F11 - Show List" Then
            ' Type 19 is the master type this form uses for all its own name lookups, so the list
            ' shows the records this form edits.
            frmMasterList.NewMasterType = 19
            frmMasterList.ShowDialog(Me)
            frmMasterList.Dispose()
        End If
    End Sub

    ''' <summary>
    ''' Handles keys for the whole form. The first block forwards the key to KpBackScreen1 and stops
    ''' when ShortcutUniverse claims the Alt or Ctrl combination; otherwise the If/ElseIf chain
    ''' below picks at most one action. Most branches do nothing while cmdQuit is disabled, which is
    ''' the case during a save.
    ''' </summary>
    Private Sub frmAccGrp_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown

        ' The modifier flag and key code are joined as text before the lookup, so the Alt and Ctrl
        ' forms of a key are checked as separate entries.
        If ShortcutUniverse(e.Alt & e.KeyCode) Or ShortcutUniverse(e.Control & e.KeyCode) Then
            If cmdQuit.Enabled = False Then Exit Sub
            KpBackScreen1.ShortcutUniverse.Text = "True" & e.KeyCode
            Exit Sub
        ElseIf Not Me.ActiveControl.GetType.Name = "KPListBox" And Not Me.ActiveControl.GetType.Name = "KPGridW" Then
            If cmdQuit.Enabled = False Then Exit Sub
            KpBackScreen1.ShortcutUniverse.Text = e.KeyCode
        End If

        ' Same paste flow as the Alt V label: confirm, load the copied record, then reset
        ' ModMasterCode to 0 so saving creates a new record.
        If e.KeyCode = Keys.V And e.Alt = True Then
            If cmdQuit.Enabled = False Then Exit Sub
            If GlobalConstant.CopiedMaster = 0 Then
                frmMsgOk.MsgImg.Image = My.Resources.Resources.cry
                frmMsgOk.lblTitle.Text = "No Master Available !"
                frmMsgOk.lblMsg.Text = "No Master is available in Clip Board for copying."
                frmMsgOk.ShowDialog(Me)
                frmMsgOk.Dispose()
            ElseIf GlobalConstant.CopiedMaster > 0 Then
                YesNoClick = 0
                frmMsgYesNo.MsgImg.Image = My.Resources.Resources.Question
                frmMsgYesNo.lblTitle.Text = "Paste Master ?"
                frmMsgYesNo.lblMsg.Text = GlobalConstant.C_MS.MasterCode2Name(GlobalConstant.CopiedMaster)
                frmMsgYesNo.ShowDialog(Me)
                frmMsgYesNo.Dispose()
                If YesNoClick = 0 Or YesNoClick = 27 Then Exit Sub

                ModMasterCode = GlobalConstant.CopiedMaster
                ModifyMaster_Load()
                ModMasterCode = 0
            End If

        ElseIf e.KeyCode = Keys.F11 And e.Alt = False Then
            ' Opens the list of type 19 records modally, then disposes it, so the next F11 works
            ' with a fresh form.
            If cmdQuit.Enabled = False Then Exit Sub
            frmMasterList.NewMasterType = 19
            frmMasterList.ShowDialog(Me)
            frmMasterList.Dispose()


        ElseIf e.KeyCode = Keys.F1 And e.Alt = True Then

            frmMsgOk.MsgImg.Image = My.Resources.Resources.Question
            frmMsgOk.lblTitle.Text = "Alert !"
            frmMsgOk.lblMsg.Text = "Help file Coming Soon."
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()

        ElseIf e.KeyCode = Keys.F12 And e.Alt = False Then

            If cmdQuit.Enabled = False Then Exit Sub
            frmMsgYesNo.tmpfocusNo = True
            frmMsgYesNo.MsgImg.Image = My.Resources.Resources.smile
            frmMsgYesNo.lblTitle.Text = "Alert"
            frmMsgYesNo.lblMsg.Text = "Select Option for Copy or Duplicate."
            frmMsgYesNo.cmdOk.Text = "Copy"
            frmMsgYesNo.cmdCancel.Text = "Duplicate"
            frmMsgYesNo.ShowDialog()
            frmMsgYesNo.Dispose()
            If YesNoClick = 0 Then
                Dim NewF3 As New frmSaleMan
                GlobalConstant.CopiedMaster = ModMasterCode
                NewF3.KpBackScreen1.lblTitle.Text = "Duplicate  Master"
                NewF3.ModMasterCode = ModMasterCode
                NewF3.Master_Duplicate = True
                NewF3.ShowDialog(Me)
                NewF3.Dispose()
            ElseIf YesNoClick = 1 And ModMasterCode > 0 Then
                frmMsgOk.MsgImg.Image = My.Resources.Resources.smile
                frmMsgOk.lblTitle.Text = "Master Copied !"
                frmMsgOk.lblMsg.Text = "Master Copied to Clip Board."
                frmMsgOk.ShowDialog(Me)
                frmMsgOk.Dispose()
                GlobalConstant.CopiedMaster = ModMasterCode
                Exit Sub
            End If

        ElseIf (e.KeyCode = Keys.D And e.Alt = True Or e.KeyCode = Keys.F8) And ModMasterCode > 0 And NewGlobalConstant.ConfUserControl.MasterDetails.Salesman_Delete = True And NewGlobalConstant.ConfUserControl.MasterDetails.Salesman_Modify = True Then
            If cmdQuit.Enabled = False Then Exit Sub
            ' Codes under 1390 get the predefined-master message and stop there.
            If ModMasterCode < 1390 Then
                YesNoClick = 0
                frmMsgOk.MsgImg.Image = My.Resources.Resources.delete
                frmMsgOk.lblTitle.Text = "Delete Master ?"
                frmMsgOk.lblMsg.Text = "Can't Delete. It is predefined master."
                frmMsgOk.ShowDialog(Me)
                frmMsgOk.Dispose()
                Exit Sub
            ElseIf ModMasterCode > 0 Then
                YesNoClick = 0
                frmMsgYesNo.MsgImg.Image = My.Resources.Resources.delete
                frmMsgYesNo.lblTitle.Text = "Delete Master ?"
                frmMsgYesNo.lblMsg.Text = "Do you want to delete this Master ?"
                frmMsgYesNo.ShowDialog(Me)
                frmMsgYesNo.Dispose()

                If YesNoClick = 0 Or YesNoClick = 27 Then Exit Sub

                MasterStuctures.DeleteMaster(ModMasterCode, 0)
                Me.Close()
            End If
        ElseIf e.KeyCode = Keys.Escape Then
            If cmdQuit.Enabled = False Then Exit Sub
            ' Master_F3 and Master_AltM are cleared before asking, so a caller waiting on them
            ' sees no new or modified record after a quit; only an answer of 1 closes the form.
            Master_F3 = "" : Master_AltM = "" : YesNoClick = 0
            frmMsgYesNo.MsgImg.Image = My.Resources.Resources.AutoNo
            frmMsgYesNo.lblTitle.Text = "Quit"
            frmMsgYesNo.lblMsg.Text = "Do you want to quit ?"
            frmMsgYesNo.ShowDialog(Me)
            frmMsgYesNo.Dispose()
            If YesNoClick = 1 Then Me.Close()

        ElseIf (e.KeyCode = Keys.S And e.Control = True) Or (e.KeyCode = Keys.S And e.Alt = True) Or (e.KeyCode = Keys.F2 And Button11.Visible = True And cmdSave.Enabled = True) Then
            If cmdSave.Enabled = False Then Exit Sub
            ' Saving an existing record needs Modify rights, and a new one needs Add rights.
            If NewGlobalConstant.ConfUserControl.MasterDetails.Salesman_Modify = False And ModMasterCode > 0 Then Exit Sub
            If NewGlobalConstant.ConfUserControl.MasterDetails.Salesman_Add = False And ModMasterCode = 0 Then Exit Sub
            cmdSave_Click(sender, e)
        ElseIf ((e.KeyCode = Keys.S And e.Alt = True) Or e.KeyCode = Keys.F2) And TabControl1.SelectedIndex < TabControl1.TabCount - 1 Then
            TabControl1.SelectTab(TabControl1.SelectedIndex + 1)
        ElseIf e.KeyCode = Keys.F1 And TabControl1.SelectedIndex > 0 Then
            TabControl1.SelectTab(TabControl1.SelectedIndex - 1)
        End If

    End Sub

    ''' <summary>
    ''' Sets up the form before it appears. The order matters: shortcut labels and rights first,
    ''' then list items, then Setting1 for configuration-driven visibility, then ModifyMaster_Load
    ''' for an existing code, and last the duplicate step, which needs the loaded name before
    ''' ModMasterCode is zeroed.
    ''' </summary>
    Private Sub frmAccGrp_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        KpBackScreen1.frm = Me
        ' These label texts are compared literally in KpBackScreen1_ShortCutId.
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


        ' The delete label is set three times; the final rule, from the check further down, is
        ' that it shows only for a loaded record with both delete and modify rights.
        KpBackScreen1.lbl_Short4.Visible = False
        If ModMasterCode > 0 Then
            KpBackScreen1.lbl_Short4.Visible = True
            KpBackScreen1.lbl_Short5.Visible = True
        End If

        ' Without Modify rights an existing record is read-only. Without Add rights no new or
        ' duplicated record can be saved.
        If NewGlobalConstant.ConfUserControl.MasterDetails.Salesman_Modify = False And ModMasterCode > 0 Then
            ' A disabled cmdSave also makes the name handlers skip their checks, since they exit
            ' while cmdSave is disabled.
            cmdSave.Enabled = False
            KpBackScreen1.lbl_Short3.Visible = False
        ElseIf NewGlobalConstant.ConfUserControl.MasterDetails.Salesman_Add = False And (ModMasterCode = 0 Or Master_Duplicate = True) Then
            cmdSave.Enabled = False
            KpBackScreen1.lbl_Short3.Visible = False
        End If
        KpBackScreen1.lbl_Short4.Visible = False
        If NewGlobalConstant.ConfUserControl.MasterDetails.Salesman_Delete = True And NewGlobalConstant.ConfUserControl.MasterDetails.Salesman_Modify = True And ModMasterCode > 0 Then
            KpBackScreen1.lbl_Short4.Visible = True
        End If

        ' Without list rights the F11 label is hidden.
        If NewGlobalConstant.ConfUserControl.MasterDetails.Salesman_List = False Then
            KpBackScreen1.lbl_Short7.Visible = False
        End If


        Me.Height = CompInfo.ScreenHeight - 112
        Me.Width = CompInfo.ScreenWidth
        Me.Left = 0
        Me.Top = 22

        KpBackScreen1.Left = 0
        KpBackScreen1.Top = 0

        KpBackScreen1.TopGrpBox.BackColor = Color.FromArgb(64, 128, 200)
        KpBackScreen1.BottomGrp.BackColor = Color.FromArgb(64, 128, 200)
        KpBackScreen1.LeftGrpBox.BackColor = Color.FromArgb(235, 235, 250)
        KpBackScreen1.BackGroundScreen.BackColor = Color.FromArgb(235, 235, 250)
        Me.BackColor = Color.FromArgb(235, 235, 250)
        ' Each of the four debit mode lists gets a single item, so index 0 is the only mode a user
        ' can pick and the only index ModifyMaster_Load can select from a stored value.
        txtDebitMode.ListBox1.Items.Add("Specify Account Here")
        txtDebitMode.ListBox1.SelectedIndex = 0
        txtDebitMode.TextBox1.Text = "Specify Account Here"


        txtDebitPurMode.ListBox1.Items.Add("Specify Account Here")
        txtDebitPurMode.ListBox1.SelectedIndex = 0
        txtDebitPurMode.TextBox1.Text = "Specify Account Here"

        txtDebitReceiptMode.ListBox1.Items.Add("Specify Account Here")
        txtDebitReceiptMode.ListBox1.SelectedIndex = 0
        txtDebitReceiptMode.TextBox1.Text = "Specify Account Here"

        txtDebitPaymentMode.ListBox1.Items.Add("Specify Account Here")
        txtDebitPaymentMode.ListBox1.SelectedIndex = 0
        txtDebitPaymentMode.TextBox1.Text = "Specify Account Here"

        ' The order of these adds defines the stored CommMode values: 0 Percentage, 1 Lumpsum Amt,
        ' 2 Per Main Qty., then the optional unit modes in the order they are enabled. Reordering
        ' changes what saved records mean.
        txtCommMode.ListBox1.Items.Add("Percentage")
        txtCommMode.ListBox1.Items.Add("Lumpsum Amt")
        txtCommMode.ListBox1.Items.Add("Per Main Qty.")
        If GlobalConstant.ConfInventoryVij.AltUnit Then txtCommMode.ListBox1.Items.Add("Per Alt Qty.")
        If GlobalConstant.ConfInventoryVij.SubUnit Then txtCommMode.ListBox1.Items.Add("Per Sub Qty.")

        txtCommMode.ListBox1.SelectedIndex = 0
        txtCommMode.TextBox1.Text = "Percentage"

        ' Positions 0 and 1 match the SalesManAppliedOn values 0 and 1 used by ModifyMaster_Load
        ' and cmdSave_Click; new records default to Taxable Amount.
        txtTaxAppliedOn.ListBox1.Items.Add("Tax Include Amount")
        txtTaxAppliedOn.ListBox1.Items.Add("Taxable Amount")
        txtTaxAppliedOn.ListBox1.SelectedIndex = 1
        txtTaxAppliedOn.TextBox1.Text = "Taxable Amount"

        ' The type list holds one caption per configured count, up to three, each name looked up
        ' from its caption code; only a count of 1 also selects an item, and for any count other
        ' than 1, 2 or 3 the list stays empty.
        If GlobalConstant.ConfAcctVij.udtAccountSalesManConfigDet.NumberOfSaleman = 1 Then
            txtSalemanType.ListBox1.Items.Add(C_MS.MasterCode2Name(GlobalConstant.ConfAcctVij.udtAccountSalesManConfigDet.SalesManCaption1))
            txtSalemanType.TextBox1.Text = C_MS.MasterCode2Name(GlobalConstant.ConfAcctVij.udtAccountSalesManConfigDet.SalesManCaption1)
            txtSalemanType.ListBox1.SelectedIndex = 0
        ElseIf GlobalConstant.ConfAcctVij.udtAccountSalesManConfigDet.NumberOfSaleman = 2 Then
            txtSalemanType.ListBox1.Items.Add(C_MS.MasterCode2Name(GlobalConstant.ConfAcctVij.udtAccountSalesManConfigDet.SalesManCaption1))
            txtSalemanType.ListBox1.Items.Add(C_MS.MasterCode2Name(GlobalConstant.ConfAcctVij.udtAccountSalesManConfigDet.SalesManCaption2))
            txtSalemanType.TextBox1.Text = C_MS.MasterCode2Name(GlobalConstant.ConfAcctVij.udtAccountSalesManConfigDet.SalesManCaption1)

        ElseIf GlobalConstant.ConfAcctVij.udtAccountSalesManConfigDet.NumberOfSaleman = 3 Then
            txtSalemanType.ListBox1.Items.Add(C_MS.MasterCode2Name(GlobalConstant.ConfAcctVij.udtAccountSalesManConfigDet.SalesManCaption1))
            txtSalemanType.ListBox1.Items.Add(C_MS.MasterCode2Name(GlobalConstant.ConfAcctVij.udtAccountSalesManConfigDet.SalesManCaption2))
            txtSalemanType.ListBox1.Items.Add(C_MS.MasterCode2Name(GlobalConstant.ConfAcctVij.udtAccountSalesManConfigDet.SalesManCaption3))
            txtSalemanType.TextBox1.Text = C_MS.MasterCode2Name(GlobalConstant.ConfAcctVij.udtAccountSalesManConfigDet.SalesManCaption1)
        End If

        ' With SMDefCommPick 0 the user chooses whether default commission applies; otherwise the
        ' field is hidden and forced to "N", which cmdSave_Click stores as False.
        If GlobalConstant.ConfAcctVij.udtAccountSalesManConfigDet.SMDefCommPick = 0 Then
            lblDefComm.Enabled = True
            txtDefComm.Visible = True
        Else
            lblDefComm.Enabled = False
            txtDefComm.Visible = False
            txtDefComm.TextBox1.Text = "N"
        End If
        ' Visibility has to be settled before saving rules apply, since cmdSave_Click treats only
        ' visible account fields as required.
        Setting1()
        If ModMasterCode > 0 Then
            ModifyMaster_Load()
        End If

        ' The source record has just been loaded, so its name goes into the title before
        ' ModMasterCode becomes 0 and the save inserts. The name still matches the source, so
        ' cmdSave_Click reports that it already exists until it is changed: duplicating code 1500
        ' named X leaves MasterName2Code(X) at 1500, which differs from 0.
        If Master_Duplicate = True Then
            KpBackScreen1.lblTitleSeries.Visible = True
            KpBackScreen1.lblTitleSeries.Text = "Copy of '" & txtName.TextBox1.Text & "'"
            ModMasterCode = 0
            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Master duplicate !"
            frmMsgOk.lblMsg.Text = "Master duplicated successfully. Change the name of the master to save it."
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
        End If

    End Sub

    ''' <summary>
    ''' Shows or hides each commission posting section from the salesman configuration. The credit
    ''' account needs only SMPostCommAcc; the sale, purchase, receipt and payment debit sections
    ''' each need their own flag together with SMPostCommAcc. Hidden fields are skipped by the blank
    ''' checks in cmdSave_Click.
    ''' </summary>
    Private Sub Setting1()

        If GlobalConstant.ConfAcctVij.udtAccountSalesManConfigDet.SMPostCommAcc = False Then
            lblAccCredit.Enabled = False
            txtSalesAccCredit.Visible = False
        Else
            lblAccCredit.Enabled = True
            txtSalesAccCredit.Visible = True
        End If

        If GlobalConstant.ConfAcctVij.udtAccountSalesManConfigDet.SMSale = True And GlobalConstant.ConfAcctVij.udtAccountSalesManConfigDet.SMPostCommAcc = True Then
            KpGroup4.Enabled = True
            Label13.Enabled = True
            Label14.Enabled = True
            txtDebitMode.Visible = True
            txtDebitSales.Visible = True
        Else
            KpGroup4.Enabled = False
            Label13.Enabled = False
            Label14.Enabled = False
            txtDebitMode.Visible = False
            txtDebitSales.Visible = False
        End If

        If GlobalConstant.ConfAcctVij.udtAccountSalesManConfigDet.SMPurchase = True And GlobalConstant.ConfAcctVij.udtAccountSalesManConfigDet.SMPostCommAcc = True Then
            KpGroup5.Enabled = True
            Label15.Enabled = True
            Label16.Enabled = True
            txtDebitPurMode.Visible = True
            txtDebitPurAcc.Visible = True
        Else
            KpGroup5.Enabled = False
            Label15.Enabled = False
            Label16.Enabled = False
            txtDebitPurMode.Visible = False
            txtDebitPurAcc.Visible = False
        End If

        If GlobalConstant.ConfAcctVij.udtAccountSalesManConfigDet.SMReceipt = True And GlobalConstant.ConfAcctVij.udtAccountSalesManConfigDet.SMPostCommAcc = True Then
            KpGroup1.Enabled = True
            Label10.Enabled = True
            Label9.Enabled = True
            txtDebitReceiptMode.Visible = True
            txtDebitReceiptAcc.Visible = True
        Else
            KpGroup1.Enabled = False
            Label10.Enabled = False
            Label9.Enabled = False
            txtDebitReceiptMode.Visible = False
            txtDebitReceiptAcc.Visible = False
        End If

        If GlobalConstant.ConfAcctVij.udtAccountSalesManConfigDet.SMPayment = True And GlobalConstant.ConfAcctVij.udtAccountSalesManConfigDet.SMPostCommAcc = True Then
            KpGroup3.Enabled = True
            Label12.Enabled = True
            Label11.Enabled = True
            txtDebitPaymentMode.Visible = True
            txtDebitPaymentAcc.Visible = True
        Else
            KpGroup3.Enabled = False
            Label12.Enabled = False
            Label11.Enabled = False
            txtDebitPaymentMode.Visible = False
            txtDebitPaymentAcc.Visible = False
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
    ''' Clears Master_F3 and Master_AltM, so a caller that opened this form sees no saved record.
    ''' </summary>
    Private Sub cmdQuit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdQuit.Click
        GlobalConstant.Master_F3 = "" : GlobalConstant.Master_AltM = ""
        Me.Close()
    End Sub


    ''' <summary>
    ''' Validates, confirms, builds the record and saves it. cmdSave is disabled at once to block a
    ''' second save and to make the name handlers ignore the text changes made while clearing the
    ''' form; each early exit re-enables it.
    ''' </summary>
    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        cmdSave.Enabled = False
        Dim DataSaleMan As GALRAZO.MasterConfig.udtMasterSalesMan
        ' Checks run in order and stop at the first failure: blank name, name already used by
        ' another type 19 record, then each visible account field left blank.
        If Len(Trim(txtName.TextBox1.Text)) = 0 Then
            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = "Master Name is Blank. "
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            txtName.Focus()
            cmdSave.Enabled = True
            Exit Sub

        ElseIf C_MS.MasterName2Code(txtName.TextBox1.Text, 19) > 0 And ModMasterCode <> C_MS.MasterName2Code(txtName.TextBox1.Text, 19) Then
            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = "Master Name Already Exists."
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            cmdSave.Enabled = True
            txtName.Focus()
            Exit Sub
        ElseIf Len(Trim(txtSalesAccCredit.TextBox1.Text)) = 0 And txtSalesAccCredit.Visible = True Then
            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = "Account to be Credited is Blank. "
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            txtSalesAccCredit.Focus()
            cmdSave.Enabled = True
            cmdQuit.Enabled = True
            Exit Sub
        ElseIf Len(Trim(txtDebitSales.TextBox1.Text)) = 0 And txtDebitSales.Visible = True Then
            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = "Comm. Sales Account Debit is Blank. "
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            txtDebitSales.Focus()
            cmdSave.Enabled = True
            cmdQuit.Enabled = True
            Exit Sub
        ElseIf Len(Trim(txtDebitPurAcc.TextBox1.Text)) = 0 And txtDebitPurAcc.Visible = True Then
            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = "Comm. Purchase Account Debit is Blank. "
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            txtDebitPurAcc.Focus()
            cmdSave.Enabled = True
            cmdQuit.Enabled = True
            Exit Sub
        ElseIf Len(Trim(txtDebitReceiptAcc.TextBox1.Text)) = 0 And txtDebitReceiptAcc.Visible = True Then
            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = "Comm. Receipt Account Debit is Blank. "
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            txtDebitReceiptAcc.Focus()
            cmdSave.Enabled = True
            cmdQuit.Enabled = True
            Exit Sub
        ElseIf Len(Trim(txtDebitPaymentAcc.TextBox1.Text)) = 0 And txtDebitPaymentAcc.Visible = True Then
            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = "Comm. Payment Account Debit is Blank. "
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            txtDebitPaymentAcc.Focus()
            cmdSave.Enabled = True
            cmdQuit.Enabled = True
            Exit Sub
        End If


        YesNoClick = 0
        frmMsgYesNo.MsgImg.Image = My.Resources.Resources.save
        frmMsgYesNo.lblTitle.Text = "Save ?"
        frmMsgYesNo.lblMsg.Text = "Save this Master ?"
        frmMsgYesNo.ShowDialog(Me)
        frmMsgYesNo.Dispose()
        ' Declining re-enables save and stops; cmdQuit is disabled only after a Yes, so it is
        ' still usable here.
        If YesNoClick = 0 Or YesNoClick = 27 Then cmdSave.Enabled = True : Exit Sub
        cmdSave.Enabled = False
        cmdQuit.Enabled = False



        ' Builds the record from the controls, the reverse of ModifyMaster_Load. MasterCode
        ' carries ModMasterCode, 0 for a new record.
        With DataSaleMan
            .MasterCode = ModMasterCode
            .Add1 = txtAdd1.TextBox1.Text
            .Add2 = txtAdd2.TextBox1.Text
            .Add3 = txtAdd3.TextBox1.Text
            .Add4 = txtAdd4.TextBox1.Text
            .AliasName = txtAlias.TextBox1.Text

            .CommDetails = GlobalConstant.MasterYesNo2TrueFalse(txtDefComm.TextBox1.Text)
            .CommFrz = GlobalConstant.MasterYesNo2TrueFalse(txtFreezeComm.TextBox1.Text)
            ' CDbl raises an exception if the commission text cannot be read as a number.
            .Commision = CDbl(txtCommission.TextBox1.Text)
            .CommMode = txtCommMode.ListBox1.SelectedIndex
            .Email = txtEmail.TextBox1.Text

            .MobNo = txtMobNo.TextBox1.Text
            .Name = txtName.TextBox1.Text
            .PrintName = txtPrintName.TextBox1.Text
            .Telno = txtTelNo.TextBox1.Text
            ' Account names are turned back into codes with master type 2, the same lookup used to
            ' open frmAccount for these fields.
            .SalesManCreditAcc = C_MS.MasterName2Code(txtSalesAccCredit.TextBox1.Text, 2)

            .SalesManDebitPurAcc = txtDebitPurMode.ListBox1.SelectedIndex
            .SalesManDebitPurAmt = C_MS.MasterName2Code(txtDebitPurAcc.TextBox1.Text, 2)

            .SalesManDebitSaleAcc = txtDebitMode.ListBox1.SelectedIndex
            .SalesManDebitSaleAmt = C_MS.MasterName2Code(txtDebitSales.TextBox1.Text, 2)


            .SalesManDebitReceiptMode = txtDebitReceiptMode.ListBox1.SelectedIndex
            .SalesManDebitReceiptAcc = C_MS.MasterName2Code(txtDebitReceiptAcc.TextBox1.Text, 2)


            .SalesManDebitPaymentMode = txtDebitPaymentMode.ListBox1.SelectedIndex
            .SalesManDebitPaymentAcc = C_MS.MasterName2Code(txtDebitPaymentAcc.TextBox1.Text, 2)

            ' Only the exact text "Tax Include Amount" gives 0; any other text, including empty,
            ' gives 1.
            If txtTaxAppliedOn.TextBox1.Text = "Tax Include Amount" Then
                .SalesManAppliedOn = 0
            Else
                .SalesManAppliedOn = 1
            End If


            ' The type name is tried against types 117, 118 and 119 in turn, and each match
            ' overwrites the previous one, so the later type wins when a name exists in more than
            ' one. If none match, SalesManType keeps its initial value.
            If C_MS.MasterName2Code(txtSalemanType.TextBox1.Text, 117) > 0 Then
                .SalesManType = C_MS.MasterName2Code(txtSalemanType.TextBox1.Text, 117)
            End If

            If C_MS.MasterName2Code(txtSalemanType.TextBox1.Text, 118) > 0 Then
                .SalesManType = C_MS.MasterName2Code(txtSalemanType.TextBox1.Text, 118)
            End If

            If C_MS.MasterName2Code(txtSalemanType.TextBox1.Text, 119) > 0 Then
                .SalesManType = C_MS.MasterName2Code(txtSalemanType.TextBox1.Text, 119)
            End If
        End With
        ' The form is cleared only after every value has been copied into DataSaleMan, so the save
        ' below is unaffected; the mode lists and the debit account fields are not reset here.
        txtName.TextBox1.Text = ""
        txtAlias.TextBox1.Text = ""
        txtAdd1.TextBox1.Text = ""
        txtAdd2.TextBox1.Text = ""
        txtAdd3.TextBox1.Text = ""
        txtAdd4.TextBox1.Text = ""
        txtEmail.TextBox1.Text = ""
        txtMobNo.TextBox1.Text = ""
        txtPrintName.TextBox1.Text = ""
        txtTelNo.TextBox1.Text = ""
        txtCommission.TextBox1.Text = "0.00"
        txtFreezeComm.TextBox1.Text = "N"
        txtTaxAppliedOn.TextBox1.Text = "Tax Include Amount"
        txtDefComm.TextBox1.Text = "N"
        txtSalesAccCredit.TextBox1.Text = ""

        ' The record is saved together with CurrentUser.
        C_MConfig.SetSaleManMaster(DataSaleMan, CurrentUser)
        ' An edited record publishes its name in Master_AltM for the caller and closes the form;
        ' both statements after Then belong to the single-line If.
        If ModMasterCode > 0 Then GlobalConstant.Master_AltM = DataSaleMan.Name : Me.Close()
        ' When opened for an F3 add, the new name goes to Master_F3, the flag is cleared and the
        ' form closes.
        If Master_F3New = True Then GlobalConstant.Master_F3 = DataSaleMan.Name : Master_F3New = False : Me.Close()


        ' Otherwise the form stays open for the next new entry, back on the first tab with both
        ' buttons enabled.
        TabControl1.SelectTab(0)
        txtName.Focus()
        cmdSave.Enabled = True
        cmdQuit.Enabled = True
    End Sub

    ''' <summary>
    ''' Copies each name change into the print name, except while validation is suspended or save is
    ''' disabled, which covers clearing after a save and read-only records.
    ''' </summary>
    Private Sub txtName_Text_Change(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtName.Text_Change
        If bValidateTextBox = False Then Exit Sub
        If cmdSave.Enabled = False Then Exit Sub
        txtPrintName.TextBox1.Text = txtName.TextBox1.Text
    End Sub

    ''' <summary>
    ''' Runs three independent checks when focus leaves the name; each shows a message and returns
    ''' focus but does not stop the next check.
    ''' </summary>
    Private Sub txtName_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtName.Validated
        If cmdSave.Enabled = False Then Exit Sub
        If bValidateTextBox = False Then Exit Sub

        ' A blank name is reported here only when refreshTest is True.
        If Len(Trim(txtName.TextBox1.Text)) = 0 And refreshTest = True Then
            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = "Master Name is Blank. "
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            txtName.Focus()
        End If

        ' Same clash rule as cmdSave_Click; the message also tells whether the clashing record is
        ' deactivated.
        If C_MS.MasterName2Code(txtName.TextBox1.Text, 19) > 0 And ModMasterCode <> C_MS.MasterName2Code(txtName.TextBox1.Text, 19) Then
            Dim tempx As String
            If C_MS.IsMasterDeactivate(C_MS.MasterName2Code(txtName.TextBox1.Text.Replace("'", "''"), 19)) Then
                tempx = "Master Name Already Exists as Deactivated Master."
            Else
                tempx = "Master Name Already Exists."
            End If

            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = tempx
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            txtName.Focus()
        End If

        ' Name and alias must differ whenever the name is not empty.
        If txtAlias.TextBox1.Text = txtName.TextBox1.Text And Len(txtName.TextBox1.Text) > 0 Then
            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = "Name and Alias Can not be same."
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            txtName.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Looks up the alias text as a type 19 name with the same clash rule as the name, then checks
    ''' that alias and name differ; an empty alias skips both checks.
    ''' </summary>
    Private Sub txtAlias_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtAlias.Validated
        If txtAlias.TextBox1.Text <> "" And C_MS.MasterName2Code(txtAlias.TextBox1.Text, 19) > 0 And ModMasterCode <> C_MS.MasterName2Code(txtAlias.TextBox1.Text, 19) Then
            Dim tempx As String
            If C_MS.IsMasterDeactivate(C_MS.MasterName2Code(txtAlias.TextBox1.Text.Replace("'", "''"), 19)) Then
                tempx = "Master Alias Already Exists as Deactivated Master."
            Else
                tempx = "Master Alias Already Exists."
            End If

            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = tempx
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            txtAlias.Focus()
        End If


        If txtAlias.TextBox1.Text = txtName.TextBox1.Text And txtAlias.TextBox1.Text <> "" Then
            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = "Name and Alias Can not be same."
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            txtAlias.Focus()
        End If
    End Sub

    Private Sub txtEmail_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtEmail.KeyDown

    End Sub

    Private Sub txtEmail_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtEmail.Load

    End Sub

    Private Sub txtEmail_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtEmail.Text_KeyDown

        ' Enter on the e-mail field moves to the second tab and sends Shift+Tab; e.Handled keeps
        ' the Enter from reaching the control.
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            TabControl1.SelectTab(1)
            SendKeys.Send("+{TAB}")
        End If

    End Sub

    Private Sub txtDefComm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDefComm.Load

    End Sub

    ''' <summary>
    ''' "Y" shows the commission mode, rate, freeze and tax-applied fields, and any other text hides
    ''' them; the credit account visibility is reapplied from SMPostCommAcc at the same time.
    ''' </summary>
    Private Sub txtDefComm_Text_Change(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDefComm.Text_Change
        If txtDefComm.TextBox1.Text = "Y" Then
            lblComMode.Enabled = True
            lblComm.Enabled = True
            lblFrzComm.Enabled = True
            txtCommMode.Visible = True
            txtCommission.Visible = True
            txtFreezeComm.Visible = True
            lblCommApplied.Enabled = True
            txtTaxAppliedOn.Visible = True
        Else
            lblComMode.Enabled = False
            lblComm.Enabled = False
            lblFrzComm.Enabled = False
            txtCommMode.Visible = False
            txtCommission.Visible = False
            txtFreezeComm.Visible = False
            lblCommApplied.Enabled = False
            txtTaxAppliedOn.Visible = False
        End If


        If GlobalConstant.ConfAcctVij.udtAccountSalesManConfigDet.SMPostCommAcc = False Then
            lblAccCredit.Enabled = False
            txtSalesAccCredit.Visible = False
        Else
            lblAccCredit.Enabled = True
            txtSalesAccCredit.Visible = True
        End If

    End Sub

    ''' <summary>
    ''' Moving to a tab puts focus on its first usable field: the address on the first tab; on the
    ''' second, default commission, then the credit account, then Button11, whichever is visible
    ''' first.
    ''' </summary>
    Private Sub TabControl1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TabControl1.SelectedIndexChanged
        If TabControl1.SelectedIndex = 0 Then
            txtAdd1.Focus()
        ElseIf TabControl1.SelectedIndex = 1 Then
            If txtDefComm.Visible = True Then
                txtDefComm.Focus()
            ElseIf txtSalesAccCredit.Visible = True Then
                txtSalesAccCredit.Focus()
            Else
                Button11.Focus()
            End If
        End If
    End Sub

    Private Sub DollarForm1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub DollarForm1_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs)
        MsgBox(Me.ActiveControl.Name)
    End Sub

    Private Sub txtDebitPurAcc_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDebitPurAcc.Leave

    End Sub

    Private Sub txtDebitPurAcc_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDebitPurAcc.Load

    End Sub

    ''' <summary>
    ''' F3 or Alt C opens frmAccount to add an account; Alt M or Ctrl M opens it to modify the
    ''' account named in the field. Master_F3 is cleared before the add, so an empty value after the
    ''' dialog means nothing was saved, and a non-empty Master_F3 or Master_AltM becomes the only
    ''' list item and the field text before being cleared.
    ''' </summary>
    Private Sub txtDebitPurAcc_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDebitPurAcc.Text_KeyDown

        If e.KeyCode = Keys.F3 Or (e.KeyCode = Keys.C And e.Alt = True) Then
            Dim NewF3 As New frmAccount
            NewF3.Master_F3New = True
            GlobalConstant.Master_F3 = "" : NewF3.KpBackScreen1.lblTitle.Text = "Account Master - Add"
            NewF3.ShowDialog(Me) : NewF3.Dispose()
            If GlobalConstant.Master_F3 = "" Then Exit Sub
            txtDebitPurAcc.ListBox1.Items.Clear()
            txtDebitPurAcc.ListBox1.Items.Add(GlobalConstant.Master_F3)
            txtDebitPurAcc.ListBox1.SelectedIndex = 0
            txtDebitPurAcc.TextBox1.Text = GlobalConstant.Master_F3
            GlobalConstant.Master_F3 = "" : GlobalConstant.Master_AltM = ""
        ElseIf (e.Alt = True And e.KeyCode = Keys.M) Or (e.Control = True And e.KeyCode = Keys.M) Then
            Dim NewF3 As New frmAccount
            NewF3.KpBackScreen1.lblTitle.Text = "Modify Account Group Master"
            ' The current text is resolved with type 2; the dialog reports the saved name in
            ' Master_AltM, and an empty value leaves the field as it was.
            NewF3.ModMasterCode = C_MS.MasterName2Code(txtDebitPurAcc.TextBox1.Text, 2)
            NewF3.ShowDialog(Me) : NewF3.Dispose()
            If GlobalConstant.Master_AltM = "" Then Exit Sub
            txtDebitPurAcc.ListBox1.Items.Clear()
            txtDebitPurAcc.ListBox1.Items.Add(GlobalConstant.Master_AltM)
            txtDebitPurAcc.ListBox1.SelectedIndex = 0
            txtDebitPurAcc.TextBox1.Text = GlobalConstant.Master_AltM
            GlobalConstant.Master_AltM = ""
        End If

    End Sub

    Private Sub txtFreezeComm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtFreezeComm.Load

    End Sub

    Private Sub txtFreezeComm_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtFreezeComm.Text_KeyDown

    End Sub

    Private Sub Button10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button10.Click
        ' Returns to the first tab.
        TabControl1.SelectTab(0)
    End Sub

    Private Sub Button11_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button11.Click
        ' Moves focus to Save; F2 saves only while Button11 is visible.
        cmdSave.Focus()
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' Moves to the second tab.
        TabControl1.SelectTab(1)
    End Sub

    Private Sub txtSalesAccCredit_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSalesAccCredit.Load

    End Sub

    ''' <summary>
    ''' Same add or modify flow through frmAccount and GlobalConstant as
    ''' txtDebitPurAcc_Text_KeyDown, feeding the credit account field.
    ''' </summary>
    Private Sub txtSalesAccCredit_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtSalesAccCredit.Text_KeyDown
        If e.KeyCode = Keys.F3 Or (e.KeyCode = Keys.C And e.Alt = True) Then
            Dim NewF3 As New frmAccount
            NewF3.Master_F3New = True
            GlobalConstant.Master_F3 = "" : NewF3.KpBackScreen1.lblTitle.Text = "Account Master - Add"
            NewF3.ShowDialog(Me) : NewF3.Dispose()
            If GlobalConstant.Master_F3 = "" Then Exit Sub
            txtSalesAccCredit.ListBox1.Items.Clear()
            txtSalesAccCredit.ListBox1.Items.Add(GlobalConstant.Master_F3)
            txtSalesAccCredit.ListBox1.SelectedIndex = 0
            txtSalesAccCredit.TextBox1.Text = GlobalConstant.Master_F3
            GlobalConstant.Master_F3 = "" : GlobalConstant.Master_AltM = ""
        ElseIf (e.Alt = True And e.KeyCode = Keys.M) Or (e.Control = True And e.KeyCode = Keys.M) Then
            Dim NewF3 As New frmAccount
            NewF3.KpBackScreen1.lblTitle.Text = "Modify Account Group Master"
            NewF3.ModMasterCode = C_MS.MasterName2Code(txtSalesAccCredit.TextBox1.Text, 2)
            NewF3.ShowDialog(Me) : NewF3.Dispose()
            If GlobalConstant.Master_AltM = "" Then Exit Sub
            txtSalesAccCredit.ListBox1.Items.Clear()
            txtSalesAccCredit.ListBox1.Items.Add(GlobalConstant.Master_AltM)
            txtSalesAccCredit.ListBox1.SelectedIndex = 0
            txtSalesAccCredit.TextBox1.Text = GlobalConstant.Master_AltM
            GlobalConstant.Master_AltM = ""
        End If
    End Sub

    Private Sub txtDebitSales_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDebitSales.Load

    End Sub

    ''' <summary>
    ''' Same add or modify flow as txtDebitPurAcc_Text_KeyDown, feeding the sales debit account
    ''' field.
    ''' </summary>
    Private Sub txtDebitSales_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDebitSales.Text_KeyDown
        If e.KeyCode = Keys.F3 Or (e.KeyCode = Keys.C And e.Alt = True) Then
            Dim NewF3 As New frmAccount
            NewF3.Master_F3New = True
            GlobalConstant.Master_F3 = "" : NewF3.KpBackScreen1.lblTitle.Text = "Account Master - Add"
            NewF3.ShowDialog(Me) : NewF3.Dispose()
            If GlobalConstant.Master_F3 = "" Then Exit Sub
            txtDebitSales.ListBox1.Items.Clear()
            txtDebitSales.ListBox1.Items.Add(GlobalConstant.Master_F3)
            txtDebitSales.ListBox1.SelectedIndex = 0
            txtDebitSales.TextBox1.Text = GlobalConstant.Master_F3
            GlobalConstant.Master_F3 = "" : GlobalConstant.Master_AltM = ""
        ElseIf (e.Alt = True And e.KeyCode = Keys.M) Or (e.Control = True And e.KeyCode = Keys.M) Then
            Dim NewF3 As New frmAccount
            NewF3.KpBackScreen1.lblTitle.Text = "Modify Account Group Master"
            NewF3.ModMasterCode = C_MS.MasterName2Code(txtDebitSales.TextBox1.Text, 2)
            NewF3.ShowDialog(Me) : NewF3.Dispose()
            If GlobalConstant.Master_AltM = "" Then Exit Sub
            txtDebitSales.ListBox1.Items.Clear()
            txtDebitSales.ListBox1.Items.Add(GlobalConstant.Master_AltM)
            txtDebitSales.ListBox1.SelectedIndex = 0
            txtDebitSales.TextBox1.Text = GlobalConstant.Master_AltM
            GlobalConstant.Master_AltM = ""
        End If
    End Sub

    Private Sub txtCommMode_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCommMode.Load

    End Sub

    ''' <summary>
    ''' The tax-applied field is shown only when the mode text is "Percentage" and the mode field
    ''' itself is visible.
    ''' </summary>
    Private Sub txtCommMode_Text_Change(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCommMode.Text_Change
        If txtCommMode.TextBox1.Text = "Percentage" And txtCommMode.Visible = True Then
            txtTaxAppliedOn.Visible = True
            lblCommApplied.Enabled = True

        Else
            txtTaxAppliedOn.Visible = False
            lblCommApplied.Enabled = False
        End If
    End Sub

    Private Sub txtTaxAppliedOn_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTaxAppliedOn.Load

    End Sub

    Private Sub txtSalemanType_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSalemanType.Load

    End Sub

    Private Sub KpListDefault1_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDebitReceiptMode.Load

    End Sub

    Private Sub txtDebitMode_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDebitMode.Load

    End Sub

    Private Sub txtDebitReceiptAcc_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDebitReceiptAcc.Load

    End Sub

    ''' <summary>
    ''' Same add or modify flow as txtDebitPurAcc_Text_KeyDown, feeding the receipt debit account
    ''' field.
    ''' </summary>
    Private Sub txtDebitReceiptAcc_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDebitReceiptAcc.Text_KeyDown
        If e.KeyCode = Keys.F3 Or (e.KeyCode = Keys.C And e.Alt = True) Then
            Dim NewF3 As New frmAccount
            NewF3.Master_F3New = True
            GlobalConstant.Master_F3 = "" : NewF3.KpBackScreen1.lblTitle.Text = "Account Master - Add"
            NewF3.ShowDialog(Me) : NewF3.Dispose()
            If GlobalConstant.Master_F3 = "" Then Exit Sub
            txtDebitReceiptAcc.ListBox1.Items.Clear()
            txtDebitReceiptAcc.ListBox1.Items.Add(GlobalConstant.Master_F3)
            txtDebitReceiptAcc.ListBox1.SelectedIndex = 0
            txtDebitReceiptAcc.TextBox1.Text = GlobalConstant.Master_F3
            GlobalConstant.Master_F3 = "" : GlobalConstant.Master_AltM = ""
        ElseIf (e.Alt = True And e.KeyCode = Keys.M) Or (e.Control = True And e.KeyCode = Keys.M) Then
            Dim NewF3 As New frmAccount
            NewF3.KpBackScreen1.lblTitle.Text = "Modify Account Group Master"
            NewF3.ModMasterCode = C_MS.MasterName2Code(txtDebitReceiptAcc.TextBox1.Text, 2)
            NewF3.ShowDialog(Me) : NewF3.Dispose()
            If GlobalConstant.Master_AltM = "" Then Exit Sub
            txtDebitReceiptAcc.ListBox1.Items.Clear()
            txtDebitReceiptAcc.ListBox1.Items.Add(GlobalConstant.Master_AltM)
            txtDebitReceiptAcc.ListBox1.SelectedIndex = 0
            txtDebitReceiptAcc.TextBox1.Text = GlobalConstant.Master_AltM
            GlobalConstant.Master_AltM = ""
        End If
    End Sub

    Private Sub txtDebitPaymentAcc_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDebitPaymentAcc.Load

    End Sub

    ''' <summary>
    ''' Same add or modify flow as txtDebitPurAcc_Text_KeyDown, feeding the payment debit account
    ''' field.
    ''' </summary>
    Private Sub txtDebitPaymentAcc_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDebitPaymentAcc.Text_KeyDown

        If e.KeyCode = Keys.F3 Or (e.KeyCode = Keys.C And e.Alt = True) Then
            Dim NewF3 As New frmAccount
            NewF3.Master_F3New = True
            GlobalConstant.Master_F3 = "" : NewF3.KpBackScreen1.lblTitle.Text = "Account Master - Add"
            NewF3.ShowDialog(Me) : NewF3.Dispose()
            If GlobalConstant.Master_F3 = "" Then Exit Sub
            txtDebitPaymentAcc.ListBox1.Items.Clear()
            txtDebitPaymentAcc.ListBox1.Items.Add(GlobalConstant.Master_F3)
            txtDebitPaymentAcc.ListBox1.SelectedIndex = 0
            txtDebitPaymentAcc.TextBox1.Text = GlobalConstant.Master_F3
            GlobalConstant.Master_F3 = "" : GlobalConstant.Master_AltM = ""
        ElseIf (e.Alt = True And e.KeyCode = Keys.M) Or (e.Control = True And e.KeyCode = Keys.M) Then
            Dim NewF3 As New frmAccount
            NewF3.KpBackScreen1.lblTitle.Text = "Modify Account Group Master"
            NewF3.ModMasterCode = C_MS.MasterName2Code(txtDebitPaymentAcc.TextBox1.Text, 2)
            NewF3.ShowDialog(Me) : NewF3.Dispose()
            If GlobalConstant.Master_AltM = "" Then Exit Sub
            txtDebitPaymentAcc.ListBox1.Items.Clear()
            txtDebitPaymentAcc.ListBox1.Items.Add(GlobalConstant.Master_AltM)
            txtDebitPaymentAcc.ListBox1.SelectedIndex = 0
            txtDebitPaymentAcc.TextBox1.Text = GlobalConstant.Master_AltM
            GlobalConstant.Master_AltM = ""
        End If

    End Sub

    ''' <summary>
    ''' Opens the history report with the current code as its only filter; for a new record that
    ''' code is 0.
    ''' </summary>
    Private Sub LblCheckListDetail_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles LblCheckListDetail.Click
        Dim NewFormRL As New frmReportLst
        NewFormRL.NewMasterType = "Mastercodehistory"
        NewFormRL.ReportFilters.Add(ModMasterCode)

        NewFormRL.ShowDialog(Me)
        NewFormRL.Dispose()
    End Sub

    Private Sub txtName_Text_KeyDown(sender As Object, e As KeyEventArgs) Handles txtName.Text_KeyDown
        ' F7 on an empty name fills in the name of the type 19 record with the highest code; a
        ' name already typed is left alone.
        If e.KeyCode = Keys.F7 And Len(Trim(txtName.TextBox1.Text)) = 0 Then


            Dim RPrvMaster As New ADODB.Recordset
            RPrvMaster.CursorLocation = ADODB.CursorLocationEnum.adUseClient

            RPrvMaster = C_EQ.RunSqlQueryReturn("SELECT top 1 Name FROM Master1  where mastertype =" & 19 & " order by code desc ", 1)
            ' With no records the name stays empty.
            If RPrvMaster.RecordCount > 0 Then
                txtName.TextBox1.Text = RPrvMaster.Fields("Name").Value

            End If
        End If
    End Sub
End Class
