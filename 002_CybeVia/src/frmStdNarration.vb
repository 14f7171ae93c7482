' Edits one standard narration master: a voucher type picked from a list, two long narrations and,
' for some voucher types, a short narration. Load fills the voucher-type list from edition and
' feature flags and applies user rights. When ModMasterCode is above zero, Load calls
' ModifyMaster_Load to fill the boxes through C_MConfig; the form stays disabled until Shown. Key
' presses arrive in KeyDown and clicks on the on-screen shortcut labels arrive in
' KpBackScreen1_ShortCutId, and both lead to the same save, copy/duplicate, paste and delete
' steps. cmdSave_Click turns the chosen type name into a numeric code and passes the record to
' C_MConfig.SetStandardNarrMaster, with shared globals such as CopiedMaster, YesNoClick and
' Master_F3 carrying clipboard, dialog and result state.
Imports GALRAZO

Public Class frmStdNarration

    ''' <summary>
    ''' Set to False by cmdSave_Click when a save finishes in create mode (F3CreateMaster); nothing
    ''' in this form sets it to True.
    ''' </summary>
    Public Master_F3New As Boolean
    ''' <summary>
    ''' Zero means a new entry and a value above zero is the master being edited; it drives which
    ''' shortcuts show, which right is checked, whether ModifyMaster_Load runs and whether save
    ''' closes the form. Duplicate and paste load from a code and then put this back to 0.
    ''' </summary>
    Public ModMasterCode As Long = 0 ' keep in mind while modifying the data
    ''' <summary>
    ''' When True, a successful save writes the chosen voucher-type name into the global Master_F3
    ''' and closes the form, so the caller can pick up what was just created.
    ''' </summary>
    Public F3CreateMaster As Boolean
    ''' <summary>
    ''' Set only by the F12 duplicate path on the new form it opens; Load then reads the source
    ''' master and resets ModMasterCode to 0, and the Add right rather than Modify decides whether
    ''' Save is allowed.
    ''' </summary>
    Public Master_Duplicate As Boolean
    Private Sub PageUp_MasterPrv()

    End Sub
    Private Sub PageDown_MasterNext()

    End Sub

    ''' <summary>
    ''' Copies the stored record for ModMasterCode into the four text boxes and, when both
    ''' user-detail and checklist options are on, builds a history label from the checklist table.
    ''' Callers set ModMasterCode first, because that value is both the record key and the checklist
    ''' vchcode filter.
    ''' </summary>
    Private Sub ModifyMaster_Load()
        Dim StdNarr As MasterConfig.udtMasterStdNarration
        ' The record's Name is the voucher-type text, so writing it into txtVchType also drives
        ' the short-narration visibility rules in txtVchType_Text_Change.
        StdNarr = C_MConfig.LoadStdNarration(ModMasterCode)

        txtNarration1.TextBox1.Text = StdNarr.LongNarrtion1
        txtNarration2.TextBox1.Text = StdNarr.LongNarrtion2
        txtShortNarr.TextBox1.Text = StdNarr.ShrtNarrtion
        txtVchType.TextBox1.Text = StdNarr.Name

        'Last Entry By User Detail
        If (confGeneralIxdatix.EnableUserDetailVchMaster And confGeneralIxdatix.EnableDataCheckList) = True Then
            ' The label is built as "(" + optional added part + optional separator + optional
            ' modified part + ")", for example "(Added By - U1  d1  ;   Modify By - U2  d2)". With
            ' no checklist rows it ends up as just "()".
            LblCheckListDetail.Visible = True
            LblCheckListDetail.Text = "("
            Dim RsMasterCodeAddModify As ADODB.Recordset
            RsMasterCodeAddModify = New ADODB.Recordset
            RsMasterCodeAddModify.CursorLocation = ADODB.CursorLocationEnum.adUseClient
            ' The method=1 row gives the creating user and date; only the first returned row is
            ' read. ModMasterCode is a Long, so the concatenated filter is always a number.
            RsMasterCodeAddModify = C_EQ.RunSqlQueryReturn("select username,entrydate from checklist where type=1 and method=1 and vchcode=" & ModMasterCode & "", 1)
            If RsMasterCodeAddModify.RecordCount > 0 Then
                LblCheckListDetail.Text = LblCheckListDetail.Text & "Added By - " & RsMasterCodeAddModify.Fields("username").Value & "  " & RsMasterCodeAddModify.Fields("entrydate").Value
            End If
            ' The label so far is "(" (length 1) unless the "Added By" text was appended, so the
            ' separator is added only after an added-by entry.
            If Len(Trim(LblCheckListDetail.Text)) > 5 Then LblCheckListDetail.Text = LblCheckListDetail.Text & "  ;  "
            ' The method=2 rows are the modifications; ordering by entrydate1 descending with top
            ' 1 keeps only the latest one.
            RsMasterCodeAddModify = C_EQ.RunSqlQueryReturn("select top 1 username,entrydate from checklist where type=1 and method=2 and vchcode=" & ModMasterCode & " order by entrydate1 desc", 1)
            If RsMasterCodeAddModify.RecordCount > 0 Then
                LblCheckListDetail.Text = LblCheckListDetail.Text & " Modify By - " & RsMasterCodeAddModify.Fields("username").Value & "  " & RsMasterCodeAddModify.Fields("entrydate").Value
            End If
            LblCheckListDetail.Text = LblCheckListDetail.Text & ")"
        Else
            ' When either option is off, the history line is hidden and clicking it is no longer
            ' possible.
            LblCheckListDetail.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Clears the shared bValidateTextBox flag while the pointer is over Quit and sets it back on
    ''' leave, so focus can leave a text box towards Quit with the flag off.
    ''' </summary>
    Private Sub cmdQuit_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdQuit.MouseEnter
        bValidateTextBox = False
    End Sub

    Private Sub cmdQuit_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdQuit.MouseLeave
        bValidateTextBox = True
    End Sub

    ''' <summary>
    ''' Runs when an on-screen shortcut label is chosen; it matches sender.text late-bound against
    ''' the exact captions Load gave the lbl_Short labels. Any caption change must be made in both
    ''' places or that action stops working.
    ''' </summary>
    Private Sub KpBackScreen1_ShortCutId(ByVal sender As Object, ByVal e As System.EventArgs) Handles KpBackScreen1.ShortCutId
        ' "F11 - Show List" has no branch here, so choosing that label does nothing in this
        ' handler.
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
        ElseIf sender.text = "Esc - Quit" Then
            Me.Close()
        ElseIf sender.text = "F2/Alt S - Save" Then
            ' The save is skipped while cmdSave is disabled, which covers both a missing right and
            ' a save already in progress.
            If Not cmdSave.Enabled Then Exit Sub
            cmdSave_Click(sender, e)
        ElseIf sender.text = "Alt C - Copy" Then

        ElseIf sender.text = "Alt V - Paste" Then
            ' CopiedMaster is the shared clipboard of master codes; 0 means nothing has been
            ' copied.
            If CopiedMaster = 0 Then
                frmMsgOk.MsgImg.Image = My.Resources.cry
                frmMsgOk.lblTitle.Text = "No Master Available !"
                frmMsgOk.lblMsg.Text = "No Master is available in Clip Board for copying."
                frmMsgOk.ShowDialog(Me)
                frmMsgOk.Dispose()
            ElseIf CopiedMaster > 0 Then
                ' YesNoClick is reset before the dialog so that closing it without a choice still
                ' reads as 0; the step below treats 0 and 27 as "do not paste".
                YesNoClick = 0
                frmMsgYesNo.MsgImg.Image = My.Resources.Question
                frmMsgYesNo.lblTitle.Text = "Paste Master ?"
                frmMsgYesNo.lblMsg.Text = C_MS.MasterCode2Name(CopiedMaster)
                frmMsgYesNo.ShowDialog(Me)
                frmMsgYesNo.Dispose()
                ' YesNoClick keeps the value from the dialog. A value other than 0 or 27 goes
                ' ahead with the paste.
                If YesNoClick = 0 Or YesNoClick = 27 Then Exit Sub
                ' ModMasterCode is set to the copied code only for the load, so the boxes and
                ' history label are filled from that master. Putting it back to 0 makes the next
                ' save go out with MasterCode 0, and the form is not closed after that save.
                ModMasterCode = CopiedMaster
                ModifyMaster_Load()
                ModMasterCode = 0
            End If

        ElseIf sender.text = "F12- Copy/Duplicate" Then
            ' The answer is preset to 1 before the Copy/Duplicate dialog; after it, 0 opens a
            ' duplicate form and 1 copies the current code to the clipboard.
            YesNoClick = 1
            frmMsgYesNo.tmpfocusNo = True
            frmMsgYesNo.MsgImg.Image = My.Resources.smile
            frmMsgYesNo.lblTitle.Text = "Alert"
            frmMsgYesNo.lblMsg.Text = "Select Option for Copy or Duplicate."
            frmMsgYesNo.cmdOk.Text = "Copy"
            frmMsgYesNo.cmdCancel.Text = "Duplicate"
            frmMsgYesNo.ShowDialog()
            frmMsgYesNo.Dispose()
            ' The duplicate path opens a second instance of this form on the same code with
            ' Master_Duplicate set. That instance loads the source data and then treats itself as
            ' a new entry. The source code is also put on the clipboard.
            If YesNoClick = 0 Then
                Dim NewMaster As frmStdNarration
                NewMaster = New frmStdNarration
                CopiedMaster = ModMasterCode ' Copy Master into Clipboard
                NewMaster.KpBackScreen1.lblTitle.Text = "Duplicate  Master"
                NewMaster.ModMasterCode = ModMasterCode ' Try "1" if error occured
                NewMaster.Master_Duplicate = True ' It is for Master Duplicate
                NewMaster.ShowDialog(Me)
                NewMaster.Dispose()
            ElseIf YesNoClick = 1 And ModMasterCode > 0 Then
                frmMsgOk.MsgImg.Image = My.Resources.smile
                frmMsgOk.lblTitle.Text = "Master Copied !"
                frmMsgOk.lblMsg.Text = "Master Copied to Clip Board."
                frmMsgOk.ShowDialog(Me)
                frmMsgOk.Dispose()
                CopiedMaster = ModMasterCode ' Copy Master into Clipboard
            End If

        ElseIf sender.text = "F8/Alt D - Delete" And ModMasterCode > 0 Then

            ' Codes below 1390 are refused with the "predefined master" message. Only codes from
            ' 1390 up reach the confirm-and-delete branch.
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
                If YesNoClick = 0 Or YesNoClick = 27 Then Exit Sub
                ' After MasterStuctures.DeleteMaster the form closes, so nothing is left showing a
                ' deleted record. This path checks only ModMasterCode > 0; the key path in KeyDown
                ' also requires Delete and Modify rights.
                MasterStuctures.DeleteMaster(ModMasterCode, 0)
                Me.Close()
            End If

        End If
    End Sub

    ''' <summary>
    ''' Keys are ignored while the form is disabled, which is the case from Load until Shown.
    ''' Otherwise a key is first passed to KpBackScreen1 through its ShortcutUniverse text, and then
    ''' the form's own key table below is checked.
    ''' </summary>
    Private Sub frmStdNarration_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If Not Me.Enabled Then
            e.SuppressKeyPress = True
            e.Handled = True
            Exit Sub
        End If

        ' The lookup key is the Alt or Control flag concatenated with the key code. For example,
        ' Alt+V with Alt down forms "True" followed by the numeric code of V. A match is handed to
        ' the back screen prefixed with "True", and this handler stops there.
        If ShortcutUniverse(e.Alt & e.KeyCode) Or ShortcutUniverse(e.Control & e.KeyCode) Then
            If Not cmdQuit.Enabled Then Exit Sub
            KpBackScreen1.ShortcutUniverse.Text = "True" & e.KeyCode
            Exit Sub
        ElseIf Not Me.ActiveControl.GetType().Name = "KPListBox" And Not Me.ActiveControl.GetType().Name = "KPGridW" Then

            ' For other keys the code goes to the back screen as well, except when a KPListBox or
            ' KPGridW has focus; in every case processing then continues below. While cmdQuit is
            ' disabled during a save, this and most branches below do nothing.
            If Not cmdQuit.Enabled Then Exit Sub
            KpBackScreen1.ShortcutUniverse.Text = e.KeyCode
        End If

        If e.KeyCode = Keys.F1 And e.Alt = True Then
            frmMsgOk.MsgImg.Image = My.Resources.Question
            frmMsgOk.lblTitle.Text = "Alert !"
            frmMsgOk.lblMsg.Text = "Help file Coming Soon."
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()

        ElseIf e.KeyCode = Keys.V And e.Alt = True Then
            ' Same paste flow as the "Alt V - Paste" label in KpBackScreen1_ShortCutId, with the
            ' extra rule that nothing happens while a save is running.
            If Not cmdQuit.Enabled Then Exit Sub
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
                ' The code is set only for the load and then put back to 0, so the pasted data is
                ' saved as a new master.
                ModMasterCode = CopiedMaster
                ModifyMaster_Load()
                ModMasterCode = 0
            End If

        ElseIf e.KeyCode = Keys.F12 And e.Alt = False Then
            ' Unlike the label path, YesNoClick is not preset here, so the branch taken below
            ' depends on what the dialog leaves in it.
            If Not cmdQuit.Enabled Then Exit Sub
            frmMsgYesNo.tmpfocusNo = True
            frmMsgYesNo.MsgImg.Image = My.Resources.smile
            frmMsgYesNo.lblTitle.Text = "Alert"
            frmMsgYesNo.lblMsg.Text = "Select Option for Copy or Duplicate."
            frmMsgYesNo.cmdOk.Text = "Copy"
            frmMsgYesNo.cmdCancel.Text = "Duplicate"
            frmMsgYesNo.ShowDialog()
            frmMsgYesNo.Dispose()
            ' A 0 answer opens a modal duplicate form on the current code and also places that
            ' code on the clipboard.
            If YesNoClick = 0 Then
                Dim NewMaster As frmStdNarration
                NewMaster = New frmStdNarration
                CopiedMaster = ModMasterCode ' Copy Master into Clipboard
                NewMaster.KpBackScreen1.lblTitle.Text = "Duplicate  Master"
                NewMaster.ModMasterCode = ModMasterCode ' Try "1" if error occured
                NewMaster.Master_Duplicate = True ' It is for Master Duplicate
                NewMaster.ShowDialog(Me)
                NewMaster.Dispose()
            ElseIf YesNoClick = 1 And ModMasterCode > 0 Then
                frmMsgOk.MsgImg.Image = My.Resources.smile
                frmMsgOk.lblTitle.Text = "Master Copied !"
                frmMsgOk.lblMsg.Text = "Master Copied to Clip Board."
                frmMsgOk.ShowDialog(Me)
                frmMsgOk.Dispose()
                CopiedMaster = ModMasterCode ' Copy Master into Clipboard
            End If

        ElseIf (e.KeyCode = Keys.D And e.Alt = True Or e.KeyCode = Keys.F8) And _
                ModMasterCode > 0 And _
                ConfUserControl.MasterDetails.StandardNarration_Delete And _
                ConfUserControl.MasterDetails.StandardNarration_Modify Then
            ' The condition above already requires ModMasterCode > 0 and both Delete and Modify
            ' rights. And binds tighter than Or, so the key test reads as (Alt+D) or F8.
            If Not cmdQuit.Enabled Then Exit Sub
            ' Same 1390 floor as the label path; codes under it get the refusal message only.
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
                If YesNoClick = 0 Or YesNoClick = 27 Then Exit Sub
                ' The master is deleted with second argument 0 and the form closes straight away.
                MasterStuctures.DeleteMaster(ModMasterCode, 0)
                Me.Close()
            End If

        ElseIf e.KeyCode = Keys.Escape Then
            ' Escape clears the shared Master_F3 and Master_AltM results and closes without
            ' asking. A caller waiting on Master_F3 therefore sees an empty name.
            If Not cmdQuit.Enabled Then Exit Sub
            Master_F3 = ""
            Master_AltM = ""
            Me.Close()

        ElseIf e.KeyCode = Keys.Escape Then
            If Not cmdQuit.Enabled Then Exit Sub
            Master_F3 = ""
            Master_AltM = ""
            YesNoClick = 0
            frmMsgYesNo.MsgImg.Image = My.Resources.AutoNo
            frmMsgYesNo.lblTitle.Text = "Quit"
            frmMsgYesNo.lblMsg.Text = "Do you want to quit ?"
            frmMsgYesNo.ShowDialog(Me)
            frmMsgYesNo.Dispose()
            If YesNoClick = 1 Then Me.Close()

        ElseIf e.KeyCode = Keys.S And e.Alt = True Or e.KeyCode = Keys.F2 Then
            ' As written, this reads (Alt+S) or F2, because And is evaluated before Or.
            If Not cmdSave.Enabled Then Exit Sub
            cmdSave_Click(sender, e)

        ElseIf e.KeyCode = Keys.PageUp Then
            ' PageUp and PageDown call PageUp_MasterPrv and PageDown_MasterNext, which have empty
            ' bodies.
            If Not cmdQuit.Enabled Then Exit Sub
            PageUp_MasterPrv()

        ElseIf e.KeyCode = Keys.PageDown Then
            If Not cmdQuit.Enabled Then Exit Sub
            PageDown_MasterNext()

        End If
    End Sub

    ''' <summary>
    ''' Sets up shortcut captions, rights, layout and the voucher-type list, then loads an existing
    ''' master if one was given. The steps run in this order because the list must be filled and
    ''' rights applied before ModifyMaster_Load writes the type name.
    ''' </summary>
    Private Sub frmStdNarration_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' The form is disabled here and enabled again in Shown. KeyDown checks this, so key
        ' presses during setup are dropped.
        Me.Enabled = False
        KpBackScreen1.lbl_Short1.Text = "Alt F1 - Help"
        KpBackScreen1.lbl_Short2.Text = "Esc - Quit"
        KpBackScreen1.lbl_Short3.Text = "F2/Alt S - Save"
        KpBackScreen1.lbl_Short4.Text = "F8/Alt D - Delete"
        KpBackScreen1.lbl_Short5.Text = "F12- Copy/Duplicate"
        KpBackScreen1.lbl_Short6.Text = "Alt V - Paste"
        KpBackScreen1.lbl_Short7.Text = "F11 - Show List"
        KpBackScreen1.lbl_Short8.Text = "Alt F - Configuration"
        '------
        KpBackScreen1.lbl_Short8.Visible = True
        KpBackScreen1.lbl_Short7.Visible = True
        KpBackScreen1.lbl_Short1.Visible = True
        KpBackScreen1.lbl_Short2.Visible = True
        KpBackScreen1.lbl_Short3.Visible = True
        KpBackScreen1.lbl_Short6.Visible = True
        KpBackScreen1.lbl_Short4.Visible = False
        ' Delete and Copy/Duplicate captions are shown only for an existing master. lbl_Short4 is
        ' set again after the rights check below, which overrides this.
        If ModMasterCode > 0 Then
            KpBackScreen1.lbl_Short4.Visible = True
            KpBackScreen1.lbl_Short5.Visible = True
        End If
        '---- User Control checking
        If ConfUserControl.MasterDetails.StandardNarration_Modify = False And ModMasterCode > 0 Then
            ' Editing an existing master needs the Modify right. A new entry or a duplicate needs
            ' the Add right. A duplicate still has its source code here, so it falls into the
            ' first branch when Modify is missing.
            cmdSave.Enabled = False
            KpBackScreen1.lbl_Short3.Visible = False
        ElseIf ConfUserControl.MasterDetails.StandardNarration_Add = False And (ModMasterCode = 0 Or Master_Duplicate = True) Then
            cmdSave.Enabled = False
            KpBackScreen1.lbl_Short3.Visible = False
        End If

        ' The Delete caption is shown only when the user has both Delete and Modify rights and a
        ' saved master is open, matching the key condition in KeyDown.
        KpBackScreen1.lbl_Short4.Visible = False
        If ConfUserControl.MasterDetails.StandardNarration_Delete And ConfUserControl.MasterDetails.StandardNarration_Modify And ModMasterCode > 0 Then
            KpBackScreen1.lbl_Short4.Visible = True
        End If
        ' Without the List right the "Alt F - Configuration" caption is hidden; the label path for
        ' that caption still exists in KpBackScreen1_ShortCutId.
        If Not ConfUserControl.MasterDetails.StandardNarration_List Then
            KpBackScreen1.lbl_Short8.Visible = False
        End If

        KpBackScreen1.frm = Me
        ' The form fills the screen width and sits 22 pixels from the top, with 112 pixels taken
        ' off the screen height.
        Me.Height = ScreenHeight - 112
        Me.Width = ScreenWidth
        Me.Left = 0
        Me.Top = 22
        KpBackScreen1.Left = 0
        KpBackScreen1.Top = 0
        KpBackScreen1.BackGroundScreen.Height = 300
        '----
        KpBackScreen1.TopGrpBox.BackColor = Color.FromArgb(64, 128, 200)
        KpBackScreen1.LeftGrpBox.BackColor = Color.FromArgb(64, 128, 200)
        KpBackScreen1.BottomGrp.BackColor = Color.FromArgb(64, 128, 200)
        KpBackScreen1.BackGroundScreen.BackColor = Color.FromArgb(235, 235, 250)
        Me.BackColor = Color.FromArgb(235, 235, 250)


        ' This list is for Vouchers in which we can enter Narration at line level
        If Basic_Edition <= CurrentEdition Then txtVchType.ListBox1.Items.Add("Contra")
        ' Each voucher type is added only when CurrentEdition is at or above the stated edition
        ' constant, and some also need an inventory feature flag. For example, "Gate Pass IN"
        ' needs both ERP_Edition or above and EnableGatePassSystem. The captions must match the
        ' names in txtVchType_Text_Change and cmdSave_Click exactly, or no code is chosen for
        ' them.
        If Basic_Edition <= CurrentEdition Then txtVchType.ListBox1.Items.Add("Credit Note (W/o Qty.)")
        If Basic_Edition <= CurrentEdition Then txtVchType.ListBox1.Items.Add("Debit Note (W/o Qty.)")
        If (ERP_Edition <= CurrentEdition) And (confInventoryIxdatix.EnableGatePassSystem) Then txtVchType.ListBox1.Items.Add("Gate Pass IN")
        If (ERP_Edition <= CurrentEdition) And (confInventoryIxdatix.EnableGatePassSystem) Then txtVchType.ListBox1.Items.Add("Gate Pass Out")
        If (ERP_Edition <= CurrentEdition) And (confInventoryIxdatix.EnableIndent) Then txtVchType.ListBox1.Items.Add("Indent")
        If Basic_Edition <= CurrentEdition Then txtVchType.ListBox1.Items.Add("Journal")
        If STANDARD_Edition <= CurrentEdition Then txtVchType.ListBox1.Items.Add("Material Issue to Party")
        If STANDARD_Edition <= CurrentEdition Then txtVchType.ListBox1.Items.Add("Material Received from Party")
        If (STANDARD_Edition <= CurrentEdition) And (confInventoryIxdatix.EnablePackingList) Then txtVchType.ListBox1.Items.Add("Packing List")
        If Basic_Edition <= CurrentEdition Then txtVchType.ListBox1.Items.Add("Payment")
        If (STANDARD_Edition <= CurrentEdition) And (confInventoryIxdatix.EnableManufactureFeatures) Then txtVchType.ListBox1.Items.Add("Production Voucher")
        If Basic_Edition <= CurrentEdition Then txtVchType.ListBox1.Items.Add("Purchase")
        If (STANDARD_Edition <= CurrentEdition) And (confInventoryIxdatix.EnablePurcQuotation) Then txtVchType.ListBox1.Items.Add("Purchase Quotations")
        If (STANDARD_Edition <= CurrentEdition) And (confInventoryIxdatix.EnablePurcOrder) Then txtVchType.ListBox1.Items.Add("Purchase Orders")
        If Basic_Edition <= CurrentEdition Then txtVchType.ListBox1.Items.Add("Purchase Return")
        If STANDARD_Edition <= CurrentEdition Then txtVchType.ListBox1.Items.Add("Pysical Stock Taking")
        If NANO_Edition <= CurrentEdition Then txtVchType.ListBox1.Items.Add("Sales")
        If (STANDARD_Edition <= CurrentEdition) And (confInventoryIxdatix.EnableSalePurOrder) Then txtVchType.ListBox1.Items.Add("Sales Orders")
        If Basic_Edition <= CurrentEdition Then txtVchType.ListBox1.Items.Add("Sales Return")
        If (STANDARD_Edition <= CurrentEdition) And (confInventoryIxdatix.EnableSalePurcQuotation) Then txtVchType.ListBox1.Items.Add("Sales Quotations")
        If NANO_Edition <= CurrentEdition Then txtVchType.ListBox1.Items.Add("Stock Journal")
        If Basic_Edition <= CurrentEdition Then txtVchType.ListBox1.Items.Add("Stock Transfer")
        If Basic_Edition <= CurrentEdition Then txtVchType.ListBox1.Items.Add("Receipt")
        If (STANDARD_Edition <= CurrentEdition) And (confInventoryIxdatix.EnableManufactureFeatures) Then txtVchType.ListBox1.Items.Add("Un-Assemble Voucher")
        If (ERP_Edition <= CurrentEdition) And (confInventoryIxdatix.EnableWorkOrder) And (confInventoryIxdatix.EnableManufactureFeatures) Then txtVchType.ListBox1.Items.Add("Work Order")
        If (ERP_Edition <= CurrentEdition) And (confInventoryIxdatix.EnableInternalChalanSystem) Then txtVchType.ListBox1.Items.Add("Internal Challan Issue")
        If (ERP_Edition <= CurrentEdition) And (confInventoryIxdatix.EnableInternalChalanSystem) Then txtVchType.ListBox1.Items.Add("Internal Challan Receipt")
        ' Loading happens after the list is filled, so the stored name is written into a box whose
        ' list is already set.
        If ModMasterCode > 0 Then
            ModifyMaster_Load()
        End If
        ' For a duplicate the data has been read from the source, so the code is cleared. The save
        ' then goes out with MasterCode 0, and cmdSave_Click keeps the form open afterwards.
        If Master_Duplicate Then ModMasterCode = 0
    End Sub

    ''' <summary>
    ''' Asks before closing and closes only on a non-zero answer.
    ''' </summary>
    Private Sub cmdQuit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdQuit.Click
        ' The shared results are cleared before the question, so they stay empty even if the user
        ' chooses to stay.
        Master_F3 = ""
        Master_AltM = ""
        YesNoClick = 0
        frmMsgYesNo.MsgImg.Image = My.Resources.save
        frmMsgYesNo.lblTitle.Text = "Quit ?"
        frmMsgYesNo.lblMsg.Text = "Do you want to quit ?"
        frmMsgYesNo.ShowDialog(Me)
        frmMsgYesNo.Dispose()
        ' YesNoClick is 0 when the user declines or the dialog closes without a choice, so the
        ' form stays open in both cases.
        If YesNoClick = 0 Then Exit Sub
        Me.Close()
    End Sub

    ''' <summary>
    ''' Shows the short-narration box and its label for Contra, Credit Note (W/o Qty.), Debit Note
    ''' (W/o Qty.), Indent, Journal and Receipt, and hides them for the other listed names.
    ''' </summary>
    Private Sub txtVchType_Text_Change(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtVchType.Text_Change
        ' Text matching no branch, such as the empty string left after a save, leaves visibility
        ' as it was. A hidden short box still keeps its text, which is checked and saved by
        ' cmdSave_Click.
        If txtVchType.TextBox1.Text = "Contra" Then
            txtShortNarr.Visible = True
            lblShortNarr.Visible = True
        ElseIf txtVchType.TextBox1.Text = "Credit Note (W/o Qty.)" Then
            txtShortNarr.Visible = True
            lblShortNarr.Visible = True
        ElseIf txtVchType.TextBox1.Text = "Debit Note (W/o Qty.)" Then
            txtShortNarr.Visible = True
            lblShortNarr.Visible = True
        ElseIf txtVchType.TextBox1.Text = "Gate Pass IN" Then
            txtShortNarr.Visible = False
            lblShortNarr.Visible = False
        ElseIf txtVchType.TextBox1.Text = "Gate Pass Out" Then
            txtShortNarr.Visible = False
            lblShortNarr.Visible = False
        ElseIf txtVchType.TextBox1.Text = "Indent" Then
            txtShortNarr.Visible = True
            lblShortNarr.Visible = True
        ElseIf txtVchType.TextBox1.Text = "Journal" Then
            txtShortNarr.Visible = True
            lblShortNarr.Visible = True
        ElseIf txtVchType.TextBox1.Text = "Material Issue to Party" Then
            txtShortNarr.Visible = False
            lblShortNarr.Visible = False
        ElseIf txtVchType.TextBox1.Text = "Material Received from Party" Then
            txtShortNarr.Visible = False
            lblShortNarr.Visible = False
        ElseIf txtVchType.TextBox1.Text = "Packing List" Then
            txtShortNarr.Visible = False
            lblShortNarr.Visible = False

        ElseIf txtVchType.TextBox1.Text = "Production Voucher" Then
            txtShortNarr.Visible = False
            lblShortNarr.Visible = False
        ElseIf txtVchType.TextBox1.Text = "Purchase" Then
            txtShortNarr.Visible = False
            lblShortNarr.Visible = False
        ElseIf txtVchType.TextBox1.Text = "Purchase Quotations" Then
            txtShortNarr.Visible = False
            lblShortNarr.Visible = False
        ElseIf txtVchType.TextBox1.Text = "Purchase Requisition" Then
            txtShortNarr.Visible = False
            lblShortNarr.Visible = False
        ElseIf txtVchType.TextBox1.Text = "Purchase Orders" Then
            txtShortNarr.Visible = False
            lblShortNarr.Visible = False
        ElseIf txtVchType.TextBox1.Text = "Purchase Return" Then
            txtShortNarr.Visible = False
            lblShortNarr.Visible = False
        ElseIf txtVchType.TextBox1.Text = "Pysical Stock Taking" Then
            txtShortNarr.Visible = False
            lblShortNarr.Visible = False

        ElseIf txtVchType.TextBox1.Text = "Quality Check Material In" Then
            txtShortNarr.Visible = False
            lblShortNarr.Visible = False
        ElseIf txtVchType.TextBox1.Text = "Quality Check Material Out" Then
            txtShortNarr.Visible = False
            lblShortNarr.Visible = False
        ElseIf txtVchType.TextBox1.Text = "Sales" Then
            txtShortNarr.Visible = False
            lblShortNarr.Visible = False
        ElseIf txtVchType.TextBox1.Text = "Sales Orders" Then
            txtShortNarr.Visible = False
            lblShortNarr.Visible = False
        ElseIf txtVchType.TextBox1.Text = "Sales Return" Then
            txtShortNarr.Visible = False
            lblShortNarr.Visible = False
        ElseIf txtVchType.TextBox1.Text = "Sales Quotations" Then
            txtShortNarr.Visible = False
            lblShortNarr.Visible = False
        ElseIf txtVchType.TextBox1.Text = "Stock Journal" Then
            txtShortNarr.Visible = False
            lblShortNarr.Visible = False
        ElseIf txtVchType.TextBox1.Text = "Stock Transfer" Then
            txtShortNarr.Visible = False
            lblShortNarr.Visible = False
        ElseIf txtVchType.TextBox1.Text = "Receipt" Then
            txtShortNarr.Visible = True
            lblShortNarr.Visible = True
        ElseIf txtVchType.TextBox1.Text = "Un-Assemble Voucher" Then
            txtShortNarr.Visible = False
            lblShortNarr.Visible = False
        ElseIf txtVchType.TextBox1.Text = "Work Order" Then
            txtShortNarr.Visible = False
            lblShortNarr.Visible = False
        ElseIf txtVchType.TextBox1.Text = "Internal Challan Issue" Then
            txtShortNarr.Visible = False
            lblShortNarr.Visible = False
        ElseIf txtVchType.TextBox1.Text = "Internal Challan Receipt" Then
            txtShortNarr.Visible = False
            lblShortNarr.Visible = False
        End If
    End Sub

    Private Sub cmdSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        ' A user without the Modify right cannot save over an existing master. New entries were
        ' already gated by the Add right in Load, which disabled cmdSave.
        If ConfUserControl.MasterDetails.StandardNarration_Modify = False And ModMasterCode > 0 Then
            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.cry
            frmMsgOk.lblTitle.Text = "Warning"
            frmMsgOk.lblMsg.Text = "You are not authorized to Modify this master."
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            Exit Sub
        ElseIf Len(Trim(txtNarration1.TextBox1.Text)) = 0 And Len(Trim(txtNarration2.TextBox1.Text)) = 0 And Len(Trim(txtShortNarr.TextBox1.Text)) = 0 Then
            ' All three boxes are trimmed, so text made only of spaces counts as blank. One
            ' non-blank box, even the hidden short one, is enough to save.
            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.cry
            frmMsgOk.lblTitle.Text = "Warning"
            frmMsgOk.lblMsg.Text = "Blank Narration can't be saved."
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            txtNarration1.Focus()
            Exit Sub
        End If

        ' Both buttons are disabled for the duration of the save. KeyDown and the label path check
        ' these flags, so a second save or a quit cannot start while this one runs.
        cmdSave.Enabled = False
        cmdQuit.Enabled = False
        Dim StdNarr As MasterConfig.udtMasterStdNarration
        ' MasterCode 0 is sent for new, pasted and duplicated entries; an existing master keeps
        ' its own code.
        StdNarr.MasterCode = ModMasterCode
        StdNarr.Name = txtVchType.TextBox1.Text

        ' Each voucher-type caption maps to a fixed numeric code, for example "Contra" gives 15
        ' and "Sales" gives 9. A name matching no branch leaves Vchtype unassigned by this method.
        If txtVchType.TextBox1.Text = "Contra" Then
            StdNarr.Vchtype = 15
        ElseIf txtVchType.TextBox1.Text = "Credit Note (W/o Qty.)" Then
            StdNarr.Vchtype = 18
        ElseIf txtVchType.TextBox1.Text = "Debit Note (W/o Qty.)" Then
            StdNarr.Vchtype = 17
        ElseIf txtVchType.TextBox1.Text = "Gate Pass IN" Then
            StdNarr.Vchtype = 28
        ElseIf txtVchType.TextBox1.Text = "Gate Pass Out" Then
            StdNarr.Vchtype = 29
        ElseIf txtVchType.TextBox1.Text = "Indent" Then
            StdNarr.Vchtype = 31
        ElseIf txtVchType.TextBox1.Text = "Journal" Then
            StdNarr.Vchtype = 16
        ElseIf txtVchType.TextBox1.Text = "Material Issue to Party" Then
            StdNarr.Vchtype = 11
        ElseIf txtVchType.TextBox1.Text = "Material Received from Party" Then
            StdNarr.Vchtype = 4
        ElseIf txtVchType.TextBox1.Text = "Packing List" Then
            StdNarr.Vchtype = 35
        ElseIf txtVchType.TextBox1.Text = "Payment" Then
            StdNarr.Vchtype = 19
        ElseIf txtVchType.TextBox1.Text = "Production Voucher" Then
            StdNarr.Vchtype = 6
        ElseIf txtVchType.TextBox1.Text = "Purchase" Then
            StdNarr.Vchtype = 2
        ElseIf txtVchType.TextBox1.Text = "Purchase Quotations" Then
            StdNarr.Vchtype = 27
        ElseIf txtVchType.TextBox1.Text = "Purchase Requisition" Then
            StdNarr.Vchtype = 32
        ElseIf txtVchType.TextBox1.Text = "Purchase Orders" Then
            StdNarr.Vchtype = 13
        ElseIf txtVchType.TextBox1.Text = "Purchase Return" Then
            StdNarr.Vchtype = 10
        ElseIf txtVchType.TextBox1.Text = "Pysical Stock Taking" Then
            StdNarr.Vchtype = 36

        ElseIf txtVchType.TextBox1.Text = "Quality Check Material In" Then
            StdNarr.Vchtype = 33
        ElseIf txtVchType.TextBox1.Text = "Quality Check Material Out" Then
            StdNarr.Vchtype = 34
        ElseIf txtVchType.TextBox1.Text = "Sales" Then
            StdNarr.Vchtype = 9
        ElseIf txtVchType.TextBox1.Text = "Sales Orders" Then
            StdNarr.Vchtype = 12
        ElseIf txtVchType.TextBox1.Text = "Sales Return" Then
            StdNarr.Vchtype = 3
        ElseIf txtVchType.TextBox1.Text = "Sales Quotations" Then
            StdNarr.Vchtype = 26
        ElseIf txtVchType.TextBox1.Text = "Stock Journal" Then
            StdNarr.Vchtype = 8
        ElseIf txtVchType.TextBox1.Text = "Stock Transfer" Then
            StdNarr.Vchtype = 5
        ElseIf txtVchType.TextBox1.Text = "Receipt" Then
            StdNarr.Vchtype = 14
        ElseIf txtVchType.TextBox1.Text = "Un-Assemble Voucher" Then
            StdNarr.Vchtype = 7
        ElseIf txtVchType.TextBox1.Text = "Work Order" Then
            StdNarr.Vchtype = 30
        ElseIf txtVchType.TextBox1.Text = "Internal Challan Issue" Then
            StdNarr.Vchtype = 40
        ElseIf txtVchType.TextBox1.Text = "Internal Challan Receipt" Then
            StdNarr.Vchtype = 41
        End If
        ' The narrations are copied into the record before the boxes are cleared below. Clearing
        ' first would save empty text.
        StdNarr.LongNarrtion1 = txtNarration1.TextBox1.Text
        StdNarr.LongNarrtion2 = txtNarration2.TextBox1.Text
        StdNarr.ShrtNarrtion = txtShortNarr.TextBox1.Text
        ' The boxes are emptied and focus returns to the voucher type, ready for the next entry
        ' when the form stays open.
        txtVchType.TextBox1.Text = ""
        txtNarration1.TextBox1.Text = ""
        txtNarration2.TextBox1.Text = ""
        txtShortNarr.TextBox1.Text = ""
        txtVchType.Focus()
        ' The narration texts are also left in shared globals for whoever opened this form.
        Master_F3_LongNarr1 = StdNarr.LongNarrtion1
        Master_F3_LongNarr2 = StdNarr.LongNarrtion2
        Master_F3_ShortNarr = StdNarr.ShrtNarrtion
        ' The record goes to C_MConfig together with CurrentUser.
        C_MConfig.SetStandardNarrMaster(StdNarr, CurrentUser) 'It will save Narration in Default Narration Master

        ' When opened to create a master, the caller gets the voucher type name in Master_F3 and
        ' the form closes.
        If F3CreateMaster Then
            ' Me.Close does not leave this method, so the lines below still run on a closing form.
            Master_F3 = StdNarr.Name
            Master_F3New = False
            Me.Close()
        End If
        ' Saving an existing master ends the edit. A new entry keeps the form open, and the
        ' buttons are re-enabled for the next one.
        If ModMasterCode > 0 Then Me.Close()
        cmdSave.Enabled = True
        cmdQuit.Enabled = True
    End Sub

    ''' <summary>
    ''' Opens the master-code history report filtered on ModMasterCode. After a paste or duplicate
    ''' that value is 0, even though the label shows the source's history.
    ''' </summary>
    Private Sub LblCheckListDetail_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LblCheckListDetail.Click
        Dim frmRprtLst As New frmReportLst
        frmRprtLst.NewMasterType = "Mastercodehistory"
        frmRprtLst.ReportFilters.Add(ModMasterCode)
        frmRprtLst.ShowDialog(Me)
        frmRprtLst.Dispose()
    End Sub

    Private Sub frmStdNarration_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        ' Pending messages, such as painting, are processed first, and only then are key presses
        ' accepted by KeyDown.
        System.Windows.Forms.Application.DoEvents()
        Me.Enabled = True
    End Sub

    Private Sub txtVchType_Load(sender As Object, e As EventArgs) Handles txtVchType.Load

    End Sub
End Class
