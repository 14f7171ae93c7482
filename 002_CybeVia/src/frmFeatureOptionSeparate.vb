' Runs a feature-options settings form. Each Y/N text control shows or hides its Configure button
' and dependent fields, and each Configure button opens a setup dialog modally with this form as
' owner, disposes it, and then moves focus to the next option. Many Text_Change handlers exit
' unless FirstTimeActive is True, so their toggles only take effect once that flag is set; the
' quotation, SO process, sale/purchase challan, alternate unit and sub-unit handlers have no such
' guard. Some handlers pass values into a dialog before showing it, such as Y/N switches turned
' into booleans by MasterYesNo2TrueFalse or a PriceModeType string with matching captions. The tab
' buttons and the tab SelectedIndexChanged handlers choose a starting control on each page and
' fall back to the next visible one.
Partial Public Class frmFeatureOption
    Inherits System.Windows.Forms.Form

    Private Sub txtBSheetStkUpdate_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtBSheetStkUpdate.Leave

    End Sub
    Private Sub txtBSheetStkUpdate_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtBSheetStkUpdate.Load

    End Sub
    Private Sub txtMultiCurr_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtEnableMultiCurr.Load
    End Sub
    ''' <summary>
    ''' Only the exact text "Y" turns the option on; any other text, including empty, takes the off
    ''' branch. On Y this calls cmdMultiCurr_Click with the same sender and e, so typing Y runs the
    ''' Configure button's setup at once instead of only revealing the button.
    ''' </summary>
    Private Sub txtMultiCurr_Text_Change(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtEnableMultiCurr.Text_Change
        If FirstTimeActive = False Then Exit Sub
        If txtEnableMultiCurr.TextBox1.Text = "Y" Then
            cmdMultiCurr.Visible = True
            cmdMultiCurr_Click(sender, e)
        Else
            cmdMultiCurr.Visible = False
        End If
    End Sub
    ''' <summary>
    ''' Unlike cmdSalesMan_Click, this path opens the salesman dialog directly without setting
    ''' EnterKey_NotValid and without moving focus afterwards.
    ''' </summary>
    Private Sub txtSalesMan_Text_Change(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtEnableSalesMan.Text_Change
        If FirstTimeActive = False Then Exit Sub
        If txtEnableSalesMan.TextBox1.Text = "Y" Then
            cmdSalesMan.Visible = True
        Else
            cmdSalesMan.Visible = False
        End If
        ' This repeats the test above so the dialog opens only after the button has been made
        ' visible for Y; N just hides the button.
        If txtEnableSalesMan.TextBox1.Text = "Y" Then
            frmConfigSalesman.ShowDialog(Me)
            ' Disposing the default form instance right after ShowDialog means the next reference
            ' to frmConfigSalesman gets a new instance, so each opening starts from fresh form
            ' state.
            frmConfigSalesman.Dispose()
        End If
    End Sub
    Private Sub txtBillByBill_Text_Change(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtEnableBillByBill.Text_Change
        If FirstTimeActive = False Then Exit Sub
        If txtEnableBillByBill.TextBox1.Text = "Y" Then
            cmdBillByBill.Visible = True
        Else
            cmdBillByBill.Visible = False
        End If
        ' Y only shows Configure: Enter (Text_KeyDown) or Configure opens the setup, so a typed Y opens no dialog that
        ' takes this form's keys (Alt+S).
    End Sub
    ''' <summary>
    ''' After the setup closes, focus moves to the credit-limit switch, the next option in this
    ''' form's sequence.
    ''' </summary>
    Private Sub cmdBillByBill_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdBillByBill.Click
        frmConfigBillByBill.ShowDialog(Me)
        frmConfigBillByBill.Dispose()
        txtEnableCreditLimit.Focus()
    End Sub
    Private Sub cmdCrdLmt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCrdLmt.Click
        frmConfigCreditLimit.ShowDialog(Me)
        frmConfigCreditLimit.Dispose()
        ' Visible does not change between these two tests, so exactly one of them sets focus: the
        ' salesman switch if it is shown, otherwise account current balance.
        If txtEnableSalesMan.Visible = True Then txtEnableSalesMan.Focus()
        If txtEnableSalesMan.Visible = False Then txtEnableAccCurrBalance.Focus()
    End Sub
    Private Sub cmdSalesMan_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSalesMan.Click
        ' The shared EnterKey_NotValid flag is set before the dialog opens and is not reset in
        ' this handler.
        EnterKey_NotValid = True
        frmConfigSalesman.ShowDialog(Me)
        frmConfigSalesman.Dispose()
        txtEnableAccImg.Focus()
    End Sub
    Private Sub txtCreditLimit_Text_Change(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtEnableCreditLimit.Text_Change
        If FirstTimeActive = False Then Exit Sub
        ' Typing Y only reveals the Configure button; the credit-limit dialog itself opens from
        ' cmdCrdLmt_Click.
        If txtEnableCreditLimit.TextBox1.Text = "Y" Then
            cmdCrdLmt.Visible = True
        Else
            cmdCrdLmt.Visible = False
        End If
        ' Records the SO process switch on the credit-limit dialog at the moment credit limit
        ' becomes Y. For example, credit limit "Y" with SO process "N" gives tmpSOProcess False.
        ' The flag is only set here, so SO process must already hold its final value when credit
        ' limit is switched to Y.
        If txtEnableCreditLimit.TextBox1.Text = "Y" Then
            If txtEnableSOProcess.TextBox1.Text = "Y" Then
                frmConfigCreditLimit.tmpSOProcess = True
            Else
                frmConfigCreditLimit.tmpSOProcess = False
            End If

        End If
    End Sub
    Private Sub txtAccCurrBalance_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtEnableAccCurrBalance.Load
    End Sub
    Private Sub txtBillByBill_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtEnableBillByBill.Load
    End Sub
    Private Sub txtSalesMan_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtEnableSalesMan.Load
    End Sub
    Private Sub txtMultiGodown_Text_Change(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtEnableMultiGodown.Text_Change
        If FirstTimeActive = False Then Exit Sub
        ' Y reveals the button and opens the godown setup immediately, but unlike
        ' cmdMultiGodown_Click it does not move focus afterwards.
        If txtEnableMultiGodown.TextBox1.Text = "Y" Then
            cmdMultiGodown.Visible = True
            frmConfigMultiGodown.ShowDialog(Me)
            frmConfigMultiGodown.Dispose()
        Else
            cmdMultiGodown.Visible = False
        End If
    End Sub
    Private Sub cmdSaleQuotation_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSaleQuotation.Click
        EnterKey_NotValid = True
        ' The dialog fields are set on the same default instance that ShowDialog then shows. The
        ' salesman and parameter switches are converted from Y/N text to booleans so the quotation
        ' setup can adjust itself to them.
        frmConfigQuotation.tempQuotation = True
        frmConfigQuotation.tempSaleMan = MasterYesNo2TrueFalse(txtEnableSalesMan.TextBox1.Text)
        frmConfigQuotation.tempParameter = MasterYesNo2TrueFalse(txtEnableParameter.TextBox1.Text)
        frmConfigQuotation.ShowDialog(Me)
        frmConfigQuotation.Dispose()
        txtEnablePurchaseQuotation.Focus()
    End Sub
    Private Sub cmdMultiGodown_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdMultiGodown.Click
        frmConfigMultiGodown.ShowDialog(Me)
        frmConfigMultiGodown.Dispose()
        ' Focus is decided in order and the last Focus call wins. For example, with the bin switch
        ' visible and the stock account tag hidden, bin gets focus first and then item current
        ' balance in voucher takes it.
        If txtEnableBin.Visible = True Then txtEnableBin.Focus()
        If txtEnableBin.Visible = False Then txtStkAccTag.Focus()

        If txtStkAccTag.Visible = False Then txtEnableItmCurrBalVch.Focus()
    End Sub
    Private Sub txtQuotation_Text_Change(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtEnableQuotation.Text_Change
        ' There is no FirstTimeActive guard here, so the button follows the field even while that
        ' flag is False.
        If txtEnableQuotation.TextBox1.Text = "Y" Then
            cmdSaleQuotation.Visible = True
        Else
            cmdSaleQuotation.Visible = False
        End If
    End Sub
    Private Sub txtSOProcess_Text_Change(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtEnableSOProcess.Text_Change
        ' Like the quotation toggle, this runs without the FirstTimeActive check.
        If txtEnableSOProcess.TextBox1.Text = "Y" Then
            cmdSaleOrder.Visible = True
        Else
            cmdSaleOrder.Visible = False
        End If
    End Sub
    Private Sub cmdSaleOrder_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSaleOrder.Click
        EnterKey_NotValid = True
        ' Fields set here apply only to the instance about to be shown, because it is disposed
        ' straight after the dialog closes.
        frmConfigSOPO.tempSOPO = True
        frmConfigSOPO.tempSaleMan = MasterYesNo2TrueFalse(txtEnableSalesMan.TextBox1.Text)
        frmConfigSOPO.tempParameter = MasterYesNo2TrueFalse(txtEnableParameter.TextBox1.Text)
        frmConfigSOPO.ShowDialog(Me)
        frmConfigSOPO.Dispose()
        txtEnablePOProcess.Focus()
    End Sub
    Private Sub cmdSaleChallan_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSaleChallan.Click
        EnterKey_NotValid = True
        ' The sale and purchase challan buttons share one dialog and differ only in this flag:
        ' True here and False in cmdPurchaseChallan_Click. Each handler must set it because the
        ' instance is disposed after every showing.
        frmConfigSalePurChallan.tempSalePurChallan = True
        frmConfigSalePurChallan.ShowDialog(Me)
        frmConfigSalePurChallan.Dispose()
        txtEnablePurChallan.Focus()
    End Sub
    Private Sub cmdPurchaseChallan_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPurchaseChallan.Click
        ' Shares frmConfigSalePurChallan with the sale challan button, with tempSalePurChallan
        ' False; focus then moves to job work.
        EnterKey_NotValid = True
        frmConfigSalePurChallan.tempSalePurChallan = False
        frmConfigSalePurChallan.ShowDialog(Me)
        frmConfigSalePurChallan.Dispose()
        txtEnableJobWork.Focus()
    End Sub
    Private Sub cmdIndent_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdIndent.Click
        EnterKey_NotValid = True
        ' Passes the manufacture switch as a boolean so the indent setup can depend on whether
        ' manufacturing is on.
        frmConfigIndent.enableManufacture = MasterYesNo2TrueFalse(txtEnableManufacture.TextBox1.Text)
        frmConfigIndent.ShowDialog(Me)
        frmConfigIndent.Dispose()
        ' Process management gets focus if it is shown; otherwise job card number does. Visibility
        ' is not changed between the two tests, so only one applies.
        If txtEnableProcessManagement.Visible = True Then txtEnableProcessManagement.Focus()
        If txtEnableProcessManagement.Visible = False Then txtJobCardNo.Focus()
    End Sub
    Private Sub txtSalePurChallan_Text_Change(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtEnableSalePurChallan.Text_Change
        ' Only the sale challan button is toggled here; this handler does not touch
        ' cmdPurchaseChallan's visibility.
        If txtEnableSalePurChallan.TextBox1.Text = "Y" Then
            cmdSaleChallan.Visible = True
        Else
            cmdSaleChallan.Visible = False
        End If
    End Sub
    Private Sub txtEnableIndent_Text_Change(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtEnableIndent.Text_Change
        If FirstTimeActive = False Then Exit Sub
        If txtEnableIndent.TextBox1.Text = "Y" Then
            cmdIndent.Visible = True
        Else
            cmdIndent.Visible = False
        End If
    End Sub
    ''' <summary>
    ''' Works like the multi-currency toggle: Y reveals the button and runs its click handler
    ''' directly, so the price-calculation setup opens at once.
    ''' </summary>
    Private Sub txtCalSaleFromPurchPrice_Text_Change(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtEnableCalSaleFromPurchPrice.Text_Change

        If FirstTimeActive = False Then Exit Sub

        If txtEnableCalSaleFromPurchPrice.TextBox1.Text = "Y" Then
            cmdCalSalePurcPrice.Visible = True
            cmdCalSalePurcPrice_Click(sender, e)
        Else
            cmdCalSalePurcPrice.Visible = False
        End If
    End Sub
    Private Sub txtEnableManufacture_Text_Change(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtEnableManufacture.Text_Change
        If FirstTimeActive = False Then Exit Sub
        ' Process management and work order depend on manufacture. For example, in the ERP edition
        ' Y shows both with their labels enabled, while in any other edition Y shows only
        ' CmdManuf. Whenever they are hidden, their text is forced to "N" and their Configure
        ' buttons are hidden, so neither can stay on while it is unavailable.
        If txtEnableManufacture.TextBox1.Text = "Y" Then
            CmdManuf.Visible = True
            If CurrentEdition = ERP_Edition Then
                txtEnableProcessManagement.Visible = True
                Label16.Enabled = True
                Label19.Enabled = True
                txtEnableWorkOrder.Visible = True
            Else
                txtEnableProcessManagement.Visible = False
                Label16.Enabled = False
                txtEnableProcessManagement.TextBox1.Text = "N"
                cmdProcessManage.Visible = False
                Label19.Enabled = False
                txtEnableWorkOrder.Visible = False
                txtEnableWorkOrder.TextBox1.Text = "N"
                cmdWorkOrder.Visible = False
            End If
        Else
            CmdManuf.Visible = False
            txtEnableProcessManagement.Visible = False
            Label16.Enabled = False
            txtEnableProcessManagement.TextBox1.Text = "N"
            cmdProcessManage.Visible = False
            Label19.Enabled = False
            txtEnableWorkOrder.Visible = False
            txtEnableWorkOrder.TextBox1.Text = "N"
            cmdWorkOrder.Visible = False
        End If
    End Sub
    Private Sub txtAltUnit_Text_Change(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtEnableAltUnit.Text_Change
        ' Y shows the alternate-quantity decimals field and the hide-conversion-factor switch, and
        ' offers the sub-unit switch only outside the NANO and Basic editions. N hides everything
        ' and forces sub-unit to "N", since a sub unit cannot exist without an alternate unit.
        If txtEnableAltUnit.TextBox1.Text = "Y" Then
            txtAltQtyCon.Visible = True
            lblAltQtyUnitDec.Enabled = True

            If CurrentEdition = NANO_Edition Or CurrentEdition = Basic_Edition Then
                Label8.Enabled = False
                txtEnableSubUnit.Visible = False
                lblSubQtyUnitDec.Enabled = False
                txtSubQtyDecimal.Visible = False
            Else
                txtEnableSubUnit.Visible = True
                Label8.Enabled = True
            End If


            Label81.Enabled = True
            txtEnableHideConFactor.Visible = True
        Else
            txtAltQtyCon.Visible = False
            lblAltQtyUnitDec.Enabled = False
            txtEnableSubUnit.TextBox1.Text = "N"
            txtEnableSubUnit.Visible = False
            Label8.Enabled = False
            Label81.Enabled = False
            txtEnableHideConFactor.Visible = False
        End If
    End Sub
    Private Sub txtSubUnit_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtEnableSubUnit.Load
    End Sub
    Private Sub txtSubUnit_Text_Change(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtEnableSubUnit.Text_Change
        ' Sub-unit decimals appear only when sub-unit is Y and the edition is neither NANO nor
        ' Basic; in every other case the field and its label are hidden or disabled.
        If txtEnableSubUnit.TextBox1.Text = "Y" Then
            If CurrentEdition = NANO_Edition Or CurrentEdition = Basic_Edition Then
                lblSubQtyUnitDec.Enabled = False
                txtSubQtyDecimal.Visible = False
            Else
                txtSubQtyDecimal.Visible = True
                lblSubQtyUnitDec.Enabled = True
            End If
        Else
            txtSubQtyDecimal.Visible = False
            lblSubQtyUnitDec.Enabled = False
        End If
    End Sub
    ''' <summary>
    ''' frmConfigPriceMode serves price, discount and markup setup. PriceModeType selects the mode,
    ''' and the title, group and option captions are rewritten to match. Because the instance is
    ''' disposed after each showing, each of the three handlers must set every caption again.
    ''' </summary>
    Private Sub cmdPricingMode_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        frmConfigPriceMode.PriceModeType = "ItemPrice"
        frmConfigPriceMode.lblTitle.Text = "Item Price Mode in Voucher"
        frmConfigPriceMode.GroupBox1.Text = "Price Mode for Sale"
        frmConfigPriceMode.GroupBox2.Text = "Price Mode for Purchase"

        frmConfigPriceMode.SaleSamePartySameItem.Text = "Last Price (Same Party - Same Item)"
        frmConfigPriceMode.SaleAnyPartySameItem.Text = "Last Price (Any Party - Same Item)"
        frmConfigPriceMode.SalePartyItemWise.Text = "Party Item-wise Price Structure"

        frmConfigPriceMode.PurSamePartySameItem.Text = "Last Price (Same Party - Same Item)"
        frmConfigPriceMode.PurAnyPartySameItem.Text = "Last Price (Any Party - Same Item)"
        frmConfigPriceMode.PurPartyItemWise.Text = "Party Item-wise Price Structure"

        frmConfigPriceMode.ShowDialog(Me)
        frmConfigPriceMode.Dispose()
    End Sub
    ''' <summary>
    ''' Same dialog in discount mode; only PriceModeType and the wording differ from the pricing
    ''' handler, and focus then moves to the markup switch.
    ''' </summary>
    Private Sub cmdDiscount_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        frmConfigPriceMode.PriceModeType = "ItemDiscount"
        frmConfigPriceMode.lblTitle.Text = "Item Discount Mode in Voucher"
        frmConfigPriceMode.GroupBox1.Text = "Discount Mode for Sale"
        frmConfigPriceMode.GroupBox2.Text = "Discount Mode for Purchase"
        frmConfigPriceMode.SaleSamePartySameItem.Text = "Last Discount (Same Party - Same Item)"
        frmConfigPriceMode.SaleAnyPartySameItem.Text = "Last Discount (Any Party - Same Item)"
        frmConfigPriceMode.SalePartyItemWise.Text = "Party Item-wise Discount Structure"

        frmConfigPriceMode.PurSamePartySameItem.Text = "Last Discount (Same Party - Same Item)"
        frmConfigPriceMode.PurAnyPartySameItem.Text = "Last Discount (Any Party - Same Item)"
        frmConfigPriceMode.PurPartyItemWise.Text = "Party Item-wise Discount Structure"

        frmConfigPriceMode.ShowDialog(Me)
        frmConfigPriceMode.Dispose()
        txtEnableMarkup.Focus()
    End Sub
    Private Sub cmdMarkup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        frmConfigPriceMode.PriceModeType = "ItemMarkup"
        frmConfigPriceMode.lblTitle.Text = "Item Markup Mode in Voucher"
        frmConfigPriceMode.GroupBox1.Text = "Markup Mode for Sale"
        frmConfigPriceMode.GroupBox2.Text = "Markup Mode for Purchase"
        frmConfigPriceMode.SaleSamePartySameItem.Text = "Last Markup (Same Party - Same Item)"
        frmConfigPriceMode.SaleAnyPartySameItem.Text = "Last Markup (Any Party - Same Item)"
        frmConfigPriceMode.SalePartyItemWise.Text = "Party Item-wise Markup Structure"

        frmConfigPriceMode.PurSamePartySameItem.Text = "Last Markup (Same Party - Same Item)"
        frmConfigPriceMode.PurAnyPartySameItem.Text = "Last Markup (Any Party - Same Item)"
        frmConfigPriceMode.PurPartyItemWise.Text = "Party Item-wise Markup Structure"

        frmConfigPriceMode.ShowDialog(Me)
        frmConfigPriceMode.Dispose()
        ' Exit Sub stops at the first visible control in the order parameter, batch-wise, serial
        ' no, MRP, pure inventory, then stock value. For example, with parameter hidden and
        ' batch-wise shown, batch-wise gets focus and the rest are skipped; if none is visible,
        ' focus stays where it is.
        If txtEnableParameter.Visible = True Then txtEnableParameter.Focus() : Exit Sub
        If txtEnableBatchWise.Visible = True Then txtEnableBatchWise.Focus() : Exit Sub
        If txtEnableSerialNoWise.Visible = True Then txtEnableSerialNoWise.Focus() : Exit Sub
        If txtEnableMRPWise.Visible = True Then txtEnableMRPWise.Focus() : Exit Sub
        If txtEnableAccPureInv.Visible = True Then txtEnableAccPureInv.Focus() : Exit Sub
        If txtStkValue.Visible = True Then txtStkValue.Focus()
    End Sub
    ''' <summary>
    ''' No flags are passed in; focus moves on to the serial-number switch after the dialog closes.
    ''' </summary>
    Private Sub cmdBatchWise_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdBatchWise.Click
        frmConfigBatchwise.ShowDialog(Me)
        frmConfigBatchwise.Dispose()
        txtEnableSerialNoWise.Focus()
    End Sub
    ''' <summary>
    ''' Sets EnterKey_NotValid before opening, then focuses the item alias option.
    ''' </summary>
    Private Sub cmdMRPWise_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdMRPWise.Click
        EnterKey_NotValid = True
        frmConfigMRPWise.ShowDialog(Me)
        frmConfigMRPWise.Dispose()

        EnableItmAlias.Focus()

    End Sub
    Private Sub cmdMaintainLevel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        frmConfigItmMinLvl.ShowDialog(Me)
        frmConfigItmMinLvl.Dispose()
    End Sub
    Private Sub txtAccPureInv_Text_Change(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtEnableAccPureInv.Text_Change
        If FirstTimeActive = False Then Exit Sub
        ' Y only reveals the Configure button; the pure-inventory setup opens from
        ' cmdAccPureInv_Click.
        If txtEnableAccPureInv.TextBox1.Text = "Y" Then
            cmdAccPureInv.Visible = True
        Else
            cmdAccPureInv.Visible = False
        End If
    End Sub
    Private Sub cmdAccPureInv_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAccPureInv.Click
        EnterKey_NotValid = True
        frmConfigPureInv.ShowDialog(Me)
        frmConfigPureInv.Dispose()
        ' Keeps the Configure button visible after the dialog closes, then focuses stock value or,
        ' failing that, stock account tag; if neither is visible, focus does not move.
        cmdAccPureInv.Visible = True
        If txtStkValue.Visible = True Then txtStkValue.Focus() : Exit Sub
        If txtStkAccTag.Visible = True Then txtStkAccTag.Focus() : Exit Sub
    End Sub
    Private Sub txtEnableAccImg_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtEnableAccImg.Load
    End Sub
    Private Sub txtEnableAccImg_Text_Change(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtEnableAccImg.Text_Change
        If FirstTimeActive = False Then Exit Sub

        ' Y shows the folder, browse button, image basis and their group; any other value hides
        ' them and disables browsing.
        If txtEnableAccImg.TextBox1.Text = "Y" Then
            txtAccImgFloder.Visible = True
            cmdBrowseAcc.Visible = True
            cmdBrowseAcc.Enabled = True
            lblAccFolder.Visible = True
            Label168.Visible = True
            txtAccImageBasis.Visible = True
            KpGroup2.Visible = True
        Else
            txtAccImgFloder.Visible = False
            KpGroup2.Visible = False
            cmdBrowseAcc.Visible = False
            cmdBrowseAcc.Enabled = False
            lblAccFolder.Visible = False
            Label168.Visible = False
            txtAccImageBasis.Visible = False
        End If
        ' Trim means a folder made only of spaces counts as empty, so the user is sent to Browse
        ' first whenever image use is on but no folder is set.
        If txtEnableAccImg.TextBox1.Text = "Y" And Trim(txtAccImgFloder.TextBox1.Text) = "" Then
            cmdBrowseAcc.Focus()
        End If
    End Sub
    Private Sub cmdBrowseAcc_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdBrowseAcc.Click
        ' The folder dialog is rooted at the Desktop. Only OK stores the chosen path and moves
        ' focus to multi-currency; Cancel leaves both the folder text and focus unchanged.
        Dim FBD As New FolderBrowserDialog
        FBD.RootFolder = Environment.SpecialFolder.Desktop
        If FBD.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            txtAccImgFloder.TextBox1.Text = FBD.SelectedPath
            txtEnableMultiCurr.Focus()
        End If
    End Sub
    Private Sub txtEnableItmImg_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtEnableItmImg.Load
    End Sub
    Private Sub txtEnableItmImg_Text_Change(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtEnableItmImg.Text_Change
        If FirstTimeActive = False Then Exit Sub
        ' Mirrors the account-image toggle for item images, with the same blank-folder check
        ' sending focus to Browse.
        If txtEnableItmImg.TextBox1.Text = "Y" Then
            txtItmImgFloder.Visible = True
            cmdBrowseItm.Visible = True
            lblitmFolder.Visible = True
            Label83.Visible = True
            txtImageBasis.Visible = True
            KpGroup1.Visible = True
        Else
            txtItmImgFloder.Visible = False
            cmdBrowseItm.Visible = False
            lblitmFolder.Visible = False
            Label83.Visible = False
            txtImageBasis.Visible = False
            KpGroup1.Visible = False
        End If
        If txtEnableItmImg.TextBox1.Text = "Y" And Trim(txtItmImgFloder.TextBox1.Text) = "" Then
            cmdBrowseItm.Focus()
        End If
    End Sub
    Private Sub cmdBrowseItm_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdBrowseItm.Click
        Dim FBD As New FolderBrowserDialog
        FBD.RootFolder = Environment.SpecialFolder.Desktop
        If FBD.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            txtItmImgFloder.TextBox1.Text = FBD.SelectedPath
        End If
        ' Unlike the account browse, focus moves to the party-wise switch whether or not a folder
        ' was picked.
        txtEnablePartyWise.Focus()
    End Sub
    Private Sub cmdSerialNoWise_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSerialNoWise.Click
        cmdSerialNoWise.Visible = True
        ' tmpAltSubQtyEnable is only ever set to True here, when the alternate unit is on; it is
        ' never set to False in this handler.
        If txtEnableAltUnit.TextBox1.Text = "Y" Then
            frmConfigItemSerialNo.tmpAltSubQtyEnable = True
        End If
        frmConfigItemSerialNo.ShowDialog(Me)
        frmConfigItemSerialNo.Dispose()
        txtEnableMRPWise.Focus()
    End Sub
    Private Sub txtSerialNoWise_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtEnableSerialNoWise.Load
    End Sub


    Private Sub txtSerialNoWise_Text_Change(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtEnableSerialNoWise.Text_Change
        If FirstTimeActive = False Then Exit Sub

        ' Turning serial numbers on adds the serial-wise stock status choice to the stock update
        ' list and opens the serial setup at once.
        If txtEnableSerialNoWise.TextBox1.Text = "Y" Then
            txtBSheetStkUpdate.ListBox1.Items.Add("Stock Status-Serial No Wise")
            cmdSerialNoWise.Visible = True
            frmConfigItemSerialNo.ShowDialog(Me)
            frmConfigItemSerialNo.Dispose()
        Else
            Dim a As Integer = -1
            ' FindString returns the index of the first item that starts with this text, ignoring
            ' case, or -1 when there is none, so the guard skips the removal when the entry is
            ' absent.
            a = txtBSheetStkUpdate.ListBox1.FindString("Stock Status-Serial No Wise")
            If a <> -1 Then txtBSheetStkUpdate.ListBox1.Items.RemoveAt(a)
            ' If the removed choice was the one selected, the selection falls back to "Ask Me" so
            ' the stored value never names a choice that is no longer listed.
            If txtBSheetStkUpdate.TextBox1.Text = "Stock Status-Serial No Wise" Then
                txtBSheetStkUpdate.ListBox1.Text = "Ask Me"
                txtBSheetStkUpdate.TextBox1.Text = "Ask Me"
            End If

            cmdSerialNoWise.Visible = False
        End If
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        ' SelectTab(1) raises TabControl1's change event, which already resets TabControl2. When
        ' page 1 is already selected, though, no event fires, so the explicit SelectTab(0) still
        ' brings back TabControl2's first page.
        TabControl1.SelectTab(1)
        TabControl2.SelectTab(0)
    End Sub
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        TabControl2.SelectTab(1)
    End Sub
    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        TabControl2.SelectTab(2)
    End Sub
    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click
        TabControl1.SelectTab(3)
    End Sub
    Private Sub Button8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button8.Click
        TabControl1.SelectTab(5)
    End Sub
    Private Sub TabControl1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TabControl1.SelectedIndexChanged
        ' Each page sends focus to its first usable control. Pages 2, 3 and 5 use Exit Sub to stop
        ' at the first visible one, and pages 2 and 3 fall back to a button. Indexes outside 0 to
        ' 6 leave focus unchanged.
        If TabControl1.SelectedIndex = 0 Then
            If txtEnableBillByBill.Visible = True Then txtEnableBillByBill.Focus()
            If txtEnableBillByBill.Visible = False Then txtEnableAccCurrBalance.Focus()
        End If
        If TabControl1.SelectedIndex = 1 Then
            TabControl2.SelectedIndex = 0
            txtEnableMultiGodown.Focus()
        End If
        If TabControl1.SelectedIndex = 2 Then
            If txtEnableQuotation.Visible = True Then txtEnableQuotation.Focus() : Exit Sub
            Button6.Focus()
        End If
        If TabControl1.SelectedIndex = 3 Then
            If txtEnablePurPlanning.Visible = True Then txtEnablePurPlanning.Focus() : Exit Sub
            If txtEnableManufacture.Visible = True Then txtEnableManufacture.Focus() : Exit Sub
            Button24.Focus()
        End If
        If TabControl1.SelectedIndex = 4 Then
            txtDateFormat.Focus()
        End If
        If TabControl1.SelectedIndex = 5 Then
            If txtEnableDataAuditTrial.Visible = True Then txtEnableDataAuditTrial.Focus() : Exit Sub
            If KpListExportedFile.Visible = True Then KpListExportedFile.Focus()
        End If
        If TabControl1.SelectedIndex = 6 Then
            ' The GST page always reopens on its first inner tab before focus goes to the GST
            ' switch or, if that is hidden, the return filing frequency.
            Me.TabControl3.SelectedIndex = 0
            If txtEnableGST.Visible = True Then txtEnableGST.Focus()
            If txtEnableGST.Visible = False Then txtReturnFillFeq.Focus()
        End If
    End Sub
    Private Sub TabControl2_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TabControl2.SelectedIndexChanged
        If TabControl2.SelectedIndex = 0 Then
            txtEnableMultiGodown.Focus()
        End If
        If TabControl2.SelectedIndex = 1 Then
            txtQtyDecimal.Focus()
        End If
        If TabControl2.SelectedIndex = 2 Then

            ' On the pricing page, sale price gets focus if it is visible, otherwise discount;
            ' only one of the two tests can apply.
            If txtEnableSaleprice.Visible = True Then txtEnableSaleprice.Focus()
            If txtEnableSaleprice.Visible = False Then txtEnableDiscount.Focus()

        End If
    End Sub
    Private Sub txtAddExpVchWise_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtEnableAddExpVchWise.Load
    End Sub

End Class
