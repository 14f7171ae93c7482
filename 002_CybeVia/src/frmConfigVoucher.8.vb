' Lays out the sales-order options of the voucher configuration form as rows of label, input
' control and optional button in two columns, and decides which rows are usable. Rows are placed
' top-down in a fixed order, 26 pixels apart: the left column starts at x = 7 and its y is tracked
' by i, and the right column starts at x = 360 and its y is tracked by dYear. Within a row, each
' control's x comes from the previous control's Left + Width + 11, so a label's width must be
' final before its row is placed. Company settings in GlobalConstant and the current edition
' decide whether a row is enabled, greyed out or has its input hidden. A row keeps its vertical
' slot in every case, so later rows never shift.
Partial Public Class frmConfigVoucher
    Inherits System.Windows.Forms.Form

    Private Sub Load_Sales_Orders()
        ' i and dYear both start at y = 6, so the first rows of the two columns line up. startX
        ' and startX1 are the fixed x positions of the left and right columns.
        Dim i As Integer = 6, dYear As Integer = 6, startX As Integer = 7, startX1 As Integer = 360

        Label3.Visible = True : txtNoOptFld.Visible = True
        Label3.Location = New System.Drawing.Point(startX, i)
        ' The textbox x is derived from the label's current size. For example, a label at x = 7
        ' with width 150 puts the textbox at 7 + 150 + 11 = 168, and the button then sits 11
        ' pixels past the textbox's right edge. Resizing or retexting a label after this line
        ' would leave a gap or an overlap.
        txtNoOptFld.Location = New System.Drawing.Point(Label3.Left + Label3.Width + 11, i)
        cmdNoOfOptFld.Location = New System.Drawing.Point(txtNoOptFld.Left + txtNoOptFld.Width + 11, i)


        ' Each left-column row is 26 pixels below the previous one: 6, 32, 58, 84 and so on. The
        ' settlement row lands at 110, and the e-mail row, which is the fourteenth row, lands at
        ' 344.
        i = i + 26
        lblAddFld.Visible = True : txtAddFld.Visible = True
        lblAddFld.Location = New System.Drawing.Point(startX, i)
        txtAddFld.Location = New System.Drawing.Point(lblAddFld.Left + lblAddFld.Width + 11, i)
        cmdAddFld.Location = New System.Drawing.Point(txtAddFld.Left + txtAddFld.Width + 11, i)

        i = i + 26
        lblItemDescr.Visible = True : txtItmDesc.Visible = True
        lblItemDescr.Location = New System.Drawing.Point(startX, i)
        txtItmDesc.Location = New System.Drawing.Point(lblItemDescr.Left + lblItemDescr.Width + 11, i)
        cmdConfigDesc.Location = New System.Drawing.Point(txtItmDesc.Left + txtItmDesc.Width + 11, i)

        i = i + 26
        lblAutoRound.Visible = True : txtAutoRound.Visible = True
        lblAutoRound.Location = New System.Drawing.Point(startX, i)
        txtAutoRound.Location = New System.Drawing.Point(lblAutoRound.Left + lblAutoRound.Width + 11, i)
        cmdConfigRndOff.Location = New System.Drawing.Point(txtAutoRound.Left + txtAutoRound.Width + 11, i)

        i = i + 26
        lblEnableSettle.Visible = True : txtEnableSettle.Visible = True
        ' When settlement for non-accounting vouchers is switched off, the row stays visible but
        ' greyed out. Its value is forced to "N" and its button is hidden. The enabled branch does
        ' not touch the button's visibility, so the button keeps whatever state it already had.
        If GlobalConstant.ConfAcctVij.EnableSettlementNonAccVch = True Then
            lblEnableSettle.Enabled = True
            txtEnableSettle.Enabled = True
        Else
            lblEnableSettle.Enabled = False
            txtEnableSettle.Enabled = False
            txtEnableSettle.TextBox1.Text = "N"
            cmdConfigSettle.Visible = False
        End If
        lblEnableSettle.Location = New System.Drawing.Point(startX, i)
        txtEnableSettle.Location = New System.Drawing.Point(lblEnableSettle.Left + lblEnableSettle.Width + 11, i)
        ' The button is positioned even when hidden, so it is already in place if another code
        ' path makes it visible.
        cmdConfigSettle.Location = New System.Drawing.Point(txtEnableSettle.Left + txtEnableSettle.Width + 11, i)

        i = i + 26
        lblSepBilling.Visible = True : txtSepBillDetails.Visible = True
        lblSepBilling.Location = New System.Drawing.Point(startX, i)
        txtSepBillDetails.Location = New System.Drawing.Point(lblSepBilling.Left + lblSepBilling.Width + 11, i)
        cmdSepBilling.Location = New System.Drawing.Point(txtSepBillDetails.Left + txtSepBillDetails.Width + 11, i)

        i = i + 26
        lblEnableSelnoviaPOS.Visible = True : txtPOSData.Visible = True
        ' The NANO and Basic editions both grey out the POS row and hide its button. Every other
        ' edition enables the label and the input.
        If GlobalConstant.CurrentEdition = GlobalConstant.NANO_Edition Or GlobalConstant.CurrentEdition = GlobalConstant.Basic_Edition Then
            lblEnableSelnoviaPOS.Enabled = False : txtPOSData.Enabled = False : cmdPOS.Visible = False
        Else
            lblEnableSelnoviaPOS.Enabled = True : txtPOSData.Enabled = True
        End If
        lblEnableSelnoviaPOS.Location = New System.Drawing.Point(startX, i)
        txtPOSData.Location = New System.Drawing.Point(lblEnableSelnoviaPOS.Left + lblEnableSelnoviaPOS.Width + 11, i)
        cmdPOS.Location = New System.Drawing.Point(txtPOSData.Left + txtPOSData.Width + 11, i)

        i = i + 26
        lblZeroValue.Visible = True : txtZeroValidation.Visible = True
        lblZeroValue.Location = New System.Drawing.Point(startX, i)
        txtZeroValidation.Location = New System.Drawing.Point(lblZeroValue.Left + lblZeroValue.Width + 11, i)
        cmdZeroValidation.Location = New System.Drawing.Point(txtZeroValidation.Left + txtZeroValidation.Width + 11, i)

        i = i + 26
        Label4.Visible = True : txtEnableAccCreation.Visible = True
        Label4.Location = New System.Drawing.Point(startX, i)
        txtEnableAccCreation.Location = New System.Drawing.Point(Label4.Left + Label4.Width + 11, i)
        cmdAccCreation.Location = New System.Drawing.Point(txtEnableAccCreation.Left + txtEnableAccCreation.Width + 11, i)

        i = i + 26
        lblPrintAfterSaving.Visible = True : txtPrintSalesInv.Visible = True
        ' The caption is assigned before any position is computed, because the next line reads
        ' this label's Width to place the textbox.
        lblPrintAfterSaving.Text = "Print Sales Orders After Saving"
        lblPrintAfterSaving.Location = New System.Drawing.Point(startX, i)
        txtPrintSalesInv.Location = New System.Drawing.Point(lblPrintAfterSaving.Left + lblPrintAfterSaving.Width + 11, i)
        cmdPrintInvASave.Location = New System.Drawing.Point(txtPrintSalesInv.Left + txtPrintSalesInv.Width + 11, i)

        i = i + 26
        lblPrintBarcode.Visible = True : txtPrintItmBarcode.Visible = True
        If GlobalConstant.CurrentEdition = GlobalConstant.NANO_Edition Then
            ' Unlike most rows, NANO hides the barcode textbox and its button rather than
            ' disabling them. Only the greyed label remains visible.
            lblPrintBarcode.Enabled = False : txtPrintItmBarcode.Visible = False : cmdPrintBarcode.Visible = False
        Else
            lblPrintBarcode.Enabled = True : txtPrintItmBarcode.Visible = True
        End If
        lblPrintBarcode.Text = "Print Item Barcode After Saving"
        lblPrintBarcode.Location = New System.Drawing.Point(startX, i)
        txtPrintItmBarcode.Location = New System.Drawing.Point(lblPrintBarcode.Left + lblPrintBarcode.Width + 11, i)
        cmdPrintBarcode.Location = New System.Drawing.Point(txtPrintItmBarcode.Left + txtPrintItmBarcode.Width + 11, i)

        i = i + 26
        lblInvVchPrint.Visible = True : txtPrintInvent.Visible = True
        lblInvVchPrint.Location = New System.Drawing.Point(startX, i)
        txtPrintInvent.Location = New System.Drawing.Point(lblInvVchPrint.Left + lblInvVchPrint.Width + 11, i)
        cmdPrintInventory.Location = New System.Drawing.Point(txtPrintInvent.Left + txtPrintInvent.Width + 11, i)

        i = i + 26
        Label22.Visible = True : txtSendRALBETO.Visible = True
        Label22.Location = New System.Drawing.Point(startX, i)
        txtSendRALBETO.Location = New System.Drawing.Point(Label22.Left + Label22.Width + 11, i)
        cmdSendRALBETO.Location = New System.Drawing.Point(txtSendRALBETO.Left + txtSendRALBETO.Width + 11, i)


        i = i + 26
        Label23.Visible = True : txtSendEMail.Visible = True
        Label23.Location = New System.Drawing.Point(startX, i)
        txtSendEMail.Location = New System.Drawing.Point(Label23.Left + Label23.Width + 11, i)
        cmdSendEMail.Location = New System.Drawing.Point(txtSendEMail.Left + txtSendEMail.Width + 11, i)

        i = i + 26
        Label7.Visible = True : txtNotionalField.Visible = True
        ' The notional-field row is the first row of the right column. It uses dYear, which is
        ' still 6, so it sits beside the first left-column row at x = 360.
        Label7.Location = New System.Drawing.Point(startX1, dYear)
        txtNotionalField.Location = New System.Drawing.Point(Label7.Left + Label7.Width + 11, dYear)
        cmdNotionalField.Location = New System.Drawing.Point(txtNotionalField.Left + txtNotionalField.Width + 11, dYear)

        'Notes Option 
        dYear = dYear + 26
        ' The notes label is always visible, and only its Enabled state follows MaintainNotes. The
        ' EnableVchNotes control is shown only when notes are maintained.
        If GlobalConstant.ConfGeneralVij.MaintainNotes = True Then
            Label15.Enabled = True
            Label15.Visible = True
            EnableVchNotes.Visible = True
        Else
            Label15.Enabled = False
            Label15.Visible = True
            EnableVchNotes.Visible = False
        End If
        Label15.Location = New System.Drawing.Point(startX1, dYear)
        EnableVchNotes.Location = New System.Drawing.Point(Label15.Left + Label15.Width + 11, dYear)

        dYear = dYear + 26
        lblDefDate.Visible = True : txtDefVchDate.Visible = True
        lblDefDate.Location = New System.Drawing.Point(startX1, dYear)
        txtDefVchDate.Location = New System.Drawing.Point(lblDefDate.Left + lblDefDate.Width + 11, dYear)

        dYear = dYear + 26
        If GlobalConstant.ConfInventoryVij.EnableItemWiseDiscount = True Then
            lblItmDiscount.Enabled = True : lblItmDiscount.Visible = True : txtItmDiscount.Visible = True
        Else
            ' When item-wise discount is off, the secondary discount box txtSpcItmDis is hidden
            ' together with the main box. The enabled branch leaves txtSpcItmDis visibility
            ' unchanged.
            lblItmDiscount.Enabled = False : lblItmDiscount.Visible = True : txtItmDiscount.Visible = False : txtSpcItmDis.Visible = False
        End If
        lblItmDiscount.Location = New System.Drawing.Point(startX1, dYear)
        txtItmDiscount.Location = New System.Drawing.Point(lblItmDiscount.Left + lblItmDiscount.Width + 11, dYear)
        ' The secondary box is chained after the main discount box, so its x depends on
        ' txtItmDiscount's width even when both are hidden.
        txtSpcItmDis.Location = New System.Drawing.Point(txtItmDiscount.Left + txtItmDiscount.Width + 11, dYear)

        dYear = dYear + 26
        If GlobalConstant.ConfInventoryVij.EnableItemWiseMarkup = True Then
            lblItmMark.Enabled = True : lblItmMark.Visible = True : txtItmMarkup.Visible = True
        Else
            ' This follows the same rule as the discount row: a disabled markup setting greys the
            ' label and hides both the main and the secondary markup boxes.
            lblItmMark.Enabled = False : lblItmMark.Visible = True : txtItmMarkup.Visible = False : txtSpcItmMarkup.Visible = False
        End If
        lblItmMark.Location = New System.Drawing.Point(startX1, dYear)
        txtItmMarkup.Location = New System.Drawing.Point(lblItmMark.Left + lblItmMark.Width + 11, dYear)
        txtSpcItmMarkup.Location = New System.Drawing.Point(txtItmMarkup.Left + txtItmMarkup.Width + 11, dYear)


        dYear = dYear + 26
        lblItmSorting.Visible = True : txtItmSorting.Visible = True
        lblItmSorting.Location = New System.Drawing.Point(startX1, dYear)
        txtItmSorting.Location = New System.Drawing.Point(lblItmSorting.Left + lblItmSorting.Width + 11, dYear)
        ' The sorting row carries a second list control to the right of the textbox instead of a
        ' button.
        txtListItemSorting.Location = New System.Drawing.Point(txtItmSorting.Left + txtItmSorting.Width + 11, dYear)

        dYear = dYear + 26
        Label19.Visible = True : txtPromptCopy.Visible = True
        ' There is no Else branch here. Outside NANO, Label19 keeps its current Enabled state, and
        ' the copy prompt and its list stay visible as set just above.
        If GlobalConstant.CurrentEdition = GlobalConstant.NANO_Edition Then
            Label19.Enabled = False : txtPromptCopy.Visible = False : KpListDefault2.Visible = False
        End If
        Label19.Location = New System.Drawing.Point(startX1, dYear)
        txtPromptCopy.Location = New System.Drawing.Point(Label19.Left + Label19.Width + 11, dYear)
        KpListDefault2.Location = New System.Drawing.Point(txtPromptCopy.Left + txtPromptCopy.Width + 11, dYear)

        dYear = dYear + 26
        ' Voucher images follow the same visible-but-greyed pattern. The label remains visible,
        ' and the textbox is shown only when EnableVchImages is on. The image button is positioned
        ' but its visibility is not set here.
        If GlobalConstant.ConfGeneralVij.EnableVchImages = True Then
            Label16.Enabled = True : Label16.Visible = True : txtEnableImage.Visible = True
        Else
            Label16.Enabled = False : Label16.Visible = True : txtEnableImage.Visible = False
        End If
        Label16.Location = New System.Drawing.Point(startX1, dYear)
        txtEnableImage.Location = New System.Drawing.Point(Label16.Left + Label16.Width + 11, dYear)
        cmdEnableImage.Location = New System.Drawing.Point(txtEnableImage.Left + txtEnableImage.Width + 11, dYear)


        dYear = dYear + 26
        lblShowGrp.Visible = True : txtShowItmGrp.Visible = True
        lblShowGrp.Location = New System.Drawing.Point(startX1, dYear)
        ' This row and the next several rows have only a label and an input, with no button to
        ' place.
        txtShowItmGrp.Location = New System.Drawing.Point(lblShowGrp.Left + lblShowGrp.Width + 11, dYear)

        dYear = dYear + 26
        Label6.Visible = True : txtAutoCalculateQty.Visible = True
        Label6.Location = New System.Drawing.Point(startX1, dYear)
        txtAutoCalculateQty.Location = New System.Drawing.Point(Label6.Left + Label6.Width + 11, dYear)


        dYear = dYear + 26
        lblTransport.Visible = True : txtInputTransport.Visible = True
        lblTransport.Location = New System.Drawing.Point(startX1, dYear)
        txtInputTransport.Location = New System.Drawing.Point(lblTransport.Left + lblTransport.Width + 11, dYear)

        dYear = dYear + 26
        lblItmMrp.Visible = True : txtInputMRP.Visible = True
        lblItmMrp.Location = New System.Drawing.Point(startX1, dYear)
        txtInputMRP.Location = New System.Drawing.Point(lblItmMrp.Left + lblItmMrp.Width + 11, dYear)

        dYear = dYear + 26
        lblSkipItm.Visible = True : txtSkipItem.Visible = True
        lblSkipItm.Location = New System.Drawing.Point(startX1, dYear)
        txtSkipItem.Location = New System.Drawing.Point(lblSkipItm.Left + lblSkipItm.Width + 11, dYear)

        dYear = dYear + 26
        ' The ask-before-save row sits at y = 344, level with the e-mail row in the left column.
        Label13.Visible = True : txtAskSaveVch.Visible = True
        Label13.Location = New System.Drawing.Point(startX1, dYear)
        txtAskSaveVch.Location = New System.Drawing.Point(Label13.Left + Label13.Width + 11, dYear)

        dYear = dYear + 26
        Label24.Visible = True : txtConsolidateItmPendingRef.Visible = True
        Label24.Location = New System.Drawing.Point(startX1, dYear)
        txtConsolidateItmPendingRef.Location = New System.Drawing.Point(Label24.Left + Label24.Width + 11, dYear)

        '-------JOB CARD
        dYear = dYear + 26
        ' The job card row is the fifteenth row in the right column, at y = 396, which is one row
        ' lower than the left column's last row. Its label stays visible and is enabled only when
        ' job card numbers are enabled, and the textbox is hidden otherwise.
        If GlobalConstant.ConfInventoryVij.EnableJobCardNo = True Then
            Label25.Visible = True : Label25.Enabled = True : txtEnableJobcard.Visible = True
        Else
            Label25.Visible = True : Label25.Enabled = False : txtEnableJobcard.Visible = False
        End If
        Label25.Location = New System.Drawing.Point(startX1, dYear)
        txtEnableJobcard.Location = New System.Drawing.Point(Label25.Left + Label25.Width + 11, dYear)

        dYear = dYear + 26
    End Sub
End Class
