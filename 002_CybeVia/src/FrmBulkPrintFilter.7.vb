' Collects the filter values typed into this form's filter controls and starts a preview print for
' the document kind held in NodeId. ListBox1 and ListBox2 work as parallel lists: at each index,
' ListBox1 holds a type tag and ListBox2 the name of the matching control on the form.
' CmdPreview_Click first copies each control's inner TextBox1 text into ss at the same index, then
' dispatches on NodeId to one print routine, passing 1. The preview button is disabled while this
' runs, so it can't be clicked again until the routine returns.
Partial Public Class FrmBulkPrintFilter
    Inherits System.Windows.Forms.Form


    Private Sub CmdPreview_Click(sender As Object, e As EventArgs) Handles CmdPreview.Click
        CmdPreview.Enabled = False
        Dim i, a As Integer
        ' The loop bound comes from ListBox2, so ListBox1 must hold at least as many items and ss
        ' must have room for index Count - 1. For example, with two names in ListBox2, indexes 0
        ' and 1 are read from both lists and written to ss(0) and ss(1). An empty ListBox2 skips
        ' the loop and leaves ss as it was.
        For a = 0 To ListBox2.Items.Count - 1
            ' The tag decides which control class the named control is cast to. A tag other than
            ' LD, LM or TB leaves ss(a) holding whatever value it had before.
            If ListBox1.Items(a).ToString = "LD" Then
                ' The control is found in Me.Controls by the name stored in ListBox2, so it must
                ' be a direct child of this form under exactly that name. All three control
                ' classes expose the entered value through an inner TextBox1.
                ss(a) = CType(Me.Controls(ListBox2.Items(a).ToString), KPListDefault).TextBox1.Text
            ElseIf ListBox1.Items(a).ToString = "LM" Then
                ss(a) = CType(Me.Controls(ListBox2.Items(a).ToString), KPListBox).TextBox1.Text
            ElseIf ListBox1.Items(a).ToString = "TB" Then
                ss(a) = CType(Me.Controls(ListBox2.Items(a).ToString), KPTextBox).TextBox1.Text
            End If
        Next

        ' ss is fully filled before this dispatch, so the chosen routine runs only after every
        ' filter value has been copied. A NodeId that matches no case below prints nothing.
        Select Case NodeId
            Case "DocPrintBPPurchase" : DocPrintBPPurchase(1)
            Case "DocPrintBPPurchaseReturn" : DocPrintBPPurchaseReturn(1)
            Case "DocPrintBPSales" : DocPrintBPSales(1)
            Case "DocPrintBPSaleReturn" : DocPrintBPSaleReturn(1)
            Case "DocPrintBPSaleQuotation" : DocPrintBPSaleQuotation(1)
            Case "DocPrintBPSaleOrder" : DocPrintBPSaleOrder(1)
            Case "DocPrintBPPurchaseQuotation" : DocPrintBPPurchaseQuotation(1)
            Case "DocPrintBPPurchaseOrder" : DocPrintBPPurchaseOrder(1)
            ' This case and the others with no call still match their id but run nothing, so
            ' previewing these node ids only toggles the button.
            Case "DocPrintBPMaterialIssue"
            Case "DocPrintBPMaterialReceipt"
            Case "DocPrintBPJobWorkTransfer"
            Case "DocPrintBPReceipt" : DocPrintBPReceipt(1)
            Case "DocPrintBPPayment" : DocPrintBPPayment(1)
            Case "DocPrintBPJournal" : DocPrintBPJournal(1)
            Case "DocPrintBPContra" : DocPrintBPContra(1)
            Case "DocPrintBPDebitNote" : DocPrintBPDebitNote(1)
            Case "DocPrintBPCreditNote" : DocPrintBPCreditNote(1)
            Case "DocPrintBPStockTransfer"
            Case "DocPrintBPStockJournal"
            Case "DocPrintBPProduction"
            Case "DocPrintBPUnassemble"
            Case "DocPrintBPPStkVerification"
            Case "DocPrintBPPackingList"
            Case "DocPrintBPGatePassIn"
            Case "DocPrintBPGatePassOut"
            Case "DocPrintBPQCMaterialIn"
            Case "DocPrintBPQCMaterialOut"
            Case "DocPrintBPIndent"
            Case "DocPrintBPWorkOrder"
            ' Accounting voucher ids go to their own AccVchPrint routines, separate from the
            ' DocPrint routines above, and are also passed 1.
            Case "AccVchPrintBPSales" : AccVchPrintBPSales(1)
            Case "AccVchPrintBPSaleReturn" : AccVchPrintBPSaleReturn(1)
            Case "AccVchPrintBPPurchase" : AccVchPrintBPPurchase(1)
            Case "AccVchPrintBPPurchaseReturn" : AccVchPrintBPPurchaseReturn(1)
            Case "AccVchPrintBPReceipt" : AccVchPrintBPReceipt(1)
            Case "AccVchPrintBPPayment" : AccVchPrintBPPayment(1)
            Case "AccVchPrintBPJournal" : AccVchPrintBPJournal(1)
            Case "AccVchPrintBPContra" : AccVchPrintBPContra(1)
            Case "AccVchPrintBPDebitNote" : AccVchPrintBPDebitNote(1)
            Case "AccVchPrintBPCreditNote" : AccVchPrintBPCreditNote(1)
            Case "InvVchPrintBPSaleQuotation"
            Case "InvVchPrintBPSaleOrder"
            Case "InvVchPrintBPDeliveryNote"
            Case "InvVchPrintBPSales"
            Case "InvVchPrintBPSaleReturn"
            Case "InvVchPrintBPPurchaseQuotation"
            Case "InvVchPrintBPPurchaseOrder"
            Case "InvVchPrintBPMaterialReceiptNote"
            Case "InvVchPrintBPJobWorkTransfer"
            Case "InvVchPrintBPPurchase"
            Case "InvVchPrintBPPurchaseReturn"
            Case "InvVchPrintBPStockTransfer"
            Case "InvVchPrintBPStockJournal"
            Case "InvVchPrintBPProduction"
            Case "InvVchPrintBPUnassemble"
            Case "InvVchPrintBPPStkVerification"
            Case "InvVchPrintBPPackingList"
            Case "InvVchPrintBPGatePassIn"
            Case "InvVchPrintBPGatePassOut"
            Case "InvVchPrintBPQCMaterialIn"
            Case "InvVchPrintBPQCMaterialOut"
            Case "InvVchPrintBPIndent"
            Case "InvVchPrintBPWorkOrder"
            Case "ReminderPrintBPPaymentReminder"
            Case "StatementPrintBPAccStatement"
            Case "StatementPrintBPAccConfirm"
            Case "StatementPrintBPInterestStatement"
            Case "StatementPrintBPBankStatement"
            Case "StatementPrintBPDayBook"
            Case "StatementPrintBPCashBook"
            Case "AccRegPrintBPSale"
            Case "AccRegPrintBPSaleReturn"
            Case "AccRegPrintBPPurchase"
            Case "AccRegPrintBPPurchaseReturn"
            Case "AccRegPrintBPReceipt"
            Case "AccRegPrintBPPayment"
            Case "AccRegPrintBPJournal"
            Case "AccRegPrintBPContra"
            Case "AccRegPrintBPDebitNote"
            Case "AccRegPrintBPCreditNote"
            Case "InvRegPrintBPSaleQuotation"
            Case "InvRegPrintBPSaleOrder"
            Case "InvRegPrintBPDeliveryNote"
            Case "InvRegPrintBPPurchaseReturn"
            Case "InvRegPrintBPSales"
            Case "InvRegPrintBPSaleReturn"
            Case "InvRegPrintBPPurchaseQuotation"
            Case "InvRegPrintBPPurchaseOrder"
            Case "InvRegPrintBPReceiptNote"
            Case "InvRegPrintBPJobWorkTransfer"
            Case "InvRegPrintBPPurchase"
            Case "InvRegPrintBPPurchaseReturn"
            Case "InvRegPrintBPStockTransfer"
            Case "InvRegPrintBPStockJournal"
            Case "InvRegPrintBPUnassemble"
            Case "InvRegPrintBPProduction"
            Case "InvRegPrintBPIndent"
            Case "InvRegPrintBPWorkOrder"
            Case "FinalAccPrintBPTrialBal"
            Case "FinalAccPrintBPTradingAcc"
            Case "FinalAccPrintBPPLAcc"
            Case "FinalAccPrintBPTrandingPLAcc"
            Case "FinalAccPrintBPBalSheet"
            Case "FinalAccPrintBPDepChart"
            Case "FinalAccPrintBPPaymentReceipt"
            Case "FinalAccPrintBPIncomeExpenditure"
            Case "FinalAccPrintBPBalSheetSchedule"
        End Select
        ' The button is re-enabled only after the selected routine has returned, so it stays
        ' greyed out while the preview is built.
        CmdPreview.Enabled = True
    End Sub


End Class
