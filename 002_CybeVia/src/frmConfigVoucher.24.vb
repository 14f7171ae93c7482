' Lays out the voucher-configuration form for two voucher types by showing the settings rows that
' apply and placing each one in code. Each routine walks down one or two columns and builds rows
' the same way. It places a label, then its input box 11 pixels right of the label's right edge,
' then a button 11 pixels further, then steps the row's y by 26. The un-assemble routine fills a
' left column at x 7 and a right column at x 360, while the stock-verification routine fills only
' the left column at x 7. Edition and configuration flags decide whether a row's label is enabled
' and whether its box and button are shown.
Partial Public Class frmConfigVoucher
    Inherits System.Windows.Forms.Form

#Region "Unassemble Section Property"
    ''' <summary>
    ''' Shows and positions the settings rows for an un-assemble voucher. ly1 tracks the next free
    ''' row in the left column and ly2 in the right column, so the two columns are stacked
    ''' independently from the same top y of 6.
    ''' </summary>
    Private Sub Load_Un_Assemble_Voucher()
        Dim ly1, lx As Integer

        ly1 = 6
        Dim ly2 As Integer = 6
        ''LEFT SIDE--
        lx = 7

        ''RIGHT SIDE--
        Dim old_lx As Integer = 360

        ' Every box's x comes from its label's current Left and Width. A label 150 wide at x 7
        ' puts the box at 7+150+11 = 168, so a change to a label's size shifts everything after it
        ' on that row.
        Label3.Visible = True
        txtNoOptFld.Visible = True
        Label3.Location = New Point(lx, ly1)
        txtNoOptFld.Location = New Point(Label3.Left + Label3.Width + 11, ly1)
        cmdNoOfOptFld.Location = New Point(txtNoOptFld.Left + txtNoOptFld.Width + 11, ly1)
        ' Rows are 26 apart, so the left column's labels sit at y 6, 32, 58, 84 and so on, eleven
        ' rows ending at 266.
        ly1 = ly1 + 26

        lblAddFld.Visible = True
        txtAddFld.Visible = True
        lblAddFld.Location = New Point(lx, ly1)
        txtAddFld.Location = New Point(lblAddFld.Left + lblAddFld.Width + 11, ly1)
        cmdAddFld.Location = New Point(txtAddFld.Left + txtAddFld.Width + 11, ly1)
        ly1 = ly1 + 26

        lblItemDescr.Visible = True
        txtItmDesc.Visible = True
        lblItemDescr.Location = New Point(lx, ly1)
        txtItmDesc.Location = New Point(lblItemDescr.Left + lblItemDescr.Width + 11, ly1)
        cmdConfigDesc.Location = New Point(txtItmDesc.Left + txtItmDesc.Width + 11, ly1)

        ly1 = ly1 + 26

        lblAutoRound.Visible = True
        txtAutoRound.Visible = True
        lblAutoRound.Location = New Point(lx, ly1)
        txtAutoRound.Location = New Point(lblAutoRound.Left + lblAutoRound.Width + 11, ly1)
        cmdConfigRndOff.Location = New Point(txtAutoRound.Left + txtAutoRound.Width + 11, ly1)

        ly1 = ly1 + 26

        lblEnableSelnoviaPOS.Visible = True
        txtPOSData.Visible = True
        ' Comparisons chain left to right here, so each side reads as (CurrentEdition = edition) =
        ' True. Or evaluates both sides, which is harmless since both are plain comparisons. In
        ' these two editions the row stays visible but greyed, and its button is hidden.
        If CurrentEdition = NANO_Edition = True Or CurrentEdition = Basic_Edition = True Then
            lblEnableSelnoviaPOS.Enabled = False
            txtPOSData.Enabled = False
            cmdPOS.Visible = False
        Else
            lblEnableSelnoviaPOS.Enabled = True
            txtPOSData.Enabled = True
        End If
        ' The row is positioned whichever edition branch ran, so it always keeps its slot in the
        ' column.
        lblEnableSelnoviaPOS.Location = New Point(lx, ly1)
        txtPOSData.Location = New Point(lblEnableSelnoviaPOS.Left + lblEnableSelnoviaPOS.Width + 11, ly1)
        cmdPOS.Location = New Point(txtPOSData.Left + txtPOSData.Width + 11, ly1)
        ly1 = ly1 + 26

        lblZeroValue.Visible = True
        txtZeroValidation.Visible = True
        lblZeroValue.Location = New Point(lx, ly1)
        txtZeroValidation.Location = New Point(lblZeroValue.Left + lblZeroValue.Width + 11, ly1)
        cmdZeroValidation.Location = New Point(txtZeroValidation.Left + txtZeroValidation.Width + 11, ly1)
        ly1 = ly1 + 26

        lblPrintAfterSaving.Visible = True
        txtPrintSalesInv.Visible = True
        ' The label text is assigned before the box is placed, so the box's x reads the label
        ' width as it stands after the text change. This label is shared with other voucher types,
        ' hence the per-type caption.
        lblPrintAfterSaving.Text = "Print Un-Assemble After Saving"
        lblPrintAfterSaving.Location = New Point(lx, ly1)
        txtPrintSalesInv.Location = New Point(lblPrintAfterSaving.Left + lblPrintAfterSaving.Width + 11, ly1)
        cmdPrintInvASave.Location = New Point(txtPrintSalesInv.Left + txtPrintSalesInv.Width + 11, ly1)

        ly1 = ly1 + 26

        lblPrintBarcode.Visible = True
        txtPrintItmBarcode.Visible = True
        ' In this edition the text box itself is hidden rather than disabled, leaving only the
        ' greyed label in the row.
        If CurrentEdition = NANO_Edition = True Then
            lblPrintBarcode.Enabled = False
            txtPrintItmBarcode.Visible = False
            cmdPrintBarcode.Visible = False

        Else
            lblPrintBarcode.Enabled = True
            txtPrintItmBarcode.Visible = True
        End If
        ' Caption set before positioning for the same reason as the print-after-saving row above.
        lblPrintBarcode.Text = "Print Item Barcode After Saving"
        lblPrintBarcode.Location = New Point(lx, ly1)
        txtPrintItmBarcode.Location = New Point(lblPrintBarcode.Left + lblPrintBarcode.Width + 11, ly1)
        cmdPrintBarcode.Location = New Point(txtPrintItmBarcode.Left + txtPrintItmBarcode.Width + 11, ly1)
        ly1 = ly1 + 26

        Label27.Visible = False ' Accounts printing is no longer used here, so it stays hidden
        txtPrintAccount.Visible = False
        cmdPrintAccounts.Visible = False
        lblInvVchPrint.Visible = True
        txtPrintInvent.Visible = True
        lblInvVchPrint.Location = New Point(lx, ly1)
        txtPrintInvent.Location = New Point(lblInvVchPrint.Left + lblInvVchPrint.Width + 11, ly1)
        cmdPrintInventory.Location = New Point(txtPrintInvent.Left + txtPrintInvent.Width + 11, ly1)

        ly1 = ly1 + 26

        Label22.Visible = True
        txtSendRALBETO.Visible = True
        Label22.Location = New Point(lx, ly1)
        txtSendRALBETO.Location = New Point(Label22.Left + Label22.Width + 11, ly1)
        cmdSendRALBETO.Location = New Point(txtSendRALBETO.Left + txtSendRALBETO.Width + 11, ly1)

        ly1 = ly1 + 26

        Label23.Visible = True
        txtSendEMail.Visible = True
        Label23.Location = New Point(lx, ly1)
        txtSendEMail.Location = New Point(Label23.Left + Label23.Width + 11, ly1)
        cmdSendEMail.Location = New Point(txtSendEMail.Left + txtSendEMail.Width + 11, ly1)

        ly1 = ly1 + 26
        ' The notional-field row opens the right column at ly2 = 6, level with the first left-side
        ' row. The ly1 step just above only advances the left counter.
        Label7.Visible = True
        txtNotionalField.Visible = True
        Label7.Location = New Point(old_lx, ly2)
        txtNotionalField.Location = New Point(Label7.Left + Label7.Width + 11, ly2)
        cmdNotionalField.Location = New Point(txtNotionalField.Left + txtNotionalField.Width + 11, ly2)
        ''RIGHT SIDE--
        ly2 = ly2 + 26
        ' When notes are off, the label stays visible but disabled and its control is hidden. The
        ' row still occupies its slot, so rows below keep their y positions.
        If ConfGeneralVij.MaintainNotes = True Then
            Label15.Enabled = True
            Label15.Visible = True
            EnableVchNotes.Visible = True

        Else
            Label15.Enabled = False
            Label15.Visible = True
            EnableVchNotes.Visible = False
        End If
        Label15.Location = New Point(old_lx, ly2)
        EnableVchNotes.Location = New Point(Label15.Left + Label15.Width + 11, ly2)

        ly2 = ly2 + 26

        lblDefDate.Visible = True
        txtDefVchDate.Visible = True
        lblDefDate.Location = New Point(old_lx, ly2)
        txtDefVchDate.Location = New Point(lblDefDate.Left + lblDefDate.Width + 11, ly2)
        ly2 = ly2 + 26

        ' With item-wise discount off, both discount boxes are hidden. With it on, only
        ' txtItmDiscount is shown here and txtSpcItmDis keeps whatever visibility it had.
        If ConfInventoryVij.EnableItemWiseDiscount = True Then
            lblItmDiscount.Enabled = True
            lblItmDiscount.Visible = True
            txtItmDiscount.Visible = True
        Else
            lblItmDiscount.Enabled = False
            lblItmDiscount.Visible = True
            txtItmDiscount.Visible = False
            txtSpcItmDis.Visible = False
        End If
        ' The second discount box is placed 11 pixels right of the first, so this row has two
        ' inputs and no button.
        lblItmDiscount.Location = New Point(old_lx, ly2)
        txtItmDiscount.Location = New Point(lblItmDiscount.Left + lblItmDiscount.Width + 11, ly2)
        txtSpcItmDis.Location = New Point(txtItmDiscount.Left + txtItmDiscount.Width + 11, ly2)
        ly2 = ly2 + 26

        ' Same pattern as the discount row: off hides both markup boxes, on shows only
        ' txtItmMarkup.
        If ConfInventoryVij.EnableItemWiseMarkup = True Then
            lblItmMark.Enabled = True
            lblItmMark.Visible = True
            txtItmMarkup.Visible = True
        Else
            lblItmMark.Enabled = False
            lblItmMark.Visible = True
            txtItmMarkup.Visible = False
            txtSpcItmMarkup.Visible = False
        End If
        lblItmMark.Location = New Point(old_lx, ly2)
        txtItmMarkup.Location = New Point(lblItmMark.Left + lblItmMark.Width + 11, ly2)
        txtSpcItmMarkup.Location = New Point(txtItmMarkup.Left + txtItmMarkup.Width + 11, ly2)
        ly2 = ly2 + 26

        lblItmSorting.Visible = True
        txtItmSorting.Visible = True
        lblItmSorting.Location = New Point(old_lx, ly2)
        txtItmSorting.Location = New Point(lblItmSorting.Left + lblItmSorting.Width + 11, ly2)
        ' txtListItemSorting takes the button slot on this row; its visibility is not set here.
        txtListItemSorting.Location = New Point(txtItmSorting.Left + txtItmSorting.Width + 11, ly2)
        ly2 = ly2 + 26

        Label19.Visible = True
        txtPromptCopy.Visible = True
        ' There is no Else branch, so outside this edition Label19 keeps its prior Enabled state.
        ' txtPromptCopy was already made visible just above.
        If CurrentEdition = NANO_Edition = True Then
            Label19.Enabled = False
            txtPromptCopy.Visible = False
            KpListDefault2.Visible = False
        End If
        Label19.Location = New Point(old_lx, ly2)
        txtPromptCopy.Location = New Point(Label19.Left + Label19.Width + 11, ly2)
        KpListDefault2.Location = New Point(txtPromptCopy.Left + txtPromptCopy.Width + 11, ly2)
        ly2 = ly2 + 26
        ' Same show-disabled-label pattern as the notes row, here driven by the voucher-images
        ' setting. cmdEnableImage is positioned regardless of the branch taken.
        If ConfGeneralVij.EnableVchImages = True Then
            Label16.Enabled = True
            Label16.Visible = True
            txtEnableImage.Visible = True

        Else
            Label16.Enabled = False
            Label16.Visible = True
            txtEnableImage.Visible = False
        End If
        Label16.Location = New Point(old_lx, ly2)
        txtEnableImage.Location = New Point(Label16.Left + Label16.Width + 11, ly2)
        cmdEnableImage.Location = New Point(txtEnableImage.Left + txtEnableImage.Width + 11, ly2)
        ly2 = ly2 + 26

        lblShowGrp.Visible = True
        txtShowItmGrp.Visible = True
        lblShowGrp.Location = New Point(old_lx, ly2)
        txtShowItmGrp.Location = New Point(lblShowGrp.Left + lblShowGrp.Width + 11, ly2)
        ly2 = ly2 + 26

        Label6.Visible = True
        txtAutoCalculateQty.Visible = True
        Label6.Location = New Point(old_lx, ly2)
        txtAutoCalculateQty.Location = New Point(Label6.Left + Label6.Width + 11, ly2)

        ly2 = ly2 + 26

        lblTransport.Visible = True
        txtInputTransport.Visible = True
        lblTransport.Location = New Point(old_lx, ly2)
        txtInputTransport.Location = New Point(lblTransport.Left + lblTransport.Width + 11, ly2)
        ly2 = ly2 + 26

        lblItmMrp.Visible = True
        txtInputMRP.Visible = True
        lblItmMrp.Location = New Point(old_lx, ly2)
        txtInputMRP.Location = New Point(lblItmMrp.Left + lblItmMrp.Width + 11, ly2)
        ly2 = ly2 + 26

        lblSkipItm.Visible = True
        txtSkipItem.Visible = True
        lblSkipItm.Location = New Point(old_lx, ly2)
        txtSkipItem.Location = New Point(lblSkipItm.Left + lblSkipItm.Width + 11, ly2)
        ly2 = ly2 + 26

        Label13.Visible = True
        txtAskSaveVch.Visible = True
        Label13.Location = New Point(old_lx, ly2)
        txtAskSaveVch.Location = New Point(Label13.Left + Label13.Width + 11, ly2)
        ly2 = ly2 + 26

        Label24.Visible = True
        txtConsolidateItmPendingRef.Visible = True
        Label24.Location = New Point(old_lx, ly2)
        txtConsolidateItmPendingRef.Location = New Point(Label24.Left + Label24.Width + 11, ly2)
        ly2 = ly2 + 26

        ' The job-card row is the sixteenth right-side row, landing at y 6+15×26 = 396.
        If ConfInventoryVij.EnableJobCardNo = True Then
            Label25.Visible = True
            Label25.Enabled = True
            txtEnableJobcard.Visible = True
        Else
            Label25.Visible = True
            Label25.Enabled = False
            txtEnableJobcard.Visible = False
        End If
        Label25.Location = New Point(old_lx, ly2)
        txtEnableJobcard.Location = New Point(Label25.Left + Label25.Width + 11, ly2)
        ly2 = ly2 + 26

    End Sub

#End Region

#Region "Stock Verification Property"
    ''' <summary>
    ''' Shows and positions the settings rows for a stock-verification voucher in the left column
    ''' only. It never hides other rows, so any control not listed here keeps the visibility it
    ''' already had.
    ''' </summary>
    Private Sub Load_Stock_Verification()
        Dim ly1, lx As Integer

        ly1 = 6
        Dim ly2 As Integer = 6
        ''LEFT SIDE--
        lx = 7

        ''RIGHT SIDE--
        Dim old_lx As Integer = 360


        Label3.Visible = True
        txtNoOptFld.Visible = True
        Label3.Location = New Point(lx, ly1)
        txtNoOptFld.Location = New Point(Label3.Left + Label3.Width + 11, ly1)
        cmdNoOfOptFld.Location = New Point(txtNoOptFld.Left + txtNoOptFld.Width + 11, ly1)
        ly1 = ly1 + 26

        lblAddFld.Visible = True
        txtAddFld.Visible = True
        lblAddFld.Location = New Point(lx, ly1)
        txtAddFld.Location = New Point(lblAddFld.Left + lblAddFld.Width + 11, ly1)
        cmdAddFld.Location = New Point(txtAddFld.Left + txtAddFld.Width + 11, ly1)
        ly1 = ly1 + 26

        lblItemDescr.Visible = True
        txtItmDesc.Visible = True
        lblItemDescr.Location = New Point(lx, ly1)
        txtItmDesc.Location = New Point(lblItemDescr.Left + lblItemDescr.Width + 11, ly1)
        cmdConfigDesc.Location = New Point(txtItmDesc.Left + txtItmDesc.Width + 11, ly1)

        ly1 = ly1 + 26

        lblEnableSelnoviaPOS.Visible = True
        txtPOSData.Visible = True
        ' Same edition gate as the un-assemble layout: the POS row is greyed and its button hidden
        ' in these two editions.
        If CurrentEdition = NANO_Edition = True Or CurrentEdition = Basic_Edition = True Then
            lblEnableSelnoviaPOS.Enabled = False
            txtPOSData.Enabled = False
            cmdPOS.Visible = False
        Else
            lblEnableSelnoviaPOS.Enabled = True
            txtPOSData.Enabled = True
        End If
        lblEnableSelnoviaPOS.Location = New Point(lx, ly1)
        txtPOSData.Location = New Point(lblEnableSelnoviaPOS.Left + lblEnableSelnoviaPOS.Width + 11, ly1)
        cmdPOS.Location = New Point(txtPOSData.Left + txtPOSData.Width + 11, ly1)
        ly1 = ly1 + 26

        lblPrintBarcode.Visible = True
        txtPrintItmBarcode.Visible = True
        ' In this edition the barcode box and button are hidden and the label is disabled; in the
        ' other editions the box is shown.
        If CurrentEdition = NANO_Edition = True Then
            lblPrintBarcode.Enabled = False
            txtPrintItmBarcode.Visible = False
            cmdPrintBarcode.Visible = False

        Else
            lblPrintBarcode.Enabled = True
            txtPrintItmBarcode.Visible = True
        End If
        lblPrintBarcode.Text = "Print Item Barcode After Saving"
        lblPrintBarcode.Location = New Point(lx, ly1)
        txtPrintItmBarcode.Location = New Point(lblPrintBarcode.Left + lblPrintBarcode.Width + 11, ly1)
        cmdPrintBarcode.Location = New Point(txtPrintItmBarcode.Left + txtPrintItmBarcode.Width + 11, ly1)
        ly1 = ly1 + 26

        lblInvVchPrint.Visible = True
        txtPrintInvent.Visible = True
        lblInvVchPrint.Location = New Point(lx, ly1)
        txtPrintInvent.Location = New Point(lblInvVchPrint.Left + lblInvVchPrint.Width + 11, ly1)
        cmdPrintInventory.Location = New Point(txtPrintInvent.Left + txtPrintInvent.Width + 11, ly1)

        ly1 = ly1 + 26

        lblDefDate.Visible = True
        txtDefVchDate.Visible = True
        ' These rows borrow labels from the right column of the un-assemble layout. Fixing their
        ' size to 230×20 aligns their boxes at x 7+230+11 = 248, whatever size the labels had
        ' before. The size is set before the box is placed, since the box's x reads the label's
        ' width.
        lblDefDate.Size = New Point(230, 20)
        lblDefDate.Location = New Point(lx, ly1)
        txtDefVchDate.Location = New Point(lblDefDate.Left + lblDefDate.Width + 11, ly1)

        ly1 = ly1 + 26

        lblShowGrp.Visible = True
        txtShowItmGrp.Visible = True
        lblShowGrp.Size = New Point(230, 20)
        ' Row y values so far run 6, 32, 58, 84, 110, 136, 162, so this group row lands at 188 and
        ' the last row at 214.
        lblShowGrp.Location = New Point(lx, ly1)
        txtShowItmGrp.Location = New Point(lblShowGrp.Left + lblShowGrp.Width + 11, ly1)
        ly1 = ly1 + 26

        Label13.Visible = True
        txtAskSaveVch.Visible = True
        Label13.Size = New Point(230, 20)
        Label13.Location = New Point(lx, ly1)
        txtAskSaveVch.Location = New Point(Label13.Left + Label13.Width + 11, ly1)
        ly1 = ly1 + 26

    End Sub
#End Region
End Class
