' Fits the feature-option form to the running edition and to the current Y/N feature flags by
' showing, hiding, enabling, disabling and resetting its controls. The one private method runs in
' fixed stages. First, edition checks force unavailable features off: NANO and Basic share one
' large block with NANO-only pieces nested inside, and STANDARD has its own smaller block. Next,
' flag checks show or hide each dependent button or field, then the price-list choice boxes are
' rebuilt and two queries can lock the unit toggles. Last, a fixed block hides a set of options
' whatever the edition or flags say.
Option Strict Off
Option Explicit On
Imports GALRAZO.ExecuteQuery
Imports GALRAZO.RecordsetUpdation
Imports GALRAZO.datetimeDifference
Partial Public Class frmFeatureOption
	Inherits System.Windows.Forms.Form
	''' <summary>
	''' Takes no arguments and returns nothing; its whole result is the visible, enabled and text
	''' state of controls on this form. It reads the flag values already held in each toggle's
	''' TextBox1, so it depends on those values being loaded before it is called. Order matters
	''' throughout: the edition stage writes "N" into flags, and the flag checks further down read
	''' those values, so moving a flag check above the edition stage would let a stored "Y" show a
	''' button for a feature the edition does not allow.
	''' </summary>
	Private Sub ModelWiseFeature()
        ' mSql/mRs are used only by the alternate-unit lock query near the end, and mSql1/mRs1
        ' only by the sub-unit lock query; no other step touches them.
        Dim mRs As ADODB.Recordset
        Dim mSql As String
        Dim mRs1 As ADODB.Recordset
        Dim mSql1 As String
        ' NANO and Basic take the same block. Steps meant for NANO alone are wrapped in inner NANO
        ' checks, so a Basic edition gets only the statements outside those inner checks.
        If GlobalConstant.CurrentEdition = GlobalConstant.NANO_Edition Or GlobalConstant.CurrentEdition = GlobalConstant.Basic_Edition Then
            ' Each feature here gets the same treatment: its caption label is disabled, its toggle
            ' is hidden, and the toggle's TextBox1 is forced to "N". The forced "N" is what makes
            ' the flag checks further down hide the feature's extra button, here cmdSalesMan,
            ' without needing to know the edition again.
            Label17.Enabled = False
            txtEnableSalesMan.Visible = False
            txtEnableSalesMan.TextBox1.Text = "N"
            cmdSalesMan.Visible = False

            ' The account-image feature brings a group box, a basis selector and a folder picker.
            ' All of them are hidden here together with the toggle, so a stored folder path stays
            ' in its field but cannot be seen or changed in these editions.
            Label64.Enabled = False
            txtEnableAccImg.Visible = False
            txtEnableAccImg.TextBox1.Text = "N"
            KpGroup2.Visible = False
            Label168.Visible = False
            txtAccImageBasis.Visible = False
            cmdBrowseAcc.Visible = False
            lblAccFolder.Visible = False
            txtAccImgFloder.Visible = False
            Label21.Enabled = False
            txtEnableMultiCurr.Visible = False
            txtEnableMultiCurr.TextBox1.Text = "N"
            cmdMultiCurr.Visible = False

            ' Only NANO gets this far, because the outer block already admits both NANO and Basic.
            ' These controls are hidden without any flag value being written, so whatever they
            ' hold is kept as it is.
            If GlobalConstant.CurrentEdition = GlobalConstant.NANO_Edition Then
                Label11.Enabled = False
                txtBSheetStkUpdate.Visible = False
                txtGPPercent.Visible = False
                Label107.Visible = False
            End If

            ' Account-side options follow, each with a disabled label, a hidden toggle and a
            ' forced "N": categories, multiple contacts, birthday and anniversary, depreciation,
            ' aliases, credit/debit balance grouping, budgets and cost centres.
            Label30.Enabled = False
            txtEnableAccCate.Visible = False
            txtEnableAccCate.TextBox1.Text = "N"
            Label82.Enabled = False
            txtEnableMultiContacts.Visible = False
            txtEnableMultiContacts.TextBox1.Text = "N"
            Label106.Enabled = False
            txtEnableBirthAnniversary.Visible = False
            txtEnableBirthAnniversary.TextBox1.Text = "N"
            Label20.Enabled = False
            txtEnableCompActDepr.Visible = False
            txtEnableCompActDepr.TextBox1.Text = "N"
            Label109.Enabled = False
            EnableAccAlias.Visible = False
            EnableAccAlias.TextBox1.Text = "N"
            cmdAutoAlias.Visible = False
            Label130.Enabled = False
            txtEnableCrBalUnderCrGrp.Visible = False
            txtEnableCrBalUnderCrGrp.TextBox1.Text = "N"
            Label165.Enabled = False
            txtEnableDrBalUnderDrGrp.Visible = False
            txtEnableDrBalUnderDrGrp.TextBox1.Text = "N"
            Label18.Enabled = False
            txtEnableBudgets.Visible = False
            txtEnableBudgets.TextBox1.Text = "N"
            Label5.Enabled = False
            txtEnableCostCentre.Visible = False
            txtEnableCostCentre.TextBox1.Text = "N"
            cmdCostCenter.Visible = False

            ' The interest-rate and discount-rate toggles are forced to "N" here. The closing
            ' block of the method hides these same controls in every edition anyway, though
            ' without writing "N" to their values.
            Label3.Enabled = False
            txtEnableAccIntrestRate.Visible = False
            txtEnableAccIntrestRate.TextBox1.Text = "N"
            CmdAccInterest.Visible = False
            Label15.Enabled = False
            txtEnableAccDiscRate.Visible = False
            txtEnableAccDiscRate.TextBox1.Text = "N"
            CmdAccDiscount.Visible = False

            Label172.Enabled = False
            txtEnableSelnoviaSettNonAccVch.Visible = False
            txtEnableSelnoviaSettNonAccVch.TextBox1.Text = "N"

            ' NANO alone also loses bill-by-bill, credit limit, cheque printing, post-dated
            ' cheques and the two reconciliation options. Basic keeps them, so for Basic their
            ' buttons depend only on the flag checks below.
            If GlobalConstant.CurrentEdition = GlobalConstant.NANO_Edition Then
                Label1.Enabled = False
                txtEnableBillByBill.Visible = False
                txtEnableBillByBill.TextBox1.Text = "N"
                cmdBillByBill.Visible = False

                Label2.Enabled = False
                txtEnableCreditLimit.Visible = False
                txtEnableCreditLimit.TextBox1.Text = "N"
                cmdCrdLmt.Visible = False
                Label13.Enabled = False
                txtEnableChequePrint.Visible = False
                txtEnableChequePrint.TextBox1.Text = "N"
                Label7.Enabled = False
                txtEnablePostDateChque.Visible = False
                txtEnablePostDateChque.TextBox1.Text = "N"
                Label6.Enabled = False
                txtEnableBankRecon.Visible = False
                txtEnableBankRecon.TextBox1.Text = "N"
                Label12.Enabled = False
                txtEnableLedgerRec.Visible = False
                txtEnableLedgerRec.TextBox1.Text = "N"
            End If

            ' Inventory tracking options come next: bins, parameters, batches, serial numbers,
            ' MRP, item aliases and pure inventory accounting. Forcing the parameter flag to "N"
            ' also has two later effects: the price-list boxes get five entries instead of seven,
            ' and the parameter-wise stock-status entry is not added.
            Label114.Enabled = False
            txtEnableBin.Visible = False
            txtEnableBin.TextBox1.Text = "N"
            CmdBin.Visible = False
            Label47.Enabled = False
            txtEnableParameter.Visible = False
            txtEnableParameter.TextBox1.Text = "N"
            cmdParameter.Visible = False
            Label84.Enabled = False
            txtEnableBatchWise.Visible = False
            txtEnableBatchWise.TextBox1.Text = "N"
            cmdBatchWise.Visible = False
            Label45.Enabled = False
            txtEnableSerialNoWise.Visible = False
            txtEnableSerialNoWise.TextBox1.Text = "N"
            cmdSerialNoWise.Visible = False
            Label44.Enabled = False
            txtEnableMRPWise.Visible = False
            txtEnableMRPWise.TextBox1.Text = "N"
            cmdMRPWise.Visible = False
            Label111.Enabled = False
            EnableItmAlias.Visible = False
            EnableItmAlias.TextBox1.Text = "N"
            cmdItemAutoAlias.Visible = False
            Label37.Enabled = False
            txtEnableAccPureInv.Visible = False
            txtEnableAccPureInv.TextBox1.Text = "N"
            cmdAccPureInv.Visible = False

            ' Only the stock value selector is hidden here; no flag value is written for it.
            If GlobalConstant.CurrentEdition = GlobalConstant.NANO_Edition Then
                Label52.Enabled = False
                txtStkValue.Visible = False
            End If

            ' txtItemSizeSelect is hidden without a value reset, unlike the Y/N toggles around it,
            ' which are all forced to "N".
            Label34.Enabled = False
            txtItemSizeSelect.Visible = False
            Label59.Enabled = False
            txtEnableItemCat.Visible = False
            txtEnableItemCat.TextBox1.Text = "N"
            Label196.Enabled = False
            TxtEnableCLP.Visible = False
            TxtEnableCLP.TextBox1.Text = "N"
            Label54.Enabled = False
            txtEnableMaintainDrugLic.Visible = False
            txtEnableMaintainDrugLic.TextBox1.Text = "N"
            Label46.Enabled = False
            txtEnableSeparateBillQty.Visible = False
            txtEnableSeparateBillQty.TextBox1.Text = "N"
            Label56.Enabled = False
            txtEnableAllowPurRet.Visible = False
            txtEnableAllowPurRet.TextBox1.Text = "N"
            Label57.Enabled = False
            txtEnableAllowSRet.Visible = False
            txtEnableAllowSRet.TextBox1.Text = "N"
            ' The last-transaction options each carry a count field. Those count fields are hidden
            ' here directly, and the flag checks further down hide them again because the toggles
            ' were just forced to "N".
            Label49.Enabled = False
            txtEnableShowLastTransSale.Visible = False
            txtEnableShowLastTransSale.TextBox1.Text = "N"
            txtShowNumberSale.Visible = False
            Label41.Enabled = False
            txtEnableShowLastTransPurchase.Visible = False
            txtEnableShowLastTransPurchase.TextBox1.Text = "N"
            txtShowNumberPurchase.Visible = False
            'Group 3
            If GlobalConstant.CurrentEdition = GlobalConstant.NANO_Edition Then
                Label40.Enabled = False
                txtEnableAddExpVchWise.Visible = False
                txtEnableAddExpVchWise.TextBox1.Text = "N"
            End If
            ' Turning off the option that calculates sale price from purchase price also hides
            ' cmdCalSalePurcPrice, which is its settings button.
            Label25.Enabled = False
            txtEnableCalSaleFromPurchPrice.Visible = False
            txtEnableCalSaleFromPurchPrice.TextBox1.Text = "N"
            cmdCalSalePurcPrice.Visible = False
            Label43.Enabled = False
            txtEnableSkipItmPriceMod.Visible = False
            txtEnableSkipItmPriceMod.TextBox1.Text = "N"
            Label35.Enabled = False
            txtEnableStkUpdDual.Visible = False
            txtEnableStkUpdDual.TextBox1.Text = "N"


            ' These NANO-only stock options are free quantity, the two tag selectors, dual stock
            ' update, separate valuation and MaintanMCWiseStock. Some of them were already set
            ' above for both editions, and setting them again here leaves the same result.
            If GlobalConstant.CurrentEdition = GlobalConstant.NANO_Edition Then
                Label42.Enabled = False
                txtEnableFreeQty.Visible = False
                txtEnableFreeQty.TextBox1.Text = "N"

                Label50.Enabled = False
                txtStkAccTag.Visible = False
                Label51.Enabled = False
                txtSalePurTag.Visible = False

                Label35.Enabled = False
                txtEnableStkUpdDual.Visible = False
                txtEnableStkUpdDual.TextBox1.Text = "N"
                Label36.Enabled = False
                txtEnableSepStkValuation.Visible = False
                txtEnableSepStkValuation.TextBox1.Text = "N"
                Label42.Enabled = False
                txtEnableFreeQty.Visible = False
                txtEnableFreeQty.TextBox1.Text = "N"
                Label14.Enabled = False
                txtEnableMaintanMCWiseStock.Visible = False
                txtEnableMaintanMCWiseStock.TextBox1.Text = "N"
            End If
            ' The sub-unit toggle is forced off here. Further down, a "Y" alternate-unit flag can
            ' make the toggle visible again, but only when the edition compares at or above
            ' STANDARD_Edition, so these editions keep it hidden.
            Label128.Enabled = False
            txtPriceDecimalPlace.Visible = False
            Label8.Enabled = False
            txtEnableSubUnit.Visible = False
            txtEnableSubUnit.TextBox1.Text = "N"
            lblSubQtyUnitDec.Enabled = False
            txtSubQtyDecimal.Visible = False

            ' The item-image feature is hidden together with its group box, basis selector and
            ' folder picker. The matching "N" branch further down hides the same set again.
            Label66.Enabled = False
            txtEnableItmImg.Visible = False
            txtEnableItmImg.TextBox1.Text = "N"
            Label83.Visible = False
            txtImageBasis.Visible = False
            cmdBrowseItm.Visible = False
            lblitmFolder.Visible = False
            txtItmImgFloder.Visible = False
            KpGroup1.Visible = False
            ' Voucher item images, party-wise options, purchase-to-item allocation and bundles are
            ' turned off. The bundle toggle is also hidden in every edition by the closing block.
            Label112.Enabled = False
            txtEnableItmVchImg.Visible = False
            txtEnableItmVchImg.TextBox1.Text = "N"
            Label58.Enabled = False
            txtEnablePartyWise.Visible = False
            txtEnablePartyWise.TextBox1.Text = "N"
            Label39.Enabled = False
            txtEnableAllPurToItem.Visible = False
            txtEnableAllPurToItem.TextBox1.Text = "N"
            Label113.Enabled = False
            txtEnableBundle.Visible = False
            txtEnableBundle.TextBox1.Text = "N"
            CmdBudleId.Visible = False

            'Standard
            Label115.Enabled = False
            ' The extra-expense allocation and cost-factor options are forced off; neither has a
            ' separate button to hide.
            txtEnableAllocateAddExpense.Visible = False
            txtEnableAllocateAddExpense.TextBox1.Text = "N"
            Label116.Enabled = False
            txtEnableAddCostFactor.Visible = False
            txtEnableAddCostFactor.TextBox1.Text = "N"

            ' Item-wise pending delivery and pending MRN options are forced off. Neither has a
            ' dependent control anywhere in this method.
            Label171.Enabled = False
            txtEnableItemWisePenDel.Visible = False
            txtEnableItemWisePenDel.TextBox1.Text = "N"
            Label173.Enabled = False
            txtEnableItemWisePenMRN.Visible = False
            txtEnableItemWisePenMRN.TextBox1.Text = "N"

            ' From here the block turns off document workflow features, each with its settings
            ' button: sale and purchase quotations, orders and challans, job work in and out,
            ' indents and purchase planning.
            Label31.Enabled = False
            txtEnableQuotation.Visible = False
            txtEnableQuotation.TextBox1.Text = "N"
            cmdSaleQuotation.Visible = False
            Label166.Enabled = False
            txtEnablePurchaseQuotation.Visible = False
            txtEnablePurchaseQuotation.TextBox1.Text = "N"
            cmdPurchaseQuotation.Visible = False
            Label29.Enabled = False
            txtEnableSOProcess.Visible = False
            txtEnableSOProcess.TextBox1.Text = "N"
            cmdSaleOrder.Visible = False
            Label167.Enabled = False
            txtEnablePOProcess.Visible = False
            txtEnablePOProcess.TextBox1.Text = "N"
            cmdPurchaseOrder.Visible = False
            Label33.Enabled = False
            txtEnableSalePurChallan.Visible = False
            txtEnableSalePurChallan.TextBox1.Text = "N"
            cmdSaleChallan.Visible = False
            Label169.Enabled = False
            txtEnablePurChallan.Visible = False
            txtEnablePurChallan.TextBox1.Text = "N"
            cmdPurchaseChallan.Visible = False
            Label48.Enabled = False
            txtEnableJobWork.Visible = False
            txtEnableJobWork.TextBox1.Text = "N"
            cmdJobWorkIn.Visible = False
            Label170.Enabled = False
            txtEnableJobWorkOutSide.Visible = False
            txtEnableJobWorkOutSide.TextBox1.Text = "N"
            cmdJobWorkOut.Visible = False
            Label10.Enabled = False
            txtEnableIndent.Visible = False
            txtEnableIndent.TextBox1.Text = "N"
            cmdIndent.Visible = False
            Label22.Enabled = False
            txtEnablePurPlanning.Visible = False
            txtEnablePurPlanning.TextBox1.Text = "N"
            ' Forcing manufacture to "N" matters below. The manufacture check there also resets
            ' process management and work order to "N" and hides their buttons, so these
            ' dependants stay off even if they were not reset here.
            Label23.Enabled = False
            txtEnableManufacture.Visible = False
            txtEnableManufacture.TextBox1.Text = "N"
            CmdManuf.Visible = False
            Label16.Enabled = False
            txtEnableProcessManagement.Visible = False
            txtEnableProcessManagement.TextBox1.Text = "N"
            cmdProcessManage.Visible = False
            Label19.Enabled = False
            txtEnableWorkOrder.Visible = False
            txtEnableWorkOrder.TextBox1.Text = "N"
            cmdWorkOrder.Visible = False
            ' The job card toggle and its button are turned off; the job card flag check below
            ' then hides CmdJobCard again.
            Label188.Enabled = False
            txtJobCardNo.Visible = False
            txtJobCardNo.TextBox1.Text = "N"
            CmdJobCard.Visible = False
            ' txtStkJournalSeries is hidden directly, because the stock-journal flag check further
            ' down only controls it through the "Y"/"N" value written here.
            Label80.Enabled = False
            txtEnableStockJournalEntry.Visible = False
            txtEnableStockJournalEntry.TextBox1.Text = "N"
            txtStkJournalSeries.Visible = False
            ' Pending material receipt, packing lists, quality checks, gate passes and internal
            ' challans are forced off, each hiding its settings button where one exists.
            Label32.Enabled = False
            txtEnablePendingMIRec.Visible = False
            txtEnablePendingMIRec.TextBox1.Text = "N"
            Label174.Enabled = False
            txtEnablePackingList.Visible = False
            txtEnablePackingList.TextBox1.Text = "N"
            Label175.Enabled = False
            txtEnableQtySystem.Visible = False
            txtEnableQtySystem.TextBox1.Text = "N"
            cmdQC.Visible = False
            Label176.Enabled = False
            txtEnableGatePassSystem.Visible = False
            txtEnableGatePassSystem.TextBox1.Text = "N"
            CmdGatePass.Visible = False
            Label177.Enabled = False
            txtEnableInternalChalanSystem.Visible = False
            txtEnableInternalChalanSystem.TextBox1.Text = "N"
            CmdICSystem.Visible = False

            ''group6
            If GlobalConstant.CurrentEdition = GlobalConstant.NANO_Edition Then

                ' For NANO, both logo features are hidden together with their browse buttons, path
                ' fields and the AccImage and BGImage previews. Basic keeps them, and its
                ' visibility then follows the logo flag checks below.
                Label98.Enabled = False
                txtEnableCompLogo.Visible = False
                txtEnableCompLogo.TextBox1.Text = "N"
                cmdBrowse.Visible = False
                txtCompanyLogo.Visible = False

                AccImage.Visible = False

                Label118.Enabled = False
                txtEnableLogoReports.Visible = False
                txtEnableLogoReports.TextBox1.Text = "N"
                Label182.Enabled = False
                txtEnableBGLogo.Visible = False
                txtEnableBGLogo.TextBox1.Text = "N"
                Button23.Visible = False
                txtCompanyBGLogo.Visible = False
                BGImage.Visible = False
            End If
            ' The price features are forced off here. Because markup becomes "N", the markup
            ' branch further down disables GroupBox5 and GroupBox6 and forces both
            ' markup-structure flags to "N".
            Label119.Enabled = False
            txtEnableSaleprice.Visible = False
            txtEnableSaleprice.TextBox1.Text = "N"
            Label117.Enabled = False
            txtEnablePurPrice.Visible = False
            txtEnablePurPrice.TextBox1.Text = "N"
            Label60.Enabled = False
            txtEnableMarkup.Visible = False
            txtEnableMarkup.TextBox1.Text = "N"
            Label108.Enabled = False
            txtEnableNotional.Visible = False
            txtEnableNotional.TextBox1.Text = "N"
            Label55.Enabled = False
            txtEnableDateWiseItmPricing.Visible = False
            txtEnableDateWiseItmPricing.TextBox1.Text = "N"

            If GlobalConstant.CurrentEdition = GlobalConstant.NANO_Edition Then
                ' In NANO the whole GroupBox2 container is hidden, so the state of the controls
                ' inside it cannot be seen whatever it is.
                GroupBox2.Visible = False
            End If
            ' Forcing the audit-trail flag to "N" makes the audit check further down hide the
            ' user-detail and remark options that depend on it, including txtUserDetailVchMast,
            ' which is also reset here.
            Label61.Enabled = False
            txtEnableDataAuditTrial.Visible = False
            txtEnableDataAuditTrial.TextBox1.Text = "N"
            Label72.Enabled = False
            txtUserDetailVchMast.Visible = False
            txtUserDetailVchMast.TextBox1.Text = "N"
            Label70.Enabled = False
            txtEnableBindDataHDD.Visible = False
            txtEnableBindDataHDD.TextBox1.Text = "N"
            Label69.Enabled = False
            txtEnableVchAudit.Visible = False
            txtEnableVchAudit.TextBox1.Text = "N"
            ' Button10 is set visible here, but the voucher-audit flag was just forced to "N`, so
            ' the voucher-audit check below hides it again, and the closing block hides it in
            ' every case.
            Button10.Visible = True
            Label195.Enabled = False
            txtItemTrackingNo.Visible = False
            txtItemTrackingNo.TextBox1.Text = "N"
            Label68.Enabled = False
            txtEnableShowVchAudit.Visible = False
            txtEnableShowVchAudit.TextBox1.Text = "N"
            Label65.Enabled = False
            txtEnableUserImageSign.Visible = False
            txtEnableUserImageSign.TextBox1.Text = "N"
            Label73.Enabled = False
            txtEnableTrackingNo.Visible = False
            txtEnableTrackingNo.TextBox1.Text = "N"
            Label76.Enabled = False
            txtEnableChangeVchCaption.Visible = False
            txtEnableChangeVchCaption.TextBox1.Text = "N"
            cmdVchCaption.Visible = False
            Label186.Enabled = False
            txtEnableSchemes.Visible = False
            txtEnableSchemes.TextBox1.Text = "N"
            txtSchemesType.Visible = False
            Label38.Enabled = False
            txtEnableNotesVchMast.Visible = False
            txtEnableNotesVchMast.TextBox1.Text = "N"
            Label110.Enabled = False
            txtEnableAccVchImg.Visible = False
            txtEnableAccVchImg.TextBox1.Text = "N"
            Label129.Enabled = False
            txtEnableRemarkModCancel.Visible = False
            txtEnableRemarkModCancel.TextBox1.Text = "N"
            ' Master and series grouping are forced off together with their filter buttons.
            ' Voucher and master approval are also forced off, and their buttons are hidden later
            ' by the approval flag checks and again by the closing block.
            Label178.Enabled = False
            txtEnableMasterGrouping.Visible = False
            CmdMastFilter.Visible = False
            txtEnableMasterGrouping.TextBox1.Text = "N"
            Label179.Enabled = False
            txtEnableSeriesGrouping.Visible = False
            CmdSeriesFilter.Visible = False
            txtEnableSeriesGrouping.TextBox1.Text = "N"
            Label180.Enabled = False
            txtEnableVchApproval.Visible = False
            txtEnableVchApproval.TextBox1.Text = "N"
            Label181.Enabled = False
            txtEnableMasterApproval.Visible = False
            txtEnableMasterApproval.TextBox1.Text = "N"
            Label178.Enabled = False
            txtEnableMasterGrouping.Visible = False
            CmdMastFilter.Visible = False
            txtEnableMasterGrouping.TextBox1.Text = "N"
            Label179.Enabled = False
            txtEnableSeriesGrouping.Visible = False
            CmdSeriesFilter.Visible = False
            txtEnableSeriesGrouping.TextBox1.Text = "N"

            ' NANO also loses the thought-of-the-day, duplicate sale copy printing and
            ' exported-file list options. Label78 and Label79 are hidden outright rather than
            ' disabled.
            If GlobalConstant.CurrentEdition = GlobalConstant.NANO_Edition Then

                Label67.Enabled = False
                txtEnableThoughtDay.Visible = False
                txtEnableThoughtDay.TextBox1.Text = "N"

                Label78.Visible = False
                Label77.Enabled = False
                txtEnablePrintSaleDupCopy.Visible = False
                txtEnablePrintSaleDupCopy.TextBox1.Text = "N"
                Label79.Visible = False
                Label71.Enabled = False
                KpListExportedFile.Visible = False
            End If

            ' E-way bill, e-invoice and B2C QR code are forced off with their buttons. The
            ' e-invoice "N" check further down would in any case force B2C off as well.
            Label183.Enabled = False
            txtEnableEwaybill.Visible = False
            txtEnableEwaybill.TextBox1.Text = "N"
            CmdEWayBill.Visible = False
            Label184.Enabled = False
            txtEnableEInvoice.Visible = False
            txtEnableEInvoice.TextBox1.Text = "N"
            CmdEInvoice.Visible = False
            Label185.Enabled = False
            txtEnableB2CQRCode.Visible = False
            txtEnableB2CQRCode.TextBox1.Text = "N"
            CmdB2C.Visible = False

            If GlobalConstant.CurrentEdition = GlobalConstant.NANO_Edition Then

                ' For NANO, GST and cess are forced off and their type and caption fields hidden.
                ' The GST and cess checks further down then hide the same fields, because the
                ' flags now read "N".
                Label100.Enabled = False
                txtEnableGST.Visible = False
                txtEnableGST.TextBox1.Text = "N"
                Label102.Enabled = False
                txtGSType.Visible = False
                Label101.Enabled = False
                txtEnableCess.Visible = False
                txtEnableCess.TextBox1.Text = "N"
                lblCess.Enabled = False
                txtCessCaption.Visible = False
                Label105.Enabled = False
                txtEnableAddCess.Visible = False
                txtEnableAddCess.TextBox1.Text = "N"
                lblAcess.Enabled = False
                txtACessCaption.Visible = False

                Label104.Enabled = False
                txtGSTIN.Visible = False
                Label103.Enabled = False
                txtDealer.Visible = False

                Label99.Enabled = False
                txtEnableInvRemovalDate.Visible = False
                txtEnableInvRemovalDate.TextBox1.Text = "N"

                ' TDS and TCS are both forced to "N". This makes the combined TDS-or-TCS check
                ' below take its hiding branch, so the company and responsible-person fields
                ' hidden in this block stay hidden.
                Label120.Enabled = False
                txtEnableTDS.Visible = False
                txtEnableTDS.TextBox1.Text = "N"
                Label121.Enabled = False
                txtEnableTCS.Visible = False
                txtEnableTCS.TextBox1.Text = "N"

                Label122.Enabled = False
                txtTDSCaption.Visible = False
                Label123.Enabled = False
                txtCompTANNo.Visible = False
                Label124.Enabled = False
                txtCompTDSCircle.Visible = False
                Label125.Enabled = False
                txtCompPayeeCategory.Visible = False
                Label164.Enabled = False
                txtCompFlatNo.Visible = False
                Label159.Enabled = False
                txtCompBuilding.Visible = False
                Label160.Enabled = False
                txtCompLane.Visible = False
                Label161.Enabled = False
                txtCompLocation.Visible = False
                Label162.Enabled = False
                txtCompDistrict.Visible = False
                Label163.Enabled = False
                txtCompState.Visible = False
                Label158.Enabled = False
                txtCompPincode.Visible = False
                Label157.Enabled = False
                txtCompSTDCode.Visible = False
                Label156.Enabled = False
                txtCompTelNo.Visible = False
                Label155.Enabled = False
                txtCompEmail.Visible = False
                Label154.Enabled = False
                txtCompMobNo.Visible = False

                Label150.Enabled = False
                txtCompAltSTDCode.Visible = False
                Label153.Enabled = False
                txtCompAltTelNo.Visible = False
                Label152.Enabled = False
                txtCompAltEmail.Visible = False
                Label151.Enabled = False
                txtCompAltMobNo.Visible = False

                Label131.Enabled = False
                txtResPerName.Visible = False
                Label132.Enabled = False
                txtResPerSOWODO.Visible = False
                Label133.Enabled = False
                txtResPerDesignation.Visible = False
                Label134.Enabled = False
                txtResPerPANNo.Visible = False
                Label135.Enabled = False
                txtResPerFlatNo.Visible = False
                Label136.Enabled = False
                txtResPerBuilding.Visible = False
                Label137.Enabled = False
                txtResPerLane.Visible = False
                Label138.Enabled = False
                txtResPerLocation.Visible = False
                Label139.Enabled = False
                txtResPerDistrict.Visible = False
                Label140.Enabled = False
                txtResPerState.Visible = False
                Label141.Enabled = False
                txtResPerPincode.Visible = False
                Label142.Enabled = False
                txtResPerSTDCode.Visible = False
                Label143.Enabled = False
                txtResPerTelNo.Visible = False
                Label144.Enabled = False
                txtResPerEmail.Visible = False
                Label145.Enabled = False
                txtResPerMobNo.Visible = False
                Label149.Enabled = False
                txtResPerAltSTDCode.Visible = False
                Label146.Enabled = False
                txtResPerAltTelNo.Visible = False
                Label147.Enabled = False
                txtResPerAltEmail.Visible = False
                Label148.Enabled = False
                txtResPerAltMobNo.Visible = False

                ' Turning off the duty-amount option also hides the round-off type selector;
                ' nothing further down shows that selector again.
                Label126.Enabled = False
                txtEnableTDSDutyAmt.Visible = False
                txtEnableTDSDutyAmt.TextBox1.Text = "N"
                txtRoundOffType.Visible = False
                Label127.Enabled = False
                txtEnableTDSTCSAmt.Visible = False
                txtEnableTDSTCSAmt.TextBox1.Text = "N"

            End If


        End If

        ' STANDARD keeps the features turned off above for NANO and Basic, and loses only this
        ' subset: indents and planning, item tracking, process management and work orders, job
        ' cards, stock journal, pending receipts, quality checks, gate passes, internal challans,
        ' approvals and grouping.
        If GlobalConstant.CurrentEdition = GlobalConstant.STANDARD_Edition Then
            Label10.Enabled = False
            txtEnableIndent.Visible = False
            txtEnableIndent.TextBox1.Text = "N"
            cmdIndent.Visible = False
            Label22.Enabled = False
            txtEnablePurPlanning.Visible = False
            txtEnablePurPlanning.TextBox1.Text = "N"
            Label195.Enabled = False
            txtItemTrackingNo.Visible = False
            txtItemTrackingNo.TextBox1.Text = "N"
            Label16.Enabled = False
            txtEnableProcessManagement.Visible = False
            txtEnableProcessManagement.TextBox1.Text = "N"
            cmdProcessManage.Visible = False
            Label19.Enabled = False
            txtEnableWorkOrder.Visible = False
            txtEnableWorkOrder.TextBox1.Text = "N"
            cmdWorkOrder.Visible = False
            Label188.Enabled = False
            txtJobCardNo.Visible = False
            txtJobCardNo.TextBox1.Text = "N"
            CmdJobCard.Visible = False
            Label80.Enabled = False
            txtEnableStockJournalEntry.Visible = False
            txtEnableStockJournalEntry.TextBox1.Text = "N"
            txtStkJournalSeries.Visible = False
            Label32.Enabled = False
            txtEnablePendingMIRec.Visible = False
            txtEnablePendingMIRec.TextBox1.Text = "N"
            Label175.Enabled = False
            txtEnableQtySystem.Visible = False
            txtEnableQtySystem.TextBox1.Text = "N"
            cmdQC.Visible = False
            Label176.Enabled = False
            txtEnableGatePassSystem.Visible = False
            txtEnableGatePassSystem.TextBox1.Text = "N"
            CmdGatePass.Visible = False
            Label177.Enabled = False
            txtEnableInternalChalanSystem.Visible = False
            txtEnableInternalChalanSystem.TextBox1.Text = "N"
            CmdICSystem.Visible = False

            Label180.Enabled = False
            txtEnableVchApproval.Visible = False
            txtEnableVchApproval.TextBox1.Text = "N"
            Label181.Enabled = False
            txtEnableMasterApproval.Visible = False
            txtEnableMasterApproval.TextBox1.Text = "N"
            Label178.Enabled = False
            txtEnableMasterGrouping.Visible = False
            CmdMastFilter.Visible = False
            txtEnableMasterGrouping.TextBox1.Text = "N"
            Label179.Enabled = False
            txtEnableSeriesGrouping.Visible = False
            CmdSeriesFilter.Visible = False
            txtEnableSeriesGrouping.TextBox1.Text = "N"

        End If
        ' Flag-driven visibility starts here. Most features use two separate tests: exactly "Y"
        ' shows the dependent control and exactly "N" hides it. Any other text matches neither
        ' test, so the control keeps whatever visibility it had before this method ran.
        If txtEnableBillByBill.TextBox1.Text = "Y" Then
            cmdBillByBill.Visible = True
        End If
        If txtEnableBillByBill.TextBox1.Text = "N" Then
            cmdBillByBill.Visible = False
        End If
        If txtEnableCreditLimit.TextBox1.Text = "Y" Then
            cmdCrdLmt.Visible = True
        End If
        If txtEnableCreditLimit.TextBox1.Text = "N" Then
            cmdCrdLmt.Visible = False
        End If

        ' For NANO and Basic this flag was forced to "N" above, so cmdSalesMan ends hidden; other
        ' editions follow the stored flag.
        If txtEnableSalesMan.TextBox1.Text = "Y" Then
            cmdSalesMan.Visible = True
        End If
        If txtEnableSalesMan.TextBox1.Text = "N" Then
            cmdSalesMan.Visible = False
        End If

        ' The schemes type field is also hidden in every edition by the closing block, so the
        ' result of this check does not last.
        If txtEnableSchemes.TextBox1.Text = "Y" Then
            txtSchemesType.Visible = True
        End If
        If txtEnableSchemes.TextBox1.Text = "N" Then
            txtSchemesType.Visible = False
        End If

        ' ElseIf here gives the same result as the paired tests used elsewhere: "Y" shows all six
        ' account-image controls, "N" hides them, and any other text leaves them unchanged.
        If txtEnableAccImg.TextBox1.Text = "Y" Then
            cmdBrowseAcc.Visible = True
            Label168.Visible = True
            txtAccImageBasis.Visible = True
            lblAccFolder.Visible = True
            txtAccImgFloder.Visible = True
            KpGroup2.Visible = True
        ElseIf txtEnableAccImg.TextBox1.Text = "N" Then
            cmdBrowseAcc.Visible = False
            Label168.Visible = False
            txtAccImageBasis.Visible = False
            lblAccFolder.Visible = False
            txtAccImgFloder.Visible = False
            KpGroup2.Visible = False
        End If

        If txtEnableMultiCurr.TextBox1.Text = "Y" Then
            cmdMultiCurr.Visible = True
        End If
        If txtEnableMultiCurr.TextBox1.Text = "N" Then
            cmdMultiCurr.Visible = False
        End If
        ' Whatever these approval checks set, cmdVchApproval and cmdMasterApproval are hidden
        ' again by the closing block.
        If txtEnableVchApproval.TextBox1.Text = "Y" Then
            cmdVchApproval.Visible = True
        End If
        If txtEnableVchApproval.TextBox1.Text = "N" Then
            cmdVchApproval.Visible = False
        End If
        If txtEnableMasterApproval.TextBox1.Text = "Y" Then
            cmdMasterApproval.Visible = True
        End If
        If txtEnableMasterApproval.TextBox1.Text = "N" Then
            cmdMasterApproval.Visible = False
        End If

        If EnableAccAlias.TextBox1.Text = "Y" Then
            cmdAutoAlias.Visible = True
        End If
        If EnableAccAlias.TextBox1.Text = "N" Then
            cmdAutoAlias.Visible = False
        End If
        If txtEnableCostCentre.TextBox1.Text = "Y" Then
            cmdCostCenter.Visible = True
        End If
        If txtEnableCostCentre.TextBox1.Text = "N" Then
            cmdCostCenter.Visible = False
        End If

        If txtEnableAccIntrestRate.TextBox1.Text = "Y" Then
            CmdAccInterest.Visible = True
        End If
        If txtEnableAccIntrestRate.TextBox1.Text = "N" Then
            CmdAccInterest.Visible = False
        End If
        If txtEnableAccDiscRate.TextBox1.Text = "Y" Then
            CmdAccDiscount.Visible = True
        End If
        If txtEnableAccDiscRate.TextBox1.Text = "N" Then
            CmdAccDiscount.Visible = False
        End If
        ' Multi-godown is not touched by any edition block in this method, so its button follows
        ' the stored flag alone.
        If txtEnableMultiGodown.TextBox1.Text = "Y" Then
            cmdMultiGodown.Visible = True
        End If
        If txtEnableMultiGodown.TextBox1.Text = "N" Then
            cmdMultiGodown.Visible = False
        End If

        If txtEnableBin.TextBox1.Text = "Y" Then
            CmdBin.Visible = True
        End If
        If txtEnableBin.TextBox1.Text = "N" Then
            CmdBin.Visible = False
        End If
        If txtEnableParameter.TextBox1.Text = "Y" Then
            cmdParameter.Visible = True
        End If
        If txtEnableParameter.TextBox1.Text = "N" Then
            cmdParameter.Visible = False
        End If
        If txtEnableBatchWise.TextBox1.Text = "Y" Then
            cmdBatchWise.Visible = True
        End If
        If txtEnableBatchWise.TextBox1.Text = "N" Then
            cmdBatchWise.Visible = False
        End If
        If txtEnableSerialNoWise.TextBox1.Text = "Y" Then
            cmdSerialNoWise.Visible = True
        End If
        If txtEnableSerialNoWise.TextBox1.Text = "N" Then
            cmdSerialNoWise.Visible = False
        End If
        If txtEnableMRPWise.TextBox1.Text = "Y" Then
            cmdMRPWise.Visible = True
        End If
        If txtEnableMRPWise.TextBox1.Text = "N" Then
            cmdMRPWise.Visible = False
        End If
        If EnableItmAlias.TextBox1.Text = "Y" Then
            cmdItemAutoAlias.Visible = True
        End If
        If EnableItmAlias.TextBox1.Text = "N" Then
            cmdItemAutoAlias.Visible = False
        End If
        If txtEnableAccPureInv.TextBox1.Text = "Y" Then
            cmdAccPureInv.Visible = True
        End If
        If txtEnableAccPureInv.TextBox1.Text = "N" Then
            cmdAccPureInv.Visible = False
        End If

        ' Each last-transaction toggle controls its own count field. For example, sale "Y" with
        ' purchase "N" shows txtShowNumberSale and hides txtShowNumberPurchase.
        If txtEnableShowLastTransSale.TextBox1.Text = "Y" Then
            txtShowNumberSale.Visible = True
        End If
        If txtEnableShowLastTransSale.TextBox1.Text = "N" Then
            txtShowNumberSale.Visible = False
        End If
        If txtEnableShowLastTransPurchase.TextBox1.Text = "Y" Then
            txtShowNumberPurchase.Visible = True
        End If
        If txtEnableShowLastTransPurchase.TextBox1.Text = "N" Then
            txtShowNumberPurchase.Visible = False
        End If
        If txtEnableCalSaleFromPurchPrice.TextBox1.Text = "Y" Then
            cmdCalSalePurcPrice.Visible = True
        End If
        If txtEnableCalSaleFromPurchPrice.TextBox1.Text = "N" Then
            cmdCalSalePurcPrice.Visible = False
        End If

        ' A "Y" alternate-unit flag enables the alternate-quantity decimal and conversion-factor
        ' controls. It re-shows the sub-unit toggle only when the edition compares at or above
        ' STANDARD_Edition. An "N" hides the alternate-side controls but leaves the sub-unit
        ' toggle and its value as they were.
        If txtEnableAltUnit.TextBox1.Text = "Y" Then
            lblAltQtyUnitDec.Enabled = True
            txtAltQtyCon.Visible = True
            Label81.Enabled = True
            txtEnableHideConFactor.Visible = True
            If GlobalConstant.CurrentEdition >= GlobalConstant.STANDARD_Edition Then
                Label8.Enabled = True
                txtEnableSubUnit.Visible = True
            End If
        ElseIf txtEnableAltUnit.TextBox1.Text = "N" Then
            lblAltQtyUnitDec.Enabled = False
            txtAltQtyCon.Visible = False
            Label81.Enabled = False
            txtEnableHideConFactor.Visible = False
        End If
        ' This check comes after the alternate-unit check, and it decides the sub-unit decimal
        ' field only from the sub-unit flag, whether or not the toggle itself is visible.
        If txtEnableSubUnit.TextBox1.Text = "Y" Then
            txtSubQtyDecimal.Visible = True
            lblSubQtyUnitDec.Enabled = True
        ElseIf txtEnableSubUnit.TextBox1.Text = "N" Then
            txtSubQtyDecimal.Visible = False
            lblSubQtyUnitDec.Enabled = False
        End If
        If txtEnableItmImg.TextBox1.Text = "Y" Then

            KpGroup1.Visible = True
            Label83.Visible = True
            txtImageBasis.Visible = True
            cmdBrowseItm.Visible = True
            lblitmFolder.Visible = True
            txtItmImgFloder.Visible = True
        ElseIf txtEnableItmImg.TextBox1.Text = "N" Then

            KpGroup1.Visible = False
            Label83.Visible = False
            txtImageBasis.Visible = False
            cmdBrowseItm.Visible = False
            lblitmFolder.Visible = False
            txtItmImgFloder.Visible = False
        End If
        ' Unlike most checks, this one uses Else, so any value other than "Y" hides txtBaseOn and
        ' disables Label194. Both edition blocks force this flag to "N".
        If txtItemTrackingNo.TextBox1.Text = "Y" Then
            txtBaseOn.Visible = True
            Label194.Enabled = True
        Else
            txtBaseOn.Visible = False
            Label194.Enabled = False
        End If
        If txtEnableBundle.TextBox1.Text = "Y" Then
            CmdBudleId.Visible = True
        End If
        If txtEnableBundle.TextBox1.Text = "N" Then
            CmdBudleId.Visible = False
        End If
        If txtEnableQuotation.TextBox1.Text = "Y" Then
            cmdSaleQuotation.Visible = True
        End If
        If txtEnableQuotation.TextBox1.Text = "N" Then
            cmdSaleQuotation.Visible = False
        End If
        If txtEnablePurchaseQuotation.TextBox1.Text = "Y" Then
            cmdPurchaseQuotation.Visible = True
        End If
        If txtEnablePurchaseQuotation.TextBox1.Text = "N" Then
            cmdPurchaseQuotation.Visible = False
        End If
        If txtEnableSOProcess.TextBox1.Text = "Y" Then
            cmdSaleOrder.Visible = True
        End If
        If txtEnableSOProcess.TextBox1.Text = "N" Then
            cmdSaleOrder.Visible = False
        End If
        If txtEnablePOProcess.TextBox1.Text = "Y" Then
            cmdPurchaseOrder.Visible = True
        End If
        If txtEnablePOProcess.TextBox1.Text = "N" Then
            cmdPurchaseOrder.Visible = False
        End If
        If txtEnableSalePurChallan.TextBox1.Text = "Y" Then
            cmdSaleChallan.Visible = True
        End If
        If txtEnableSalePurChallan.TextBox1.Text = "N" Then
            cmdSaleChallan.Visible = False
        End If
        If txtEnablePurChallan.TextBox1.Text = "Y" Then
            cmdPurchaseChallan.Visible = True
        End If
        If txtEnablePurChallan.TextBox1.Text = "N" Then
            cmdPurchaseChallan.Visible = False
        End If
        If txtEnableJobWork.TextBox1.Text = "Y" Then
            cmdJobWorkIn.Visible = True
        End If
        If txtEnableJobWork.TextBox1.Text = "N" Then
            cmdJobWorkIn.Visible = False
        End If
        If txtEnableJobWorkOutSide.TextBox1.Text = "Y" Then
            cmdJobWorkOut.Visible = True
        End If
        If txtEnableJobWorkOutSide.TextBox1.Text = "N" Then
            cmdJobWorkOut.Visible = False
        End If
        ' For STANDARD, NANO and Basic the indent flag was forced to "N" above, so cmdIndent ends
        ' hidden in those editions.
        If txtEnableIndent.TextBox1.Text = "Y" Then
            cmdIndent.Visible = True
        End If
        If txtEnableIndent.TextBox1.Text = "N" Then
            cmdIndent.Visible = False
        End If
        If txtEnableManufacture.TextBox1.Text = "Y" Then
            CmdManuf.Visible = True
        End If
        If txtEnableManufacture.TextBox1.Text = "N" Then
            CmdManuf.Visible = False
        End If
        ' Manufacture gates its two dependants. "N" forces process management and work order to
        ' "N" and hides their buttons. "Y" only shows their toggles and leaves their buttons to
        ' the checks that follow. For example, a stored manufacture "N" with process management
        ' "Y" ends with process management "N" and cmdProcessManage hidden.
        If txtEnableManufacture.TextBox1.Text = "Y" Then
            txtEnableProcessManagement.Visible = True
            Label16.Enabled = True
            Label19.Enabled = True
            txtEnableWorkOrder.Visible = True
        ElseIf txtEnableManufacture.TextBox1.Text = "N" Then
            txtEnableProcessManagement.Visible = False
            Label16.Enabled = False
            txtEnableProcessManagement.TextBox1.Text = "N"
            cmdProcessManage.Visible = False
            Label19.Enabled = False
            txtEnableWorkOrder.Visible = False
            txtEnableWorkOrder.TextBox1.Text = "N"
            cmdWorkOrder.Visible = False
        End If
        ' These two checks must stay after the manufacture block, so that they read the values it
        ' may have just forced to "N".
        If txtEnableProcessManagement.TextBox1.Text = "Y" Then
            cmdProcessManage.Visible = True
        End If
        If txtEnableProcessManagement.TextBox1.Text = "N" Then
            cmdProcessManage.Visible = False
        End If
        If txtEnableWorkOrder.TextBox1.Text = "Y" Then
            cmdWorkOrder.Visible = True
        End If
        If txtEnableWorkOrder.TextBox1.Text = "N" Then
            cmdWorkOrder.Visible = False
        End If

        ' Discount structures depend on the discount flag and on item-wise party pricing. With
        ' discount "Y", a checked SalePartyPriceItemWise hides the sale structure option and
        ' forces it to "N"; an unchecked one shows the option and shows its field only when its
        ' own flag is "Y". The purchase side works the same way with PurPartyPriceItemWise.
        ' Discount other than "Y" forces both structure flags to "N".
        If txtEnableDiscount.TextBox1.Text = "Y" Then
            If SalePartyPriceItemWise.Checked Then
                Label198.Enabled = False
                txtEnableSaleDiscStruc.Visible = False
                txtSaleDiscStruc.Visible = False
                txtEnableSaleDiscStruc.TextBox1.Text = "N"
            Else
                Label198.Enabled = True
                txtEnableSaleDiscStruc.Visible = True
                If txtEnableSaleDiscStruc.TextBox1.Text = "Y" Then
                    txtSaleDiscStruc.Visible = True
                Else
                    txtSaleDiscStruc.Visible = False
                End If
            End If
            If PurPartyPriceItemWise.Checked Then
                Label199.Enabled = False
                txtEnablePurcDiscStruc.Visible = False
                txtPurcDiscStruc.Visible = False
                txtEnablePurcDiscStruc.TextBox1.Text = "N"
            Else
                Label199.Enabled = True
                txtEnablePurcDiscStruc.Visible = True
                If txtEnablePurcDiscStruc.TextBox1.Text = "Y" Then
                    txtPurcDiscStruc.Visible = True
                Else
                    txtPurcDiscStruc.Visible = False
                End If
            End If
        Else
            Label198.Enabled = False
            txtEnableSaleDiscStruc.Visible = False
            txtSaleDiscStruc.Visible = False
            txtEnableSaleDiscStruc.TextBox1.Text = "N"
            Label199.Enabled = False
            txtEnablePurcDiscStruc.Visible = False
            txtPurcDiscStruc.Visible = False
            txtEnablePurcDiscStruc.TextBox1.Text = "N"
        End If
        ' Markup structures follow the discount logic exactly, using Label200/Label201 and the
        ' markup toggles. For example, markup "Y" with SalePartyPriceItemWise unchecked and sale
        ' markup structure "N" shows the structure toggle but hides txtSaleMarkStruc.
        If txtEnableMarkup.TextBox1.Text = "Y" Then
            If SalePartyPriceItemWise.Checked Then
                Label200.Enabled = False
                txtEnableSaleMarkStruc.Visible = False
                txtSaleMarkStruc.Visible = False
                txtEnableSaleMarkStruc.TextBox1.Text = "N"
            Else
                Label200.Enabled = True
                txtEnableSaleMarkStruc.Visible = True
                If txtEnableSaleMarkStruc.TextBox1.Text = "Y" Then
                    txtSaleMarkStruc.Visible = True
                Else
                    txtSaleMarkStruc.Visible = False
                End If
            End If
            If PurPartyPriceItemWise.Checked Then
                Label201.Enabled = False
                txtEnablePurcMarkStruc.Visible = False
                txtPurcMarkStruc.Visible = False
                txtEnablePurcMarkStruc.TextBox1.Text = "N"
            Else
                Label201.Enabled = True
                txtEnablePurcMarkStruc.Visible = True
                If txtEnablePurcMarkStruc.TextBox1.Text = "Y" Then
                    txtPurcMarkStruc.Visible = True
                Else
                    txtPurcMarkStruc.Visible = False
                End If
            End If
        Else
            Label200.Enabled = False
            txtEnableSaleMarkStruc.Visible = False
            txtSaleMarkStruc.Visible = False
            txtEnableSaleMarkStruc.TextBox1.Text = "N"
            Label201.Enabled = False
            txtEnablePurcMarkStruc.Visible = False
            txtPurcMarkStruc.Visible = False
            txtEnablePurcMarkStruc.TextBox1.Text = "N"
        End If
        ' These four checks re-apply structure field visibility from the flags as they stand after
        ' the two branches above. Since those branches force hidden options to "N", the results
        ' here agree with them.
        If txtEnableSaleDiscStruc.TextBox1.Text = "Y" Then
            txtSaleDiscStruc.Visible = True
        End If
        If txtEnableSaleDiscStruc.TextBox1.Text = "N" Then
            txtSaleDiscStruc.Visible = False
        End If
        If txtEnablePurcDiscStruc.TextBox1.Text = "Y" Then
            txtPurcDiscStruc.Visible = True
        End If
        If txtEnablePurcDiscStruc.TextBox1.Text = "N" Then
            txtPurcDiscStruc.Visible = False
        End If
        If txtEnableSaleMarkStruc.TextBox1.Text = "Y" Then
            txtSaleMarkStruc.Visible = True
        End If
        If txtEnableSaleMarkStruc.TextBox1.Text = "N" Then
            txtSaleMarkStruc.Visible = False
        End If
        If txtEnablePurcMarkStruc.TextBox1.Text = "Y" Then
            txtPurcMarkStruc.Visible = True
        End If
        If txtEnablePurcMarkStruc.TextBox1.Text = "N" Then
            txtPurcMarkStruc.Visible = False
        End If


        ' Job card, quality check, gate pass and internal challan buttons each follow their own
        ' flag. The edition blocks have already forced these flags to "N" where the feature is not
        ' allowed.
        If txtJobCardNo.TextBox1.Text = "Y" Then
            CmdJobCard.Visible = True
        End If
        If txtJobCardNo.TextBox1.Text = "N" Then
            CmdJobCard.Visible = False
        End If
        If txtEnableQtySystem.TextBox1.Text = "Y" Then
            cmdQC.Visible = True
        End If
        If txtEnableQtySystem.TextBox1.Text = "N" Then
            cmdQC.Visible = False
        End If
        If txtEnableGatePassSystem.TextBox1.Text = "Y" Then
            CmdGatePass.Visible = True
        End If
        If txtEnableGatePassSystem.TextBox1.Text = "N" Then
            CmdGatePass.Visible = False
        End If
        If txtEnableInternalChalanSystem.TextBox1.Text = "Y" Then
            CmdICSystem.Visible = True
        End If
        If txtEnableInternalChalanSystem.TextBox1.Text = "N" Then
            CmdICSystem.Visible = False
        End If

        ' Whatever this check decides, the closing block hides txtStkJournalSeries and the
        ' stock-journal toggle in every edition.
        If txtEnableStockJournalEntry.TextBox1.Text = "Y" Then
            txtStkJournalSeries.Visible = True
        End If
        If txtEnableStockJournalEntry.TextBox1.Text = "N" Then
            txtStkJournalSeries.Visible = False
        End If

        If txtEnableMasterGrouping.TextBox1.Text = "Y" Then
            CmdMastFilter.Visible = True
        End If
        If txtEnableMasterGrouping.TextBox1.Text = "N" Then
            CmdMastFilter.Visible = False
        End If
        If txtEnableSeriesGrouping.TextBox1.Text = "Y" Then
            CmdSeriesFilter.Visible = True
        End If
        If txtEnableSeriesGrouping.TextBox1.Text = "N" Then
            CmdSeriesFilter.Visible = False
        End If
        ' txtSaleMultiPriceList and txtPurcMultiPriceList follow the item-wise party-price radio
        ' buttons. The checks use Checked = True and Checked = False, so together they always set
        ' the control one way or the other.
        If SalePartyPriceItemWise.Checked = True Then
            txtSaleMultiPriceList.Visible = True
        End If
        If SalePartyPriceItemWise.Checked = False Then
            txtSaleMultiPriceList.Visible = False
        End If
        If PurPartyPriceItemWise.Checked = True Then
            txtPurcMultiPriceList.Visible = True
        End If
        If PurPartyPriceItemWise.Checked = False Then
            txtPurcMultiPriceList.Visible = False
        End If
        ' The multiple-list settings buttons appear only while the matching multiple-price-list
        ' option is checked; the same checks decide RadioButton1 to RadioButton4 further down.
        If SalePriceMultpleList.Checked = True Then
            cmdSaleMultiple.Visible = True
        End If
        If SalePriceMultpleList.Checked = False Then
            cmdSaleMultiple.Visible = False
        End If
        If PurPriceMultpleList.Checked = True Then
            cmdPurMultiple.Visible = True
        End If
        If PurPriceMultpleList.Checked = False Then
            cmdPurMultiple.Visible = False
        End If

        ' The company logo flag controls the browse button, path field and AccImage preview. It
        ' also controls the report-logo option, whose Label118 is hidden here rather than
        ' disabled.
        If txtEnableCompLogo.TextBox1.Text = "Y" Then

            cmdBrowse.Visible = True
            txtCompanyLogo.Visible = True

            AccImage.Visible = True

            Label118.Visible = True
            txtEnableLogoReports.Visible = True
        ElseIf txtEnableCompLogo.TextBox1.Text = "N" Then

            cmdBrowse.Visible = False
            txtCompanyLogo.Visible = False

            AccImage.Visible = False

            Label118.Visible = False
            txtEnableLogoReports.Visible = False
        End If
        ' The background logo flag controls Button23, the path field and the BGImage preview in
        ' the same way.
        If txtEnableBGLogo.TextBox1.Text = "Y" Then

            Button23.Visible = True
            txtCompanyBGLogo.Visible = True
            BGImage.Visible = True
        ElseIf txtEnableBGLogo.TextBox1.Text = "N" Then

            Button23.Visible = False
            txtCompanyBGLogo.Visible = False
            BGImage.Visible = False
        End If
        ' Button10 follows the voucher-audit flag here, but the closing block hides it whatever
        ' this check decides.
        If txtEnableVchAudit.TextBox1.Text = "Y" Then
            Button10.Visible = True
        End If
        If txtEnableVchAudit.TextBox1.Text = "N" Then
            Button10.Visible = False
        End If

        If txtEnableChangeVchCaption.TextBox1.Text = "Y" Then
            cmdVchCaption.Visible = True
        End If
        If txtEnableChangeVchCaption.TextBox1.Text = "N" Then
            cmdVchCaption.Visible = False
        End If

        ' Any GST value other than "Y" hides the GST type selector.
        If txtEnableGST.TextBox1.Text = "Y" Then
            Label102.Enabled = True
            txtGSType.Visible = True
        Else
            Label102.Enabled = False
            txtGSType.Visible = False
        End If

        ' Cess controls additional cess. Cess "Y" shows its caption and the additional-cess
        ' toggle, and shows the additional caption only when that flag is "Y". Any other cess
        ' value hides all of them and forces additional cess to "N". For example, cess "N" with
        ' additional cess "Y" ends with additional cess "N".
        If txtEnableCess.TextBox1.Text = "Y" Then
            txtCessCaption.Visible = True
            lblCess.Enabled = True
            Label105.Enabled = True
            txtEnableAddCess.Visible = True
            If txtEnableAddCess.TextBox1.Text = "Y" Then
                txtACessCaption.Visible = True
                lblAcess.Enabled = True
            Else
                txtACessCaption.Visible = False
                lblAcess.Enabled = False
            End If
        Else
            txtCessCaption.Visible = False
            lblCess.Enabled = False
            Label105.Enabled = False
            txtEnableAddCess.Visible = False
            lblAcess.Enabled = False
            txtACessCaption.Visible = False
            txtEnableAddCess.TextBox1.Text = "N"
        End If
        ' This runs after the cess block, so it reads the additional-cess value that block may
        ' have forced to "N". In either case it sets the additional caption the same way the cess
        ' block just did.
        If txtEnableAddCess.TextBox1.Text = "Y" Then
            lblAcess.Enabled = True
            txtACessCaption.Visible = True
        Else
            lblAcess.Enabled = False
            txtACessCaption.Visible = False
        End If
        ' These stock-status entries are appended to whatever txtBSheetStkUpdate's list already
        ' holds; the list is not cleared first, so a second call adds the entries again.
        If txtEnableParameter.TextBox1.Text = "Y" Then
            txtBSheetStkUpdate.ListBox1.Items.Add("Stock Status-Parameter wise")
        End If
        If txtEnableBatchWise.TextBox1.Text = "Y" Then
            txtBSheetStkUpdate.ListBox1.Items.Add("Stock Status-Batch Wise")
        End If
        If txtEnableSerialNoWise.TextBox1.Text = "Y" Then
            txtBSheetStkUpdate.ListBox1.Items.Add("Stock Status-Serial No Wise")
        End If

        ' Discount "Y" enables GroupBox4 and GroupBox3. Inside them, RadioButton3 and RadioButton4
        ' are enabled only while the matching multiple-price-list option is checked.
        If txtEnableDiscount.TextBox1.Text = "Y" Then
            GroupBox4.Enabled = True
            GroupBox3.Enabled = True
            If SalePriceMultpleList.Checked Then
                RadioButton3.Enabled = True
            Else
                RadioButton3.Enabled = False

            End If


            If PurPriceMultpleList.Checked Then
                RadioButton4.Enabled = True
            Else
                RadioButton4.Enabled = False

            End If


            ' Editions are compared here by order. Even when the account discount-rate toggle is
            ' shown here, the closing block hides it again.
            If GlobalConstant.CurrentEdition >= GlobalConstant.STANDARD_Edition Then
                Label15.Enabled = True
                txtEnableAccDiscRate.Visible = True
            End If
        Else
            ' With discount off, the account discount rate and its button are hidden and both
            ' discount group boxes are disabled. The radio buttons inside keep their own Enabled
            ' values, but a disabled container makes them unusable.
            Label15.Enabled = False
            txtEnableAccDiscRate.Visible = False
            CmdAccDiscount.Visible = False
            GroupBox4.Enabled = False
            GroupBox3.Enabled = False
        End If

        ' Markup "Y" enables GroupBox5 and GroupBox6, with RadioButton1 and RadioButton2 gated by
        ' the multiple-price-list options, mirroring the discount step above.
        If txtEnableMarkup.TextBox1.Text = "Y" Then
            GroupBox5.Enabled = True
            GroupBox6.Enabled = True


            If SalePriceMultpleList.Checked Then
                RadioButton1.Enabled = True
            Else
                RadioButton1.Enabled = False

            End If


            If PurPriceMultpleList.Checked Then
                RadioButton2.Enabled = True
            Else
                RadioButton2.Enabled = False

            End If
        Else
            GroupBox5.Enabled = False
            GroupBox6.Enabled = False
        End If
        ' Both price-list selectors are cleared and refilled on every call, so repeated calls do
        ' not pile up entries. The parameter flag decides the set: "Y" gives seven entries,
        ' including the two parameter-wise ones; any other value gives the first five.
        If txtEnableParameter.TextBox1.Text = "Y" Then
            txtSaleMultiPriceList.ListBox1.Items.Clear()
            txtPurcMultiPriceList.ListBox1.Items.Clear()
            txtSaleMultiPriceList.ListBox1.Items.Add("All")
            txtSaleMultiPriceList.ListBox1.Items.Add("Party-Item Wise")
            txtSaleMultiPriceList.ListBox1.Items.Add("Party-Item Group Wise")
            txtSaleMultiPriceList.ListBox1.Items.Add("Party Group-Item Wise")
            txtSaleMultiPriceList.ListBox1.Items.Add("Party Group-Item Group Wise")

            txtSaleMultiPriceList.ListBox1.Items.Add("Party-Item Parameter Wise")
            txtSaleMultiPriceList.ListBox1.Items.Add("Party Group-Item Parameter  Wise")

            ' Index 0 ("All") is selected and the visible text is set to "All". Any price-list
            ' basis held in TextBox1 before this method ran is therefore replaced.
            txtSaleMultiPriceList.ListBox1.SelectedIndex = 0
            txtSaleMultiPriceList.ListBox1.Text = "All"
            txtSaleMultiPriceList.TextBox1.Text = "All"

            txtPurcMultiPriceList.ListBox1.Items.Add("All")
            txtPurcMultiPriceList.ListBox1.Items.Add("Party-Item Wise")
            txtPurcMultiPriceList.ListBox1.Items.Add("Party-Item Group Wise")
            txtPurcMultiPriceList.ListBox1.Items.Add("Party Group-Item Wise")
            txtPurcMultiPriceList.ListBox1.Items.Add("Party Group-Item Group Wise")

            txtPurcMultiPriceList.ListBox1.Items.Add("Party-Item Parameter Wise")
            txtPurcMultiPriceList.ListBox1.Items.Add("Party Group-Item Parameter  Wise")
            txtPurcMultiPriceList.ListBox1.SelectedIndex = 0
            txtPurcMultiPriceList.ListBox1.Text = "All"
            txtPurcMultiPriceList.TextBox1.Text = "All"
        Else
            txtSaleMultiPriceList.ListBox1.Items.Clear()
            txtPurcMultiPriceList.ListBox1.Items.Clear()
            txtSaleMultiPriceList.ListBox1.Items.Add("All")
            txtSaleMultiPriceList.ListBox1.Items.Add("Party-Item Wise")
            txtSaleMultiPriceList.ListBox1.Items.Add("Party-Item Group Wise")
            txtSaleMultiPriceList.ListBox1.Items.Add("Party Group-Item Wise")
            txtSaleMultiPriceList.ListBox1.Items.Add("Party Group-Item Group Wise")

            ' The first five entries match the ones above, so index 0 is still "All" without
            ' parameters.
            txtSaleMultiPriceList.ListBox1.SelectedIndex = 0
            txtSaleMultiPriceList.ListBox1.Text = "All"
            txtSaleMultiPriceList.TextBox1.Text = "All"

            txtPurcMultiPriceList.ListBox1.Items.Add("All")
            txtPurcMultiPriceList.ListBox1.Items.Add("Party-Item Wise")
            txtPurcMultiPriceList.ListBox1.Items.Add("Party-Item Group Wise")
            txtPurcMultiPriceList.ListBox1.Items.Add("Party Group-Item Wise")
            txtPurcMultiPriceList.ListBox1.Items.Add("Party Group-Item Group Wise")

            txtPurcMultiPriceList.ListBox1.SelectedIndex = 0
            txtPurcMultiPriceList.ListBox1.Text = "All"
            txtPurcMultiPriceList.TextBox1.Text = "All"
        End If

        ' The audit-trail flag gates the user-detail and modify/cancel remark options; any value
        ' other than "Y" disables their labels and hides them.
        If txtEnableDataAuditTrial.TextBox1.Text = "Y" Then
            Label72.Enabled = True
            txtUserDetailVchMast.Visible = True
            Label129.Enabled = True
            txtEnableRemarkModCancel.Visible = True
        Else
            Label72.Enabled = False
            txtUserDetailVchMast.Visible = False
            Label129.Enabled = False
            txtEnableRemarkModCancel.Visible = False
        End If

        ' When TDS is "Y" and the caption is blank, the caption defaults to "TDS". Trim is applied
        ' first, so a caption of three spaces has length 0 after trimming and is replaced, while "
        ' TDS1 " is kept as it is.
        If txtEnableTDS.TextBox1.Text = "Y" Then
            Label122.Enabled = True
            txtTDSCaption.Visible = True
            If Len(Trim(txtTDSCaption.TextBox1.Text)) = 0 Then
                txtTDSCaption.TextBox1.Text = "TDS"
            End If
        Else
            Label122.Enabled = False
            txtTDSCaption.Visible = False
        End If

        ' The e-way bill button follows its flag, with the "N" test placed before the "Y" test;
        ' the result is the same either way.
        If txtEnableEwaybill.TextBox1.Text = "N" Then
            CmdEWayBill.Visible = False
        End If
        If txtEnableEwaybill.TextBox1.Text = "Y" Then
            CmdEWayBill.Visible = True
        End If
        ' E-invoice "N" turns off B2C QR code as well, forcing its flag to "N" and hiding both
        ' buttons, so the B2C check below also reads "N".
        If txtEnableEInvoice.TextBox1.Text = "N" Then
            Label185.Enabled = False
            txtEnableB2CQRCode.Visible = False
            txtEnableB2CQRCode.TextBox1.Text = "N"
            CmdB2C.Visible = False
            CmdEInvoice.Visible = False
        End If
        ' E-invoice "Y" shows the B2C toggle but hides CmdB2C for now; the B2C check just below
        ' then decides the button from the B2C flag.
        If txtEnableEInvoice.TextBox1.Text = "Y" Then
            CmdEInvoice.Visible = True
            Label185.Enabled = True
            txtEnableB2CQRCode.Visible = True
            CmdB2C.Visible = False
        End If
        If txtEnableB2CQRCode.TextBox1.Text = "Y" Then
            CmdB2C.Visible = True
        End If
        If txtEnableB2CQRCode.TextBox1.Text = "N" Then
            CmdB2C.Visible = False
        End If

        ' Either TDS or TCS being "Y" is enough to show the company TAN, circle, address and
        ' contact fields, the responsible-person fields and the two amount options. Both must be
        ' something other than "Y" for the Else branch to hide them.
        If txtEnableTDS.TextBox1.Text = "Y" Or txtEnableTCS.TextBox1.Text = "Y" Then

            Label123.Enabled = True
            txtCompTANNo.Visible = True
            Label124.Enabled = True
            txtCompTDSCircle.Visible = True
            Label125.Enabled = True
            txtCompPayeeCategory.Visible = True
            Label164.Enabled = True
            txtCompFlatNo.Visible = True
            Label159.Enabled = True
            txtCompBuilding.Visible = True
            Label160.Enabled = True
            txtCompLane.Visible = True
            Label161.Enabled = True
            txtCompLocation.Visible = True
            Label162.Enabled = True
            txtCompDistrict.Visible = True
            Label163.Enabled = True
            txtCompState.Visible = True
            Label158.Enabled = True
            txtCompPincode.Visible = True
            Label157.Enabled = True
            txtCompSTDCode.Visible = True
            Label156.Enabled = True
            txtCompTelNo.Visible = True
            Label155.Enabled = True
            txtCompEmail.Visible = True
            Label154.Enabled = True
            txtCompMobNo.Visible = True

            Label150.Enabled = True
            txtCompAltSTDCode.Visible = True
            Label153.Enabled = True
            txtCompAltTelNo.Visible = True
            Label152.Enabled = True
            txtCompAltEmail.Visible = True
            Label151.Enabled = True
            txtCompAltMobNo.Visible = True

            Label131.Enabled = True
            txtResPerName.Visible = True
            Label132.Enabled = True
            txtResPerSOWODO.Visible = True
            Label133.Enabled = True
            txtResPerDesignation.Visible = True
            Label134.Enabled = True
            txtResPerPANNo.Visible = True

            Label135.Enabled = True
            txtResPerFlatNo.Visible = True
            Label136.Enabled = True
            txtResPerBuilding.Visible = True
            Label137.Enabled = True
            txtResPerLane.Visible = True
            Label138.Enabled = True
            txtResPerLane.Visible = True
            Label138.Enabled = True
            txtResPerLocation.Visible = True
            Label139.Enabled = True
            txtResPerDistrict.Visible = True
            Label140.Enabled = True
            txtResPerState.Visible = True
            Label141.Enabled = True
            txtResPerPincode.Visible = True
            Label142.Enabled = True
            txtResPerSTDCode.Visible = True
            Label143.Enabled = True
            txtResPerTelNo.Visible = True
            Label144.Enabled = True
            txtResPerEmail.Visible = True
            Label145.Enabled = True
            txtResPerMobNo.Visible = True
            Label149.Enabled = True
            txtResPerAltSTDCode.Visible = True
            Label146.Enabled = True
            txtResPerAltTelNo.Visible = True
            Label147.Enabled = True
            txtResPerAltEmail.Visible = True
            Label148.Enabled = True
            txtResPerAltMobNo.Visible = True

            Label126.Enabled = True
            txtEnableTDSDutyAmt.Visible = True
            Label127.Enabled = True
            txtEnableTDSTCSAmt.Visible = True

        Else

            ' This branch hides the same controls the "Y" branch shows, in the same order.
            Label123.Enabled = False
            txtCompTANNo.Visible = False
            Label124.Enabled = False
            txtCompTDSCircle.Visible = False
            Label125.Enabled = False
            txtCompPayeeCategory.Visible = False
            Label164.Enabled = False
            txtCompFlatNo.Visible = False
            Label159.Enabled = False
            txtCompBuilding.Visible = False
            Label160.Enabled = False
            txtCompLane.Visible = False
            Label161.Enabled = False
            txtCompLocation.Visible = False
            Label162.Enabled = False
            txtCompDistrict.Visible = False
            Label163.Enabled = False
            txtCompState.Visible = False
            Label158.Enabled = False
            txtCompPincode.Visible = False
            Label157.Enabled = False
            txtCompSTDCode.Visible = False
            Label156.Enabled = False
            txtCompTelNo.Visible = False
            Label155.Enabled = False
            txtCompEmail.Visible = False
            Label154.Enabled = False
            txtCompMobNo.Visible = False

            Label150.Enabled = False
            txtCompAltSTDCode.Visible = False
            Label153.Enabled = False
            txtCompAltTelNo.Visible = False
            Label152.Enabled = False
            txtCompAltEmail.Visible = False
            Label151.Enabled = False
            txtCompAltMobNo.Visible = False

            Label131.Enabled = False
            txtResPerName.Visible = False
            Label132.Enabled = False
            txtResPerSOWODO.Visible = False
            Label133.Enabled = False
            txtResPerDesignation.Visible = False
            Label134.Enabled = False
            txtResPerPANNo.Visible = False

            Label135.Enabled = False
            txtResPerFlatNo.Visible = False
            Label136.Enabled = False
            txtResPerBuilding.Visible = False
            Label137.Enabled = False
            txtResPerLane.Visible = False
            Label138.Enabled = False
            txtResPerLane.Visible = False
            Label138.Enabled = False
            txtResPerLocation.Visible = False
            Label139.Enabled = False
            txtResPerDistrict.Visible = False
            Label140.Enabled = False
            txtResPerState.Visible = False
            Label141.Enabled = False
            txtResPerPincode.Visible = False
            Label142.Enabled = False
            txtResPerSTDCode.Visible = False
            Label143.Enabled = False
            txtResPerTelNo.Visible = False
            Label144.Enabled = False
            txtResPerEmail.Visible = False
            Label145.Enabled = False
            txtResPerMobNo.Visible = False
            Label149.Enabled = False
            txtResPerAltSTDCode.Visible = False
            Label146.Enabled = False
            txtResPerAltTelNo.Visible = False
            Label147.Enabled = False
            txtResPerAltEmail.Visible = False
            Label148.Enabled = False
            txtResPerAltMobNo.Visible = False

            Label126.Enabled = False
            txtEnableTDSDutyAmt.Visible = False
            Label127.Enabled = False
            txtEnableTDSTCSAmt.Visible = False

        End If

        ' When alternate units are on, the toggle is locked if any master1 row with mastertype 6
        ' has v1 different from v4, and unlocked if no such row exists. "top 1" is enough because
        ' only whether a row exists matters.
        If txtEnableAltUnit.TextBox1.Text = "Y" Then
            mSql = "select top 1 code from master1 where mastertype=6 and v1<>v4 "
            mRs = New ADODB.Recordset
            mRs = GlobalConstant.C_EQ.RunSqlQueryReturn(mSql, 1)
            ' RecordCount above zero means at least one matching row was returned; zero rows sets
            ' LockFalse, so a toggle locked on an earlier call can become unlocked again.
            If mRs.RecordCount > 0 Then
                txtEnableAltUnit.TextLocked = CybeVia.TextLocked.LockTrue
            Else
                txtEnableAltUnit.TextLocked = CybeVia.TextLocked.LockFalse
            End If

        End If
        ' The sub-unit toggle is locked in the same way, using rows where v4 differs from v8. This
        ' runs only when the sub-unit flag is "Y"; otherwise the toggle's lock state is left as it
        ' was.
        If txtEnableSubUnit.TextBox1.Text = "Y" Then
            mSql1 = "select top 1 code from master1 where mastertype=6 and v4<>v8 "
            mRs1 = New ADODB.Recordset
            mRs1 = GlobalConstant.C_EQ.RunSqlQueryReturn(mSql1, 1)
            If mRs1.RecordCount > 0 Then
                txtEnableSubUnit.TextLocked = CybeVia.TextLocked.LockTrue
            Else
                txtEnableSubUnit.TextLocked = CybeVia.TextLocked.LockFalse
            End If
        End If


        'Not Allowed for 1.0
        Label3.Enabled = False
        ' This block runs last, so it overrides every edition and flag decision above. It only
        ' hides controls and disables labels; it does not write "N" into these flags, so a stored
        ' "Y" stays in a toggle's TextBox1 even though the toggle can no longer be seen.
        txtEnableAccIntrestRate.Visible = False
        CmdAccInterest.Visible = False
        Label15.Enabled = False
        txtEnableAccDiscRate.Visible = False
        CmdAccDiscount.Visible = False
        Label172.Enabled = False
        txtEnableSelnoviaSettNonAccVch.Visible = False

        Label46.Enabled = False
        txtEnableSeparateBillQty.Visible = False

        Label40.Enabled = False
        txtEnableAddExpVchWise.Visible = False

        ' The schemes toggle and its type field are hidden here, after the schemes flag check
        ' above may have shown txtSchemesType.
        Label186.Enabled = False
        txtEnableSchemes.Visible = False
        txtSchemesType.Visible = False

        Label39.Enabled = False
        txtEnableAllPurToItem.Visible = False

        Label113.Enabled = False
        txtEnableBundle.Visible = False
        CmdBudleId.Visible = False

        ' The stock journal, grouping and approval controls hidden here include the buttons the
        ' flag checks above may have made visible: CmdMastFilter, CmdSeriesFilter,
        ' cmdMasterApproval and cmdVchApproval.
        Label80.Enabled = False
        txtEnableStockJournalEntry.Visible = False
        txtStkJournalSeries.Visible = False
        Label178.Enabled = False
        txtEnableMasterGrouping.Visible = False
        CmdMastFilter.Visible = False
        Label179.Enabled = False
        txtEnableSeriesGrouping.Visible = False
        CmdSeriesFilter.Visible = False
        Label181.Enabled = False
        txtEnableMasterApproval.Visible = False
        cmdMasterApproval.Visible = False
        Label180.Enabled = False
        txtEnableVchApproval.Visible = False
        cmdVchApproval.Visible = False
        ' Hiding the voucher-audit toggle and Button10 here decides their final state, after the
        ' edition block and the voucher-audit flag check have both set Button10.
        Label70.Enabled = False
        txtEnableBindDataHDD.Visible = False
        Label69.Enabled = False
        txtEnableVchAudit.Visible = False
        Button10.Visible = False

        Label65.Enabled = False
        txtEnableUserImageSign.Visible = False
        Label73.Enabled = False
        txtEnableTrackingNo.Visible = False

    End Sub
End Class
