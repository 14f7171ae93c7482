' Arranges the purchase-order settings on the voucher configuration form as rows of a label, an
' input and usually a button, in two columns, and shows, enables, disables or hides each row
' according to global configuration flags and the current edition. Load_Purchase_Orders does all
' of this in one pass. The left column starts at x=7 and the right at x=360. Both start at y=6 and
' move down 26 pixels per row. Each row's horizontal positions are chained from its label's
' current Width, so any label text change has to happen before that row is positioned.
Partial Public Class frmConfigVoucher
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Every row advances its column counter whether or not its controls end up hidden or disabled,
    ''' so rows never shift up. A hidden control simply leaves its slot empty, and code that relies
    ''' on fixed row positions can count on that. The left column holds 14 rows, from y=6 to y=344.
    ''' The right column holds 16 rows, from y=6 to y=396.
    ''' </summary>
    Private Sub Load_Purchase_Orders()

        Dim CtlTop As Integer
        Dim CtlTop2 As Integer
        Dim CtlLeft As Integer
        Dim OpenBalLeft As Integer

        ' CtlTop tracks the left column and CtlTop2 the right column. Both start at 6 so the first
        ' row of each column lines up. OpenBalLeft is the fixed x of the right column, so a left
        ' row whose label, input and button together extend past x=360 would run into the right
        ' column.
        CtlTop2 = 6
        CtlTop = 6
        CtlLeft = 7
        OpenBalLeft = 360

        Label3.Visible = True
        txtNoOptFld.Visible = True
        Label3.Location = New System.Drawing.Point(CtlLeft, CtlTop)
        ' Placement is chained: the input sits 11 pixels past the label's right edge, and the
        ' button sits 11 pixels past the input's right edge. For example, a label at x=7 with
        ' Width 150 puts the input at 168; with an input Width of 40, the button lands at 219.
        txtNoOptFld.Location = New System.Drawing.Point(Label3.Left + Label3.Width + 11, CtlTop)
        cmdNoOfOptFld.Location = New System.Drawing.Point(txtNoOptFld.Left + txtNoOptFld.Width + 11, CtlTop)
        ' The row pitch is 26 pixels, so the left rows fall at 6, 32, 58, 84 and so on.
        CtlTop = CtlTop + 26

        lblAddFld.Visible = True
        txtAddFld.Visible = True
        lblAddFld.Location = New System.Drawing.Point(CtlLeft, CtlTop)
        txtAddFld.Location = New System.Drawing.Point(lblAddFld.Left + lblAddFld.Width + 11, CtlTop)
        cmdAddFld.Location = New System.Drawing.Point(txtAddFld.Left + txtAddFld.Width + 11, CtlTop)
        CtlTop = CtlTop + 26

        lblItemDescr.Visible = True
        txtItmDesc.Visible = True
        lblItemDescr.Location = New System.Drawing.Point(CtlLeft, CtlTop)
        txtItmDesc.Location = New System.Drawing.Point(lblItemDescr.Left + lblItemDescr.Width + 11, CtlTop)
        cmdConfigDesc.Location = New System.Drawing.Point(txtItmDesc.Left + txtItmDesc.Width + 11, CtlTop)
        CtlTop = CtlTop + 26

        lblAutoRound.Visible = True
        txtAutoRound.Visible = True
        lblAutoRound.Location = New System.Drawing.Point(CtlLeft, CtlTop)
        txtAutoRound.Location = New System.Drawing.Point(lblAutoRound.Left + lblAutoRound.Width + 11, CtlTop)
        cmdConfigRndOff.Location = New System.Drawing.Point(txtAutoRound.Left + txtAutoRound.Width + 11, CtlTop)
        CtlTop = CtlTop + 26

        lblEnableSettle.Visible = True
        txtEnableSettle.Visible = True
        ' When settlement for non-accounting vouchers is off, the input is disabled, its inner
        ' TextBox1 is forced to "N" and the button is hidden. The form therefore cannot hold any
        ' other value in that case. The enabled branch does not touch the button's visibility, so
        ' the button keeps whatever state it already had.
        If GlobalConstant.ConfAcctVij.EnableSettlementNonAccVch = True Then
            lblEnableSettle.Enabled = True
            txtEnableSettle.Enabled = True
        Else
            lblEnableSettle.Enabled = False
            txtEnableSettle.Enabled = False
            txtEnableSettle.TextBox1.Text = "N"
            Me.cmdConfigSettle.Visible = False
        End If
        lblEnableSettle.Location = New System.Drawing.Point(CtlLeft, CtlTop)
        txtEnableSettle.Location = New System.Drawing.Point(lblEnableSettle.Left + lblEnableSettle.Width + 11, CtlTop)
        ' Positions are assigned after the visibility decision, so a hidden button still gets its
        ' slot.
        cmdConfigSettle.Location = New System.Drawing.Point(txtEnableSettle.Left + txtEnableSettle.Width + 11, CtlTop)
        CtlTop = CtlTop + 26

        lblSepBilling.Visible = True
        txtSepBillDetails.Visible = True
        lblSepBilling.Location = New System.Drawing.Point(CtlLeft, CtlTop)
        txtSepBillDetails.Location = New System.Drawing.Point(lblSepBilling.Left + lblSepBilling.Width + 11, CtlTop)
        cmdSepBilling.Location = New System.Drawing.Point(txtSepBillDetails.Left + txtSepBillDetails.Width + 11, CtlTop)
        CtlTop = CtlTop + 26

        lblEnableSelnoviaPOS.Visible = True
        txtPOSData.Visible = True
        ' The POS row is disabled and its button hidden for two editions. Or evaluates both
        ' comparisons, which is harmless here since neither has side effects. In other editions,
        ' cmdPOS keeps its current visibility.
        If GlobalConstant.CurrentEdition = GlobalConstant.NANO_Edition Or GlobalConstant.CurrentEdition = GlobalConstant.Basic_Edition Then
            lblEnableSelnoviaPOS.Enabled = False
            txtPOSData.Enabled = False
            cmdPOS.Visible = False
        Else
            lblEnableSelnoviaPOS.Enabled = True
            txtPOSData.Enabled = True
        End If

        lblEnableSelnoviaPOS.Location = New System.Drawing.Point(CtlLeft, CtlTop)
        txtPOSData.Location = New System.Drawing.Point(lblEnableSelnoviaPOS.Left + lblEnableSelnoviaPOS.Width + 11, CtlTop)
        cmdPOS.Location = New System.Drawing.Point(txtPOSData.Left + txtPOSData.Width + 11, CtlTop)
        CtlTop = CtlTop + 26

        lblZeroValue.Visible = True
        txtZeroValidation.Visible = True
        lblZeroValue.Location = New System.Drawing.Point(CtlLeft, CtlTop)
        txtZeroValidation.Location = New System.Drawing.Point(lblZeroValue.Left + lblZeroValue.Width + 11, CtlTop)
        cmdZeroValidation.Location = New System.Drawing.Point(txtZeroValidation.Left + txtZeroValidation.Width + 11, CtlTop)
        CtlTop = CtlTop + 26

        Label4.Visible = True
        txtEnableAccCreation.Visible = True
        Label4.Location = New System.Drawing.Point(CtlLeft, CtlTop)
        txtEnableAccCreation.Location = New System.Drawing.Point(Label4.Left + Label4.Width + 11, CtlTop)
        cmdAccCreation.Location = New System.Drawing.Point(txtEnableAccCreation.Left + txtEnableAccCreation.Width + 11, CtlTop)
        CtlTop = CtlTop + 26

        lblPrintAfterSaving.Visible = True
        txtPrintSalesInv.Visible = True
        ' The label text is replaced here, before positioning, because the input's x is computed
        ' from the label's Width. If the label sizes itself to its text, the new caption decides
        ' where the input and button go.
        lblPrintAfterSaving.Text = "Print Purchase Orders After Saving"
        lblPrintAfterSaving.Location = New System.Drawing.Point(CtlLeft, CtlTop)
        txtPrintSalesInv.Location = New System.Drawing.Point(lblPrintAfterSaving.Left + lblPrintAfterSaving.Width + 11, CtlTop)
        cmdPrintInvASave.Location = New System.Drawing.Point(txtPrintSalesInv.Left + txtPrintSalesInv.Width + 11, CtlTop)
        CtlTop = CtlTop + 26

        lblPrintBarcode.Visible = True
        txtPrintItmBarcode.Visible = True
        ' In the NANO edition the label is only disabled, while the input and the button are
        ' hidden outright, unlike the POS row, where the input is disabled but stays visible.
        If GlobalConstant.CurrentEdition = GlobalConstant.NANO_Edition Then
            lblPrintBarcode.Enabled = False
            txtPrintItmBarcode.Visible = False
            cmdPrintBarcode.Visible = False
        Else
            lblPrintBarcode.Enabled = True
            txtPrintItmBarcode.Visible = True
        End If
        ' The caption is set before the Location lines for the same reason as above: the row's
        ' inputs are placed from this label's Width.
        lblPrintBarcode.Text = "Print Item Barcode After Saving"
        lblPrintBarcode.Location = New System.Drawing.Point(CtlLeft, CtlTop)
        txtPrintItmBarcode.Location = New System.Drawing.Point(lblPrintBarcode.Left + lblPrintBarcode.Width + 11, CtlTop)
        cmdPrintBarcode.Location = New System.Drawing.Point(txtPrintItmBarcode.Left + txtPrintItmBarcode.Width + 11, CtlTop)
        CtlTop = CtlTop + 26

        lblInvVchPrint.Visible = True
        txtPrintInvent.Visible = True
        lblInvVchPrint.Location = New System.Drawing.Point(CtlLeft, CtlTop)
        txtPrintInvent.Location = New System.Drawing.Point(lblInvVchPrint.Left + lblInvVchPrint.Width + 11, CtlTop)
        cmdPrintInventory.Location = New System.Drawing.Point(txtPrintInvent.Left + txtPrintInvent.Width + 11, CtlTop)
        CtlTop = CtlTop + 26

        Label22.Visible = True
        txtSendRALBETO.Visible = True
        Label22.Location = New System.Drawing.Point(CtlLeft, CtlTop)
        txtSendRALBETO.Location = New System.Drawing.Point(Label22.Left + Label22.Width + 11, CtlTop)
        cmdSendRALBETO.Location = New System.Drawing.Point(txtSendRALBETO.Left + txtSendRALBETO.Width + 11, CtlTop)
        CtlTop = CtlTop + 26

        Label23.Visible = True
        txtSendEMail.Visible = True
        Label23.Location = New System.Drawing.Point(CtlLeft, CtlTop)
        txtSendEMail.Location = New System.Drawing.Point(Label23.Left + Label23.Width + 11, CtlTop)
        cmdSendEMail.Location = New System.Drawing.Point(txtSendEMail.Left + txtSendEMail.Width + 11, CtlTop)
        CtlTop = CtlTop + 26

        ' The right column begins here. It uses OpenBalLeft and CtlTop2 in place of CtlLeft and
        ' CtlTop, so this first right row sits at y=6 beside the first left row, independent of
        ' how many left rows were placed.
        Label7.Visible = True
        txtNotionalField.Visible = True
        Label7.Location = New System.Drawing.Point(OpenBalLeft, CtlTop2)
        txtNotionalField.Location = New System.Drawing.Point(Label7.Left + Label7.Width + 11, CtlTop2)
        cmdNotionalField.Location = New System.Drawing.Point(txtNotionalField.Left + txtNotionalField.Width + 11, CtlTop2)
        CtlTop2 = CtlTop2 + 26

        ' When notes are not maintained, the label stays visible but disabled and only the input
        ' is hidden. This row has no button, so it is a two-control row.
        If GlobalConstant.ConfGeneralVij.MaintainNotes = True Then
            Me.Label15.Enabled = True
            Me.Label15.Visible = True
            Me.EnableVchNotes.Visible = True
        Else
            Me.Label15.Enabled = False
            Me.Label15.Visible = True
            Me.EnableVchNotes.Visible = False
        End If
        Label15.Location = New System.Drawing.Point(OpenBalLeft, CtlTop2)
        EnableVchNotes.Location = New System.Drawing.Point(Label15.Left + Label15.Width + 11, CtlTop2)
        CtlTop2 = CtlTop2 + 26

        ' The default date row has only a label and an input and no button.
        lblDefDate.Visible = True
        txtDefVchDate.Visible = True
        lblDefDate.Location = New System.Drawing.Point(OpenBalLeft, CtlTop2)
        txtDefVchDate.Location = New System.Drawing.Point(lblDefDate.Left + lblDefDate.Width + 11, CtlTop2)
        CtlTop2 = CtlTop2 + 26

        ' With item-wise discount off, both the main and the special discount inputs are hidden
        ' and the label is disabled. The on branch shows txtItmDiscount but leaves txtSpcItmDis at
        ' its current visibility. The special input is always placed after txtItmDiscount, even
        ' when both are hidden.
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
        lblItmDiscount.Location = New System.Drawing.Point(OpenBalLeft, CtlTop2)
        txtItmDiscount.Location = New System.Drawing.Point(lblItmDiscount.Left + lblItmDiscount.Width + 11, CtlTop2)
        txtSpcItmDis.Location = New System.Drawing.Point(txtItmDiscount.Left + txtItmDiscount.Width + 11, CtlTop2)
        CtlTop2 = CtlTop2 + 26

        ' This row mirrors the discount row: with item-wise markup off, both inputs are hidden.
        ' With it on, only txtItmMarkup is made visible, and txtSpcItmMarkup keeps its current
        ' state.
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
        lblItmMark.Location = New System.Drawing.Point(OpenBalLeft, CtlTop2)
        txtItmMarkup.Location = New System.Drawing.Point(lblItmMark.Left + lblItmMark.Width + 11, CtlTop2)
        txtSpcItmMarkup.Location = New System.Drawing.Point(txtItmMarkup.Left + txtItmMarkup.Width + 11, CtlTop2)
        CtlTop2 = CtlTop2 + 26

        lblItmSorting.Visible = True
        txtItmSorting.Visible = True
        lblItmSorting.Location = New System.Drawing.Point(OpenBalLeft, CtlTop2)
        txtItmSorting.Location = New System.Drawing.Point(lblItmSorting.Left + lblItmSorting.Width + 11, CtlTop2)
        ' The third control of the sorting row is txtListItemSorting, which is positioned here but
        ' whose visibility is not set anywhere in this method.
        txtListItemSorting.Location = New System.Drawing.Point(txtItmSorting.Left + txtItmSorting.Width + 11, CtlTop2)
        CtlTop2 = CtlTop2 + 26

        Label19.Visible = True
        txtPromptCopy.Visible = True
        ' This block has no Else. Outside the NANO edition, Label19 stays enabled as it was,
        ' txtPromptCopy stays visible from the line above, and KpListDefault2 keeps its current
        ' visibility.
        If GlobalConstant.CurrentEdition = GlobalConstant.NANO_Edition Then
            Label19.Enabled = False
            txtPromptCopy.Visible = False
            Me.KpListDefault2.Visible = False
        End If
        Label19.Location = New System.Drawing.Point(OpenBalLeft, CtlTop2)
        txtPromptCopy.Location = New System.Drawing.Point(Label19.Left + Label19.Width + 11, CtlTop2)
        KpListDefault2.Location = New System.Drawing.Point(txtPromptCopy.Left + txtPromptCopy.Width + 11, CtlTop2)
        CtlTop2 = CtlTop2 + 26

        ' When voucher images are off, the label stays visible but disabled and the input is
        ' hidden. The cmdEnableImage button's visibility is not changed here, in either branch.
        If GlobalConstant.ConfGeneralVij.EnableVchImages = True Then
            Me.Label16.Enabled = True
            Me.Label16.Visible = True
            Me.txtEnableImage.Visible = True
        Else
            Me.Label16.Enabled = False
            Me.Label16.Visible = True
            Me.txtEnableImage.Visible = False
        End If
        Label16.Location = New System.Drawing.Point(OpenBalLeft, CtlTop2)
        txtEnableImage.Location = New System.Drawing.Point(Label16.Left + Label16.Width + 11, CtlTop2)
        cmdEnableImage.Location = New System.Drawing.Point(txtEnableImage.Left + txtEnableImage.Width + 11, CtlTop2)
        CtlTop2 = CtlTop2 + 26

        ' From here through the Label24 row, each row is an unconditional two-control row: a label
        ' and an input with no button, both made visible and placed at the next 26-pixel step.
        lblShowGrp.Visible = True
        txtShowItmGrp.Visible = True
        lblShowGrp.Location = New System.Drawing.Point(OpenBalLeft, CtlTop2)
        txtShowItmGrp.Location = New System.Drawing.Point(lblShowGrp.Left + lblShowGrp.Width + 11, CtlTop2)
        CtlTop2 = CtlTop2 + 26

        Label6.Visible = True
        txtAutoCalculateQty.Visible = True
        Label6.Location = New System.Drawing.Point(OpenBalLeft, CtlTop2)
        txtAutoCalculateQty.Location = New System.Drawing.Point(Label6.Left + Label6.Width + 11, CtlTop2)
        CtlTop2 = CtlTop2 + 26

        lblTransport.Visible = True
        txtInputTransport.Visible = True
        lblTransport.Location = New System.Drawing.Point(OpenBalLeft, CtlTop2)
        txtInputTransport.Location = New System.Drawing.Point(lblTransport.Left + lblTransport.Width + 11, CtlTop2)
        CtlTop2 = CtlTop2 + 26

        lblItmMrp.Visible = True
        txtInputMRP.Visible = True
        lblItmMrp.Location = New System.Drawing.Point(OpenBalLeft, CtlTop2)
        txtInputMRP.Location = New System.Drawing.Point(lblItmMrp.Left + lblItmMrp.Width + 11, CtlTop2)
        CtlTop2 = CtlTop2 + 26

        lblSkipItm.Visible = True
        txtSkipItem.Visible = True
        lblSkipItm.Location = New System.Drawing.Point(OpenBalLeft, CtlTop2)
        txtSkipItem.Location = New System.Drawing.Point(lblSkipItm.Left + lblSkipItm.Width + 11, CtlTop2)
        CtlTop2 = CtlTop2 + 26

        Label13.Visible = True
        txtAskSaveVch.Visible = True
        Label13.Location = New System.Drawing.Point(OpenBalLeft, CtlTop2)
        txtAskSaveVch.Location = New System.Drawing.Point(Label13.Left + Label13.Width + 11, CtlTop2)
        CtlTop2 = CtlTop2 + 26

        Label24.Visible = True
        txtConsolidateItmPendingRef.Visible = True
        Label24.Location = New System.Drawing.Point(OpenBalLeft, CtlTop2)
        txtConsolidateItmPendingRef.Location = New System.Drawing.Point(Label24.Left + Label24.Width + 11, CtlTop2)
        CtlTop2 = CtlTop2 + 26

        ' When job card numbers are off, the label stays visible but disabled and the input is
        ' hidden. This last right-column row lands at y=396, the 16th step from 6 (6 + 15 × 26).
        If GlobalConstant.ConfInventoryVij.EnableJobCardNo = True Then
            Me.Label25.Visible = True
            Me.Label25.Enabled = True
            Me.txtEnableJobcard.Visible = True
        Else
            Me.Label25.Visible = True
            Me.Label25.Enabled = False
            Me.txtEnableJobcard.Visible = False
        End If
        Label25.Location = New System.Drawing.Point(OpenBalLeft, CtlTop2)
        txtEnableJobcard.Location = New System.Drawing.Point(Label25.Left + Label25.Width + 11, CtlTop2)
        ' CtlTop2 is advanced past the last row as every other row does, and it is not read again
        ' in this method.
        CtlTop2 = CtlTop2 + 26
    End Sub

End Class
