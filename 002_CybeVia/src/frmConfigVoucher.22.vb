' Lays out the stock journal options on the voucher configuration form as two columns of rows.
' Each row is a caption label, then its input control 11 pixels to the right, and usually a button
' or second control another 11 pixels further on. Each column has its own x position and its own
' running y cursor, which moves down 26 pixels per row. The current edition and several inventory
' and general configuration flags in GlobalConstant decide, row by row, whether parts of a row are
' shown, hidden or disabled. Every x after a row's first control is computed from the Left and
' Width of the control before it, so it depends on the control sizes at the moment this runs.
Imports BL
Imports CybeVia.NewGlobalConstant

Partial Public Class frmConfigVoucher
    Inherits System.Windows.Forms.Form

    Private Sub Load_Stock_Journal()

        ' LeftCol1 and LeftCol2 are the x positions of the left and right columns. TopMargin and
        ' TopMargin2 are separate y cursors, so the right column starts at the top however many
        ' rows the left column used. For example, the thirteenth left row (quality control) lands
        ' at 6 + 12 * 26 = 318.
        Dim LeftCol1 As Integer = 7
        Dim TopMargin As Integer = 6
        Dim TopMargin2 As Integer = 6
        Dim LeftCol2 As Integer = 360

        ' Each row follows the same order: make it visible, place the label at the column x and
        ' current y, chain the input and button off the label's width, then move the y cursor
        ' down.
        Label3.Visible = True
        txtNoOptFld.Visible = True
        Label3.Location = New System.Drawing.Point(LeftCol1, TopMargin)
        ' Worked example: if Label3 sits at x 7 and is 100 pixels wide, the input goes to 7 + 100
        ' + 11 = 118, and the button sits 11 pixels past the input's right edge.
        txtNoOptFld.Location = New Point(Label3.Left + Label3.Width + 11, TopMargin)
        cmdNoOfOptFld.Location = New Point(txtNoOptFld.Left + txtNoOptFld.Width + 11, TopMargin)
        TopMargin = TopMargin + 26

        lblAddFld.Visible = True
        txtAddFld.Visible = True
        lblAddFld.Location = New System.Drawing.Point(LeftCol1, TopMargin)
        txtAddFld.Location = New Point(lblAddFld.Left + lblAddFld.Width + 11, TopMargin)
        cmdAddFld.Location = New Point(txtAddFld.Left + txtAddFld.Width + 11, TopMargin)
        TopMargin = TopMargin + 26

        lblItemDescr.Visible = True
        txtItmDesc.Visible = True
        lblItemDescr.Location = New System.Drawing.Point(LeftCol1, TopMargin)
        txtItmDesc.Location = New Point(lblItemDescr.Left + lblItemDescr.Width + 11, TopMargin)
        cmdConfigDesc.Location = New Point(txtItmDesc.Left + txtItmDesc.Width + 11, TopMargin)
        TopMargin = TopMargin + 26

        lblAutoRound.Visible = True
        txtAutoRound.Visible = True
        lblAutoRound.Location = New System.Drawing.Point(LeftCol1, TopMargin)
        txtAutoRound.Location = New Point(lblAutoRound.Left + lblAutoRound.Width + 11, TopMargin)
        cmdConfigRndOff.Location = New Point(txtAutoRound.Left + txtAutoRound.Width + 11, TopMargin)
        TopMargin = TopMargin + 26

        lblEnableSelnoviaPOS.Visible = True
        txtPOSData.Visible = True
        ' Nano and Basic editions keep the POS row on screen but disable the label and input and
        ' hide the button. The button is still positioned below, so the row takes the same space
        ' in every edition.
        If GlobalConstant.CurrentEdition = GlobalConstant.NANO_Edition Or GlobalConstant.CurrentEdition = GlobalConstant.Basic_Edition Then
            lblEnableSelnoviaPOS.Enabled = False
            txtPOSData.Enabled = False
            cmdPOS.Visible = False
        Else
            lblEnableSelnoviaPOS.Enabled = True
            txtPOSData.Enabled = True
        End If
        lblEnableSelnoviaPOS.Location = New System.Drawing.Point(LeftCol1, TopMargin)
        txtPOSData.Location = New Point(lblEnableSelnoviaPOS.Left + lblEnableSelnoviaPOS.Width + 11, TopMargin)
        cmdPOS.Location = New Point(txtPOSData.Left + txtPOSData.Width + 11, TopMargin)
        TopMargin = TopMargin + 26

        lblZeroValue.Visible = True
        txtZeroValidation.Visible = True
        lblZeroValue.Location = New System.Drawing.Point(LeftCol1, TopMargin)
        txtZeroValidation.Location = New Point(lblZeroValue.Left + lblZeroValue.Width + 11, TopMargin)
        cmdZeroValidation.Location = New Point(txtZeroValidation.Left + txtZeroValidation.Width + 11, TopMargin)
        TopMargin = TopMargin + 26

        lblPrintAfterSaving.Visible = True
        txtPrintSalesInv.Visible = True
        ' The caption is set before the label is positioned. The input's x therefore comes from
        ' the label's width as it stands after the caption change.
        lblPrintAfterSaving.Text = "Print Stock Journal After Saving"
        lblPrintAfterSaving.Location = New System.Drawing.Point(LeftCol1, TopMargin)
        txtPrintSalesInv.Location = New Point(lblPrintAfterSaving.Left + lblPrintAfterSaving.Width + 11, TopMargin)
        cmdPrintInvASave.Location = New Point(txtPrintSalesInv.Left + txtPrintSalesInv.Width + 11, TopMargin)
        TopMargin = TopMargin + 26

        lblPrintBarcode.Visible = True
        txtPrintItmBarcode.Visible = True
        ' In the Nano edition the barcode row keeps only a disabled label. The input made visible
        ' just above and its button are hidden again here, and the row's slot is still reserved.
        If GlobalConstant.CurrentEdition = GlobalConstant.NANO_Edition Then
            lblPrintBarcode.Enabled = False
            txtPrintItmBarcode.Visible = False
            cmdPrintBarcode.Visible = False
        Else
            lblPrintBarcode.Enabled = True
            txtPrintItmBarcode.Visible = True
        End If
        ' The caption is assigned after the edition check but before positioning. The chained x
        ' positions therefore use the width after the caption change.
        lblPrintBarcode.Text = "Print Item Barcode After Saving"
        lblPrintBarcode.Location = New System.Drawing.Point(LeftCol1, TopMargin)
        txtPrintItmBarcode.Location = New Point(lblPrintBarcode.Left + lblPrintBarcode.Width + 11, TopMargin)
        cmdPrintBarcode.Location = New Point(txtPrintItmBarcode.Left + txtPrintItmBarcode.Width + 11, TopMargin)
        TopMargin = TopMargin + 26

        Label27.Visible = True
        txtPrintAccount.Visible = True
        Label27.Location = New System.Drawing.Point(LeftCol1, TopMargin)
        txtPrintAccount.Location = New Point(Label27.Left + Label27.Width + 11, TopMargin)
        cmdPrintAccounts.Location = New Point(txtPrintAccount.Left + txtPrintAccount.Width + 11, TopMargin)
        TopMargin = TopMargin + 26

        lblInvVchPrint.Visible = True
        txtPrintInvent.Visible = True
        lblInvVchPrint.Location = New System.Drawing.Point(LeftCol1, TopMargin)
        txtPrintInvent.Location = New Point(lblInvVchPrint.Left + lblInvVchPrint.Width + 11, TopMargin)
        cmdPrintInventory.Location = New Point(txtPrintInvent.Left + txtPrintInvent.Width + 11, TopMargin)
        TopMargin = TopMargin + 26

        Label22.Visible = True
        txtSendRALBETO.Visible = True
        Label22.Location = New System.Drawing.Point(LeftCol1, TopMargin)
        txtSendRALBETO.Location = New Point(Label22.Left + Label22.Width + 11, TopMargin)
        cmdSendRALBETO.Location = New Point(txtSendRALBETO.Left + txtSendRALBETO.Width + 11, TopMargin)
        TopMargin = TopMargin + 26

        Label23.Visible = True
        txtSendEMail.Visible = True
        Label23.Location = New System.Drawing.Point(LeftCol1, TopMargin)
        txtSendEMail.Location = New Point(Label23.Left + Label23.Width + 11, TopMargin)
        cmdSendEMail.Location = New Point(txtSendEMail.Left + txtSendEMail.Width + 11, TopMargin)
        TopMargin = TopMargin + 26

        Label21.Visible = True
        txtEnableQC.Visible = True
        ' The quality control row is active only when both the quantity system and stock journal
        ' QC flags are true. Otherwise the label stays visible but disabled, and the input and its
        ' button are hidden.
        If GlobalConstant.ConfInventoryVij.EnableQtySystem = True And GlobalConstant.ConfInventoryVij.udtInvQCModuleDet.EnableStockJournalQC = True Then
            Label21.Visible = True
            Label21.Enabled = True
            txtEnableQC.Visible = True
        Else
            Label21.Visible = True
            Label21.Enabled = False
            txtEnableQC.Visible = False
            cmdQC.Visible = False
        End If
        Label21.Location = New System.Drawing.Point(LeftCol1, TopMargin)
        txtEnableQC.Location = New Point(Label21.Left + Label21.Width + 11, TopMargin)
        cmdQC.Location = New Point(txtEnableQC.Left + txtEnableQC.Width + 11, TopMargin)
        TopMargin = TopMargin + 26

        ' The right column begins here. It uses TopMargin2, which is still 6, so its first row
        ' lines up with the first left row.
        Label7.Visible = True
        txtNotionalField.Visible = True
        Label7.Location = New System.Drawing.Point(LeftCol2, TopMargin2)
        txtNotionalField.Location = New Point(Label7.Left + Label7.Width + 11, TopMargin2)
        cmdNotionalField.Location = New Point(txtNotionalField.Left + txtNotionalField.Width + 11, TopMargin2)
        TopMargin2 = TopMargin2 + 26

        ' The notes row has no button, so only the label and the input are positioned. When notes
        ' are off, the label is shown disabled and the input is hidden.
        If GlobalConstant.ConfGeneralVij.MaintainNotes = True Then
            Label15.Enabled = True
            Label15.Visible = True
            EnableVchNotes.Visible = True
        Else
            Label15.Enabled = False
            Label15.Visible = True
            EnableVchNotes.Visible = False
        End If
        Label15.Location = New System.Drawing.Point(LeftCol2, TopMargin2)
        EnableVchNotes.Location = New Point(Label15.Left + Label15.Width + 11, TopMargin2)
        TopMargin2 = TopMargin2 + 26

        ' The default date row also has no button, just a label and an input.
        lblDefDate.Visible = True
        txtDefVchDate.Visible = True
        lblDefDate.Location = New System.Drawing.Point(LeftCol2, TopMargin2)
        txtDefVchDate.Location = New Point(lblDefDate.Left + lblDefDate.Width + 11, TopMargin2)
        TopMargin2 = TopMargin2 + 26

        ' The discount row's second control is placed right of the discount input. When item-wise
        ' discount is off, both inputs are hidden and the label stays visible but disabled.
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
        lblItmDiscount.Location = New System.Drawing.Point(LeftCol2, TopMargin2)
        txtItmDiscount.Location = New Point(lblItmDiscount.Left + lblItmDiscount.Width + 11, TopMargin2)
        txtSpcItmDis.Location = New Point(txtItmDiscount.Left + txtItmDiscount.Width + 11, TopMargin2)
        TopMargin2 = TopMargin2 + 26

        ' The markup row works like the discount row: its second control chains off the markup
        ' input, and both inputs are hidden when item-wise markup is off.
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
        lblItmMark.Location = New System.Drawing.Point(LeftCol2, TopMargin2)
        txtItmMarkup.Location = New Point(lblItmMark.Left + lblItmMark.Width + 11, TopMargin2)
        txtSpcItmMarkup.Location = New Point(txtItmMarkup.Left + txtItmMarkup.Width + 11, TopMargin2)
        TopMargin2 = TopMargin2 + 26

        lblItmSorting.Visible = True
        txtItmSorting.Visible = True
        lblItmSorting.Location = New System.Drawing.Point(LeftCol2, TopMargin2)
        txtItmSorting.Location = New Point(lblItmSorting.Left + lblItmSorting.Width + 11, TopMargin2)
        ' The list control sits beside the sorting input, but this row changes only its position,
        ' not its visibility.
        txtListItemSorting.Location = New Point(txtItmSorting.Left + txtItmSorting.Width + 11, TopMargin2)
        TopMargin2 = TopMargin2 + 26

        Label19.Visible = True
        txtPromptCopy.Visible = True
        ' Only the Nano edition has a branch here. In other editions the label's enabled state and
        ' the list's visibility are whatever they were before this method ran.
        If GlobalConstant.CurrentEdition = GlobalConstant.NANO_Edition Then
            Label19.Enabled = False
            txtPromptCopy.Visible = False
            KpListDefault2.Visible = False
        End If
        Label19.Location = New System.Drawing.Point(LeftCol2, TopMargin2)
        txtPromptCopy.Location = New Point(Label19.Left + Label19.Width + 11, TopMargin2)
        KpListDefault2.Location = New Point(txtPromptCopy.Left + txtPromptCopy.Width + 11, TopMargin2)
        TopMargin2 = TopMargin2 + 26

        ' With voucher images off, the label stays visible but disabled and the input is hidden.
        ' The button is positioned but its visibility is not changed here.
        If GlobalConstant.ConfGeneralVij.EnableVchImages = True Then
            Label16.Enabled = True
            Label16.Visible = True
            txtEnableImage.Visible = True
        Else
            Label16.Enabled = False
            Label16.Visible = True
            txtEnableImage.Visible = False
        End If
        Label16.Location = New System.Drawing.Point(LeftCol2, TopMargin2)
        txtEnableImage.Location = New Point(Label16.Left + Label16.Width + 11, TopMargin2)
        cmdEnableImage.Location = New Point(txtEnableImage.Left + txtEnableImage.Width + 11, TopMargin2)
        TopMargin2 = TopMargin2 + 26

        ' From here to the consolidation row, every row is shown unconditionally with a label and
        ' one input and no button.
        lblShowGrp.Visible = True
        txtShowItmGrp.Visible = True
        lblShowGrp.Location = New System.Drawing.Point(LeftCol2, TopMargin2)
        txtShowItmGrp.Location = New Point(lblShowGrp.Left + lblShowGrp.Width + 11, TopMargin2)
        TopMargin2 = TopMargin2 + 26

        Label6.Visible = True
        txtAutoCalculateQty.Visible = True
        Label6.Location = New System.Drawing.Point(LeftCol2, TopMargin2)
        txtAutoCalculateQty.Location = New Point(Label6.Left + Label6.Width + 11, TopMargin2)
        TopMargin2 = TopMargin2 + 26

        lblTransport.Visible = True
        txtInputTransport.Visible = True
        lblTransport.Location = New System.Drawing.Point(LeftCol2, TopMargin2)
        txtInputTransport.Location = New Point(lblTransport.Left + lblTransport.Width + 11, TopMargin2)
        TopMargin2 = TopMargin2 + 26

        lblItmMrp.Visible = True
        txtInputMRP.Visible = True
        lblItmMrp.Location = New System.Drawing.Point(LeftCol2, TopMargin2)
        txtInputMRP.Location = New Point(lblItmMrp.Left + lblItmMrp.Width + 11, TopMargin2)
        TopMargin2 = TopMargin2 + 26

        lblSkipItm.Visible = True
        txtSkipItem.Visible = True
        lblSkipItm.Location = New System.Drawing.Point(LeftCol2, TopMargin2)
        txtSkipItem.Location = New Point(lblSkipItm.Left + lblSkipItm.Width + 11, TopMargin2)
        TopMargin2 = TopMargin2 + 26

        Label13.Visible = True
        txtAskSaveVch.Visible = True
        Label13.Location = New System.Drawing.Point(LeftCol2, TopMargin2)
        txtAskSaveVch.Location = New Point(Label13.Left + Label13.Width + 11, TopMargin2)
        TopMargin2 = TopMargin2 + 26

        Label24.Visible = True
        txtConsolidateItmPendingRef.Visible = True
        Label24.Location = New System.Drawing.Point(LeftCol2, TopMargin2)
        txtConsolidateItmPendingRef.Location = New Point(Label24.Left + Label24.Width + 11, TopMargin2)
        TopMargin2 = TopMargin2 + 26

        ' Unlike the other conditional rows, the labour charge row hides its label as well as its
        ' input when labour accounting entries are off. It is still positioned and TopMargin2
        ' still advances, so it leaves an empty 26 pixel slot rather than closing the gap.
        If GlobalConstant.ConfInventoryVij.udtInvProcessManageDet.EnableAccountingEntryForLabour = True Then
            Label17.Visible = True
            txtEnableAccLabourCharge.Visible = True
        Else
            Label17.Visible = False
            txtEnableAccLabourCharge.Visible = False
        End If
        Label17.Location = New System.Drawing.Point(LeftCol2, TopMargin2)
        txtEnableAccLabourCharge.Location = New Point(Label17.Left + Label17.Width + 11, TopMargin2)
        TopMargin2 = TopMargin2 + 26

        ' The job card row is the last right-column row. With job card numbers off, the label
        ' stays visible but disabled and the input is hidden. The seventeenth right row sits at y
        ' 6 + 16 * 26 = 422.
        If GlobalConstant.ConfInventoryVij.EnableJobCardNo = True Then
            Label25.Visible = True
            Label25.Enabled = True
            txtEnableJobcard.Visible = True
        Else
            Label25.Visible = True
            Label25.Enabled = False
            txtEnableJobcard.Visible = False
        End If
        Label25.Location = New System.Drawing.Point(LeftCol2, TopMargin2)
        txtEnableJobcard.Location = New Point(Label25.Left + Label25.Width + 11, TopMargin2)
        ' The final increment moves TopMargin2 past the last row. Nothing in this method reads it
        ' afterwards, so a row added below would start from this value.
        TopMargin2 = TopMargin2 + 26

    End Sub

End Class
