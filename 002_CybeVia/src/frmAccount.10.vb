' Adjusts the account master form whenever the group name changes, so the form offers only the
' fields that suit the chosen group and the company's settings. Most checks turn the group name
' into a code with C_MS.MasterName2Code and ask a C_MS predicate whether that code belongs to a
' family of groups. Blocks run in a fixed order, and a later block can undo an earlier one: the
' GST check hides defaults that the dealer block has just shown. The twenty optional-field slots
' are then cleared and rebuilt from a configuration that MasterAccGrpOptional selects.
' MasterAccGrpRevenueAcc climbs the group's parent chain to decide whether previous-year balance
' fields can be edited.
Partial Public Class frmAccount
    Inherits System.Windows.Forms.Form

    Private Sub txtGrpName_Text_Change(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtGrpName.Text_Change

        ' iRec holds the optional-field mode, i and ii index the twenty slots, and lVal counts
        ' down when the list overlays are stacked.
        Dim iRec As Integer, lVal As Integer, ii As Integer, i As Integer
        ' VB And and Or on Booleans do not short-circuit, so the group lookup runs even when
        ' Budgets is off. Each apostrophe in the name is doubled before the lookup, so O'Neil is
        ' passed as O''Neil.
        If GlobalConstant.ConfAcctVij.Budgets And C_MS.getSaleIncomeAccGrp(C_MS.MasterName2Code(txtGrpName.TextBox1.Text.Replace("'", "''"), 1, 0)) Then
            Label74.Enabled = True
            txtDefTarget.Visible = True
        Else
            Label74.Enabled = False
            txtDefTarget.Visible = False
            ' cmdTargetConfig is only ever hidden here. When the condition holds it keeps whatever
            ' visibility it already had.
            cmdTargetConfig.Visible = False
        End If

        If GlobalConstant.ConfAcctVij.Budgets And C_MS.getPurExpAccGrp(C_MS.MasterName2Code(txtGrpName.TextBox1.Text.Replace("'", "''"), 1, 0)) Then
            Label62.Enabled = True
            txtDefineBudget.Visible = True

        Else
            Label62.Enabled = False
            txtDefineBudget.Visible = False
            ' cmdBugetConfig is also only hidden here and keeps its earlier state when the budget
            ' fields are shown.
            cmdBugetConfig.Visible = False
        End If

        ' Only expense or bill-by-bill groups can show the TDS/TCS field. For such a group, if
        ' neither the company info nor the TDS/TCS configuration enables TDS or TCS, the controls
        ' keep their previous state.
        If C_MS.getExpenseAccountGrp(C_MS.MasterName2Code(txtGrpName.TextBox1.Text.Replace("'", "''"), 1, 0)) Or C_MS.getBillByBillAccountGrp(C_MS.MasterName2Code(txtGrpName.TextBox1.Text.Replace("'", "''"), 1, 0)) Then
            If NewGlobalConstant.CompanyInfoIxdatix.EnableTDS Or NewGlobalConstant.CompanyInfoIxdatix.EnableTCS Or GlobalConstant.ConfTDSTCSVij.EnableTDS Or GlobalConstant.ConfTDSTCSVij.EnableTCS Then
                lblTDS.Enabled = True
                txtTDSTCSApplicable.Visible = True
            End If
        Else
            lblTDS.Enabled = False
            txtTDSTCSApplicable.Visible = False
        End If

        ' Sale/income and purchase/expense groups get both address blocks and their labels
        ' disabled. The text is not cleared, so values already typed stay in the fields and can
        ' still be read.
        If C_MS.getSaleIncomeAccGrp(C_MS.MasterName2Code(txtGrpName.TextBox1.Text.Replace("'", "''"), 1, 0)) Or C_MS.getPurExpAccGrp(C_MS.MasterName2Code(txtGrpName.TextBox1.Text.Replace("'", "''"), 1, 0)) Then
            txtAdd1.Enabled = False
            txtAdd2.Enabled = False
            txtAdd3.Enabled = False
            txtAdd4.Enabled = False
            txtAddCity.Enabled = False
            txtState.Enabled = False
            txtCountry.Enabled = False
            txtTeleNo.Enabled = False
            txtContactPerson.Enabled = False
            txtMob1.Enabled = False
            txtEmail.Enabled = False
            txtWhatsappNo.Enabled = False
            txtWebSite.Enabled = False

            Label22.Enabled = False
            Label12.Enabled = False
            Label27.Enabled = False
            Label23.Enabled = False
            Label40.Enabled = False
            Label28.Enabled = False
            Label10.Enabled = False
            Label37.Enabled = False
            Label26.Enabled = False
            Label39.Enabled = False

            txtAltAdd1.Enabled = False
            txtAltAdd2.Enabled = False
            txtAltAdd3.Enabled = False
            txtAltAdd4.Enabled = False
            txtAltAddCity.Enabled = False
            txtAltState.Enabled = False
            txtAltCountry.Enabled = False
            txtAltTeleNo.Enabled = False
            txtAltContactPerson.Enabled = False
            txtMob2.Enabled = False
            txtAltEmail.Enabled = False
            txtAltWhatsappNo.Enabled = False
            txtAltWebSite.Enabled = False

            Label11.Enabled = False
            Label24.Enabled = False
            Label25.Enabled = False
            Label42.Enabled = False
            Label41.Enabled = False
            Label44.Enabled = False
            Label43.Enabled = False
            Label46.Enabled = False
            Label47.Enabled = False
            Label45.Enabled = False
        Else
            txtAdd1.Enabled = True
            txtAdd2.Enabled = True
            txtAdd3.Enabled = True
            txtAdd4.Enabled = True
            txtAddCity.Enabled = True
            txtState.Enabled = True
            txtCountry.Enabled = True
            txtTeleNo.Enabled = True
            txtContactPerson.Enabled = True
            txtMob1.Enabled = True
            txtEmail.Enabled = True
            txtWhatsappNo.Enabled = True
            txtWebSite.Enabled = True

            Label22.Enabled = True
            Label12.Enabled = True
            Label27.Enabled = True
            Label23.Enabled = True
            Label40.Enabled = True
            Label28.Enabled = True
            Label10.Enabled = True
            Label37.Enabled = True
            Label26.Enabled = True
            Label39.Enabled = True

            txtAltAdd1.Enabled = True
            txtAltAdd2.Enabled = True
            txtAltAdd3.Enabled = True
            txtAltAdd4.Enabled = True
            txtAltAddCity.Enabled = True
            txtAltState.Enabled = True
            txtAltCountry.Enabled = True
            txtAltTeleNo.Enabled = True
            txtAltContactPerson.Enabled = True
            txtMob2.Enabled = True
            txtAltEmail.Enabled = True
            txtAltWhatsappNo.Enabled = True
            txtAltWebSite.Enabled = True

            Label11.Enabled = True
            Label24.Enabled = True
            Label25.Enabled = True
            Label42.Enabled = True
            Label41.Enabled = True
            Label44.Enabled = True
            Label43.Enabled = True
            Label46.Enabled = True
            Label47.Enabled = True
            Label45.Enabled = True

        End If

        ' Nothing is touched when cost centres are off. With MaintainCostCenterNonExp True, every
        ' group gets the allocation field. With it False, only sale/income and purchase/expense
        ' groups get it.
        If GlobalConstant.ConfAcctVij.CostCentres Then
            If GlobalConstant.ConfAcctVij.udtAccountCostCenterConfigDet.MaintainCostCenterNonExp = False Then
                If C_MS.getSaleIncomeAccGrp(C_MS.MasterName2Code(txtGrpName.TextBox1.Text.Replace("'", "''"), 1, 0)) Or C_MS.getPurExpAccGrp(C_MS.MasterName2Code(txtGrpName.TextBox1.Text.Replace("'", "''"), 1, 0)) Then
                    Label61.Enabled = True
                    txtAllocateAmt.Visible = True
                Else
                    Label61.Enabled = False
                    txtAllocateAmt.Visible = False

                End If

            Else
                Label61.Enabled = True
                txtAllocateAmt.Visible = True

            End If

        End If
        ' Bill-by-bill and cash/bank groups get the dealer, tax-number and special-default fields.
        ' The GST dealer type and GSTIN fields are shown only when the company's GSTType is
        ' anything other than "VAT".
        If C_MS.getBillByBillAccountGrp(C_MS.MasterName2Code(txtGrpName.TextBox1.Text.Replace("'", "''"), 1, 0)) Or C_MS.getCashBankAccountGrp(C_MS.MasterName2Code(txtGrpName.TextBox1.Text.Replace("'", "''"), 1, 0)) Then
            If Not NewGlobalConstant.CompanyInfoIxdatix.GSTType = "VAT" Then
                lblTypeDealer.Enabled = True
                txtTypeDealer.Visible = True
                lblGSTTINUIN.Enabled = True
                txtGST.Visible = True
                Button18.Visible = True
            Else
                lblTypeDealer.Enabled = False
                txtTypeDealer.Visible = False
                lblGSTTINUIN.Enabled = False
                txtGST.Visible = False
                Button18.Visible = False
            End If
            lblTinCSTNo.Visible = True
            txtCSTTINNo.Visible = True
            Label16.Enabled = True
            txtSpcDefSale.Visible = True

            Label51.Enabled = True
            txtSpcDefPurType.Visible = True

            ' Price-list tagging is offered only when either the sale or the purchase
            ' multi-price-list mode is on. Otherwise both tag fields are hidden outright.
            If GlobalConstant.ConfInventoryVij.udtInvPriceModeConfigDet.SalePriceMode_MultiPriceList = True Or GlobalConstant.ConfInventoryVij.udtInvPriceModeConfigDet.PurPriceMode_MultiPriceList = True Then
                Call LoadTagPriceList()
            Else
                Label13.Enabled = False
                txtTagSalesPList.Visible = False
                Label19.Enabled = False
                txtTagPurchasePList.Visible = False
            End If

        Else
            lblTypeDealer.Enabled = False
            txtTypeDealer.Visible = False
            lblGSTTINUIN.Enabled = False
            txtGST.Visible = False
            Button18.Visible = False
            lblTinCSTNo.Visible = False
            txtCSTTINNo.Visible = False
            Label16.Enabled = False
            txtSpcDefSale.Visible = False
            Label51.Enabled = False
            txtSpcDefPurType.Visible = False

            Label13.Enabled = False
            txtTagSalesPList.Visible = False
            Label19.Enabled = False
            txtTagPurchasePList.Visible = False

        End If

        If NewGlobalConstant.CompanyInfoIxdatix.EnableGST = False Then
            Label16.Enabled = False
            Label51.Enabled = False
            txtSpcDefSale.Visible = False
            txtSpcDefPurType.Visible = False
            txtSpcDefSale.TextBox1.Text = "N"
            txtSpcDefPurType.TextBox1.Text = "N"
        End If

        ' For bill-by-bill groups the Y/N value follows the configuration each time the group
        ' changes. Any value the user had entered is overwritten.
        If C_MS.getBillByBillAccountGrp(C_MS.MasterName2Code(txtGrpName.TextBox1.Text.Replace("'", "''"), 1, 0)) Then
            If GlobalConstant.ConfAcctVij.BillByBill = False Then
                lblBillByBill.Enabled = False
                txtBillByBill.TextBox1.Text = "N"
                txtBillByBill.Visible = False
            Else
                txtBillByBill.Visible = True
                lblBillByBill.Enabled = True
                txtBillByBill.TextBox1.Text = "Y"
            End If
            ' The credit-day fields are shown only when the value ends up "Y". If it is "N", they
            ' keep their previous visibility within this branch.
            If txtBillByBill.TextBox1.Text = "Y" Then
                lblCrDsale.Visible = True
                txtCrSaleDays.Visible = True
                lblCrDPur.Visible = True
                txtCrDaysPur.Visible = True
            End If
            ' The FSSAI licence field appears only for bill-by-bill groups, and only when
            ' EnableFSSAILicNo is set.
            If GlobalConstant.ConfAcctVij.EnableFSSAILicNo = True Then
                Label56.Enabled = True
                txtFSSAINo.Visible = True
            Else
                Label56.Enabled = False
                txtFSSAINo.Visible = False
            End If
        Else
            txtBillByBill.TextBox1.Text = "N"
            txtBillByBill.Visible = False
            lblBillByBill.Enabled = False
            lblCrDsale.Visible = False
            txtCrSaleDays.Visible = False
            lblCrDPur.Visible = False
            txtCrDaysPur.Visible = False
            Label56.Enabled = False
            txtFSSAINo.Visible = False
        End If

        ' This test compares the typed group name itself, not a code. Only a group whose name is
        ' exactly "Fixed Assets" gets the depreciation-rate fields.
        If txtGrpName.TextBox1.Text = "Fixed Assets" Then
            lblRateDep1.Enabled = True
            lblRateDep2.Enabled = True
            txtRateDep1.Visible = True
            txtRateDep2.Visible = True
        Else
            lblRateDep1.Enabled = False
            lblRateDep2.Enabled = False
            txtRateDep1.Visible = False
            txtRateDep2.Visible = False
        End If
        ' The company-act depreciation fields (classification, cost, life, purchase date, scrap
        ' value) need both the "Fixed Assets" name and CompanyActDeprecition.
        If txtGrpName.TextBox1.Text = "Fixed Assets" And GlobalConstant.ConfAcctVij.CompanyActDeprecition = True Then
            lblComAct.Enabled = True
            txtCompAct.Visible = True
            Label38.Enabled = True
            txtClassification.Visible = True

            Label49.Enabled = True
            txtOriginalCost.Visible = True
            Label52.Enabled = True
            txtLifeInYear.Visible = True
            Label50.Enabled = True
            txtPurchaseDate.Visible = True
            Label53.Enabled = True
            txtScrappedvalue.Visible = True
        Else
            lblComAct.Enabled = False
            txtCompAct.Visible = False
            Label38.Enabled = False
            txtClassification.Visible = False

            Label49.Enabled = False
            txtOriginalCost.Visible = False
            Label52.Enabled = False
            txtLifeInYear.Visible = False
            Label50.Enabled = False
            txtPurchaseDate.Visible = False
            Label53.Enabled = False
            txtScrappedvalue.Visible = False
        End If

        ' Expense groups show the GST-applicable flag. The ITC, category, HSN and reverse-charge
        ' fields follow the flag's current text, so a "Y" left from an earlier group shows them at
        ' once.
        If C_MS.getExpenseAccountGrp(C_MS.MasterName2Code(txtGrpName.TextBox1.Text.Replace("'", "''"), 1, 0)) Then
            lblGSTAppl.Enabled = True
            txtGSTApplicaple.Visible = True
            If txtGSTApplicaple.TextBox1.Text = "Y" Then
                lblITC.Enabled = True
                lblGSTCategory.Enabled = True
                lblHSNCode.Enabled = True
                lblReverse.Enabled = True

                txtITCEligibilty.Visible = True
                txtGSTCate.Visible = True
                txtHSNCode.Visible = True
                txtReverse.Visible = True
            Else

                lblITC.Enabled = False
                lblGSTCategory.Enabled = False
                lblHSNCode.Enabled = False
                lblReverse.Enabled = False

                txtITCEligibilty.Visible = False
                txtGSTCate.Visible = False
                txtHSNCode.Visible = False
                txtReverse.Visible = False
            End If
        Else
            lblGSTAppl.Enabled = False
            txtGSTApplicaple.Visible = False
            lblITC.Enabled = False
            lblGSTCategory.Enabled = False
            lblHSNCode.Enabled = False
            lblReverse.Enabled = False

            txtITCEligibilty.Visible = False
            txtGSTCate.Visible = False
            txtHSNCode.Visible = False
            txtReverse.Visible = False
        End If

        ' For bank groups with cheque printing on, the enable-cheque field is shown and the
        ' default-cheque field starts hidden. The cheque-name field is hidden only when cheque
        ' printing is off.
        If C_MS.getCheckUnderBankGrp(C_MS.MasterName2Code(txtGrpName.TextBox1.Text.Replace("'", "''"), 1, 0)) Then
            If GlobalConstant.ConfAcctVij.ChequePrinting = True Then
                lblEnaCheque.Enabled = True
                txtEnableCheque.Visible = True
                lblDefCheque.Enabled = False
                txtChequePrint.Visible = False
            Else
                lblEnaCheque.Enabled = False
                txtEnableCheque.Visible = False
                lblDefCheque.Enabled = False
                txtChequePrint.Visible = False
                lblChequePrint.Enabled = False
                txtChequeName.Visible = False
            End If
        Else
            lblEnaCheque.Enabled = False
            txtEnableCheque.Visible = False
            lblDefCheque.Enabled = False
            txtChequePrint.Visible = False
        End If

        ' The opening and previous-year Dr/Cr fields both receive the group's nature. Unlike the
        ' C_MS predicates, these calls pass the raw name, with apostrophes not doubled.
        txtOpDrCr.TextBox1.Text = MasterAccGrpNature(CompInfo.DatabaseFullPath, txtGrpName.TextBox1.Text, 1)
        txtPrvDrCr.TextBox1.Text = MasterAccGrpNature(CompInfo.DatabaseFullPath, txtGrpName.TextBox1.Text, 1)

        ' The previous-year balance and its Dr/Cr can be edited only for groups whose parent chain
        ' reaches the code that MasterAccGrpRevenueAcc looks for.
        If MasterAccGrpRevenueAcc(CompInfo.DatabaseFullPath, txtGrpName.TextBox1.Text, 1) = True Then
            txtPrvYrBal.Enabled = True
            lblPrvBal.Enabled = True
            lblPrvDrCr.Enabled = True
            txtPrvDrCr.Enabled = True
        Else
            txtPrvYrBal.Enabled = False
            lblPrvBal.Enabled = False
            lblPrvDrCr.Enabled = False
            txtPrvDrCr.Enabled = False
        End If

        ' The tax-type field and its label appear only for groups that getDutiesAndTaxesAccountGrp
        ' accepts.
        If C_MS.getDutiesAndTaxesAccountGrp(C_MS.MasterName2Code(txtGrpName.TextBox1.Text.Replace("'", "''"), 1, 0)) = True Then
            txtTaxType.Visible = True
            lblTaxType.Visible = True

        Else
            txtTaxType.Visible = False
            lblTaxType.Visible = False

        End If

        '''logic for loading optional fields

        For i = 0 To 19
            ' All twenty slots are hidden and blanked first. Without this, fields left by the
            ' previous group would stay on screen when the new group defines fewer of them.
            LB(i).Visible = False
            TB(i).Visible = False
            LM(i).Visible = False
            LB(i).Text = ""
            TB(i).Text = ""
            LM(i).Text = ""
        Next i

        ' The returned value picks the source. 1 means no optional fields, so the global count is
        ' set to zero. 0 loads configuration 101. 2 loads the configuration keyed by the group's
        ' own code. Any other value leaves every slot hidden.
        iRec = MasterAccGrpOptional(CompInfo.DatabaseFullPath, txtGrpName.TextBox1.Text, 1)

        If iRec = 1 Then
            GlobalConstant.ConfAccMasterOpnFldVij.udtMasterOpFldConfigAccount(0).NoofOptFld = 0
        ElseIf iRec = 0 Then

            ' After this load, the loop below reads the field count and each field's settings from
            ' GlobalConstant.ConfAccMasterOpnFldVij.udtMasterOpFldConfigAccount.
            Call LoadConfigMastOptFld(101)

            For ii = 0 To 19
                LB(ii).Visible = False
                TB(ii).Visible = False
                LM(ii).Visible = False
                LB(ii).Text = ""
                TB(ii).Text = ""
                LM(ii).Text = ""
            Next ii

            ' The count is kept on entry 0 only, and entries 0 to count-1 describe one slot each.
            ' For example, a count of 3 fills slots 0, 1 and 2, and slots 3 to 19 stay hidden. The
            ' count must not exceed the 20 slots reset above.
            If GlobalConstant.ConfAccMasterOpnFldVij.udtMasterOpFldConfigAccount(0).NoofOptFld > 0 Then
                For i = 0 To GlobalConstant.ConfAccMasterOpnFldVij.udtMasterOpFldConfigAccount(0).NoofOptFld - 1


                    LB(i).Text = GlobalConstant.ConfAccMasterOpnFldVij.udtMasterOpFldConfigAccount(i).Name
                    LB(i).Visible = True
                    TB(i).Visible = True
                    ' A field with MaitainData "Yes" is edited through the LM entry laid over the
                    ' TB slot. Slot i is bound to list type Acc_OF(i+1), so i = 4 gets Acc_OF5.
                    If GlobalConstant.ConfAccMasterOpnFldVij.udtMasterOpFldConfigAccount(i).MaitainData = "Yes" Then
                        If i = 0 Then LM(i).ListLoadType = CybeVia.ListLoadType.Acc_OF1
                        If i = 1 Then LM(i).ListLoadType = CybeVia.ListLoadType.Acc_OF2
                        If i = 2 Then LM(i).ListLoadType = CybeVia.ListLoadType.Acc_OF3
                        If i = 3 Then LM(i).ListLoadType = CybeVia.ListLoadType.Acc_OF4
                        If i = 4 Then LM(i).ListLoadType = CybeVia.ListLoadType.Acc_OF5
                        If i = 5 Then LM(i).ListLoadType = CybeVia.ListLoadType.Acc_OF6
                        If i = 6 Then LM(i).ListLoadType = CybeVia.ListLoadType.Acc_OF7
                        If i = 7 Then LM(i).ListLoadType = CybeVia.ListLoadType.Acc_OF8
                        If i = 8 Then LM(i).ListLoadType = CybeVia.ListLoadType.Acc_OF9
                        If i = 9 Then LM(i).ListLoadType = CybeVia.ListLoadType.Acc_OF10
                        If i = 10 Then LM(i).ListLoadType = CybeVia.ListLoadType.Acc_OF11
                        If i = 11 Then LM(i).ListLoadType = CybeVia.ListLoadType.Acc_OF12
                        If i = 12 Then LM(i).ListLoadType = CybeVia.ListLoadType.Acc_OF13
                        If i = 13 Then LM(i).ListLoadType = CybeVia.ListLoadType.Acc_OF14
                        If i = 14 Then LM(i).ListLoadType = CybeVia.ListLoadType.Acc_OF15
                        If i = 15 Then LM(i).ListLoadType = CybeVia.ListLoadType.Acc_OF16
                        If i = 16 Then LM(i).ListLoadType = CybeVia.ListLoadType.Acc_OF17
                        If i = 17 Then LM(i).ListLoadType = CybeVia.ListLoadType.Acc_OF18
                        If i = 18 Then LM(i).ListLoadType = CybeVia.ListLoadType.Acc_OF19
                        If i = 19 Then LM(i).ListLoadType = CybeVia.ListLoadType.Acc_OF20

                        ' The copied TabIndex puts the overlay at the same place in the tab order
                        ' as the slot it covers.
                        LM(i).Name = "LM(" & i & ")"
                        LM(i).Visible = True
                        LM(i).TabIndex = TB(i).TabIndex
                        LM(i).BringToFront()

                        ' Removing the handler before adding it keeps exactly one subscription.
                        ' Without the removal, each change of group would add another Text_KeyDown
                        ' call for every key press.
                        RemoveHandler LM(i).Text_KeyDown, AddressOf Text_KeyDown
                        AddHandler LM(i).Text_KeyDown, AddressOf Text_KeyDown

                        ' The overlay takes the slot's position at a fixed 305-pixel width, and
                        ' the slot underneath is hidden.
                        LM(i).Width = 305
                        LM(i).Top = TB(i).Top
                        LM(i).Left = TB(i).Left
                        TB(i).Visible = False
                        ' DoEvents processes queued window messages before the next slot, so other
                        ' handlers on this form can run partway through the loop.
                        Application.DoEvents()
                    Else

                        ' Only non-list Text fields get proper-case formatting. The type checks
                        ' below run for list fields too, so they also configure the hidden slot
                        ' under a list overlay.
                        If GlobalConstant.ConfAccMasterOpnFldVij.udtMasterOpFldConfigAccount(i).Type = "Text" Then
                            TB(i).TextBox1.Text = ""
                            TB(i).TextLoadType = CybeVia.TextLoadType.ProperCase
                            TB(i).Width = 305
                        End If
                    End If
                    ' The text was just blanked, so the empty check always passes and the field
                    ' starts at "0.00" whatever its Deci. With Deci = 3, TextDecimalLen is 3 but
                    ' the first text is still "0.00".
                    If GlobalConstant.ConfAccMasterOpnFldVij.udtMasterOpFldConfigAccount(i).Type = "Numeric" Then
                        TB(i).TextBox1.Text = ""
                        TB(i).TextLoadType = CybeVia.TextLoadType.NumbericDeci
                        TB(i).TextDecimalLen = GlobalConstant.ConfAccMasterOpnFldVij.udtMasterOpFldConfigAccount(i).Deci
                        TB(i).Width = 125

                        If TB(i).TextBox1.Text = "" Then
                            TB(i).TextBox1.Text = "0.00"
                        End If
                    End If

                    ' Yes/No fields shrink to 22 pixels and always start at "N", because the text
                    ' has just been cleared.
                    If GlobalConstant.ConfAccMasterOpnFldVij.udtMasterOpFldConfigAccount(i).Type = "Yes/No" Then
                        TB(i).TextBox1.Text = ""
                        TB(i).TextLoadType = CybeVia.TextLoadType.YesNo
                        TB(i).Width = 22
                        If TB(i).TextBox1.Text = "" Then
                            TB(i).TextBox1.Text = "N"
                        End If
                    End If
                    ' Date fields default to the result of C_MS.GetLastVchDate(0, BooksFrom)
                    ' rather than staying empty.
                    If GlobalConstant.ConfAccMasterOpnFldVij.udtMasterOpFldConfigAccount(i).Type = "Date" Then
                        TB(i).TextBox1.Text = ""
                        TB(i).TextLoadType = CybeVia.TextLoadType.DateText
                        TB(i).Width = 125

                        If TB(i).TextBox1.Text = "" Then
                            TB(i).TextBox1.Text = C_MS.GetLastVchDate(0, NewGlobalConstant.CompanyInfoIxdatix.BooksFrom)
                        End If
                    End If
                Next i
                ' The loop counts down from the field count to 1, so the last call raises LM(0).
                ' For a count of 3, the order is LM(2), then LM(1), then LM(0). Hidden overlays of
                ' non-list slots are raised as well.
                For lVal = GlobalConstant.ConfAccMasterOpnFldVij.udtMasterOpFldConfigAccount(0).NoofOptFld To 1 Step -1
                    LM(lVal - 1).BringToFront()
                Next lVal
            End If
        ElseIf iRec = 2 Then
            ' The global count is zeroed before the group-specific load. This branch then reads
            ' its slots from udtConfigOptFld_MasterConfig instead of the global array.
            GlobalConstant.ConfAccMasterOpnFldVij.udtMasterOpFldConfigAccount(0).NoofOptFld = 0

            ' The group's own code is passed, with apostrophes doubled, as the configuration key.
            Call LoadConfigMastOptFld(C_MS.MasterName2Code(txtGrpName.TextBox1.Text.Replace("'", "''"), 1, 0))

            udtConfigOptFld_MasterConfig = udtConfigOptFld_MasterConfig
            ' Each slot follows the same rules as the branch above: list overlay, Text, Numeric,
            ' Yes/No and Date. Only the configuration source differs.
            If udtConfigOptFld_MasterConfig(0).NoofOptFld > 0 Then
                For i = 0 To udtConfigOptFld_MasterConfig(0).NoofOptFld - 1

                    LB(i).Text = udtConfigOptFld_MasterConfig(i).Name
                    LB(i).Visible = True
                    TB(i).Visible = True
                    If udtConfigOptFld_MasterConfig(i).MaitainData = "Yes" Then
                        If i = 0 Then LM(i).ListLoadType = CybeVia.ListLoadType.Acc_OF1
                        If i = 1 Then LM(i).ListLoadType = CybeVia.ListLoadType.Acc_OF2
                        If i = 2 Then LM(i).ListLoadType = CybeVia.ListLoadType.Acc_OF3
                        If i = 3 Then LM(i).ListLoadType = CybeVia.ListLoadType.Acc_OF4
                        If i = 4 Then LM(i).ListLoadType = CybeVia.ListLoadType.Acc_OF5
                        If i = 5 Then LM(i).ListLoadType = CybeVia.ListLoadType.Acc_OF6
                        If i = 6 Then LM(i).ListLoadType = CybeVia.ListLoadType.Acc_OF7
                        If i = 7 Then LM(i).ListLoadType = CybeVia.ListLoadType.Acc_OF8
                        If i = 8 Then LM(i).ListLoadType = CybeVia.ListLoadType.Acc_OF9
                        If i = 9 Then LM(i).ListLoadType = CybeVia.ListLoadType.Acc_OF10
                        If i = 10 Then LM(i).ListLoadType = CybeVia.ListLoadType.Acc_OF11
                        If i = 11 Then LM(i).ListLoadType = CybeVia.ListLoadType.Acc_OF12
                        If i = 12 Then LM(i).ListLoadType = CybeVia.ListLoadType.Acc_OF13
                        If i = 13 Then LM(i).ListLoadType = CybeVia.ListLoadType.Acc_OF14
                        If i = 14 Then LM(i).ListLoadType = CybeVia.ListLoadType.Acc_OF15
                        If i = 15 Then LM(i).ListLoadType = CybeVia.ListLoadType.Acc_OF16
                        If i = 16 Then LM(i).ListLoadType = CybeVia.ListLoadType.Acc_OF17
                        If i = 17 Then LM(i).ListLoadType = CybeVia.ListLoadType.Acc_OF18
                        If i = 18 Then LM(i).ListLoadType = CybeVia.ListLoadType.Acc_OF19
                        If i = 19 Then LM(i).ListLoadType = CybeVia.ListLoadType.Acc_OF20

                        LM(i).Name = "LM(" & i & ")"
                        LM(i).Visible = True
                        LM(i).TabIndex = TB(i).TabIndex
                        LM(i).BringToFront()

                        RemoveHandler LM(i).Text_KeyDown, AddressOf Text_KeyDown
                        AddHandler LM(i).Text_KeyDown, AddressOf Text_KeyDown

                        LM(i).Width = 305
                        LM(i).Top = TB(i).Top
                        LM(i).Left = TB(i).Left
                        TB(i).Visible = False
                        Application.DoEvents()
                    Else
                        If udtConfigOptFld_MasterConfig(i).Type = "Text" Then
                            TB(i).TextLoadType = CybeVia.TextLoadType.ProperCase
                            TB(i).TextBox1.Text = ""
                            TB(i).Width = 305
                        End If
                    End If
                    If udtConfigOptFld_MasterConfig(i).Type = "Numeric" Then
                        TB(i).TextBox1.Text = ""
                        TB(i).TextLoadType = CybeVia.TextLoadType.NumbericDeci
                        TB(i).TextDecimalLen = udtConfigOptFld_MasterConfig(i).Deci
                        TB(i).Width = 125
                        If TB(i).TextBox1.Text = "" Then
                            TB(i).TextBox1.Text = "0.00"
                        End If
                    End If

                    If udtConfigOptFld_MasterConfig(i).Type = "Yes/No" Then
                        TB(i).TextBox1.Text = ""
                        TB(i).TextLoadType = CybeVia.TextLoadType.YesNo
                        TB(i).Width = 22
                        If TB(i).TextBox1.Text = "" Then
                            TB(i).TextBox1.Text = "N"
                        End If
                    End If
                    If udtConfigOptFld_MasterConfig(i).Type = "Date" Then
                        TB(i).TextBox1.Text = ""
                        TB(i).TextLoadType = CybeVia.TextLoadType.DateText
                        TB(i).Width = 125

                        If TB(i).TextBox1.Text = "" Then
                            TB(i).TextBox1.Text = C_MS.GetLastVchDate(0, NewGlobalConstant.CompanyInfoIxdatix.BooksFrom)
                        End If
                    End If

                Next i
                For lVal = GlobalConstant.ConfAccMasterOpnFldVij.udtMasterOpFldConfigAccount(0).NoofOptFld To 1 Step -1
                    LM(lVal - 1).BringToFront()
                Next lVal
            End If
        End If

        ' Both calls run after every visibility rule above, so nothing this handler did earlier
        ' undoes what they change.
        DisableGSTOnVAT()

        DisableOptWOGST()
    End Sub
    ' True when the account group lies under the primary group 109 "Revenue Accounts" (expenses,
    ' income, purchase, sale), walking its parent groups up as MasterAccGrpNature does.
    Private Function MasterAccGrpRevenueAcc(ByVal DatabaseFullPath As String, ByVal GroupName As String, ByVal MastType As Integer) As Boolean
        ' The name is passed as given, without the apostrophe doubling the handler uses. A name
        ' that resolves to zero or less returns False at once.
        Dim Code As Long = C_MS.MasterName2Code(GroupName, MastType, 0)
        ' Depth is capped at 30 steps, so a ParentGrp chain that loops back on itself still ends,
        ' returning False.
        For Depth As Integer = 0 To 29
            If Code <= 0 Then Exit For
            If Code = 109 Then Return True
            ' The code is bound through the ? parameter instead of being concatenated into the SQL
            ' text.
            Dim Rs As ADODB.Recordset = GlobalConstant.KP_Query("Select ParentGrp From Master1 where Code = ?", 1, Code)
            ' A missing row sets Code to 0, which ends the walk. Appending "" turns a null
            ' ParentGrp into an empty string, which Val reads as 0. For example, group 250 with
            ' parent 120, whose parent is 109, returns True on the third step.
            Code = If(Rs.EOF, 0, Val(Rs.Fields("ParentGrp").Value & ""))
        Next
        Return False
    End Function
End Class
