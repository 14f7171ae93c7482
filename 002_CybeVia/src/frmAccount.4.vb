' Handles the account form's keyboard shortcuts by matching the exact caption of the sending
' control, and shows the opening-balance debit and credit totals. It also hides the GST fields
' when the company uses VAT. The shortcut handlers share form state. ModMasterCode is the master
' being edited, and 0 means none. CopiedMaster acts as a one-slot clipboard that Copy fills and
' Paste reads. YesNoClick is set before each modal dialog and read after it closes. Dialogs are
' shown modally and disposed right away, so every prompt gets fresh labels.
Partial Public Class frmAccount
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The sender is late-bound, so its text must match a caption exactly. Text that matches no
    ''' branch does nothing.
    ''' </summary>
    Private Sub KpBackScreen1_ShortCutId(ByVal sender As Object, ByVal e As System.EventArgs) Handles KpBackScreen1.ShortCutId
        If sender.text = "Alt F1 - Help" Then
            frmMsgOk.MsgImg.Image = My.Resources.Question
            frmMsgOk.lblTitle.Text = "Alert !"
            frmMsgOk.lblMsg.Text = "Help file Coming Soon."
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()

        ElseIf sender.text = "Esc - Quit" Then
            ' bValidateTextBox is cleared only while Close runs and is restored afterwards. Any
            ' check keyed on it stays off during closing.
            bValidateTextBox = False : Me.Close() : bValidateTextBox = True

        ElseIf sender.text = "F2/Alt S - Save" Then
            ' The save handler is called directly, so the shortcut respects the same enabled state
            ' as the button.
            If cmdSave.Enabled = False Then Exit Sub
            cmdSave_Click(sender, e)
            Exit Sub

        ElseIf sender.text = "F8/Alt D - Delete" And ModMasterCode > 0 Then
            ' These six codes are refused outright as predefined, before any usage check.
            If ModMasterCode = 1 Or ModMasterCode = 1090 Or ModMasterCode = 108 Or _
            ModMasterCode = 5 Or ModMasterCode = 4 Or ModMasterCode = 3 Then
                YesNoClick = 0
                frmMsgOk.MsgImg.Image = My.Resources.delete
                frmMsgOk.lblTitle.Text = "Delete Master ?"
                frmMsgOk.lblMsg.Text = "Can't Delete. It is predefined master."
                frmMsgOk.ShowDialog(Me)
                frmMsgOk.Dispose()
                Exit Sub
            Else
                ' A non-blank result blocks deletion and is itself the message shown. The function
                ' is called a second time to fill the label.
                If Len(Trim(GetMasterExistInMaster(ModMasterCode))) > 0 Then
                    frmMsgOk.MsgImg.Image = My.Resources.delete
                    frmMsgOk.lblTitle.Text = "Delete Master ?"
                    frmMsgOk.lblMsg.Text = GetMasterExistInMaster(ModMasterCode)
                    frmMsgOk.ShowDialog(Me)
                    frmMsgOk.Dispose()
                    Exit Sub
                End If
                ' YesNoClick is reset before the prompt, so the outcome counts as declined unless
                ' the dialog changes it. A value of 0 or 27 aborts.
                YesNoClick = 0
                frmMsgYesNo.MsgImg.Image = My.Resources.delete
                frmMsgYesNo.lblTitle.Text = "Delete Master ?"
                frmMsgYesNo.lblMsg.Text = "Do you want to delete this Master ?"
                frmMsgYesNo.ShowDialog(Me)
                frmMsgYesNo.Dispose()
                If YesNoClick = 0 Or YesNoClick = 27 Then Exit Sub
                ' The form closes after deletion, because the master it showed no longer exists.
                DeleteMaster(ModMasterCode, 0)
                Me.Close()
                Exit Sub
            End If

        ElseIf sender.text = "F12- Copy/Duplicate" Then
            ' The value is pre-set to 1, and the Cancel button is relabelled Duplicate. The
            ' branches below treat 0 as Duplicate and 1 as Copy.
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
                ' The duplicate opens as a separate modal form with the same code and the
                ' duplicate flag set. It also records the code as copied.
                Dim DuplicateForm As New frmAccount
                CopiedMaster = ModMasterCode
                DuplicateForm.KpBackScreen1.lblTitle.Text = "Duplicate  Master"
                DuplicateForm.ModMasterCode = Me.ModMasterCode
                DuplicateForm.Master_Duplicate = True
                DuplicateForm.ShowDialog(Me)
                DuplicateForm.Dispose()
            ElseIf YesNoClick = 1 And ModMasterCode > 0 Then
                frmMsgOk.MsgImg.Image = My.Resources.smile
                frmMsgOk.lblTitle.Text = "Master Copied !"
                frmMsgOk.lblMsg.Text = "Master Copied to Clip Board."
                frmMsgOk.ShowDialog(Me)
                frmMsgOk.Dispose()
                CopiedMaster = ModMasterCode
            Else
            End If
        ElseIf sender.text = "Alt V - Paste" Then
            ' A negative CopiedMaster matches neither branch and is ignored.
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
                ' The code is swapped in only long enough for ModifyMaster_Load to read the copied
                ' master. It is then reset to 0, so the form no longer points at that master.
                ModMasterCode = CopiedMaster
                ModifyMaster_Load()
                ModMasterCode = 0
            End If
            Exit Sub
        ElseIf sender.text = "F11 - Show List" Then
            frmListFilter.NewMasterType1 = ConstMasters.Account
            frmListFilter.ShowDialog(Me)
            frmListFilter.Dispose()
        ElseIf sender.text = "Alt.F - Configuration" Then
            frmShortCut.lblTitle.Text = "Configuration Type"
            frmShortCut.ShowDialog(Me)
            frmShortCut.Dispose()
        ElseIf sender.text = "Alt C - Copy" Then
            ' Unlike F12, this copies without checking ModMasterCode. Copying on a new entry
            ' stores 0, and the next paste then reports that nothing is available.
            frmMsgOk.MsgImg.Image = My.Resources.smile
            frmMsgOk.lblTitle.Text = "Master Copied !"
            frmMsgOk.lblMsg.Text = "Master Copied to Clip Board."
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            CopiedMaster = ModMasterCode
        End If
    End Sub

    ''' <summary>
    ''' Sums opening balances (v12) of mastertype 2 rows, with negatives as the debit total and
    ''' positives as the credit total. Zero balances fall in both queries but add nothing.
    ''' </summary>
    Private Sub DRCRDiffBal()
        Dim rs As ADODB.Recordset
        rs = New ADODB.Recordset
        rs.CursorLocation = ADODB.CursorLocationEnum.adUseClient
        Dim tmpSale, tmpPurch, tmpCntPur, tmpCntSale As Double
        tmpSale = 0
        tmpPurch = 0
        tmpCntPur = 0
        tmpCntSale = 0
        rs = C_EQ.RunSqlQueryReturn("select sum(v12) as opnBal from master1 where mastertype=2 and v12<=0", 1)
        ' SUM over no matching rows returns NULL, so the guard leaves the total at 0.
        If rs.RecordCount > 0 AndAlso Not IsDBNull(rs.Fields("opnBal").Value) Then
            tmpCntPur = rs.Fields("opnBal").Value
        End If
        rs = C_EQ.RunSqlQueryReturn("select sum(v12) as opnBal from master1 where mastertype=2 and v12>=0", 1)
        If rs.RecordCount > 0 AndAlso Not IsDBNull(rs.Fields("opnBal").Value) Then
            tmpCntSale = rs.Fields("opnBal").Value
        End If

        Label54.Text = ""
        Label55.Text = ""
        Label57.Text = ""
        Dim tmpCrBal As Double
        ' The debit total is negative, so adding the two gives the net. For example, -500 and 300
        ' give -200, shown as 200 Dr.
        tmpCrBal = tmpCntSale + tmpCntPur

        ' When both sums are zero, all three labels are hidden instead of showing zero totals.
        If tmpSale = 0 And tmpCntPur = 0 And tmpCntSale = 0 Then
            Label54.Visible = False
            Label55.Visible = False
            Label57.Visible = False
            Exit Sub
        End If
        ' The debit sum is negated for display, so -500 shows as 500.
        Label54.Text = "Total Dr. : " & KPCurrencyFormat((tmpCntPur) * (-1), 2)
        Label55.Text = "Total Cr. : " & KPCurrencyFormat(tmpCntSale, 2)
        Label57.Text = "Diff " & CrDrBalances(tmpCrBal)
        Label54.Visible = True
        Label55.Visible = True
        Label57.Visible = True


    End Sub
    ''' <summary>
    ''' Only hides controls under VAT. It never makes them visible again for other tax types.
    ''' </summary>
    Private Sub DisableGSTOnVAT()

        If NewGlobalConstant.CompanyInfoIxdatix.GSTType = "VAT" Then
            lblTransportGST.Visible = False
            lblTypeDealer.Visible = False
            txtTypeDealer.Visible = False
            lblGSTTINUIN.Visible = False
            txtGST.Visible = False
            Button18.Visible = False
            lblGSTAppl.Visible = False
            txtGSTApplicaple.Visible = False
            lblITC.Visible = False
            txtITCEligibilty.Visible = False
            lblGSTCategory.Visible = False
            txtGSTCate.Visible = False
            lblReverse.Visible = False
            txtReverse.Visible = False
            lblHSNCode.Visible = False
            txtHSNCode.Visible = False
            lblTDS.Visible = False
            txtTDSTCSApplicable.Visible = False
            Button19.Visible = False
        End If

    End Sub

    ' A balance where debits are negative, shown as its amount with Dr. or Cr.
    Private Function CrDrBalances(ByVal Bal As Double) As String
        ' A zero balance is not negative, so it is labelled Cr.
        Return KPCurrencyFormat(Math.Abs(Bal), 2) & If(Bal < 0, " Dr.", " Cr.")
    End Function
End Class
