' Shows, hides, enables and positions the option rows of the voucher configuration form for the
' quality-check material-out voucher type. Each row is a label, a value box and usually a button,
' placed left to right with an 11-pixel gap, so each control's X depends on the width of the
' control before it. Rows go in two columns, each 26 pixels apart. The left column is at X 7 with
' cX as its vertical position, starting at 6. The right column is at X cY (360) with cTemp as its
' vertical position, also starting at 6. Edition and configuration flags decide whether a row is
' usable.
Partial Public Class frmConfigVoucher
    Inherits System.Windows.Forms.Form

    Private Sub Load_Quality_Check_Material_Out()
        ' cX and cTemp are used as Y coordinates, while cLeft and cY are the fixed X positions of
        ' the left and right columns.
        Dim cLeft, cX, cY, cTemp As Integer
        cX = 6
        cTemp = 6
        cLeft = 7
        cY = 360

        Label3.Visible = True
        txtNoOptFld.Visible = True
        Label3.Location = New Point(cLeft, cX)
        txtNoOptFld.Location = New Point(Label3.Left + Label3.Width + 11, cX)
        cmdNoOfOptFld.Location = New Point(txtNoOptFld.Left + txtNoOptFld.Width + 11, cX)
        ' After each shown row, cX moves down 26 pixels, so the left column runs 6, 32, 58, 84 and
        ' so on. A row that is only hidden never advances cX and leaves no gap.
        cX = cX + 26

        lblAddFld.Visible = True
        txtAddFld.Visible = True
        lblAddFld.Location = New Point(cLeft, cX)
        txtAddFld.Location = New Point(lblAddFld.Left + lblAddFld.Width + 11, cX)
        cmdAddFld.Location = New Point(txtAddFld.Left + txtAddFld.Width + 11, cX)
        cX = cX + 26

        lblItemDescr.Visible = True
        txtItmDesc.Visible = True
        lblItemDescr.Location = New Point(cLeft, cX)
        txtItmDesc.Location = New Point(lblItemDescr.Left + lblItemDescr.Width + 11, cX)
        cmdConfigDesc.Location = New Point(txtItmDesc.Left + txtItmDesc.Width + 11, cX)
        cX = cX + 26

        lblAutoRound.Visible = True
        txtAutoRound.Visible = True
        lblAutoRound.Location = New Point(cLeft, cX)
        txtAutoRound.Location = New Point(lblAutoRound.Left + lblAutoRound.Width + 11, cX)
        cmdConfigRndOff.Location = New Point(txtAutoRound.Left + txtAutoRound.Width + 11, cX)
        cX = cX + 26

        ' Settlement is hidden and not positioned, so separate billing takes the next slot, Y 110,
        ' directly under auto round-off at Y 84.
        lblEnableSettle.Visible = False
        txtEnableSettle.Visible = False

        cmdConfigSettle.Visible = False

        lblSepBilling.Visible = True
        txtSepBillDetails.Visible = True
        lblSepBilling.Location = New Point(cLeft, cX)
        txtSepBillDetails.Location = New Point(lblSepBilling.Left + lblSepBilling.Width + 11, cX)
        cmdSepBilling.Location = New Point(txtSepBillDetails.Left + txtSepBillDetails.Width + 11, cX)
        cX = cX + 26

        lblEnableSelnoviaPOS.Visible = True
        txtPOSData.Visible = True

        ' In the NANO and Basic editions the POS row stays visible but is disabled, and its button
        ' is hidden. The row still gets a position and still advances cX, so the rows below it
        ' keep the same Y in every edition.
        If GlobalConstant.CurrentEdition = GlobalConstant.NANO_Edition Or GlobalConstant.CurrentEdition = GlobalConstant.Basic_Edition Then
            lblEnableSelnoviaPOS.Enabled = False
            txtPOSData.Enabled = False
            cmdPOS.Visible = False
        Else
            lblEnableSelnoviaPOS.Enabled = True
            txtPOSData.Enabled = True
        End If
        lblEnableSelnoviaPOS.Location = New Point(cLeft, cX)
        txtPOSData.Location = New Point(lblEnableSelnoviaPOS.Left + lblEnableSelnoviaPOS.Width + 11, cX)
        cmdPOS.Location = New Point(txtPOSData.Left + txtPOSData.Width + 11, cX)
        cX = cX + 26

        lblZeroValue.Visible = True
        txtZeroValidation.Visible = True
        lblZeroValue.Location = New Point(cLeft, cX)
        txtZeroValidation.Location = New Point(lblZeroValue.Left + lblZeroValue.Width + 11, cX)
        cmdZeroValidation.Location = New Point(txtZeroValidation.Left + txtZeroValidation.Width + 11, cX)
        cX = cX + 26

        Label4.Visible = True
        txtEnableAccCreation.Visible = True
        Label4.Location = New Point(cLeft, cX)
        txtEnableAccCreation.Location = New Point(Label4.Left + Label4.Width + 11, cX)
        cmdAccCreation.Location = New Point(txtEnableAccCreation.Left + txtEnableAccCreation.Width + 11, cX)

        cX = cX + 26

        lblPrintAfterSaving.Visible = True
        txtPrintSalesInv.Visible = True
        ' The label text is set before the row is positioned, because the value box's X is taken
        ' from the label's width. If the label sizes itself to its text, the new text moves the
        ' value box and button.
        lblPrintAfterSaving.Text = "Print QC Out After Saving"
        lblPrintAfterSaving.Location = New Point(cLeft, cX)
        txtPrintSalesInv.Location = New Point(lblPrintAfterSaving.Left + lblPrintAfterSaving.Width + 11, cX)
        cmdPrintInvASave.Location = New Point(txtPrintSalesInv.Left + txtPrintSalesInv.Width + 11, cX)
        cX = cX + 26

        lblPrintBarcode.Visible = True
        txtPrintItmBarcode.Visible = True

        ' Only the NANO edition hides the barcode value box and button. The label stays visible
        ' but disabled and still uses a slot at Y 240.
        If GlobalConstant.CurrentEdition = GlobalConstant.NANO_Edition Then
            lblPrintBarcode.Enabled = False
            txtPrintItmBarcode.Visible = False
            cmdPrintBarcode.Visible = False
        Else
            lblPrintBarcode.Enabled = True
            txtPrintItmBarcode.Visible = True
        End If
        lblPrintBarcode.Text = "Print Item Barcode After Saving"
        lblPrintBarcode.Location = New Point(cLeft, cX)
        txtPrintItmBarcode.Location = New Point(lblPrintBarcode.Left + lblPrintBarcode.Width + 11, cX)
        cmdPrintBarcode.Location = New Point(txtPrintItmBarcode.Left + txtPrintItmBarcode.Width + 11, cX)
        cX = cX + 26

        ' The account-print, e-invoice, e-way bill, QC and bank-instrument rows are hidden and get
        ' no position here, so they take no space in this layout.
        Label27.Visible = False
        txtPrintAccount.Visible = False
        cmdPrintAccounts.Visible = False

        lblInvVchPrint.Visible = True
        txtPrintInvent.Visible = True
        lblInvVchPrint.Location = New Point(cLeft, cX)
        txtPrintInvent.Location = New Point(lblInvVchPrint.Left + lblInvVchPrint.Width + 11, cX)
        cmdPrintInventory.Location = New Point(txtPrintInvent.Left + txtPrintInvent.Width + 11, cX)
        cX = cX + 26

        Label22.Visible = True
        txtSendRALBETO.Visible = True
        Label22.Location = New Point(cLeft, cX)
        txtSendRALBETO.Location = New Point(Label22.Left + Label22.Width + 11, cX)
        cmdSendRALBETO.Location = New Point(txtSendRALBETO.Left + txtSendRALBETO.Width + 11, cX)
        cX = cX + 26

        Label23.Visible = True
        txtSendEMail.Visible = True
        Label23.Location = New Point(cLeft, cX)
        txtSendEMail.Location = New Point(Label23.Left + Label23.Width + 11, cX)
        cmdSendEMail.Location = New Point(txtSendEMail.Left + txtSendEMail.Width + 11, cX)
        cX = cX + 26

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
        Label7.Location = New Point(cLeft, cX)
        txtNotionalField.Location = New Point(Label7.Left + Label7.Width + 11, cX)
        cmdNotionalField.Location = New Point(txtNotionalField.Left + txtNotionalField.Width + 11, cX)
        cX = cX + 26

        ' When voucher notes are off, the label is still shown but disabled, and only the notes
        ' control is hidden. This keeps the notes row at Y 370, the 15th left-column slot.
        If GlobalConstant.ConfGeneralVij.MaintainNotes = True Then
            Label15.Enabled = True
            Label15.Visible = True
            EnableVchNotes.Visible = True
        Else
            Label15.Enabled = False
            Label15.Visible = True
            EnableVchNotes.Visible = False
        End If

        Label15.Location = New Point(cLeft, cX)
        EnableVchNotes.Location = New Point(Label15.Left + Label15.Width + 11, cX)
        cX = cX + 26

        ' The right column starts here at X 360 (cY). cTemp is used as its Y, starting at 6
        ' independently of cX, so the two columns are laid out side by side.
        lblDefDate.Visible = True
        txtDefVchDate.Visible = True
        lblDefDate.Location = New Point(cY, cTemp)
        txtDefVchDate.Location = New Point(lblDefDate.Left + lblDefDate.Width + 11, cTemp)
        cTemp = cTemp + 26


        ' When item-wise discount is off, both the discount box and the second box in that row are
        ' hidden. When it is on, only txtItmDiscount is made visible, and txtSpcItmDis keeps
        ' whatever visibility it already had.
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
        lblItmDiscount.Location = New Point(cY, cTemp)
        txtItmDiscount.Location = New Point(lblItmDiscount.Left + lblItmDiscount.Width + 11, cTemp)
        ' The second box in this row is positioned after txtItmDiscount even when that box is
        ' hidden. Its X still uses txtItmDiscount's width, so the row's horizontal layout stays
        ' fixed.
        txtSpcItmDis.Location = New Point(txtItmDiscount.Left + txtItmDiscount.Width + 11, cTemp)
        cTemp = cTemp + 26

        ' Item-wise markup follows the same rule as discount. If it is disabled, both markup boxes
        ' are hidden and the label is greyed. The row stays at Y 58 either way.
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
        lblItmMark.Location = New Point(cY, cTemp)
        txtItmMarkup.Location = New Point(lblItmMark.Left + lblItmMark.Width + 11, cTemp)
        txtSpcItmMarkup.Location = New Point(txtItmMarkup.Left + txtItmMarkup.Width + 11, cTemp)
        cTemp = cTemp + 26

        lblItmSorting.Visible = True
        txtItmSorting.Visible = True
        lblItmSorting.Location = New Point(cY, cTemp)
        txtItmSorting.Location = New Point(lblItmSorting.Left + lblItmSorting.Width + 11, cTemp)
        ' The sorting row's third control is a list placed after the sorting box. This method only
        ' positions it and does not change its visibility.
        txtListItemSorting.Location = New Point(txtItmSorting.Left + txtItmSorting.Width + 11, cTemp)
        cTemp = cTemp + 26

        Label19.Visible = True
        txtPromptCopy.Visible = True

        ' This check has no Else branch. In editions other than NANO, the enabled state of Label19
        ' and the visibility of KpListDefault2 are left as they were before this method ran.
        If GlobalConstant.CurrentEdition = GlobalConstant.NANO_Edition Then
            Label19.Enabled = False
            txtPromptCopy.Visible = False
            KpListDefault2.Visible = False
        End If
        Label19.Location = New Point(cY, cTemp)
        txtPromptCopy.Location = New Point(Label19.Left + Label19.Width + 11, cTemp)
        KpListDefault2.Location = New Point(txtPromptCopy.Left + txtPromptCopy.Width + 11, cTemp)
        cTemp = cTemp + 26

        ' The voucher-images setting works like voucher notes. If it is off, the label is shown
        ' disabled and the value box is hidden, but the row keeps its place at Y 136.
        If GlobalConstant.ConfGeneralVij.EnableVchImages = True Then
            Label16.Enabled = True
            Label16.Visible = True
            txtEnableImage.Visible = True
        Else
            Label16.Enabled = False
            Label16.Visible = True
            txtEnableImage.Visible = False
        End If
        Label16.Location = New Point(cY, cTemp)
        txtEnableImage.Location = New Point(Label16.Left + Label16.Width + 11, cTemp)
        cmdEnableImage.Location = New Point(txtEnableImage.Left + txtEnableImage.Width + 11, cTemp)
        cTemp = cTemp + 26

        ' The rows from here to the save prompt are always visible and have no gating. Each one
        ' simply takes the next right-column slot, from Y 162 through Y 318.
        lblShowGrp.Visible = True
        txtShowItmGrp.Visible = True
        lblShowGrp.Location = New Point(cY, cTemp)
        txtShowItmGrp.Location = New Point(lblShowGrp.Left + lblShowGrp.Width + 11, cTemp)
        cTemp = cTemp + 26

        Label6.Visible = True
        txtAutoCalculateQty.Visible = True
        Label6.Location = New Point(cY, cTemp)
        txtAutoCalculateQty.Location = New Point(Label6.Left + Label6.Width + 11, cTemp)
        cTemp = cTemp + 26

        lblTransport.Visible = True
        txtInputTransport.Visible = True
        lblTransport.Location = New Point(cY, cTemp)
        txtInputTransport.Location = New Point(lblTransport.Left + lblTransport.Width + 11, cTemp)
        cTemp = cTemp + 26

        lblItmMrp.Visible = True
        txtInputMRP.Visible = True
        lblItmMrp.Location = New Point(cY, cTemp)
        txtInputMRP.Location = New Point(lblItmMrp.Left + lblItmMrp.Width + 11, cTemp)
        cTemp = cTemp + 26

        lblSkipItm.Visible = True
        txtSkipItem.Visible = True
        lblSkipItm.Location = New Point(cY, cTemp)
        txtSkipItem.Location = New Point(lblSkipItm.Left + lblSkipItm.Width + 11, cTemp)
        cTemp = cTemp + 26

        Label5.Visible = True
        txtCashTendered.Visible = True
        Label5.Location = New Point(cY, cTemp)
        txtCashTendered.Location = New Point(Label5.Left + Label5.Width + 11, cTemp)
        cTemp = cTemp + 26

        Label13.Visible = True
        txtAskSaveVch.Visible = True
        Label13.Location = New Point(cY, cTemp)
        txtAskSaveVch.Location = New Point(Label13.Left + Label13.Width + 11, cTemp)
        cTemp = cTemp + 26

        ' Labour-charge accounting is hidden without a position, so the job card row moves up
        ' directly under the save prompt.
        Label17.Visible = False
        txtEnableAccLabourCharge.Visible = False

        ' Job card follows the same pattern as the other flag-gated rows. Its label stays visible
        ' and its enabled state follows EnableJobCardNo. The row ends the right column at Y 344.
        If GlobalConstant.ConfInventoryVij.EnableJobCardNo = True Then
            Label25.Visible = True
            Label25.Enabled = True
            txtEnableJobcard.Visible = True
        Else
            Label25.Visible = True
            Label25.Enabled = False
            txtEnableJobcard.Visible = False
        End If
        Label25.Location = New Point(cY, cTemp)
        txtEnableJobcard.Location = New Point(Label25.Left + Label25.Width + 11, cTemp)
        cTemp = cTemp + 26
    End Sub
End Class
