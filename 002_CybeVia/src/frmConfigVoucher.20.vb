' Lays out the internal challan receipt options on the voucher configuration form as two columns
' of rows, each row holding a label, its input box and sometimes a button or second box. Every row
' is placed relative to the previous one: the label sits at the column's x position, each next
' control starts 11 pixels past the right edge of the one before it, and the column's running top
' offset then grows by 26 pixels. Edition checks and flags in GlobalConstant decide whether a row
' stays active or shows a greyed-out label with its input and button hidden. Rows appear on screen
' in the order their statements run, so moving a block moves its row.
Partial Public Class frmConfigVoucher
    Inherits System.Windows.Forms.Form

#Region "Internal Challan Receipt"
    ''' <summary>
    ''' Shows and positions every row for the internal challan receipt option set; it only changes
    ''' Visible, Enabled, Text and Location, and reads no saved settings.
    ''' </summary>
    Private Sub Internal_Challan_Receipt()
        Dim LeftMargin As Integer
        Dim RightMargin As Integer
        ' The right column starts at a fixed x of 360, and nothing here measures the left column,
        ' so a left row whose label, input and button together run past that x will overlap the
        ' right column.
        Dim TopMarginLeft As Integer
        ' TopMarginLeft and TopMarginRight are separate running y offsets, so each column stacks
        ' its own rows and the two columns can end at different heights.
        Dim TopMarginRight As Integer

        Dim LeftSpace As Integer
        Dim TopSpace As Integer

        ' Both columns start at y=6, so rows land at 6, 32, 58 and so on; the left column's
        ' fourteen rows end at 6+13*26=344, and the right column's fifteen rows end at
        ' 6+14*26=370.
        TopMarginLeft = 6
        TopMarginRight = 6
        LeftSpace = 7

        RightMargin = 360

        Label3.Visible = True
        txtNoOptFld.Visible = True
        Label3.Location = New Point(LeftSpace, TopMarginLeft)
        ' The input's x is derived from the label's current size, so if the label is 120 wide at
        ' x=7 the input lands at 7+120+11=138 and the button 11 pixels past the input's right
        ' edge.
        txtNoOptFld.Location = New Point(Label3.Left + Label3.Width + 11, TopMarginLeft)
        ' The button is moved but its Visible property is not set, so it keeps whatever visibility
        ' it already had.
        cmdNoOfOptFld.Location = New Point(txtNoOptFld.Left + txtNoOptFld.Width + 11, TopMarginLeft)
        TopMarginLeft = TopMarginLeft + 26


        lblAddFld.Visible = True
        txtAddFld.Visible = True
        lblAddFld.Location = New Point(LeftSpace, TopMarginLeft)
        txtAddFld.Location = New Point(lblAddFld.Left + lblAddFld.Width + 11, TopMarginLeft)
        cmdAddFld.Location = New Point(txtAddFld.Left + txtAddFld.Width + 11, TopMarginLeft)
        TopMarginLeft = TopMarginLeft + 26

        lblItemDescr.Visible = True

        txtItmDesc.Visible = True
        lblItemDescr.Location = New Point(LeftSpace, TopMarginLeft)
        txtItmDesc.Location = New Point(lblItemDescr.Left + lblItemDescr.Width + 11, TopMarginLeft)
        cmdConfigDesc.Location = New Point(txtItmDesc.Left + txtItmDesc.Width + 11, TopMarginLeft)
        TopMarginLeft = TopMarginLeft + 26

        lblAutoRound.Visible = True

        txtAutoRound.Visible = True
        lblAutoRound.Location = New Point(LeftSpace, TopMarginLeft)
        txtAutoRound.Location = New Point(lblAutoRound.Left + lblAutoRound.Width + 11, TopMarginLeft)
        cmdConfigRndOff.Location = New Point(txtAutoRound.Left + txtAutoRound.Width + 11, TopMarginLeft)
        TopMarginLeft = TopMarginLeft + 26


        lblEnableSelnoviaPOS.Visible = True
        txtPOSData.Visible = True
        ' In the NANO and Basic editions the POS row stays visible but disabled and its button is
        ' hidden; the other branch re-enables the label and input only.
        If GlobalConstant.CurrentEdition = GlobalConstant.NANO_Edition Or GlobalConstant.CurrentEdition = GlobalConstant.Basic_Edition Then
            lblEnableSelnoviaPOS.Enabled = False
            txtPOSData.Enabled = False
            cmdPOS.Visible = False
        Else
            lblEnableSelnoviaPOS.Enabled = True
            txtPOSData.Enabled = True
        End If
        lblEnableSelnoviaPOS.Location = New Point(LeftSpace, TopMarginLeft)
        txtPOSData.Location = New Point(lblEnableSelnoviaPOS.Left + lblEnableSelnoviaPOS.Width + 11, TopMarginLeft)
        cmdPOS.Location = New Point(txtPOSData.Left + txtPOSData.Width + 11, TopMarginLeft)
        ' The offset advances whether or not a row's controls were hidden, so a hidden row leaves
        ' a 26-pixel slot and does not collapse the rows below it.
        TopMarginLeft = TopMarginLeft + 26

        lblZeroValue.Visible = True
        txtZeroValidation.Visible = True
        lblZeroValue.Location = New Point(LeftSpace, TopMarginLeft)
        txtZeroValidation.Location = New Point(lblZeroValue.Left + lblZeroValue.Width + 11, TopMarginLeft)
        cmdZeroValidation.Location = New Point(txtZeroValidation.Left + txtZeroValidation.Width + 11, TopMarginLeft)
        TopMarginLeft = TopMarginLeft + 26

        lblPrintAfterSaving.Visible = True
        txtPrintSalesInv.Visible = True
        ' The caption is set before the row is positioned because the input's x uses the label's
        ' Width; if the label sizes itself to its text, setting the caption afterwards would leave
        ' the input placed for the old width.
        lblPrintAfterSaving.Text = "Print Internal Challan Receipt After Saving"
        lblPrintAfterSaving.Location = New Point(LeftSpace, TopMarginLeft)
        txtPrintSalesInv.Location = New Point(lblPrintAfterSaving.Left + lblPrintAfterSaving.Width + 11, TopMarginLeft)
        cmdPrintInvASave.Location = New Point(txtPrintSalesInv.Left + txtPrintSalesInv.Width + 11, TopMarginLeft)
        TopMarginLeft = TopMarginLeft + 26

        lblPrintBarcode.Visible = True
        txtPrintItmBarcode.Visible = True
        ' Only the NANO edition affects this row: the label is greyed out and both the input and
        ' its button are hidden, but the row is still placed and still takes its 26 pixels.
        If GlobalConstant.CurrentEdition = GlobalConstant.NANO_Edition Then
            lblPrintBarcode.Enabled = False
            txtPrintItmBarcode.Visible = False
            cmdPrintBarcode.Visible = False
        Else
            lblPrintBarcode.Enabled = True
            txtPrintItmBarcode.Visible = True
        End If

        ' As with the print-after-saving row, the caption is set before the positions that depend
        ' on the label's width.
        lblPrintBarcode.Text = "Print Item Barcode After Saving"
        lblPrintBarcode.Location = New Point(LeftSpace, TopMarginLeft)
        txtPrintItmBarcode.Location = New Point(lblPrintBarcode.Left + lblPrintBarcode.Width + 11, TopMarginLeft)
        cmdPrintBarcode.Location = New Point(txtPrintItmBarcode.Left + txtPrintItmBarcode.Width + 11, TopMarginLeft)
        TopMarginLeft = TopMarginLeft + 26

        Label27.Visible = True
        txtPrintAccount.Visible = True
        Label27.Location = New Point(LeftSpace, TopMarginLeft)
        txtPrintAccount.Location = New Point(Label27.Left + Label27.Width + 11, TopMarginLeft)
        cmdPrintAccounts.Location = New Point(txtPrintAccount.Left + txtPrintAccount.Width + 11, TopMarginLeft)
        TopMarginLeft = TopMarginLeft + 26


        lblInvVchPrint.Visible = True
        txtPrintInvent.Visible = True
        lblInvVchPrint.Location = New Point(LeftSpace, TopMarginLeft)
        txtPrintInvent.Location = New Point(lblInvVchPrint.Left + lblInvVchPrint.Width + 11, TopMarginLeft)
        cmdPrintInventory.Location = New Point(txtPrintInvent.Left + txtPrintInvent.Width + 11, TopMarginLeft)
        TopMarginLeft = TopMarginLeft + 26

        Label22.Visible = True
        txtSendRALBETO.Visible = True
        Label22.Location = New Point(LeftSpace, TopMarginLeft)
        txtSendRALBETO.Location = New Point(Label22.Left + Label22.Width + 11, TopMarginLeft)
        cmdSendRALBETO.Location = New Point(txtSendRALBETO.Left + txtSendRALBETO.Width + 11, TopMarginLeft)
        TopMarginLeft = TopMarginLeft + 26

        Label23.Visible = True
        txtSendEMail.Visible = True
        Label23.Location = New Point(LeftSpace, TopMarginLeft)
        txtSendEMail.Location = New Point(Label23.Left + Label23.Width + 11, TopMarginLeft)
        cmdSendEMail.Location = New Point(txtSendEMail.Left + txtSendEMail.Width + 11, TopMarginLeft)
        TopMarginLeft = TopMarginLeft + 26

        Label20.Visible = True
        txtEnableEWayBill.Visible = True
        Label20.Enabled = True
        ' The e-way bill row has no button; when the GST setting turns e-way bills off, the label
        ' stays on screen disabled and the input is hidden.
        If GlobalConstant.ConfGSTVij.EnableEwayBill = False Then
            Label20.Enabled = False
            txtEnableEWayBill.Visible = False
        End If
        Label20.Location = New Point(LeftSpace, TopMarginLeft)
        txtEnableEWayBill.Location = New Point(Label20.Left + Label20.Width + 11, TopMarginLeft)
        TopMarginLeft = TopMarginLeft + 26

        Label21.Visible = True
        txtEnableQC.Visible = True
        ' QC is offered only when both the quantity system and internal challan receipt QC are
        ' switched on; VB's And evaluates both operands, so both flags are always read.
        If GlobalConstant.ConfInventoryVij.EnableQtySystem = True And GlobalConstant.ConfInventoryVij.udtInvQCModuleDet.EnableInternalChallanRecQC = True Then
            Label21.Visible = True
            Label21.Enabled = True
            txtEnableQC.Visible = True
        Else
            Label21.Visible = True
            Label21.Enabled = False
            txtEnableQC.Visible = False
            cmdQC.Visible = False
        End If
        Label21.Location = New Point(LeftSpace, TopMarginLeft)
        txtEnableQC.Location = New Point(Label21.Left + Label21.Width + 11, TopMarginLeft)
        cmdQC.Location = New Point(txtEnableQC.Left + txtEnableQC.Width + 11, TopMarginLeft)
        TopMarginLeft = TopMarginLeft + 26

        '+++++++++++++++++++++++++++++ Margin Top Right Side ++++++++++++++++++++++++++++++++++
        Label7.Visible = True
        txtNotionalField.Visible = True
        Label7.Location = New Point(RightMargin, TopMarginRight)
        txtNotionalField.Location = New Point(Label7.Left + Label7.Width + 11, TopMarginRight)
        cmdNotionalField.Location = New Point(txtNotionalField.Left + txtNotionalField.Width + 11, TopMarginRight)
        TopMarginRight = TopMarginRight + 26

        ' Voucher notes follow the general MaintainNotes setting; when it is off the label stays
        ' visible but disabled and the checkbox-style control is hidden, which keeps the row's
        ' slot.
        If GlobalConstant.ConfGeneralVij.MaintainNotes = True Then
            Label15.Enabled = True
            Label15.Visible = True
            EnableVchNotes.Visible = True
        Else
            Label15.Enabled = False
            Label15.Visible = True
            EnableVchNotes.Visible = False
        End If
        Label15.Location = New Point(RightMargin, TopMarginRight)
        EnableVchNotes.Location = New Point(Label15.Left + Label15.Width + 11, TopMarginRight)
        TopMarginRight = TopMarginRight + 26


        lblDefDate.Visible = True
        txtDefVchDate.Visible = True
        lblDefDate.Location = New Point(RightMargin, TopMarginRight)
        txtDefVchDate.Location = New Point(lblDefDate.Left + lblDefDate.Width + 11, TopMarginRight)
        TopMarginRight = TopMarginRight + 26

        ' The discount row has a second box, txtSpcItmDis, placed after the main input; when
        ' item-wise discount is off both boxes are hidden and the label is greyed.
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
        lblItmDiscount.Location = New Point(RightMargin, TopMarginRight)
        txtItmDiscount.Location = New Point(lblItmDiscount.Left + lblItmDiscount.Width + 11, TopMarginRight)
        txtSpcItmDis.Location = New Point(txtItmDiscount.Left + txtItmDiscount.Width + 11, TopMarginRight)
        TopMarginRight = TopMarginRight + 26

        ' Markup mirrors the discount row: EnableItemWiseMarkup decides whether the input and its
        ' second box, txtSpcItmMarkup, are shown.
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

        lblItmMark.Location = New Point(RightMargin, TopMarginRight)
        txtItmMarkup.Location = New Point(lblItmMark.Left + lblItmMark.Width + 11, TopMarginRight)
        txtSpcItmMarkup.Location = New Point(txtItmMarkup.Left + txtItmMarkup.Width + 11, TopMarginRight)
        TopMarginRight = TopMarginRight + 26

        lblItmSorting.Visible = True
        txtItmSorting.Visible = True
        lblItmSorting.Location = New Point(RightMargin, TopMarginRight)
        txtItmSorting.Location = New Point(lblItmSorting.Left + lblItmSorting.Width + 11, TopMarginRight)
        ' A third control, txtListItemSorting, follows the sorting input on the same row using the
        ' same 11-pixel gap.
        txtListItemSorting.Location = New Point(txtItmSorting.Left + txtItmSorting.Width + 11, TopMarginRight)
        TopMarginRight = TopMarginRight + 26

        Label19.Visible = True
        txtPromptCopy.Visible = True
        ' This check has no other branch, so outside the NANO edition the label, input and
        ' KpListDefault2 keep the state they already had, apart from the Visible set just above.
        If GlobalConstant.CurrentEdition = GlobalConstant.NANO_Edition Then
            Label19.Enabled = False
            txtPromptCopy.Visible = False
            KpListDefault2.Visible = False
        End If

        Label19.Location = New Point(RightMargin, TopMarginRight)
        txtPromptCopy.Location = New Point(Label19.Left + Label19.Width + 11, TopMarginRight)
        KpListDefault2.Location = New Point(txtPromptCopy.Left + txtPromptCopy.Width + 11, TopMarginRight)
        TopMarginRight = TopMarginRight + 26

        ' Image attachment follows the general EnableVchImages setting; the button cmdEnableImage
        ' is positioned either way but its visibility is not changed here.
        If GlobalConstant.ConfGeneralVij.EnableVchImages = True Then
            Label16.Enabled = True
            Label16.Visible = True
            txtEnableImage.Visible = True
        Else
            Label16.Enabled = False
            Label16.Visible = True
            txtEnableImage.Visible = False
        End If
        Label16.Location = New Point(RightMargin, TopMarginRight)
        txtEnableImage.Location = New Point(Label16.Left + Label16.Width + 11, TopMarginRight)
        cmdEnableImage.Location = New Point(txtEnableImage.Left + txtEnableImage.Width + 11, TopMarginRight)
        TopMarginRight = TopMarginRight + 26

        lblShowGrp.Visible = True
        txtShowItmGrp.Visible = True
        lblShowGrp.Location = New Point(RightMargin, TopMarginRight)
        txtShowItmGrp.Location = New Point(lblShowGrp.Left + lblShowGrp.Width + 11, TopMarginRight)
        TopMarginRight = TopMarginRight + 26

        Label6.Visible = True
        txtAutoCalculateQty.Visible = True
        Label6.Location = New Point(RightMargin, TopMarginRight)
        txtAutoCalculateQty.Location = New Point(Label6.Left + Label6.Width + 11, TopMarginRight)
        TopMarginRight = TopMarginRight + 26

        lblTransport.Visible = True
        txtInputTransport.Visible = True
        lblTransport.Location = New Point(RightMargin, TopMarginRight)
        txtInputTransport.Location = New Point(lblTransport.Left + lblTransport.Width + 11, TopMarginRight)
        TopMarginRight = TopMarginRight + 26

        lblItmMrp.Visible = True
        txtInputMRP.Visible = True
        lblItmMrp.Location = New Point(RightMargin, TopMarginRight)
        txtInputMRP.Location = New Point(lblItmMrp.Left + lblItmMrp.Width + 11, TopMarginRight)
        TopMarginRight = TopMarginRight + 26

        lblSkipItm.Visible = True
        txtSkipItem.Visible = True
        lblSkipItm.Location = New Point(RightMargin, TopMarginRight)
        txtSkipItem.Location = New Point(lblSkipItm.Left + lblSkipItm.Width + 11, TopMarginRight)
        TopMarginRight = TopMarginRight + 26

        Label13.Visible = True
        txtAskSaveVch.Visible = True
        Label13.Location = New Point(RightMargin, TopMarginRight)
        txtAskSaveVch.Location = New Point(Label13.Left + Label13.Width + 11, TopMarginRight)
        TopMarginRight = TopMarginRight + 26


        ' The job card row depends on the inventory EnableJobCardNo flag; when it is off the label
        ' stays visible but disabled and the input is hidden.
        If GlobalConstant.ConfInventoryVij.EnableJobCardNo = True Then
            Label25.Visible = True
            Label25.Enabled = True
            txtEnableJobcard.Visible = True
        Else
            Label25.Visible = True
            Label25.Enabled = False
            txtEnableJobcard.Visible = False
        End If
        Label25.Location = New Point(RightMargin, TopMarginRight)
        txtEnableJobcard.Location = New Point(Label25.Left + Label25.Width + 11, TopMarginRight)
        ' This last increment leaves TopMarginRight at 396, one slot below the final row; no later
        ' step reads it.
        TopMarginRight = TopMarginRight + 26

    End Sub
#End Region

End Class
