' Handles the receipt voucher form's shortcut bar and a few field events. One handler branches on
' the caption of the clicked shortcut and opens modal dialogs for listing, series selection,
' configuration, printing, broker display and voucher history, each shown and then disposed.
' Delete, cancel and activate first reset the shared YesNoClick flag, show a yes/no dialog, and
' continue only when the flag is nonzero afterwards. ModVchCode and tmpSeriesName are the state
' that the print, delete, cancel and history actions work on.
Partial Public Class FrmReceiptVch
    Inherits System.Windows.Forms.Form

    Private Sub KpBackScreen1_ShortCutId(ByVal sender As Object, ByVal e As System.EventArgs) Handles KpBackScreen1.ShortCutId
        ' Captions are matched exactly, so a label whose text differs in spacing or punctuation
        ' matches no branch; several captions lead to empty branches and do nothing.
        If sender.text = "F1 - Help" Then
        ElseIf sender.text = "Esc. - Quit" Then
        ElseIf sender.text = "F2 - Save" Then
        ElseIf sender.text = "F3 - Add Master" Then
        ElseIf sender.text = "F4 - Std. Narration" Then
        ElseIf sender.text = "List" Then
            ' The filter dialog is told which report to prepare through ReportID before it is
            ' shown.
            frmRepFilter.ReportID = "RecList"
            frmRepFilter.ShowDialog(Me)
            frmRepFilter.Dispose()

        ElseIf sender.text = "F5 - Change Series" Then
            Dim frm As New frmSeriesMenu
            frm.MasterVchType = vchType.Receipt
            frm.ShowDialog()
            frm.Dispose()
            ' SelectVchSeriesCode is read after the series menu closes, so the title and
            ' tmpSeriesName show whichever series is current then; the print branch turns
            ' tmpSeriesName back into a code.
            KpBackScreen1.lblTitleSeries.Text = "Series Name : " & C_MS.MasterCode2Name(SelectVchSeriesCode)
            tmpSeriesName = C_MS.MasterCode2Name(SelectVchSeriesCode)
        ElseIf sender.text = "Alt. F5 - Payment" Then
            ' Each Alt shortcut opens the same series menu for another voucher type, preselecting
            ' the node named by SelectedNodeText; a zero SelectVchSeriesCode afterwards ends the
            ' handler.
            Dim frm As New frmSeriesMenu
            frm.MasterVchType = vchType.Payment
            frm.SelectedNodeText = "PayAdd"
            frm.ShowDialog()
            frm.Dispose()
            frm.Close()
            If SelectVchSeriesCode = 0 Then Exit Sub

        ElseIf sender.text = "Alt. F6 - Receipt" Then
            Dim frm As New frmSeriesMenu
            frm.MasterVchType = vchType.Receipt
            frm.SelectedNodeText = "RecAdd"
            frm.ShowDialog()
            frm.Dispose()
            frm.Close()
            If SelectVchSeriesCode = 0 Then Exit Sub

        ElseIf sender.text = "Alt. F7 - Journal" Then
            Dim frm As New frmSeriesMenu
            frm.MasterVchType = vchType.Journal
            frm.SelectedNodeText = "JourAdd"
            frm.ShowDialog()
            frm.Dispose()
            frm.Close()
            If SelectVchSeriesCode = 0 Then Exit Sub

        ElseIf sender.text = "Alt. F8 - Sales" Then
            Dim frm As New frmSeriesMenu
            frm.MasterVchType = vchType.Sales
            frm.SelectedNodeText = "SalesAdd"
            frm.ShowDialog()
            frm.Dispose()
            frm.Close()
            If SelectVchSeriesCode = 0 Then Exit Sub

        ElseIf sender.text = "Alt. F9 - Purchase" Then
            Dim frm As New frmSeriesMenu
            frm.MasterVchType = vchType.Purchase
            frm.SelectedNodeText = "PurcAdd"
            frm.ShowDialog()
            frm.Dispose()
            frm.Close()
            If SelectVchSeriesCode = 0 Then Exit Sub

        ElseIf sender.text = "F12 - Copy Voucher" Then
        ElseIf sender.text = "Accounts - Print" Then
        ElseIf sender.text = "Alt. F12 - Paste" Then
        ElseIf sender.text = "Alt. R - Repeat" Then

        ElseIf sender.text = "Alt.F - Configuration" Then

            frmShortCut.lblTitle.Text = "Configuration Type"
            frmShortCut.ShowDialog()
            frmShortCut.Dispose()


        ElseIf sender.text = "Alt. P - Print" Then


            Dim tmpSeries As udtMasterVchSeries
            tmpSeries = LoadVchSeries(tmpSeriescode)

            ' The print dialog gets its series code by looking up tmpSeriesName under the receipt
            ' type, and its voucher code from ModVchCode, so both must be set before printing.
            frmVchPrint.lblTitle.Text = "Select Voucher to Print"
            frmVchPrint.lblInvAcc.Visible = True
            frmVchPrint.PrintTypeInvAcc = 5
            frmVchPrint.VchType = vchType.Receipt
            frmVchPrint.SeriesCode = C_MS.MasterSeriesName2Code(tmpSeriesName, vchType.Receipt)
            frmVchPrint.VchCode = ModVchCode
            frmVchPrint.ShowDialog()
            frmVchPrint.Dispose()


        ElseIf sender.text = "Alt. E - Email" Then
        ElseIf sender.text = "Alt. S - RALBETO" Then
        ElseIf sender.text = "Alt. D - Delete" Then

            ' Resetting YesNoClick first keeps an earlier answer from counting as a yes; only a
            ' nonzero value after the dialog lets the deletion run.
            YesNoClick = 0
            frmMsgYesNo.MsgImg.Image = My.Resources.delete
            frmMsgYesNo.lblTitle.Text = "Delete Voucher ?"
            frmMsgYesNo.lblMsg.Text = "Do you want to delete this Voucher ?"
            frmMsgYesNo.ShowDialog()
            frmMsgYesNo.Dispose()
            If YesNoClick = 0 Then Exit Sub
            ' The form closes right after deleting by ModVchCode, so no later edit targets the
            ' removed voucher.
            Call DeleteInvTransaction(ModVchCode, False)
            Me.Close()
        ElseIf sender.text = "Alt. X - Activate" Then
            YesNoClick = 0
            frmMsgYesNo.MsgImg.Image = My.Resources.delete
            frmMsgYesNo.lblTitle.Text = "Cancel Voucher ?"
            frmMsgYesNo.lblMsg.Text = "Do you want to Activate this Voucher ?"
            frmMsgYesNo.ShowDialog(Me)
            frmMsgYesNo.Dispose()
            If YesNoClick = 0 Then Exit Sub
            ' Reactivation undoes the cancelled look: the cancel label hides and the grid, tabs
            ' and save button are enabled again.
            lblCancel.Visible = False
            Me.KpGridV1.Enabled = True
            Me.TabControl1.Enabled = True
            Me.cmdSave.Enabled = True
            ' Renaming this shortcut to "Alt. X - Cancel" sends the next press to the cancel
            ' branch below, so one key toggles between activate and cancel.
            Me.KpBackScreen1.lbl_Short26.Text = "Alt. X - Cancel"

        ElseIf sender.text = "Alt. X - Cancel" Then
            YesNoClick = 0
            frmMsgYesNo.MsgImg.Image = My.Resources.delete
            frmMsgYesNo.lblTitle.Text = "Cancel Voucher ?"
            frmMsgYesNo.lblMsg.Text = "Do you want to Cancel this Voucher ?"
            frmMsgYesNo.ShowDialog(Me)
            frmMsgYesNo.Dispose()
            If YesNoClick = 0 Then Exit Sub
            ' The remark dialog appears only when the configuration asks for remarks and
            ' ModVchCode is above zero.
            If GlobalConstant.ConfGeneralVij.AskRemarkModCancel = True And ModVchCode > 0 Then
                frmRemarkModifyCancel.ShowDialog()
                frmRemarkModifyCancel.Dispose()
            End If
            Call CancelInvTransaction(ModVchCode)
            ' VchRemark is cleared after the cancellation call so this voucher's remark is not
            ' carried into later work.
            VchRemark = ""
            Call loadProg()
            System.Windows.Forms.Application.DoEvents()
            Me.Close()


        ElseIf sender.text = "Alt.B - Show Broker" Then
            frmVchItemSalesMan.ShowDialog()
            frmVchItemSalesMan.Dispose()
        End If
    End Sub


    Private Sub txtCurrency_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCurrency.Text_KeyDown

    End Sub

    Private Sub txtCurrency_Text_Change(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCurrency.Text_Change
        ' The currency name is turned into a code and its rate is looked up for the date text
        ' currently in txtDate, then shown with two decimals.
        tmpCurrencyConRate = C_MS.GetCurrencyConverRate(C_MS.MasterName2Code(txtCurrency.TextBox1.Text, vchType.Currency, 0), txtDate.TextBox1.Text)
        txtConRate.TextBox1.Text = KPCurrencyFormat(tmpCurrencyConRate, 2)
    End Sub

    Private Sub txtNarration2_Text_Validate(ByVal sender As Object) Handles txtNarration2.Text_Validate

    End Sub

    Private Sub txtCurrency_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCurrency.Load

    End Sub

    Private Sub txtDate_Text_Validate(ByVal sender As Object) Handles txtDate.Text_Validate


    End Sub
    Private Sub txtGSTNature_Validated(sender As Object, e As EventArgs) Handles txtGSTNature.Validated

    End Sub



    Private Sub KpGridV1_QueryContinueDrag(sender As Object, e As QueryContinueDragEventArgs) Handles KpGridV1.QueryContinueDrag

    End Sub

    Private Sub txtDate_Load(sender As Object, e As EventArgs) Handles txtDate.Load

    End Sub



    Private Sub LblCheckListDetail_Click(sender As Object, e As EventArgs) Handles LblCheckListDetail.Click
        ' The history list is filtered by ModVchCode, so it shows entries for the voucher loaded
        ' in this form.
        Dim RC As New frmReportLst
        RC.NewMasterType = "Vchodehistory"
        RC.ReportFilters.Add(ModVchCode)
        RC.ShowDialog(Me)
        RC.Dispose()
    End Sub
End Class
