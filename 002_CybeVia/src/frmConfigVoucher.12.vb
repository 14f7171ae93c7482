' Positions and toggles the option rows that the voucher configuration form shows for purchase
' quotations, laid out as two columns of label, input and optional button. Each row puts its label
' at the column's x, the input 11 pixels past the label's right edge and the button 11 pixels past
' the input, then moves that column's y down by 26. The left column starts at (7, 6) and the right
' at (360, 6), each with its own running y. Edition checks and flags on ConfGeneralVij and
' ConfInventoryVij decide which rows stay enabled or keep their inputs visible. A row whose
' feature is off usually still shows a greyed label in its slot.
Partial Public Class frmConfigVoucher
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Sets only Visible, Enabled, Text and Location on the controls it names, so any control it
    ''' does not touch keeps its earlier state and the caller must handle the rest of the form.
    ''' </summary>
    Private Sub Load_Purchase_Quotations()
        Dim ItemPosX As Integer
        Dim ItemPosY As Integer
        ' Running y for the right column, kept apart from ItemPosY so both columns start at the
        ' top, y 6, and grow independently.
        Dim RightPosY As Integer = 6
        Dim v_Width As Integer

        ' Fixed x for every right-column label, so the right column does not shift when
        ' left-column labels change width; left rows wider than this will run into it.
        v_Width = 360
        ItemPosY = 6
        ItemPosX = 7

        Label3.Visible = True

        txtNoOptFld.Visible = True
        Label3.Location = New System.Drawing.Point(ItemPosX, ItemPosY)
        ' Worked row: if Label3 is 150 wide at x 7, the input lands at x 168 and the button at 168
        ' plus the input's width plus 11.
        txtNoOptFld.Location = New System.Drawing.Point(Label3.Left + Label3.Width + 11, ItemPosY)
        cmdNoOfOptFld.Location = New System.Drawing.Point(txtNoOptFld.Left + txtNoOptFld.Width + 11, ItemPosY)

        ' Row pitch is 26, so left rows fall at y 6, 32, 58 and onward, the thirteenth and last
        ' left row sitting at y 318.
        ItemPosY = ItemPosY + 26

        lblAddFld.Visible = True

        txtAddFld.Visible = True
        lblAddFld.Location = New System.Drawing.Point(ItemPosX, ItemPosY)
        txtAddFld.Location = New System.Drawing.Point(lblAddFld.Left + lblAddFld.Width + 11, ItemPosY)
        cmdAddFld.Location = New System.Drawing.Point(txtAddFld.Left + txtAddFld.Width + 11, ItemPosY)

        ItemPosY = ItemPosY + 26

        lblItemDescr.Visible = True

        txtItmDesc.Visible = True
        lblItemDescr.Location = New System.Drawing.Point(ItemPosX, ItemPosY)
        txtItmDesc.Location = New System.Drawing.Point(lblItemDescr.Left + lblItemDescr.Width + 11, ItemPosY)
        cmdConfigDesc.Location = New System.Drawing.Point(txtItmDesc.Left + txtItmDesc.Width + 11, ItemPosY)

        ItemPosY = ItemPosY + 26

        lblAutoRound.Visible = True

        txtAutoRound.Visible = True
        lblAutoRound.Location = New System.Drawing.Point(ItemPosX, ItemPosY)
        txtAutoRound.Location = New System.Drawing.Point(lblAutoRound.Left + lblAutoRound.Width + 11, ItemPosY)
        cmdConfigRndOff.Location = New System.Drawing.Point(txtAutoRound.Left + txtAutoRound.Width + 11, ItemPosY)
        ItemPosY = ItemPosY + 26

        lblSepBilling.Visible = True

        txtSepBillDetails.Visible = True
        lblSepBilling.Location = New System.Drawing.Point(ItemPosX, ItemPosY)
        txtSepBillDetails.Location = New System.Drawing.Point(lblSepBilling.Left + lblSepBilling.Width + 11, ItemPosY)
        cmdSepBilling.Location = New System.Drawing.Point(txtSepBillDetails.Left + txtSepBillDetails.Width + 11, ItemPosY)

        ItemPosY = ItemPosY + 26

        lblEnableSelnoviaPOS.Visible = True

        txtPOSData.Visible = True
        ' On the NANO and Basic editions the POS row is greyed out and its button hidden, yet its
        ' y still advances, so a disabled row keeps its slot and the rows below do not move up.
        If CurrentEdition = NANO_Edition Or CurrentEdition = Basic_Edition Then
            lblEnableSelnoviaPOS.Enabled = False
            txtPOSData.Enabled = False
            cmdPOS.Visible = False
        Else
            lblEnableSelnoviaPOS.Enabled = True
            txtPOSData.Enabled = True
        End If

        lblEnableSelnoviaPOS.Location = New System.Drawing.Point(ItemPosX, ItemPosY)
        txtPOSData.Location = New System.Drawing.Point(lblEnableSelnoviaPOS.Left + lblEnableSelnoviaPOS.Width + 11, ItemPosY)
        cmdPOS.Location = New System.Drawing.Point(txtPOSData.Left + txtPOSData.Width + 11, ItemPosY)

        ItemPosY = ItemPosY + 26

        lblZeroValue.Visible = True

        txtZeroValidation.Visible = True
        lblZeroValue.Location = New System.Drawing.Point(ItemPosX, ItemPosY)
        txtZeroValidation.Location = New System.Drawing.Point(lblZeroValue.Left + lblZeroValue.Width + 11, ItemPosY)
        cmdZeroValidation.Location = New System.Drawing.Point(txtZeroValidation.Left + txtZeroValidation.Width + 11, ItemPosY)

        ItemPosY = ItemPosY + 26

        Label4.Visible = True

        txtEnableAccCreation.Visible = True
        Label4.Location = New System.Drawing.Point(ItemPosX, ItemPosY)
        txtEnableAccCreation.Location = New System.Drawing.Point(Label4.Left + Label4.Width + 11, ItemPosY)
        cmdAccCreation.Location = New System.Drawing.Point(txtEnableAccCreation.Left + txtEnableAccCreation.Width + 11, ItemPosY)

        ItemPosY = ItemPosY + 26

        lblPrintAfterSaving.Visible = True
        txtPrintSalesInv.Visible = True

        ' The caption is set before positioning, so any width change it causes in the label is
        ' reflected in the input's offset.
        lblPrintAfterSaving.Text = "Print Purchase Quotation After Saving"
        lblPrintAfterSaving.Location = New System.Drawing.Point(ItemPosX, ItemPosY)
        txtPrintSalesInv.Location = New System.Drawing.Point(lblPrintAfterSaving.Left + lblPrintAfterSaving.Width + 11, ItemPosY)
        cmdPrintInvASave.Location = New System.Drawing.Point(txtPrintSalesInv.Left + txtPrintSalesInv.Width + 11, ItemPosY)

        ItemPosY = ItemPosY + 26

        lblPrintBarcode.Visible = True

        txtPrintItmBarcode.Visible = True
        ' Only the NANO edition hides the barcode input and button here; the label stays visible
        ' but disabled, and the row is still placed.
        If CurrentEdition = NANO_Edition Then
            lblPrintBarcode.Enabled = False
            txtPrintItmBarcode.Visible = False
            cmdPrintBarcode.Visible = False
        Else
            lblPrintBarcode.Enabled = True
            txtPrintItmBarcode.Visible = True
        End If


        lblPrintBarcode.Text = "Print Item Barcode After Saving"
        lblPrintBarcode.Location = New System.Drawing.Point(ItemPosX, ItemPosY)
        txtPrintItmBarcode.Location = New System.Drawing.Point(lblPrintBarcode.Left + lblPrintBarcode.Width + 11, ItemPosY)
        cmdPrintBarcode.Location = New System.Drawing.Point(txtPrintItmBarcode.Left + txtPrintItmBarcode.Width + 11, ItemPosY)

        ItemPosY = ItemPosY + 26

        lblInvVchPrint.Visible = True

        txtPrintInvent.Visible = True
        lblInvVchPrint.Location = New System.Drawing.Point(ItemPosX, ItemPosY)
        txtPrintInvent.Location = New System.Drawing.Point(lblInvVchPrint.Left + lblInvVchPrint.Width + 11, ItemPosY)
        cmdPrintInventory.Location = New System.Drawing.Point(txtPrintInvent.Left + txtPrintInvent.Width + 11, ItemPosY)
        ItemPosY = ItemPosY + 26
        Label22.Visible = True

        txtSendRALBETO.Visible = True
        Label22.Location = New System.Drawing.Point(ItemPosX, ItemPosY)
        txtSendRALBETO.Location = New System.Drawing.Point(Label22.Left + Label22.Width + 11, ItemPosY)
        cmdSendRALBETO.Location = New System.Drawing.Point(txtSendRALBETO.Left + txtSendRALBETO.Width + 11, ItemPosY)

        ItemPosY = ItemPosY + 26
        Label23.Visible = True

        txtSendEMail.Visible = True
        Label23.Location = New System.Drawing.Point(ItemPosX, ItemPosY)
        txtSendEMail.Location = New System.Drawing.Point(Label23.Left + Label23.Width + 11, ItemPosY)
        cmdSendEMail.Location = New System.Drawing.Point(txtSendEMail.Left + txtSendEMail.Width + 11, ItemPosY)

        ItemPosY = ItemPosY + 26

        Label7.Visible = True
        txtNotionalField.Visible = True
        ' Right column begins here using RightPosY and x 360, so its nth row sits at y 6 plus 26
        ' times (n minus 1), ending at y 396 for the sixteenth row.
        Label7.Location = New System.Drawing.Point(v_Width, RightPosY)
        txtNotionalField.Location = New System.Drawing.Point(Label7.Left + Label7.Width + 11, RightPosY)
        cmdNotionalField.Location = New System.Drawing.Point(txtNotionalField.Left + txtNotionalField.Width + 11, RightPosY)

        RightPosY = RightPosY + 26

        ' With notes off the label stays visible but disabled and the checkbox input is hidden, so
        ' the row reads as unavailable rather than leaving a gap.
        If ConfGeneralVij.MaintainNotes = True Then
            Label15.Enabled = True
            Label15.Visible = True
            EnableVchNotes.Visible = True
        Else
            Label15.Enabled = False
            Label15.Visible = True
            EnableVchNotes.Visible = False
        End If

        ' This row has no button; only the label and its input are placed.
        Label15.Location = New System.Drawing.Point(v_Width, RightPosY)
        EnableVchNotes.Location = New System.Drawing.Point(Label15.Left + Label15.Width + 11, RightPosY)

        RightPosY = RightPosY + 26

        lblDefDate.Visible = True

        txtDefVchDate.Visible = True
        lblDefDate.Location = New System.Drawing.Point(v_Width, RightPosY)
        txtDefVchDate.Location = New System.Drawing.Point(lblDefDate.Left + lblDefDate.Width + 11, RightPosY)

        RightPosY = RightPosY + 26

        ' With item-wise discount off, both txtItmDiscount and its companion txtSpcItmDis are
        ' hidden while the label stays visible but greyed.
        If ConfInventoryVij.EnableItemWiseDiscount = True Then
            lblItmDiscount.Enabled = True
            lblItmDiscount.Visible = True
            txtItmDiscount.Visible = True
        Else
            lblItmDiscount.Enabled = False
            lblItmDiscount.Visible = True
            txtItmDiscount.Visible = False
            txtSpcItmDis.Visible = False
        End If

        lblItmDiscount.Location = New System.Drawing.Point(v_Width, RightPosY)
        txtItmDiscount.Location = New System.Drawing.Point(lblItmDiscount.Left + lblItmDiscount.Width + 11, RightPosY)
        ' txtSpcItmDis takes the third slot of the row, 11 pixels past txtItmDiscount, in place of
        ' a button.
        txtSpcItmDis.Location = New System.Drawing.Point(txtItmDiscount.Left + txtItmDiscount.Width + 11, RightPosY)

        RightPosY = RightPosY + 26

        ' Same pattern as the discount row: the label stays visible and greyed out
        ' when markups are off.
        If ConfInventoryVij.EnableItemWiseMarkup = True Then
            lblItmMark.Enabled = True
            lblItmMark.Visible = True
            txtItmMarkup.Visible = True
        Else
            lblItmMark.Enabled = False
            lblItmMark.Visible = True
            txtItmMarkup.Visible = False
            txtSpcItmMarkup.Visible = False
        End If

        lblItmMark.Location = New System.Drawing.Point(v_Width, RightPosY)
        txtItmMarkup.Location = New System.Drawing.Point(lblItmMark.Left + lblItmMark.Width + 11, RightPosY)
        ' txtSpcItmMarkup fills the third slot of the markup row the same way txtSpcItmDis does
        ' for discounts.
        txtSpcItmMarkup.Location = New System.Drawing.Point(txtItmMarkup.Left + txtItmMarkup.Width + 11, RightPosY)

        RightPosY = RightPosY + 26

        lblItmSorting.Visible = True

        txtItmSorting.Visible = True
        lblItmSorting.Location = New System.Drawing.Point(v_Width, RightPosY)
        txtItmSorting.Location = New System.Drawing.Point(lblItmSorting.Left + lblItmSorting.Width + 11, RightPosY)
        ' txtListItemSorting occupies the button slot of the sorting row.
        txtListItemSorting.Location = New System.Drawing.Point(txtItmSorting.Left + txtItmSorting.Width + 11, RightPosY)

        RightPosY = RightPosY + 26
        Label19.Visible = True

        txtPromptCopy.Visible = True
        ' There is no Else branch, so outside NANO Label19 and KpListDefault2 keep whatever
        ' Enabled and Visible state they already had; only Label19 and txtPromptCopy are forced
        ' visible above.
        If CurrentEdition = NANO_Edition Then
            Label19.Enabled = False
            txtPromptCopy.Visible = False
            KpListDefault2.Visible = False
        End If
        Label19.Location = New System.Drawing.Point(v_Width, RightPosY)
        txtPromptCopy.Location = New System.Drawing.Point(Label19.Left + Label19.Width + 11, RightPosY)
        ' KpListDefault2 sits in the third slot of this row, offset from txtPromptCopy like a
        ' button.
        KpListDefault2.Location = New System.Drawing.Point(txtPromptCopy.Left + txtPromptCopy.Width + 11, RightPosY)

        RightPosY = RightPosY + 26

        ' Voucher images follow the same greyed-label pattern, driven by
        ' ConfGeneralVij.EnableVchImages.
        If ConfGeneralVij.EnableVchImages = True Then
            Label16.Enabled = True
            Label16.Visible = True
            txtEnableImage.Visible = True
        Else
            Label16.Enabled = False
            Label16.Visible = True
            txtEnableImage.Visible = False
        End If

        Label16.Location = New System.Drawing.Point(v_Width, RightPosY)
        txtEnableImage.Location = New System.Drawing.Point(Label16.Left + Label16.Width + 11, RightPosY)
        ' cmdEnableImage is positioned here but its visibility is not changed in this method.
        cmdEnableImage.Location = New System.Drawing.Point(txtEnableImage.Left + txtEnableImage.Width + 11, RightPosY)

        RightPosY = RightPosY + 26

        ' From this row to the end of the column, rows have no button; only the label and input
        ' are placed.
        lblShowGrp.Visible = True
        txtShowItmGrp.Visible = True

        lblShowGrp.Location = New System.Drawing.Point(v_Width, RightPosY)
        txtShowItmGrp.Location = New System.Drawing.Point(lblShowGrp.Left + lblShowGrp.Width + 11, RightPosY)

        RightPosY = RightPosY + 26
        Label6.Visible = True

        txtAutoCalculateQty.Visible = True
        Label6.Location = New System.Drawing.Point(v_Width, RightPosY)
        txtAutoCalculateQty.Location = New System.Drawing.Point(Label6.Left + Label6.Width + 11, RightPosY)

        RightPosY = RightPosY + 26
        lblTransport.Visible = True

        txtInputTransport.Visible = True
        lblTransport.Location = New System.Drawing.Point(v_Width, RightPosY)
        txtInputTransport.Location = New System.Drawing.Point(lblTransport.Left + lblTransport.Width + 11, RightPosY)
        RightPosY = RightPosY + 26

        lblItmMrp.Visible = True

        txtInputMRP.Visible = True

        lblItmMrp.Location = New System.Drawing.Point(v_Width, RightPosY)
        txtInputMRP.Location = New System.Drawing.Point(lblItmMrp.Left + lblItmMrp.Width + 11, RightPosY)
        RightPosY = RightPosY + 26

        lblSkipItm.Visible = True

        txtSkipItem.Visible = True
        lblSkipItm.Location = New System.Drawing.Point(v_Width, RightPosY)
        txtSkipItem.Location = New System.Drawing.Point(lblSkipItm.Left + lblSkipItm.Width + 11, RightPosY)

        RightPosY = RightPosY + 26

        Label13.Visible = True
        txtAskSaveVch.Visible = True

        Label13.Location = New System.Drawing.Point(v_Width, RightPosY)
        txtAskSaveVch.Location = New System.Drawing.Point(Label13.Left + Label13.Width + 11, RightPosY)
        RightPosY = RightPosY + 26

        Label24.Visible = True

        txtConsolidateItmPendingRef.Visible = True
        Label24.Location = New System.Drawing.Point(v_Width, RightPosY)
        txtConsolidateItmPendingRef.Location = New System.Drawing.Point(Label24.Left + Label24.Width + 11, RightPosY)

        RightPosY = RightPosY + 26

        ' The job card row is greyed out and its input hidden when
        ' ConfInventoryVij.EnableJobCardNo is off; it is the last right-column row, at y 396.
        If ConfInventoryVij.EnableJobCardNo = True Then
            Label25.Visible = True
            Label25.Enabled = True
            txtEnableJobcard.Visible = True
        Else
            Label25.Visible = True
            Label25.Enabled = False
            txtEnableJobcard.Visible = False
        End If

        Label25.Location = New System.Drawing.Point(v_Width, RightPosY)
        txtEnableJobcard.Location = New System.Drawing.Point(Label25.Left + Label25.Width + 11, RightPosY)

        RightPosY = RightPosY + 26

    End Sub
End Class
