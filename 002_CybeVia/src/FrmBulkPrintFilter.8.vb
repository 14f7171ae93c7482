' Gathers filter values from the controls placed on this form and hands them to a print routine
' picked by NodeId. ListBox1 and ListBox2 run in parallel: at each index, ListBox1 holds a code
' for the control type (LD, LM or TB) and ListBox2 holds the name of that control on the form. The
' text read from each control goes into the form-level array ss at the same index, and only then
' does the Select Case dispatch on NodeId. The Print button stays disabled from the first step
' until the dispatch returns.
Partial Public Class FrmBulkPrintFilter
    Inherits System.Windows.Forms.Form

    Private Sub cmdPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPrint.Click
        cmdPrint.Enabled = False
        Dim k As Integer
        ' k runs to ListBox2's count but also indexes ListBox1, so ListBox1 needs at least as many
        ' items and ss needs that many slots. With empty lists the loop does nothing and ss keeps
        ' its earlier values.
        For k = 0 To ListBox2.Items.Count - 1 Step 1
            ' The code at index k picks the cast. For example, "TB" at k = 0 finds the control
            ' named by ListBox2 item 0 in Me.Controls, treats it as a KPTextBox and copies its
            ' TextBox1 text into ss(0). Any code other than these three leaves ss(k) unchanged.
            If ListBox1.Items(k).ToString = "LD" Then
                ss(k) = CType(Me.Controls(ListBox2.Items(k).ToString), KPListDefault).TextBox1.Text
            ElseIf ListBox1.Items(k).ToString = "LM" Then
                ss(k) = CType(Me.Controls(ListBox2.Items(k).ToString), KPListBox).TextBox1.Text
            ElseIf ListBox1.Items(k).ToString = "TB" Then
                ss(k) = CType(Me.Controls(ListBox2.Items(k).ToString), KPTextBox).TextBox1.Text
            End If
        Next k
        ' ss is fully filled before this dispatch, so every routine called below starts with the
        ' values gathered by the loop. Each called routine receives the same argument, 2.
        Select Case NodeId
            Case "DocPrintBPPurchase" : DocPrintBPPurchase(2)
            Case "DocPrintBPPurchaseReturn" : DocPrintBPPurchaseReturn(2)
            Case "DocPrintBPSales" : DocPrintBPSales(2)
            Case "DocPrintBPSaleReturn" : DocPrintBPSaleReturn(2)
            Case "DocPrintBPSaleQuotation" : DocPrintBPSaleQuotation(2)
            Case "DocPrintBPSaleOrder" : DocPrintBPSaleOrder(2)
            Case "DocPrintBPPurchaseQuotation" : DocPrintBPPurchaseQuotation(2)
            Case "DocPrintBPPurchaseOrder" : DocPrintBPPurchaseOrder(2)
            ' A case with no statement, like this one, matches its NodeId and then leaves the
            ' Select without calling anything. The same is true of every case below that has no
            ' call after a colon.
            Case "DocPrintBPMaterialIssue"
            Case "DocPrintBPMaterialReceipt"
            Case "DocPrintBPJobWorkTransfer"
            Case "DocPrintBPReceipt" : DocPrintBPReceipt(2)
            Case "DocPrintBPPayment" : DocPrintBPPayment(2)
            Case "DocPrintBPJournal" : DocPrintBPJournal(2)
            Case "DocPrintBPContra" : DocPrintBPContra(2)
            Case "DocPrintBPDebitNote" : DocPrintBPDebitNote(2)
            Case "DocPrintBPCreditNote" : DocPrintBPCreditNote(2)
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
            ' The AccVch group calls its routines with 2, in the same way as the DocPrint group
            ' above.
            Case "AccVchPrintBPSales" : AccVchPrintBPSales(2)
            Case "AccVchPrintBPSaleReturn" : AccVchPrintBPSaleReturn(2)
            Case "AccVchPrintBPPurchase" : AccVchPrintBPPurchase(2)
            Case "AccVchPrintBPPurchaseReturn" : AccVchPrintBPPurchaseReturn(2)
            Case "AccVchPrintBPReceipt" : AccVchPrintBPReceipt(2)
            Case "AccVchPrintBPPayment" : AccVchPrintBPPayment(2)
            Case "AccVchPrintBPJournal" : AccVchPrintBPJournal(2)
            Case "AccVchPrintBPContra" : AccVchPrintBPContra(2)
            Case "AccVchPrintBPDebitNote" : AccVchPrintBPDebitNote(2)
            Case "AccVchPrintBPCreditNote" : AccVchPrintBPCreditNote(2)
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
            'Reminder
            Case "ReminderPrintBPPaymentReminder"
            'Statement
            Case "StatementPrintBPAccStatement"
            Case "StatementPrintBPAccConfirm"
            Case "StatementPrintBPInterestStatement"
            Case "StatementPrintBPBankStatement"
            Case "StatementPrintBPDayBook"
            Case "StatementPrintBPCashBook"
            'Registers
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
            'Final-Acc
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
        ' The button is re-enabled after the Select returns, whether NodeId matched a case that
        ' calls a routine, an empty case, or no case at all.
        cmdPrint.Enabled = True
    End Sub

End Class
