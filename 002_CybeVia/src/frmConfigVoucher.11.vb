' Lays out the Sales Return voucher configuration screen as two columns of rows, each made of a
' label, an input box and often a button. Rows are shown, hidden or disabled according to the
' current edition and the GlobalConstant configuration flags, which are read but never changed
' here. The left column starts at (7, 6) and the right column at (360, 6), and each column moves
' down 26 pixels per row. The input box sits 11 pixels right of its label's right edge, and the
' button sits 11 pixels right of the input box, so positions follow the controls' current widths.
' The method sets only Visible, Enabled, Location and Text, so it can be called again to redo the
' layout.
Partial Public Class frmConfigVoucher
    Inherits System.Windows.Forms.Form


    Private Sub Load_Sales_Return()
        ' lft is the fixed x of every left-column label, and top is the running y of the current
        ' left-column row.
        Dim lft, top As Integer
        lft = 7
        top = 6
        Dim lfd As Integer
        Dim tpd As Integer
        ' lfd and tpd are the right column's fixed x and running y. Left-column rows need to end
        ' before x = 360 or they will overlap the right column.
        lfd = 360
        tpd = 6

        ' Buttons are only positioned here, and their Visible state is left as it was unless an
        ' edition check hides them.
        Label3.Visible = True : txtNoOptFld.Visible = True
        Label3.Location = New Point(lft, top)
        ' Worked example: if Label3.Width is 150, the text box lands at x = 7 + 150 + 11 = 168. If
        ' txtNoOptFld.Width is then 60, the button lands at 168 + 60 + 11 = 239.
        txtNoOptFld.Location = New Point(Label3.Left + Label3.Width + 11, top)
        cmdNoOfOptFld.Location = New Point(txtNoOptFld.Left + txtNoOptFld.Width + 11, top)
        ' top goes from 6 to 32, so the next row sits one 26-pixel step lower.
        top += 26
        lblAddFld.Visible = True : txtAddFld.Visible = True
        lblAddFld.Location = New Point(lft, top)
        txtAddFld.Location = New Point(lblAddFld.Left + lblAddFld.Width + 11, top)
        cmdAddFld.Location = New Point(txtAddFld.Left + txtAddFld.Width + 11, top)
        top += 26
        lblItemDescr.Visible = True : txtItmDesc.Visible = True
        lblItemDescr.Location = New Point(lft, top)
        txtItmDesc.Location = New Point(lblItemDescr.Left + lblItemDescr.Width + 11, top)
        cmdConfigDesc.Location = New Point(txtItmDesc.Left + txtItmDesc.Width + 11, top)
        top += 26
        'order of display starts from here..
        lblAutoRound.Visible = True : txtAutoRound.Visible = True
        lblAutoRound.Location = New Point(lft, top)
        txtAutoRound.Location = New Point(lblAutoRound.Left + lblAutoRound.Width + 11, top)
        cmdConfigRndOff.Location = New Point(txtAutoRound.Left + txtAutoRound.Width + 11, top)
        top += 26

        lblEnableSettle.Visible = True : txtEnableSettle.Visible = True
        lblEnableSettle.Location = New Point(lft, top)
        txtEnableSettle.Location = New Point(lblEnableSettle.Left + lblEnableSettle.Width + 11, top)
        cmdConfigSettle.Location = New Point(txtEnableSettle.Left + txtEnableSettle.Width + 11, top)
        top += 26

        lblSepBilling.Visible = True : txtSepBillDetails.Visible = True
        lblSepBilling.Location = New Point(lft, top)
        txtSepBillDetails.Location = New Point(lblSepBilling.Left + lblSepBilling.Width + 11, top)
        cmdSepBilling.Location = New Point(txtSepBillDetails.Left + txtSepBillDetails.Width + 11, top)
        top += 26

        lblEnableSelnoviaPOS.Visible = True : txtPOSData.Visible = True
        ' In the NANO and Basic editions, the POS row stays visible but is disabled and its button
        ' is hidden. It is still positioned, so it still takes up a row and the rows below do not
        ' shift by edition.
        If (GlobalConstant.CurrentEdition = GlobalConstant.NANO_Edition) Or (GlobalConstant.CurrentEdition = GlobalConstant.Basic_Edition) Then
            lblEnableSelnoviaPOS.Enabled = False : txtPOSData.Enabled = False : cmdPOS.Visible = False
        Else
            lblEnableSelnoviaPOS.Enabled = True : txtPOSData.Enabled = True
        End If
        lblEnableSelnoviaPOS.Location = New Point(lft, top)
        txtPOSData.Location = New Point(lblEnableSelnoviaPOS.Left + lblEnableSelnoviaPOS.Width + 11, top)
        ' The button is positioned even when it is hidden, so its place is ready if another
        ' edition shows it.
        cmdPOS.Location = New Point(txtPOSData.Left + txtPOSData.Width + 11, top)
        top += 26

        lblZeroValue.Visible = True : txtZeroValidation.Visible = True
        lblZeroValue.Location = New Point(lft, top)
        txtZeroValidation.Location = New Point(lblZeroValue.Left + lblZeroValue.Width + 11, top)
        cmdZeroValidation.Location = New Point(txtZeroValidation.Left + txtZeroValidation.Width + 11, top)
        top += 26

        Label4.Visible = True : txtEnableAccCreation.Visible = True
        Label4.Location = New Point(lft, top)
        txtEnableAccCreation.Location = New Point(Label4.Left + Label4.Width + 11, top)
        cmdAccCreation.Location = New Point(txtEnableAccCreation.Left + txtEnableAccCreation.Width + 11, top)
        top += 26

        lblPrintAfterSaving.Visible = True : txtPrintSalesInv.Visible = True
        ' The label text is set before positioning because the text box x is computed from the
        ' label's Width, which can change with its text.
        lblPrintAfterSaving.Text = "Print Sales Return After Saving"
        lblPrintAfterSaving.Location = New Point(lft, top)
        txtPrintSalesInv.Location = New Point(lblPrintAfterSaving.Left + lblPrintAfterSaving.Width + 11, top)
        cmdPrintInvASave.Location = New Point(txtPrintSalesInv.Left + txtPrintSalesInv.Width + 11, top)
        top += 26

        lblPrintBarcode.Visible = True : txtPrintItmBarcode.Visible = True
        ' In the NANO edition, the barcode text box and button are hidden and the label is
        ' disabled. The Else branch re-shows the text box but leaves the button's visibility as it
        ' was.
        If (GlobalConstant.CurrentEdition = GlobalConstant.NANO_Edition) Then
            lblPrintBarcode.Enabled = False : txtPrintItmBarcode.Visible = False : cmdPrintBarcode.Visible = False
        Else
            lblPrintBarcode.Enabled = True : txtPrintItmBarcode.Visible = True
        End If
        ' As with the print-after-saving row, the label text is assigned before its Width is used
        ' for placement.
        lblPrintBarcode.Text = "Print Item Barcode After Saving"
        lblPrintBarcode.Location = New Point(lft, top)
        txtPrintItmBarcode.Location = New Point(lblPrintBarcode.Left + lblPrintBarcode.Width + 11, top)
        cmdPrintBarcode.Location = New Point(txtPrintItmBarcode.Left + txtPrintItmBarcode.Width + 11, top)
        top += 26

        Label27.Visible = True : txtPrintAccount.Visible = True
        Label27.Location = New Point(lft, top)
        txtPrintAccount.Location = New Point(Label27.Left + Label27.Width + 11, top)
        cmdPrintAccounts.Location = New Point(txtPrintAccount.Left + txtPrintAccount.Width + 11, top)
        top += 26

        lblInvVchPrint.Visible = True : txtPrintInvent.Visible = True
        lblInvVchPrint.Location = New Point(lft, top)
        txtPrintInvent.Location = New Point(lblInvVchPrint.Left + lblInvVchPrint.Width + 11, top)
        cmdPrintInventory.Location = New Point(txtPrintInvent.Left + txtPrintInvent.Width + 11, top)
        top += 26

        Label22.Visible = True : txtSendRALBETO.Visible = True
        Label22.Location = New Point(lft, top)
        txtSendRALBETO.Location = New Point(Label22.Left + Label22.Width + 11, top)
        cmdSendRALBETO.Location = New Point(txtSendRALBETO.Left + txtSendRALBETO.Width + 11, top)
        top += 26

        Label23.Visible = True : txtSendEMail.Visible = True
        Label23.Location = New Point(lft, top)
        txtSendEMail.Location = New Point(Label23.Left + Label23.Width + 11, top)
        cmdSendEMail.Location = New Point(txtSendEMail.Left + txtSendEMail.Width + 11, top)
        top += 26

        Label18.Visible = True : txtEnableEInvoice.Visible = True : Label18.Enabled = True
        ' In a single-line If, every colon-separated statement runs only when the condition is
        ' true. When e-invoicing is off, the label is disabled and the text box is hidden, but the
        ' row still takes up a row. This row has no button.
        If GlobalConstant.ConfGSTVij.EnableEInvoice = False Then Label18.Enabled = False : txtEnableEInvoice.Visible = False
        Label18.Location = New Point(lft, top)
        txtEnableEInvoice.Location = New Point(Label18.Left + Label18.Width + 11, top)
        top += 26


        Label20.Visible = True : txtEnableEWayBill.Visible = True : Label20.Enabled = True
        ' This uses the same single-line If pattern as the e-invoice row, driven by the e-way bill
        ' flag.
        If GlobalConstant.ConfGSTVij.EnableEwayBill = False Then Label20.Enabled = False : txtEnableEWayBill.Visible = False
        Label20.Location = New Point(lft, top)
        txtEnableEWayBill.Location = New Point(Label20.Left + Label20.Width + 11, top)
        top += 26

        ' The payment-mode row is added only when IRD_Normal equals 1. Otherwise top is not
        ' advanced, and since this is the last left-column row, nothing else moves.
        If GlobalConstant.ConfDefaultInfoVij.IRD_Normal = 1 Then
            Label28.Visible = True : txtPaymentMode.Visible = True
            Label28.Location = New Point(lft, top)
            txtPaymentMode.Location = New Point(Label28.Left + Label28.Width + 11, top)
            top += 26
        End If

        Label7.Visible = True : txtNotionalField.Visible = True
        ' The right column starts at tpd = 6, level with the first left-column row.
        Label7.Location = New Point(lfd, tpd)
        txtNotionalField.Location = New Point(Label7.Left + Label7.Width + 11, tpd)
        cmdNotionalField.Location = New Point(txtNotionalField.Left + txtNotionalField.Width + 11, tpd)
        tpd += 26

        ' Two single-line Ifs stand in for If/Else. The label stays visible either way and only
        ' its Enabled state follows MaintainNotes, while EnableVchNotes is shown only when notes
        ' are maintained.
        If GlobalConstant.ConfGeneralVij.MaintainNotes = True Then Label15.Enabled = True : Label15.Visible = True : EnableVchNotes.Visible = True
        If GlobalConstant.ConfGeneralVij.MaintainNotes = False Then Label15.Enabled = False : Label15.Visible = True : EnableVchNotes.Visible = False
        Label15.Location = New Point(lfd, tpd)
        EnableVchNotes.Location = New Point(Label15.Left + Label15.Width + 11, tpd)
        tpd += 26

        lblDefDate.Visible = True : txtDefVchDate.Visible = True
        lblDefDate.Location = New Point(lfd, tpd)
        txtDefVchDate.Location = New Point(lblDefDate.Left + lblDefDate.Width + 11, tpd)
        tpd += 26

        ' When item-wise discount is enabled, txtSpcItmDis keeps whatever visibility it had. It is
        ' hidden only in the disabled case on the next line.
        If GlobalConstant.ConfInventoryVij.EnableItemWiseDiscount = True Then lblItmDiscount.Enabled = True : lblItmDiscount.Visible = True : txtItmDiscount.Visible = True
        If GlobalConstant.ConfInventoryVij.EnableItemWiseDiscount = False Then lblItmDiscount.Enabled = False : lblItmDiscount.Visible = True : txtItmDiscount.Visible = False : txtSpcItmDis.Visible = False
        lblItmDiscount.Location = New Point(lfd, tpd)
        txtItmDiscount.Location = New Point(lblItmDiscount.Left + lblItmDiscount.Width + 11, tpd)
        ' The second discount box is chained to the right of txtItmDiscount, using the same
        ' 11-pixel gap as the buttons.
        txtSpcItmDis.Location = New Point(txtItmDiscount.Left + txtItmDiscount.Width + 11, tpd)
        tpd += 26

        ' This mirrors the discount pair: the label is always visible, its Enabled state follows
        ' the markup flag, and both markup boxes are hidden when the flag is off.
        If GlobalConstant.ConfInventoryVij.EnableItemWiseMarkup = True Then lblItmMark.Enabled = True : lblItmMark.Visible = True : txtItmMarkup.Visible = True
        If GlobalConstant.ConfInventoryVij.EnableItemWiseMarkup = False Then lblItmMark.Enabled = False : lblItmMark.Visible = True : txtItmMarkup.Visible = False : txtSpcItmMarkup.Visible = False
        lblItmMark.Location = New Point(lfd, tpd)
        txtItmMarkup.Location = New Point(lblItmMark.Left + lblItmMark.Width + 11, tpd)
        txtSpcItmMarkup.Location = New Point(txtItmMarkup.Left + txtItmMarkup.Width + 11, tpd)
        tpd += 26

        lblItmSorting.Visible = True : txtItmSorting.Visible = True
        lblItmSorting.Location = New Point(lfd, tpd)
        txtItmSorting.Location = New Point(lblItmSorting.Left + lblItmSorting.Width + 11, tpd)
        ' txtListItemSorting is positioned beside the sorting box, but its visibility is not set
        ' here.
        txtListItemSorting.Location = New Point(txtItmSorting.Left + txtItmSorting.Width + 11, tpd)

        tpd += 26
        Label19.Visible = True : txtPromptCopy.Visible = True
        ' Only the NANO edition is handled, with no Else. Other editions keep the Visible values
        ' set just above and whatever Enabled state Label19 already had.
        If (GlobalConstant.CurrentEdition = GlobalConstant.NANO_Edition) Then
            Label19.Enabled = False : txtPromptCopy.Visible = False : KpListDefault2.Visible = False
        End If
        Label19.Location = New Point(lfd, tpd)
        txtPromptCopy.Location = New Point(Label19.Left + Label19.Width + 11, tpd)
        ' KpListDefault2 is placed after txtPromptCopy and hidden together with it in the NANO
        ' edition.
        KpListDefault2.Location = New Point(txtPromptCopy.Left + txtPromptCopy.Width + 11, tpd)
        tpd += 26


        ' Voucher images follow the same two-If pattern: the label is always visible, its Enabled
        ' state follows EnableVchImages, and the input box is shown only when images are enabled.
        If GlobalConstant.ConfGeneralVij.EnableVchImages = True Then Label16.Enabled = True : Label16.Visible = True : txtEnableImage.Visible = True
        If GlobalConstant.ConfGeneralVij.EnableVchImages = False Then Label16.Enabled = False : Label16.Visible = True : txtEnableImage.Visible = False
        Label16.Location = New Point(lfd, tpd)
        txtEnableImage.Location = New Point(Label16.Left + Label16.Width + 11, tpd)
        ' cmdEnableImage is positioned but not hidden when images are disabled.
        cmdEnableImage.Location = New Point(txtEnableImage.Left + txtEnableImage.Width + 11, tpd)
        tpd += 26

        ' From here the right-column rows are unconditional: each is made visible and placed one
        ' 26-pixel step below the previous one.
        lblShowGrp.Visible = True : txtShowItmGrp.Visible = True
        lblShowGrp.Location = New Point(lfd, tpd)
        txtShowItmGrp.Location = New Point(lblShowGrp.Left + lblShowGrp.Width + 11, tpd)
        tpd += 26

        Label6.Visible = True : txtAutoCalculateQty.Visible = True
        Label6.Location = New Point(lfd, tpd)
        txtAutoCalculateQty.Location = New Point(Label6.Left + Label6.Width + 11, tpd)
        tpd += 26

        lblTransport.Visible = True : txtInputTransport.Visible = True
        lblTransport.Location = New Point(lfd, tpd)
        txtInputTransport.Location = New Point(lblTransport.Left + lblTransport.Width + 11, tpd)
        tpd += 26

        lblItmMrp.Visible = True : txtInputMRP.Visible = True
        lblItmMrp.Location = New Point(lfd, tpd)
        txtInputMRP.Location = New Point(lblItmMrp.Left + lblItmMrp.Width + 11, tpd)
        tpd += 26

        ' These rows have no button, so only the label and its input box are placed.
        lblSkipItm.Visible = True : txtSkipItem.Visible = True
        lblSkipItm.Location = New Point(lfd, tpd)
        txtSkipItem.Location = New Point(lblSkipItm.Left + lblSkipItm.Width + 11, tpd)
        tpd += 26

        Label5.Visible = True : txtCashTendered.Visible = True
        Label5.Location = New Point(lfd, tpd)
        txtCashTendered.Location = New Point(Label5.Left + Label5.Width + 11, tpd)
        tpd += 26

        Label13.Visible = True : txtAskSaveVch.Visible = True
        Label13.Location = New Point(lfd, tpd)
        txtAskSaveVch.Location = New Point(Label13.Left + Label13.Width + 11, tpd)
        tpd += 26

        Label24.Visible = True : txtConsolidateItmPendingRef.Visible = True
        Label24.Location = New Point(lfd, tpd)
        txtConsolidateItmPendingRef.Location = New Point(Label24.Left + Label24.Width + 11, tpd)
        tpd += 26

        ' The job card row keeps its label visible in both cases. The label is disabled and the
        ' text box hidden when EnableJobCardNo is False.
        If GlobalConstant.ConfInventoryVij.EnableJobCardNo = True Then Label25.Visible = True : Label25.Enabled = True : txtEnableJobcard.Visible = True
        If GlobalConstant.ConfInventoryVij.EnableJobCardNo = False Then Label25.Visible = True : Label25.Enabled = False : txtEnableJobcard.Visible = False
        Label25.Location = New Point(lfd, tpd)
        ' The text box x again depends on Label25.Width, so a longer label text pushes it further
        ' right.
        txtEnableJobcard.Location = New Point(Label25.Left + Label25.Width + 11, tpd)
        tpd += 26


    End Sub

End Class
