' Saves the print-layout settings entered on this form into two rows of the StandardPrintSetting
' table. Both rows are picked by [code] = ModMasterCode, one with [Type] = 1 and one with [Type] =
' 2. SaveConfigPrint reads values straight from the form's controls, mostly through each control's
' TextBox1.Text and once through a radio button's Checked state, and writes them with a series of
' UPDATE statements. Flag columns (B...) take the result of MasterYesNo2TrueFalse, caption and
' path columns (T...) take quoted text, and numeric columns (v...) take either font sizes from
' StandardPrintConfig or numbers typed on the form. Column names repeat between the two rows, so a
' name such as T6 or B51 holds a different setting depending on the Type in the WHERE clause.
Partial Public Class frmStandardPrintDesign2
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Writes the form's current values over the stored settings with ten separate database calls,
    ''' seven for the [Type] = 1 row and three for the [Type] = 2 row. Nothing is read back or
    ''' checked here; whatever the controls hold is what gets stored. Columns left out of every SET
    ''' list keep whatever value the row already has.
    ''' </summary>
    Private Sub SaveConfigPrint()
        ' One string is reused for every statement. Each assignment replaces the whole text, so
        ' each block must be executed before the next assignment or its update is lost.
        Dim SqlStr As String

        ' Flag values are concatenated without quotes, so the SQL gets whatever
        ' MasterYesNo2TrueFalse returns for the control's text as a bare value. ModMasterCode is
        ' also placed unquoted in the WHERE clause, and together with [Type] it selects the single
        ' row every block below writes to.
        SqlStr = " update  StandardPrintSetting set [B1] = " & MasterYesNo2TrueFalse(EnableTopLeft.TextBox1.Text) _
                    & " ,[B2] = " & MasterYesNo2TrueFalse(EnableTopCenter.TextBox1.Text) & "," _
                    & "[B3] = " & MasterYesNo2TrueFalse(EnableTopRight.TextBox1.Text) _
                    & " ,[B8] = " & MasterYesNo2TrueFalse(txtInvcopytype.TextBox1.Text) & _
                    "  where [Type] = 1 and  [code] = " & ModMasterCode & " "
        ' An UPDATE with no matching row changes nothing and adds nothing. The Type 1 row for this
        ' code must therefore already exist for any of these values to be kept.
        C_EQ.RunSqlQueryExecute(SqlStr)

        ' Second group of Type 1 flags. The column list skips B34, B40, B42 and B44, and this
        ' method leaves those columns untouched.
        SqlStr = " update  StandardPrintSetting set [B31] = " & MasterYesNo2TrueFalse(txtTopLogoLeft.TextBox1.Text) _
                   & " ,[B32] = " & MasterYesNo2TrueFalse(txtTopRightLogo.TextBox1.Text) & "," _
                   & "[B33] = " & MasterYesNo2TrueFalse(txtPrePrinted.TextBox1.Text) _
                   & " ,[B35] = " & MasterYesNo2TrueFalse(txtTransport.TextBox1.Text) _
                   & " ,[B36] = " & MasterYesNo2TrueFalse(txtOptionalFields.TextBox1.Text) _
                   & " ,[B37] = " & MasterYesNo2TrueFalse(txtInvCreationTime.TextBox1.Text) _
                   & " ,[B38] = " & MasterYesNo2TrueFalse(txtPrintNarration.TextBox1.Text) _
                   & "  ,[B39] = " & MasterYesNo2TrueFalse(txtPrintChallan.TextBox1.Text) _
                   & "  ,[B41] = " & MasterYesNo2TrueFalse(txtOrderNumber.TextBox1.Text) _
                   & "    ,[B43] = " & MasterYesNo2TrueFalse(txtPageNumber.TextBox1.Text) _
                   & "   ,[B45] = " & MasterYesNo2TrueFalse(txtOuterBox.TextBox1.Text) _
                    & "     where  [Type] = 1 and  [code] = " & ModMasterCode & " "
        C_EQ.RunSqlQueryExecute(SqlStr)

        ' Third group of Type 1 flags, B46 through B69 except B56. The uneven spacing around the
        ' commas does not matter to the SQL. Each control is tied to its column by name in this
        ' text, so reordering these lines does not change any mapping, unlike the ? blocks further
        ' down.
        SqlStr = " update  StandardPrintSetting set [B46] = " & MasterYesNo2TrueFalse(txtItmAddFld.TextBox1.Text) _
              & " ,[B47] = " & MasterYesNo2TrueFalse(txtItmBatchWise.TextBox1.Text) & "," _
              & "[B48] = " & MasterYesNo2TrueFalse(txtSerialNoWise.TextBox1.Text) _
              & " ,[B49] = " & MasterYesNo2TrueFalse(txtParameterWise.TextBox1.Text) & "," _
              & "[B50] = " & MasterYesNo2TrueFalse(txtZeroAmtBSundry.TextBox1.Text) _
              & " ,[B51] = " & MasterYesNo2TrueFalse(txtTaxSummary.TextBox1.Text) _
              & " ,[B52] = " & MasterYesNo2TrueFalse(txtWaterMark.TextBox1.Text) _
              & " ,[B53] = " & MasterYesNo2TrueFalse(txtBillSunSubTotal.TextBox1.Text) _
              & "  ,[B54] = " & MasterYesNo2TrueFalse(txtItmDescription.TextBox1.Text) _
              & " ,[B55] = " & MasterYesNo2TrueFalse(txtZeroAmtItems.TextBox1.Text) _
              & "   ,[B57] = " & MasterYesNo2TrueFalse(CheckBoxDeclartion.TextBox1.Text) _
              & "  ,[B58] = " & MasterYesNo2TrueFalse(CheckBoxBank.TextBox1.Text) _
              & "  ,[B59] = " & MasterYesNo2TrueFalse(CheckBoxTermsCondition.TextBox1.Text) _
              & "  ,[B60] = " & MasterYesNo2TrueFalse(CheckBoxSignatory.TextBox1.Text) _
              & ",[B61] = " & MasterYesNo2TrueFalse(txtPrintReceiver.TextBox1.Text) _
              & ",[B62] = " & MasterYesNo2TrueFalse(txtDailyMessage.TextBox1.Text) _
              & ",[B63] = " & MasterYesNo2TrueFalse(txtLogoBottom.TextBox1.Text) _
              & ",[B64] = " & MasterYesNo2TrueFalse(txtEnableAdd1.TextBox1.Text) _
                & " ,[B65] = " & MasterYesNo2TrueFalse(txtEnableAdd2.TextBox1.Text) _
                & " ,[B66] = " & MasterYesNo2TrueFalse(txtEnableMobile.TextBox1.Text) _
                & " ,[B67] = " & MasterYesNo2TrueFalse(txtEnableStaturary.TextBox1.Text) _
                & " ,[B68] = " & MasterYesNo2TrueFalse(txtEnableDesc1.TextBox1.Text) _
                & ",[B69] = " & MasterYesNo2TrueFalse(txtEnableDesc2.TextBox1.Text) _
              & " where  [Type] = 1 and  [code] = " & ModMasterCode & " "
        C_EQ.RunSqlQueryExecute(SqlStr)

        ' B70 is written in its own statement against the same Type 1 row as the blocks above.
        SqlStr = " update  StandardPrintSetting set [B70] = " & MasterYesNo2TrueFalse(txtMCAddress.TextBox1.Text) _
                        & "  where [Type] = 1 and  [code] = " & ModMasterCode & " "
        C_EQ.RunSqlQueryExecute(SqlStr)

        ' Each caption is wrapped in single quotes, and any quote inside it is doubled. Text such
        ' as ab'c reaches the SQL as 'ab''c', so the literal ends where intended. T6 and T7 here
        ' belong to the Type 1 row; the Type 2 row reuses the same names for markup captions later
        ' on.
        SqlStr = " update  StandardPrintSetting set [T6] = '" & Me.txtTopLeftCaption.TextBox1.Text.Replace("'", "''") & "'" _
                      & " ,[T7] = '" & Me.txtFixedTax.TextBox1.Text.Replace("'", "''") & "'" _
                      & "    where  [Type] = 1 and  [code] = " & ModMasterCode & " "
        C_EQ.RunSqlQueryExecute(SqlStr)

        ' Type 1 header text: two logo paths, company name, two address lines, mobile, statutory
        ' details and two description lines, then the captions for the item columns from t62
        ' onward. Column t61 is not in this list, so its stored value is kept.
        SqlStr = " update  StandardPrintSetting set [T52] = '" & txtLogoPath1.TextBox1.Text.Replace("'", "''") & "'" _
                     & " ,[T53] = '" & Me.txtLogoPath2.TextBox1.Text.Replace("'", "''") & "'" _
                    & " ,[t54] = '" & Me.txtCompanyName.TextBox1.Text.Replace("'", "''") & "'" _
                    & " ,[t55] = '" & Me.txtAdd1.TextBox1.Text.Replace("'", "''") & "'" _
                    & " ,[t56] = '" & Me.txtAdd2.TextBox1.Text.Replace("'", "''") & "'" _
                       & " ,[t57] = '" & Me.txtMobile.TextBox1.Text.Replace("'", "''") & "'" _
                    & ",[t58] = '" & Me.txtStaturaryDetails.TextBox1.Text.Replace("'", "''") & "'" _
                    & " ,[t59] = '" & Me.txtCompanyDes1.TextBox1.Text.Replace("'", "''") & "'" _
                    & " ,[t60] = '" & Me.txtCompanyDes2.TextBox1.Text.Replace("'", "''") & "'" _
                     & "  ,[t62] = '" & Me.txtSrnoCaption.TextBox1.Text.Replace("'", "''") & "'" _
                    & ",[t63] = '" & Me.txtItmPrintName.TextBox1.Text.Replace("'", "''") & "'" _
                 & ",[t64] = '" & Me.txtItemName.TextBox1.Text.Replace("'", "''") & "'" _
                 & ",[t65] = '" & Me.txtItemAlias.TextBox1.Text.Replace("'", "''") & "'" _
                & ",[t66] = '" & Me.txtItemHSNCode.TextBox1.Text.Replace("'", "''") & "'" _
                & ",[t67] = '" & Me.txtSubCommCode.TextBox1.Text.Replace("'", "''") & "'" _
                & ",[t68] = '" & Me.txtItemTaxRate.TextBox1.Text.Replace("'", "''") & "'" _
                & ",[t69] = '" & Me.txtItemAddField.TextBox1.Text.Replace("'", "''") & "'" _
                & ",[t70] = '" & Me.txtOptionalFld1.TextBox1.Text.Replace("'", "''") & "'" _
                      & ",[t71] = '" & Me.txtOptionalFld2.TextBox1.Text.Replace("'", "''") & "'" _
                      & ",[t72] = '" & Me.txtItemQty.TextBox1.Text.Replace("'", "''") & "'" _
                      & ",[t73] = '" & Me.txtItemUnit.TextBox1.Text.Replace("'", "''") & "'" _
                      & ",[t74] = '" & Me.txtItemAltQty.TextBox1.Text.Replace("'", "''") & "'" _
                      & ",[t75] = '" & Me.txtItemAltUnit.TextBox1.Text.Replace("'", "''") & "'" _
                       & ",[t76] = '" & Me.txtItemAltQtyPrice.TextBox1.Text.Replace("'", "''") & "'" _
                     & ",[t77] = '" & Me.txtItemSubQty.TextBox1.Text.Replace("'", "''") & "'" _
                     & ",[t78] = '" & Me.txtItemSubUnit.TextBox1.Text.Replace("'", "''") & "'" _
                     & ",[t79] = '" & Me.txtItemConFactor1.TextBox1.Text.Replace("'", "''") & "'" _
                        & " ,[t80] = '" & Me.txtItemConFactor2.TextBox1.Text.Replace("'", "''") & "'" _
                      & "  where   [Type] = 1 and  [code] = " & ModMasterCode & " "
        C_EQ.RunSqlQueryExecute(SqlStr)


        ' Two styles are mixed in this statement. For v1 to v22, the FontSize values of
        ' FontConfigHeader1 to FontConfigHeader22 are pasted directly into the SQL text. V23 to
        ' V76 are ? markers filled by the KP_Query call below. The 54 markers line up, in order,
        ' with the 54 KP_DoubleValue arguments after the leading 1. Adding or removing a column
        ' therefore means changing both lists at the same position.
        SqlStr = " update  StandardPrintSetting set [v1] = " & StandardPrintConfig.FontConfigHeader1.FontSize _
                & " ,[v2] = " & StandardPrintConfig.FontConfigHeader2.FontSize _
                & " ,[v3] = " & StandardPrintConfig.FontConfigHeader3.FontSize _
                & " , [v4] = " & StandardPrintConfig.FontConfigHeader4.FontSize _
                & "  , [v5] = " & StandardPrintConfig.FontConfigHeader5.FontSize _
                & " , [v6] = " & StandardPrintConfig.FontConfigHeader6.FontSize _
                & " , [v7] = " & StandardPrintConfig.FontConfigHeader7.FontSize _
                               & ", [v8] = " & StandardPrintConfig.FontConfigHeader8.FontSize _
                & ", [v9] = " & StandardPrintConfig.FontConfigHeader9.FontSize _
                & ", [v10] = " & StandardPrintConfig.FontConfigHeader10.FontSize _
                & ", [v11] = " & StandardPrintConfig.FontConfigHeader11.FontSize _
                                              & ", [v12] = " & StandardPrintConfig.FontConfigHeader12.FontSize _
                & ", [v13] = " & StandardPrintConfig.FontConfigHeader13.FontSize _
                & ", [v14] = " & StandardPrintConfig.FontConfigHeader14.FontSize _
                & ", [v15] = " & StandardPrintConfig.FontConfigHeader15.FontSize _
                               & ", [v16] = " & StandardPrintConfig.FontConfigHeader16.FontSize _
                & ", [v17] = " & StandardPrintConfig.FontConfigHeader17.FontSize _
                & ", [v18] = " & StandardPrintConfig.FontConfigHeader18.FontSize _
                & ", [v19] = " & StandardPrintConfig.FontConfigHeader19.FontSize _
                               & ", [v20] = " & StandardPrintConfig.FontConfigHeader20.FontSize _
                & ", [v21] = " & StandardPrintConfig.FontConfigHeader21.FontSize _
                & ", [v22] = " & StandardPrintConfig.FontConfigHeader22.FontSize _
                & ", [v23] = ?" _
                 & ", [V24] = ?" _
                & ", [V25] = ?" _
                & ", [V26] = ?" _
                 & ", [V27] = ?" _
                & ", [V28] = ?" _
                & ", [V29] = ?" _
                & " , [V30] = ?" _
                & ", [V31] = ?" _
                & " , [V32] = ?" _
                & ", [V33] = ?" _
                & " , [V34] = ?" _
                & " , [V35] = ?" _
                & " , [V36] = ?" _
                & " , [V37] = ?" _
                & " , [V38] = ?" _
                                & ", [V39] = ?" _
                & " , [V40] = ?" _
                & " ,[v41] = ?" _
                & " ,[v42] = ?" _
                & " ,[v43] = ?" _
                & " , [v44] = ?" _
                & "  , [v45] = ?" _
                & " , [v46] = ?" _
                & " , [v47] = ?" _
                & ", [v48] = ?" _
                        & ", [v49] = ?" _
                & ", [v50] = ?" _
                          & ", [v51] = ?" _
                & ", [v52] = ?" _
                        & ", [v53] = ?" _
                & ", [v54] = ?" _
                        & ", [v55] = ?" _
                & ", [v56] = ?" _
                          & ", [v57] = ?" _
                                & ", [v58] = ?" _
                        & ", [v59] = ?" _
                         & ", [v60] = ?" _
                                & ", [v61] = ?" _
                                & ", [v62] = ?" _
                                & ", [v63] = ?" _
                                & ", [V64] = ?" _
                                & ", [V65] = ?" _
                              & ", [V66] = ?" _
                    & ", [V67] = ?" _
                    & ", [V68] = ?" _
                         & ", [V69] = ?" _
                    & " , [V70] = ?" _
                  & ", [V71] = ?" _
                & " , [V72] = ?" _
                & ", [V73] = ?" _
                         & " , [V74] = ?" _
                & " , [V75] = ?" _
                    & " , [V76] = ?" _
                & "     where   [Type] = 1 and  [code] = " & ModMasterCode & " "
        ' Argument n after the leading 1 fills marker V(22+n). txtHeightLogo1 fills V23,
        ' txtWidthLogo1 V24, txtHeightLogo2 V25, txtWidthLogo2 V26 and txtNoLineSkip V27. The
        ' boxes from txtSrno (V28) through txtProcessMCChr (V65) follow. The five footer logo
        ' heights fill V66 to V70, the five widths V71 to V75, and txtFooterNoOfLogo fills V76.
        ' Every text passes through KP_DoubleValue before it is handed over.
        GlobalConstant.KP_Query(SqlStr, 1, KP_DoubleValue(Me.txtHeightLogo1.TextBox1.Text), KP_DoubleValue(Me.txtWidthLogo1.TextBox1.Text), KP_DoubleValue(Me.txtHeightLogo2.TextBox1.Text), KP_DoubleValue(Me.txtWidthLogo2.TextBox1.Text), KP_DoubleValue(Me.txtNoLineSkip.TextBox1.Text), KP_DoubleValue(Me.txtSrno.TextBox1.Text), KP_DoubleValue(Me.txtPrintName.TextBox1.Text), KP_DoubleValue(Me.txtItmNameChr.TextBox1.Text), KP_DoubleValue(Me.txtItmAliasChr.TextBox1.Text), KP_DoubleValue(Me.txtItmHSNChr.TextBox1.Text), KP_DoubleValue(Me.txtSubCommChr.TextBox1.Text), KP_DoubleValue(Me.txtItmTaxRateChr.TextBox1.Text), KP_DoubleValue(Me.txtItmAddfldchr.TextBox1.Text), KP_DoubleValue(Me.txtItmOpt1Chr.TextBox1.Text), KP_DoubleValue(Me.txtItmOpt2Chr.TextBox1.Text), KP_DoubleValue(Me.txtItmQtyChr.TextBox1.Text), KP_DoubleValue(Me.txtItmUnitChr.TextBox1.Text), KP_DoubleValue(Me.txtAltQtyChr.TextBox1.Text), KP_DoubleValue(Me.txtAltUnitChr.TextBox1.Text), KP_DoubleValue(Me.txtAltQtyPriceChr.TextBox1.Text), KP_DoubleValue(Me.txtItmSubChr.TextBox1.Text), KP_DoubleValue(Me.txtItmSubUnitChr.TextBox1.Text), KP_DoubleValue(Me.txtItmConFac1Chr.TextBox1.Text), KP_DoubleValue(Me.txtItmConFac2Chr.TextBox1.Text), KP_DoubleValue(Me.txtItmMRPChr.TextBox1.Text), KP_DoubleValue(Me.txtItmListPricechr.TextBox1.Text), KP_DoubleValue(Me.txtItmDisPerChr.TextBox1.Text), KP_DoubleValue(Me.txtItmDisAmtChr.TextBox1.Text), KP_DoubleValue(Me.txtTotalDisAmtChr.TextBox1.Text), KP_DoubleValue(Me.txtMarkupChr.TextBox1.Text), KP_DoubleValue(Me.txtMarkupAmtChr.TextBox1.Text), KP_DoubleValue(Me.txtTotalMarkupChr.TextBox1.Text), KP_DoubleValue(Me.txtNetPriceChr.TextBox1.Text), KP_DoubleValue(Me.txtWastageQtyChr.TextBox1.Text), KP_DoubleValue(Me.txtAmtChr.TextBox1.Text), KP_DoubleValue(Me.txtProcessNameChr.TextBox1.Text), KP_DoubleValue(Me.txtProcessAliasChr.TextBox1.Text), KP_DoubleValue(Me.txtWorkAreaChr.TextBox1.Text), KP_DoubleValue(Me.txtTypeChr.TextBox1.Text), KP_DoubleValue(Me.txtMCChr.TextBox1.Text), KP_DoubleValue(Me.txtBinChr.TextBox1.Text), KP_DoubleValue(Me.txtWastageUnitChr.TextBox1.Text), KP_DoubleValue(Me.txtProcessMCChr.TextBox1.Text), KP_DoubleValue(Me.txtFooterLogoHeight1.TextBox1.Text), KP_DoubleValue(Me.txtFooterLogoHeight2.TextBox1.Text), KP_DoubleValue(Me.txtFooterLogoHeight3.TextBox1.Text), KP_DoubleValue(Me.txtFooterLogoHeight4.TextBox1.Text), KP_DoubleValue(Me.txtFooterLogoHeight5.TextBox1.Text), KP_DoubleValue(Me.txtFooterLogoWidth1.TextBox1.Text), KP_DoubleValue(Me.txtFooterLogoWidth2.TextBox1.Text), KP_DoubleValue(Me.txtFooterLogoWidth3.TextBox1.Text), KP_DoubleValue(Me.txtFooterLogoWidth4.TextBox1.Text), KP_DoubleValue(Me.txtFooterLogoWidth5.TextBox1.Text), KP_DoubleValue(Me.txtFooterNoOfLogo.TextBox1.Text))


        ' Type 2 text columns: captions for price, discount, markup, wastage, amount and process
        ' fields. Then come the footer declaration, bank, terms and signature lines, the daily
        ' message caption and five footer logo paths. Quotes are doubled as in the Type 1 text
        ' blocks. T6 and T7 here hold the markup captions, not the Type 1 caption and fixed-tax
        ' text.
        SqlStr = " update  StandardPrintSetting set [T1] = '" & Me.txtItmMrp.TextBox1.Text.Replace("'", "''") & "'" _
                       & " ,[T2] = '" & Me.txtListPrice.TextBox1.Text.Replace("'", "''") & "'" _
                      & " ,[T3] = '" & Me.txtDiscPer.TextBox1.Text.Replace("'", "''") & "'" _
                      & " ,[T4] = '" & Me.txtDisAmt.TextBox1.Text.Replace("'", "''") & "'" _
                    & ",[T5] = '" & txtTotalDisaamt.TextBox1.Text.Replace("'", "''") & "'" _
              & ",[T6] = '" & txtMarkupPer.TextBox1.Text.Replace("'", "''") & "'" _
              & ",[T7] = '" & txtMarkupAmt.TextBox1.Text.Replace("'", "''") & "'" _
              & ",[T8] = '" & txtTotalMarkupAmt.TextBox1.Text.Replace("'", "''") & "'" _
              & ",[T9] = '" & txtNetPrice.TextBox1.Text.Replace("'", "''") & "'" _
              & ",[T10] = '" & txtWastageQty.TextBox1.Text.Replace("'", "''") & "'" _
              & ",[T11] = '" & txtAmount.TextBox1.Text.Replace("'", "''") & "'" _
              & ",[T12] = '" & txtProcessName.TextBox1.Text.Replace("'", "''") & "'" _
              & ",[T13] = '" & txtProcessAlias.TextBox1.Text.Replace("'", "''") & "'" _
              & ",[T14] = '" & txtWorkArea.TextBox1.Text.Replace("'", "''") & "'" _
              & ",[T15] = '" & txtType.TextBox1.Text.Replace("'", "''") & "'" _
              & ",[T16] = '" & txtMC.TextBox1.Text.Replace("'", "''") & "'" _
              & ",[T17] = '" & txtBin.TextBox1.Text.Replace("'", "''") & "'" _
              & ",[T18] = '" & txtWastageUnit.TextBox1.Text.Replace("'", "''") & "'" _
              & ",[T19] = '" & txtProcessMC.TextBox1.Text.Replace("'", "''") & "'" _
              & ",[T20] = '" & txtPrintSummary.TextBox1.Text.Replace("'", "''") & "'" _
             & ",[T21] = '" & Me.txtPrintWaterMarkup.TextBox1.Text.Replace("'", "''") & "'" _
              & ",[T22] = '" & Me.txtFooterDec1.TextBox1.Text.Replace("'", "''") & "'" _
              & ",[T23] = '" & Me.txtFooterDec2.TextBox1.Text.Replace("'", "''") & "'" _
              & ",[t24] = '" & Me.txtFooterDec3.TextBox1.Text.Replace("'", "''") & "'" _
             & ",[t25] = '" & Me.txtFooterBank1.TextBox1.Text.Replace("'", "''") & "'" _
             & ",[t26] = '" & Me.txtFooterBank2.TextBox1.Text.Replace("'", "''") & "'" _
             & ",[t27] = '" & Me.txtFooterTerms1.TextBox1.Text.Replace("'", "''") & "'" _
                 & " ,[t28] = '" & Me.txtFooterTerms2.TextBox1.Text.Replace("'", "''") & "'" _
            & ",[t29] = '" & Me.txtFooterTerms3.TextBox1.Text.Replace("'", "''") & "'" _
            & ",[t30] = '" & Me.txtFooterTerms4.TextBox1.Text.Replace("'", "''") & "'" _
            & ",[t31] = '" & Me.txtFooterTerms5.TextBox1.Text.Replace("'", "''") & "'" _
            & ",[t32] = '" & Me.txtFooterTerms6.TextBox1.Text.Replace("'", "''") & "'" _
             & ",[t33] = '" & Me.txtFooterSign1.TextBox1.Text.Replace("'", "''") & "'" _
             & ",[t34] = '" & Me.txtFooterSign2.TextBox1.Text.Replace("'", "''") & "'" _
             & ",[t35] = '" & Me.txtDailyMessageCaption.TextBox1.Text.Replace("'", "''") & "'" _
             & ",[t36] = '" & Me.txtFooterLogoPath1.TextBox1.Text.Replace("'", "''") & "'" _
             & ",[t37] = '" & Me.txtFooterLogoPath2.TextBox1.Text.Replace("'", "''") & "'" _
             & ",[t38] = '" & Me.txtFooterLogoPath3.TextBox1.Text.Replace("'", "''") & "'" _
             & ",[t39] = '" & Me.txtFooterLogoPath4.TextBox1.Text.Replace("'", "''") & "'" _
             & ",[t40] = '" & Me.txtFooterLogoPath5.TextBox1.Text.Replace("'", "''") & "'" _
             & "  where  [Type] = 2 and  [code] = " & ModMasterCode & " "
        C_EQ.RunSqlQueryExecute(SqlStr)

        ' B51 and B53 of the Type 2 row come through MasterYesNo2TrueFalse. B52 concatenates
        ' RadioButton1.Checked directly, which Visual Basic turns into the text True or False. B55
        ' is written as the text True on every save. The database must accept True and False as
        ' bare words for this statement to run.
        SqlStr = " update  StandardPrintSetting set [B51] = " & MasterYesNo2TrueFalse(Me.txtLandScape.TextBox1.Text) _
                      & ",[B52] = " & RadioButton1.Checked _
                      & ",[B53] = " & MasterYesNo2TrueFalse(KpTextBox9.TextBox1.Text) _
                        & ",[B55]=" & True _
                      & "  where  [Type] = 2 and  [code] = " & ModMasterCode & " "
        C_EQ.RunSqlQueryExecute(SqlStr)


        ' The Type 2 numeric block uses only ? markers: v1 to v10 take, in order, the five footer
        ' logo top values and then the five footer logo left values. These v columns are in the
        ' Type 2 row, so the Type 1 font sizes written above are not overwritten.
        SqlStr = " update  StandardPrintSetting set [v1] = ?" _
                & " ,[v2] = ?" _
                & " ,[v3] = ?" _
                & " , [v4] = ?" _
                & "  , [v5] = ?" _
                & " , [v6] = ?" _
                & " , [v7] = ?" _
                & ", [v8] = ?" _
                & ", [v9] = ?" _
                & ", [v10] = ?" _
                & "     where   [Type] = 2 and  [code] = " & ModMasterCode & " "
        ' Ten arguments after the leading 1 match the ten markers in order. For example,
        ' txtFooterLogoTop3 fills v3 and txtFooterLogoLeft3 fills v8, each after passing through
        ' KP_DoubleValue.
        GlobalConstant.KP_Query(SqlStr, 1, KP_DoubleValue(Me.txtFooterLogoTop1.TextBox1.Text), KP_DoubleValue(Me.txtFooterLogoTop2.TextBox1.Text), KP_DoubleValue(Me.txtFooterLogoTop3.TextBox1.Text), KP_DoubleValue(Me.txtFooterLogoTop4.TextBox1.Text), KP_DoubleValue(Me.txtFooterLogoTop5.TextBox1.Text), KP_DoubleValue(Me.txtFooterLogoLeft1.TextBox1.Text), KP_DoubleValue(Me.txtFooterLogoLeft2.TextBox1.Text), KP_DoubleValue(Me.txtFooterLogoLeft3.TextBox1.Text), KP_DoubleValue(Me.txtFooterLogoLeft4.TextBox1.Text), KP_DoubleValue(Me.txtFooterLogoLeft5.TextBox1.Text))

    End Sub

End Class
