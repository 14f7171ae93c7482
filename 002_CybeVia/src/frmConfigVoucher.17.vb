' Lays out the rows of the voucher configuration form for the purchase and receipt voucher types.
' Each row is a label at a fixed left x, its field placed 11 px right of the label's right edge
' and, in most rows, a button or list 11 px right of the field, with y advancing 26 px per row.
' Load_Purchase fills two independent columns while Load_Receipt fills one. Edition and global
' configuration flags decide whether a row's label is enabled and its field shown, but a gated row
' still takes its 26 px. Both methods share the same form controls, so text, size, visibility and
' enabled state set by one call stay on those controls until another call sets them again.
Partial Public Class frmConfigVoucher
    Inherits System.Windows.Forms.Form


#Region "Load Purchase"
    ''' <summary>
    ''' Builds two columns that both start at y=6, one at x=7 and one at x=360, each with its own y
    ''' counter. Each column holds 17 rows, so row n sits at y = 6 + (n-1)*26, and the last row in
    ''' each column lands at 6 + 16*26 = 422.
    ''' </summary>
    Private Sub Load_Purchase()
        ' TaxDownFstCol and TaxDownScndCol both start at 6, which keeps the tops of the two
        ' columns level. Changing one without the other shifts a whole column.
        Dim TaxDownFstCol As Integer = 6
        Dim TaxDownScndCol As Integer = 6
        Dim iTaxColFldFstCol As Integer = 7
        ' The second column's x is fixed at 360 and does not depend on how wide the first column's
        ' rows turn out. A long first-column label plus field and button could therefore reach
        ' past x=360.
        Dim iTaxColFldScndCol As Integer = 360

        Label3.Visible = True
        txtNoOptFld.Visible = True

        Label3.Location = New Point(iTaxColFldFstCol, TaxDownFstCol)
        ' The field's x is taken from the label's current Width at run time. For example, a label
        ' at x=7 that is 200 px wide puts the field at 7+200+11 = 218, and a 40 px field then puts
        ' the button at 218+40+11 = 269.
        txtNoOptFld.Location = New Point(Label3.Left + Label3.Width + 11, TaxDownFstCol)
        ' Buttons are positioned in every row but their Visible property is not set to True
        ' anywhere in this method, so each one keeps whatever visibility it already had.
        cmdNoOfOptFld.Location = New Point(txtNoOptFld.Left + txtNoOptFld.Width + 11, TaxDownFstCol)
        ' Each row adds 26 px after it is placed, so the order of the blocks below is the
        ' on-screen order of the rows.
        TaxDownFstCol = TaxDownFstCol + 26

        'Additional Field Caption
        lblAddFld.Visible = True
        txtAddFld.Visible = True

        lblAddFld.Location = New Point(iTaxColFldFstCol, TaxDownFstCol)
        txtAddFld.Location = New Point(lblAddFld.Left + lblAddFld.Width + 11, TaxDownFstCol)
        cmdAddFld.Location = New Point(txtAddFld.Left + txtAddFld.Width + 11, TaxDownFstCol)
        TaxDownFstCol = TaxDownFstCol + 26

        lblItemDescr.Visible = True
        txtItmDesc.Visible = True

        lblItemDescr.Location = New Point(iTaxColFldFstCol, TaxDownFstCol)
        txtItmDesc.Location = New Point(lblItemDescr.Left + lblItemDescr.Width + 11, TaxDownFstCol)
        cmdConfigDesc.Location = New Point(txtItmDesc.Left + txtItmDesc.Width + 11, TaxDownFstCol)
        TaxDownFstCol = TaxDownFstCol + 26

        lblAutoRound.Visible = True
        txtAutoRound.Visible = True

        lblAutoRound.Location = New Point(iTaxColFldFstCol, TaxDownFstCol)
        txtAutoRound.Location = New Point(lblAutoRound.Left + lblAutoRound.Width + 11, TaxDownFstCol)
        cmdConfigRndOff.Location = New Point(txtAutoRound.Left + txtAutoRound.Width + 11, TaxDownFstCol)
        TaxDownFstCol = TaxDownFstCol + 26

        lblEnableSettle.Visible = True
        txtEnableSettle.Visible = True

        lblEnableSettle.Location = New Point(iTaxColFldFstCol, TaxDownFstCol)
        txtEnableSettle.Location = New Point(lblEnableSettle.Left + lblEnableSettle.Width + 11, TaxDownFstCol)
        cmdConfigSettle.Location = New Point(txtEnableSettle.Left + txtEnableSettle.Width + 11, TaxDownFstCol)
        TaxDownFstCol = TaxDownFstCol + 26

        'separate billing - PopUp Config Billing Details
        lblSepBilling.Visible = True
        txtSepBillDetails.Visible = True

        lblSepBilling.Location = New Point(iTaxColFldFstCol, TaxDownFstCol)
        txtSepBillDetails.Location = New Point(lblSepBilling.Left + lblSepBilling.Width + 11, TaxDownFstCol)
        cmdSepBilling.Location = New Point(txtSepBillDetails.Left + txtSepBillDetails.Width + 11, TaxDownFstCol)
        TaxDownFstCol = TaxDownFstCol + 26

        'Enable Selnovia POS
        lblEnableSelnoviaPOS.Visible = True
        txtPOSData.Visible = True

        ' Nano and Basic editions keep the Selnovia POS row but grey out the label and field and hide
        ' the button. The row still takes its 26 px, so the rows below do not move.
        If GlobalConstant.CurrentEdition = GlobalConstant.NANO_Edition Or GlobalConstant.CurrentEdition = GlobalConstant.Basic_Edition Then
            lblEnableSelnoviaPOS.Enabled = False
            txtPOSData.Enabled = False
            cmdPOS.Visible = False
        Else
            ' This branch re-enables the label and field but does not set cmdPOS.Visible, so the
            ' button's visibility is left as it was before the call.
            lblEnableSelnoviaPOS.Enabled = True
            txtPOSData.Enabled = True
        End If

        lblEnableSelnoviaPOS.Location = New Point(iTaxColFldFstCol, TaxDownFstCol)
        txtPOSData.Location = New Point(lblEnableSelnoviaPOS.Left + lblEnableSelnoviaPOS.Width + 11, TaxDownFstCol)
        cmdPOS.Location = New Point(txtPOSData.Left + txtPOSData.Width + 11, TaxDownFstCol)
        TaxDownFstCol = TaxDownFstCol + 26

        'Zero Validation
        lblZeroValue.Visible = True
        txtZeroValidation.Visible = True

        lblZeroValue.Location = New Point(iTaxColFldFstCol, TaxDownFstCol)
        txtZeroValidation.Location = New Point(lblZeroValue.Left + lblZeroValue.Width + 11, TaxDownFstCol)
        cmdZeroValidation.Location = New Point(txtZeroValidation.Left + txtZeroValidation.Width + 11, TaxDownFstCol)
        TaxDownFstCol = TaxDownFstCol + 26

        Label4.Visible = True
        txtEnableAccCreation.Visible = True

        Label4.Location = New Point(iTaxColFldFstCol, TaxDownFstCol)
        txtEnableAccCreation.Location = New Point(Label4.Left + Label4.Width + 11, TaxDownFstCol)
        cmdAccCreation.Location = New Point(txtEnableAccCreation.Left + txtEnableAccCreation.Width + 11, TaxDownFstCol)
        TaxDownFstCol = TaxDownFstCol + 26

        lblPrintAfterSaving.Visible = True
        txtPrintSalesInv.Visible = True
        ' The text is set before the label is positioned and before its Width is read. If the
        ' label auto-sizes, the field position then follows the new text. Load_Receipt gives the
        ' same label different text, so each method has to set it itself.
        lblPrintAfterSaving.Text = "Print Purchase Invoice After Saving"
        lblPrintAfterSaving.Location = New Point(iTaxColFldFstCol, TaxDownFstCol)
        txtPrintSalesInv.Location = New Point(lblPrintAfterSaving.Left + lblPrintAfterSaving.Width + 11, TaxDownFstCol)
        cmdPrintInvASave.Location = New Point(txtPrintSalesInv.Left + txtPrintSalesInv.Width + 11, TaxDownFstCol)
        TaxDownFstCol = TaxDownFstCol + 26

        lblPrintBarcode.Visible = True
        txtPrintItmBarcode.Visible = True

        ' Only the Nano edition gates this row; Basic is not checked here, unlike the POS row
        ' above. The label stays visible but disabled and the field and button are hidden, while
        ' the row still advances the counter.
        If GlobalConstant.CurrentEdition = GlobalConstant.NANO_Edition Then
            lblPrintBarcode.Enabled = False
            txtPrintItmBarcode.Visible = False
            cmdPrintBarcode.Visible = False
        Else
            lblPrintBarcode.Enabled = True
            txtPrintItmBarcode.Visible = True
        End If

        ' The caption is assigned after the edition branch, so it is applied in both editions.
        lblPrintBarcode.Text = "Print Item Barcode After Saving"
        lblPrintBarcode.Location = New Point(iTaxColFldFstCol, TaxDownFstCol)
        txtPrintItmBarcode.Location = New Point(lblPrintBarcode.Left + lblPrintBarcode.Width + 11, TaxDownFstCol)
        cmdPrintBarcode.Location = New Point(txtPrintItmBarcode.Left + txtPrintItmBarcode.Width + 11, TaxDownFstCol)
        TaxDownFstCol = TaxDownFstCol + 26

        Label27.Visible = True
        txtPrintAccount.Visible = True

        Label27.Location = New Point(iTaxColFldFstCol, TaxDownFstCol)
        txtPrintAccount.Location = New Point(Label27.Left + Label27.Width + 11, TaxDownFstCol)
        cmdPrintAccounts.Location = New Point(txtPrintAccount.Left + txtPrintAccount.Width + 11, TaxDownFstCol)
        TaxDownFstCol = TaxDownFstCol + 26

        lblInvVchPrint.Visible = True
        txtPrintInvent.Visible = True
        lblInvVchPrint.Location = New Point(iTaxColFldFstCol, TaxDownFstCol)
        txtPrintInvent.Location = New Point(lblInvVchPrint.Left + lblInvVchPrint.Width + 11, TaxDownFstCol)
        cmdPrintInventory.Location = New Point(txtPrintInvent.Left + txtPrintInvent.Width + 11, TaxDownFstCol)
        TaxDownFstCol = TaxDownFstCol + 26

        Label22.Visible = True
        txtSendRALBETO.Visible = True
        Label22.Location = New Point(iTaxColFldFstCol, TaxDownFstCol)
        txtSendRALBETO.Location = New Point(Label22.Left + Label22.Width + 11, TaxDownFstCol)
        cmdSendRALBETO.Location = New Point(txtSendRALBETO.Left + txtSendRALBETO.Width + 11, TaxDownFstCol)
        TaxDownFstCol = TaxDownFstCol + 26

        Label23.Visible = True
        txtSendEMail.Visible = True
        Label23.Location = New Point(iTaxColFldFstCol, TaxDownFstCol)
        txtSendEMail.Location = New Point(Label23.Left + Label23.Width + 11, TaxDownFstCol)
        cmdSendEMail.Location = New Point(txtSendEMail.Left + txtSendEMail.Width + 11, TaxDownFstCol)
        TaxDownFstCol = TaxDownFstCol + 26

        Label20.Visible = True
        txtEnableEWayBill.Visible = True

        ' Enabled is reset to True on every call before the flag is tested, and Visible was set to
        ' True just above. Because of this, the state of this row is worked out fresh on each call
        ' rather than inherited from the previous one.
        Label20.Enabled = True
        If Not GlobalConstant.ConfGSTVij.EnableEwayBill Then
            Label20.Enabled = False
            txtEnableEWayBill.Visible = False
        End If
        ' This row has no button, so only the label and the field are positioned.
        Label20.Location = New Point(iTaxColFldFstCol, TaxDownFstCol)
        txtEnableEWayBill.Location = New Point(Label20.Left + Label20.Width + 11, TaxDownFstCol)
        TaxDownFstCol = TaxDownFstCol + 26

        'Enable QC (Purchase)
        If GlobalConstant.ConfInventoryVij.EnableQtySystem And GlobalConstant.ConfInventoryVij.udtInvQCModuleDet.EnablePurchaseQC = True Then
            Label21.Visible = True
            Label21.Enabled = True
            txtEnableQC.Visible = True
        Else
            Label21.Visible = True
            Label21.Enabled = False
            txtEnableQC.Visible = False
            cmdQC.Visible = False
        End If
        Label21.Location = New Point(iTaxColFldFstCol, TaxDownFstCol)
        txtEnableQC.Location = New Point(Label21.Left + Label21.Width + 11, TaxDownFstCol)
        cmdQC.Location = New Point(txtEnableQC.Left + txtEnableQC.Width + 11, TaxDownFstCol)
        TaxDownFstCol = TaxDownFstCol + 26

        'Enable Notional Field
        Label7.Visible = True
        txtNotionalField.Visible = True
        ' The second column starts here, using its own counter from y=6 rather than continuing
        ' below the first column.
        Label7.Location = New Point(iTaxColFldScndCol, TaxDownScndCol)
        txtNotionalField.Location = New Point(Label7.Left + Label7.Width + 11, TaxDownScndCol)
        cmdNotionalField.Location = New Point(txtNotionalField.Left + txtNotionalField.Width + 11, TaxDownScndCol)
        TaxDownScndCol = TaxDownScndCol + 26

        ' With notes off, the label is kept visible but disabled and the field is hidden, so the
        ' row still reserves its place. The same check appears in Load_Receipt.
        If GlobalConstant.ConfGeneralVij.MaintainNotes Then
            Label15.Enabled = True
            Label15.Visible = True
            EnableVchNotes.Visible = True
        Else
            Label15.Enabled = False
            Label15.Visible = True
            EnableVchNotes.Visible = False
        End If

        ' EnableVchNotes has no button beside it; the row is just the label and the field.
        Label15.Location = New Point(iTaxColFldScndCol, TaxDownScndCol)
        EnableVchNotes.Location = New Point(Label15.Left + Label15.Width + 11, TaxDownScndCol)
        TaxDownScndCol = TaxDownScndCol + 26

        lblDefDate.Visible = True
        txtDefVchDate.Visible = True

        lblDefDate.Location = New Point(iTaxColFldScndCol, TaxDownScndCol)
        txtDefVchDate.Location = New Point(lblDefDate.Left + lblDefDate.Width + 11, TaxDownScndCol)
        TaxDownScndCol = TaxDownScndCol + 26

        ' When item discount is off, both txtItmDiscount and the extra control txtSpcItmDis are
        ' hidden. When it is on, only txtItmDiscount is set visible and txtSpcItmDis keeps its
        ' prior visibility.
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


        lblItmDiscount.Location = New Point(iTaxColFldScndCol, TaxDownScndCol)
        txtItmDiscount.Location = New Point(lblItmDiscount.Left + lblItmDiscount.Width + 11, TaxDownScndCol)
        ' The third control is chained off the field's right edge, so it moves if the field's
        ' width changes.
        txtSpcItmDis.Location = New Point(txtItmDiscount.Left + txtItmDiscount.Width + 11, TaxDownScndCol)
        TaxDownScndCol = TaxDownScndCol + 26

        ' This works the same way as the discount row. Turning markup off hides both txtItmMarkup
        ' and txtSpcItmMarkup, and turning it on shows only txtItmMarkup.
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

        lblItmMark.Location = New Point(iTaxColFldScndCol, TaxDownScndCol)
        txtItmMarkup.Location = New Point(lblItmMark.Left + lblItmMark.Width + 11, TaxDownScndCol)
        txtSpcItmMarkup.Location = New Point(txtItmMarkup.Left + txtItmMarkup.Width + 11, TaxDownScndCol)
        TaxDownScndCol = TaxDownScndCol + 26


        lblItmSorting.Visible = True
        txtItmSorting.Visible = True

        lblItmSorting.Location = New Point(iTaxColFldScndCol, TaxDownScndCol)
        txtItmSorting.Location = New Point(lblItmSorting.Left + lblItmSorting.Width + 11, TaxDownScndCol)
        ' txtListItemSorting takes the button slot of this row, 11 px right of the field.
        txtListItemSorting.Location = New Point(txtItmSorting.Left + txtItmSorting.Width + 11, TaxDownScndCol)
        TaxDownScndCol = TaxDownScndCol + 26


        Label19.Visible = True
        txtPromptCopy.Visible = True

        ' There is no Else branch here. In other editions the field relies on the Visible = True
        ' set just above, while Label19.Enabled and KpListDefault2.Visible are left as they were.
        If GlobalConstant.CurrentEdition = GlobalConstant.NANO_Edition Then
            Label19.Enabled = False
            txtPromptCopy.Visible = False
            KpListDefault2.Visible = False
        End If

        Label19.Location = New Point(iTaxColFldScndCol, TaxDownScndCol)
        txtPromptCopy.Location = New Point(Label19.Left + Label19.Width + 11, TaxDownScndCol)
        KpListDefault2.Location = New Point(txtPromptCopy.Left + txtPromptCopy.Width + 11, TaxDownScndCol)
        TaxDownScndCol = TaxDownScndCol + 26


        'Enable Voucher Images
        If GlobalConstant.ConfGeneralVij.EnableVchImages = True Then
            Label16.Enabled = True
            Label16.Visible = True
            txtEnableImage.Visible = True
        Else
            Label16.Enabled = False
            Label16.Visible = True
            txtEnableImage.Visible = False
        End If

        Label16.Location = New Point(iTaxColFldScndCol, TaxDownScndCol)
        txtEnableImage.Location = New Point(Label16.Left + Label16.Width + 11, TaxDownScndCol)
        cmdEnableImage.Location = New Point(txtEnableImage.Left + txtEnableImage.Width + 11, TaxDownScndCol)
        TaxDownScndCol = TaxDownScndCol + 26

        'Show Item Groups
        lblShowGrp.Visible = True
        txtShowItmGrp.Visible = True
        lblShowGrp.Location = New Point(iTaxColFldScndCol, TaxDownScndCol)
        txtShowItmGrp.Location = New Point(lblShowGrp.Left + lblShowGrp.Width + 11, TaxDownScndCol)
        TaxDownScndCol = TaxDownScndCol + 26

        Label6.Visible = True
        txtAutoCalculateQty.Visible = True

        Label6.Location = New Point(iTaxColFldScndCol, TaxDownScndCol)
        txtAutoCalculateQty.Location = New Point(Label6.Left + Label6.Width + 11, TaxDownScndCol)
        TaxDownScndCol = TaxDownScndCol + 26

        lblTransport.Visible = True
        txtInputTransport.Visible = True
        lblTransport.Location = New Point(iTaxColFldScndCol, TaxDownScndCol)
        txtInputTransport.Location = New Point(lblTransport.Left + lblTransport.Width + 11, TaxDownScndCol)
        TaxDownScndCol = TaxDownScndCol + 26

        lblItmMrp.Visible = True
        txtInputMRP.Visible = True
        lblItmMrp.Location = New Point(iTaxColFldScndCol, TaxDownScndCol)
        txtInputMRP.Location = New Point(lblItmMrp.Left + lblItmMrp.Width + 11, TaxDownScndCol)
        TaxDownScndCol = TaxDownScndCol + 26


        lblSkipItm.Visible = True
        txtSkipItem.Visible = True

        lblSkipItm.Location = New Point(iTaxColFldScndCol, TaxDownScndCol)
        txtSkipItem.Location = New Point(lblSkipItm.Left + lblSkipItm.Width + 11, TaxDownScndCol)
        TaxDownScndCol = TaxDownScndCol + 26

        Label5.Visible = True
        txtCashTendered.Visible = True
        Label5.Location = New Point(iTaxColFldScndCol, TaxDownScndCol)
        txtCashTendered.Location = New Point(Label5.Left + Label5.Width + 11, TaxDownScndCol)
        TaxDownScndCol = TaxDownScndCol + 26

        Label13.Visible = True
        txtAskSaveVch.Visible = True
        Label13.Location = New Point(iTaxColFldScndCol, TaxDownScndCol)
        txtAskSaveVch.Location = New Point(Label13.Left + Label13.Width + 11, TaxDownScndCol)
        TaxDownScndCol = TaxDownScndCol + 26

        Label24.Visible = True
        txtConsolidateItmPendingRef.Visible = True
        Label24.Location = New Point(iTaxColFldScndCol, TaxDownScndCol)
        txtConsolidateItmPendingRef.Location = New Point(Label24.Left + Label24.Width + 11, TaxDownScndCol)
        TaxDownScndCol = TaxDownScndCol + 26

        'Enable Job Card
        If GlobalConstant.ConfInventoryVij.EnableJobCardNo = True Then
            Label25.Visible = True
            Label25.Enabled = True
            txtEnableJobcard.Visible = True
        Else
            Label25.Visible = True
            Label25.Enabled = False
            txtEnableJobcard.Visible = False
        End If
        Label25.Location = New Point(iTaxColFldScndCol, TaxDownScndCol)
        txtEnableJobcard.Location = New Point(Label25.Left + Label25.Width + 11, TaxDownScndCol)
        ' The final increment is not read afterwards, but it keeps the pattern intact so that a
        ' row appended below would land at the next 26 px step.
        TaxDownScndCol = TaxDownScndCol + 26

    End Sub


#End Region


#Region "Load Receipt"
    ''' <summary>
    ''' Uses a single column at x=7 starting at y=6, with 11 rows, so the last row sits at 6 + 10*26
    ''' = 266. It reuses several controls that Load_Purchase places in its second column, moving
    ''' them into this column instead.
    ''' </summary>
    Private Sub Load_Receipt()
        Dim TaxDownFstCol As Integer = 6
        Dim iTaxColFldFstCol As Integer = 7

        Label3.Visible = True
        txtNoOptFld.Visible = True
        Label3.Location = New Point(iTaxColFldFstCol, TaxDownFstCol)
        txtNoOptFld.Location = New Point(Label3.Left + Label3.Width + 11, TaxDownFstCol)
        cmdNoOfOptFld.Location = New Point(txtNoOptFld.Left + txtNoOptFld.Width + 11, TaxDownFstCol)
        ' No second column is used here, so controls that Load_Purchase puts at x=360 are only
        ' moved if this method positions them itself.
        TaxDownFstCol = TaxDownFstCol + 26

        lblPrintAfterSaving.Visible = True
        txtPrintSalesInv.Visible = True
        ' This is the same label, field and button that Load_Purchase captions for purchase
        ' invoices. Only the caption differs between the two voucher types.
        lblPrintAfterSaving.Text = "Print Receipt After Saving"
        lblPrintAfterSaving.Location = New Point(iTaxColFldFstCol, TaxDownFstCol)
        txtPrintSalesInv.Location = New Point(lblPrintAfterSaving.Left + lblPrintAfterSaving.Width + 11, TaxDownFstCol)
        cmdPrintInvASave.Location = New Point(txtPrintSalesInv.Left + txtPrintSalesInv.Width + 11, TaxDownFstCol)
        TaxDownFstCol = TaxDownFstCol + 26

        lblPrintBarcode.Visible = True
        txtPrintItmBarcode.Visible = True

        ' The barcode row is reused as the deposit slip option. No edition check is made here, and
        ' lblPrintBarcode.Enabled and cmdPrintBarcode.Visible are not set, so they keep the values
        ' from any earlier Load_Purchase call.
        lblPrintBarcode.Text = "Print Deposit Slip After Saving"
        lblPrintBarcode.Location = New Point(iTaxColFldFstCol, TaxDownFstCol)
        txtPrintItmBarcode.Location = New Point(lblPrintBarcode.Left + lblPrintBarcode.Width + 11, TaxDownFstCol)
        cmdPrintBarcode.Location = New Point(txtPrintItmBarcode.Left + txtPrintItmBarcode.Width + 11, TaxDownFstCol)
        TaxDownFstCol = TaxDownFstCol + 26

        Label27.Visible = True
        txtPrintAccount.Visible = True

        Label27.Location = New Point(iTaxColFldFstCol, TaxDownFstCol)
        txtPrintAccount.Location = New Point(Label27.Left + Label27.Width + 11, TaxDownFstCol)
        cmdPrintAccounts.Location = New Point(txtPrintAccount.Left + txtPrintAccount.Width + 11, TaxDownFstCol)
        TaxDownFstCol = TaxDownFstCol + 26

        Label22.Visible = True
        txtSendRALBETO.Visible = True
        Label22.Location = New Point(iTaxColFldFstCol, TaxDownFstCol)
        txtSendRALBETO.Location = New Point(Label22.Left + Label22.Width + 11, TaxDownFstCol)
        cmdSendRALBETO.Location = New Point(txtSendRALBETO.Left + txtSendRALBETO.Width + 11, TaxDownFstCol)
        TaxDownFstCol = TaxDownFstCol + 26

        Label23.Visible = True
        txtSendEMail.Visible = True
        Label23.Location = New Point(iTaxColFldFstCol, TaxDownFstCol)
        txtSendEMail.Location = New Point(Label23.Left + Label23.Width + 11, TaxDownFstCol)
        cmdSendEMail.Location = New Point(txtSendEMail.Left + txtSendEMail.Width + 11, TaxDownFstCol)
        TaxDownFstCol = TaxDownFstCol + 26

        ' The bank instrument row has no button. Its label keeps its own width, so the field's x
        ' depends on that width.
        Label14.Visible = True
        EnableBankInstument.Visible = True

        Label14.Location = New Point(iTaxColFldFstCol, TaxDownFstCol)
        EnableBankInstument.Location = New Point(Label14.Left + Label14.Width + 11, TaxDownFstCol)
        TaxDownFstCol = TaxDownFstCol + 26

        ' This check matches the notes gating in Load_Purchase: with notes off, the label stays
        ' visible but disabled and the field is hidden.
        If GlobalConstant.ConfGeneralVij.MaintainNotes Then
            Label15.Enabled = True
            Label15.Visible = True
            EnableVchNotes.Visible = True
        Else
            Label15.Enabled = False
            Label15.Visible = True
            EnableVchNotes.Visible = False
        End If

        ' The label is fixed at 230×20 before the field is placed, so the field lands at 7+230+11
        ' = 248. The size stays on the control after this call, including in a later
        ' Load_Purchase, which does not set sizes.
        Label15.Size = New Point(230, 20)
        Label15.Location = New Point(iTaxColFldFstCol, TaxDownFstCol)
        EnableVchNotes.Location = New Point(Label15.Left + Label15.Width + 11, TaxDownFstCol)
        TaxDownFstCol = TaxDownFstCol + 26

        lblDefDate.Visible = True
        txtDefVchDate.Visible = True

        ' Giving this label the same 230 px width lines its field up at x=248 under the notes
        ' field.
        lblDefDate.Size = New Point(230, 20)
        lblDefDate.Location = New Point(iTaxColFldFstCol, TaxDownFstCol)
        txtDefVchDate.Location = New Point(lblDefDate.Left + lblDefDate.Width + 11, TaxDownFstCol)
        TaxDownFstCol = TaxDownFstCol + 26

        If GlobalConstant.ConfGeneralVij.EnableVchImages = True Then
            Label16.Enabled = True
            Label16.Visible = True
            txtEnableImage.Visible = True
        Else
            Label16.Enabled = False
            Label16.Visible = True
            txtEnableImage.Visible = False
        End If

        ' Fixed at 230 px like the two rows above. The button then follows the field's right edge,
        ' at 248 + field width + 11.
        Label16.Size = New Point(230, 20)
        Label16.Location = New Point(iTaxColFldFstCol, TaxDownFstCol)
        txtEnableImage.Location = New Point(Label16.Left + Label16.Width + 11, TaxDownFstCol)
        cmdEnableImage.Location = New Point(txtEnableImage.Left + txtEnableImage.Width + 11, TaxDownFstCol)
        TaxDownFstCol = TaxDownFstCol + 26

        Label13.Visible = True
        txtAskSaveVch.Visible = True
        ' This is the fourth label forced to 230 px, so the last four rows share one field column
        ' at x=248. The rows above it follow their labels' own widths instead.
        Label13.Size = New Point(230, 20)
        Label13.Location = New Point(iTaxColFldFstCol, TaxDownFstCol)
        txtAskSaveVch.Location = New Point(Label13.Left + Label13.Width + 11, TaxDownFstCol)
        ' The counter is advanced after the last row even though nothing reads it afterwards,
        ' which keeps the per-row pattern uniform.
        TaxDownFstCol = TaxDownFstCol + 26

    End Sub
#End Region
End Class
