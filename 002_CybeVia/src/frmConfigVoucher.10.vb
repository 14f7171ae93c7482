' Lays out the sales-voucher configuration controls on this form in two vertical columns. Each row
' is a label, its setting field and, for some rows, a command button to its right. Load_Sales
' walks down the left column with one row counter and the right column with another. It places
' each label at a fixed x, the field 11 pixels past the label's right edge and the button 11
' pixels past the field, then moves down 26 pixels. Edition checks and flags read from
' GlobalConstant decide whether a row's label is enabled and whether its field and button are
' shown.
Imports System.Drawing.Printing
Imports System.Data.OleDb
Partial Public Class frmConfigVoucher
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Positions and shows the sales-voucher rows; every x after the first in a row is derived from
    ''' the Left and Width of the control before it, so it must run after those controls' sizes are
    ''' final.
    ''' </summary>
    Private Sub Load_Sales()
        ' CurrRow is the y of the next row in the left column and CurrRow1 the y of the next row
        ' in the right column; the two advance independently.
        Dim CurrRow As Integer
        Dim CurrRow1 As Integer
        ' X1Val is the x of every left-column label and X3Val the x of every right-column label;
        ' fields and buttons are never given fixed x values.
        Dim X1Val As Integer = 7
        Dim X3Val As Integer = 360
        ' Both columns start at y 6 and each placed row adds 26, so the nth row (counting from
        ' zero) sits at 6 + 26n; for example Roundoff, the fourth left row, lands at 84.
        CurrRow = 6
        CurrRow1 = 6
        'First Row ========================================================
        Label3.Visible = True
        txtNoOptFld.Visible = True
        Label3.Location = New System.Drawing.Point(X1Val, CurrRow)
        ' Example: with Label3 at x 7 and a width of 100, txtNoOptFld goes to 7 + 100 + 11 = 118,
        ' and the button goes to 118 plus the field width plus 11.
        txtNoOptFld.Location = New System.Drawing.Point(Label3.Left + Label3.Width + 11, CurrRow)
        ' Only the location of the button is set; its Visible state is left as it already was, and
        ' the same holds for the other row buttons except where a branch hides one.
        cmdNoOfOptFld.Location = New System.Drawing.Point(txtNoOptFld.Left + txtNoOptFld.Width + 11, CurrRow)
        CurrRow = CurrRow + 26
        '-- Additional Field Row ================================================================================
        lblAddFld.Visible = True
        txtAddFld.Visible = True
        lblAddFld.Location = New System.Drawing.Point(X1Val, CurrRow)
        txtAddFld.Location = New System.Drawing.Point(lblAddFld.Left + lblAddFld.Width + 11, CurrRow)
        cmdAddFld.Location = New System.Drawing.Point(txtAddFld.Left + txtAddFld.Width + 11, CurrRow)
        CurrRow = CurrRow + 26
        '--Item description =========================================================================
        lblItemDescr.Visible = True
        txtItmDesc.Visible = True
        lblItemDescr.Location = New System.Drawing.Point(X1Val, CurrRow)
        txtItmDesc.Location = New System.Drawing.Point(lblItemDescr.Left + lblItemDescr.Width + 11, CurrRow)
        cmdConfigDesc.Location = New System.Drawing.Point(txtItmDesc.Left + txtItmDesc.Width + 11, CurrRow)
        CurrRow = CurrRow + 26

        'Roundoff ======================================================================================
        lblAutoRound.Visible = True
        txtAutoRound.Visible = True
        lblAutoRound.Location = New System.Drawing.Point(X1Val, CurrRow)
        txtAutoRound.Location = New System.Drawing.Point(lblAutoRound.Left + lblAutoRound.Width + 11, CurrRow)
        cmdConfigRndOff.Location = New System.Drawing.Point(txtAutoRound.Left + txtAutoRound.Width + 11, CurrRow)
        CurrRow = CurrRow + 26

        ' Settler ========================================================================================================================
        lblEnableSettle.Visible = True
        txtEnableSettle.Visible = True
        lblEnableSettle.Location = New System.Drawing.Point(X1Val, CurrRow)
        txtEnableSettle.Location = New System.Drawing.Point(lblEnableSettle.Left + lblEnableSettle.Width + 11, CurrRow)
        cmdConfigSettle.Location = New System.Drawing.Point(txtEnableSettle.Left + txtEnableSettle.Width + 11, CurrRow)
        CurrRow = CurrRow + 26

        ' Multiple Bill ===========================================================================================================================
        lblSepBilling.Visible = True
        txtSepBillDetails.Visible = True
        lblSepBilling.Location = New System.Drawing.Point(X1Val, CurrRow)
        txtSepBillDetails.Location = New System.Drawing.Point(lblSepBilling.Left + lblSepBilling.Width + 11, CurrRow)
        cmdSepBilling.Location = New System.Drawing.Point(txtSepBillDetails.Left + txtSepBillDetails.Width + 11, CurrRow)
        CurrRow = CurrRow + 26

        ' Pos Data ========================================================================================================================
        lblEnableSelnoviaPOS.Visible = True
        txtPOSData.Visible = True
        ' In the NANO and Basic editions this row is kept in place but greyed out, and its button
        ' is hidden; the counter still advances, so later rows do not move up.
        If CurrentEdition = NANO_Edition Or CurrentEdition = Basic_Edition Then
            lblEnableSelnoviaPOS.Enabled = False
            txtPOSData.Enabled = False
            cmdPOS.Visible = False
        Else
            ' This branch re-enables the label and field but does not set cmdPOS.Visible, so the
            ' button's visibility stays as it was.
            lblEnableSelnoviaPOS.Enabled = True
            txtPOSData.Enabled = True
        End If
        lblEnableSelnoviaPOS.Location = New System.Drawing.Point(X1Val, CurrRow)
        txtPOSData.Location = New System.Drawing.Point(lblEnableSelnoviaPOS.Left + lblEnableSelnoviaPOS.Width + 11, CurrRow)
        cmdPOS.Location = New System.Drawing.Point(txtPOSData.Left + txtPOSData.Width + 11, CurrRow)
        CurrRow = CurrRow + 26

        ' Zero Validation ========================================================================================================================
        lblZeroValue.Visible = True
        txtZeroValidation.Visible = True
        lblZeroValue.Location = New System.Drawing.Point(X1Val, CurrRow)
        txtZeroValidation.Location = New System.Drawing.Point(lblZeroValue.Left + lblZeroValue.Width + 11, CurrRow)
        cmdZeroValidation.Location = New System.Drawing.Point(txtZeroValidation.Left + txtZeroValidation.Width + 11, CurrRow)
        CurrRow = CurrRow + 26

        '-- Enable Account Creation================================================================================
        Label4.Visible = True
        txtEnableAccCreation.Visible = True
        Label4.Location = New System.Drawing.Point(X1Val, CurrRow)
        txtEnableAccCreation.Location = New System.Drawing.Point(Label4.Left + Label4.Width + 11, CurrRow)
        cmdAccCreation.Location = New System.Drawing.Point(txtEnableAccCreation.Left + txtEnableAccCreation.Width + 11, CurrRow)
        CurrRow = CurrRow + 26
        'Row Printing =======================================================================
        lblPrintAfterSaving.Visible = True
        txtPrintSalesInv.Visible = True
        ' The label text is assigned before the row is positioned, so the field's x is computed
        ' from the label's width after the text change.
        lblPrintAfterSaving.Text = "Print Sale Invoice After Saving"
        lblPrintAfterSaving.Location = New System.Drawing.Point(X1Val, CurrRow)
        txtPrintSalesInv.Location = New System.Drawing.Point(lblPrintAfterSaving.Left + lblPrintAfterSaving.Width + 11, CurrRow)
        cmdPrintInvASave.Location = New System.Drawing.Point(txtPrintSalesInv.Left + txtPrintSalesInv.Width + 11, CurrRow)
        CurrRow = CurrRow + 26

        '-- Item Barcode Printing ================================================================================
        lblPrintBarcode.Visible = True
        txtPrintItmBarcode.Visible = True
        ' Unlike the POS row, the NANO edition hides this field outright instead of only disabling
        ' it; the Else branch shows it again, but it does not show cmdPrintBarcode.
        If CurrentEdition = NANO_Edition Then
            lblPrintBarcode.Enabled = False
            txtPrintItmBarcode.Visible = False
            cmdPrintBarcode.Visible = False
        Else
            lblPrintBarcode.Enabled = True
            txtPrintItmBarcode.Visible = True
        End If
        ' The text is set before placement for the same reason as the invoice-printing row: the
        ' field's x depends on the label's width.
        lblPrintBarcode.Text = "Print Item Barcode After Saving"
        lblPrintBarcode.Location = New System.Drawing.Point(X1Val, CurrRow)
        txtPrintItmBarcode.Location = New System.Drawing.Point(lblPrintBarcode.Left + lblPrintBarcode.Width + 11, CurrRow)
        cmdPrintBarcode.Location = New System.Drawing.Point(txtPrintItmBarcode.Left + txtPrintItmBarcode.Width + 11, CurrRow)
        CurrRow = CurrRow + 26
        '-- Account Printing==================================================================================
        Label27.Visible = True
        txtPrintAccount.Visible = True
        Label27.Location = New System.Drawing.Point(X1Val, CurrRow)
        txtPrintAccount.Location = New System.Drawing.Point(Label27.Left + Label27.Width + 11, CurrRow)
        cmdPrintAccounts.Location = New System.Drawing.Point(txtPrintAccount.Left + txtPrintAccount.Width + 11, CurrRow)
        CurrRow = CurrRow + 26

        ' Inventory Printing ===================================================================================
        lblInvVchPrint.Visible = True
        txtPrintInvent.Visible = True
        lblInvVchPrint.Location = New System.Drawing.Point(X1Val, CurrRow)
        txtPrintInvent.Location = New System.Drawing.Point(lblInvVchPrint.Left + lblInvVchPrint.Width + 11, CurrRow)
        cmdPrintInventory.Location = New System.Drawing.Point(txtPrintInvent.Left + txtPrintInvent.Width + 11, CurrRow)
        CurrRow = CurrRow + 26
        ' ralbeto sending ... =========================================================================================================
        Label22.Visible = True
        txtSendRALBETO.Visible = True
        Label22.Location = New System.Drawing.Point(X1Val, CurrRow)
        txtSendRALBETO.Location = New System.Drawing.Point(Label22.Left + Label22.Width + 11, CurrRow)
        cmdSendRALBETO.Location = New System.Drawing.Point(txtSendRALBETO.Left + txtSendRALBETO.Width + 11, CurrRow)

        ' The left column's y for the next row is advanced only after the button is placed,
        ' because all three controls share the same CurrRow.
        CurrRow = CurrRow + 26
        ' email sending ...=========================================================================================================
        Label23.Visible = True
        txtSendEMail.Visible = True
        Label23.Location = New System.Drawing.Point(X1Val, CurrRow)
        txtSendEMail.Location = New System.Drawing.Point(Label23.Left + Label23.Width + 11, CurrRow)
        cmdSendEMail.Location = New System.Drawing.Point(txtSendEMail.Left + txtSendEMail.Width + 11, CurrRow)
        CurrRow = CurrRow + 26

        'EInvoice and E-way bill ********************
        Label18.Visible = True
        txtEnableEInvoice.Visible = True
        Label18.Enabled = True
        ' When e-invoicing is off the label stays visible but disabled and the field is hidden;
        ' the row still takes its 26 pixels.
        If GlobalConstant.ConfGSTVij.EnableEInvoice = False Then
            Label18.Enabled = False
            txtEnableEInvoice.Visible = False
        End If
        Label18.Location = New System.Drawing.Point(X1Val, CurrRow)
        txtEnableEInvoice.Location = New System.Drawing.Point(Label18.Left + Label18.Width + 11, CurrRow)
        CurrRow = CurrRow + 26

        Label20.Visible = True
        txtEnableEWayBill.Visible = True
        Label20.Enabled = True
        ' Same pattern as the e-invoice row, keyed on the e-way bill flag.
        If GlobalConstant.ConfGSTVij.EnableEwayBill = False Then
            Label20.Enabled = False
            txtEnableEWayBill.Visible = False
        End If
        Label20.Location = New System.Drawing.Point(X1Val, CurrRow)
        txtEnableEWayBill.Location = New System.Drawing.Point(Label20.Left + Label20.Width + 11, CurrRow)
        CurrRow = CurrRow + 26

        'Payment Amount Validator *************************************************
        If GlobalConstant.ConfDefaultInfoVij.IRD_Normal = 1 Then
            Label28.Visible = True
            txtPaymentMode.Visible = True
            Label28.Location = New System.Drawing.Point(X1Val, CurrRow)
            txtPaymentMode.Location = New System.Drawing.Point(Label28.Left + Label28.Width + 11, CurrRow)
            CurrRow = CurrRow + 26
        End If

        '2nd Column =========================================================================================================
        ' Notional Field ===========================================================================================================================
        Label7.Visible = True
        txtNotionalField.Visible = True
        Label7.Location = New System.Drawing.Point(X3Val, CurrRow1)
        txtNotionalField.Location = New System.Drawing.Point(Label7.Left + Label7.Width + 11, CurrRow1)
        cmdNotionalField.Location = New System.Drawing.Point(txtNotionalField.Left + txtNotionalField.Width + 11, CurrRow1)
        CurrRow1 = CurrRow1 + 26

        '-- Notes if voucher  =====================================================================================================================
        If GlobalConstant.ConfGeneralVij.MaintainNotes = True Then
            Label15.Enabled = True
            Label15.Visible = True
            EnableVchNotes.Visible = True
        Else
            Label15.Enabled = False
            Label15.Visible = True
            EnableVchNotes.Visible = False
        End If
        Label15.Location = New System.Drawing.Point(X3Val, CurrRow1)
        EnableVchNotes.Location = New System.Drawing.Point(Label15.Left + Label15.Width + 11, CurrRow1)
        CurrRow1 = CurrRow1 + 26

        '-- Load set date =====================================================================================================================
        lblDefDate.Visible = True
        txtDefVchDate.Visible = True
        lblDefDate.Location = New System.Drawing.Point(X3Val, CurrRow1)
        txtDefVchDate.Location = New System.Drawing.Point(lblDefDate.Left + lblDefDate.Width + 11, CurrRow1)
        CurrRow1 = CurrRow1 + 26

        ' discount======================================================================================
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
        lblItmDiscount.Location = New System.Drawing.Point(X3Val, CurrRow1)
        txtItmDiscount.Location = New System.Drawing.Point(lblItmDiscount.Left + lblItmDiscount.Width + 11, CurrRow1)
        ' txtSpcItmDis is placed from txtItmDiscount's Left and Width even when that field is
        ' hidden, so the row's layout is the same in both cases.
        txtSpcItmDis.Location = New System.Drawing.Point(txtItmDiscount.Left + txtItmDiscount.Width + 11, CurrRow1)
        CurrRow1 = CurrRow1 + 26

        ' Markup=========================================================================================================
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
        lblItmMark.Location = New System.Drawing.Point(X3Val, CurrRow1)
        txtItmMarkup.Location = New System.Drawing.Point(lblItmMark.Left + lblItmMark.Width + 11, CurrRow1)
        ' The second markup field is positioned after the first whether or not either is visible.
        txtSpcItmMarkup.Location = New System.Drawing.Point(txtItmMarkup.Left + txtItmMarkup.Width + 11, CurrRow1)
        CurrRow1 = CurrRow1 + 26

        ' item Sorting===================================================================================================================================
        lblItmSorting.Visible = True
        txtItmSorting.Visible = True
        lblItmSorting.Location = New System.Drawing.Point(X3Val, CurrRow1)
        txtItmSorting.Location = New System.Drawing.Point(lblItmSorting.Left + lblItmSorting.Width + 11, CurrRow1)
        ' The third control in this row is txtListItemSorting rather than a command button; its
        ' visibility is not set here.
        txtListItemSorting.Location = New System.Drawing.Point(txtItmSorting.Left + txtItmSorting.Width + 11, CurrRow1)
        CurrRow1 = CurrRow1 + 26
        ' Prompt For Copy ========================================================================================================
        Label19.Visible = True
        txtPromptCopy.Visible = True
        ' There is no Else branch, so in other editions Label19's enabled state and
        ' KpListDefault2's visibility are left as they were before this call.
        If CurrentEdition = NANO_Edition Then 'Not available in Nano Version
            Label19.Enabled = False
            txtPromptCopy.Visible = False
            KpListDefault2.Visible = False
        End If

        Label19.Location = New System.Drawing.Point(X3Val, CurrRow1)
        txtPromptCopy.Location = New System.Drawing.Point(Label19.Left + Label19.Width + 11, CurrRow1)
        ' KpListDefault2 takes the position a command button holds in other rows.
        KpListDefault2.Location = New System.Drawing.Point(txtPromptCopy.Left + txtPromptCopy.Width + 11, CurrRow1)
        CurrRow1 = CurrRow1 + 26
        'Voucher Image================================================================================================
        If GlobalConstant.ConfGeneralVij.EnableVchImages = True Then
            Label16.Enabled = True
            Label16.Visible = True
            txtEnableImage.Visible = True
        Else
            Label16.Enabled = False
            Label16.Visible = True
            txtEnableImage.Visible = False
        End If
        Label16.Location = New System.Drawing.Point(X3Val, CurrRow1)
        txtEnableImage.Location = New System.Drawing.Point(Label16.Left + Label16.Width + 11, CurrRow1)
        cmdEnableImage.Location = New System.Drawing.Point(txtEnableImage.Left + txtEnableImage.Width + 11, CurrRow1)
        CurrRow1 = CurrRow1 + 26
        'item group showing
        lblShowGrp.Visible = True
        txtShowItmGrp.Visible = True
        lblShowGrp.Location = New System.Drawing.Point(X3Val, CurrRow1)
        txtShowItmGrp.Location = New System.Drawing.Point(lblShowGrp.Left + lblShowGrp.Width + 11, CurrRow1)
        CurrRow1 = CurrRow1 + 26
        'value Entry group as per qty or per rate
        Label6.Visible = True
        txtAutoCalculateQty.Visible = True
        Label6.Location = New System.Drawing.Point(X3Val, CurrRow1)
        txtAutoCalculateQty.Location = New System.Drawing.Point(Label6.Left + Label6.Width + 11, CurrRow1)
        CurrRow1 = CurrRow1 + 26
        'input tansport
        lblTransport.Visible = True
        txtInputTransport.Visible = True
        lblTransport.Location = New System.Drawing.Point(X3Val, CurrRow1)
        txtInputTransport.Location = New System.Drawing.Point(lblTransport.Left + lblTransport.Width + 11, CurrRow1)
        CurrRow1 = CurrRow1 + 26

        'input MRP
        lblItmMrp.Visible = True
        txtInputMRP.Visible = True
        lblItmMrp.Location = New System.Drawing.Point(X3Val, CurrRow1)
        txtInputMRP.Location = New System.Drawing.Point(lblItmMrp.Left + lblItmMrp.Width + 11, CurrRow1)
        CurrRow1 = CurrRow1 + 26
        'skip item
        lblSkipItm.Visible = True
        txtSkipItem.Visible = True
        lblSkipItm.Location = New System.Drawing.Point(X3Val, CurrRow1)
        txtSkipItem.Location = New System.Drawing.Point(lblSkipItm.Left + lblSkipItm.Width + 11, CurrRow1)
        CurrRow1 = CurrRow1 + 26
        'Cash Tendered
        Label5.Visible = True
        txtCashTendered.Visible = True
        Label5.Location = New System.Drawing.Point(X3Val, CurrRow1)
        txtCashTendered.Location = New System.Drawing.Point(Label5.Left + Label5.Width + 11, CurrRow1)
        CurrRow1 = CurrRow1 + 26
        'Asks to save voucher or not while user pressing escape....
        Label13.Visible = True
        txtAskSaveVch.Visible = True
        Label13.Location = New System.Drawing.Point(X3Val, CurrRow1)
        txtAskSaveVch.Location = New System.Drawing.Point(Label13.Left + Label13.Width + 11, CurrRow1)
        CurrRow1 = CurrRow1 + 26

        'Print For Cafe 25/10/2018
        Label24.Visible = True
        txtConsolidateItmPendingRef.Visible = True
        Label24.Location = New System.Drawing.Point(X3Val, CurrRow1)
        txtConsolidateItmPendingRef.Location = New System.Drawing.Point(Label24.Left + Label24.Width + 11, CurrRow1)
        CurrRow1 = CurrRow1 + 26

        'Job card *******************************************
        If GlobalConstant.ConfInventoryVij.EnableJobCardNo = True Then
            Label25.Visible = True
            Label25.Enabled = True
            txtEnableJobcard.Visible = True
        Else
            Label25.Visible = True
            Label25.Enabled = False
            txtEnableJobcard.Visible = False
        End If
        Label25.Location = New System.Drawing.Point(X3Val, CurrRow1)
        txtEnableJobcard.Location = New System.Drawing.Point(Label25.Left + Label25.Width + 11, CurrRow1)
        ' The job card is the seventeenth right-column row, at y 422. CurrRow1 ends at 448 and is
        ' not used again; a new right-column row added here would go at that y.
        CurrRow1 = CurrRow1 + 26


    End Sub
End Class
