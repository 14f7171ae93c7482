' Lays out the purchase-return page of the voucher configuration form as two columns of setting
' rows. Each row is a label, its value field and, in most rows, a button or list. Every control's
' X is computed from the right edge of the control before it, so the 11 px gaps hold whatever the
' label widths are. The edition and global feature flags decide which rows are live: a
' switched-off feature keeps its label visible but greyed and hides the field. The row still keeps
' its vertical slot, and every row's Y depends only on its position in the column.
Partial Public Class frmConfigVoucher
    Inherits System.Windows.Forms.Form

#Region "Purchase Return"
    ''' <summary>
    ''' Places the left column from (7, 6) and the right column from (360, 6). Each row adds 26 to
    ''' its column's Y, so the sixteenth and last left row sits at Y 396 (6 + 15 × 26) and the
    ''' seventeenth and last right row at Y 422.
    ''' </summary>
    Private Sub Load_Purchase_Return()
        ' TW_X/TW_Y is the left column's cursor and AW_X/AW_Y the right column's. Within a column
        ' X never changes; only Y advances, once per row.
        Dim TW_X, TW_Y As Integer
        TW_X = 7
        TW_Y = 6
        Dim AW_X, AW_Y As Integer
        AW_X = 360
        AW_Y = 6

        'OPTIONAL FIELD
        Label3.Visible = True
        txtNoOptFld.Visible = True
        ' The field's X is the label's right edge plus 11. For example, a label at X 7 that is 120
        ' px wide puts the field at 138, and a 50 px field then puts the button at 199.
        Label3.Location = New Point(TW_X, TW_Y)
        txtNoOptFld.Location = New Point(Label3.Left + Label3.Width + 11, TW_Y)
        cmdNoOfOptFld.Location = New Point(txtNoOptFld.Left + txtNoOptFld.Width + 11, TW_Y)
        ' The 26 px step comes after every row, even one whose field is hidden below. As a result
        ' no later row moves when the edition or a feature flag changes.
        TW_Y = TW_Y + 26
        'ADDITIONAL FIELD
        lblAddFld.Visible = True
        txtAddFld.Visible = True
        lblAddFld.Location = New Point(TW_X, TW_Y)
        txtAddFld.Location = New Point(lblAddFld.Left + lblAddFld.Width + 11, TW_Y)
        cmdAddFld.Location = New Point(txtAddFld.Left + txtAddFld.Width + 11, TW_Y)
        TW_Y = TW_Y + 26

        ' Item Description
        lblItemDescr.Visible = True
        txtItmDesc.Visible = True
        lblItemDescr.Location = New Point(TW_X, TW_Y)
        txtItmDesc.Location = New Point(lblItemDescr.Left + lblItemDescr.Width + 11, TW_Y)
        cmdConfigDesc.Location = New Point(txtItmDesc.Left + txtItmDesc.Width + 11, TW_Y)
        TW_Y = TW_Y + 26

        lblAutoRound.Visible = True
        txtAutoRound.Visible = True
        lblAutoRound.Location = New Point(TW_X, TW_Y)
        txtAutoRound.Location = New Point(lblAutoRound.Left + lblAutoRound.Width + 11, TW_Y)
        cmdConfigRndOff.Location = New Point(txtAutoRound.Left + txtAutoRound.Width + 11, TW_Y)
        TW_Y = TW_Y + 26

        'ENABLE SETTLE
        lblEnableSettle.Visible = True
        txtEnableSettle.Visible = True
        lblEnableSettle.Location = New Point(TW_X, TW_Y)
        txtEnableSettle.Location = New Point(lblEnableSettle.Left + lblEnableSettle.Width + 11, TW_Y)
        cmdConfigSettle.Location = New Point(txtEnableSettle.Left + txtEnableSettle.Width + 11, TW_Y)
        TW_Y = TW_Y + 26

        'SEPARATE BILLING DETAILS
        lblSepBilling.Visible = True
        txtSepBillDetails.Visible = True
        lblSepBilling.Location = New Point(TW_X, TW_Y)
        txtSepBillDetails.Location = New Point(lblSepBilling.Left + lblSepBilling.Width + 11, TW_Y)
        cmdSepBilling.Location = New Point(txtSepBillDetails.Left + txtSepBillDetails.Width + 11, TW_Y)
        TW_Y = TW_Y + 26

        'enter pos data
        lblEnableSelnoviaPOS.Visible = True
        txtPOSData.Visible = True

        ' Both the NANO and Basic editions grey out the POS label and field and hide its button.
        ' Other editions re-enable the label and field, so this call alone settles their Enabled
        ' state.
        If GlobalConstant.CurrentEdition = GlobalConstant.NANO_Edition Or GlobalConstant.CurrentEdition = GlobalConstant.Basic_Edition Then
            lblEnableSelnoviaPOS.Enabled = False
            txtPOSData.Enabled = False
            cmdPOS.Visible = False
        Else
            lblEnableSelnoviaPOS.Enabled = True
            txtPOSData.Enabled = True
        End If

        ' Placement runs after the edition check and doesn't depend on it, so the hidden button
        ' still receives a location and the next row lands at the same Y.
        lblEnableSelnoviaPOS.Location = New Point(TW_X, TW_Y)
        txtPOSData.Location = New Point(lblEnableSelnoviaPOS.Left + lblEnableSelnoviaPOS.Width + 11, TW_Y)
        cmdPOS.Location = New Point(txtPOSData.Left + txtPOSData.Width + 11, TW_Y)
        TW_Y = TW_Y + 26

        ' Zero Validation
        lblZeroValue.Visible = True
        txtZeroValidation.Visible = True
        lblZeroValue.Location = New Point(TW_X, TW_Y)
        txtZeroValidation.Location = New Point(lblZeroValue.Left + lblZeroValue.Width + 11, TW_Y)
        cmdZeroValidation.Location = New Point(txtZeroValidation.Left + txtZeroValidation.Width + 11, TW_Y)
        TW_Y = TW_Y + 26

        Label4.Visible = True
        txtEnableAccCreation.Visible = True
        Label4.Location = New Point(TW_X, TW_Y)
        txtEnableAccCreation.Location = New Point(Label4.Left + Label4.Width + 11, TW_Y)
        cmdAccCreation.Location = New Point(txtEnableAccCreation.Left + txtEnableAccCreation.Width + 11, TW_Y)
        TW_Y = TW_Y + 26

        'Prompt Print After Saving
        lblPrintAfterSaving.Visible = True
        txtPrintSalesInv.Visible = True
        ' The caption is assigned before the field is placed because the field's X reads the
        ' label's Width at this moment. If the label sizes itself to its text, a caption set after
        ' placement would leave the field and button at positions computed from the old width.
        lblPrintAfterSaving.Text = "Print Purchase Return After Saving"
        lblPrintAfterSaving.Location = New Point(TW_X, TW_Y)
        txtPrintSalesInv.Location = New Point(lblPrintAfterSaving.Left + lblPrintAfterSaving.Width + 11, TW_Y)
        cmdPrintInvASave.Location = New Point(txtPrintSalesInv.Left + txtPrintSalesInv.Width + 11, TW_Y)
        TW_Y = TW_Y + 26

        'Print Item BARCODE Option
        lblPrintBarcode.Visible = True
        txtPrintItmBarcode.Visible = True
        ' Only the NANO edition is tested here, so Basic keeps the barcode row live. Unlike the
        ' POS row, the field is hidden rather than just disabled, together with its button.
        If GlobalConstant.CurrentEdition = GlobalConstant.NANO_Edition Then
            lblPrintBarcode.Enabled = False
            txtPrintItmBarcode.Visible = False
            cmdPrintBarcode.Visible = False
        Else
            lblPrintBarcode.Enabled = True
            txtPrintItmBarcode.Visible = True
        End If

        ' As with the print-after-saving row, the caption comes first so the chained positions use
        ' the label's width for this text.
        lblPrintBarcode.Text = "Print Item Barcode After Saving"
        lblPrintBarcode.Location = New Point(TW_X, TW_Y)
        txtPrintItmBarcode.Location = New Point(lblPrintBarcode.Left + lblPrintBarcode.Width + 11, TW_Y)
        cmdPrintBarcode.Location = New Point(txtPrintItmBarcode.Left + txtPrintItmBarcode.Width + 11, TW_Y)
        TW_Y = TW_Y + 26

        Label27.Visible = True
        txtPrintAccount.Visible = True
        Label27.Location = New Point(TW_X, TW_Y)
        txtPrintAccount.Location = New Point(Label27.Left + Label27.Width + 11, TW_Y)
        cmdPrintAccounts.Location = New Point(txtPrintAccount.Left + txtPrintAccount.Width + 11, TW_Y)
        TW_Y = TW_Y + 26

        lblInvVchPrint.Visible = True
        txtPrintInvent.Visible = True
        lblInvVchPrint.Location = New Point(TW_X, TW_Y)
        txtPrintInvent.Location = New Point(lblInvVchPrint.Left + lblInvVchPrint.Width + 11, TW_Y)
        cmdPrintInventory.Location = New Point(txtPrintInvent.Left + txtPrintInvent.Width + 11, TW_Y)
        TW_Y = TW_Y + 26

        ' The RALBETO row is always shown. Its button follows the setting, 11 px to the right.
        Label22.Visible = True
        txtSendRALBETO.Visible = True
        Label22.Location = New Point(TW_X, TW_Y)
        txtSendRALBETO.Location = New Point(Label22.Left + Label22.Width + 11, TW_Y)
        cmdSendRALBETO.Location = New Point(txtSendRALBETO.Left + txtSendRALBETO.Width + 11, TW_Y)
        TW_Y = TW_Y + 26

        ' The email row is laid out the same way as the RALBETO row above it.
        Label23.Visible = True
        txtSendEMail.Visible = True
        Label23.Location = New Point(TW_X, TW_Y)
        txtSendEMail.Location = New Point(Label23.Left + Label23.Width + 11, TW_Y)
        cmdSendEMail.Location = New Point(txtSendEMail.Left + txtSendEMail.Width + 11, TW_Y)
        TW_Y = TW_Y + 26

        Label20.Visible = True
        txtEnableEWayBill.Visible = True
        ' Enabled is set to True before the flag test so the label's state comes from the current
        ' flag. Otherwise it would keep a False left by an earlier run.
        Label20.Enabled = True

        ' With e-way bills switched off the label stays visible but greyed and the field is
        ' hidden. This row has no button, so nothing is chained after the field.
        If GlobalConstant.ConfGSTVij.EnableEwayBill = False Then
            Label20.Enabled = False
            txtEnableEWayBill.Visible = False
        End If

        Label20.Location = New Point(TW_X, TW_Y)
        txtEnableEWayBill.Location = New Point(Label20.Left + Label20.Width + 11, TW_Y)
        TW_Y = TW_Y + 26

        ''''''''' Second Column

        'NOTIONAL FIELD
        Label7.Visible = True
        txtNotionalField.Visible = True
        ' The right column restarts at Y 6, so row n of either column sits at Y 6 + 26 × (n − 1).
        ' For example, the fifth right row (item markup) is at 110, level with the fifth left row
        ' (settle).
        Label7.Location = New Point(AW_X, AW_Y)
        txtNotionalField.Location = New Point(Label7.Left + Label7.Width + 11, AW_Y)
        cmdNotionalField.Location = New Point(txtNotionalField.Left + txtNotionalField.Width + 11, AW_Y)
        AW_Y = AW_Y + 26

        'MAINTAIN NOTES
        If GlobalConstant.ConfGeneralVij.MaintainNotes = True Then
            Label15.Enabled = True
            Label15.Visible = True
            EnableVchNotes.Visible = True
        Else
            Label15.Enabled = False
            Label15.Visible = True
            EnableVchNotes.Visible = False
        End If
        Label15.Location = New Point(AW_X, AW_Y)
        EnableVchNotes.Location = New Point(Label15.Left + Label15.Width + 11, AW_Y)
        AW_Y = AW_Y + 26

        'DEFAUULT DATE
        lblDefDate.Visible = True
        txtDefVchDate.Visible = True
        lblDefDate.Location = New Point(AW_X, AW_Y)
        txtDefVchDate.Location = New Point(lblDefDate.Left + lblDefDate.Width + 11, AW_Y)
        AW_Y = AW_Y + 26

        ' Item Discount Allowed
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
        lblItmDiscount.Location = New Point(AW_X, AW_Y)
        txtItmDiscount.Location = New Point(lblItmDiscount.Left + lblItmDiscount.Width + 11, AW_Y)
        txtSpcItmDis.Location = New Point(txtItmDiscount.Left + txtItmDiscount.Width + 11, AW_Y)
        AW_Y = AW_Y + 26

        ' Item Wise Markup Allowed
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
        lblItmMark.Location = New Point(AW_X, AW_Y)
        txtItmMarkup.Location = New Point(lblItmMark.Left + lblItmMark.Width + 11, AW_Y)
        txtSpcItmMarkup.Location = New Point(txtItmMarkup.Left + txtItmMarkup.Width + 11, AW_Y)
        AW_Y = AW_Y + 26


        lblItmSorting.Visible = True
        txtItmSorting.Visible = True
        lblItmSorting.Location = New Point(AW_X, AW_Y)
        txtItmSorting.Location = New Point(lblItmSorting.Left + lblItmSorting.Width + 11, AW_Y)
        ' The sorting row's third control is a list rather than a button, placed with the same 11
        ' px chaining.
        txtListItemSorting.Location = New Point(txtItmSorting.Left + txtItmSorting.Width + 11, AW_Y)
        AW_Y = AW_Y + 26
        '-----------------------------------------------
        'enable prompt copy
        Label19.Visible = True
        txtPromptCopy.Visible = True
        ' In the NANO edition the label is greyed and both the prompt-copy field and the list
        ' beside it are hidden. Other editions leave them as set above.
        If GlobalConstant.CurrentEdition = GlobalConstant.NANO_Edition Then
            Label19.Enabled = False
            txtPromptCopy.Visible = False
            KpListDefault2.Visible = False
        End If
        Label19.Location = New Point(AW_X, AW_Y)
        txtPromptCopy.Location = New Point(Label19.Left + Label19.Width + 11, AW_Y)
        KpListDefault2.Location = New Point(txtPromptCopy.Left + txtPromptCopy.Width + 11, AW_Y)
        AW_Y = AW_Y + 26

        'Enable Image Attachment
        If GlobalConstant.ConfGeneralVij.EnableVchImages = True Then
            Label16.Enabled = True
            Label16.Visible = True
            txtEnableImage.Visible = True
        Else
            Label16.Enabled = False
            Label16.Visible = True
            txtEnableImage.Visible = False
        End If
        Label16.Location = New Point(AW_X, AW_Y)
        txtEnableImage.Location = New Point(Label16.Left + Label16.Width + 11, AW_Y)
        cmdEnableImage.Location = New Point(txtEnableImage.Left + txtEnableImage.Width + 11, AW_Y)
        AW_Y = AW_Y + 26

        'SHOW ITEM GROUP
        lblShowGrp.Visible = True
        txtShowItmGrp.Visible = True
        lblShowGrp.Location = New Point(AW_X, AW_Y)
        txtShowItmGrp.Location = New Point(lblShowGrp.Left + lblShowGrp.Width + 11, AW_Y)
        AW_Y = AW_Y + 26
        '-------------------------------------------------
        'Auto Calculation of Quantity
        Label6.Visible = True
        txtAutoCalculateQty.Visible = True
        Label6.Location = New Point(AW_X, AW_Y)
        txtAutoCalculateQty.Location = New Point(Label6.Left + Label6.Width + 11, AW_Y)
        AW_Y = AW_Y + 26

        lblTransport.Visible = True
        txtInputTransport.Visible = True
        lblTransport.Location = New Point(AW_X, AW_Y)
        txtInputTransport.Location = New Point(lblTransport.Left + lblTransport.Width + 11, AW_Y)
        AW_Y = AW_Y + 26
        'show mrp

        lblItmMrp.Visible = True
        txtInputMRP.Visible = True
        lblItmMrp.Location = New Point(AW_X, AW_Y)
        txtInputMRP.Location = New Point(lblItmMrp.Left + lblItmMrp.Width + 11, AW_Y)
        AW_Y = AW_Y + 26

        lblSkipItm.Visible = True
        txtSkipItem.Visible = True
        lblSkipItm.Location = New Point(AW_X, AW_Y)
        txtSkipItem.Location = New Point(lblSkipItm.Left + lblSkipItm.Width + 11, AW_Y)
        AW_Y = AW_Y + 26

        ' Cash tendered is the fourteenth right row, at Y 344, level with the RALBETO row on the
        ' left.
        Label5.Visible = True
        txtCashTendered.Visible = True
        Label5.Location = New Point(AW_X, AW_Y)
        txtCashTendered.Location = New Point(Label5.Left + Label5.Width + 11, AW_Y)
        AW_Y = AW_Y + 26

        Label13.Visible = True
        txtAskSaveVch.Visible = True
        Label13.Location = New Point(AW_X, AW_Y)
        txtAskSaveVch.Location = New Point(Label13.Left + Label13.Width + 11, AW_Y)
        AW_Y = AW_Y + 26

        'CONSOLIDATED ITEMS PENDING REFERENCE
        Label24.Visible = True
        txtConsolidateItmPendingRef.Visible = True
        Label24.Location = New Point(AW_X, AW_Y)
        txtConsolidateItmPendingRef.Location = New Point(Label24.Left + Label24.Width + 11, AW_Y)
        AW_Y = AW_Y + 26

        ' The job card row is the last right-column row, at Y 422. It follows the inventory
        ' job-card flag in the same greyed-label, hidden-field way as the other flag-driven rows.
        If GlobalConstant.ConfInventoryVij.EnableJobCardNo = True Then
            Label25.Visible = True
            Label25.Enabled = True
            txtEnableJobcard.Visible = True
        Else
            Label25.Visible = True
            Label25.Enabled = False
            txtEnableJobcard.Visible = False
        End If
        Label25.Location = New Point(AW_X, AW_Y)
        txtEnableJobcard.Location = New Point(Label25.Left + Label25.Width + 11, AW_Y)
        AW_Y = AW_Y + 26

    End Sub
#End Region

End Class
