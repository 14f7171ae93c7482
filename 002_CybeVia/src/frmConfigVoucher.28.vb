' Builds three voucher-specific layouts of a configuration form by showing, hiding, enabling and
' positioning existing controls, with one routine for quality-check material-in vouchers, one for
' job cards and one for open job cards. Each routine lays options out as rows: a label at a fixed
' left edge, its value box 11 pixels past the label's right edge, and any button 11 pixels past
' the box, with rows 26 pixels apart. Running vertical cursors carry each row's position to the
' next, so the order of blocks is the on-screen order and a skipped block leaves no gap. Edition
' checks and flags on GlobalConstant's configuration objects decide which rows are greyed out or
' lose their value box or button.
Partial Public Class frmConfigVoucher
    Inherits Form

    ''' <summary>
    ''' Uses two columns: rows placed with lblx advance x1, and rows placed with valx advance x2.
    ''' Both cursors start at 6, so the two columns begin at the same height and grow downward
    ''' independently.
    ''' </summary>
    Private Sub Load_Quality_Check_Material_In()
        ' x1 is the next free row in the left column, x2 the next free row in the right column;
        ' lblx and valx are the columns' left edges in pixels.
        Dim x1 As Integer = 6
        Dim x2 As Integer = 6
        Dim lblx As Integer = 7
        Dim valx As Integer = 360

        ' Row pattern used throughout: make the pair visible, place the label, then chain the box
        ' and button off the label's width. For a label 200 wide at x 7, the box starts at 7 + 200
        ' + 11 = 218. The first row sits at y 6; after the step the cursor is 32, then 58, 84 and
        ' so on.
        Label3.Visible = True
        txtNoOptFld.Visible = True
        Label3.Location = New Point(lblx, x1)
        ' The box position is computed from Label3's current Left and Width, so the label must be
        ' placed first; reversing these lines would position the box against the label's old
        ' location.
        txtNoOptFld.Location = New Point((Label3.Left + Label3.Width + 11), x1)
        cmdNoOfOptFld.Location = New Point((txtNoOptFld.Left + txtNoOptFld.Width + 11), x1)
        x1 = x1 + 26

        lblAddFld.Visible = True
        txtAddFld.Visible = True
        lblAddFld.Location = New Point(lblx, x1)
        txtAddFld.Location = New Point((lblAddFld.Left + lblAddFld.Width + 11), x1)
        cmdAddFld.Location = New Point((txtAddFld.Left + txtAddFld.Width + 11), x1)
        x1 = x1 + 26

        lblItemDescr.Visible = True
        txtItmDesc.Visible = True
        lblItemDescr.Location = New Point(lblx, x1)
        txtItmDesc.Location = New Point((lblItemDescr.Left + lblItemDescr.Width + 11), x1)
        cmdConfigDesc.Location = New Point((txtItmDesc.Left + txtItmDesc.Width + 11), x1)
        x1 = x1 + 26

        lblAutoRound.Visible = True
        txtAutoRound.Visible = True
        lblAutoRound.Location = New Point(lblx, x1)
        txtAutoRound.Location = New Point((lblAutoRound.Left + lblAutoRound.Width + 11), x1)
        cmdConfigRndOff.Location = New Point((txtAutoRound.Left + txtAutoRound.Width + 11), x1)
        x1 = x1 + 26

        ' Settlement options do not apply to this voucher, so the row is hidden and x1 is not
        ' advanced; the next row takes its slot with no gap.
        lblEnableSettle.Visible = False
        txtEnableSettle.Visible = False
        cmdConfigSettle.Visible = False

        lblSepBilling.Visible = True
        txtSepBillDetails.Visible = True
        lblSepBilling.Location = New Point(lblx, x1)
        txtSepBillDetails.Location = New Point((lblSepBilling.Left + lblSepBilling.Width + 11), x1)
        cmdSepBilling.Location = New Point((txtSepBillDetails.Left + txtSepBillDetails.Width + 11), x1)
        x1 = x1 + 26

        lblEnableSelnoviaPOS.Visible = True
        txtPOSData.Visible = True
        ' On NANO or Basic editions the POS row stays on screen but greyed out, and its button is
        ' hidden. The row is still placed and x1 still advances, so later rows keep the same
        ' positions on every edition.
        If GlobalConstant.CurrentEdition = GlobalConstant.NANO_Edition Or GlobalConstant.CurrentEdition = GlobalConstant.Basic_Edition Then
            lblEnableSelnoviaPOS.Enabled = False
            txtPOSData.Enabled = False
            cmdPOS.Visible = False
        Else
            lblEnableSelnoviaPOS.Enabled = True
            txtPOSData.Enabled = True


        End If

        lblEnableSelnoviaPOS.Location = New Point(lblx, x1)
        txtPOSData.Location = New Point((lblEnableSelnoviaPOS.Left + lblEnableSelnoviaPOS.Width + 11), x1)
        cmdPOS.Location = New Point((txtPOSData.Left + txtPOSData.Width + 11), x1)
        x1 = x1 + 26

        lblZeroValue.Visible = True
        txtZeroValidation.Visible = True
        lblZeroValue.Location = New Point(lblx, x1)
        txtZeroValidation.Location = New Point((lblZeroValue.Left + lblZeroValue.Width + 11), x1)
        cmdZeroValidation.Location = New Point((txtZeroValidation.Left + txtZeroValidation.Width + 11), x1)
        x1 = x1 + 26

        Label4.Visible = True
        txtEnableAccCreation.Visible = True
        Label4.Location = New Point(lblx, x1)
        txtEnableAccCreation.Location = New Point((Label4.Left + Label4.Width + 11), x1)
        cmdAccCreation.Location = New Point((txtEnableAccCreation.Left + txtEnableAccCreation.Width + 11), x1)
        x1 = x1 + 26

        lblPrintAfterSaving.Visible = True
        txtPrintSalesInv.Visible = True
        ' The shared print-after-saving row is reused by every layout here, so its caption is set
        ' each time for the current voucher type. It is assigned before the box is positioned, so
        ' if the label sizes itself to its text the new width is already in Label.Width.
        lblPrintAfterSaving.Text = "Print QC In After Saving"
        lblPrintAfterSaving.Location = New Point(lblx, x1)
        txtPrintSalesInv.Location = New Point((lblPrintAfterSaving.Left + lblPrintAfterSaving.Width + 11), x1)
        cmdPrintInvASave.Location = New Point((txtPrintSalesInv.Left + txtPrintSalesInv.Width + 11), x1)
        x1 = x1 + 26

        lblPrintBarcode.Visible = True
        txtPrintItmBarcode.Visible = True
        ' Only the NANO edition is excluded here. The label is greyed and the value box and button
        ' are hidden, but the row is still laid out and counted.
        If GlobalConstant.CurrentEdition = GlobalConstant.NANO_Edition Then
            lblPrintBarcode.Enabled = False
            txtPrintItmBarcode.Visible = False
            cmdPrintBarcode.Visible = False
        Else
            lblPrintBarcode.Enabled = True
            txtPrintItmBarcode.Visible = True
        End If

        lblPrintBarcode.Text = "Print Item Barcode After Saving"
        lblPrintBarcode.Location = New Point(lblx, x1)
        txtPrintItmBarcode.Location = New Point((lblPrintBarcode.Left + lblPrintBarcode.Width + 11), x1)
        cmdPrintBarcode.Location = New Point((txtPrintItmBarcode.Left + txtPrintItmBarcode.Width + 11), x1)
        x1 = x1 + 26

        ' Account printing does not apply to this voucher, so its label, box and button are hidden
        ' without taking a row.
        Label27.Visible = False
        txtPrintAccount.Visible = False
        cmdPrintAccounts.Visible = False

        lblInvVchPrint.Visible = True
        txtPrintInvent.Visible = True
        lblInvVchPrint.Location = New Point(lblx, x1)
        txtPrintInvent.Location = New Point((lblInvVchPrint.Left + lblInvVchPrint.Width + 11), x1)
        cmdPrintInventory.Location = New Point((txtPrintInvent.Left + txtPrintInvent.Width + 11), x1)
        x1 = x1 + 26

        Label22.Visible = True
        txtSendRALBETO.Visible = True
        Label22.Location = New Point(lblx, x1)
        txtSendRALBETO.Location = New Point((Label22.Left + Label22.Width + 11), x1)
        cmdSendRALBETO.Location = New Point((txtSendRALBETO.Left + txtSendRALBETO.Width + 11), x1)
        x1 = x1 + 26

        Label23.Visible = True
        txtSendEMail.Visible = True
        Label23.Location = New Point(lblx, x1)
        txtSendEMail.Location = New Point((Label23.Left + Label23.Width + 11), x1)
        cmdSendEMail.Location = New Point((txtSendEMail.Left + txtSendEMail.Width + 11), x1)
        x1 = x1 + 26

        ' E-invoice, e-way bill, QC and bank-instrument rows are hidden as a group and take no
        ' space in the left column.
        Label18.Visible = False
        txtEnableEInvoice.Visible = False
        Label20.Visible = False
        txtEnableEWayBill.Visible = False
        Label21.Visible = False
        txtEnableQC.Visible = False
        cmdQC.Visible = False
        Label14.Visible = False
        EnableBankInstument.Visible = False

        Label7.Visible = True
        txtNotionalField.Visible = True
        Label7.Location = New Point(lblx, x1)
        txtNotionalField.Location = New Point((Label7.Left + Label7.Width + 11), x1)
        cmdNotionalField.Location = New Point((txtNotionalField.Left + txtNotionalField.Width + 11), x1)
        x1 = x1 + 26

        ' When notes are not maintained, the label stays visible but disabled and the check
        ' control is hidden, so the row still reserves its 26 pixels. This row has no button, so
        ' only the label and control are positioned.
        If GlobalConstant.ConfGeneralVij.MaintainNotes = True Then
            Label15.Enabled = True
            Label15.Visible = True
            EnableVchNotes.Visible = True

        Else
            Label15.Enabled = False
            Label15.Visible = True
            EnableVchNotes.Visible = False
        End If
        Label15.Location = New Point(lblx, x1)
        EnableVchNotes.Location = New Point((Label15.Left + Label15.Width + 11), x1)
        x1 = x1 + 26

        ' The right column begins here at valx 360 and y x2 = 6, level with the first left-column
        ' row. The default-date row has no button.
        lblDefDate.Visible = True
        txtDefVchDate.Visible = True
        lblDefDate.Location = New Point(valx, x2)
        txtDefVchDate.Location = New Point((lblDefDate.Left + lblDefDate.Width + 11), x2)
        x2 = x2 + 26

        ' Item-wise discount depends on the inventory configuration flag. When it is off, the
        ' label is greyed and both the discount box and the special-discount box beside it are
        ' hidden, while the row keeps its slot.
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
        lblItmDiscount.Location = New Point(valx, x2)
        txtItmDiscount.Location = New Point((lblItmDiscount.Left + lblItmDiscount.Width + 11), x2)
        txtSpcItmDis.Location = New Point((txtItmDiscount.Left + txtItmDiscount.Width + 11), x2)
        x2 = x2 + 26

        ' Same pattern as the discount row, driven by the item-wise markup flag. The second box is
        ' chained off the first box's width.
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

        lblItmMark.Location = New Point(valx, x2)
        txtItmMarkup.Location = New Point((lblItmMark.Left + lblItmMark.Width + 11), x2)
        txtSpcItmMarkup.Location = New Point((txtItmMarkup.Left + txtItmMarkup.Width + 11), x2)
        x2 = x2 + 26

        lblItmSorting.Visible = True
        txtItmSorting.Visible = True
        lblItmSorting.Location = New Point(valx, x2)
        txtItmSorting.Location = New Point((lblItmSorting.Left + lblItmSorting.Width + 11), x2)
        ' The third control in this row is a list rather than a button, but it follows the same
        ' chaining: 11 pixels past the sorting box.
        txtListItemSorting.Location = New Point((txtItmSorting.Left + txtItmSorting.Width + 11), x2)
        x2 = x2 + 26

        Label19.Visible = True
        txtPromptCopy.Visible = True
        ' Only NANO hides the prompt-copy box and its list. This block has no Else branch, so on
        ' other editions the visibility set just above stands.
        If GlobalConstant.CurrentEdition = GlobalConstant.NANO_Edition Then
            Label19.Enabled = False
            txtPromptCopy.Visible = False
            KpListDefault2.Visible = False
        End If

        Label19.Location = New Point(valx, x2)
        txtPromptCopy.Location = New Point((Label19.Left + Label19.Width + 11), x2)
        KpListDefault2.Location = New Point((txtPromptCopy.Left + txtPromptCopy.Width + 11), x2)
        x2 = x2 + 26


        ' The voucher-images flag from the general configuration decides whether the image box is
        ' shown; the label is always shown, enabled or greyed to match.
        If GlobalConstant.ConfGeneralVij.EnableVchImages = True Then
            Label16.Enabled = True
            Label16.Visible = True
            txtEnableImage.Visible = True
        Else
            Label16.Enabled = False
            Label16.Visible = True
            txtEnableImage.Visible = False
        End If

        Label16.Location = New Point(valx, x2)
        txtEnableImage.Location = New Point((Label16.Left + Label16.Width + 11), x2)
        cmdEnableImage.Location = New Point((txtEnableImage.Left + txtEnableImage.Width + 11), x2)
        x2 = x2 + 26

        ' These plain rows have no button, so only the label and box are placed before x2 moves
        ' down 26.
        lblShowGrp.Visible = True
        txtShowItmGrp.Visible = True
        lblShowGrp.Location = New Point(valx, x2)
        txtShowItmGrp.Location = New Point((lblShowGrp.Left + lblShowGrp.Width + 11), x2)
        x2 = x2 + 26

        Label6.Visible = True
        txtAutoCalculateQty.Visible = True
        Label6.Location = New Point(valx, x2)
        txtAutoCalculateQty.Location = New Point((Label6.Left + Label6.Width + 11), x2)
        x2 = x2 + 26

        lblTransport.Visible = True
        txtInputTransport.Visible = True
        lblTransport.Location = New Point(valx, x2)
        txtInputTransport.Location = New Point((lblTransport.Left + lblTransport.Width + 11), x2)
        x2 = x2 + 26

        lblItmMrp.Visible = True
        txtInputMRP.Visible = True
        lblItmMrp.Location = New Point(valx, x2)
        txtInputMRP.Location = New Point((lblItmMrp.Left + lblItmMrp.Width + 11), x2)
        x2 = x2 + 26

        lblSkipItm.Visible = True
        txtSkipItem.Visible = True
        lblSkipItm.Location = New Point(valx, x2)
        txtSkipItem.Location = New Point((lblSkipItm.Left + lblSkipItm.Width + 11), x2)
        x2 = x2 + 26

        Label5.Visible = True
        txtCashTendered.Visible = True
        Label5.Location = New Point(valx, x2)
        txtCashTendered.Location = New Point((Label5.Left + Label5.Width + 11), x2)
        x2 = x2 + 26

        Label13.Visible = True
        txtAskSaveVch.Visible = True
        Label13.Location = New Point(valx, x2)
        txtAskSaveVch.Location = New Point((Label13.Left + Label13.Width + 11), x2)
        x2 = x2 + 26

        ' Labour-charge accounting is hidden for this voucher and does not advance x2.
        Label17.Visible = False
        txtEnableAccLabourCharge.Visible = False

        ' The job-card number row follows the inventory flag: the label is always visible, and the
        ' box is shown only when the flag is on.
        If GlobalConstant.ConfInventoryVij.EnableJobCardNo = True Then
            Label25.Visible = True
            Label25.Enabled = True
            txtEnableJobcard.Visible = True
        Else
            Label25.Visible = True
            Label25.Enabled = False
            txtEnableJobcard.Visible = False
        End If
        Label25.Location = New Point(valx, x2)
        txtEnableJobcard.Location = New Point((Label25.Left + Label25.Width + 11), x2)
        x2 = x2 + 26


    End Sub

    ''' <summary>
    ''' Single-column layout: every row is placed at lblx and advances x1, so the date, images and
    ''' save-prompt rows that sit in the right column for QC material-in move into the left column
    ''' here. With the first row at y 6, the fifth row lands at 6 + 4 × 26 = 110.
    ''' </summary>
    Private Sub Load_Job_Card()
        Dim x1 As Integer = 6
        Dim x2 As Integer = 6
        Dim lblx As Integer = 7
        Dim valx As Integer = 360

        Label3.Visible = True
        txtNoOptFld.Visible = True
        Label3.Location = New Point(lblx, x1)
        txtNoOptFld.Location = New Point((Label3.Left + Label3.Width + 11), x1)
        cmdNoOfOptFld.Location = New Point((txtNoOptFld.Left + txtNoOptFld.Width + 11), x1)
        x1 = x1 + 26


        ' The shared print row gets the job-card caption before positioning, for the same reason
        ' as in the QC layout.
        lblPrintAfterSaving.Visible = True
        txtPrintSalesInv.Visible = True
        lblPrintAfterSaving.Text = "Print Job Card After Saving"
        lblPrintAfterSaving.Location = New Point(lblx, x1)
        txtPrintSalesInv.Location = New Point((lblPrintAfterSaving.Left + lblPrintAfterSaving.Width + 11), x1)
        cmdPrintInvASave.Location = New Point((txtPrintSalesInv.Left + txtPrintSalesInv.Width + 11), x1)
        x1 = x1 + 26

        Label22.Visible = True
        txtSendRALBETO.Visible = True
        Label22.Location = New Point(lblx, x1)
        txtSendRALBETO.Location = New Point((Label22.Left + Label22.Width + 11), x1)
        cmdSendRALBETO.Location = New Point((txtSendRALBETO.Left + txtSendRALBETO.Width + 11), x1)
        x1 = x1 + 26

        Label23.Visible = True
        txtSendEMail.Visible = True
        Label23.Location = New Point(lblx, x1)
        txtSendEMail.Location = New Point((Label23.Left + Label23.Width + 11), x1)
        cmdSendEMail.Location = New Point((txtSendEMail.Left + txtSendEMail.Width + 11), x1)
        x1 = x1 + 26

        If GlobalConstant.ConfGeneralVij.MaintainNotes = True Then
            Label15.Enabled = True
            Label15.Visible = True
            EnableVchNotes.Visible = True

        Else
            Label15.Enabled = False
            Label15.Visible = True
            EnableVchNotes.Visible = False
        End If
        ' Label15 is resized before its box is placed, because the box's X comes from
        ' Label15.Width. At width 230 the box starts at 7 + 230 + 11 = 248. The following rows use
        ' the same width, so their boxes line up in one vertical edge.
        Label15.Size = New Point(230, 20)
        Label15.Location = New Point(lblx, x1)
        EnableVchNotes.Location = New Point((Label15.Left + Label15.Width + 11), x1)
        x1 = x1 + 26


        lblDefDate.Visible = True
        txtDefVchDate.Visible = True
        ' lblDefDate is moved from the right-column position used for QC to the left column and
        ' given the same width, so its box aligns with the rows above.
        lblDefDate.Size = New Point(230, 20)
        lblDefDate.Location = New Point(lblx, x1)
        txtDefVchDate.Location = New Point((lblDefDate.Left + lblDefDate.Width + 11), x1)
        x1 = x1 + 26

        If GlobalConstant.ConfGeneralVij.EnableVchImages = True Then
            Label16.Enabled = True
            Label16.Visible = True
            txtEnableImage.Visible = True
        Else
            Label16.Enabled = False
            Label16.Visible = True
            txtEnableImage.Visible = False
        End If
        ' Label16 is sized before its box and button are chained off it; the button lands at the
        ' box's right edge plus 11.
        Label16.Size = New Point(230, 20)
        Label16.Location = New Point(lblx, x1)
        txtEnableImage.Location = New Point((Label16.Left + Label16.Width + 11), x1)
        cmdEnableImage.Location = New Point((txtEnableImage.Left + txtEnableImage.Width + 11), x1)
        x1 = x1 + 26

        Label13.Visible = True
        txtAskSaveVch.Visible = True
        Label13.Size = New Point(230, 20)
        Label13.Location = New Point(lblx, x1)
        txtAskSaveVch.Location = New Point((Label13.Left + Label13.Width + 11), x1)
        x1 = x1 + 26

    End Sub

    ''' <summary>
    ''' Same single-column scheme as the job-card layout, but every label is widened to 300. Boxes
    ''' therefore start at 7 + 300 + 11 = 318, and the rows above and below line up on that edge.
    ''' One extra raw-material allocation row is added at the end.
    ''' </summary>
    Private Sub Load_Open_Job_Card()
        Dim x1 As Integer = 6
        Dim x2 As Integer = 6
        Dim lblx As Integer = 7
        Dim valx As Integer = 360

        Label3.Visible = True
        txtNoOptFld.Visible = True
        ' The size is set before Location and before the box is placed, because the box's X is
        ' read from Label3.Width.
        Label3.Size = New Point(300, 20)
        Label3.Location = New Point(lblx, x1)
        txtNoOptFld.Location = New Point((Label3.Left + Label3.Width + 11), x1)
        cmdNoOfOptFld.Location = New Point((txtNoOptFld.Left + txtNoOptFld.Width + 11), x1)
        x1 = x1 + 26


        lblPrintAfterSaving.Visible = True
        txtPrintSalesInv.Visible = True
        ' Caption and size are both set before the box is positioned, so the box X is 318 whatever
        ' the caption's length.
        lblPrintAfterSaving.Text = "Print Open Job Card After Saving"
        lblPrintAfterSaving.Size = New Point(300, 20)
        lblPrintAfterSaving.Location = New Point(lblx, x1)
        txtPrintSalesInv.Location = New Point((lblPrintAfterSaving.Left + lblPrintAfterSaving.Width + 11), x1)
        cmdPrintInvASave.Location = New Point((txtPrintSalesInv.Left + txtPrintSalesInv.Width + 11), x1)
        x1 = x1 + 26

        Label22.Visible = True
        txtSendRALBETO.Visible = True
        Label22.Size = New Point(300, 20)
        Label22.Location = New Point(lblx, x1)
        txtSendRALBETO.Location = New Point((Label22.Left + Label22.Width + 11), x1)
        cmdSendRALBETO.Location = New Point((txtSendRALBETO.Left + txtSendRALBETO.Width + 11), x1)
        x1 = x1 + 26

        Label23.Visible = True
        txtSendEMail.Visible = True
        Label23.Size = New Point(300, 20)
        Label23.Location = New Point(lblx, x1)
        txtSendEMail.Location = New Point((Label23.Left + Label23.Width + 11), x1)
        cmdSendEMail.Location = New Point((txtSendEMail.Left + txtSendEMail.Width + 11), x1)
        x1 = x1 + 26


        If GlobalConstant.ConfGeneralVij.MaintainNotes = True Then
            Label15.Enabled = True
            Label15.Visible = True
            EnableVchNotes.Visible = True

        Else
            Label15.Enabled = False
            Label15.Visible = True
            EnableVchNotes.Visible = False
        End If
        ' Label15 takes the same width of 300 as the other labels in this layout, keeping its
        ' control aligned at X 318.
        Label15.Size = New Point(300, 20)
        Label15.Location = New Point(lblx, x1)
        EnableVchNotes.Location = New Point((Label15.Left + Label15.Width + 11), x1)
        x1 = x1 + 26

        lblDefDate.Visible = True
        txtDefVchDate.Visible = True
        lblDefDate.Size = New Point(300, 20)
        lblDefDate.Location = New Point(lblx, x1)
        txtDefVchDate.Location = New Point((lblDefDate.Left + lblDefDate.Width + 11), x1)
        x1 = x1 + 26

        If GlobalConstant.ConfGeneralVij.EnableVchImages = True Then
            Label16.Enabled = True
            Label16.Visible = True
            txtEnableImage.Visible = True
        Else
            Label16.Enabled = False
            Label16.Visible = True
            txtEnableImage.Visible = False
        End If
        ' The image row keeps the enable-or-grey rule used in the other layouts; only its label
        ' width differs.
        Label16.Size = New Point(300, 20)
        Label16.Location = New Point(lblx, x1)
        txtEnableImage.Location = New Point((Label16.Left + Label16.Width + 11), x1)
        cmdEnableImage.Location = New Point((txtEnableImage.Left + txtEnableImage.Width + 11), x1)
        x1 = x1 + 26

        Label13.Visible = True
        txtAskSaveVch.Visible = True
        Label13.Size = New Point(300, 20)
        Label13.Location = New Point(lblx, x1)
        txtAskSaveVch.Location = New Point((Label13.Left + Label13.Width + 11), x1)
        x1 = x1 + 26

        ' The last row is the first-stage raw-material allocation option, placed at y 6 + 8 × 26 =
        ' 214 after the eight rows above it.
        Label26.Visible = True
        txtAllocationFirstStageRawMaterial.Visible = True
        Label26.Size = New Point(300, 20)
        Label26.Location = New Point(lblx, x1)
        txtAllocationFirstStageRawMaterial.Location = New Point((Label26.Left + Label26.Width + 11), x1)
        ' The button's X is taken from the box after the box is positioned, so it sits 11 pixels
        ' past the box's right edge.
        cmdAllocationFirstStageRawMaterial.Location = New Point((txtAllocationFirstStageRawMaterial.Left + txtAllocationFirstStageRawMaterial.Width + 11), x1)
        x1 = x1 + 26


    End Sub


End Class
