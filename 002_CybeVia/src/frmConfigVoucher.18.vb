' Lays out the voucher-configuration panel for payment, journal, contra and debit-note vouchers by
' stacking rows of label, input and optional button down from the top-left corner. Each Load_
' routine keeps a running top coordinate that starts at 6 and grows by 26 per row. It places each
' label at x 7, the input 11 pixels right of the label's right edge, and any button 11 pixels
' right of the input. The routines share one set of form controls, so the print-after-saving label
' is retitled for each type. The notes, images and e-invoice rows follow the ConfGeneralVij and
' ConfGSTVij flags as they stand at call time. A routine sets visibility only on the controls it
' lists, so rows it doesn't mention keep whatever visibility and position they already had.
Partial Public Class frmConfigVoucher
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Builds the payment layout as ten rows with tops 6, 32, 58, 84, 110, 136, 162, 188, 214 and
    ''' 240. Unlike the other three types it has no deposit-slip row, so lblPrintBarcode,
    ''' txtPrintItmBarcode and cmdPrintBarcode are neither shown nor moved here.
    ''' </summary>
    Private Sub Load_Payment()
        ' sCtrlHeight is read only once, as the height given to Label13 in the last row.
        Dim sCtrlHeight As Integer
        Dim mTopPos, mLeftPos As Integer
        ' mTopPos is the running row top and mLeftPos the fixed label column. Each row adds 26,
        ' which leaves a 6-pixel gap under a 20-pixel-high row.
        mTopPos = 6
        mLeftPos = 7
        sCtrlHeight = 20

        '** NO OF OPTIONAL FIELDS
        Label3.Visible = True
        txtNoOptFld.Visible = True
        Label3.Location = New Point(mLeftPos, mTopPos)
        ' The field is chained off the label's current right edge plus 11, and the button off the
        ' field's right edge. Resizing a label therefore shifts everything to its right in that
        ' row.
        txtNoOptFld.Location = New Point(Label3.Left + Label3.Width + 11, mTopPos)
        ' Buttons in these rows are only positioned here; their Visible state is left as it was.
        cmdNoOfOptFld.Location = New Point(txtNoOptFld.Left + txtNoOptFld.Width + 11, mTopPos)

        mTopPos = mTopPos + 26

        '** PRINT AFTER SAVING PAYMENT ADVICE
        lblPrintAfterSaving.Visible = True
        txtPrintSalesInv.Visible = True

        ' This label and txtPrintSalesInv serve the print-on-save option for every voucher type.
        ' The caption is rewritten on each load, otherwise it would keep the wording of the last
        ' type loaded.
        lblPrintAfterSaving.Text = "Print Payment Advice After Saving"
        lblPrintAfterSaving.Location = New Point(mLeftPos, mTopPos)
        txtPrintSalesInv.Location = New Point(lblPrintAfterSaving.Left + lblPrintAfterSaving.Width + 11, mTopPos)

        cmdPrintInvASave.Location = New Point(txtPrintSalesInv.Left + txtPrintSalesInv.Width + 11, mTopPos)

        mTopPos = mTopPos + 26

        '** PRINT AFTER SAVING ACCOUNTS
        Label27.Visible = True
        txtPrintAccount.Visible = True

        Label27.Location = New Point(mLeftPos, mTopPos)
        ' Label27 is not resized here, so this field's x depends on the label's existing width.
        ' Only the last four labels are pinned to a width of 230.
        txtPrintAccount.Location = New Point(Label27.Left + Label27.Width + 11, mTopPos)
        cmdPrintAccounts.Location = New Point(txtPrintAccount.Left + txtPrintAccount.Width + 11, mTopPos)

        mTopPos = mTopPos + 26

        '** SEND BILL VIA RALBETO
        Label22.Visible = True
        txtSendRALBETO.Visible = True

        Label22.Location = New Point(mLeftPos, mTopPos)
        txtSendRALBETO.Location = New Point(Label22.Left + Label22.Width + 11, mTopPos)

        cmdSendRALBETO.Location = New Point(txtSendRALBETO.Left + txtSendRALBETO.Width + 11, mTopPos)

        mTopPos = mTopPos + 26

        '** SEND BILL VIA EMAIL
        Label23.Visible = True
        txtSendEMail.Visible = True

        Label23.Location = New Point(mLeftPos, mTopPos)
        txtSendEMail.Location = New Point(Label23.Left + Label23.Width + 11, mTopPos)

        cmdSendEMail.Location = New Point(txtSendEMail.Left + txtSendEMail.Width + 11, mTopPos)

        mTopPos = mTopPos + 26

        'Enable Bank Instument
        Label14.Visible = True
        EnableBankInstument.Visible = True

        Label14.Location = New Point(mLeftPos, mTopPos)
        EnableBankInstument.Location = New Point(Label14.Left + Label14.Width + 11, mTopPos)

        mTopPos = mTopPos + 26

        'Enable Vch Notes
        If ConfGeneralVij.MaintainNotes = True Then
            Label15.Enabled = True
            Label15.Visible = True
            EnableVchNotes.Visible = True
        Else
            Label15.Enabled = False
            Label15.Visible = True
            EnableVchNotes.Visible = False
        End If

        ' Fixing the width at 230 puts EnableVchNotes at x 7 + 230 + 11 = 248. The default-date,
        ' images and ask-to-save rows use the same column.
        Label15.Size = New Point(230, 20)
        Label15.Location = New Point(mLeftPos, mTopPos)
        EnableVchNotes.Location = New Point(Label15.Left + Label15.Width + 11, mTopPos)

        mTopPos = mTopPos + 26
        lblDefDate.Visible = True
        txtDefVchDate.Visible = True

        '*** Set Default Date On Voucher
        lblDefDate.Size = New Point(230, 20)
        lblDefDate.Location = New Point(mLeftPos, mTopPos)
        txtDefVchDate.Location = New Point(lblDefDate.Left + lblDefDate.Width + 11, mTopPos)

        mTopPos = mTopPos + 26

        'Enable Vch Images
        If ConfGeneralVij.EnableVchImages = True Then
            Label16.Enabled = True
            Label16.Visible = True
            txtEnableImage.Visible = True
        Else
            Label16.Enabled = False
            Label16.Visible = True
            txtEnableImage.Visible = False
        End If

        Label16.Size = New Point(230, 20)
        Label16.Location = New Point(mLeftPos, mTopPos)
        txtEnableImage.Location = New Point(Label16.Left + Label16.Width + 11, mTopPos)
        cmdEnableImage.Location = New Point(txtEnableImage.Left + txtEnableImage.Width + 11, mTopPos)

        ' After this increment mTopPos is 240, the top of the ask-to-save row.
        mTopPos = mTopPos + 26

        'Ask to Save Vch if Entry is Saved
        Label13.Visible = True
        txtAskSaveVch.Visible = True

        Label13.Size = New Point(230, sCtrlHeight)
        Label13.Location = New Point(mLeftPos, mTopPos)
        txtAskSaveVch.Location = New Point(Label13.Left + Label13.Width + 11, mTopPos)

        ' mTopPos ends at 266 and is not read again. A row added after this one would start there.
        mTopPos = mTopPos + 26

    End Sub

    ''' <summary>
    ''' Builds the journal layout: the payment rows plus a deposit-slip row inserted third. Every
    ''' later row moves down by 26, giving eleven rows with tops from 6 to 266.
    ''' </summary>
    Private Sub Load_Journal()
        Dim sCtrlHeight As Integer
        Dim mTopPos, mLeftPos As Integer
        mTopPos = 6
        mLeftPos = 7
        sCtrlHeight = 20

        '** NO OF OPTIONAL FIELDS
        Label3.Visible = True
        txtNoOptFld.Visible = True
        Label3.Location = New Point(mLeftPos, mTopPos)
        txtNoOptFld.Location = New Point(Label3.Left + Label3.Width + 11, mTopPos)
        cmdNoOfOptFld.Location = New Point(txtNoOptFld.Left + txtNoOptFld.Width + 11, mTopPos)

        mTopPos = mTopPos + 26

        '** PRINT AFTER SAVING JOURNAL
        lblPrintAfterSaving.Visible = True
        txtPrintSalesInv.Visible = True

        ' Only the caption differs from payment. The shared txtPrintSalesInv field and its button
        ' sit in the same second row.
        lblPrintAfterSaving.Text = "Print Journal After Saving"
        lblPrintAfterSaving.Location = New Point(mLeftPos, mTopPos)
        txtPrintSalesInv.Location = New Point(lblPrintAfterSaving.Left + lblPrintAfterSaving.Width + 11, mTopPos)

        cmdPrintInvASave.Location = New Point(txtPrintSalesInv.Left + txtPrintSalesInv.Width + 11, mTopPos)

        mTopPos = mTopPos + 26

        '** PRINT AFTER SAVING DEPOSIT SLIP
        lblPrintBarcode.Visible = True
        txtPrintItmBarcode.Visible = True

        lblPrintBarcode.Text = "Print Deposit Slip After Saving"
        lblPrintBarcode.Location = New Point(mLeftPos, mTopPos)
        txtPrintItmBarcode.Location = New Point(lblPrintBarcode.Left + lblPrintBarcode.Width + 11, mTopPos)
        cmdPrintBarcode.Location = New Point(txtPrintItmBarcode.Left + txtPrintItmBarcode.Width + 11, mTopPos)

        mTopPos = mTopPos + 26

        '** PRINT AFTER SAVING ACCOUNTS
        Label27.Visible = True
        txtPrintAccount.Visible = True

        Label27.Location = New Point(mLeftPos, mTopPos)
        txtPrintAccount.Location = New Point(Label27.Left + Label27.Width + 11, mTopPos)
        cmdPrintAccounts.Location = New Point(txtPrintAccount.Left + txtPrintAccount.Width + 11, mTopPos)

        ' mTopPos is now 110 for the RALBETO row, against 84 in the payment layout, because of the
        ' extra deposit-slip row.
        mTopPos = mTopPos + 26

        '** SEND BILL VIA RALBETO
        Label22.Visible = True
        txtSendRALBETO.Visible = True

        Label22.Location = New Point(mLeftPos, mTopPos)
        txtSendRALBETO.Location = New Point(Label22.Left + Label22.Width + 11, mTopPos)

        cmdSendRALBETO.Location = New Point(txtSendRALBETO.Left + txtSendRALBETO.Width + 11, mTopPos)

        mTopPos = mTopPos + 26

        '** SEND BILL VIA EMAIL
        Label23.Visible = True
        txtSendEMail.Visible = True

        Label23.Location = New Point(mLeftPos, mTopPos)
        txtSendEMail.Location = New Point(Label23.Left + Label23.Width + 11, mTopPos)

        cmdSendEMail.Location = New Point(txtSendEMail.Left + txtSendEMail.Width + 11, mTopPos)

        mTopPos = mTopPos + 26

        'Enable Bank Instument
        Label14.Visible = True
        EnableBankInstument.Visible = True

        Label14.Location = New Point(mLeftPos, mTopPos)
        EnableBankInstument.Location = New Point(Label14.Left + Label14.Width + 11, mTopPos)

        mTopPos = mTopPos + 26

        'Enable Vch Notes
        If ConfGeneralVij.MaintainNotes = True Then
            Label15.Enabled = True
            Label15.Visible = True
            EnableVchNotes.Visible = True
        Else
            Label15.Enabled = False
            Label15.Visible = True
            EnableVchNotes.Visible = False
        End If

        Label15.Size = New Point(230, 20)
        Label15.Location = New Point(mLeftPos, mTopPos)
        EnableVchNotes.Location = New Point(Label15.Left + Label15.Width + 11, mTopPos)

        mTopPos = mTopPos + 26
        lblDefDate.Visible = True
        txtDefVchDate.Visible = True

        '*** Set Default Date On Voucher
        lblDefDate.Size = New Point(230, 20)
        ' The default-date row is at 214. Its label width of 230 keeps txtDefVchDate in the 248
        ' column.
        lblDefDate.Location = New Point(mLeftPos, mTopPos)
        txtDefVchDate.Location = New Point(lblDefDate.Left + lblDefDate.Width + 11, mTopPos)

        mTopPos = mTopPos + 26

        'Enable Vch Images
        If ConfGeneralVij.EnableVchImages = True Then
            Label16.Enabled = True
            Label16.Visible = True
            txtEnableImage.Visible = True
        Else
            Label16.Enabled = False
            Label16.Visible = True
            txtEnableImage.Visible = False
        End If

        Label16.Size = New Point(230, 20)
        Label16.Location = New Point(mLeftPos, mTopPos)
        txtEnableImage.Location = New Point(Label16.Left + Label16.Width + 11, mTopPos)
        cmdEnableImage.Location = New Point(txtEnableImage.Left + txtEnableImage.Width + 11, mTopPos)

        mTopPos = mTopPos + 26

        'Ask to Save Vch if Entry is Saved
        Label13.Visible = True
        txtAskSaveVch.Visible = True

        ' Label13 is sized with sCtrlHeight (20) before its field is placed, so txtAskSaveVch is
        ' positioned from the 230 width at x 248, top 266.
        Label13.Size = New Point(230, sCtrlHeight)
        Label13.Location = New Point(mLeftPos, mTopPos)
        txtAskSaveVch.Location = New Point(Label13.Left + Label13.Width + 11, mTopPos)

        ' mTopPos finishes at 292 and is not read afterwards.
        mTopPos = mTopPos + 26

    End Sub

    ''' <summary>
    ''' Produces the same eleven rows at the same tops as the journal layout, with only the
    ''' print-on-save caption different. A row added to one of the two layouts has to be added to
    ''' the other to keep them aligned.
    ''' </summary>
    Private Sub Load_Contra()
        Dim sCtrlHeight As Integer
        Dim mTopPos, mLeftPos As Integer
        mTopPos = 6
        mLeftPos = 7
        sCtrlHeight = 20

        '** NO OF OPTIONAL FIELDS
        Label3.Visible = True
        txtNoOptFld.Visible = True
        Label3.Location = New Point(mLeftPos, mTopPos)
        txtNoOptFld.Location = New Point(Label3.Left + Label3.Width + 11, mTopPos)
        cmdNoOfOptFld.Location = New Point(txtNoOptFld.Left + txtNoOptFld.Width + 11, mTopPos)

        mTopPos = mTopPos + 26

        '** PRINT AFTER SAVING CONTRA
        lblPrintAfterSaving.Visible = True
        txtPrintSalesInv.Visible = True

        ' The caption is rewritten because lblPrintAfterSaving may still carry another voucher
        ' type's text from an earlier load.
        lblPrintAfterSaving.Text = "Print Contra After Saving"
        lblPrintAfterSaving.Location = New Point(mLeftPos, mTopPos)
        txtPrintSalesInv.Location = New Point(lblPrintAfterSaving.Left + lblPrintAfterSaving.Width + 11, mTopPos)

        cmdPrintInvASave.Location = New Point(txtPrintSalesInv.Left + txtPrintSalesInv.Width + 11, mTopPos)

        mTopPos = mTopPos + 26

        '** PRINT AFTER SAVING DEPOSIT SLIP
        lblPrintBarcode.Visible = True
        txtPrintItmBarcode.Visible = True

        ' Deposit-slip row at top 58, using the same shared controls and caption as in the journal
        ' layout.
        lblPrintBarcode.Text = "Print Deposit Slip After Saving"
        lblPrintBarcode.Location = New Point(mLeftPos, mTopPos)
        txtPrintItmBarcode.Location = New Point(lblPrintBarcode.Left + lblPrintBarcode.Width + 11, mTopPos)
        cmdPrintBarcode.Location = New Point(txtPrintItmBarcode.Left + txtPrintItmBarcode.Width + 11, mTopPos)

        mTopPos = mTopPos + 26

        '** PRINT AFTER SAVING ACCOUNTS
        Label27.Visible = True
        txtPrintAccount.Visible = True

        Label27.Location = New Point(mLeftPos, mTopPos)
        txtPrintAccount.Location = New Point(Label27.Left + Label27.Width + 11, mTopPos)
        cmdPrintAccounts.Location = New Point(txtPrintAccount.Left + txtPrintAccount.Width + 11, mTopPos)

        ' mTopPos becomes 110, so RALBETO, e-mail and bank-instrument rows fall at 110, 136 and
        ' 162, as in the journal layout.
        mTopPos = mTopPos + 26

        '** SEND BILL VIA RALBETO
        Label22.Visible = True
        txtSendRALBETO.Visible = True

        Label22.Location = New Point(mLeftPos, mTopPos)
        txtSendRALBETO.Location = New Point(Label22.Left + Label22.Width + 11, mTopPos)

        cmdSendRALBETO.Location = New Point(txtSendRALBETO.Left + txtSendRALBETO.Width + 11, mTopPos)

        mTopPos = mTopPos + 26

        '** SEND BILL VIA EMAIL
        Label23.Visible = True
        txtSendEMail.Visible = True

        Label23.Location = New Point(mLeftPos, mTopPos)
        txtSendEMail.Location = New Point(Label23.Left + Label23.Width + 11, mTopPos)

        cmdSendEMail.Location = New Point(txtSendEMail.Left + txtSendEMail.Width + 11, mTopPos)

        mTopPos = mTopPos + 26

        'Enable Bank Instument
        Label14.Visible = True
        EnableBankInstument.Visible = True

        Label14.Location = New Point(mLeftPos, mTopPos)
        EnableBankInstument.Location = New Point(Label14.Left + Label14.Width + 11, mTopPos)

        mTopPos = mTopPos + 26

        'Enable Vch Notes
        If ConfGeneralVij.MaintainNotes = True Then
            Label15.Enabled = True
            Label15.Visible = True
            EnableVchNotes.Visible = True
        Else
            Label15.Enabled = False
            Label15.Visible = True
            EnableVchNotes.Visible = False
        End If

        Label15.Size = New Point(230, 20)
        Label15.Location = New Point(mLeftPos, mTopPos)
        EnableVchNotes.Location = New Point(Label15.Left + Label15.Width + 11, mTopPos)

        mTopPos = mTopPos + 26
        lblDefDate.Visible = True
        txtDefVchDate.Visible = True

        '*** Set Default Date On Voucher
        lblDefDate.Size = New Point(230, 20)
        lblDefDate.Location = New Point(mLeftPos, mTopPos)
        txtDefVchDate.Location = New Point(lblDefDate.Left + lblDefDate.Width + 11, mTopPos)

        mTopPos = mTopPos + 26

        'Enable Vch Images
        If ConfGeneralVij.EnableVchImages = True Then
            Label16.Enabled = True
            Label16.Visible = True
            txtEnableImage.Visible = True
        Else
            Label16.Enabled = False
            Label16.Visible = True
            txtEnableImage.Visible = False
        End If

        Label16.Size = New Point(230, 20)
        Label16.Location = New Point(mLeftPos, mTopPos)
        txtEnableImage.Location = New Point(Label16.Left + Label16.Width + 11, mTopPos)
        cmdEnableImage.Location = New Point(txtEnableImage.Left + txtEnableImage.Width + 11, mTopPos)

        mTopPos = mTopPos + 26

        'Ask to Save Vch if Entry is Saved
        Label13.Visible = True
        txtAskSaveVch.Visible = True

        ' The ask-to-save row is at 266, with its field at x 7 + 230 + 11 = 248.
        Label13.Size = New Point(230, sCtrlHeight)
        Label13.Location = New Point(mLeftPos, mTopPos)
        txtAskSaveVch.Location = New Point(Label13.Left + Label13.Width + 11, mTopPos)

        mTopPos = mTopPos + 26

    End Sub

    ''' <summary>
    ''' Takes the journal and contra layout and adds an e-invoice row after the e-mail row, giving
    ''' twelve rows with tops from 6 to 292. Every row from bank instrument onward sits 26 pixels
    ''' lower than in the journal layout.
    ''' </summary>
    Private Sub Load_Debit_Note()
        Dim sCtrlHeight As Integer
        Dim mTopPos, mLeftPos As Integer
        mTopPos = 6
        mLeftPos = 7
        sCtrlHeight = 20

        '** NO OF OPTIONAL FIELDS
        Label3.Visible = True
        txtNoOptFld.Visible = True
        Label3.Location = New Point(mLeftPos, mTopPos)
        txtNoOptFld.Location = New Point(Label3.Left + Label3.Width + 11, mTopPos)
        cmdNoOfOptFld.Location = New Point(txtNoOptFld.Left + txtNoOptFld.Width + 11, mTopPos)

        mTopPos = mTopPos + 26

        '** PRINT AFTER SAVING DEBIT NOTE
        lblPrintAfterSaving.Visible = True
        txtPrintSalesInv.Visible = True

        ' Caption for the debit-note type. The field is still the shared txtPrintSalesInv control.
        lblPrintAfterSaving.Text = "Print Debit Note After Saving"
        lblPrintAfterSaving.Location = New Point(mLeftPos, mTopPos)
        txtPrintSalesInv.Location = New Point(lblPrintAfterSaving.Left + lblPrintAfterSaving.Width + 11, mTopPos)

        cmdPrintInvASave.Location = New Point(txtPrintSalesInv.Left + txtPrintSalesInv.Width + 11, mTopPos)

        mTopPos = mTopPos + 26

        '** PRINT AFTER SAVING DEPOSIT SLIP
        lblPrintBarcode.Visible = True
        txtPrintItmBarcode.Visible = True

        ' The deposit-slip row is at 58, as in journal and contra, before the e-invoice row shifts
        ' the later rows.
        lblPrintBarcode.Text = "Print Deposit Slip After Saving"
        lblPrintBarcode.Location = New Point(mLeftPos, mTopPos)
        txtPrintItmBarcode.Location = New Point(lblPrintBarcode.Left + lblPrintBarcode.Width + 11, mTopPos)
        cmdPrintBarcode.Location = New Point(txtPrintItmBarcode.Left + txtPrintItmBarcode.Width + 11, mTopPos)

        mTopPos = mTopPos + 26

        '** PRINT AFTER SAVING ACCOUNTS
        Label27.Visible = True
        txtPrintAccount.Visible = True

        Label27.Location = New Point(mLeftPos, mTopPos)
        txtPrintAccount.Location = New Point(Label27.Left + Label27.Width + 11, mTopPos)
        cmdPrintAccounts.Location = New Point(txtPrintAccount.Left + txtPrintAccount.Width + 11, mTopPos)

        mTopPos = mTopPos + 26

        '** SEND BILL VIA RALBETO
        Label22.Visible = True
        txtSendRALBETO.Visible = True

        Label22.Location = New Point(mLeftPos, mTopPos)
        txtSendRALBETO.Location = New Point(Label22.Left + Label22.Width + 11, mTopPos)

        cmdSendRALBETO.Location = New Point(txtSendRALBETO.Left + txtSendRALBETO.Width + 11, mTopPos)

        mTopPos = mTopPos + 26

        '** SEND BILL VIA EMAIL
        Label23.Visible = True
        txtSendEMail.Visible = True

        Label23.Location = New Point(mLeftPos, mTopPos)
        txtSendEMail.Location = New Point(Label23.Left + Label23.Width + 11, mTopPos)

        cmdSendEMail.Location = New Point(txtSendEMail.Left + txtSendEMail.Width + 11, mTopPos)

        mTopPos = mTopPos + 26

        'EInvoice
        Label18.Visible = True
        txtEnableEInvoice.Visible = True
        Label18.Enabled = True
        If ConfGSTVij.EnableEInvoice = False Then
            Label18.Enabled = False
            txtEnableEInvoice.Visible = False
        End If

        Label18.Location = New Point(mLeftPos, mTopPos)
        ' Label18's width is not fixed here, so txtEnableEInvoice's x follows the label's existing
        ' width rather than the 248 column.
        txtEnableEInvoice.Location = New Point(Label18.Left + Label18.Width + 11, mTopPos)

        mTopPos = mTopPos + 26

        'Enable Bank Instument
        Label14.Visible = True
        EnableBankInstument.Visible = True

        Label14.Location = New Point(mLeftPos, mTopPos)
        EnableBankInstument.Location = New Point(Label14.Left + Label14.Width + 11, mTopPos)

        mTopPos = mTopPos + 26

        'Enable Vch Notes
        If ConfGeneralVij.MaintainNotes = True Then
            Label15.Enabled = True
            Label15.Visible = True
            EnableVchNotes.Visible = True
        Else
            Label15.Enabled = False
            Label15.Visible = True
            EnableVchNotes.Visible = False
        End If

        Label15.Size = New Point(230, 20)
        Label15.Location = New Point(mLeftPos, mTopPos)
        EnableVchNotes.Location = New Point(Label15.Left + Label15.Width + 11, mTopPos)

        mTopPos = mTopPos + 26
        ' The default-date row sits at 240 here, one slot lower than in journal and contra.
        lblDefDate.Visible = True
        txtDefVchDate.Visible = True

        '*** Set Default Date On Voucher
        lblDefDate.Size = New Point(230, 20)
        lblDefDate.Location = New Point(mLeftPos, mTopPos)
        txtDefVchDate.Location = New Point(lblDefDate.Left + lblDefDate.Width + 11, mTopPos)

        mTopPos = mTopPos + 26

        'Enable Vch Images
        If ConfGeneralVij.EnableVchImages = True Then
            Label16.Enabled = True
            Label16.Visible = True
            txtEnableImage.Visible = True
        Else
            Label16.Enabled = False
            Label16.Visible = True
            txtEnableImage.Visible = False
        End If

        Label16.Size = New Point(230, 20)
        Label16.Location = New Point(mLeftPos, mTopPos)
        txtEnableImage.Location = New Point(Label16.Left + Label16.Width + 11, mTopPos)
        cmdEnableImage.Location = New Point(txtEnableImage.Left + txtEnableImage.Width + 11, mTopPos)

        mTopPos = mTopPos + 26

        'Ask to Save Vch if Entry is Saved
        Label13.Visible = True
        txtAskSaveVch.Visible = True

        ' The last row is at 292. Label13's height comes from sCtrlHeight.
        Label13.Size = New Point(230, sCtrlHeight)
        Label13.Location = New Point(mLeftPos, mTopPos)
        txtAskSaveVch.Location = New Point(Label13.Left + Label13.Width + 11, mTopPos)

        ' mTopPos ends at 318. A further debit-note row would start there.
        mTopPos = mTopPos + 26

    End Sub

End Class
