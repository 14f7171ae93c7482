' Builds the material receipt note page of the voucher configuration form by showing each
' setting's label and input, and usually a button, then placing them in two columns. The left
' column starts at x 7 and the right at x 360, both at y 6, and each row sits 26 pixels below the
' one before. Inputs and buttons are placed relative to the controls on their left, so horizontal
' positions come from control widths at run time. Global configuration flags and the current
' edition decide which rows are enabled and which inputs or buttons are hidden. Hidden controls
' are still positioned, so a row keeps its place in the grid.
Option Strict On
Option Explicit On
Imports VB = Microsoft.VisualBasic

Partial Public Class frmConfigVoucher
    Inherits System.Windows.Forms.Form

#Region " Configuration - Material Receipt Note Entry"
    ''' <summary>
    ''' Each row follows the same order: set visibility and enabled state, then place the label at
    ''' the column's x and the current row's y. The input goes 11 pixels right of the label's right
    ''' edge, and the button 11 pixels right of the input. Where a flag switches a row off, the
    ''' label usually stays visible but disabled, so the option shows as unavailable rather than
    ''' disappearing.
    ''' </summary>
    Private Sub Load_Material_Receipt_Note()

        ' M is the left column's row y and X its x. L is the right column's row y and LV its x. M
        ' and L advance separately in steps of 26.
        Dim M As Integer
        Dim X As Integer
        ' The first left row is at y 6, the second at 32 and the third at 58, and so on up to the
        ' seventeenth row, quality control, at 6 + 16 × 26 = 422.
        M = 6
        Dim L As Integer = 6
        Dim LV As Integer

        X = 7
        LV = 360

        Label3.Visible = True
        txtNoOptFld.Visible = True
        Label3.Location = New System.Drawing.Point(X, M)
        ' For example, if Label3 sits at x 7 and is 100 pixels wide, the input goes to 7 + 100 +
        ' 11 = 118. If the input is 40 wide, the button goes to 118 + 40 + 11 = 169.
        txtNoOptFld.Location = New System.Drawing.Point(Label3.Left + Label3.Width + 11, M)
        cmdNoOfOptFld.Location = New System.Drawing.Point(txtNoOptFld.Left + txtNoOptFld.Width + 11, M)


        M = M + 26
        lblAddFld.Visible = True
        txtAddFld.Visible = True
        lblAddFld.Location = New System.Drawing.Point(X, M)
        txtAddFld.Location = New System.Drawing.Point(lblAddFld.Left + lblAddFld.Width + 11, M)
        cmdAddFld.Location = New System.Drawing.Point(txtAddFld.Left + txtAddFld.Width + 11, M)


        M = M + 26
        lblItemDescr.Visible = True
        txtItmDesc.Visible = True
        lblItemDescr.Location = New System.Drawing.Point(X, M)
        txtItmDesc.Location = New System.Drawing.Point(lblItemDescr.Left + lblItemDescr.Width + 11, M)
        cmdConfigDesc.Location = New System.Drawing.Point(txtItmDesc.Left + txtItmDesc.Width + 11, M)


        M = M + 26
        lblAutoRound.Visible = True
        txtAutoRound.Visible = True
        lblAutoRound.Location = New System.Drawing.Point(X, M)
        txtAutoRound.Location = New System.Drawing.Point(lblAutoRound.Left + lblAutoRound.Width + 11, M)
        cmdConfigRndOff.Location = New System.Drawing.Point(txtAutoRound.Left + txtAutoRound.Width + 11, M)

        M = M + 26
        lblEnableSettle.Visible = True
        txtEnableSettle.Visible = True
        ' When settlement for non-account vouchers is off, the row is disabled, its inner text box
        ' is forced to "N" and its button is hidden. The value is therefore never left at a stale
        ' "yes" while the user cannot change it. The enabled branch does not touch the button's
        ' visibility.
        If GlobalConstant.ConfAcctVij.EnableSettlementNonAccVch = True Then
            lblEnableSettle.Enabled = True
            txtEnableSettle.Enabled = True
        Else
            lblEnableSettle.Enabled = False
            txtEnableSettle.Enabled = False
            ' Writes to the nested TextBox1 of the composite input rather than to the control
            ' itself.
            txtEnableSettle.TextBox1.Text = "N"
            cmdConfigSettle.Visible = False
        End If
        lblEnableSettle.Location = New System.Drawing.Point(X, M)
        txtEnableSettle.Location = New System.Drawing.Point(lblEnableSettle.Left + lblEnableSettle.Width + 11, M)
        cmdConfigSettle.Location = New System.Drawing.Point(txtEnableSettle.Left + txtEnableSettle.Width + 11, M)


        M = M + 26
        lblSepBilling.Visible = True
        txtSepBillDetails.Visible = True
        lblSepBilling.Location = New System.Drawing.Point(X, M)
        txtSepBillDetails.Location = New System.Drawing.Point(lblSepBilling.Left + lblSepBilling.Width + 11, M)
        cmdSepBilling.Location = New System.Drawing.Point(txtSepBillDetails.Left + txtSepBillDetails.Width + 11, M)


        M = M + 26
        lblEnableSelnoviaPOS.Visible = True
        txtPOSData.Visible = True
        ' The POS row stays greyed out with no button in the NANO and Basic editions. Every other
        ' edition gets an enabled row. Both comparisons are evaluated because Or does not
        ' short-circuit.
        If GlobalConstant.CurrentEdition = GlobalConstant.NANO_Edition Or GlobalConstant.CurrentEdition = GlobalConstant.Basic_Edition Then
            lblEnableSelnoviaPOS.Enabled = False
            txtPOSData.Enabled = False
            cmdPOS.Visible = False
        Else
            lblEnableSelnoviaPOS.Enabled = True
            txtPOSData.Enabled = True
        End If
        lblEnableSelnoviaPOS.Location = New System.Drawing.Point(X, M)
        txtPOSData.Location = New System.Drawing.Point(lblEnableSelnoviaPOS.Left + lblEnableSelnoviaPOS.Width + 11, M)
        cmdPOS.Location = New System.Drawing.Point(txtPOSData.Left + txtPOSData.Width + 11, M)

        '--- Validation on Zero Qty (Yes/No)
        M = M + 26
        lblZeroValue.Visible = True
        txtZeroValidation.Visible = True
        lblZeroValue.Location = New System.Drawing.Point(X, M)
        txtZeroValidation.Location = New System.Drawing.Point(lblZeroValue.Left + lblZeroValue.Width + 11, M)
        cmdZeroValidation.Location = New System.Drawing.Point(txtZeroValidation.Left + txtZeroValidation.Width + 11, M)

        'Configuration---Enable Account Creation
        M = M + 26
        Label4.Visible = True
        txtEnableAccCreation.Visible = True
        Label4.Location = New System.Drawing.Point(X, M)
        txtEnableAccCreation.Location = New System.Drawing.Point(Label4.Left + Label4.Width + 11, M)
        cmdAccCreation.Location = New System.Drawing.Point(txtEnableAccCreation.Left + txtEnableAccCreation.Width + 11, M)


        ' The print-after-saving controls are shared with other voucher types, so the label text
        ' is set here for this note.
        M = M + 26
        lblPrintAfterSaving.Visible = True
        txtPrintSalesInv.Visible = True
        lblPrintAfterSaving.Text = "Print Material Receipt Note After Saving"
        lblPrintAfterSaving.Location = New System.Drawing.Point(X, M)
        ' The input's x is read from the label's Width after the Text assignment above, so it uses
        ' whatever width the label has once its text is set.
        txtPrintSalesInv.Location = New System.Drawing.Point(lblPrintAfterSaving.Left + lblPrintAfterSaving.Width + 11, M)
        cmdPrintInvASave.Location = New System.Drawing.Point(txtPrintSalesInv.Left + txtPrintSalesInv.Width + 11, M)

        'Print Item Barcode
        M = M + 26
        lblPrintBarcode.Visible = True
        txtPrintItmBarcode.Visible = True
        ' In the NANO edition the barcode label is disabled and both the input and its button are
        ' hidden. The else branch makes the input visible again but leaves the button's visibility
        ' as it was.
        If GlobalConstant.CurrentEdition = GlobalConstant.NANO_Edition Then
            lblPrintBarcode.Enabled = False
            txtPrintItmBarcode.Visible = False
            cmdPrintBarcode.Visible = False
        Else
            lblPrintBarcode.Enabled = True
            txtPrintItmBarcode.Visible = True
        End If
        ' The text is assigned before positioning for the same reason as the print-after-saving
        ' row.
        lblPrintBarcode.Text = "Print Item Barcode After Saving"
        lblPrintBarcode.Location = New System.Drawing.Point(X, M)
        txtPrintItmBarcode.Location = New System.Drawing.Point(lblPrintBarcode.Left + lblPrintBarcode.Width + 11, M)
        cmdPrintBarcode.Location = New System.Drawing.Point(txtPrintItmBarcode.Left + txtPrintItmBarcode.Width + 11, M)

        M = M + 26
        Label27.Visible = True
        txtPrintAccount.Visible = True
        Label27.Location = New System.Drawing.Point(X, M)
        txtPrintAccount.Location = New System.Drawing.Point(Label27.Left + Label27.Width + 11, M)
        cmdPrintAccounts.Location = New System.Drawing.Point(txtPrintAccount.Left + txtPrintAccount.Width + 11, M)

        M = M + 26
        lblInvVchPrint.Visible = True
        txtPrintInvent.Visible = True
        lblInvVchPrint.Location = New System.Drawing.Point(X, M)
        txtPrintInvent.Location = New System.Drawing.Point(lblInvVchPrint.Left + lblInvVchPrint.Width + 11, M)
        cmdPrintInventory.Location = New System.Drawing.Point(txtPrintInvent.Left + txtPrintInvent.Width + 11, M)

        M = M + 26
        Label22.Visible = True
        txtSendRALBETO.Visible = True
        Label22.Location = New System.Drawing.Point(X, M)
        txtSendRALBETO.Location = New System.Drawing.Point(Label22.Left + Label22.Width + 11, M)
        cmdSendRALBETO.Location = New System.Drawing.Point(txtSendRALBETO.Left + txtSendRALBETO.Width + 11, M)

        M = M + 26
        Label23.Visible = True
        txtSendEMail.Visible = True
        Label23.Location = New System.Drawing.Point(X, M)
        txtSendEMail.Location = New System.Drawing.Point(Label23.Left + Label23.Width + 11, M)
        cmdSendEMail.Location = New System.Drawing.Point(txtSendEMail.Left + txtSendEMail.Width + 11, M)

        M = M + 26
        Label20.Visible = True
        txtEnableEWayBill.Visible = True
        Label20.Enabled = True
        ' The e-way bill row has no button. When GST e-way bills are off, only the input is hidden
        ' and the label stays visible but disabled.
        If GlobalConstant.ConfGSTVij.EnableEwayBill = False Then
            Label20.Enabled = False
            txtEnableEWayBill.Visible = False
        End If
        Label20.Location = New System.Drawing.Point(X, M)
        txtEnableEWayBill.Location = New System.Drawing.Point(Label20.Left + Label20.Width + 11, M)

        M = M + 26
        Label21.Visible = True
        txtEnableQC.Visible = True
        ' The quality control row is usable only when both the inventory flag and the receipt-note
        ' QC flag are on. Because And does not short-circuit, both members are always read. In
        ' either branch the label stays visible.
        If (GlobalConstant.ConfInventoryVij.EnableQtySystem = True) And (GlobalConstant.ConfInventoryVij.udtInvQCModuleDet.EnableMRNQC = True) Then
            Label21.Visible = True
            Label21.Enabled = True
            txtEnableQC.Visible = True
        Else
            Label21.Visible = True
            Label21.Enabled = False
            txtEnableQC.Visible = False
            cmdQC.Visible = False
        End If
        Label21.Location = New System.Drawing.Point(X, M)
        txtEnableQC.Location = New System.Drawing.Point(Label21.Left + Label21.Width + 11, M)
        cmdQC.Location = New System.Drawing.Point(txtEnableQC.Left + txtEnableQC.Width + 11, M)

        '**** Notional field

        M = M + 26
        ' The right column starts with this row at L, which is still 6, so it lines up with the
        ' first left row. It does not follow on from M.
        Label7.Visible = True
        txtNotionalField.Visible = True
        Label7.Location = New System.Drawing.Point(LV, L)
        txtNotionalField.Location = New System.Drawing.Point(Label7.Left + Label7.Width + 11, L)
        cmdNotionalField.Location = New System.Drawing.Point(txtNotionalField.Left + txtNotionalField.Width + 11, L)

        L = L + 26
        ' Notes depend on the general maintain-notes setting. When that is off, only the label
        ' remains, disabled.
        If GlobalConstant.ConfGeneralVij.MaintainNotes = True Then
            Label15.Enabled = True
            Label15.Visible = True
            EnableVchNotes.Visible = True
        Else
            Label15.Enabled = False
            Label15.Visible = True
            EnableVchNotes.Visible = False
        End If
        Label15.Location = New System.Drawing.Point(LV, L)
        EnableVchNotes.Location = New System.Drawing.Point(Label15.Left + Label15.Width + 11, L)


        L = L + 26
        lblDefDate.Visible = True
        txtDefVchDate.Visible = True
        lblDefDate.Location = New System.Drawing.Point(LV, L)
        txtDefVchDate.Location = New System.Drawing.Point(lblDefDate.Left + lblDefDate.Width + 11, L)

        L = L + 26
        ' When item-wise discount is off, both the discount input and the extra input beside it
        ' are hidden. The extra input is still placed one gap to the right of the discount input.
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
        lblItmDiscount.Location = New System.Drawing.Point(LV, L)
        txtItmDiscount.Location = New System.Drawing.Point(lblItmDiscount.Left + lblItmDiscount.Width + 11, L)
        ' This is placed from txtItmDiscount's Left and Width even when that input is hidden, so
        ' its position is the same in both cases.
        txtSpcItmDis.Location = New System.Drawing.Point(txtItmDiscount.Left + txtItmDiscount.Width + 11, L)

        L = L + 26
        ' The markup row mirrors the discount row: its main input and the extra input to its right
        ' are hidden together when item-wise markup is off.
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
        lblItmMark.Location = New System.Drawing.Point(LV, L)
        txtItmMarkup.Location = New System.Drawing.Point(lblItmMark.Left + lblItmMark.Width + 11, L)
        txtSpcItmMarkup.Location = New System.Drawing.Point(txtItmMarkup.Left + txtItmMarkup.Width + 11, L)

        'Entry to define Item sorting
        L = L + 26
        lblItmSorting.Visible = True
        txtItmSorting.Visible = True
        lblItmSorting.Location = New System.Drawing.Point(LV, L)
        txtItmSorting.Location = New System.Drawing.Point(lblItmSorting.Left + lblItmSorting.Width + 11, L)
        ' The third control on the sorting row is the list txtListItemSorting, not a button. It is
        ' chained off the input's right edge like the buttons in other rows.
        txtListItemSorting.Location = New System.Drawing.Point(txtItmSorting.Left + txtItmSorting.Width + 11, L)

        L = L + 26
        Label19.Visible = True
        txtPromptCopy.Visible = True

        ' Only the NANO edition changes this row: the label is disabled and the input and
        ' KpListDefault2 are hidden. There is no else branch, so in other editions their
        ' visibility and enabled state are left as they were before this method ran.
        If GlobalConstant.CurrentEdition = GlobalConstant.NANO_Edition Then
            Label19.Enabled = False
            txtPromptCopy.Visible = False
            KpListDefault2.Visible = False
        End If
        Label19.Location = New System.Drawing.Point(LV, L)
        txtPromptCopy.Location = New System.Drawing.Point(Label19.Left + Label19.Width + 11, L)
        KpListDefault2.Location = New System.Drawing.Point(txtPromptCopy.Left + txtPromptCopy.Width + 11, L)

        '**** Enable Vch Image
        L = L + 26
        ' Voucher images are usable only when the general settings enable them. Otherwise the
        ' input and its button are hidden but still placed at the row position.
        If GlobalConstant.ConfGeneralVij.EnableVchImages = True Then
            Label16.Enabled = True
            Label16.Visible = True
            txtEnableImage.Visible = True
        Else
            Label16.Enabled = False
            Label16.Visible = True
            txtEnableImage.Visible = False
            cmdEnableImage.Visible = False
        End If
        Label16.Location = New System.Drawing.Point(LV, L)
        txtEnableImage.Location = New System.Drawing.Point(Label16.Left + Label16.Width + 11, L)
        cmdEnableImage.Location = New System.Drawing.Point(txtEnableImage.Left + txtEnableImage.Width + 11, L)

        ' The right column continues at y 214 for this row, following the pattern of the rows
        ' above: notional 6, notes 32, date 58, discount 84, markup 110, sorting 136, prompt 162
        ' and image 188.
        L = L + 26
        lblShowGrp.Visible = True
        txtShowItmGrp.Visible = True
        lblShowGrp.Location = New System.Drawing.Point(LV, L)
        txtShowItmGrp.Location = New System.Drawing.Point(lblShowGrp.Left + lblShowGrp.Width + 11, L)

        '---Auto Calculate Qty---
        L = L + 26
        Label6.Visible = True
        txtAutoCalculateQty.Visible = True
        Label6.Location = New System.Drawing.Point(LV, L)
        txtAutoCalculateQty.Location = New System.Drawing.Point(Label6.Left + Label6.Width + 11, L)

        ' The transport row is at y 266 and the MRP row below it at y 292. Neither has a button or
        ' a condition.
        L = L + 26
        lblTransport.Visible = True
        txtInputTransport.Visible = True
        lblTransport.Location = New System.Drawing.Point(LV, L)
        txtInputTransport.Location = New System.Drawing.Point(lblTransport.Left + lblTransport.Width + 11, L)

        L = L + 26
        lblItmMrp.Visible = True
        txtInputMRP.Visible = True
        lblItmMrp.Location = New System.Drawing.Point(LV, L)
        txtInputMRP.Location = New System.Drawing.Point(lblItmMrp.Left + lblItmMrp.Width + 11, L)

        '*****
        'Entry to check if Item is to be skipped
        L = L + 26
        ' The skip-item row is at y 318. Its label and input are shown for every edition and
        ' configuration.
        lblSkipItm.Visible = True
        txtSkipItem.Visible = True
        lblSkipItm.Location = New System.Drawing.Point(LV, L)
        txtSkipItem.Location = New System.Drawing.Point(lblSkipItm.Left + lblSkipItm.Width + 11, L)
        '*********

        '--------------------------------------------------------------------------------------------------------------
        '---Ask to save Voucher---
        L = L + 26
        ' The ask-to-save row is at y 344 and the consolidation row after it at y 370. Both are
        ' label-and-input pairs with no button.
        Label13.Visible = True
        txtAskSaveVch.Visible = True
        Label13.Location = New System.Drawing.Point(LV, L)
        txtAskSaveVch.Location = New System.Drawing.Point(Label13.Left + Label13.Width + 11, L)

        '--------------------------------------------------------------------------------------------------------------
        L = L + 26
        Label24.Visible = True
        txtConsolidateItmPendingRef.Visible = True
        Label24.Location = New System.Drawing.Point(LV, L)
        txtConsolidateItmPendingRef.Location = New System.Drawing.Point(Label24.Left + Label24.Width + 11, L)

        '--------------------------------------------------------------------------------------------------------------
        L = L + 26
        ' The job card row is the last in the right column, at y 396. When job card numbers are
        ' off in the inventory settings, its input is hidden and the label stays visible but
        ' disabled.
        If GlobalConstant.ConfInventoryVij.EnableJobCardNo = True Then
            Label25.Visible = True
            Label25.Enabled = True
            txtEnableJobcard.Visible = True
        Else
            Label25.Visible = True
            Label25.Enabled = False
            txtEnableJobcard.Visible = False
        End If
        Label25.Location = New System.Drawing.Point(LV, L)
        txtEnableJobcard.Location = New System.Drawing.Point(Label25.Left + Label25.Width + 11, L)

        L = L + 26
    End Sub

#End Region
End Class
