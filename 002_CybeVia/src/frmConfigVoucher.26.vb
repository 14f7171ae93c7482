' Arranges the voucher configuration form for two voucher types by showing, hiding, enabling and
' positioning rows of settings. Each row is a label, an input box and sometimes a button. Rows are
' stacked top to bottom 26 pixels apart, starting at Y 6. Each input box sits 11 pixels right of
' its label's right edge, and each button sits 11 pixels right of its input box.
' Load_Gate_Pass_Out fills one column at X 7, while Load_Indent fills a column at X 7 and a second
' at X 360, each with its own Y counter. Controls a method does not touch keep whatever
' visibility, position and text earlier code gave them.
Imports System.Data.SqlClient
Partial Public Class frmConfigVoucher
#Disable Warning IDE1006 ' Naming Styles
    Inherits System.Windows.Forms.Form
#Enable Warning IDE1006 ' Naming Styles

    ''' <summary>
    ''' Builds a single-column layout for the gate pass out voucher. Rows land at Y 6, 32, 58 and so
    ''' on up to the twelfth row at 292, leaving Ypos at 318. A row that is hidden and not
    ''' positioned does not advance Ypos, so no gap is left for it.
    ''' </summary>
    Private Sub Load_Gate_Pass_Out()

        ' Only Ypos and XPos1 drive the placement in this method; every row here uses the left
        ' column.
        Dim XPos1, XPos2 As Integer
        Dim Ypos As Integer = 6
        Dim YPos2 As Integer = 6
        XPos1 = 7
        XPos2 = 360


        Label3.Visible = True
        txtNoOptFld.Visible = True
        Label3.Location = New System.Drawing.Point(XPos1, Ypos)
        ' The input's X is derived from the label's current Width, so a label that is wider or
        ' narrower shifts its input and button with it. For a label at X 7 that is 200 wide, the
        ' input starts at 218.
        txtNoOptFld.Location = New System.Drawing.Point(Label3.Left + Label3.Width + 11, Ypos)
        cmdNoOfOptFld.Location = New System.Drawing.Point(txtNoOptFld.Left + txtNoOptFld.Width + 11, Ypos)
        ' Each row advances Ypos by 26. Moving or removing a row therefore shifts every row after
        ' it.
        Ypos = Ypos + 26

        'Separate Billing and Stock Details
        lblSepBilling.Visible = True
        txtSepBillDetails.Visible = True
        lblSepBilling.Location = New System.Drawing.Point(XPos1, Ypos)
        txtSepBillDetails.Location = New System.Drawing.Point(lblSepBilling.Left + lblSepBilling.Width + 11, Ypos)
        cmdSepBilling.Location = New System.Drawing.Point(txtSepBillDetails.Left + txtSepBillDetails.Width + 11, Ypos)
        Ypos = Ypos + 26

        'Enable Zero Validation On Sales Rates
        lblZeroValue.Visible = True
        txtZeroValidation.Visible = True
        lblZeroValue.Location = New System.Drawing.Point(XPos1, Ypos)
        txtZeroValidation.Location = New System.Drawing.Point(lblZeroValue.Left + lblZeroValue.Width + 11, Ypos)
        cmdZeroValidation.Location = New System.Drawing.Point(txtZeroValidation.Left + txtZeroValidation.Width + 11, Ypos)
        Ypos = Ypos + 26
        'Enable Account Creation
        Label4.Visible = True
        txtEnableAccCreation.Visible = True
        Label4.Location = New System.Drawing.Point(XPos1, Ypos)
        txtEnableAccCreation.Location = New System.Drawing.Point(Label4.Left + Label4.Width + 11, Ypos)
        cmdAccCreation.Location = New System.Drawing.Point(txtEnableAccCreation.Left + txtEnableAccCreation.Width + 11, Ypos)
        Ypos = Ypos + 26
        'Print After Saving
        lblPrintAfterSaving.Visible = True
        txtPrintSalesInv.Visible = True
        ' This label is shared between voucher types and Load_Indent gives it different text. The
        ' text is set before the row is positioned, so the input's placement reads the label's
        ' width after the change.
        lblPrintAfterSaving.Text = "Print Gate Pass Out After Saving"
        lblPrintAfterSaving.Location = New System.Drawing.Point(XPos1, Ypos)
        txtPrintSalesInv.Location = New System.Drawing.Point(lblPrintAfterSaving.Left + lblPrintAfterSaving.Width + 11, Ypos)
        cmdPrintInvASave.Location = New System.Drawing.Point(txtPrintSalesInv.Left + txtPrintSalesInv.Width + 11, Ypos)
        Ypos = Ypos + 26
        'Print Voucher Details
        Label27.Visible = False
        txtPrintAccount.Visible = False
        cmdPrintAccounts.Visible = False
        lblInvVchPrint.Visible = True
        txtPrintInvent.Visible = True
        lblInvVchPrint.Location = New System.Drawing.Point(XPos1, Ypos)
        txtPrintInvent.Location = New System.Drawing.Point(lblInvVchPrint.Left + lblInvVchPrint.Width + 11, Ypos)
        cmdPrintInventory.Location = New System.Drawing.Point(txtPrintInvent.Left + txtPrintInvent.Width + 11, Ypos)
        Ypos = Ypos + 26


        'Send RALBETO
        Label22.Visible = True
        txtSendRALBETO.Visible = True
        Label22.Location = New System.Drawing.Point(XPos1, Ypos)
        txtSendRALBETO.Location = New System.Drawing.Point(Label22.Left + Label22.Width + 11, Ypos)
        cmdSendRALBETO.Location = New System.Drawing.Point(txtSendRALBETO.Left + txtSendRALBETO.Width + 11, Ypos)
        Ypos = Ypos + 26
        'Send EMail
        Label23.Visible = True
        txtSendEMail.Visible = True
        Label23.Location = New System.Drawing.Point(XPos1, Ypos)
        txtSendEMail.Location = New System.Drawing.Point(Label23.Left + Label23.Width + 11, Ypos)
        cmdSendEMail.Location = New System.Drawing.Point(txtSendEMail.Left + txtSendEMail.Width + 11, Ypos)
        Ypos = Ypos + 26


        ' Fixing the label width at 230 gives the input a known X: 7 + 230 + 11 = 248. Load_Indent
        ' does not resize this label, so there it keeps whatever width it already has.
        Label15.Size = New System.Drawing.Point(230, 20)
        ' When notes are not maintained, the label stays visible but disabled and only the
        ' checkbox is hidden. The row still takes its slot, so rows below it sit in the same place
        ' either way.
        If GlobalConstant.ConfGeneralVij.MaintainNotes Then
            Label15.Enabled = True
            Label15.Visible = True
            EnableVchNotes.Visible = True
        Else
            Label15.Enabled = False
            Label15.Visible = True
            EnableVchNotes.Visible = False
        End If

        ' The row is positioned and Ypos advanced in both branches, so the layout does not depend
        ' on MaintainNotes.
        Label15.Location = New System.Drawing.Point(XPos1, Ypos)
        EnableVchNotes.Location = New System.Drawing.Point(Label15.Left + Label15.Width + 11, Ypos)
        Ypos = Ypos + 26

        'Set Default Date    
        lblDefDate.Size = New System.Drawing.Point(230, 20)
        lblDefDate.Visible = True
        txtDefVchDate.Visible = True
        lblDefDate.Location = New System.Drawing.Point(XPos1, Ypos)
        txtDefVchDate.Location = New System.Drawing.Point(lblDefDate.Left + lblDefDate.Width + 11, Ypos)
        Ypos = Ypos + 26


        'Enable Transport Area
        lblTransport.Size = New System.Drawing.Point(230, 20)
        lblTransport.Visible = True
        txtInputTransport.Visible = True
        lblTransport.Location = New System.Drawing.Point(XPos1, Ypos)
        txtInputTransport.Location = New System.Drawing.Point(lblTransport.Left + lblTransport.Width + 11, Ypos)
        Ypos = Ypos + 26

        'Ask For Saving
        Label13.Size = New System.Drawing.Point(230, 20)
        Label13.Visible = True
        txtAskSaveVch.Visible = True
        Label13.Location = New System.Drawing.Point(XPos1, Ypos)
        txtAskSaveVch.Location = New System.Drawing.Point(Label13.Left + Label13.Width + 11, Ypos)
        Ypos = Ypos + 26


        ' The grid setup button is hidden for this voucher type and is not positioned.
        cmdSetGrid.Visible = False

    End Sub


    ''' <summary>
    ''' Builds a two-column layout for the indent voucher. The left column uses XPos1 and Ypos, with
    ''' thirteen rows from Y 6 down to 318. The right column uses XPos2 and YPos2, with seventeen
    ''' rows from Y 6 down to 422. The two counters advance independently, so adding a row to one
    ''' column does not move the other. Several rows depend on global configuration flags or on the
    ''' current edition.
    ''' </summary>
    Private Sub Load_Indent()

        ' XPos2 and YPos2 drive the second column, which starts at the top of the form rather than
        ' below the first column.
        Dim XPos1, XPos2 As Integer
        Dim Ypos As Integer = 6
        Dim YPos2 As Integer = 6
        XPos1 = 7
        XPos2 = 360

        Label3.Visible = True
        txtNoOptFld.Visible = True
        Label3.Location = New System.Drawing.Point(XPos1, Ypos)
        txtNoOptFld.Location = New System.Drawing.Point(Label3.Left + Label3.Width + 11, Ypos)
        cmdNoOfOptFld.Location = New System.Drawing.Point(txtNoOptFld.Left + txtNoOptFld.Width + 11, Ypos)
        Ypos = Ypos + 26

        'Additional Details 
        lblAddFld.Visible = True
        txtAddFld.Visible = True
        lblAddFld.Location = New System.Drawing.Point(XPos1, Ypos)
        txtAddFld.Location = New System.Drawing.Point(lblAddFld.Left + lblAddFld.Width + 11, Ypos)
        cmdAddFld.Location = New System.Drawing.Point(txtAddFld.Left + txtAddFld.Width + 11, Ypos)
        Ypos = Ypos + 26

        'Item Descriptions
        lblItemDescr.Visible = True
        txtItmDesc.Visible = True
        lblItemDescr.Location = New System.Drawing.Point(XPos1, Ypos)
        txtItmDesc.Location = New System.Drawing.Point(lblItemDescr.Left + lblItemDescr.Width + 11, Ypos)
        cmdConfigDesc.Location = New System.Drawing.Point(txtItmDesc.Left + txtItmDesc.Width + 11, Ypos)
        Ypos = Ypos + 26
        'Auto Round Off
        lblAutoRound.Visible = True
        txtAutoRound.Visible = True
        lblAutoRound.Location = New System.Drawing.Point(XPos1, Ypos)
        txtAutoRound.Location = New System.Drawing.Point(lblAutoRound.Left + lblAutoRound.Width + 11, Ypos)
        cmdConfigRndOff.Location = New System.Drawing.Point(txtAutoRound.Left + txtAutoRound.Width + 11, Ypos)
        Ypos = Ypos + 26

        'Enable Settlements
        lblEnableSettle.Visible = False
        txtEnableSettle.Visible = False
        cmdConfigSettle.Visible = False

        'Separate Billing and Stock Details
        lblSepBilling.Visible = True
        txtSepBillDetails.Visible = True
        lblSepBilling.Location = New System.Drawing.Point(XPos1, Ypos)
        txtSepBillDetails.Location = New System.Drawing.Point(lblSepBilling.Left + lblSepBilling.Width + 11, Ypos)
        cmdSepBilling.Location = New System.Drawing.Point(txtSepBillDetails.Left + txtSepBillDetails.Width + 11, Ypos)
        Ypos = Ypos + 26

        'Advance POS Data
        lblEnableSelnoviaPOS.Visible = True
        txtPOSData.Visible = True
        ' In the NANO and Basic editions the POS label and input stay visible but are disabled,
        ' and the button is hidden. The Else branch only sets Enabled on the label and input. The
        ' row is placed at Y 136 in both cases.
        If GlobalConstant.CurrentEdition = GlobalConstant.NANO_Edition Or GlobalConstant.CurrentEdition = GlobalConstant.Basic_Edition Then
            lblEnableSelnoviaPOS.Enabled = False
            txtPOSData.Enabled = False
            cmdPOS.Visible = False
        Else
            lblEnableSelnoviaPOS.Enabled = True
            txtPOSData.Enabled = True
        End If

        lblEnableSelnoviaPOS.Location = New System.Drawing.Point(XPos1, Ypos)
        txtPOSData.Location = New System.Drawing.Point(lblEnableSelnoviaPOS.Left + lblEnableSelnoviaPOS.Width + 11, Ypos)
        cmdPOS.Location = New System.Drawing.Point(txtPOSData.Left + txtPOSData.Width + 11, Ypos)
        Ypos = Ypos + 26

        'Enable Zero Validation On Sales Rates
        lblZeroValue.Visible = True
        txtZeroValidation.Visible = True
        lblZeroValue.Location = New System.Drawing.Point(XPos1, Ypos)
        txtZeroValidation.Location = New System.Drawing.Point(lblZeroValue.Left + lblZeroValue.Width + 11, Ypos)
        cmdZeroValidation.Location = New System.Drawing.Point(txtZeroValidation.Left + txtZeroValidation.Width + 11, Ypos)
        Ypos = Ypos + 26
        'Enable Account Creation
        Label4.Visible = True
        txtEnableAccCreation.Visible = True
        Label4.Location = New System.Drawing.Point(XPos1, Ypos)
        txtEnableAccCreation.Location = New System.Drawing.Point(Label4.Left + Label4.Width + 11, Ypos)
        cmdAccCreation.Location = New System.Drawing.Point(txtEnableAccCreation.Left + txtEnableAccCreation.Width + 11, Ypos)
        Ypos = Ypos + 26
        'Print After Saving
        lblPrintAfterSaving.Visible = True
        txtPrintSalesInv.Visible = True
        ' This shared label gets indent-specific text here. It is overwritten each time a layout
        ' method runs, so the caption always matches the last layout applied.
        lblPrintAfterSaving.Text = "Print Indent After Saving"
        lblPrintAfterSaving.Location = New System.Drawing.Point(XPos1, Ypos)
        txtPrintSalesInv.Location = New System.Drawing.Point(lblPrintAfterSaving.Left + lblPrintAfterSaving.Width + 11, Ypos)
        cmdPrintInvASave.Location = New System.Drawing.Point(txtPrintSalesInv.Left + txtPrintSalesInv.Width + 11, Ypos)
        Ypos = Ypos + 26
        'Print Item Barcode
        lblPrintBarcode.Visible = True
        txtPrintItmBarcode.Visible = True
        ' Only the NANO edition drops the barcode row's input and button. Unlike the POS row, the
        ' Basic edition keeps them.
        If GlobalConstant.CurrentEdition = GlobalConstant.NANO_Edition Then
            lblPrintBarcode.Enabled = False
            txtPrintItmBarcode.Visible = False
            cmdPrintBarcode.Visible = False
        Else
            lblPrintBarcode.Enabled = True
            txtPrintItmBarcode.Visible = True
        End If
        ' The caption is assigned after the visibility checks but before positioning, so the
        ' input's X uses the label width with this text.
        lblPrintBarcode.Text = "Print Item Barcode After Saving"
        lblPrintBarcode.Location = New System.Drawing.Point(XPos1, Ypos)
        txtPrintItmBarcode.Location = New System.Drawing.Point(lblPrintBarcode.Left + lblPrintBarcode.Width + 11, Ypos)
        cmdPrintBarcode.Location = New System.Drawing.Point(txtPrintItmBarcode.Left + txtPrintItmBarcode.Width + 11, Ypos)
        Ypos = Ypos + 26

        'Print Voucher Details
        Label27.Visible = False
        txtPrintAccount.Visible = False
        cmdPrintAccounts.Visible = False

        lblInvVchPrint.Visible = True
        txtPrintInvent.Visible = True
        lblInvVchPrint.Location = New System.Drawing.Point(XPos1, Ypos)
        txtPrintInvent.Location = New System.Drawing.Point(lblInvVchPrint.Left + lblInvVchPrint.Width + 11, Ypos)
        cmdPrintInventory.Location = New System.Drawing.Point(txtPrintInvent.Left + txtPrintInvent.Width + 11, Ypos)
        Ypos = Ypos + 26


        'Send RALBETO
        Label22.Visible = True
        txtSendRALBETO.Visible = True
        Label22.Location = New System.Drawing.Point(XPos1, Ypos)
        txtSendRALBETO.Location = New System.Drawing.Point(Label22.Left + Label22.Width + 11, Ypos)
        cmdSendRALBETO.Location = New System.Drawing.Point(txtSendRALBETO.Left + txtSendRALBETO.Width + 11, Ypos)
        Ypos = Ypos + 26
        'Send EMail
        Label23.Visible = True
        txtSendEMail.Visible = True
        Label23.Location = New System.Drawing.Point(XPos1, Ypos)
        txtSendEMail.Location = New System.Drawing.Point(Label23.Left + Label23.Width + 11, Ypos)
        cmdSendEMail.Location = New System.Drawing.Point(txtSendEMail.Left + txtSendEMail.Width + 11, Ypos)
        Ypos = Ypos + 26
        '2nd Column From Here
        Label18.Visible = False
        txtEnableEInvoice.Visible = False

        Label20.Visible = False
        txtEnableEWayBill.Visible = False

        Label21.Visible = False
        txtEnableQC.Visible = False
        cmdQC.Visible = False

        Label14.Visible = False
        EnableBankInstument.Visible = False

        ' The notional field is the first row of the second column, at (360, 6). Its input starts
        ' 11 pixels past the label's right edge.
        Label7.Visible = True
        txtNotionalField.Visible = True
        Label7.Location = New System.Drawing.Point(XPos2, YPos2)
        txtNotionalField.Location = New System.Drawing.Point(Label7.Left + Label7.Width + 11, YPos2)
        cmdNotionalField.Location = New System.Drawing.Point(txtNotionalField.Left + txtNotionalField.Width + 11, YPos2)

        YPos2 = YPos2 + 26

        ' Same rule as the notes row in the gate pass out layout. Without MaintainNotes, the label
        ' is disabled but visible, the checkbox is hidden, and the row still takes Y 32.
        If GlobalConstant.ConfGeneralVij.MaintainNotes Then
            Label15.Enabled = True
            Label15.Visible = True
            EnableVchNotes.Visible = True
        Else
            Label15.Enabled = False
            Label15.Visible = True
            EnableVchNotes.Visible = False
        End If

        Label15.Location = New System.Drawing.Point(XPos2, YPos2)
        EnableVchNotes.Location = New System.Drawing.Point(Label15.Left + Label15.Width + 11, YPos2)
        YPos2 = YPos2 + 26

        'Set Default Date            
        lblDefDate.Visible = True
        txtDefVchDate.Visible = True
        lblDefDate.Location = New System.Drawing.Point(XPos2, YPos2)
        txtDefVchDate.Location = New System.Drawing.Point(lblDefDate.Left + lblDefDate.Width + 11, YPos2)
        YPos2 = YPos2 + 26

        ' With item-wise discount off, the label shows disabled and both the discount input and
        ' the extra input beside it are hidden. The True branch sets visibility only on the label
        ' and the first input.
        If GlobalConstant.ConfInventoryVij.EnableItemWiseDiscount Then
            lblItmDiscount.Enabled = True
            lblItmDiscount.Visible = True
            txtItmDiscount.Visible = True
        Else
            lblItmDiscount.Enabled = False
            lblItmDiscount.Visible = True
            txtItmDiscount.Visible = False
            txtSpcItmDis.Visible = False
        End If
        lblItmDiscount.Location = New System.Drawing.Point(XPos2, YPos2)
        txtItmDiscount.Location = New System.Drawing.Point(lblItmDiscount.Left + lblItmDiscount.Width + 11, YPos2)
        ' The extra input is chained off txtItmDiscount's position, so it moves whenever that
        ' input moves, even while hidden.
        txtSpcItmDis.Location = New System.Drawing.Point(txtItmDiscount.Left + txtItmDiscount.Width + 11, YPos2)
        YPos2 = YPos2 + 26

        ' Same pattern as the discount row, driven by the item-wise markup flag, on the row at Y
        ' 110.
        If GlobalConstant.ConfInventoryVij.EnableItemWiseMarkup Then
            lblItmMark.Enabled = True
            lblItmMark.Visible = True
            txtItmMarkup.Visible = True
        Else
            lblItmMark.Enabled = False
            lblItmMark.Visible = True
            txtItmMarkup.Visible = False
            txtSpcItmMarkup.Visible = False
        End If
        lblItmMark.Location = New System.Drawing.Point(XPos2, YPos2)
        txtItmMarkup.Location = New System.Drawing.Point(lblItmMark.Left + lblItmMark.Width + 11, YPos2)
        txtSpcItmMarkup.Location = New System.Drawing.Point(txtItmMarkup.Left + txtItmMarkup.Width + 11, YPos2)
        YPos2 = YPos2 + 26
        'Sort Voucher Details
        lblItmSorting.Visible = True
        txtItmSorting.Visible = True
        lblItmSorting.Location = New System.Drawing.Point(XPos2, YPos2)
        txtItmSorting.Location = New System.Drawing.Point(lblItmSorting.Left + lblItmSorting.Width + 11, YPos2)
        ' The list control is placed beside the sorting input, but its visibility is not set here.
        txtListItemSorting.Location = New System.Drawing.Point(txtItmSorting.Left + txtItmSorting.Width + 11, YPos2)

        YPos2 = YPos2 + 26

        Label19.Visible = True

        txtPromptCopy.Visible = True
        ' There is no Else branch. Outside the NANO edition, Label19's Enabled state and the
        ' visibility of KpListDefault2 stay as earlier code left them, while txtPromptCopy is
        ' always set visible just above.
        If GlobalConstant.CurrentEdition = GlobalConstant.NANO_Edition Then

            Label19.Enabled = False
            txtPromptCopy.Visible = False
            KpListDefault2.Visible = False
        End If
        Label19.Location = New System.Drawing.Point(XPos2, YPos2)
        txtPromptCopy.Location = New System.Drawing.Point(Label19.Left + Label19.Width + 11, YPos2)
        KpListDefault2.Location = New System.Drawing.Point(txtPromptCopy.Left + txtPromptCopy.Width + 11, YPos2)
        YPos2 = YPos2 + 26

        'Enable Image
        If GlobalConstant.ConfGeneralVij.EnableVchImages Then
            Label16.Enabled = True
            Label16.Visible = True
            txtEnableImage.Visible = True
        Else
            Label16.Enabled = False
            Label16.Visible = True
            txtEnableImage.Visible = False
        End If
        Label16.Location = New System.Drawing.Point(XPos2, YPos2)
        txtEnableImage.Location = New System.Drawing.Point(Label16.Left + Label16.Width + 11, YPos2)
        cmdEnableImage.Location = New System.Drawing.Point(txtEnableImage.Left + txtEnableImage.Width + 11, YPos2)
        YPos2 = YPos2 + 26

        'Show Grp - 28 
        lblShowGrp.Visible = True
        txtShowItmGrp.Visible = True
        lblShowGrp.Location = New System.Drawing.Point(XPos2, YPos2)
        txtShowItmGrp.Location = New System.Drawing.Point(lblShowGrp.Left + lblShowGrp.Width + 11, YPos2)
        YPos2 = YPos2 + 26

        'Enable AutoCalculate
        Label6.Visible = True
        txtAutoCalculateQty.Visible = True
        Label6.Location = New System.Drawing.Point(XPos2, YPos2)
        txtAutoCalculateQty.Location = New System.Drawing.Point(Label6.Left + Label6.Width + 11, YPos2)
        YPos2 = YPos2 + 26
        'Enable Transport Area 
        lblTransport.Visible = True
        txtInputTransport.Visible = True
        lblTransport.Location = New System.Drawing.Point(XPos2, YPos2)
        txtInputTransport.Location = New System.Drawing.Point(lblTransport.Left + lblTransport.Width + 11, YPos2)
        YPos2 = YPos2 + 26
        'MRP Percentage 30
        lblItmMrp.Visible = True
        txtInputMRP.Visible = True
        lblItmMrp.Location = New System.Drawing.Point(XPos2, YPos2)
        txtInputMRP.Location = New System.Drawing.Point(lblItmMrp.Left + lblItmMrp.Width + 11, YPos2)
        YPos2 = YPos2 + 26

        lblSkipItm.Visible = True
        txtSkipItem.Visible = True
        lblSkipItm.Location = New System.Drawing.Point(XPos2, YPos2)
        txtSkipItem.Location = New System.Drawing.Point(lblSkipItm.Left + lblSkipItm.Width + 11, YPos2)
        YPos2 = YPos2 + 26

        'Cash Tender. 22
        Label5.Visible = True
        txtCashTendered.Visible = True
        Label5.Location = New System.Drawing.Point(XPos2, YPos2)
        txtCashTendered.Location = New System.Drawing.Point(Label5.Left + Label5.Width + 11, YPos2)
        YPos2 = YPos2 + 26

        'Ask For Saving
        Label13.Visible = True
        txtAskSaveVch.Visible = True
        Label13.Location = New System.Drawing.Point(XPos2, YPos2)
        txtAskSaveVch.Location = New System.Drawing.Point(Label13.Left + Label13.Width + 11, YPos2)
        YPos2 = YPos2 + 26


        ' The labour charge row is hidden and unplaced, so the consolidation row takes Y 396
        ' directly after the ask-before-saving row.
        Label17.Visible = False
        txtEnableAccLabourCharge.Visible = False

        Label24.Visible = True
        txtConsolidateItmPendingRef.Visible = True
        Label24.Location = New System.Drawing.Point(XPos2, YPos2)
        txtConsolidateItmPendingRef.Location = New System.Drawing.Point(Label24.Left + Label24.Width + 11, YPos2)
        YPos2 = YPos2 + 26

        ' The job card row is the last in the second column, at Y 422, leaving YPos2 at 448.
        ' Without job card numbers, the label is visible but disabled and the input is hidden.
        If GlobalConstant.ConfInventoryVij.EnableJobCardNo Then
            Label25.Visible = True
            Label25.Enabled = True
            txtEnableJobcard.Visible = True
        Else
            Label25.Visible = True
            Label25.Enabled = False
            txtEnableJobcard.Visible = False
        End If
        Label25.Location = New System.Drawing.Point(XPos2, YPos2)
        txtEnableJobcard.Location = New System.Drawing.Point(Label25.Left + Label25.Width + 11, YPos2)
        YPos2 = YPos2 + 26

    End Sub


End Class
