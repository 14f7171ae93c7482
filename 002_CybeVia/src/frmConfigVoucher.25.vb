' Arranges the voucher configuration form for two voucher kinds, packing list and gate pass in, by
' showing, hiding, retitling and placing its shared option rows. Each method moves a y cursor down
' in steps of 26 pixels. On each row it places a label at a fixed x, the input box 11 pixels right
' of the label's right edge, and any button 11 pixels right of the box, so every position depends
' on the control placed just before it. The packing list fills two columns, at x 7 and x 360,
' while gate pass in uses only the left one. Rows tied to a feature flag keep their label on
' screen but grey it out and hide the input when the flag is off.
#Region "Imports"

Imports BaseClass
Imports System.Collections.Generic
Imports System.text
Imports System.Runtime.InteropServices
Imports System.Data.SqlClient
Imports System.Math
Imports Microsoft.SqlServer
Imports System.Data.SqlClient.SqlConnection

#End Region

Partial Public Class frmConfigVoucher

#Region "Variables Declaration"


    Inherits System.Windows.Forms.Form

#End Region

    ''' <summary>
    ''' Lays out the packing list options. LP is the y cursor of the left column at x TS = 7, and TP
    ''' is the y cursor of the right column at x LS = 360; both start at 6. Controls this method
    ''' never touches keep whatever visibility and position they had before the call.
    ''' </summary>
    Private Sub Load_Packing_List()
        ''=======
        ''Generic
        Dim TP, LP, TS, LS As Integer

        TP = 6
        LP = 6
        TS = 7
        LS = 360
        ''=================
        ''General Tab Points

        ''1----------------------------------------------------------------------------------------
        Label3.Visible = True
        txtNoOptFld.Visible = True
        Label3.Location = New Point(TS, LP)
        ' The box's x is read from the label's current Left and Width, so the label must be placed
        ' first. With a label 200 wide at x 7, the box lands at 218 and the button at the box's
        ' right edge plus 11.
        txtNoOptFld.Location = New Point(Label3.Left + Label3.Width + 11, LP)
        cmdNoOfOptFld.Location = New Point(txtNoOptFld.Left + txtNoOptFld.Width + 11, LP)

        ' Each shown row advances the cursor by 26. Traced through this column, the rows sit at y
        ' 6, 32, 58, 84, 110, 136, 162, 188, 214, 240 and 266.
        LP = LP + 26
        ''3----------------------------------------------------------------------------------------
        lblAddFld.Visible = True
        txtAddFld.Visible = True
        lblAddFld.Location = New Point(TS, LP)
        txtAddFld.Location = New Point(lblAddFld.Left + lblAddFld.Width + 11, LP)
        cmdAddFld.Location = New Point(txtAddFld.Left + txtAddFld.Width + 11, LP)

        LP = LP + 26
        ''4----------------------------------------------------------------------------------------
        lblItemDescr.Visible = True
        txtItmDesc.Visible = True
        lblItemDescr.Location = New Point(TS, LP)
        txtItmDesc.Location = New Point(lblItemDescr.Left + lblItemDescr.Width + 11, LP)
        cmdConfigDesc.Location = New Point(txtItmDesc.Left + txtItmDesc.Width + 11, LP)

        LP = LP + 26
        ''8------------------------------------------------------------------------------------------
        lblAutoRound.Visible = False
        txtAutoRound.Visible = False
        cmdConfigRndOff.Visible = False

        lblEnableSettle.Visible = False
        txtEnableSettle.Visible = False
        cmdConfigSettle.Visible = False

        lblSepBilling.Visible = True
        txtSepBillDetails.Visible = True
        lblSepBilling.Location = New Point(TS, LP)
        txtSepBillDetails.Location = New Point(lblSepBilling.Left + lblSepBilling.Width + 11, LP)
        cmdSepBilling.Location = New Point(txtSepBillDetails.Left + txtSepBillDetails.Width + 11, LP)


        LP = LP + 26
        ''18-----------------------------------------------------------------------------------------
        lblEnableSelnoviaPOS.Visible = False
        txtPOSData.Visible = False
        cmdPOS.Visible = False

        lblZeroValue.Visible = False
        txtZeroValidation.Visible = False
        cmdZeroValidation.Visible = False

        Label4.Visible = False
        txtEnableAccCreation.Visible = False
        cmdAccCreation.Visible = False


        ''18-----------------------------------------------------------------------------------------

        lblPrintAfterSaving.Visible = True
        txtPrintSalesInv.Visible = True
        ' This label is shared between voucher kinds, so each layout method sets its own caption
        ' before positioning it.
        lblPrintAfterSaving.Text = "Print Packing List After Saving"
        lblPrintAfterSaving.Location = New Point(TS, LP)
        txtPrintSalesInv.Location = New Point(lblPrintAfterSaving.Left + lblPrintAfterSaving.Width + 11, LP)
        cmdPrintInvASave.Location = New Point(txtPrintSalesInv.Left + txtPrintSalesInv.Width + 11, LP)


        LP = LP + 26
        ''20--------------------------------------------------------------------------------------

        lblPrintBarcode.Visible = True
        txtPrintItmBarcode.Visible = True
        ' In the NANO edition the barcode label stays visible but greyed, and its box and button
        ' are hidden. Otherwise the label is enabled and the box shown, and the button keeps
        ' whatever visibility it already had.
        If CurrentEdition = GlobalConstant.NANO_Edition Then
            lblPrintBarcode.Enabled = False
            txtPrintItmBarcode.Visible = False
            cmdPrintBarcode.Visible = False
        Else
            lblPrintBarcode.Enabled = True
            txtPrintItmBarcode.Visible = True
        End If

        lblPrintBarcode.Text = "Print Item Barcode After Saving"
        lblPrintBarcode.Location = New Point(TS, LP)
        txtPrintItmBarcode.Location = New Point(lblPrintBarcode.Left + lblPrintBarcode.Width + 11, LP)
        cmdPrintBarcode.Location = New Point(txtPrintItmBarcode.Left + txtPrintItmBarcode.Width + 11, LP)


        LP = LP + 26
        ''21--------------------------------------------------------------------------------------
        Label27.Visible = False
        txtPrintAccount.Visible = False
        cmdPrintAccounts.Visible = False

        lblInvVchPrint.Visible = True
        txtPrintInvent.Visible = True
        lblInvVchPrint.Location = New Point(TS, LP)
        txtPrintInvent.Location = New Point(lblInvVchPrint.Left + lblInvVchPrint.Width + 11, LP)
        cmdPrintInventory.Location = New Point(txtPrintInvent.Left + txtPrintInvent.Width + 11, LP)


        LP = LP + 26
        ''24--------------------------------------------------------------------------------------
        Label22.Visible = True
        txtSendRALBETO.Visible = True
        Label22.Location = New Point(TS, LP)
        txtSendRALBETO.Location = New Point(Label22.Left + Label22.Width + 11, LP)
        cmdSendRALBETO.Location = New Point(txtSendRALBETO.Left + txtSendRALBETO.Width + 11, LP)


        LP = LP + 26
        ''25-----------------------------------------------------------------------------------------

        Label23.Visible = True
        txtSendEMail.Visible = True
        Label23.Location = New Point(TS, LP)
        txtSendEMail.Location = New Point(Label23.Left + Label23.Width + 11, LP)
        cmdSendEMail.Location = New Point(txtSendEMail.Left + txtSendEMail.Width + 11, LP)


        LP = LP + 26

        ' When serial-number-wise details are off in the inventory settings, the label is still
        ' shown but disabled and the box hidden. The row therefore keeps its slot at y 240 either
        ' way.
        If ConfInventoryVij.SerialNoWiseDetails = True Then
            Label18.Enabled = True
            Label18.Visible = True
            txtEnableEInvoice.Visible = True
        Else
            Label18.Enabled = False
            Label18.Visible = True
            txtEnableEInvoice.Visible = False
        End If
        Label18.Text = "Enable Serial Wise Detail"
        Label18.Location = New Point(TS, LP)
        txtEnableEInvoice.Location = New Point(Label18.Left + Label18.Width + 11, LP)

        LP = LP + 26

        ' Same pattern as the serial row, driven by the batch setting. The row sits at y 266
        ' whether or not batches are enabled.
        If ConfInventoryVij.EnableBatch = True Then
            Label20.Enabled = True
            Label20.Visible = True
            txtEnableEWayBill.Visible = True
        Else
            Label20.Enabled = False
            Label20.Visible = True
            txtEnableEWayBill.Visible = False
        End If
        Label20.Text = "Enable Batch Wise Detail"
        Label20.Location = New Point(TS, LP)
        txtEnableEWayBill.Location = New Point(Label20.Left + Label20.Width + 11, LP)

        LP = LP + 26
        '================================

        Label21.Visible = False
        txtEnableQC.Visible = False
        cmdQC.Visible = False

        Label14.Visible = False
        EnableBankInstument.Visible = False

        Label7.Visible = False
        txtNotionalField.Visible = False
        cmdNotionalField.Visible = False

        ''================
        If (ConfGeneralVij.MaintainNotes = True) Then
            Label15.Enabled = True
            Label15.Visible = True
            EnableVchNotes.Visible = True
        Else
            Label15.Enabled = False
            Label15.Visible = True
            EnableVchNotes.Visible = False
        End If


        ' From here rows go into the right column. TP restarts at 6, so Label15 sits at (360, 6),
        ' level with the first left-column row. As on the left, the label stays visible when notes
        ' are off and only the box is hidden.
        Label15.Location = New Point(LS, TP)
        EnableVchNotes.Location = New Point(Label15.Left + Label15.Width + 11, TP)

        TP = TP + 26
        lblDefDate.Visible = True
        txtDefVchDate.Visible = True
        lblDefDate.Location = New Point(LS, TP)
        txtDefVchDate.Location = New Point(lblDefDate.Left + lblDefDate.Width + 11, TP)

        TP = TP + 26
        ' The item discount and markup rows are dropped without advancing TP, so item sorting
        ' takes y 58.
        lblItmDiscount.Enabled = False
        txtItmDiscount.Visible = False
        txtSpcItmDis.Visible = False

        lblItmMark.Visible = False
        txtItmMarkup.Visible = False
        txtSpcItmMarkup.Visible = False

        lblItmSorting.Visible = True
        txtItmSorting.Visible = True
        lblItmSorting.Location = New Point(LS, TP)
        txtItmSorting.Location = New Point(lblItmSorting.Left + lblItmSorting.Width + 11, TP)
        ' This row carries a second input, txtListItemSorting, chained 11 pixels right of
        ' txtItmSorting in the same way a button would be.
        txtListItemSorting.Location = New Point(txtItmSorting.Left + txtItmSorting.Width + 11, TP)

        TP = TP + 26
        '==============
        Label19.Enabled = False
        txtPromptCopy.Visible = False
        KpListDefault2.Visible = False


        ' The image row follows the notes pattern using the general settings flag. cmdEnableImage
        ' is positioned whatever the flag says, and its visibility is not changed.
        If (ConfGeneralVij.EnableVchImages = True) Then
            Label16.Enabled = True
            Label16.Visible = True
            txtEnableImage.Visible = True
        Else
            Label16.Enabled = False
            Label16.Visible = True
            txtEnableImage.Visible = False
        End If

        Label16.Location = New Point(LS, TP)
        txtEnableImage.Location = New Point(Label16.Left + Label16.Width + 11, TP)
        cmdEnableImage.Location = New Point(txtEnableImage.Left + txtEnableImage.Width + 11, TP)

        TP = TP + 26
        lblTransport.Visible = True
        txtInputTransport.Visible = True
        lblTransport.Location = New Point(LS, TP)
        txtInputTransport.Location = New Point(lblTransport.Left + lblTransport.Width + 11, TP)

        TP = TP + 26
        lblShowGrp.Visible = True
        txtShowItmGrp.Visible = True
        ' The next rows reuse existing controls under packing list captions. Only the text
        ' changes, so each control's own name does not describe the option it now holds.
        lblShowGrp.Text = "Enable Package No."
        lblShowGrp.Location = New Point(LS, TP)
        txtShowItmGrp.Location = New Point(lblShowGrp.Left + lblShowGrp.Width + 11, TP)

        TP = TP + 26
        Label6.Visible = True
        txtAutoCalculateQty.Visible = True
        Label6.Text = "Enable Marka"
        Label6.Location = New Point(LS, TP)
        txtAutoCalculateQty.Location = New Point(Label6.Left + Label6.Width + 11, TP)

        TP = TP + 26
        Label21.Visible = True
        txtEnableQC.Visible = True
        cmdQC.Visible = False
        ' Label21 is given Label6's size before it is placed. Both sit at x 360, so txtEnableQC
        ' lines up exactly under txtAutoCalculateQty.
        Label21.Size = Label6.Size
        Label21.Text = "Enable Gross Weight"
        Label21.Location = New Point(LS, TP)
        txtEnableQC.Location = New Point(Label21.Left + Label21.Width + 11, TP)
        cmdQC.Location = New Point(txtEnableQC.Left + txtEnableQC.Width + 11, TP)

        TP = TP + 26
        ' The skip-item row is hidden without advancing TP, so the pack quantity row takes y 214.
        lblSkipItm.Visible = False
        txtSkipItem.Visible = False

        lblItmMrp.Visible = True
        txtInputMRP.Visible = True
        lblItmMrp.Text = "Enable Pack Qty/Unit (Alt.)"
        lblItmMrp.Location = New Point(LS, TP)
        txtInputMRP.Location = New Point(lblItmMrp.Left + lblItmMrp.Width + 11, TP)

        TP = TP + 26
        Label5.Visible = True
        txtCashTendered.Visible = True
        Label5.Text = "Enable Pack Qty/Unit (Sub.)"
        Label5.Location = New Point(LS, TP)
        txtCashTendered.Location = New Point(Label5.Left + Label5.Width + 11, TP)
        '========================================================================================

        TP = TP + 26
        Label17.Visible = True
        txtEnableAccLabourCharge.Visible = True
        Label17.Text = "Enable Value"
        Label17.Location = New Point(LS, TP)
        txtEnableAccLabourCharge.Location = New Point(Label17.Left + Label17.Width + 11, TP)

        TP = TP + 26
        Label24.Visible = True
        txtConsolidateItmPendingRef.Visible = True
        Label24.Text = "Enable Remarks"
        Label24.Location = New Point(LS, TP)
        txtConsolidateItmPendingRef.Location = New Point(Label24.Left + Label24.Width + 11, TP)

        TP = TP + 26
        Label13.Visible = True
        txtAskSaveVch.Visible = True
        Label13.Location = New Point(LS, TP)
        txtAskSaveVch.Location = New Point(Label13.Left + Label13.Width + 11, TP)

        TP = TP + 26
        ' The job card row follows the same enable or grey-out pattern from the inventory
        ' settings. It is the last right-column row at y 344, which leaves TP at 370.
        If ConfInventoryVij.EnableJobCardNo = True Then
            Label25.Visible = True
            Label25.Enabled = True
            txtEnableJobcard.Visible = True
        Else
            Label25.Visible = True
            Label25.Enabled = False
            txtEnableJobcard.Visible = False
        End If

        Label25.Location = New Point(LS, TP)
        txtEnableJobcard.Location = New Point(Label25.Left + Label25.Width + 11, TP)

        TP = TP + 26

        ''==============================
        EnableVchNotes.TabIndex = 46
        ' The right-column inputs get consecutive tab stops from 46, in top-to-bottom order: 46
        ' for notes up to 58 for txtAskSaveVch. txtEnableJobcard is not part of this chain.
        txtDefVchDate.TabIndex = EnableVchNotes.TabIndex + 1
        txtItmSorting.TabIndex = txtDefVchDate.TabIndex + 1
        txtEnableImage.TabIndex = txtItmSorting.TabIndex + 1

        txtInputTransport.TabIndex = txtEnableImage.TabIndex + 1
        txtShowItmGrp.TabIndex = txtInputTransport.TabIndex + 1
        txtAutoCalculateQty.TabIndex = txtShowItmGrp.TabIndex + 1
        txtEnableQC.TabIndex = txtAutoCalculateQty.TabIndex + 1

        txtInputMRP.TabIndex = txtEnableQC.TabIndex + 1
        txtCashTendered.TabIndex = txtInputMRP.TabIndex + 1
        txtEnableAccLabourCharge.TabIndex = txtCashTendered.TabIndex + 1

        txtConsolidateItmPendingRef.TabIndex = txtEnableAccLabourCharge.TabIndex + 1

        txtAskSaveVch.TabIndex = txtConsolidateItmPendingRef.TabIndex + 1

    End Sub
    ''' <summary>
    ''' Lays out the gate pass in options in the left column only, using LP from y 6 in steps of 26.
    ''' Rows that the packing list puts on the right are moved to x 7 here. Controls this method
    ''' does not mention are neither shown nor hidden by it.
    ''' </summary>
    Private Sub Load_Gate_Pass_IN()
        Dim TP, LP, TS, LS As Integer

        TP = 6
        LP = 6
        TS = 7
        LS = 360
        ''=================
        ''General Tab Points

        ''1----------------------------------------------------------------------------------------
        Label3.Visible = True
        txtNoOptFld.Visible = True
        Label3.Location = New Point(TS, LP)
        txtNoOptFld.Location = New Point(Label3.Left + Label3.Width + 11, LP)
        cmdNoOfOptFld.Location = New Point(txtNoOptFld.Left + txtNoOptFld.Width + 11, LP)

        ' The separate billing row takes y 32 because the additional field and item description
        ' rows are not placed in this layout.
        LP = LP + 26
        ''7----------------------------------------------------------------------------------------
        lblSepBilling.Visible = True
        txtSepBillDetails.Visible = True
        lblSepBilling.Location = New Point(TS, LP)
        txtSepBillDetails.Location = New Point(lblSepBilling.Left + lblSepBilling.Width + 11, LP)
        cmdSepBilling.Location = New Point(txtSepBillDetails.Left + txtSepBillDetails.Width + 11, LP)

        LP = LP + 26
        ''17-----------------------------------------------------------------------------------------
        lblZeroValue.Visible = True
        txtZeroValidation.Visible = True
        lblZeroValue.Location = New Point(TS, LP)
        txtZeroValidation.Location = New Point(lblZeroValue.Left + lblZeroValue.Width + 11, LP)
        cmdZeroValidation.Location = New Point(txtZeroValidation.Left + txtZeroValidation.Width + 11, LP)

        LP = LP + 26
        ''18-----------------------------------------------------------------------------------------
        Label4.Visible = True
        txtEnableAccCreation.Visible = True
        Label4.Location = New Point(TS, LP)
        txtEnableAccCreation.Location = New Point(Label4.Left + Label4.Width + 11, LP)
        cmdAccCreation.Location = New Point(txtEnableAccCreation.Left + txtEnableAccCreation.Width + 11, LP)

        LP = LP + 26
        ''20--------------------------------------------------------------------------------------
        lblPrintAfterSaving.Visible = True
        txtPrintSalesInv.Visible = True
        ' The shared print label gets the gate pass caption and sits at y 110.
        lblPrintAfterSaving.Text = "Print Gate Pass In After Saving"
        lblPrintAfterSaving.Location = New Point(TS, LP)
        txtPrintSalesInv.Location = New Point(lblPrintAfterSaving.Left + lblPrintAfterSaving.Width + 11, LP)
        cmdPrintInvASave.Location = New Point(txtPrintSalesInv.Left + txtPrintSalesInv.Width + 11, LP)

        LP = LP + 26
        ''21--------------------------------------------------------------------------------------
        Label27.Visible = False
        txtPrintAccount.Visible = False
        cmdPrintAccounts.Visible = False

        lblInvVchPrint.Visible = True
        txtPrintInvent.Visible = True
        lblInvVchPrint.Location = New Point(TS, LP)
        txtPrintInvent.Location = New Point(lblInvVchPrint.Left + lblInvVchPrint.Width + 11, LP)
        cmdPrintInventory.Location = New Point(txtPrintInvent.Left + txtPrintInvent.Width + 11, LP)
        LP = LP + 26
        ''24--------------------------------------------------------------------------------------
        Label22.Visible = True
        txtSendRALBETO.Visible = True
        Label22.Location = New Point(TS, LP)
        txtSendRALBETO.Location = New Point(Label22.Left + Label22.Width + 11, LP)
        cmdSendRALBETO.Location = New Point(txtSendRALBETO.Left + txtSendRALBETO.Width + 11, LP)


        LP = LP + 26
        ''25-----------------------------------------------------------------------------------------
        Label23.Visible = True
        txtSendEMail.Visible = True
        Label23.Location = New Point(TS, LP)
        txtSendEMail.Location = New Point(Label23.Left + Label23.Width + 11, LP)
        cmdSendEMail.Location = New Point(txtSendEMail.Left + txtSendEMail.Width + 11, LP)

        LP = LP + 26
        ' The label is resized to 230 by 20 before it is placed. Its box therefore lands at 7 +
        ' 230 + 11 = 248, and the next three rows are sized the same way so their boxes line up.
        Label15.Size = New Point(230, 20)

        If (ConfGeneralVij.MaintainNotes = True) Then
            Label15.Enabled = True
            Label15.Visible = True
            EnableVchNotes.Visible = True
        Else
            Label15.Enabled = False
            Label15.Visible = True
            EnableVchNotes.Visible = False
        End If

        ' Notes, default date, transport and ask-before-save stack at y 214, 240, 266 and 292 in
        ' the left column rather than on the right as in the packing list.
        Label15.Location = New Point(TS, LP)
        EnableVchNotes.Location = New Point(Label15.Left + Label15.Width + 11, LP)

        LP = LP + 26
        lblDefDate.Size = New Point(230, 20)
        lblDefDate.Visible = True
        txtDefVchDate.Visible = True
        lblDefDate.Location = New Point(TS, LP)
        txtDefVchDate.Location = New Point(lblDefDate.Left + lblDefDate.Width + 11, LP)


        LP = LP + 26
        '''Transport
        lblTransport.Size = New Point(230, 20)
        lblTransport.Visible = True
        txtInputTransport.Visible = True
        lblTransport.Location = New Point(TS, LP)
        txtInputTransport.Location = New Point(lblTransport.Left + lblTransport.Width + 11, LP)

        LP = LP + 26
        Label13.Size = New Point(230, 20)
        Label13.Visible = True
        txtAskSaveVch.Visible = True
        Label13.Location = New Point(TS, LP)
        txtAskSaveVch.Location = New Point(Label13.Left + Label13.Width + 11, LP)

        LP = LP + 26

        ' The grid setup button is hidden for gate pass in, and LP ends at 318 unused.
        cmdSetGrid.Visible = False
    End Sub

End Class
