' Arranges the option rows shown for a Stock Transfer voucher on the voucher configuration form,
' in two independent columns. Each row is a label, its text box and, on most rows, a button, all
' placed left to right from the label's current width. Edition checks and settings in
' GlobalConstant decide which rows are enabled and which inputs are hidden. A row whose option is
' unavailable usually keeps its label visible but disabled and still takes up its 26-pixel slot,
' so the rows below it keep their positions. The method only sets Visible, Enabled, Location and
' two label texts on existing controls.
Partial Public Class frmConfigVoucher
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Load_Stock_Transfer - to arrange the options for a Stock Transfer voucher
    ''' </summary>
    Private Sub Load_Stock_Transfer()

        ' Y is the running top of the left column and Y1 the running top of the right column. Both
        ' start at 6, and every row adds 26. The left column's 14 rows therefore sit at 6, 32, 58
        ' … 344, and the right column's 16 rows reach 396.
        Dim Y As Integer = 6
        Dim Y1 As Integer = 6
        ' The left column starts at x = 7 and the right column at X2 = 360, so a left row whose
        ' label, box and button are wider than about 350 pixels would overlap the right column.
        Dim x As Integer = 7
        Dim X2 As Integer = 360

        Label3.Visible = True : txtNoOptFld.Visible = True
        Label3.Location = New System.Drawing.Point(x, Y)
        ' Each following control is placed 11 pixels past the previous control's right edge (Left
        ' + Width). For example, a label at 7 with width 150 puts the text box at 168, and a text
        ' box of width 40 then puts the button at 219.
        txtNoOptFld.Location = New System.Drawing.Point(Label3.Left + Label3.Width + 11, Y)
        cmdNoOfOptFld.Location = New System.Drawing.Point(txtNoOptFld.Left + txtNoOptFld.Width + 11, Y)
        Y = Y + 26

        lblAddFld.Visible = True : txtAddFld.Visible = True
        lblAddFld.Location = New System.Drawing.Point(x, Y)
        txtAddFld.Location = New System.Drawing.Point(lblAddFld.Left + lblAddFld.Width + 11, Y)
        cmdAddFld.Location = New System.Drawing.Point(txtAddFld.Left + txtAddFld.Width + 11, Y)
        Y = Y + 26

        lblItemDescr.Visible = True : txtItmDesc.Visible = True
        lblItemDescr.Location = New System.Drawing.Point(x, Y)
        txtItmDesc.Location = New System.Drawing.Point(lblItemDescr.Left + lblItemDescr.Width + 11, Y)
        cmdConfigDesc.Location = New System.Drawing.Point(txtItmDesc.Left + txtItmDesc.Width + 11, Y)
        Y = Y + 26

        lblAutoRound.Visible = True : txtAutoRound.Visible = True
        lblAutoRound.Location = New System.Drawing.Point(x, Y)
        txtAutoRound.Location = New System.Drawing.Point(lblAutoRound.Left + lblAutoRound.Width + 11, Y)
        cmdConfigRndOff.Location = New System.Drawing.Point(txtAutoRound.Left + txtAutoRound.Width + 11, Y)
        Y = Y + 26

        lblEnableSelnoviaPOS.Visible = True
        txtPOSData.Visible = True
        ' The two editions are compared with Or, which evaluates both sides. In either edition the
        ' label and box stay visible but disabled and the button is hidden. The Else branch
        ' enables them but leaves cmdPOS.Visible as it was.
        If GlobalConstant.CurrentEdition = GlobalConstant.NANO_Edition Or GlobalConstant.CurrentEdition = GlobalConstant.Basic_Edition Then
            lblEnableSelnoviaPOS.Enabled = False
            txtPOSData.Enabled = False
            cmdPOS.Visible = False
        Else
            lblEnableSelnoviaPOS.Enabled = True
            txtPOSData.Enabled = True
        End If
        lblEnableSelnoviaPOS.Location = New System.Drawing.Point(x, Y)
        txtPOSData.Location = New System.Drawing.Point(lblEnableSelnoviaPOS.Left + lblEnableSelnoviaPOS.Width + 11, Y)
        cmdPOS.Location = New System.Drawing.Point(txtPOSData.Left + txtPOSData.Width + 11, Y)
        Y = Y + 26

        lblZeroValue.Visible = True : txtZeroValidation.Visible = True
        lblZeroValue.Location = New System.Drawing.Point(x, Y)
        txtZeroValidation.Location = New System.Drawing.Point(lblZeroValue.Left + lblZeroValue.Width + 11, Y)
        cmdZeroValidation.Location = New System.Drawing.Point(txtZeroValidation.Left + txtZeroValidation.Width + 11, Y)
        Y = Y + 26

        lblPrintAfterSaving.Visible = True : txtPrintSalesInv.Visible = True
        ' The label text is set before its Location and the text box offset are computed, so any
        ' width change caused by the new text is used when placing the text box.
        lblPrintAfterSaving.Text = "Print Stock Transfer After Saving"
        lblPrintAfterSaving.Location = New System.Drawing.Point(x, Y)
        txtPrintSalesInv.Location = New System.Drawing.Point(lblPrintAfterSaving.Left + lblPrintAfterSaving.Width + 11, Y)
        cmdPrintInvASave.Location = New System.Drawing.Point(txtPrintSalesInv.Left + txtPrintSalesInv.Width + 11, Y)
        Y = Y + 26

        lblPrintBarcode.Visible = True : txtPrintItmBarcode.Visible = True

        ' Only the NANO edition hides the barcode box and button. The label stays visible and
        ' disabled, so the row still holds its slot.
        If GlobalConstant.CurrentEdition = GlobalConstant.NANO_Edition Then
            lblPrintBarcode.Enabled = False
            txtPrintItmBarcode.Visible = False
            cmdPrintBarcode.Visible = False
        Else
            lblPrintBarcode.Enabled = True
            txtPrintItmBarcode.Visible = True
        End If
        lblPrintBarcode.Text = "Print Item Barcode After Saving"
        lblPrintBarcode.Location = New System.Drawing.Point(x, Y)
        txtPrintItmBarcode.Location = New System.Drawing.Point(lblPrintBarcode.Left + lblPrintBarcode.Width + 11, Y)
        cmdPrintBarcode.Location = New System.Drawing.Point(txtPrintItmBarcode.Left + txtPrintItmBarcode.Width + 11, Y)
        Y = Y + 26

        Label27.Visible = True : txtPrintAccount.Visible = True
        Label27.Location = New System.Drawing.Point(x, Y)
        txtPrintAccount.Location = New System.Drawing.Point(Label27.Left + Label27.Width + 11, Y)
        cmdPrintAccounts.Location = New System.Drawing.Point(txtPrintAccount.Left + txtPrintAccount.Width + 11, Y)
        Y = Y + 26

        lblInvVchPrint.Visible = True : txtPrintInvent.Visible = True
        lblInvVchPrint.Location = New System.Drawing.Point(x, Y)
        txtPrintInvent.Location = New System.Drawing.Point(lblInvVchPrint.Left + lblInvVchPrint.Width + 11, Y)
        cmdPrintInventory.Location = New System.Drawing.Point(txtPrintInvent.Left + txtPrintInvent.Width + 11, Y)
        Y = Y + 26

        label22.Visible = True : txtSendRALBETO.Visible = True
        Label22.Location = New System.Drawing.Point(x, Y)
        txtSendRALBETO.Location = New System.Drawing.Point(Label22.Left + Label22.Width + 11, Y)
        cmdSendRALBETO.Location = New System.Drawing.Point(txtSendRALBETO.Left + txtSendRALBETO.Width + 11, Y)
        Y = Y + 26

        label23.Visible = True : txtSendEMail.Visible = True
        Label23.Location = New System.Drawing.Point(x, Y)
        txtSendEMail.Location = New System.Drawing.Point(Label23.Left + Label23.Width + 11, Y)
        cmdSendEMail.Location = New System.Drawing.Point(txtSendEMail.Left + txtSendEMail.Width + 11, Y)
        Y = Y + 26

        Label20.Visible = True : txtEnableEWayBill.Visible = True
        ' The label is re-enabled first, so a disabled state left from an earlier arrangement does
        ' not carry over when e-way bills are enabled.
        label20.Enabled = True
        ' In this single-line If, both statements after Then run only when EnableEwayBill is
        ' False. This row has no button to place.
        If GlobalConstant.ConfGSTVij.EnableEwayBill = False Then Label20.Enabled = False : txtEnableEWayBill.Visible = False
        Label20.Location = New System.Drawing.Point(x, Y)
        txtEnableEWayBill.Location = New System.Drawing.Point(Label20.Left + Label20.Width + 11, Y)
        Y = Y + 26

        Label21.Visible = True : txtEnableQC.Visible = True

        ' QC for stock transfer is offered only when both the quantity system and the
        ' stock-transfer QC flag are on. And evaluates both operands. In every case the label
        ' stays visible, and only its Enabled state and the box and button visibility change.
        If GlobalConstant.ConfInventoryVij.EnableQtySystem = True And GlobalConstant.ConfInventoryVij.udtInvQCModuleDet.EnableStockTransferQC = True Then
            Label21.Visible = True
            label21.Enabled = True
            txtEnableQC.Visible = True
        Else
            Label21.Visible = True
            Label21.Enabled = False
            txtEnableQC.Visible = False
            cmdQC.Visible = False
        End If
        Label21.Location = New System.Drawing.Point(x, Y)
        txtEnableQC.Location = New System.Drawing.Point(Label21.Left + Label21.Width + 11, Y)
        cmdQC.Location = New System.Drawing.Point(txtEnableQC.Left + txtEnableQC.Width + 11, Y)
        Y = Y + 26

        ' The right column begins here with Y1 still at 6, level with the first left-hand row.
        Label7.Visible = True : txtNotionalField.Visible = True
        Label7.Location = New System.Drawing.Point(X2, Y1)
        txtNotionalField.Location = New System.Drawing.Point(Label7.Left + Label7.Width + 11, Y1)
        cmdNotionalField.Location = New System.Drawing.Point(txtNotionalField.Left + txtNotionalField.Width + 11, Y1)
        Y1 = Y1 + 26

        '''''''''''''''For Enable Voucher Notes''''''''''''''''''''''''
        If GlobalConstant.ConfGeneralVij.MaintainNotes = True Then
            label15.Enabled = True
            Label15.Visible = True
            EnableVchNotes.Visible = True
        Else
            label15.Enabled = False
            Label15.Visible = True
            EnableVchNotes.Visible = False
        End If
        Label15.Location = New System.Drawing.Point(X2, Y1)
        EnableVchNotes.Location = New System.Drawing.Point(Label15.Left + Label15.Width + 11, Y1)
        Y1 = Y1 + 26

        lblDefDate.Visible = True : txtDefVchDate.Visible = True
        lblDefDate.Location = New System.Drawing.Point(X2, Y1)
        txtDefVchDate.Location = New System.Drawing.Point(lblDefDate.Left + lblDefDate.Width + 11, Y1)
        Y1 = Y1 + 26

        ' With item-wise discount off, both the discount box and txtSpcItmDis are hidden. With it
        ' on, only txtItmDiscount is made visible, and txtSpcItmDis keeps its previous visibility.
        ' txtSpcItmDis is always positioned after txtItmDiscount.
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
        lblItmDiscount.Location = New System.Drawing.Point(X2, Y1)
        txtItmDiscount.Location = New System.Drawing.Point(lblItmDiscount.Left + lblItmDiscount.Width + 11, Y1)
        txtSpcItmDis.Location = New System.Drawing.Point(txtItmDiscount.Left + txtItmDiscount.Width + 11, Y1)
        Y1 = Y1 + 26

        ' Item-wise markup follows the same pattern as discount. txtSpcItmMarkup is hidden only
        ' when markup is off and otherwise keeps its previous state.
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
        lblItmMark.Location = New System.Drawing.Point(X2, Y1)
        txtItmMarkup.Location = New System.Drawing.Point(lblItmMark.Left + lblItmMark.Width + 11, Y1)
        txtSpcItmMarkup.Location = New System.Drawing.Point(txtItmMarkup.Left + txtItmMarkup.Width + 11, Y1)
        Y1 = Y1 + 26

        lblItmSorting.Visible = True : txtItmSorting.Visible = True
        lblItmSorting.Location = New System.Drawing.Point(X2, Y1)
        txtItmSorting.Location = New System.Drawing.Point(lblItmSorting.Left + lblItmSorting.Width + 11, Y1)
        ' The third control on the sorting row is txtListItemSorting rather than a button. It is
        ' placed from the sorting box's right edge.
        txtListItemSorting.Location = New System.Drawing.Point(txtItmSorting.Left + txtItmSorting.Width + 11, Y1)
        Y1 = Y1 + 26

        Label19.Visible = True : txtPromptCopy.Visible = True
        ' There is no Else here. Outside the NANO edition, Label19 and KpListDefault2 are neither
        ' re-enabled nor shown, so they keep whatever state they already had.
        If GlobalConstant.CurrentEdition = GlobalConstant.NANO_Edition Then
            Label19.Enabled = False
            txtPromptCopy.Visible = False
            KpListDefault2.Visible = False
        End If
        Label19.Location = New System.Drawing.Point(X2, Y1)
        txtPromptCopy.Location = New System.Drawing.Point(Label19.Left + Label19.Width + 11, Y1)
        ' KpListDefault2 is positioned even when hidden, so it lines up correctly if it is shown
        ' later.
        KpListDefault2.Location = New System.Drawing.Point(txtPromptCopy.Left + txtPromptCopy.Width + 11, Y1)
        Y1 = Y1 + 26

        '''''''''''''''For Enable Voucher Image''''''''''''''''''''''''
        If GlobalConstant.ConfGeneralVij.EnableVchImages = True Then
            label16.Enabled = True
            Label16.Visible = True
            txtEnableImage.Visible = True
        Else
            label16.Enabled = False
            Label16.Visible = True
            txtEnableImage.Visible = False
        End If
        Label16.Location = New System.Drawing.Point(X2, Y1)
        txtEnableImage.Location = New System.Drawing.Point(Label16.Left + Label16.Width + 11, Y1)
        cmdEnableImage.Location = New System.Drawing.Point(txtEnableImage.Left + txtEnableImage.Width + 11, Y1)
        Y1 = Y1 + 26

        lblShowGrp.Visible = True : txtShowItmGrp.Visible = True
        ' This row and the next several are shown unconditionally. Each has only a label and a
        ' text box, so no third control is placed.
        lblShowGrp.Location = New System.Drawing.Point(X2, Y1)
        txtShowItmGrp.Location = New System.Drawing.Point(lblShowGrp.Left + lblShowGrp.Width + 11, Y1)
        Y1 = Y1 + 26

        Label6.Visible = True : txtAutoCalculateQty.Visible = True
        Label6.Location = New System.Drawing.Point(X2, Y1)
        txtAutoCalculateQty.Location = New System.Drawing.Point(Label6.Left + Label6.Width + 11, Y1)
        Y1 = Y1 + 26

        lblTransport.Visible = True : txtInputTransport.Visible = True
        lblTransport.Location = New System.Drawing.Point(X2, Y1)
        txtInputTransport.Location = New System.Drawing.Point(lblTransport.Left + lblTransport.Width + 11, Y1)
        Y1 = Y1 + 26

        lblItmMrp.Visible = True : txtInputMRP.Visible = True
        lblItmMrp.Location = New System.Drawing.Point(X2, Y1)
        txtInputMRP.Location = New System.Drawing.Point(lblItmMrp.Left + lblItmMrp.Width + 11, Y1)
        Y1 = Y1 + 26

        lblSkipItm.Visible = True : txtSkipItem.Visible = True
        lblSkipItm.Location = New System.Drawing.Point(X2, Y1)
        txtSkipItem.Location = New System.Drawing.Point(lblSkipItm.Left + lblSkipItm.Width + 11, Y1)
        Y1 = Y1 + 26

        Label13.Visible = True : txtAskSaveVch.Visible = True
        Label13.Location = New System.Drawing.Point(X2, Y1)
        txtAskSaveVch.Location = New System.Drawing.Point(Label13.Left + Label13.Width + 11, Y1)
        Y1 = Y1 + 26

        ' Label24 and txtConsolidateItmPendingRef are always shown and take the next right-hand
        ' slot at Y1 = 370.
        Label24.Visible = True : txtConsolidateItmPendingRef.Visible = True
        Label24.Location = New System.Drawing.Point(X2, Y1)
        txtConsolidateItmPendingRef.Location = New System.Drawing.Point(Label24.Left + Label24.Width + 11, Y1)
        Y1 = Y1 + 26

        ' Job card entry depends on the inventory setting EnableJobCardNo. The label stays visible
        ' in both branches, and only its Enabled state and the text box visibility change.
        If GlobalConstant.ConfInventoryVij.EnableJobCardNo = True Then
            Label25.Visible = True
            Label25.Enabled = True
            txtEnableJobcard.Visible = True
        Else
            Label25.Visible = True
            Label25.Enabled = False
            txtEnableJobcard.Visible = False
        End If

        ' This is the last right-hand row, placed at Y1 = 6 + 15 × 26 = 396.
        Label25.Location = New System.Drawing.Point(X2, Y1)
        txtEnableJobcard.Location = New System.Drawing.Point(Label25.Left + Label25.Width + 11, Y1)
        Y1 = Y1 + 26
    End Sub
End Class
