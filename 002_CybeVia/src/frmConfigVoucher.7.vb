' Shows and arranges the option rows of the voucher configuration form for sales quotations, in
' two columns. Each row is placed left to right: a label at the column's x, its input box 11
' pixels past the label's right edge, and any button 11 pixels past the box. Row positions
' therefore depend on the label widths at the time of the call. Each column moves down 26 pixels
' per row through its own counter. Some rows are greyed out or have their input hidden, depending
' on the current edition and on general and inventory settings read from GlobalConstant when the
' method runs.
Imports System.Threading.Thread
Imports System.Environment
Partial Public Class frmConfigVoucher
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Only visibility, enabled state, label text and location of controls change here; no option
    ''' values are loaded into or read from the boxes.
    ''' </summary>
    Private Sub Load_Sales_Quotations()
        ' The pairing is crossed: IntLeft1 with IntTop2 places the right column, and IntLeft2 with
        ' IntTop1 places the left column, so keep them matched when adding rows.
        Dim IntLeft1, IntTop1 As Integer
        Dim IntLeft2, IntTop2 As Integer
        ' Both columns start at y = 6. With the 26-pixel step, the left column's thirteen rows end
        ' at y = 318 and the right column's sixteen rows end at y = 396.
        IntTop1 = 6
        IntTop2 = 6
        IntLeft2 = 7
        ' The right column's x is fixed at 360. A left-column row that runs wider than that
        ' overlaps it: a label ending at x = 250 puts its box at 261, and a 100-pixel box puts the
        ' button at 372.
        IntLeft1 = 360
        '----------------------------------------Added for No of Optional Fields --------------------------
        Label3.Visible = True
        txtNoOptFld.Visible = True
        Label3.Location = New Point(IntLeft2, IntTop1)
        ' The box's Left comes from the label's current Left and Width. With Label3 at Left 7 and
        ' Width 150, the box lands at 7 + 150 + 11 = 168. Place the label before the box and the
        ' box before the button.
        txtNoOptFld.Location = New Point(Label3.Left + Label3.Width + 11, IntTop1)
        cmdNoOfOptFld.Location = New Point(txtNoOptFld.Left + txtNoOptFld.Width + 11, IntTop1)
        '------------------------------------------------Added for Additional Fields-----------------------------
        IntTop1 = IntTop1 + 26
        lblAddFld.Visible = True
        txtAddFld.Visible = True
        lblAddFld.Location = New Point(IntLeft2, IntTop1)
        txtAddFld.Location = New Point(lblAddFld.Left + lblAddFld.Width + 11, IntTop1)
        cmdAddFld.Location = New Point(txtAddFld.Left + txtAddFld.Width + 11, IntTop1)
        '------------------------------------------------Added for Item Description------------------------------------
        IntTop1 = IntTop1 + 26
        lblItemDescr.Visible = True
        txtItmDesc.Visible = True
        lblItemDescr.Location = New Point(IntLeft2, IntTop1)
        txtItmDesc.Location = New Point(lblItemDescr.Left + lblItemDescr.Width + 11, IntTop1)
        cmdConfigDesc.Location = New Point(txtItmDesc.Left + txtItmDesc.Width + 11, IntTop1)
        'Added for AutoRound / AutoRound Decimal Places
        IntTop1 = IntTop1 + 26
        lblAutoRound.Visible = True
        txtAutoRound.Visible = True
        lblAutoRound.Location = New Point(IntLeft2, IntTop1)
        txtAutoRound.Location = New Point(lblAutoRound.Left + lblAutoRound.Width + 11, IntTop1)
        cmdConfigRndOff.Location = New Point(txtAutoRound.Left + txtAutoRound.Width + 11, IntTop1)
        '-------------------------------------------------Added for Separate Billing on 27.4.7.-------------------------------------
        IntTop1 = IntTop1 + 26
        lblSepBilling.Visible = True
        txtSepBillDetails.Visible = True
        lblSepBilling.Location = New Point(IntLeft2, IntTop1)
        txtSepBillDetails.Location = New Point(lblSepBilling.Left + lblSepBilling.Width + 11, IntTop1)
        cmdSepBilling.Location = New Point(txtSepBillDetails.Left + txtSepBillDetails.Width + 11, IntTop1)
        '-------------------------------------------------------
        IntTop1 = IntTop1 + 26
        lblEnableSelnoviaPOS.Visible = True
        txtPOSData.Visible = True
        ' In the NANO and Basic editions the POS row stays on screen, greyed out, and its button
        ' is hidden.
        If GlobalConstant.CurrentEdition = GlobalConstant.NANO_Edition Or GlobalConstant.CurrentEdition = GlobalConstant.Basic_Edition Then
            lblEnableSelnoviaPOS.Enabled = False
            txtPOSData.Enabled = False
            cmdPOS.Visible = False
        Else
            ' On other editions the label and box are re-enabled, but cmdPOS visibility is not
            ' set, so it keeps whatever state it had.
            lblEnableSelnoviaPOS.Enabled = True
            txtPOSData.Enabled = True
        End If
        ' Locations are assigned even when the row is disabled, so the row keeps its slot and
        ' later rows do not shift up.
        lblEnableSelnoviaPOS.Location = New Point(IntLeft2, IntTop1)
        txtPOSData.Location = New Point(lblEnableSelnoviaPOS.Left + lblEnableSelnoviaPOS.Width + 11, IntTop1)
        cmdPOS.Location = New Point(txtPOSData.Left + txtPOSData.Width + 11, IntTop1)
        '-------------------------------------------------------
        IntTop1 = IntTop1 + 26
        lblZeroValue.Visible = True
        txtZeroValidation.Visible = True
        lblZeroValue.Location = New Point(IntLeft2, IntTop1)
        txtZeroValidation.Location = New Point(lblZeroValue.Left + lblZeroValue.Width + 11, IntTop1)
        cmdZeroValidation.Location = New Point(txtZeroValidation.Left + txtZeroValidation.Width + 11, IntTop1)
        '-------------------------------------------------------
        IntTop1 = IntTop1 + 26
        Label4.Visible = True
        txtEnableAccCreation.Visible = True
        Label4.Location = New Point(IntLeft2, IntTop1)
        txtEnableAccCreation.Location = New Point(Label4.Left + Label4.Width + 11, IntTop1)
        cmdAccCreation.Location = New Point(txtEnableAccCreation.Left + txtEnableAccCreation.Width + 11, IntTop1)
        '-------------------------------------------------Added for Print After Saving.
        IntTop1 = IntTop1 + 26
        lblPrintAfterSaving.Visible = True
        txtPrintSalesInv.Visible = True
        ' The label text is set before its Width is read for the box position. If the label sizes
        ' to its text, the box follows the new width.
        lblPrintAfterSaving.Text = "Print Sales Quotations After Saving"
        lblPrintAfterSaving.Location = New Point(IntLeft2, IntTop1)
        txtPrintSalesInv.Location = New Point(lblPrintAfterSaving.Left + lblPrintAfterSaving.Width + 11, IntTop1)
        cmdPrintInvASave.Location = New Point(txtPrintSalesInv.Left + txtPrintSalesInv.Width + 11, IntTop1)

        '-------------------------------------------------
        IntTop1 = IntTop1 + 26
        lblPrintBarcode.Visible = True
        txtPrintItmBarcode.Visible = True
        ' In the NANO edition the barcode row keeps only a greyed label. Its box and button are
        ' hidden but still positioned.
        If GlobalConstant.CurrentEdition = GlobalConstant.NANO_Edition Then
            lblPrintBarcode.Enabled = False
            txtPrintItmBarcode.Visible = False
            cmdPrintBarcode.Visible = False
        Else
            lblPrintBarcode.Enabled = True
            ' The box is shown again on other editions, but cmdPrintBarcode visibility is not
            ' restored here.
            txtPrintItmBarcode.Visible = True
        End If
        lblPrintBarcode.Text = "Print Item Barcode After Saving"
        lblPrintBarcode.Location = New Point(IntLeft2, IntTop1)
        txtPrintItmBarcode.Location = New Point(lblPrintBarcode.Left + lblPrintBarcode.Width + 11, IntTop1)
        cmdPrintBarcode.Location = New Point(txtPrintItmBarcode.Left + txtPrintItmBarcode.Width + 11, IntTop1)

        '-------------------------------------------------
        IntTop1 = IntTop1 + 26
        lblInvVchPrint.Visible = True
        txtPrintInvent.Visible = True
        lblInvVchPrint.Location = New Point(IntLeft2, IntTop1)
        txtPrintInvent.Location = New Point(lblInvVchPrint.Left + lblInvVchPrint.Width + 11, IntTop1)
        cmdPrintInventory.Location = New Point(txtPrintInvent.Left + txtPrintInvent.Width + 11, IntTop1)
        '-------------------------------------------------
        IntTop1 = IntTop1 + 26
        Label22.Visible = True
        txtSendRALBETO.Visible = True
        Label22.Location = New Point(IntLeft2, IntTop1)
        txtSendRALBETO.Location = New Point(Label22.Left + Label22.Width + 11, IntTop1)
        cmdSendRALBETO.Location = New Point(txtSendRALBETO.Left + txtSendRALBETO.Width + 11, IntTop1)
        '----------------------------------------------Added for Auto Send E-Mail
        IntTop1 = IntTop1 + 26
        Label23.Visible = True
        txtSendEMail.Visible = True
        Label23.Location = New Point(IntLeft2, IntTop1)
        txtSendEMail.Location = New Point(Label23.Left + Label23.Width + 11, IntTop1)
        cmdSendEMail.Location = New Point(txtSendEMail.Left + txtSendEMail.Width + 11, IntTop1)

        '---------------------------------------New Column -----------------------
        IntTop1 = IntTop1 + 26

        ' The right column restarts from IntTop2 = 6 instead of continuing from IntTop1, so its
        ' first row lines up with the left column's first row.
        Label7.Visible = True
        txtNotionalField.Visible = True
        Label7.Location = New Point(IntLeft1, IntTop2)
        txtNotionalField.Location = New Point(Label7.Left + Label7.Width + 11, IntTop2)
        cmdNotionalField.Location = New Point(txtNotionalField.Left + txtNotionalField.Width + 11, IntTop2)

        '----------------------------**************************----------------------
        IntTop2 = IntTop2 + 26
        ' When voucher notes are not maintained, the label stays visible but disabled and its
        ' input is hidden, which keeps the row's slot in the column.
        If GlobalConstant.ConfGeneralVij.MaintainNotes = True Then
            Label15.Enabled = True
            Label15.Visible = True
            EnableVchNotes.Visible = True
        Else
            Label15.Enabled = False
            Label15.Visible = True
            EnableVchNotes.Visible = False
        End If
        Label15.Location = New Point(IntLeft1, IntTop2)
        EnableVchNotes.Location = New Point(Label15.Left + Label15.Width + 11, IntTop2)
        '----------------------------**************************----------------------

        IntTop2 = IntTop2 + 26
        lblDefDate.Visible = True
        txtDefVchDate.Visible = True
        lblDefDate.Location = New Point(IntLeft1, IntTop2)
        txtDefVchDate.Location = New Point(lblDefDate.Left + lblDefDate.Width + 11, IntTop2)
        '----------------------
        IntTop2 = IntTop2 + 26

        ' Item-wise discount follows the same pattern, driven by the inventory settings rather
        ' than the general ones.
        If GlobalConstant.ConfInventoryVij.EnableItemWiseDiscount = True Then
            lblItmDiscount.Enabled = True
            lblItmDiscount.Visible = True
            txtItmDiscount.Visible = True

        Else
            lblItmDiscount.Enabled = False
            lblItmDiscount.Visible = True
            txtItmDiscount.Visible = False
            ' txtSpcItmDis is hidden only when item-wise discount is off. The enabled branch does
            ' not make it visible.
            txtSpcItmDis.Visible = False
        End If

        lblItmDiscount.Location = New Point(IntLeft1, IntTop2)
        txtItmDiscount.Location = New Point(lblItmDiscount.Left + lblItmDiscount.Width + 11, IntTop2)
        ' The extra box sits 11 pixels past txtItmDiscount, so it shifts if the discount box or
        ' its label changes width.
        txtSpcItmDis.Location = New Point(txtItmDiscount.Left + txtItmDiscount.Width + 11, IntTop2)

        '-------------------
        IntTop2 = IntTop2 + 26
        lblItmMark.Visible = True
        txtItmMarkup.Visible = True
        lblItmMark.Location = New Point(IntLeft1, IntTop2)
        txtItmMarkup.Location = New Point(lblItmMark.Left + lblItmMark.Width + 11, IntTop2)
        ' txtSpcItmMarkup and txtListItemSorting are positioned as third elements, but this method
        ' sets neither one's visibility.
        txtSpcItmMarkup.Location = New Point(txtItmMarkup.Left + txtItmMarkup.Width + 11, IntTop2)
        '-------------------------------------
        IntTop2 = IntTop2 + 26
        lblItmSorting.Visible = True
        txtItmSorting.Visible = True
        lblItmSorting.Location = New Point(IntLeft1, IntTop2)
        txtItmSorting.Location = New Point(lblItmSorting.Left + lblItmSorting.Width + 11, IntTop2)
        txtListItemSorting.Location = New Point(txtItmSorting.Left + txtItmSorting.Width + 11, IntTop2)
        '------------------------
        IntTop2 = IntTop2 + 26
        Label19.Visible = True
        txtPromptCopy.Visible = True
        ' The prompt-copy row is greyed only in NANO. With no Else branch, Label19 is not
        ' re-enabled for other editions, and the box and KpListDefault2 are not made visible
        ' again.
        If GlobalConstant.CurrentEdition = GlobalConstant.NANO_Edition Then
            Label19.Enabled = False
            txtPromptCopy.Visible = False
            KpListDefault2.Visible = False
        End If
        Label19.Location = New Point(IntLeft1, IntTop2)
        txtPromptCopy.Location = New Point(Label19.Left + Label19.Width + 11, IntTop2)
        KpListDefault2.Location = New Point(txtPromptCopy.Left + txtPromptCopy.Width + 11, IntTop2)
        '-----------------------
        IntTop2 = IntTop2 + 26
        ' Voucher images use the same greyed-label, hidden-input treatment when the general
        ' setting is off. The button is positioned either way.
        If GlobalConstant.ConfGeneralVij.EnableVchImages = True Then
            Label16.Enabled = True
            Label16.Visible = True
            txtEnableImage.Visible = True
        Else
            Label16.Enabled = False
            Label16.Visible = True
            txtEnableImage.Visible = False
        End If
        Label16.Location = New Point(IntLeft1, IntTop2)
        txtEnableImage.Location = New Point(Label16.Left + Label16.Width + 11, IntTop2)
        cmdEnableImage.Location = New Point(txtEnableImage.Left + txtEnableImage.Width + 11, IntTop2)
        '-----------------
        IntTop2 = IntTop2 + 26
        ' From here to the end of the right column, most rows have only a label and a box, with no
        ' button placed after them.
        lblShowGrp.Visible = True
        txtShowItmGrp.Visible = True
        lblShowGrp.Location = New Point(IntLeft1, IntTop2)
        txtShowItmGrp.Location = New Point(lblShowGrp.Left + lblShowGrp.Width + 11, IntTop2)
        '--------------------------
        IntTop2 = IntTop2 + 26
        Label6.Visible = True
        txtAutoCalculateQty.Visible = True
        Label6.Location = New Point(IntLeft1, IntTop2)
        txtAutoCalculateQty.Location = New Point(Label6.Left + Label6.Width + 11, IntTop2)
        '-------------
        IntTop2 = IntTop2 + 26
        lblTransport.Visible = True
        txtInputTransport.Visible = True
        lblTransport.Location = New Point(IntLeft1, IntTop2)
        txtInputTransport.Location = New Point(lblTransport.Left + lblTransport.Width + 11, IntTop2)
        '-------------
        IntTop2 = IntTop2 + 26
        lblItmMrp.Visible = True
        txtInputMRP.Visible = True
        lblItmMrp.Location = New Point(IntLeft1, IntTop2)
        txtInputMRP.Location = New Point(lblItmMrp.Left + lblItmMrp.Width + 11, IntTop2)
        '-------------
        IntTop2 = IntTop2 + 26
        lblSkipItm.Visible = True
        txtSkipItem.Visible = True
        lblSkipItm.Location = New Point(IntLeft1, IntTop2)
        txtSkipItem.Location = New Point(lblSkipItm.Left + lblSkipItm.Width + 11, IntTop2)
        '---------------
        IntTop2 = IntTop2 + 26
        Label13.Visible = True
        txtAskSaveVch.Visible = True
        Label13.Location = New Point(IntLeft1, IntTop2)
        txtAskSaveVch.Location = New Point(Label13.Left + Label13.Width + 11, IntTop2)
        '----------------
        IntTop2 = IntTop2 + 26
        Label24.Visible = True
        txtConsolidateItmPendingRef.Visible = True
        Label24.Location = New Point(IntLeft1, IntTop2)
        txtConsolidateItmPendingRef.Location = New Point(Label24.Left + Label24.Width + 11, IntTop2)
        '----------------
        IntTop2 = IntTop2 + 26

        ' The job card row depends on the inventory setting EnableJobCardNo. When it is off, the
        ' label is visible but disabled and the box is hidden.
        If GlobalConstant.ConfInventoryVij.EnableJobCardNo = True Then
            Label25.Visible = True
            Label25.Enabled = True
            txtEnableJobcard.Visible = True
        Else
            Label25.Visible = True
            Label25.Enabled = False
            txtEnableJobcard.Visible = False
        End If

        Label25.Location = New Point(IntLeft1, IntTop2)
        ' This last right-column row sits at y = 6 + 15 × 26 = 396. Any row added below it would
        ' go at 422.
        txtEnableJobcard.Location = New Point(Label25.Left + Label25.Width + 11, IntTop2)
        '-------------------------------------------------

        IntTop2 = IntTop2 + 26

    End Sub


End Class
