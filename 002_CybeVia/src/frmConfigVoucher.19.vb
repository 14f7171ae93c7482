' Lays out the voucher configuration form for two voucher kinds by showing, enabling, relabeling
' and positioning a shared set of labels, option fields and buttons. Each routine keeps a running
' row offset that starts at 6 and grows by 26 per option row. Each label goes at its column's x,
' its field 11 pixels past the label's right edge, and any button 11 pixels past the field.
' Load_Credit_Note fills one column at x 7, while Internal_Challan_Issue fills a first column at x
' 7 and a second at x 360. Global configuration flags and the current edition decide which fields
' are shown or enabled.
Partial Public Class frmConfigVoucher
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Builds the single-column credit-note layout. Rows run down from y 6 in steps of 26, so the
    ''' eleven rows land at y 6, 32, 58 and so on up to 266. Every row is placed even when its field
    ''' is hidden, which keeps later rows at fixed offsets.
    ''' </summary>
    Private Sub Load_Credit_Note()
        ' Running y of the current row. Each block reads it for its controls and then advances it
        ' by 26, so every block must advance it exactly once after placing its controls.
        Dim lblMaxRowPosStatic As Integer = 6
        ' Fixed x of the only column; every label in this routine starts here.
        Dim lblMaxColPosStatic As Integer = 7
        'this config voucher is used for Sales Credit Note also

        Label3.Visible = True
        txtNoOptFld.Visible = True
        Label3.Location = New Point(lblMaxColPosStatic, lblMaxRowPosStatic)
        ' The field's x depends on the label's current Left and Width, so the label must be
        ' positioned first. A wider label pushes the field and its button further right.
        txtNoOptFld.Location = New Point(Label3.Left + Label3.Width + 11, lblMaxRowPosStatic)
        cmdNoOfOptFld.Location = New Point(txtNoOptFld.Left + txtNoOptFld.Width + 11, lblMaxRowPosStatic)
        lblMaxRowPosStatic += 26

        lblPrintAfterSaving.Visible = True
        txtPrintSalesInv.Visible = True
        ' lblPrintAfterSaving and txtPrintSalesInv are shared with the challan layout, so the
        ' caption is rewritten on each call. It is set before the field is placed because, when
        ' the label auto-sizes, the new text changes the Width used for the field's x.
        lblPrintAfterSaving.Text = "Print Credit Note After Saving"
        lblPrintAfterSaving.Location = New Point(lblMaxColPosStatic, lblMaxRowPosStatic)
        txtPrintSalesInv.Location = New Point(lblPrintAfterSaving.Left + lblPrintAfterSaving.Width + 11, lblMaxRowPosStatic)
        cmdPrintInvASave.Location = New Point(txtPrintSalesInv.Left + txtPrintSalesInv.Width + 11, lblMaxRowPosStatic)
        lblMaxRowPosStatic += 26

        lblPrintBarcode.Visible = True
        txtPrintItmBarcode.Visible = True
        ' The barcode label and field are reused here for a deposit slip option, with the caption
        ' replaced the same way.
        lblPrintBarcode.Text = "Print Deposit Slip After Saving"
        lblPrintBarcode.Location = New Point(lblMaxColPosStatic, lblMaxRowPosStatic)
        txtPrintItmBarcode.Location = New Point(lblPrintBarcode.Left + lblPrintBarcode.Width + 11, lblMaxRowPosStatic)
        cmdPrintBarcode.Location = New Point(txtPrintItmBarcode.Left + txtPrintItmBarcode.Width + 11, lblMaxRowPosStatic)
        lblMaxRowPosStatic += 26

        Label27.Visible = True
        txtPrintAccount.Visible = True
        Label27.Location = New Point(lblMaxColPosStatic, lblMaxRowPosStatic)
        txtPrintAccount.Location = New Point(Label27.Left + Label27.Width + 11, lblMaxRowPosStatic)
        cmdPrintAccounts.Location = New Point(txtPrintAccount.Left + txtPrintAccount.Width + 11, lblMaxRowPosStatic)
        lblMaxRowPosStatic += 26

        Label22.Visible = True
        txtSendRALBETO.Visible = True
        Label22.Location = New Point(lblMaxColPosStatic, lblMaxRowPosStatic)
        txtSendRALBETO.Location = New Point(Label22.Left + Label22.Width + 11, lblMaxRowPosStatic)
        cmdSendRALBETO.Location = New Point(txtSendRALBETO.Left + txtSendRALBETO.Width + 11, lblMaxRowPosStatic)
        lblMaxRowPosStatic += 26

        Label23.Visible = True
        txtSendEMail.Visible = True
        Label23.Location = New Point(lblMaxColPosStatic, lblMaxRowPosStatic)
        txtSendEMail.Location = New Point(Label23.Left + Label23.Width + 11, lblMaxRowPosStatic)
        cmdSendEMail.Location = New Point(txtSendEMail.Left + txtSendEMail.Width + 11, lblMaxRowPosStatic)
        lblMaxRowPosStatic += 26

        Label18.Visible = True
        txtEnableEInvoice.Visible = True
        Label18.Enabled = True
        ' Label18 is enabled unconditionally first, so a disable left over from an earlier layout
        ' does not persist. When e-invoicing is off, the label stays visible but disabled and only
        ' the field is hidden, so the row still takes its slot.
        If GlobalConstant.ConfGSTVij.EnableEInvoice = False Then
            Label18.Enabled = False
            txtEnableEInvoice.Visible = False
        End If
        Label18.Location = New Point(lblMaxColPosStatic, lblMaxRowPosStatic)
        txtEnableEInvoice.Location = New Point(Label18.Left + Label18.Width + 11, lblMaxRowPosStatic)
        lblMaxRowPosStatic += 26

        Label14.Visible = True
        ' This row has no button, so only the label and the field are placed.
        EnableBankInstument.Visible = True
        Label14.Location = New Point(lblMaxColPosStatic, lblMaxRowPosStatic)
        EnableBankInstument.Location = New Point(Label14.Left + Label14.Width + 11, lblMaxRowPosStatic)
        lblMaxRowPosStatic += 26

        ' The label is shown in both branches. Only its enabled state and the field's visibility
        ' follow the MaintainNotes flag.
        If GlobalConstant.ConfGeneralVij.MaintainNotes = True Then
            Label15.Enabled = True
            Label15.Visible = True
            EnableVchNotes.Visible = True
        Else
            Label15.Enabled = False
            Label15.Visible = True
            EnableVchNotes.Visible = False
        End If
        ' Fixing the label width at 230 fixes the field's x: 7 + 230 + 11 puts EnableVchNotes at x
        ' 248. The size must be set before the field is positioned because that calculation reads
        ' Label15.Width.
        Label15.Size = New Point(230, 20)
        Label15.Location = New Point(lblMaxColPosStatic, lblMaxRowPosStatic)
        EnableVchNotes.Location = New Point(Label15.Left + Label15.Width + 11, lblMaxRowPosStatic)
        lblMaxRowPosStatic += 26

        lblDefDate.Visible = True
        txtDefVchDate.Visible = True
        ' The same 230 width places txtDefVchDate at x 248 too, lining it up with the notes field
        ' above.
        lblDefDate.Size = New Point(230, 20)
        lblDefDate.Location = New Point(lblMaxColPosStatic, lblMaxRowPosStatic)
        txtDefVchDate.Location = New Point(lblDefDate.Left + lblDefDate.Width + 11, lblMaxRowPosStatic)
        lblMaxRowPosStatic += 26

        ' The image row follows the notes pattern, keyed on EnableVchImages. cmdEnableImage is
        ' repositioned in both cases, but its visibility is not changed here.
        If GlobalConstant.ConfGeneralVij.EnableVchImages = True Then
            Label16.Enabled = True
            Label16.Visible = True
            txtEnableImage.Visible = True
        Else
            Label16.Enabled = False
            Label16.Visible = True
            txtEnableImage.Visible = False
        End If
        Label16.Size = New Point(230, 20)
        Label16.Location = New Point(lblMaxColPosStatic, lblMaxRowPosStatic)
        txtEnableImage.Location = New Point(Label16.Left + Label16.Width + 11, lblMaxRowPosStatic)
        cmdEnableImage.Location = New Point(txtEnableImage.Left + txtEnableImage.Width + 11, lblMaxRowPosStatic)
        lblMaxRowPosStatic += 26

        Label13.Visible = True
        txtAskSaveVch.Visible = True
        ' The width is fixed at 230 like the rows above, so txtAskSaveVch also lands at x 248.
        Label13.Size = New Point(230, 20)
        Label13.Location = New Point(lblMaxColPosStatic, lblMaxRowPosStatic)
        txtAskSaveVch.Location = New Point(Label13.Left + Label13.Width + 11, lblMaxRowPosStatic)
        lblMaxRowPosStatic += 26
    End Sub

    ''' <summary>
    ''' Builds the two-column internal challan issue layout. The Dynamic pair tracks the first
    ''' column at x 7 and the Static pair the second column at x 360. Both start at y 6 and advance
    ''' by 26 independently, so row n of either column, counted from 0, sits at y 6 + 26 × n; row 3,
    ''' for example, is at y 84.
    ''' </summary>
    Private Sub Internal_Challan_Issue()
        Dim lblMaxRowPosStatic As Integer = 6
        ' x of the second column.
        Dim lblMaxColPosStatic As Integer = 360

        ' x and y of the first column, which holds the print, send and e-way bill options.
        Dim lblMaxColPosDynamic As Integer = 7
        Dim lblMaxRowPosDynamic As Integer = 6

        Label3.Visible = True
        txtNoOptFld.Visible = True
        Label3.Location = New Point(lblMaxColPosDynamic, lblMaxRowPosDynamic)
        txtNoOptFld.Location = New Point(Label3.Left + Label3.Width + 11, lblMaxRowPosDynamic)
        cmdNoOfOptFld.Location = New Point(txtNoOptFld.Left + txtNoOptFld.Width + 11, lblMaxRowPosDynamic)
        lblMaxRowPosDynamic += 26

        lblAddFld.Visible = True
        txtAddFld.Visible = True
        lblAddFld.Location = New Point(lblMaxColPosDynamic, lblMaxRowPosDynamic)
        txtAddFld.Location = New Point(lblAddFld.Left + lblAddFld.Width + 11, lblMaxRowPosDynamic)
        cmdAddFld.Location = New Point(txtAddFld.Left + txtAddFld.Width + 11, lblMaxRowPosDynamic)
        lblMaxRowPosDynamic += 26

        lblItemDescr.Visible = True
        txtItmDesc.Visible = True
        lblItemDescr.Location = New Point(lblMaxColPosDynamic, lblMaxRowPosDynamic)
        txtItmDesc.Location = New Point(lblItemDescr.Left + lblItemDescr.Width + 11, lblMaxRowPosDynamic)
        cmdConfigDesc.Location = New Point(txtItmDesc.Left + txtItmDesc.Width + 11, lblMaxRowPosDynamic)
        lblMaxRowPosDynamic += 26

        lblAutoRound.Visible = True
        txtAutoRound.Visible = True
        lblAutoRound.Location = New Point(lblMaxColPosDynamic, lblMaxRowPosDynamic)
        txtAutoRound.Location = New Point(lblAutoRound.Left + lblAutoRound.Width + 11, lblMaxRowPosDynamic)
        cmdConfigRndOff.Location = New Point(txtAutoRound.Left + txtAutoRound.Width + 11, lblMaxRowPosDynamic)
        lblMaxRowPosDynamic += 26

        lblEnableSelnoviaPOS.Visible = True
        txtPOSData.Visible = True
        ' For the NANO and Basic editions the POS label and field are disabled and the button is
        ' hidden. Other editions enable the label and field but leave cmdPOS visibility as it
        ' already was, so this branch never shows the button again.
        If GlobalConstant.CurrentEdition = GlobalConstant.NANO_Edition Or GlobalConstant.CurrentEdition = GlobalConstant.Basic_Edition Then
            lblEnableSelnoviaPOS.Enabled = False
            txtPOSData.Enabled = False
            cmdPOS.Visible = False
        Else
            lblEnableSelnoviaPOS.Enabled = True
            txtPOSData.Enabled = True
        End If
        lblEnableSelnoviaPOS.Location = New Point(lblMaxColPosDynamic, lblMaxRowPosDynamic)
        txtPOSData.Location = New Point(lblEnableSelnoviaPOS.Left + lblEnableSelnoviaPOS.Width + 11, lblMaxRowPosDynamic)
        cmdPOS.Location = New Point(txtPOSData.Left + txtPOSData.Width + 11, lblMaxRowPosDynamic)
        lblMaxRowPosDynamic += 26

        lblZeroValue.Visible = True
        txtZeroValidation.Visible = True
        lblZeroValue.Location = New Point(lblMaxColPosDynamic, lblMaxRowPosDynamic)
        txtZeroValidation.Location = New Point(lblZeroValue.Left + lblZeroValue.Width + 11, lblMaxRowPosDynamic)
        cmdZeroValidation.Location = New Point(txtZeroValidation.Left + txtZeroValidation.Width + 11, lblMaxRowPosDynamic)
        lblMaxRowPosDynamic += 26

        lblPrintAfterSaving.Visible = True
        txtPrintSalesInv.Visible = True
        ' This is the shared label from the credit-note layout, given this voucher's caption
        ' before its width is used to place the field.
        lblPrintAfterSaving.Text = "Print Internal Challan Issue After Saving"
        lblPrintAfterSaving.Location = New Point(lblMaxColPosDynamic, lblMaxRowPosDynamic)
        txtPrintSalesInv.Location = New Point(lblPrintAfterSaving.Left + lblPrintAfterSaving.Width + 11, lblMaxRowPosDynamic)
        cmdPrintInvASave.Location = New Point(txtPrintSalesInv.Left + txtPrintSalesInv.Width + 11, lblMaxRowPosDynamic)
        lblMaxRowPosDynamic += 26

        lblPrintBarcode.Visible = True
        txtPrintItmBarcode.Visible = True
        ' In the NANO edition the barcode label is disabled and the field and button are hidden.
        ' Otherwise the label is enabled and the field shown, but cmdPrintBarcode visibility is
        ' not set.
        If GlobalConstant.CurrentEdition = GlobalConstant.NANO_Edition Then
            lblPrintBarcode.Enabled = False
            txtPrintItmBarcode.Visible = False
            cmdPrintBarcode.Visible = False
        Else
            lblPrintBarcode.Enabled = True
            txtPrintItmBarcode.Visible = True
        End If
        ' The caption is set on each call because the credit-note layout turns this label into a
        ' deposit slip option.
        lblPrintBarcode.Text = "Print Item Barcode After Saving"
        lblPrintBarcode.Location = New Point(lblMaxColPosDynamic, lblMaxRowPosDynamic)
        txtPrintItmBarcode.Location = New Point(lblPrintBarcode.Left + lblPrintBarcode.Width + 11, lblMaxRowPosDynamic)
        cmdPrintBarcode.Location = New Point(txtPrintItmBarcode.Left + txtPrintItmBarcode.Width + 11, lblMaxRowPosDynamic)
        lblMaxRowPosDynamic += 26

        Label27.Visible = True
        txtPrintAccount.Visible = True
        Label27.Location = New Point(lblMaxColPosDynamic, lblMaxRowPosDynamic)
        txtPrintAccount.Location = New Point(Label27.Left + Label27.Width + 11, lblMaxRowPosDynamic)
        cmdPrintAccounts.Location = New Point(txtPrintAccount.Left + txtPrintAccount.Width + 11, lblMaxRowPosDynamic)
        lblMaxRowPosDynamic += 26


        lblInvVchPrint.Visible = True
        txtPrintInvent.Visible = True
        lblInvVchPrint.Location = New Point(lblMaxColPosDynamic, lblMaxRowPosDynamic)
        txtPrintInvent.Location = New Point(lblInvVchPrint.Left + lblInvVchPrint.Width + 11, lblMaxRowPosDynamic)
        cmdPrintInventory.Location = New Point(txtPrintInvent.Left + txtPrintInvent.Width + 11, lblMaxRowPosDynamic)
        lblMaxRowPosDynamic += 26

        Label22.Visible = True
        txtSendRALBETO.Visible = True
        Label22.Location = New Point(lblMaxColPosDynamic, lblMaxRowPosDynamic)
        txtSendRALBETO.Location = New Point(Label22.Left + Label22.Width + 11, lblMaxRowPosDynamic)
        cmdSendRALBETO.Location = New Point(txtSendRALBETO.Left + txtSendRALBETO.Width + 11, lblMaxRowPosDynamic)
        lblMaxRowPosDynamic += 26

        Label23.Visible = True
        txtSendEMail.Visible = True
        Label23.Location = New Point(lblMaxColPosDynamic, lblMaxRowPosDynamic)
        txtSendEMail.Location = New Point(Label23.Left + Label23.Width + 11, lblMaxRowPosDynamic)
        cmdSendEMail.Location = New Point(txtSendEMail.Left + txtSendEMail.Width + 11, lblMaxRowPosDynamic)
        lblMaxRowPosDynamic += 26

        Label20.Visible = True
        txtEnableEWayBill.Visible = True
        Label20.Enabled = True
        ' Label20 is enabled first and disabled only when e-way bills are off. In that case the
        ' field is hidden but the row is kept, as the thirteenth first-column row at y 318.
        If GlobalConstant.ConfGSTVij.EnableEwayBill = False Then
            Label20.Enabled = False
            txtEnableEWayBill.Visible = False
        End If
        Label20.Location = New Point(lblMaxColPosDynamic, lblMaxRowPosDynamic)
        txtEnableEWayBill.Location = New Point(Label20.Left + Label20.Width + 11, lblMaxRowPosDynamic)
        lblMaxRowPosDynamic += 26

        ' The QC option is hidden without using a row, so the first column ends with the e-way
        ' bill row.
        Label21.Visible = False
        txtEnableQC.Visible = False

        'SECOND COLUMN

        Label7.Visible = True
        txtNotionalField.Visible = True
        ' Second-column rows use the Static pair and start again at y 6, beside the first column's
        ' top row.
        Label7.Location = New Point(lblMaxColPosStatic, lblMaxRowPosStatic)
        txtNotionalField.Location = New Point(Label7.Left + Label7.Width + 11, lblMaxRowPosStatic)
        cmdNotionalField.Location = New Point(txtNotionalField.Left + txtNotionalField.Width + 11, lblMaxRowPosStatic)
        lblMaxRowPosStatic += 26

        If GlobalConstant.ConfGeneralVij.MaintainNotes = True Then
            Label15.Enabled = True
            Label15.Visible = True
            EnableVchNotes.Visible = True
        Else
            Label15.Enabled = False
            Label15.Visible = True
            EnableVchNotes.Visible = False
        End If
        ' Unlike the credit-note layout, Label15 is not resized here, so the field's x depends on
        ' whatever width the label already has.
        Label15.Location = New Point(lblMaxColPosStatic, lblMaxRowPosStatic)
        EnableVchNotes.Location = New Point(Label15.Left + Label15.Width + 11, lblMaxRowPosStatic)
        lblMaxRowPosStatic += 26

        lblDefDate.Visible = True
        txtDefVchDate.Visible = True
        lblDefDate.Location = New Point(lblMaxColPosStatic, lblMaxRowPosStatic)
        txtDefVchDate.Location = New Point(lblDefDate.Left + lblDefDate.Width + 11, lblMaxRowPosStatic)
        lblMaxRowPosStatic += 26

        ' When item-wise discount is off, both txtItmDiscount and its companion txtSpcItmDis are
        ' hidden. When it is on, only txtItmDiscount is shown and txtSpcItmDis keeps its current
        ' visibility.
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
        lblItmDiscount.Location = New Point(lblMaxColPosStatic, lblMaxRowPosStatic)
        txtItmDiscount.Location = New Point(lblItmDiscount.Left + lblItmDiscount.Width + 11, lblMaxRowPosStatic)
        ' The companion field is positioned off txtItmDiscount even while hidden, taking the third
        ' slot on the row.
        txtSpcItmDis.Location = New Point(txtItmDiscount.Left + txtItmDiscount.Width + 11, lblMaxRowPosStatic)
        lblMaxRowPosStatic += 26

        ' The markup row mirrors the discount row, with txtSpcItmMarkup as the companion field.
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
        lblItmMark.Location = New Point(lblMaxColPosStatic, lblMaxRowPosStatic)
        txtItmMarkup.Location = New Point(lblItmMark.Left + lblItmMark.Width + 11, lblMaxRowPosStatic)
        txtSpcItmMarkup.Location = New Point(txtItmMarkup.Left + txtItmMarkup.Width + 11, lblMaxRowPosStatic)
        lblMaxRowPosStatic += 26

        lblItmSorting.Visible = True
        txtItmSorting.Visible = True
        lblItmSorting.Location = New Point(lblMaxColPosStatic, lblMaxRowPosStatic)
        txtItmSorting.Location = New Point(lblItmSorting.Left + lblItmSorting.Width + 11, lblMaxRowPosStatic)
        ' txtListItemSorting takes the third slot on this row; only its position is set.
        txtListItemSorting.Location = New Point(txtItmSorting.Left + txtItmSorting.Width + 11, lblMaxRowPosStatic)
        lblMaxRowPosStatic += 26

        Label19.Visible = True
        txtPromptCopy.Visible = True
        ' There is no Else branch. Outside NANO, Label19's enabled state and KpListDefault2's
        ' visibility stay as they were, while txtPromptCopy is already visible from the line
        ' above.
        If GlobalConstant.CurrentEdition = GlobalConstant.NANO_Edition Then
            Label19.Enabled = False
            txtPromptCopy.Visible = False
            KpListDefault2.Visible = False
        End If
        Label19.Location = New Point(lblMaxColPosStatic, lblMaxRowPosStatic)
        txtPromptCopy.Location = New Point(Label19.Left + Label19.Width + 11, lblMaxRowPosStatic)
        KpListDefault2.Location = New Point(txtPromptCopy.Left + txtPromptCopy.Width + 11, lblMaxRowPosStatic)
        lblMaxRowPosStatic += 26

        ' This repeats the credit-note image row without the 230 width, so the field follows
        ' Label16's current width.
        If GlobalConstant.ConfGeneralVij.EnableVchImages = True Then
            Label16.Enabled = True
            Label16.Visible = True
            txtEnableImage.Visible = True
        Else
            Label16.Enabled = False
            Label16.Visible = True
            txtEnableImage.Visible = False
        End If
        Label16.Location = New Point(lblMaxColPosStatic, lblMaxRowPosStatic)
        txtEnableImage.Location = New Point(Label16.Left + Label16.Width + 11, lblMaxRowPosStatic)
        cmdEnableImage.Location = New Point(txtEnableImage.Left + txtEnableImage.Width + 11, lblMaxRowPosStatic)
        lblMaxRowPosStatic += 26

        lblShowGrp.Visible = True
        txtShowItmGrp.Visible = True
        lblShowGrp.Location = New Point(lblMaxColPosStatic, lblMaxRowPosStatic)
        txtShowItmGrp.Location = New Point(lblShowGrp.Left + lblShowGrp.Width + 11, lblMaxRowPosStatic)
        lblMaxRowPosStatic += 26

        Label6.Visible = True
        txtAutoCalculateQty.Visible = True
        Label6.Location = New Point(lblMaxColPosStatic, lblMaxRowPosStatic)
        txtAutoCalculateQty.Location = New Point(Label6.Left + Label6.Width + 11, lblMaxRowPosStatic)
        lblMaxRowPosStatic += 26


        lblTransport.Visible = True
        txtInputTransport.Visible = True

        lblTransport.Location = New Point(lblMaxColPosStatic, lblMaxRowPosStatic)
        txtInputTransport.Location = New Point(lblTransport.Left + lblTransport.Width + 11, lblMaxRowPosStatic)
        lblMaxRowPosStatic += 26

        lblItmMrp.Visible = True
        txtInputMRP.Visible = True
        lblItmMrp.Location = New Point(lblMaxColPosStatic, lblMaxRowPosStatic)
        txtInputMRP.Location = New Point(lblItmMrp.Left + lblItmMrp.Width + 11, lblMaxRowPosStatic)
        lblMaxRowPosStatic += 26


        lblSkipItm.Visible = True
        txtSkipItem.Visible = True
        lblSkipItm.Location = New Point(lblMaxColPosStatic, lblMaxRowPosStatic)
        txtSkipItem.Location = New Point(lblSkipItm.Left + lblSkipItm.Width + 11, lblMaxRowPosStatic)
        lblMaxRowPosStatic += 26

        Label13.Visible = True
        txtAskSaveVch.Visible = True
        Label13.Location = New Point(lblMaxColPosStatic, lblMaxRowPosStatic)
        txtAskSaveVch.Location = New Point(Label13.Left + Label13.Width + 11, lblMaxRowPosStatic)
        lblMaxRowPosStatic += 26

        ' Label25 is visible in both branches. It is enabled, and the field shown, only when
        ' EnableJobCardNo is set. As the fifteenth second-column row, it lands at y 370.
        If GlobalConstant.ConfInventoryVij.EnableJobCardNo = True Then
            Label25.Visible = True
            Label25.Enabled = True
            txtEnableJobcard.Visible = True
        Else
            Label25.Visible = True
            Label25.Enabled = False
            txtEnableJobcard.Visible = False
        End If
        Label25.Location = New Point(lblMaxColPosStatic, lblMaxRowPosStatic)
        txtEnableJobcard.Location = New Point(Label25.Left + Label25.Width + 11, lblMaxRowPosStatic)
        lblMaxRowPosStatic += 26
    End Sub
End Class
