' Lays out the production-voucher page of the voucher configuration form as two columns of rows,
' each row being a label followed by an input box and often a button. Load_Production_Voucher
' places every control in a row relative to the one before it, 11 pixels apart, and moves down 26
' pixels per row. The left column keeps its own running Y and so does the right column, so the
' height of one column never shifts the other. Global edition and configuration flags decide, row
' by row, whether a label is disabled and whether its input or button is hidden.
Imports CybeVia.ConfigFiles
Imports CybeVia.BusyDollarChequePrin
Imports System.Management

Partial Public Class frmConfigVoucher
    Inherits System.Windows.Forms.Form

#Region "Production Voucher"
    ''' <summary>
    ''' Shows and positions the production-voucher rows. It only sets Visible, Enabled, Location and
    ''' two label texts, and reads the global flags without writing any configuration. Rows that are
    ''' disabled or hidden still take their slot, so every row lands at a fixed height whatever the
    ''' flags are.
    ''' </summary>
    Private Sub Load_Production_Voucher()
        ' RowHeight is the vertical step between rows in both columns. Changing it moves every row
        ' after the first one.
        Dim RowHeight As Integer
        RowHeight = 26

        ' line is the running Y of the left column and linePA that of the right. Both start at 6
        ' and grow by RowHeight after each row, so the thirteenth left row (QC) sits at 6 + 12*26
        ' = 318 and the seventeenth right row (job card) at 6 + 16*26 = 422.
        Dim line As Integer = 6
        Dim linePA As Integer = 6

        ' InputY is used as the X coordinate of the left column's labels, and InputPA as the X of
        ' the right column's labels, 360 pixels in.
        Dim InputY As Integer = 7
        Dim InputPA As Integer = 360

        Label3.Visible = True
        txtNoOptFld.Visible = True
        ' Each position reads the Left and Width of the control just placed, so the label's width
        ' at the time of the call decides where the input goes. For example, a 150-pixel label at
        ' X 7 puts the input at 7 + 150 + 11 = 168.
        Label3.Location = New Point(InputY, line)
        txtNoOptFld.Location = New Point(Label3.Left + Label3.Width + 11, line)
        cmdNoOfOptFld.Location = New Point(txtNoOptFld.Left + txtNoOptFld.Width + 11, line)
        line += RowHeight

        lblAddFld.Visible = True
        txtAddFld.Visible = True
        lblAddFld.Location = New Point(InputY, line)
        txtAddFld.Location = New Point(lblAddFld.Left + lblAddFld.Width + 11, line)
        cmdAddFld.Location = New Point(txtAddFld.Left + txtAddFld.Width + 11, line)
        line += RowHeight

        lblItemDescr.Visible = True
        txtItmDesc.Visible = True
        lblItemDescr.Location = New Point(InputY, line)
        txtItmDesc.Location = New Point(lblItemDescr.Left + lblItemDescr.Width + 11, line)
        cmdConfigDesc.Location = New Point(txtItmDesc.Left + txtItmDesc.Width + 11, line)
        line += RowHeight

        lblAutoRound.Visible = True
        txtAutoRound.Visible = True
        lblAutoRound.Location = New Point(InputY, line)
        txtAutoRound.Location = New Point(lblAutoRound.Left + lblAutoRound.Width + 11, line)
        cmdConfigRndOff.Location = New Point(txtAutoRound.Left + txtAutoRound.Width + 11, line)
        line += RowHeight

        lblEnableSelnoviaPOS.Visible = True
        txtPOSData.Visible = True
        ' In the NANO and Basic editions the POS row's label and input are disabled and cmdPOS is
        ' hidden. The Else branch does not set cmdPOS.Visible, so in other editions the button
        ' keeps whatever visibility it already had.
        If GlobalConstant.CurrentEdition = GlobalConstant.NANO_Edition Or GlobalConstant.CurrentEdition = GlobalConstant.Basic_Edition Then
            lblEnableSelnoviaPOS.Enabled = False
            txtPOSData.Enabled = False
            cmdPOS.Visible = False
        Else
            lblEnableSelnoviaPOS.Enabled = True
            txtPOSData.Enabled = True
        End If
        lblEnableSelnoviaPOS.Location = New Point(InputY, line)
        txtPOSData.Location = New Point(lblEnableSelnoviaPOS.Left + lblEnableSelnoviaPOS.Width + 11, line)
        cmdPOS.Location = New Point(txtPOSData.Left + txtPOSData.Width + 11, line)
        line += RowHeight

        lblZeroValue.Visible = True
        txtZeroValidation.Visible = True
        lblZeroValue.Location = New Point(InputY, line)
        txtZeroValidation.Location = New Point(lblZeroValue.Left + lblZeroValue.Width + 11, line)
        cmdZeroValidation.Location = New Point(txtZeroValidation.Left + txtZeroValidation.Width + 11, line)
        line += RowHeight

        lblPrintAfterSaving.Visible = True
        txtPrintSalesInv.Visible = True
        ' The text is set before the location lines, so any change of width from the new text is
        ' already in place when the input's X is worked out from the label.
        lblPrintAfterSaving.Text = "Print Production Voucher After Saving"
        lblPrintAfterSaving.Location = New Point(InputY, line)
        txtPrintSalesInv.Location = New Point(lblPrintAfterSaving.Left + lblPrintAfterSaving.Width + 11, line)
        cmdPrintInvASave.Location = New Point(txtPrintSalesInv.Left + txtPrintSalesInv.Width + 11, line)
        line += RowHeight

        lblPrintBarcode.Visible = True
        txtPrintItmBarcode.Visible = True
        ' In the NANO edition the barcode label stays visible but disabled, and the input and
        ' button are hidden. The row still uses its height, so the rows below do not move up.
        If GlobalConstant.CurrentEdition = GlobalConstant.NANO_Edition Then
            lblPrintBarcode.Enabled = False
            txtPrintItmBarcode.Visible = False
            cmdPrintBarcode.Visible = False
        Else
            lblPrintBarcode.Enabled = True
            txtPrintItmBarcode.Visible = True
        End If
        lblPrintBarcode.Text = "Print Item Barcode After Saving"
        lblPrintBarcode.Location = New Point(InputY, line)
        txtPrintItmBarcode.Location = New Point(lblPrintBarcode.Left + lblPrintBarcode.Width + 11, line)
        cmdPrintBarcode.Location = New Point(txtPrintItmBarcode.Left + txtPrintItmBarcode.Width + 11, line)
        line += RowHeight

        Label27.Visible = True
        txtPrintAccount.Visible = True
        Label27.Location = New Point(InputY, line)
        txtPrintAccount.Location = New Point(Label27.Left + Label27.Width + 11, line)
        cmdPrintAccounts.Location = New Point(txtPrintAccount.Left + txtPrintAccount.Width + 11, line)
        line += RowHeight

        lblInvVchPrint.Visible = True
        txtPrintInvent.Visible = True
        lblInvVchPrint.Location = New Point(InputY, line)
        txtPrintInvent.Location = New Point(lblInvVchPrint.Left + lblInvVchPrint.Width + 11, line)
        cmdPrintInventory.Location = New Point(txtPrintInvent.Left + txtPrintInvent.Width + 11, line)
        line += RowHeight

        Label22.Visible = True
        txtSendRALBETO.Visible = True
        Label22.Location = New Point(InputY, line)
        txtSendRALBETO.Location = New Point(Label22.Left + Label22.Width + 11, line)
        cmdSendRALBETO.Location = New Point(txtSendRALBETO.Left + txtSendRALBETO.Width + 11, line)
        line += RowHeight

        Label23.Visible = True
        txtSendEMail.Visible = True
        Label23.Location = New Point(InputY, line)
        txtSendEMail.Location = New Point(Label23.Left + Label23.Width + 11, line)
        cmdSendEMail.Location = New Point(txtSendEMail.Left + txtSendEMail.Width + 11, line)
        line += RowHeight

        Label21.Visible = True
        txtEnableQC.Visible = True
        ' The QC row is usable only when both the quantity system and production QC are on.
        ' Otherwise the label stays shown but disabled, and the input and cmdQC are hidden.
        If GlobalConstant.ConfInventoryVij.EnableQtySystem = True And GlobalConstant.ConfInventoryVij.udtInvQCModuleDet.EnableProductionQC = True Then
            Me.Label21.Visible = True
            Me.Label21.Enabled = True
            txtEnableQC.Visible = True
        Else
            Me.Label21.Visible = True
            Me.Label21.Enabled = False
            txtEnableQC.Visible = False
            cmdQC.Visible = False
        End If
        Label21.Location = New Point(InputY, line)
        txtEnableQC.Location = New Point(Label21.Left + Label21.Width + 11, line)
        cmdQC.Location = New Point(txtEnableQC.Left + txtEnableQC.Width + 11, line)
        line += RowHeight

        ' The right column begins here from linePA, which is still 6, so its rows line up with the
        ' top of the left column no matter how many left rows there are.
        Label7.Visible = True
        txtNotionalField.Visible = True
        Label7.Location = New Point(InputPA, linePA)
        txtNotionalField.Location = New Point(Label7.Left + Label7.Width + 11, linePA)
        cmdNotionalField.Location = New Point(txtNotionalField.Left + txtNotionalField.Width + 11, linePA)
        linePA += RowHeight

        ' The notes label is always visible and is enabled only when MaintainNotes is on.
        ' EnableVchNotes is hidden otherwise. This row has no button to place.
        If GlobalConstant.ConfGeneralVij.MaintainNotes = True Then
            Label15.Enabled = True
            Label15.Visible = True
            EnableVchNotes.Visible = True
        Else
            Label15.Enabled = False
            Label15.Visible = True
            EnableVchNotes.Visible = False
        End If
        Label15.Location = New Point(InputPA, linePA)
        EnableVchNotes.Location = New Point(Label15.Left + Label15.Width + 11, linePA)
        linePA += RowHeight

        lblDefDate.Visible = True
        txtDefVchDate.Visible = True
        lblDefDate.Location = New Point(InputPA, linePA)
        txtDefVchDate.Location = New Point(lblDefDate.Left + lblDefDate.Width + 11, linePA)
        linePA += RowHeight

        ' When item-wise discount is off, both txtItmDiscount and txtSpcItmDis are hidden. When it
        ' is on, only txtItmDiscount is made visible, and txtSpcItmDis keeps its earlier state.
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
        lblItmDiscount.Location = New Point(InputPA, linePA)
        txtItmDiscount.Location = New Point(lblItmDiscount.Left + lblItmDiscount.Width + 11, linePA)
        txtSpcItmDis.Location = New Point(txtItmDiscount.Left + txtItmDiscount.Width + 11, linePA)
        linePA += RowHeight

        ' This follows the discount row: txtSpcItmMarkup is hidden when item-wise markup is off
        ' and is left untouched when it is on.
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
        lblItmMark.Location = New Point(InputPA, linePA)
        txtItmMarkup.Location = New Point(lblItmMark.Left + lblItmMark.Width + 11, linePA)
        txtSpcItmMarkup.Location = New Point(txtItmMarkup.Left + txtItmMarkup.Width + 11, linePA)
        linePA += RowHeight

        lblItmSorting.Visible = True
        txtItmSorting.Visible = True
        lblItmSorting.Location = New Point(InputPA, linePA)
        txtItmSorting.Location = New Point(lblItmSorting.Left + lblItmSorting.Width + 11, linePA)
        ' txtListItemSorting takes the button's place to the right of txtItmSorting. Its
        ' visibility is not set here.
        txtListItemSorting.Location = New Point(txtItmSorting.Left + txtItmSorting.Width + 11, linePA)
        linePA += RowHeight

        Label19.Visible = True
        txtPromptCopy.Visible = True
        ' Only the NANO edition changes this row, disabling the label and hiding the input and
        ' KpListDefault2. There is no Else branch, so other editions keep the prior state of all
        ' three.
        If GlobalConstant.CurrentEdition = GlobalConstant.NANO_Edition Then
            Label19.Enabled = False
            txtPromptCopy.Visible = False
            KpListDefault2.Visible = False
        End If
        Label19.Location = New Point(InputPA, linePA)
        txtPromptCopy.Location = New Point(Label19.Left + Label19.Width + 11, linePA)
        KpListDefault2.Location = New Point(txtPromptCopy.Left + txtPromptCopy.Width + 11, linePA)
        linePA += RowHeight

        ' The voucher-image label is always visible and enabled only with EnableVchImages.
        ' cmdEnableImage is positioned but its visibility is not set here.
        If GlobalConstant.ConfGeneralVij.EnableVchImages = True Then
            Label16.Enabled = True
            Label16.Visible = True
            txtEnableImage.Visible = True
        Else
            Label16.Enabled = False
            Label16.Visible = True
            txtEnableImage.Visible = False
        End If
        Label16.Location = New Point(InputPA, linePA)
        txtEnableImage.Location = New Point(Label16.Left + Label16.Width + 11, linePA)
        cmdEnableImage.Location = New Point(txtEnableImage.Left + txtEnableImage.Width + 11, linePA)
        linePA += RowHeight

        ' The following rows (item groups, auto quantity, transport, MRP, skip item, save prompt,
        ' pending references) are always shown and have no button.
        lblShowGrp.Visible = True
        txtShowItmGrp.Visible = True
        lblShowGrp.Location = New Point(InputPA, linePA)
        txtShowItmGrp.Location = New Point(lblShowGrp.Left + lblShowGrp.Width + 11, linePA)
        linePA += RowHeight

        Label6.Visible = True
        txtAutoCalculateQty.Visible = True
        Label6.Location = New Point(InputPA, linePA)
        txtAutoCalculateQty.Location = New Point(Label6.Left + Label6.Width + 11, linePA)
        linePA += RowHeight

        lblTransport.Visible = True
        txtInputTransport.Visible = True
        lblTransport.Location = New Point(InputPA, linePA)
        txtInputTransport.Location = New Point(lblTransport.Left + lblTransport.Width + 11, linePA)
        linePA += RowHeight

        lblItmMrp.Visible = True
        txtInputMRP.Visible = True
        lblItmMrp.Location = New Point(InputPA, linePA)
        txtInputMRP.Location = New Point(lblItmMrp.Left + lblItmMrp.Width + 11, linePA)
        linePA += RowHeight

        lblSkipItm.Visible = True
        txtSkipItem.Visible = True
        lblSkipItm.Location = New Point(InputPA, linePA)
        txtSkipItem.Location = New Point(lblSkipItm.Left + lblSkipItm.Width + 11, linePA)
        linePA += RowHeight

        Label13.Visible = True
        txtAskSaveVch.Visible = True
        Label13.Location = New Point(InputPA, linePA)
        txtAskSaveVch.Location = New Point(Label13.Left + Label13.Width + 11, linePA)
        linePA += RowHeight

        Label24.Visible = True
        txtConsolidateItmPendingRef.Visible = True
        Label24.Location = New Point(InputPA, linePA)
        txtConsolidateItmPendingRef.Location = New Point(Label24.Left + Label24.Width + 11, linePA)
        linePA += RowHeight

        ' Unlike the other flag-driven rows, this one hides the label as well when labour
        ' accounting entries are off. linePA still advances, which leaves an empty slot where the
        ' row would be.
        If GlobalConstant.ConfInventoryVij.udtInvProcessManageDet.EnableAccountingEntryForLabour = True Then
            Label17.Visible = True
            txtEnableAccLabourCharge.Visible = True
        Else
            Label17.Visible = False
            txtEnableAccLabourCharge.Visible = False
        End If
        Label17.Location = New Point(InputPA, linePA)
        txtEnableAccLabourCharge.Location = New Point(Label17.Left + Label17.Width + 11, linePA)
        linePA += RowHeight

        ' The job-card label stays visible and is enabled only when EnableJobCardNo is on. Its
        ' input is hidden otherwise.
        If GlobalConstant.ConfInventoryVij.EnableJobCardNo = True Then
            Me.Label25.Visible = True
            Me.Label25.Enabled = True
            txtEnableJobcard.Visible = True
        Else
            Me.Label25.Visible = True
            Me.Label25.Enabled = False
            txtEnableJobcard.Visible = False
        End If
        Me.Label25.Location = New Point(InputPA, linePA)
        Me.txtEnableJobcard.Location = New Point(Label25.Left + Label25.Width + 11, linePA)
        ' This last increment leaves linePA just below the job-card row, at 448. Nothing after it
        ' in this method reads linePA.
        linePA += RowHeight

    End Sub

#End Region

End Class
