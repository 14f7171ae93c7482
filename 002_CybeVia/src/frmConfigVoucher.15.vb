' Positions and shows the option rows that the voucher configuration form uses for the job work
' transfer voucher type, in two columns of label, input and an optional button. Every row's
' coordinates are computed at run time from the controls placed before it, so the order of the
' statements is the order of the rows on screen. Global configuration flags and the current
' edition decide, row by row, whether a control is enabled, hidden or forced to a value. Rows that
' this voucher type does not use are hidden explicitly so they do not overlap the rows placed
' here.
Partial Public Class frmConfigVoucher
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Builds the whole layout in one pass. Ytext drives the left column and Ybutton the right
    ''' column, both starting at 6 and growing by 26 per row, so row n (counting from 0) of either
    ''' column sits at Y = 6 + 26n and the two columns line up.
    ''' </summary>
    Private Sub Load_Job_Work_Transfer()
        'Declare and Initiate the X and Y locations for KPtextboxes and Buttons
        Dim Xtext As Integer
        Dim Xbutton As Integer
        ' Both columns share the same starting Y so that their first rows are level.
        Dim Ytext As Integer = 6
        Dim Ybutton As Integer = 6
        ' Xtext is the left edge of the left column and Xbutton that of the right column; the
        ' columns stay apart only while every left row, including its button, ends before x = 360.
        Xtext = 7
        Xbutton = 360


        'Display the items as per Application Requirement
        Label3.Visible = True
        txtNoOptFld.Visible = True
        Label3.Location = New System.Drawing.Point(Xtext, Ytext)
        ' Each input sits 11 pixels after the right edge of its label, and each button 11 pixels
        ' after its input, so a row's width follows the label's current Width; for example, a
        ' label at x 7 with width 150 puts the input at 7 + 150 + 11 = 168.
        txtNoOptFld.Location = New System.Drawing.Point(Label3.Left + Label3.Width + 11, Ytext)
        cmdNoOfOptFld.Location = New System.Drawing.Point(txtNoOptFld.Left + txtNoOptFld.Width + 11, Ytext)

        ' Rows are 26 pixels apart, so the left column runs 6, 32, 58 and so on, ending with the
        ' email row at 344.
        Ytext = Ytext + 26
        lblAddFld.Visible = True
        txtAddFld.Visible = True
        lblAddFld.Location = New System.Drawing.Point(Xtext, Ytext)
        txtAddFld.Location = New System.Drawing.Point(lblAddFld.Left + lblAddFld.Width + 11, Ytext)
        cmdAddFld.Location = New System.Drawing.Point(txtAddFld.Left + txtAddFld.Width + 11, Ytext)

        Ytext = Ytext + 26
        lblItemDescr.Visible = True
        txtItmDesc.Visible = True
        lblItemDescr.Location = New System.Drawing.Point(Xtext, Ytext)
        txtItmDesc.Location = New System.Drawing.Point(lblItemDescr.Left + lblItemDescr.Width + 11, Ytext)
        cmdConfigDesc.Location = New System.Drawing.Point(txtItmDesc.Left + txtItmDesc.Width + 11, Ytext)

        Ytext = Ytext + 26
        lblAutoRound.Visible = True
        txtAutoRound.Visible = True
        lblAutoRound.Location = New System.Drawing.Point(Xtext, Ytext)
        txtAutoRound.Location = New System.Drawing.Point(lblAutoRound.Left + lblAutoRound.Width + 11, Ytext)
        cmdConfigRndOff.Location = New System.Drawing.Point(txtAutoRound.Left + txtAutoRound.Width + 11, Ytext)

        Ytext = Ytext + 26
        lblEnableSettle.Visible = True
        txtEnableSettle.Visible = True
        ' When settlement for non-accounting vouchers is off globally, this row stays visible but
        ' greyed out. Its value is forced to "N" through the inner TextBox1 of the input control,
        ' and its configure button is hidden, although the button is still positioned below.
        If GlobalConstant.ConfAcctVij.EnableSettlementNonAccVch = True Then
            lblEnableSettle.Enabled = True
            txtEnableSettle.Enabled = True
        Else
            lblEnableSettle.Enabled = False
            txtEnableSettle.Enabled = False
            txtEnableSettle.TextBox1.Text = "N"
            cmdConfigSettle.Visible = False
        End If
        lblEnableSettle.Location = New System.Drawing.Point(Xtext, Ytext)
        txtEnableSettle.Location = New System.Drawing.Point(lblEnableSettle.Left + lblEnableSettle.Width + 11, Ytext)
        cmdConfigSettle.Location = New System.Drawing.Point(txtEnableSettle.Left + txtEnableSettle.Width + 11, Ytext)

        Ytext = Ytext + 26
        lblSepBilling.Visible = True
        txtSepBillDetails.Visible = True
        lblSepBilling.Location = New System.Drawing.Point(Xtext, Ytext)
        txtSepBillDetails.Location = New System.Drawing.Point(lblSepBilling.Left + lblSepBilling.Width + 11, Ytext)
        cmdSepBilling.Location = New System.Drawing.Point(txtSepBillDetails.Left + txtSepBillDetails.Width + 11, Ytext)

        Ytext = Ytext + 26
        lblEnableSelnoviaPOS.Visible = True
        txtPOSData.Visible = True
        ' The POS row is disabled and its button hidden in both the Nano and Basic editions. Other
        ' editions enable the row, but the button's Visible state is not set here.
        If GlobalConstant.CurrentEdition = GlobalConstant.NANO_Edition Or GlobalConstant.CurrentEdition = GlobalConstant.Basic_Edition Then
            lblEnableSelnoviaPOS.Enabled = False
            txtPOSData.Enabled = False
            cmdPOS.Visible = False
        Else
            lblEnableSelnoviaPOS.Enabled = True
            txtPOSData.Enabled = True
        End If
        lblEnableSelnoviaPOS.Location = New System.Drawing.Point(Xtext, Ytext)
        txtPOSData.Location = New System.Drawing.Point(lblEnableSelnoviaPOS.Left + lblEnableSelnoviaPOS.Width + 11, Ytext)
        cmdPOS.Location = New System.Drawing.Point(txtPOSData.Left + txtPOSData.Width + 11, Ytext)

        Ytext = Ytext + 26

        lblZeroValue.Visible = True
        txtZeroValidation.Visible = True
        lblZeroValue.Location = New System.Drawing.Point(Xtext, Ytext)
        txtZeroValidation.Location = New System.Drawing.Point(lblZeroValue.Left + lblZeroValue.Width + 11, Ytext)
        cmdZeroValidation.Location = New System.Drawing.Point(txtZeroValidation.Left + txtZeroValidation.Width + 11, Ytext)

        Ytext = Ytext + 26
        Label4.Visible = True
        txtEnableAccCreation.Visible = True
        Label4.Location = New System.Drawing.Point(Xtext, Ytext)
        txtEnableAccCreation.Location = New System.Drawing.Point(Label4.Left + Label4.Width + 11, Ytext)
        cmdAccCreation.Location = New System.Drawing.Point(txtEnableAccCreation.Left + txtEnableAccCreation.Width + 11, Ytext)

        Ytext = Ytext + 26
        lblPrintAfterSaving.Visible = True
        txtPrintSalesInv.Visible = True
        ' The shared print-after-saving label is relabelled for this voucher type before its
        ' location is computed. The input placed from its Width on the next lines therefore
        ' follows the width the label has after the text change.
        lblPrintAfterSaving.Text = "Print Job Work Transfer After Saving"
        lblPrintAfterSaving.Location = New System.Drawing.Point(Xtext, Ytext)
        txtPrintSalesInv.Location = New System.Drawing.Point(lblPrintAfterSaving.Left + lblPrintAfterSaving.Width + 11, Ytext)
        cmdPrintInvASave.Location = New System.Drawing.Point(txtPrintSalesInv.Left + txtPrintSalesInv.Width + 11, Ytext)

        Ytext = Ytext + 26
        lblPrintBarcode.Visible = True
        txtPrintItmBarcode.Visible = True
        ' In the Nano edition the barcode label is only disabled while its input and button are
        ' hidden, so the label remains as a visible placeholder for the row.
        If GlobalConstant.CurrentEdition = GlobalConstant.NANO_Edition Then
            lblPrintBarcode.Enabled = False
            txtPrintItmBarcode.Visible = False
            cmdPrintBarcode.Visible = False
        Else
            lblPrintBarcode.Enabled = True
            txtPrintItmBarcode.Visible = True
        End If
        ' As with the print label above, the text is set before the row is positioned so the input
        ' follows the label's resulting width.
        lblPrintBarcode.Text = "Print Item Barcode After Saving"
        lblPrintBarcode.Location = New System.Drawing.Point(Xtext, Ytext)
        txtPrintItmBarcode.Location = New System.Drawing.Point(lblPrintBarcode.Left + lblPrintBarcode.Width + 11, Ytext)
        cmdPrintBarcode.Location = New System.Drawing.Point(txtPrintItmBarcode.Left + txtPrintItmBarcode.Width + 11, Ytext)

        Ytext = Ytext + 26
        ' The accounts print row is hidden, and the inventory voucher print row takes its place at
        ' Y = 292.
        Label27.Visible = False
        txtPrintAccount.Visible = False
        cmdPrintAccounts.Visible = False
        lblInvVchPrint.Visible = True
        txtPrintInvent.Visible = True
        lblInvVchPrint.Location = New System.Drawing.Point(Xtext, Ytext)
        txtPrintInvent.Location = New System.Drawing.Point(lblInvVchPrint.Left + lblInvVchPrint.Width + 11, Ytext)
        cmdPrintInventory.Location = New System.Drawing.Point(txtPrintInvent.Left + txtPrintInvent.Width + 11, Ytext)

        Ytext = Ytext + 26
        Label22.Visible = True
        txtSendRALBETO.Visible = True
        Label22.Location = New System.Drawing.Point(Xtext, Ytext)
        txtSendRALBETO.Location = New System.Drawing.Point(Label22.Left + Label22.Width + 11, Ytext)
        cmdSendRALBETO.Location = New System.Drawing.Point(txtSendRALBETO.Left + txtSendRALBETO.Width + 11, Ytext)

        Ytext = Ytext + 26
        Label23.Visible = True
        txtSendEMail.Visible = True
        Label23.Location = New System.Drawing.Point(Xtext, Ytext)
        txtSendEMail.Location = New System.Drawing.Point(Label23.Left + Label23.Width + 11, Ytext)
        cmdSendEMail.Location = New System.Drawing.Point(txtSendEMail.Left + txtSendEMail.Width + 11, Ytext)

        Ytext = Ytext + 26
        ' The e-invoice, e-way bill and QC rows are hidden and given no position, so they take no
        ' slot in the left column.
        Label18.Visible = False
        txtEnableEInvoice.Visible = False
        Label20.Visible = False
        txtEnableEWayBill.Visible = False
        Label21.Visible = False
        txtEnableQC.Visible = False
        cmdQC.Visible = False

        ' The right column restarts at Ybutton = 6, level with the first left row. Its rows run 6,
        ' 32, 58 and so on, down to the job card row at 422.
        Label7.Visible = True
        txtNotionalField.Visible = True
        Label7.Location = New System.Drawing.Point(Xbutton, Ybutton)
        txtNotionalField.Location = New System.Drawing.Point(Label7.Left + Label7.Width + 11, Ybutton)
        cmdNotionalField.Location = New System.Drawing.Point(txtNotionalField.Left + txtNotionalField.Width + 11, Ybutton)

        Ybutton = Ybutton + 26
        ' Several right-column rows follow this pattern. When the feature is off globally, the
        ' label stays visible but disabled and the input is hidden, so the row keeps its slot and
        ' later rows do not move up.
        If GlobalConstant.ConfGeneralVij.MaintainNotes = True Then
            Label15.Enabled = True
            Label15.Visible = True
            EnableVchNotes.Visible = True
        Else
            Label15.Enabled = False
            Label15.Visible = True
            EnableVchNotes.Visible = False
        End If
        Label15.Location = New System.Drawing.Point(Xbutton, Ybutton)
        EnableVchNotes.Location = New System.Drawing.Point(Label15.Left + Label15.Width + 11, Ybutton)

        Ybutton = Ybutton + 26
        lblDefDate.Visible = True
        txtDefVchDate.Visible = True
        lblDefDate.Location = New System.Drawing.Point(Xbutton, Ybutton)
        txtDefVchDate.Location = New System.Drawing.Point(lblDefDate.Left + lblDefDate.Width + 11, Ybutton)

        Ybutton = Ybutton + 26
        ' Item-wise discount uses the same keep-the-slot pattern. The extra txtSpcItmDis control
        ' is hidden only in the off branch; when discount is on, its visibility is left as it was.
        If GlobalConstant.ConfInventoryVij.EnableItemWiseDiscount = True Then
            lblItmDiscount.Enabled = True
            lblItmDiscount.Visible = True
            txtItmDiscount.Visible = True
        Else
            lblItmDiscount.Enabled = False
            lblItmDiscount.Visible = True
            txtItmDiscount.Visible = False
            txtSpcItmDis.Visible = False
        End If
        lblItmDiscount.Location = New System.Drawing.Point(Xbutton, Ybutton)
        txtItmDiscount.Location = New System.Drawing.Point(lblItmDiscount.Left + lblItmDiscount.Width + 11, Ybutton)
        txtSpcItmDis.Location = New System.Drawing.Point(txtItmDiscount.Left + txtItmDiscount.Width + 11, Ybutton)

        Ybutton = Ybutton + 26
        ' Markup mirrors the discount row: txtSpcItmMarkup is hidden only when item-wise markup is
        ' off.
        If GlobalConstant.ConfInventoryVij.EnableItemWiseMarkup = True Then
            lblItmMark.Enabled = True
            lblItmMark.Visible = True
            txtItmMarkup.Visible = True
        Else
            lblItmMark.Enabled = False
            lblItmMark.Visible = True
            txtItmMarkup.Visible = False
            txtSpcItmMarkup.Visible = False
        End If
        lblItmMark.Location = New System.Drawing.Point(Xbutton, Ybutton)
        txtItmMarkup.Location = New System.Drawing.Point(lblItmMark.Left + lblItmMark.Width + 11, Ybutton)
        txtSpcItmMarkup.Location = New System.Drawing.Point(txtItmMarkup.Left + txtItmMarkup.Width + 11, Ybutton)

        Ybutton = Ybutton + 26
        lblItmSorting.Visible = True
        txtItmSorting.Visible = True
        lblItmSorting.Location = New System.Drawing.Point(Xbutton, Ybutton)
        txtItmSorting.Location = New System.Drawing.Point(lblItmSorting.Left + lblItmSorting.Width + 11, Ybutton)
        ' txtListItemSorting is placed after the sorting input, but its visibility is not set by
        ' this method.
        txtListItemSorting.Location = New System.Drawing.Point(txtItmSorting.Left + txtItmSorting.Width + 11, Ybutton)

        Ybutton = Ybutton + 26
        Label19.Visible = True
        txtPromptCopy.Visible = True

        ' Only the Nano edition is handled here. In that edition the prompt-copy label is disabled
        ' and its input and list are hidden. Other editions keep the Visible = True set just above
        ' and whatever Enabled state the label already had.
        If GlobalConstant.CurrentEdition = GlobalConstant.NANO_Edition Then
            Label19.Enabled = False
            txtPromptCopy.Visible = False
            KpListDefault2.Visible = False
        End If
        Label19.Location = New System.Drawing.Point(Xbutton, Ybutton)
        txtPromptCopy.Location = New System.Drawing.Point(Label19.Left + Label19.Width + 11, Ybutton)
        KpListDefault2.Location = New System.Drawing.Point(txtPromptCopy.Left + txtPromptCopy.Width + 11, Ybutton)

        Ybutton = Ybutton + 26
        ' Voucher images follow the keep-the-slot pattern. cmdEnableImage is positioned on the
        ' row, but its visibility is not changed here.
        If GlobalConstant.ConfGeneralVij.EnableVchImages = True Then
            Label16.Enabled = True
            Label16.Visible = True
            txtEnableImage.Visible = True
        Else
            Label16.Enabled = False
            Label16.Visible = True
            txtEnableImage.Visible = False
        End If
        Label16.Location = New System.Drawing.Point(Xbutton, Ybutton)
        txtEnableImage.Location = New System.Drawing.Point(Label16.Left + Label16.Width + 11, Ybutton)
        cmdEnableImage.Location = New System.Drawing.Point(txtEnableImage.Left + txtEnableImage.Width + 11, Ybutton)

        Ybutton = Ybutton + 26
        lblShowGrp.Visible = True
        txtShowItmGrp.Visible = True
        lblShowGrp.Location = New System.Drawing.Point(Xbutton, Ybutton)
        txtShowItmGrp.Location = New System.Drawing.Point(lblShowGrp.Left + lblShowGrp.Width + 11, Ybutton)
        ' The next rows have no button, so only the label and input are placed and the row ends at
        ' the input's right edge.
        Ybutton = Ybutton + 26

        Label6.Visible = True
        txtAutoCalculateQty.Visible = True
        Label6.Location = New System.Drawing.Point(Xbutton, Ybutton)
        txtAutoCalculateQty.Location = New System.Drawing.Point(Label6.Left + Label6.Width + 11, Ybutton)

        Ybutton = Ybutton + 26
        lblTransport.Visible = True
        txtInputTransport.Visible = True
        lblTransport.Location = New System.Drawing.Point(Xbutton, Ybutton)
        txtInputTransport.Location = New System.Drawing.Point(lblTransport.Left + lblTransport.Width + 11, Ybutton)

        Ybutton = Ybutton + 26
        lblItmMrp.Visible = True
        txtInputMRP.Visible = True
        lblItmMrp.Location = New System.Drawing.Point(Xbutton, Ybutton)
        txtInputMRP.Location = New System.Drawing.Point(lblItmMrp.Left + lblItmMrp.Width + 11, Ybutton)

        Ybutton = Ybutton + 26
        lblSkipItm.Visible = True
        txtSkipItem.Visible = True
        lblSkipItm.Location = New System.Drawing.Point(Xbutton, Ybutton)
        txtSkipItem.Location = New System.Drawing.Point(lblSkipItm.Left + lblSkipItm.Width + 11, Ybutton)

        Ybutton = Ybutton + 26
        Label5.Visible = True
        txtCashTendered.Visible = True
        Label5.Location = New System.Drawing.Point(Xbutton, Ybutton)
        txtCashTendered.Location = New System.Drawing.Point(Label5.Left + Label5.Width + 11, Ybutton)

        Ybutton = Ybutton + 26
        Label13.Visible = True
        txtAskSaveVch.Visible = True
        Label13.Location = New System.Drawing.Point(Xbutton, Ybutton)
        txtAskSaveVch.Location = New System.Drawing.Point(Label13.Left + Label13.Width + 11, Ybutton)

        Ybutton = Ybutton + 26
        ' The labour charge row is hidden, and the consolidate-pending-reference row is placed in
        ' its slot at Y = 396.
        Label17.Visible = False
        txtEnableAccLabourCharge.Visible = False
        Label24.Visible = True
        txtConsolidateItmPendingRef.Visible = True
        Label24.Location = New System.Drawing.Point(Xbutton, Ybutton)
        txtConsolidateItmPendingRef.Location = New System.Drawing.Point(Label24.Left + Label24.Width + 11, Ybutton)

        Ybutton = Ybutton + 26
        ' Job card row at Y = 422. It stays visible but disabled, with its input hidden, when job
        ' card numbers are off globally.
        If GlobalConstant.ConfInventoryVij.EnableJobCardNo = True Then
            Label25.Visible = True
            Label25.Enabled = True
            txtEnableJobcard.Visible = True
        Else
            Label25.Visible = True
            Label25.Enabled = False
            txtEnableJobcard.Visible = False
        End If
        Label25.Location = New System.Drawing.Point(Xbutton, Ybutton)
        txtEnableJobcard.Location = New System.Drawing.Point(Label25.Left + Label25.Width + 11, Ybutton)
        ' Ybutton ends at 448, one slot below the last row; nothing further is placed from it in
        ' this method.
        Ybutton = Ybutton + 26
    End Sub


End Class
