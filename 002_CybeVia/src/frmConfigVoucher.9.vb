' Lays out the delivery-note options of the voucher configuration form in two columns of rows,
' each with a caption, an input field and usually a button. Each column has its own running top
' coordinate, which moves down 26 pixels after every row, so both columns start at the same height
' and grow downward independently. Every field is placed 11 pixels right of its caption's right
' edge, and each button 11 pixels right of its field. Global settings for accounting, GST,
' inventory and general options, and the current edition, decide which rows are enabled, dimmed or
' hidden.
Partial Public Class frmConfigVoucher
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Shows the controls needed for a delivery note and places them. Each control's position is
    ''' computed from the one to its left, so a row's caption must be placed before its field, and
    ''' the field before its button. Every row advances its column's top coordinate whether or not
    ''' its controls end up hidden, so a switched-off option leaves an empty slot rather than
    ''' shifting the rows below it. Each column ends with 16 rows, at tops 6, 32, 58 and so on up to
    ''' 396.
    ''' </summary>
    Private Sub Load_Delivery_Note()

        ' TypTop and TypLeft drive the left column, starting at (7, 6). TypeTop and TypeLeft drive
        ' the right column, starting at (360, 6). The names differ by one letter, so a row goes
        ' into the wrong column if the pair is mixed up.
        Dim TypTop As Integer = 6
        Dim TypeTop As Integer = 6
        Dim TypLeft As Integer = 7
        Dim TypeLeft As Integer = 360


        Label3.Visible = True
        txtNoOptFld.Visible = True

        ' Worked example for the first row: the caption sits at (7, 6). If Label3 is 120 pixels
        ' wide, txtNoOptFld goes to x = 7 + 120 + 11 = 138. If the field is 40 wide, cmdNoOfOptFld
        ' goes to x = 138 + 40 + 11 = 189, all at y = 6.
        Label3.Location = New System.Drawing.Point(TypLeft, TypTop)
        txtNoOptFld.Location = New System.Drawing.Point(Label3.Left + Label3.Width + 11, TypTop)
        cmdNoOfOptFld.Location = New System.Drawing.Point(txtNoOptFld.Left + txtNoOptFld.Width + 11, TypTop)
        ' The 26-pixel step sets the row pitch. The second row is at 32, the third at 58. Changing
        ' the step moves every later row in this column.
        TypTop = TypTop + 26

        lblAddFld.Visible = True
        txtAddFld.Visible = True

        lblAddFld.Location = New System.Drawing.Point(TypLeft, TypTop)
        txtAddFld.Location = New System.Drawing.Point(lblAddFld.Left + lblAddFld.Width + 11, TypTop)
        cmdAddFld.Location = New System.Drawing.Point(txtAddFld.Left + txtAddFld.Width + 11, TypTop)
        TypTop = TypTop + 26

        lblItemDescr.Visible = True
        txtItmDesc.Visible = True

        lblItemDescr.Location = New System.Drawing.Point(TypLeft, TypTop)
        txtItmDesc.Location = New System.Drawing.Point(lblItemDescr.Left + lblItemDescr.Width + 11, TypTop)
        cmdConfigDesc.Location = New System.Drawing.Point(txtItmDesc.Left + txtItmDesc.Width + 11, TypTop)
        TypTop = TypTop + 26

        lblAutoRound.Visible = True
        txtAutoRound.Visible = True

        lblAutoRound.Location = New System.Drawing.Point(TypLeft, TypTop)
        txtAutoRound.Location = New System.Drawing.Point(lblAutoRound.Left + lblAutoRound.Width + 11, TypTop)
        cmdConfigRndOff.Location = New System.Drawing.Point(txtAutoRound.Left + txtAutoRound.Width + 11, TypTop)
        TypTop = TypTop + 26

        lblEnableSettle.Visible = True
        txtEnableSettle.Visible = True

        ' Settlement can only be switched on here when the accounting setting allows it for
        ' non-accounting vouchers.
        If GlobalConstant.ConfAcctVij.EnableSettlementNonAccVch = True Then
            lblEnableSettle.Enabled = True
            txtEnableSettle.Enabled = True
        Else
            lblEnableSettle.Enabled = False
            txtEnableSettle.Enabled = False
            ' The hidden settlement option is given the value "N" on its inner text box, so a
            ' disabled option does not keep a Yes from earlier. The Enabled branch leaves the
            ' current value and the button's visibility as they are.
            txtEnableSettle.TextBox1.Text = "N"
            cmdConfigSettle.Visible = False
        End If

        lblEnableSettle.Location = New System.Drawing.Point(TypLeft, TypTop)
        txtEnableSettle.Location = New System.Drawing.Point(lblEnableSettle.Left + lblEnableSettle.Width + 11, TypTop)
        cmdConfigSettle.Location = New System.Drawing.Point(txtEnableSettle.Left + txtEnableSettle.Width + 11, TypTop)
        TypTop = TypTop + 26

        lblSepBilling.Visible = True
        txtSepBillDetails.Visible = True

        lblSepBilling.Location = New System.Drawing.Point(TypLeft, TypTop)
        txtSepBillDetails.Location = New System.Drawing.Point(lblSepBilling.Left + lblSepBilling.Width + 11, TypTop)
        cmdSepBilling.Location = New System.Drawing.Point(txtSepBillDetails.Left + txtSepBillDetails.Width + 11, TypTop)
        TypTop = TypTop + 26

        lblEnableSelnoviaPOS.Visible = True
        txtPOSData.Visible = True

        ' POS data entry is dimmed and its button hidden in the NANO and Basic editions. The Else
        ' branch re-enables the caption and field but does not touch cmdPOS.Visible.
        If GlobalConstant.CurrentEdition = GlobalConstant.NANO_Edition Or GlobalConstant.CurrentEdition = GlobalConstant.Basic_Edition Then
            lblEnableSelnoviaPOS.Enabled = False
            txtPOSData.Enabled = False
            cmdPOS.Visible = False
        Else
            lblEnableSelnoviaPOS.Enabled = True
            txtPOSData.Enabled = True
        End If

        lblEnableSelnoviaPOS.Location = New System.Drawing.Point(TypLeft, TypTop)
        txtPOSData.Location = New System.Drawing.Point(lblEnableSelnoviaPOS.Left + lblEnableSelnoviaPOS.Width + 11, TypTop)
        cmdPOS.Location = New System.Drawing.Point(txtPOSData.Left + txtPOSData.Width + 11, TypTop)
        TypTop = TypTop + 26

        lblZeroValue.Visible = True
        txtZeroValidation.Visible = True

        lblZeroValue.Location = New System.Drawing.Point(TypLeft, TypTop)
        txtZeroValidation.Location = New System.Drawing.Point(lblZeroValue.Left + lblZeroValue.Width + 11, TypTop)
        cmdZeroValidation.Location = New System.Drawing.Point(txtZeroValidation.Left + txtZeroValidation.Width + 11, TypTop)
        TypTop = TypTop + 26

        Label4.Visible = True
        txtEnableAccCreation.Visible = True

        Label4.Location = New System.Drawing.Point(TypLeft, TypTop)
        txtEnableAccCreation.Location = New System.Drawing.Point(Label4.Left + Label4.Width + 11, TypTop)
        cmdAccCreation.Location = New System.Drawing.Point(txtEnableAccCreation.Left + txtEnableAccCreation.Width + 11, TypTop)
        TypTop = TypTop + 26

        lblPrintAfterSaving.Visible = True
        txtPrintSalesInv.Visible = True

        ' The caption text is replaced before the row is positioned, so any width change from the
        ' new text is already in place when the field's x is worked out from the caption width.
        lblPrintAfterSaving.Text = "Print Delivery Note After Saving"

        lblPrintAfterSaving.Location = New System.Drawing.Point(TypLeft, TypTop)
        txtPrintSalesInv.Location = New System.Drawing.Point(lblPrintAfterSaving.Left + lblPrintAfterSaving.Width + 11, TypTop)
        cmdPrintInvASave.Location = New System.Drawing.Point(txtPrintSalesInv.Left + txtPrintSalesInv.Width + 11, TypTop)
        TypTop = TypTop + 26

        lblPrintBarcode.Visible = True
        txtPrintItmBarcode.Visible = True

        ' In the NANO edition the barcode field is hidden, not just disabled, while its caption
        ' stays on screen dimmed. The slot is still reserved because TypTop advances below
        ' regardless.
        If GlobalConstant.CurrentEdition = GlobalConstant.NANO_Edition Then
            lblPrintBarcode.Enabled = False
            txtPrintItmBarcode.Visible = False
            cmdPrintBarcode.Visible = False
        Else
            lblPrintBarcode.Enabled = True
            txtPrintItmBarcode.Visible = True
        End If

        ' Same ordering as the print-after-saving row: the text is set first so the field is
        ' placed from the caption's current width.
        lblPrintBarcode.Text = "Print Item Barcode After Saving"

        lblPrintBarcode.Location = New System.Drawing.Point(TypLeft, TypTop)
        txtPrintItmBarcode.Location = New System.Drawing.Point(lblPrintBarcode.Left + lblPrintBarcode.Width + 11, TypTop)
        cmdPrintBarcode.Location = New System.Drawing.Point(txtPrintItmBarcode.Left + txtPrintItmBarcode.Width + 11, TypTop)
        TypTop = TypTop + 26

        Label27.Visible = True
        txtPrintAccount.Visible = True

        Label27.Location = New System.Drawing.Point(TypLeft, TypTop)
        txtPrintAccount.Location = New System.Drawing.Point(Label27.Left + Label27.Width + 11, TypTop)
        cmdPrintAccounts.Location = New System.Drawing.Point(txtPrintAccount.Left + txtPrintAccount.Width + 11, TypTop)
        TypTop = TypTop + 26

        lblInvVchPrint.Visible = True
        txtPrintInvent.Visible = True

        lblInvVchPrint.Location = New System.Drawing.Point(TypLeft, TypTop)
        txtPrintInvent.Location = New System.Drawing.Point(lblInvVchPrint.Left + lblInvVchPrint.Width + 11, TypTop)
        cmdPrintInventory.Location = New System.Drawing.Point(txtPrintInvent.Left + txtPrintInvent.Width + 11, TypTop)
        TypTop = TypTop + 26

        Label22.Visible = True
        txtSendRALBETO.Visible = True

        Label22.Location = New System.Drawing.Point(TypLeft, TypTop)
        txtSendRALBETO.Location = New System.Drawing.Point(Label22.Left + Label22.Width + 11, TypTop)
        cmdSendRALBETO.Location = New System.Drawing.Point(txtSendRALBETO.Left + txtSendRALBETO.Width + 11, TypTop)
        TypTop = TypTop + 26

        Label23.Visible = True
        txtSendEMail.Visible = True

        Label23.Location = New System.Drawing.Point(TypLeft, TypTop)
        txtSendEMail.Location = New System.Drawing.Point(Label23.Left + Label23.Width + 11, TypTop)
        cmdSendEMail.Location = New System.Drawing.Point(txtSendEMail.Left + txtSendEMail.Width + 11, TypTop)
        TypTop = TypTop + 26

        Label20.Visible = True
        txtEnableEWayBill.Visible = True
        Label20.Enabled = True

        ' The e-way bill row depends on the GST setting. Label20 is explicitly enabled first, so
        ' the row starts from a known state each time this method runs.
        If GlobalConstant.ConfGSTVij.EnableEwayBill = False Then
            Label20.Enabled = False
            txtEnableEWayBill.Visible = False
        End If

        ' This row has no button, so only the caption and field are placed.
        Label20.Location = New System.Drawing.Point(TypLeft, TypTop)
        txtEnableEWayBill.Location = New System.Drawing.Point(Label20.Left + Label20.Width + 11, TypTop)
        TypTop = TypTop + 26

        Label7.Visible = True
        txtNotionalField.Visible = True

        ' The right column begins here at its own starting top of 6. It lines up with the top of
        ' the left column, offset by the fixed left of 360.
        Label7.Location = New System.Drawing.Point(TypeLeft, TypeTop)
        txtNotionalField.Location = New System.Drawing.Point(Label7.Left + Label7.Width + 11, TypeTop)
        cmdNotionalField.Location = New System.Drawing.Point(txtNotionalField.Left + txtNotionalField.Width + 11, TypeTop)
        TypeTop = TypeTop + 26

        ' The pattern used for several right-column rows: when the governing setting is off, the
        ' caption stays visible but dimmed and the field is hidden. The user still sees that the
        ' option exists.
        If GlobalConstant.ConfGeneralVij.MaintainNotes = True Then
            Label15.Enabled = True
            Label15.Visible = True
            EnableVchNotes.Visible = True
        Else
            Label15.Enabled = False
            Label15.Visible = True
            EnableVchNotes.Visible = False
        End If

        ' This row has no button; EnableVchNotes is placed directly after the caption.
        Label15.Location = New System.Drawing.Point(TypeLeft, TypeTop)
        EnableVchNotes.Location = New System.Drawing.Point(Label15.Left + Label15.Width + 11, TypeTop)
        TypeTop = TypeTop + 26

        lblDefDate.Visible = True
        txtDefVchDate.Visible = True

        lblDefDate.Location = New System.Drawing.Point(TypeLeft, TypeTop)
        txtDefVchDate.Location = New System.Drawing.Point(lblDefDate.Left + lblDefDate.Width + 11, TypeTop)
        TypeTop = TypeTop + 26

        ' When item-wise discount is off, both discount fields are hidden. When it is on, only
        ' txtItmDiscount is made visible and txtSpcItmDis keeps its current visibility.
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

        lblItmDiscount.Location = New System.Drawing.Point(TypeLeft, TypeTop)
        txtItmDiscount.Location = New System.Drawing.Point(lblItmDiscount.Left + lblItmDiscount.Width + 11, TypeTop)
        ' The second discount field takes the button position in this row, 11 pixels right of the
        ' first field.
        txtSpcItmDis.Location = New System.Drawing.Point(txtItmDiscount.Left + txtItmDiscount.Width + 11, TypeTop)
        TypeTop = TypeTop + 26

        ' Item-wise markup follows the same rules as the discount row above, with txtSpcItmMarkup
        ' taking the button slot.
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

        lblItmMark.Location = New System.Drawing.Point(TypeLeft, TypeTop)
        txtItmMarkup.Location = New System.Drawing.Point(lblItmMark.Left + lblItmMark.Width + 11, TypeTop)
        txtSpcItmMarkup.Location = New System.Drawing.Point(txtItmMarkup.Left + txtItmMarkup.Width + 11, TypeTop)
        TypeTop = TypeTop + 26

        lblItmSorting.Visible = True
        txtItmSorting.Visible = True

        lblItmSorting.Location = New System.Drawing.Point(TypeLeft, TypeTop)
        txtItmSorting.Location = New System.Drawing.Point(lblItmSorting.Left + lblItmSorting.Width + 11, TypeTop)
        ' The third slot of the sorting row holds txtListItemSorting, placed like a button.
        txtListItemSorting.Location = New System.Drawing.Point(txtItmSorting.Left + txtItmSorting.Width + 11, TypeTop)
        TypeTop = TypeTop + 26

        Label19.Visible = True
        txtPromptCopy.Visible = True

        ' Only the NANO edition hides the copy prompt and its companion list. There is no Else, so
        ' in other editions those controls keep their existing visibility apart from
        ' txtPromptCopy, which was just made visible.
        If GlobalConstant.CurrentEdition = GlobalConstant.NANO_Edition Then
            Label19.Enabled = False
            txtPromptCopy.Visible = False
            KpListDefault2.Visible = False
        End If

        Label19.Location = New System.Drawing.Point(TypeLeft, TypeTop)
        txtPromptCopy.Location = New System.Drawing.Point(Label19.Left + Label19.Width + 11, TypeTop)
        KpListDefault2.Location = New System.Drawing.Point(txtPromptCopy.Left + txtPromptCopy.Width + 11, TypeTop)
        TypeTop = TypeTop + 26

        ' Voucher images depend on the general setting. cmdEnableImage is positioned but its
        ' visibility is not set in either branch.
        If GlobalConstant.ConfGeneralVij.EnableVchImages = True Then
            Label16.Enabled = True
            Label16.Visible = True
            txtEnableImage.Visible = True
        Else
            Label16.Enabled = False
            Label16.Visible = True
            txtEnableImage.Visible = False
        End If

        Label16.Location = New System.Drawing.Point(TypeLeft, TypeTop)
        txtEnableImage.Location = New System.Drawing.Point(Label16.Left + Label16.Width + 11, TypeTop)
        cmdEnableImage.Location = New System.Drawing.Point(txtEnableImage.Left + txtEnableImage.Width + 11, TypeTop)
        TypeTop = TypeTop + 26

        lblShowGrp.Visible = True
        txtShowItmGrp.Visible = True

        ' The show-group, auto-calculate, transport, MRP, skip-item, ask-save and consolidate rows
        ' below are always shown and have only a caption and a field, so no third position is
        ' computed.
        lblShowGrp.Location = New System.Drawing.Point(TypeLeft, TypeTop)
        txtShowItmGrp.Location = New System.Drawing.Point(lblShowGrp.Left + lblShowGrp.Width + 11, TypeTop)
        TypeTop = TypeTop + 26

        Label6.Visible = True
        txtAutoCalculateQty.Visible = True

        Label6.Location = New System.Drawing.Point(TypeLeft, TypeTop)
        txtAutoCalculateQty.Location = New System.Drawing.Point(Label6.Left + Label6.Width + 11, TypeTop)
        TypeTop = TypeTop + 26

        lblTransport.Visible = True
        txtInputTransport.Visible = True

        lblTransport.Location = New System.Drawing.Point(TypeLeft, TypeTop)
        txtInputTransport.Location = New System.Drawing.Point(lblTransport.Left + lblTransport.Width + 11, TypeTop)
        TypeTop = TypeTop + 26

        lblItmMrp.Visible = True
        txtInputMRP.Visible = True

        lblItmMrp.Location = New System.Drawing.Point(TypeLeft, TypeTop)
        txtInputMRP.Location = New System.Drawing.Point(lblItmMrp.Left + lblItmMrp.Width + 11, TypeTop)
        TypeTop = TypeTop + 26

        lblSkipItm.Visible = True
        txtSkipItem.Visible = True

        lblSkipItm.Location = New System.Drawing.Point(TypeLeft, TypeTop)
        txtSkipItem.Location = New System.Drawing.Point(lblSkipItm.Left + lblSkipItm.Width + 11, TypeTop)
        TypeTop = TypeTop + 26

        Label13.Visible = True
        txtAskSaveVch.Visible = True

        Label13.Location = New System.Drawing.Point(TypeLeft, TypeTop)
        txtAskSaveVch.Location = New System.Drawing.Point(Label13.Left + Label13.Width + 11, TypeTop)
        TypeTop = TypeTop + 26

        Label24.Visible = True
        txtConsolidateItmPendingRef.Visible = True

        Label24.Location = New System.Drawing.Point(TypeLeft, TypeTop)
        txtConsolidateItmPendingRef.Location = New System.Drawing.Point(Label24.Left + Label24.Width + 11, TypeTop)
        TypeTop = TypeTop + 26

        ' Job card entry follows the inventory setting: the caption is always visible but dimmed
        ' when the setting is off, and the field is hidden.
        If GlobalConstant.ConfInventoryVij.EnableJobCardNo = True Then
            Label25.Visible = True
            Label25.Enabled = True
            txtEnableJobcard.Visible = True
        Else
            Label25.Visible = True
            Label25.Enabled = False
            txtEnableJobcard.Visible = False
        End If

        Label25.Location = New System.Drawing.Point(TypeLeft, TypeTop)
        txtEnableJobcard.Location = New System.Drawing.Point(Label25.Left + Label25.Width + 11, TypeTop)
        ' The final increment leaves TypeTop at 422, the same value TypTop ends with, though
        ' neither is read again in this method.
        TypeTop = TypeTop + 26

    End Sub

End Class
