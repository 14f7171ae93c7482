' Creates or edits one TDS/TCS category master (master type 201): a name, a section code, a date
' and a grid of up to 16 rows, each pairing a payee category with a threshold limit and two
' percentage rates. The Load handler builds the grid and, when ModMasterCode is above zero, fills
' it through ModifyMaster_Load. cmdSave_Click validates the form, packs the rows into a
' udtMasterTDS, passes it to C_MConfig.SetTDSMaster and then clears the form for a new entry. Grid
' values are entered through overlay editors (LstPayeeCategory or txtAmt) placed over the current
' cell and written back on Enter. Keyboard shortcuts and the shortcut labels on KpBackScreen1
' reach the same save, delete, list and copy actions, which report to the user through the shared
' frmMsgOk and frmMsgYesNo dialogs and the global YesNoClick.
Imports CybeVia.NewGlobalConstant

Public Class frmTDS_TCS

    Public Master_F3New As Boolean
    ''' <summary>
    ''' Code of the master shown in the form, with 0 meaning a new master. Save, delete, paging,
    ''' copy and the checklist queries all key off it, and it is reset to 0 after each save and for
    ''' a duplicate.
    ''' </summary>
    Public ModMasterCode As Integer = 0
    ''' <summary>
    ''' Set by the caller before ShowDialog. Load then fills the form from ModMasterCode and resets
    ''' that code to 0, so saving creates a new master.
    ''' </summary>
    Public Master_Duplicate As Boolean

    ''' <summary>
    ''' Grid column indexes used by the save and editor code. ModifyMaster_Load writes to the
    ''' literal columns 0 to 3 instead, so changing the column order means changing those literals
    ''' too. tmpGrdIndex becomes the grid's column count in Load, so it must stay one past the
    ''' highest index.
    ''' </summary>
    Private GrdTag_PayeeCategory As Integer = 0
    Private GrdTag_ThresholdLimit As Integer = 1
    Private GrdTag_TDSWithPan As Integer = 2
    Private GrdTag_TDSWithoutPan As Integer = 3
    Private tmpGrdIndex As Integer = 4

    ''' <summary>
    ''' Handles KpBackScreen1's ShortCutId event, whose sender carries a shortcut label's text. Each
    ''' string compared here must match exactly the text given to lbl_Short1 to lbl_Short8 in the
    ''' Load handler, or that action is never reached.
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
        ElseIf sender.text = "Alt V - Paste" Then
        ElseIf sender.text = "F11 - Show List" Then
            ' 201 is this form's master type. The same number is used for the list window, the
            ' name lookups and the F7 query.
            frmMasterList.NewMasterType = 201
            frmMasterList.ShowDialog(Me)
            frmMasterList.Dispose()
        ElseIf sender.text = "Esc - Quit" Then
            Me.Close()
        ElseIf sender.text = "F2/Alt S - Save" Then
            If cmdSave.Enabled = False Then Exit Sub
            cmdSave_Click(sender, e)
        ElseIf sender.text = "F12- Copy/Duplicate" Then
            ' YesNoClick is preset to 1 and read back after the dialog. A 0 opens a second
            ' instance of this form as a duplicate of the current master. A 1 with a loaded master
            ' only stores its code in CopiedMaster.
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
                ' The duplicate gets the current code so its Load handler reads the same master
                ' before clearing the code.
                Dim mFrm As New frmTDS_TCS
                CopiedMaster = Me.ModMasterCode
                mFrm.KpBackScreen1.lblTitle.Text = "Duplicate  Master"
                mFrm.ModMasterCode = Me.ModMasterCode
                mFrm.Master_Duplicate = True
                mFrm.ShowDialog(Me)
                mFrm.Dispose()
            ElseIf YesNoClick = 1 And ModMasterCode > 0 Then
                frmMsgOk.MsgImg.Image = My.Resources.smile
                frmMsgOk.lblTitle.Text = "Master Copied !"
                frmMsgOk.lblMsg.Text = "Master Copied to Clip Board."
                frmMsgOk.ShowDialog(Me)
                frmMsgOk.Dispose()
                CopiedMaster = Me.ModMasterCode
                Exit Sub
            End If
        ElseIf sender.text = "F8/Alt D - Delete" And Me.ModMasterCode > 0 Then
            ' A non-blank text from GetMasterExistInMaster blocks deletion and is shown as the
            ' reason. The function is called a second time to get the message.
            If Len(Trim(GetMasterExistInMaster(Me.ModMasterCode))) > 0 Then
                frmMsgOk.MsgImg.Image = My.Resources.delete
                frmMsgOk.lblTitle.Text = "Delete Master ?"
                frmMsgOk.lblMsg.Text = GetMasterExistInMaster(Me.ModMasterCode)
                frmMsgOk.ShowDialog(Me)
                frmMsgOk.Dispose()
                Exit Sub
            Else
                YesNoClick = 0
                frmMsgYesNo.MsgImg.Image = My.Resources.delete
                frmMsgYesNo.lblTitle.Text = "Delete Master ?"
                frmMsgYesNo.lblMsg.Text = "Do you want to delete this Master ?"
                frmMsgYesNo.ShowDialog(Me)
                frmMsgYesNo.Dispose()
                ' 0 and 27 both abort. Any other value deletes the master and closes the form.
                If YesNoClick = 0 Or YesNoClick = 27 Then Exit Sub
                DeleteMaster(Me.ModMasterCode, 0)
                Me.Close()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Checks run in a fixed order: the modify right, a first grid row, a non-blank name, a name
    ''' not used by another type-201 master, and no repeated category. The first failure shows a
    ''' message and returns, and only when all checks pass does it ask for confirmation.
    ''' </summary>
    Private Sub cmdSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        If ConfUserControl.MasterDetails.TDSCategory_Modify = False And Me.ModMasterCode > 0 Then
            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.cry
            frmMsgOk.lblTitle.Text = "Warning"
            frmMsgOk.lblMsg.Text = "You are not authorized to Modify this master."
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            Exit Sub
        End If
        ' Only row 0 is tested, because the packing loop below stops at the first blank category,
        ' so a blank first row means no rows at all. Passing this check also guarantees
        ' gridSetting is allocated at least once before the save call.
        If KpGridW1.Grid.Rows(0).Cells(0).Value = Nothing Then
            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.cry
            Application.DoEvents()
            frmMsgOk.lblTitle.Text = "Can Not Save !"
            frmMsgOk.lblMsg.Text = "TDS Details Not Specified. "
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            KpGridW1.Focus()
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
        ' A matching name is allowed only when it belongs to the master being edited. After a
        ' duplicate, ModMasterCode is 0, so keeping the original name fails here.
        If C_MS.MasterName2Code(txtName.TextBox1.Text, 201, 0) > 0 And Me.ModMasterCode <> C_MS.MasterName2Code(txtName.TextBox1.Text, 201, 0) Then
            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = "Master Name Already Exists."
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            txtName.Focus()
            Exit Sub
        End If

        ' The duplicate scan covers rows from 0 and stops at the first blank category.
        For i As Integer = 0 To KpGridW1.Grid.RowCount - 1
            If KpGridW1.Grid.Rows(i).Cells(0).Value = Nothing Then Exit For
            For k As Integer = i + 1 To KpGridW1.Grid.RowCount - 1
                If KpGridW1.Grid.Rows(k).Cells(0).Value = Nothing Then Exit For
                ' k is the zero-based grid index of the later row, while the row headers set in
                ' Load show index + 1. Only column 0 is compared, so two rows with the same
                ' category but different rates are still rejected.
                If KpGridW1.Grid.Rows(k).Cells(0).Value = KpGridW1.Grid.Rows(i).Cells(0).Value Then
                    YesNoClick = 0
                    frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                    Application.DoEvents()
                    frmMsgOk.lblTitle.Text = "Invalid Data !"
                    frmMsgOk.lblMsg.Text = "Duplicate TDS Payee Category Srno : " & k & "."
                    frmMsgOk.ShowDialog(Me)
                    frmMsgOk.Dispose()
                    KpGridW1.Focus()
                    Exit Sub
                End If
            Next
        Next
        YesNoClick = 0
        frmMsgYesNo.MsgImg.Image = My.Resources.save
        frmMsgYesNo.lblTitle.Text = "Save ?"
        frmMsgYesNo.lblMsg.Text = "Save this Master ?"
        frmMsgYesNo.ShowDialog(Me)
        frmMsgYesNo.Dispose()
        ' Cancelling returns to the name box with saving still enabled.
        If YesNoClick = 27 Or YesNoClick = 0 Then
            txtName.Focus()
            cmdSave.Enabled = True
            Exit Sub
        End If

        ' Both buttons stay disabled until the save finishes. The KeyDown handler checks
        ' cmdQuit.Enabled and ignores its shortcuts in the meantime.
        cmdSave.Enabled = False
        cmdQuit.Enabled = False

        ' MasterCode carries the current code, which is 0 for a new or duplicated master. Dated
        ' comes from CDate on the date box text, so that text must parse as a date.
        Dim udtMasterTDS As GALRAZO.MasterConfig.udtMasterTDS
        udtMasterTDS.MasterCode = Me.ModMasterCode
        udtMasterTDS.Name = txtName.TextBox1.Text
        udtMasterTDS.SectionCode = txtSectionCode.TextBox1.Text
        udtMasterTDS.Dated = CDate(txtDate.TextBox1.Text)

        For i As Integer = 0 To KpGridW1.Grid.Rows.Count - 1
            If KpGridW1.Grid.Rows(i).Cells(0).Value = Nothing Then Exit For
            ' Each row raises the upper bound to i + 1, one element ahead of the row being filled,
            ' so n rows leave gridSetting(0 to n) with a blank last element. For example, three
            ' rows give UBound 3 with elements 0 to 2 filled. ModifyMaster_Load's loop bound
            ' depends on that spare slot.
            ReDim Preserve udtMasterTDS.gridSetting(i + 1)

            udtMasterTDS.gridSetting(i).SrNo = i + 1
            udtMasterTDS.gridSetting(i).Dated = udtMasterTDS.Dated

            ' Category text maps to a TDSPayeeCat constant. The strings must be spelled as in the
            ' list filled in Load and in ModifyMaster_Load's reverse mapping. Text that matches
            ' none of them leaves PayeeCategory unset.
            If KpGridW1.Grid.Rows(i).Cells(GrdTag_PayeeCategory).Value = "Domestic Company" Then
                udtMasterTDS.gridSetting(i).PayeeCategory = TDSPayeeCat_DomesticCompany
            ElseIf KpGridW1.Grid.Rows(i).Cells(GrdTag_PayeeCategory).Value = "Partnership Firm" Then
                udtMasterTDS.gridSetting(i).PayeeCategory = TDSPayeeCat_PartnershipFirm
            ElseIf KpGridW1.Grid.Rows(i).Cells(GrdTag_PayeeCategory).Value = "Individual -Residents" Then
                udtMasterTDS.gridSetting(i).PayeeCategory = TDSPayeeCat_IndividualResidents
            ElseIf KpGridW1.Grid.Rows(i).Cells(GrdTag_PayeeCategory).Value = "Individual - Non Residents" Then
                udtMasterTDS.gridSetting(i).PayeeCategory = TDSPayeeCat_IndividualNonResidents
            ElseIf KpGridW1.Grid.Rows(i).Cells(GrdTag_PayeeCategory).Value = "Co-operative Society" Then
                udtMasterTDS.gridSetting(i).PayeeCategory = TDSPayeeCat_CooperativeSociety
            ElseIf KpGridW1.Grid.Rows(i).Cells(GrdTag_PayeeCategory).Value = "Govt.Body" Then
                udtMasterTDS.gridSetting(i).PayeeCategory = TDSPayeeCat_GovtBody
            ElseIf KpGridW1.Grid.Rows(i).Cells(GrdTag_PayeeCategory).Value = "Foreign Company" Then
                udtMasterTDS.gridSetting(i).PayeeCategory = TDSPayeeCat_ForeignCompany
            ElseIf KpGridW1.Grid.Rows(i).Cells(GrdTag_PayeeCategory).Value = "Body of Individuals" Then
                udtMasterTDS.gridSetting(i).PayeeCategory = TDSPayeeCat_BodyOfIndividuals
            ElseIf KpGridW1.Grid.Rows(i).Cells(GrdTag_PayeeCategory).Value = "Association of Persons" Then
                udtMasterTDS.gridSetting(i).PayeeCategory = TDSPayeeCat_AssociationOfPersons
            ElseIf KpGridW1.Grid.Rows(i).Cells(GrdTag_PayeeCategory).Value = "Hindu Undivided Family" Then
                udtMasterTDS.gridSetting(i).PayeeCategory = TDSPayeeCat_HinduUndividedFamily
            ElseIf KpGridW1.Grid.Rows(i).Cells(GrdTag_PayeeCategory).Value = "Trust" Then
                udtMasterTDS.gridSetting(i).PayeeCategory = TDSPayeeCat_Trust
            ElseIf KpGridW1.Grid.Rows(i).Cells(GrdTag_PayeeCategory).Value = "Others" Then
                udtMasterTDS.gridSetting(i).PayeeCategory = TDSPayeeCat_Others
            End If

            ' Cell values are assigned as they stand, so text typed through txtAmt is converted
            ' implicitly to the field types here.
            udtMasterTDS.gridSetting(i).ThresholdLimit = KpGridW1.Grid.Rows(i).Cells(GrdTag_ThresholdLimit).Value
            udtMasterTDS.gridSetting(i).TDSWithPan = KpGridW1.Grid.Rows(i).Cells(GrdTag_TDSWithPan).Value
            udtMasterTDS.gridSetting(i).TDSWithoutPan = KpGridW1.Grid.Rows(i).Cells(GrdTag_TDSWithoutPan).Value
        Next i

        C_MConfig.SetTDSMaster(udtMasterTDS, CurrentUser)
        ' The cleared form takes a new master, so the next save does not overwrite this one.
        Me.ModMasterCode = 0

        ' The current cell is moved back to row 0 before the grid is cleared.
        KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(0).Cells(0)
        KpGridW1.Focus()
        BlankGrid()
        cmdSave.Enabled = True
        cmdQuit.Enabled = True
        ' The date box is not cleared, so the next master starts with the same date.
        txtName.TextBox1.Text = ""
        txtSectionCode.TextBox1.Text = ""
        txtName.Focus()
    End Sub

    ''' <summary>
    ''' Clears every cell of each row from the top down to the first row whose category is empty
    ''' (Len of Nothing is 0). Filled rows are assumed to be contiguous from row 0, so a row below
    ''' an empty category row keeps its values.
    ''' </summary>
    Private Sub BlankGrid()
        For i As Integer = 0 To KpGridW1.Grid.RowCount - 1
            If Len(KpGridW1.Grid.Rows(i).Cells(0).Value) = 0 Then Exit For
            For k As Integer = 0 To KpGridW1.Grid.ColumnCount - 1
                KpGridW1.Grid.Rows(i).Cells(k).Value = Nothing
            Next
        Next
    End Sub

    Private Sub ModifyMaster_Load()
        Dim udtMasterTDS As GALRAZO.MasterConfig.udtMasterTDS
        ' LoadTDSMaster reads the record for ModMasterCode, so that field must already hold the
        ' wanted code. Load and the paging methods set it before calling here.
        udtMasterTDS = C_MConfig.LoadTDSMaster(Me.ModMasterCode)
        txtName.TextBox1.Text = udtMasterTDS.Name
        txtSectionCode.TextBox1.Text = udtMasterTDS.SectionCode
        ' The date is shown as dd-MM-yyyy and read back with CDate on save.
        txtDate.TextBox1.Text = Format(udtMasterTDS.Dated, "dd-MM-yyyy")

        ' The upper bound stops one short because saving always adds a trailing spare element.
        ' Changing either side alone drops the last row or reads the empty slot. The rows of the
        ' master shown before are cleared first.
        BlankGrid()
        For i As Integer = 0 To UBound(udtMasterTDS.gridSetting) - 1
            ' Save writes SrNo as i + 1, so a zero SrNo marks an unfilled element and ends the
            ' loop early.
            If udtMasterTDS.gridSetting(i).SrNo = Nothing Then Exit For
            ' Settings fill grid rows by index, so they must fit in the 16 rows created in Load.
            ' This is the reverse of the save mapping, and a constant not listed here leaves the
            ' category cell untouched.
            If udtMasterTDS.gridSetting(i).PayeeCategory = TDSPayeeCat_DomesticCompany Then
                KpGridW1.Grid.Rows(i).Cells(0).Value = "Domestic Company"
            ElseIf udtMasterTDS.gridSetting(i).PayeeCategory = TDSPayeeCat_PartnershipFirm Then
                KpGridW1.Grid.Rows(i).Cells(0).Value = "Partnership Firm"
            ElseIf udtMasterTDS.gridSetting(i).PayeeCategory = TDSPayeeCat_IndividualResidents Then
                KpGridW1.Grid.Rows(i).Cells(0).Value = "Individual -Residents"
            ElseIf udtMasterTDS.gridSetting(i).PayeeCategory = TDSPayeeCat_IndividualNonResidents Then
                KpGridW1.Grid.Rows(i).Cells(0).Value = "Individual - Non Residents"
            ElseIf udtMasterTDS.gridSetting(i).PayeeCategory = TDSPayeeCat_CooperativeSociety Then
                KpGridW1.Grid.Rows(i).Cells(0).Value = "Co-operative Society"
            ElseIf udtMasterTDS.gridSetting(i).PayeeCategory = TDSPayeeCat_GovtBody Then
                KpGridW1.Grid.Rows(i).Cells(0).Value = "Govt.Body"
            ElseIf udtMasterTDS.gridSetting(i).PayeeCategory = TDSPayeeCat_ForeignCompany Then
                KpGridW1.Grid.Rows(i).Cells(0).Value = "Foreign Company"
            ElseIf udtMasterTDS.gridSetting(i).PayeeCategory = TDSPayeeCat_BodyOfIndividuals Then
                KpGridW1.Grid.Rows(i).Cells(0).Value = "Body of Individuals"
            ElseIf udtMasterTDS.gridSetting(i).PayeeCategory = TDSPayeeCat_AssociationOfPersons Then
                KpGridW1.Grid.Rows(i).Cells(0).Value = "Association of Persons"
            ElseIf udtMasterTDS.gridSetting(i).PayeeCategory = TDSPayeeCat_HinduUndividedFamily Then
                KpGridW1.Grid.Rows(i).Cells(0).Value = "Hindu Undivided Family"
            ElseIf udtMasterTDS.gridSetting(i).PayeeCategory = TDSPayeeCat_Trust Then
                KpGridW1.Grid.Rows(i).Cells(0).Value = "Trust"
            ElseIf udtMasterTDS.gridSetting(i).PayeeCategory = TDSPayeeCat_Others Then
                KpGridW1.Grid.Rows(i).Cells(0).Value = "Others"
            End If
            ' Stored amounts and rates are shown with two decimals through KPCurrencyFormat, while
            ' values entered in txtAmt stay as typed until the next load.
            KpGridW1.Grid.Rows(i).Cells(1).Value = KPCurrencyFormat(udtMasterTDS.gridSetting(i).ThresholdLimit, 2)
            KpGridW1.Grid.Rows(i).Cells(2).Value = KPCurrencyFormat(udtMasterTDS.gridSetting(i).TDSWithPan, 2)
            KpGridW1.Grid.Rows(i).Cells(3).Value = KPCurrencyFormat(udtMasterTDS.gridSetting(i).TDSWithoutPan, 2)
        Next i
        ' The added and modified details appear only when both settings are on. They come from the
        ' checklist table for this master's code: the method 1 row for Added By, and the newest
        ' method 2 row, ordered by entrydate1, for Modify By.
        If ConfGeneralVij.EnableUserDetailVchMaster And ConfGeneralVij.EnableDataCheckList = True Then
            LblCheckListDetail.Visible = True
            LblCheckListDetail.Text = "("
            Dim Rs As New ADODB.Recordset
            Rs.CursorLocation = ADODB.CursorLocationEnum.adUseClient
            Rs = C_EQ.RunSqlQueryReturn("select username,entrydate from checklist where type=1 and method=1 and vchcode=" & ModMasterCode & "", 1)
            If Rs.RecordCount > 0 Then
                LblCheckListDetail.Text += "Added By - " & Rs.Fields("username").Value & "  " & Rs.Fields("entrydate").Value
            End If
            Rs.Close()
            ' The label starts as "(", so a length above 5 means the Added By part was appended
            ' and a separator is needed. For example, with no add record the text is "(" (length
            ' 1) and no separator is added.
            If Len(Trim(LblCheckListDetail.Text)) > 5 Then LblCheckListDetail.Text += "  ;  "
            Rs = C_EQ.RunSqlQueryReturn("select top 1 username,entrydate from checklist where type=1 and method=2 and vchcode=" & ModMasterCode & " order by entrydate1 desc", 1)
            If Rs.RecordCount > 0 Then
                LblCheckListDetail.Text += " Modify By - " & Rs.Fields("username").Value & "  " & Rs.Fields("entrydate").Value
            End If
            Rs.Close()
            LblCheckListDetail.Text += ")"
        Else
            LblCheckListDetail.Visible = False
        End If
        txtName.Focus()
        txtName.Focus()
    End Sub

    ''' <summary>
    ''' Clears the globals Master_F3 and Master_AltM before closing, as the Escape path in KeyDown
    ''' also does.
    ''' </summary>
    Private Sub cmdQuit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdQuit.Click
        Master_F3 = ""
        Master_AltM = ""
        Me.Close()
    End Sub

    ''' <summary>
    ''' Keys are first forwarded to KpBackScreen1.ShortcutUniverse.Text, then each block below
    ''' handles its own key. Every action checks cmdQuit.Enabled, so nothing runs while a save is in
    ''' progress.
    ''' </summary>
    Private Sub frmTDS_TCS_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' The lookup key is the modifier flag's text followed by the key code, so Alt+S gives
        ' "True" followed by "83". A key found this way is forwarded as "True" plus its code and
        ' the handler returns, so none of the blocks below see it.
        If ShortcutUniverse(e.Alt & CStr(e.KeyCode)) Or ShortcutUniverse(e.Control & CStr(e.KeyCode)) Then
            If Me.cmdQuit.Enabled = False Then Exit Sub
            KpBackScreen1.ShortcutUniverse.Text = "True" & e.KeyCode
            Exit Sub
        Else
            ' Other keys are forwarded as the bare code, except when the active control is a
            ' KPListBox or a KPGridW.
            If Me.ActiveControl.GetType().Name <> "KPListBox" And Me.ActiveControl.GetType().Name <> "KPGridW" Then
                If Me.cmdQuit.Enabled = False Then Exit Sub
                KpBackScreen1.ShortcutUniverse.Text = e.KeyCode
            End If
        End If

        If e.KeyCode = Keys.Escape Then
            If Me.cmdQuit.Enabled = False Then Exit Sub
            ' The globals are cleared before the question, so they stay cleared even if the user
            ' answers No.
            Master_F3 = ""
            Master_AltM = ""
            YesNoClick = 0
            frmMsgYesNo.MsgImg.Image = My.Resources.AutoNo
            frmMsgYesNo.lblTitle.Text = "Quit"
            frmMsgYesNo.lblMsg.Text = "Do you want to quit ?"
            frmMsgYesNo.ShowDialog(Me)
            frmMsgYesNo.Dispose()
            If YesNoClick = 1 Then Me.Close()
        End If

        If e.KeyCode = Keys.F1 And e.Alt Then
            frmMsgOk.MsgImg.Image = My.Resources.Question
            frmMsgOk.lblTitle.Text = "Alert !"
            frmMsgOk.lblMsg.Text = "Help file Coming Soon."
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
        End If

        If e.KeyCode = Keys.PageDown Then
            If Me.cmdQuit.Enabled = False Then Exit Sub
            PageDown_MasterNext()
        End If

        'Show List short cut 
        If e.KeyCode = Keys.F11 And e.Alt = False Then
            If Me.cmdQuit.Enabled = False Then Exit Sub
            frmMasterList.NewMasterType = 201
            frmMasterList.ShowDialog(Me)
            frmMasterList.Dispose()
        End If

        If e.KeyCode = Keys.PageUp Then
            If Me.cmdQuit.Enabled = False Then Exit Sub
            PageUp_MasterPrv()
        End If

        ' And binds tighter than Or, so the parentheses group Alt+D with F8. Deleting by key also
        ' needs a loaded master and both the Delete and Modify rights, the same condition under
        ' which Load shows lbl_Short4.
        If (e.KeyCode = Keys.D And e.Alt Or e.KeyCode = Keys.F8) And Me.ModMasterCode > 0 And ConfUserControl.MasterDetails.TDSCategory_Delete = True And ConfUserControl.MasterDetails.TDSCategory_Modify = True Then
            If Me.cmdQuit.Enabled = False Then Exit Sub
            If Len(Trim(GetMasterExistInMaster(Me.ModMasterCode))) > 0 Then
                frmMsgOk.MsgImg.Image = My.Resources.delete
                frmMsgOk.lblTitle.Text = "Delete Master ?"
                frmMsgOk.lblMsg.Text = GetMasterExistInMaster(Me.ModMasterCode)
                frmMsgOk.ShowDialog(Me)
                frmMsgOk.Dispose()
                Exit Sub
            Else
                YesNoClick = 0
                frmMsgYesNo.MsgImg.Image = My.Resources.delete
                frmMsgYesNo.lblTitle.Text = "Delete Master ?"
                frmMsgYesNo.lblMsg.Text = "Do you want to delete this Master ?"
                frmMsgYesNo.ShowDialog(Me)
                frmMsgYesNo.Dispose()
                If YesNoClick = 0 Or YesNoClick = 27 Then Exit Sub
                DeleteMaster(Me.ModMasterCode, 0)
                Me.Close()
            End If
        End If

        ' Without parentheses this reads as S with Alt, or F2 alone.
        If e.KeyCode = Keys.S And e.Alt Or e.KeyCode = Keys.F2 Then
            If cmdSave.Enabled = False Then Exit Sub
            cmdSave_Click(sender, e)
        End If
    End Sub

    ''' <summary>
    ''' Sets up the shortcut labels and rights, sizes the form to the screen, fills the category
    ''' list and builds the grid, then loads the master when ModMasterCode is set. ModMasterCode and
    ''' Master_Duplicate must be set before the form is shown.
    ''' </summary>
    Private Sub frmTDS_TCS_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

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
        ' lbl_Short4 is hidden here and again below. The assignments after that decide its final
        ' state: it shows only for a loaded master and a user holding both the Delete and Modify
        ' rights.
        KpBackScreen1.lbl_Short4.Visible = False
        If Me.ModMasterCode > 0 Then
            KpBackScreen1.lbl_Short4.Visible = True
            KpBackScreen1.lbl_Short5.Visible = True
        End If

        ' For an existing master, saving needs the Modify right. For a new or duplicated master a
        ' missing Add right disables saving.
        If ConfUserControl.MasterDetails.TDSCategory_Modify = False And Me.ModMasterCode > 0 Then
            cmdSave.Enabled = False
            KpBackScreen1.lbl_Short3.Visible = False
        ElseIf ConfUserControl.MasterDetails.TDSCategory_Add = False And (Me.ModMasterCode = 0 Or Master_Duplicate = True) Then
            cmdSave.Enabled = False
            KpBackScreen1.lbl_Short3.Visible = False
        End If
        KpBackScreen1.lbl_Short4.Visible = False

        If ConfUserControl.MasterDetails.TDSCategory_Delete = True And ConfUserControl.MasterDetails.TDSCategory_Modify = True And Me.ModMasterCode > 0 Then KpBackScreen1.lbl_Short4.Visible = True
        If ConfUserControl.MasterDetails.TDSCategory_List = False Then KpBackScreen1.lbl_Short7.Visible = False

        KpBackScreen1.frm = Me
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
        BackColor = Color.FromArgb(235, 235, 250)

        KpBackScreen1.lblTitle.Text = "Add TDS/TCS Category"
        ' These texts are the category values stored in the grid. Save and load map exactly these
        ' spellings to TDSPayeeCat constants, so adding a category means changing all three
        ' places.
        LstPayeeCategory.ListBox1.Items.Add("Domestic Company")
        LstPayeeCategory.ListBox1.Items.Add("Partnership Firm")
        LstPayeeCategory.ListBox1.Items.Add("Individual -Residents")
        LstPayeeCategory.ListBox1.Items.Add("Individual - Non Residents")
        LstPayeeCategory.ListBox1.Items.Add("Co-operative Society")
        LstPayeeCategory.ListBox1.Items.Add("Govt.Body")
        LstPayeeCategory.ListBox1.Items.Add("Foreign Company")
        LstPayeeCategory.ListBox1.Items.Add("Body of Individuals")
        LstPayeeCategory.ListBox1.Items.Add("Association of Persons")
        LstPayeeCategory.ListBox1.Items.Add("Hindu Undivided Family")
        LstPayeeCategory.ListBox1.Items.Add("Trust")
        LstPayeeCategory.ListBox1.Items.Add("Others")

        ' Four columns make the GrdTag indexes 0 to 3 valid, and the 16 rows limit how many
        ' categories a master can hold in this form.
        KpGridW1.Grid.ColumnCount = tmpGrdIndex
        KpGridW1.Grid.RowCount = 16

        KpGridW1.Grid.Columns(GrdTag_PayeeCategory).Name = "Payee Category"
        KpGridW1.Grid.Columns(GrdTag_ThresholdLimit).Name = "Threshold Limit"
        KpGridW1.Grid.Columns(GrdTag_TDSWithPan).Name = "TDS (With PAN) %"
        KpGridW1.Grid.Columns(GrdTag_TDSWithoutPan).Name = "TDS (Without PAN) %"

        KpGridW1.Grid.Columns(GrdTag_PayeeCategory).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        KpGridW1.Grid.Columns(GrdTag_ThresholdLimit).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        KpGridW1.Grid.Columns(GrdTag_TDSWithPan).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        KpGridW1.Grid.Columns(GrdTag_TDSWithoutPan).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        KpGridW1.Grid.Columns(GrdTag_PayeeCategory).Width = 240
        KpGridW1.Grid.Columns(GrdTag_ThresholdLimit).Width = 150
        KpGridW1.Grid.Columns(GrdTag_TDSWithPan).Width = 150
        KpGridW1.Grid.Columns(GrdTag_TDSWithoutPan).Width = 150

        For Each rw As DataGridViewRow In KpGridW1.Grid.Rows
            rw.HeaderCell.Value = String.Format("{0}", rw.Index + 1)
        Next

        ' This has to run before the duplicate block, because ModifyMaster_Load reads
        ' ModMasterCode and that block sets it to 0.
        If Me.ModMasterCode > 0 Then
            KpBackScreen1.lbl_Short4.Visible = (ConfUserControl.MasterDetails.TDSCategory_Delete = True And ConfUserControl.MasterDetails.TDSCategory_Modify = True)
            ModifyMaster_Load()
        End If

        If Master_Duplicate Then
            KpBackScreen1.lblTitleSeries.Visible = True
            KpBackScreen1.lblTitleSeries.Text = "Copy of '" & txtName.TextBox1.Text & "'"
            ' Resetting after the load turns the save into a new master. The name check in
            ' cmdSave_Click then rejects the unchanged original name, which is why the message
            ' asks for a new one.
            Me.ModMasterCode = 0
            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Master duplicate !"
            frmMsgOk.lblMsg.Text = "Master duplicated successfully. Change the name of the master to save it."
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
        End If
        txtName.Focus()
    End Sub

    ''' <summary>
    ''' Whenever a grid cell gets focus, both overlay editors are hidden and the shared
    ''' GridValueValid flag is reset, so an editor left open over another cell does not stay on
    ''' screen.
    ''' </summary>
    Private Sub KpGridW1_Grid_CellGotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles KpGridW1.Grid_CellGotFocus
        GridValueValid = False
        LstPayeeCategory.Visible = False
        txtAmt.Visible = False
        KpGridW1.Grid.DefaultCellStyle.SelectionBackColor = Color.Silver

        Application.DoEvents()

    End Sub

    Private Sub KpGridW1_Grid_CellLostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles KpGridW1.Grid_CellLostFocus
        KpGridW1.Grid.DefaultCellStyle.SelectionBackColor = Color.White
    End Sub

    ''' <summary>
    ''' Enter on an empty cell opens the editor for that column, placed and sized over the cell: the
    ''' category list for column 0 and txtAmt for the three number columns. Enter on a filled cell
    ''' only moves on, so a filled cell is changed by typing a character, which RowColKeyPress
    ''' handles.
    ''' </summary>
    Private Sub KpGridW1_RowColEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles KpGridW1.RowColEnter
        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_PayeeCategory And e.KeyCode = Keys.Enter And Len(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_PayeeCategory).Value) = 0 Then
            EnterKey_NotValid = True
            ' SuppressKeyPress keeps the grid from acting on this Enter itself. EnterKey_NotValid
            ' is a shared flag that the other editor handlers also set.
            e.SuppressKeyPress = True
            LstPayeeCategory.TextBox1.Text = ""
            LstPayeeCategory.TextBox1.SelectionStart = 1
            ' GetCellDisplayRectangle is relative to the grid, so KpGridW1's Left and Top are
            ' added to place the editor over the cell.
            LstPayeeCategory.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            LstPayeeCategory.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            LstPayeeCategory.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            LstPayeeCategory.Visible = True
            LstPayeeCategory.Focus()
            LstPayeeCategory.TextBox1.Text = ""
            LstPayeeCategory.TextBox1.SelectionStart = 1
            SendKeys.Send(" ")
        ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_ThresholdLimit And e.KeyCode = Keys.Enter And Len(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ThresholdLimit).Value) = 0 Then
            EnterKey_NotValid = True
            e.SuppressKeyPress = True
            txtAmt.TextBox1.Text = ""
            txtAmt.TextBox1.SelectionStart = 1
            txtAmt.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            txtAmt.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            txtAmt.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            txtAmt.Visible = True
            txtAmt.Focus()
            txtAmt.TextBox1.Text = ""
            txtAmt.TextBox1.SelectionStart = 1
            SendKeys.Send(" ")
        ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_TDSWithPan And e.KeyCode = Keys.Enter And Len(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_TDSWithPan).Value) = 0 Then
            EnterKey_NotValid = True
            e.SuppressKeyPress = True
            txtAmt.TextBox1.Text = ""
            txtAmt.TextBox1.SelectionStart = 1
            txtAmt.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            txtAmt.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            txtAmt.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            txtAmt.Visible = True
            txtAmt.Focus()
            txtAmt.TextBox1.Text = ""
            txtAmt.TextBox1.SelectionStart = 1
            SendKeys.Send(" ")
        ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_TDSWithoutPan And e.KeyCode = Keys.Enter And Len(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_TDSWithoutPan).Value) = 0 Then
            EnterKey_NotValid = True
            e.SuppressKeyPress = True
            txtAmt.TextBox1.Text = ""
            txtAmt.TextBox1.SelectionStart = 1
            txtAmt.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            txtAmt.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            txtAmt.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            txtAmt.Visible = True
            txtAmt.Focus()
            txtAmt.TextBox1.Text = ""
            txtAmt.TextBox1.SelectionStart = 1
            SendKeys.Send(" ")
        ElseIf e.KeyCode = Keys.Enter Then
            ' Moves one column right, or from the last column to column 0 of the next row.
            ' Math.Min holds the last row in place: on row 15 of 16, the cursor goes back to
            ' column 0 of row 15.
            If Not KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_TDSWithoutPan Then
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(KpGridW1.Grid.CurrentCell.ColumnIndex + 1)
                KpGridW1.Focus()
            Else
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(Math.Min(KpGridW1.Grid.CurrentRow.Index + 1, KpGridW1.Grid.RowCount - 1)).Cells(0)
                KpGridW1.Focus()
            End If
        End If
    End Sub

    Private Sub KpGridW1_RowColKeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles KpGridW1.RowColKeyPress
        ' Tab (9) and Enter (13) are left to the grid. Any other character opens the editor for
        ' the current column, with that character as its text and the caret after it.
        If Asc(e.KeyChar) = 9 Or Asc(e.KeyChar) = 13 Then Exit Sub
        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_PayeeCategory Then
            LstPayeeCategory.TextBox1.SelectionStart = 1
            LstPayeeCategory.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            LstPayeeCategory.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            LstPayeeCategory.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            LstPayeeCategory.Visible = True
            LstPayeeCategory.Focus()
            LstPayeeCategory.TextBox1.Text = e.KeyChar
            LstPayeeCategory.TextBox1.SelectionStart = 1
            EnterKey_NotValid = True
        End If

        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_ThresholdLimit Then
            txtAmt.TextBox1.SelectionStart = 1
            txtAmt.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            txtAmt.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            txtAmt.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            txtAmt.Visible = True
            txtAmt.Focus()
            txtAmt.TextBox1.Text = e.KeyChar
            txtAmt.TextBox1.SelectionStart = 1
            EnterKey_NotValid = True
        End If

        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_TDSWithPan Then
            txtAmt.TextBox1.SelectionStart = 1
            txtAmt.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            txtAmt.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            txtAmt.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            txtAmt.Visible = True
            txtAmt.Focus()
            txtAmt.TextBox1.Text = e.KeyChar
            txtAmt.TextBox1.SelectionStart = 1
            EnterKey_NotValid = True
        End If

        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_TDSWithoutPan Then
            txtAmt.TextBox1.SelectionStart = 1
            txtAmt.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            txtAmt.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            txtAmt.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            txtAmt.Visible = True
            txtAmt.Focus()
            txtAmt.TextBox1.Text = e.KeyChar
            txtAmt.TextBox1.SelectionStart = 1
            EnterKey_NotValid = True
        End If
    End Sub

    Private Sub LstPayeeCategory_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles LstPayeeCategory.Text_KeyDown
        If e.KeyCode = Keys.Enter Then
            EnterKey_NotValid = True
            EnterKey_GridList = True
            e.SuppressKeyPress = True
            ' The list's current item is committed, not the text typed into the box.
            LstPayeeCategory.TextBox1.Text = LstPayeeCategory.ListBox1.Text
            KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_PayeeCategory)
            KpGridW1.Grid.CurrentCell.Value = LstPayeeCategory.TextBox1.Text
            ' Choosing a category always writes "20.00" to the TDS (Without PAN) cell, replacing
            ' any rate already there.
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_TDSWithoutPan).Value = "20.00"
            ' CurrentCell was just set to column 0, so this moves to the Threshold Limit column.
            If Not KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_TDSWithoutPan Then
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(KpGridW1.Grid.CurrentCell.ColumnIndex + 1)
                KpGridW1.Focus()
            Else
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(Math.Min(KpGridW1.Grid.CurrentRow.Index + 1, KpGridW1.Grid.RowCount - 1)).Cells(0)
                KpGridW1.Focus()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Writes txtAmt's text, as typed, to whichever number column is current, hides the editor, and
    ''' then moves on the same way as RowColEnter.
    ''' </summary>
    Private Sub txtAmt_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtAmt.Text_KeyDown
        If e.KeyCode = Keys.Enter Then
            EnterKey_NotValid = True
            EnterKey_GridList = True
            e.SuppressKeyPress = True
            txtAmt.Visible = False
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_ThresholdLimit Then
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ThresholdLimit)
                KpGridW1.Grid.CurrentCell.Value = txtAmt.TextBox1.Text
            ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_TDSWithPan Then
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_TDSWithPan)
                KpGridW1.Grid.CurrentCell.Value = txtAmt.TextBox1.Text
            ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_TDSWithoutPan Then
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_TDSWithoutPan)
                KpGridW1.Grid.CurrentCell.Value = txtAmt.TextBox1.Text
            End If

            If Not KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_TDSWithoutPan Then
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(KpGridW1.Grid.CurrentCell.ColumnIndex + 1)
                KpGridW1.Focus()
            Else
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(Math.Min(KpGridW1.Grid.CurrentRow.Index + 1, KpGridW1.Grid.RowCount - 1)).Cells(0)
                KpGridW1.Focus()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Does nothing for a new master. LoadPrvMasterCode gives the name before the current one, and
    ''' apostrophes are doubled before the name lookup. A result of 0 means there is none, so the
    ''' old code is restored and the form stays on the same master.
    ''' </summary>
    Private Sub PageUp_MasterPrv()
        If ModMasterCode = 0 Then Exit Sub
        Dim mLastCode As Long = Me.ModMasterCode
        Me.ModMasterCode = C_MS.MasterName2Code(LoadPrvMasterCode(txtName.TextBox1.Text, "TDS_TCS").Replace("'", "''"), 201, 0)
        If Me.ModMasterCode = 0 Then
            Me.ModMasterCode = mLastCode
            frmMsgOk.MsgImg.Image = My.Resources.cry
            frmMsgOk.lblTitle.Text = "Previous Voucher "
            frmMsgOk.lblMsg.Text = "No More Records Found."
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
        Else
            Call ModifyMaster_Load()
        End If
    End Sub

    ''' <summary>
    ''' The end of the list is detected when the code found equals the current one, whereas PageUp
    ''' tests for 0.
    ''' </summary>
    Private Sub PageDown_MasterNext()
        If ModMasterCode = 0 Then Exit Sub
        Dim mLastCode As Long = Me.ModMasterCode
        Me.ModMasterCode = C_MS.MasterName2Code(LoadNextMasterCode(txtName.TextBox1.Text, "TDS_TCS").Replace("'", "''"), 201, 0)
        If mLastCode = Me.ModMasterCode Then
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
    ''' Runs only while the global bValidateTextBox is set, and the blank-name check also needs
    ''' refreshTest. When the name is taken, a deactivated master with that name gets its own
    ''' message. Unlike save, this only warns and refocuses the name box.
    ''' </summary>
    Private Sub txtName_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtName.Validated
        If Not bValidateTextBox Then Exit Sub
        If Len(Trim(txtName.TextBox1.Text)) = 0 And refreshTest Then
            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = "Master Name is Blank. "
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            txtName.Focus()
        End If

        If C_MS.MasterName2Code(txtName.TextBox1.Text, 201, 0) > 0 And Me.ModMasterCode <> C_MS.MasterName2Code(txtName.TextBox1.Text, 201, 0) Then
            Dim tmpstr As String
            If C_MS.IsMasterDeactivate(C_MS.MasterName2Code(txtName.TextBox1.Text.Replace("'", "''"), 201, 0)) Then
                tmpstr = "Master Name Already Exists as Deactivated Master."
            Else
                tmpstr = "Master Name Already Exists."
            End If
            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = tmpstr
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            txtName.Focus()
        End If
    End Sub

    Private Sub LblCheckListDetail_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LblCheckListDetail.Click
        ' Opens the master code history report, filtered to the code of the master shown.
        Dim FrmR As New frmReportLst
        FrmR.NewMasterType = "Mastercodehistory"
        FrmR.ReportFilters.Add(ModMasterCode)
        FrmR.ShowDialog(Me)
        FrmR.Dispose()
    End Sub

    Private Sub txtName_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtName.Text_KeyDown
        ' F7 on an empty name box copies in the name of the type-201 master with the highest code.
        If e.KeyCode = Keys.F7 And Len(Trim(txtName.TextBox1.Text)) = 0 Then
            Dim Rs As New ADODB.Recordset
            Rs.CursorLocation = ADODB.CursorLocationEnum.adUseClient
            Rs = C_EQ.RunSqlQueryReturn("SELECT top 1 Name FROM Master1  where mastertype =" & 201 & " order by code desc ", 1)
            If Rs.RecordCount > 0 Then
                txtName.TextBox1.Text = Rs.Fields("Name").Value
            End If
        End If
    End Sub
End Class
