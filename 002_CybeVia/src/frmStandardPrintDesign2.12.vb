' Keeps the print-design screen in step with the stored StandardPrintSetting rows of format
' ModMasterCode. Loading shows the Type 1 and Type 2 rows field by field. The default-font step
' sets the fonts and then recomputes how many characters each header line may hold. Preview stores
' the screen first, so what is previewed is what the user sees. The layout choice switches the
' column-width fields on or off and recomputes the widths.
Partial Public Class frmStandardPrintDesign2

    ''' <summary>
    ''' Each header line holds as many characters as fit one printed line at the font size its
    ''' font group (1-8, as the font buttons open them) has in StandardPrintSetting.
    ''' </summary>
    Private Sub getTexMaxLength()
        ' The Type 1 row: its fields V1 to V8 hold the font sizes of the eight header groups.
        Dim Rs As ADODB.Recordset = ReadStdPrintSetting(ModMasterCode, 1)
        ' With no stored row, every box keeps the TextMaxLength it already had.
        If Rs.EOF Then Exit Sub
        ' Position matters: Boxes(N - 1) takes field "V" & N, so txtTopLeftCaption follows V1 and
        ' txtCompanyDes2 follows V8. Reordering this array would give every box another group's
        ' limit.
        Dim Boxes() As KPTextBox = {txtTopLeftCaption, txtCompanyName, txtAdd1, txtAdd2, txtMobile, txtStaturaryDetails, txtCompanyDes1, txtCompanyDes2}
        For N As Integer = 1 To 8
            ' An empty or null field gives Val 0 and so "0". CInt rounds half to even, so a stored
            ' 12.6 becomes "13" and 10.5 becomes "10".
            Boxes(N - 1).TextMaxLength = GetTextSize(CStr(CInt(Val(Rs.Fields("V" & N).Value & ""))))
        Next
    End Sub

    ''' <summary>Set Default Fonts for this format, then the line lengths that follow from them.</summary>
    Private Sub UpdateDefaultFont()
        SetDefaultPrintFonts(ModMasterCode)
        ' Runs after the fonts are set, so the limits come from the new sizes.
        getTexMaxLength()
    End Sub

    ''' <summary>Column widths are typed in only for "Self Configured"; "Automatic" leaves them to the print.</summary>
    Private Sub CheckBoxChanged()
        ' RadioButton1 is "Automatic", so the width fields are enabled only while it is unchecked.
        EnablePrintColumnWidths(Me, Not RadioButton1.Checked)
        ' Widths are recomputed on every switch, in either direction.
        CalculateWidth()
    End Sub

    ''' <summary>Stores the setting on screen and previews this format on the latest saved voucher of its type.</summary>
    Private Sub cmdPreview_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPreview.Click
        ' Stored before previewing, so the preview reflects the screen rather than the last saved
        ' setting.
        SaveConfigPrint()
        PreviewPrintFormat(Me, ModMasterCode, MasterType, tmpVchType)
    End Sub

    ''' <summary>
    ''' Shows the stored setting: the StandardPrintSetting rows of this format (Type 1 and 2), column
    ''' for column as SaveConfigPrint writes them.
    ''' </summary>
    Private Sub LoadConfigPrint()
        Dim R1 As ADODB.Recordset = ReadStdPrintSetting(ModMasterCode, 1)
        Dim R2 As ADODB.Recordset = ReadStdPrintSetting(ModMasterCode, 2)
        ' Both rows must exist because the fields are split between them. If either is missing,
        ' the screen is left as it was.
        If R1.EOF Or R2.EOF Then Exit Sub
        ' The array alternates a field name with the control that shows it. A missing or extra
        ' entry would pair every later name with the wrong control.
        ShowStdPrintFields(R1, New Object() {"B1", EnableTopLeft, "B2", EnableTopCenter, "B3", EnableTopRight, "B8", txtInvcopytype, "B31", txtTopLogoLeft, "B32", txtTopRightLogo, "B33", txtPrePrinted, "B35", txtTransport, "B36", txtOptionalFields, "B37", txtInvCreationTime,
            "B38", txtPrintNarration, "B39", txtPrintChallan, "B41", txtOrderNumber, "B43", txtPageNumber, "B45", txtOuterBox, "B46", txtItmAddFld, "B47", txtItmBatchWise, "B48", txtSerialNoWise, "B49", txtParameterWise, "B50", txtZeroAmtBSundry,
            "B51", txtTaxSummary, "B52", txtWaterMark, "B53", txtBillSunSubTotal, "B54", txtItmDescription, "B55", txtZeroAmtItems, "B57", CheckBoxDeclartion, "B58", CheckBoxBank, "B59", CheckBoxTermsCondition, "B60", CheckBoxSignatory, "B61", txtPrintReceiver,
            "B62", txtDailyMessage, "B63", txtLogoBottom, "B64", txtEnableAdd1, "B65", txtEnableAdd2, "B66", txtEnableMobile, "B67", txtEnableStaturary, "B68", txtEnableDesc1, "B69", txtEnableDesc2, "B70", txtMCAddress, "T6", txtTopLeftCaption,
            "T7", txtFixedTax, "T52", txtLogoPath1, "T53", txtLogoPath2, "T54", txtCompanyName, "T55", txtAdd1, "T56", txtAdd2, "T57", txtMobile, "T58", txtStaturaryDetails, "T59", txtCompanyDes1, "T60", txtCompanyDes2,
            "T62", txtSrnoCaption, "T63", txtItmPrintName, "T64", txtItemName, "T65", txtItemAlias, "T66", txtItemHSNCode, "T67", txtSubCommCode, "T68", txtItemTaxRate, "T69", txtItemAddField, "T70", txtOptionalFld1, "T71", txtOptionalFld2,
            "T72", txtItemQty, "T73", txtItemUnit, "T74", txtItemAltQty, "T75", txtItemAltUnit, "T76", txtItemAltQtyPrice, "T77", txtItemSubQty, "T78", txtItemSubUnit, "T79", txtItemConFactor1, "T80", txtItemConFactor2, "V23", txtHeightLogo1,
            "V24", txtWidthLogo1, "V25", txtHeightLogo2, "V26", txtWidthLogo2, "V27", txtNoLineSkip, "V28", txtSrno, "V29", txtPrintName, "V30", txtItmNameChr, "V31", txtItmAliasChr, "V32", txtItmHSNChr, "V33", txtSubCommChr,
            "V34", txtItmTaxRateChr, "V35", txtItmAddfldchr, "V36", txtItmOpt1Chr, "V37", txtItmOpt2Chr, "V38", txtItmQtyChr, "V39", txtItmUnitChr, "V40", txtAltQtyChr, "V41", txtAltUnitChr, "V42", txtAltQtyPriceChr, "V43", txtItmSubChr,
            "V44", txtItmSubUnitChr, "V45", txtItmConFac1Chr, "V46", txtItmConFac2Chr, "V47", txtItmMRPChr, "V48", txtItmListPricechr, "V49", txtItmDisPerChr, "V50", txtItmDisAmtChr, "V51", txtTotalDisAmtChr, "V52", txtMarkupChr, "V53", txtMarkupAmtChr,
            "V54", txtTotalMarkupChr, "V55", txtNetPriceChr, "V56", txtWastageQtyChr, "V57", txtAmtChr, "V58", txtProcessNameChr, "V59", txtProcessAliasChr, "V60", txtWorkAreaChr, "V61", txtTypeChr, "V62", txtMCChr, "V63", txtBinChr,
            "V64", txtWastageUnitChr, "V65", txtProcessMCChr, "V66", txtFooterLogoHeight1, "V67", txtFooterLogoHeight2, "V68", txtFooterLogoHeight3, "V69", txtFooterLogoHeight4, "V70", txtFooterLogoHeight5, "V71", txtFooterLogoWidth1, "V72", txtFooterLogoWidth2, "V73", txtFooterLogoWidth3,
            "V74", txtFooterLogoWidth4, "V75", txtFooterLogoWidth5, "V76", txtFooterNoOfLogo})
        ' B51 and B53 here are columns of the Type 2 row, separate from the Type 1 B51 and B53
        ' above. txtLandScape and txtTaxSummary therefore do not clash.
        ShowStdPrintFields(R2, New Object() {"T1", txtItmMrp, "T2", txtListPrice, "T3", txtDiscPer, "T4", txtDisAmt, "T5", txtTotalDisaamt, "T6", txtMarkupPer, "T7", txtMarkupAmt, "T8", txtTotalMarkupAmt, "T9", txtNetPrice, "T10", txtWastageQty,
            "T11", txtAmount, "T12", txtProcessName, "T13", txtProcessAlias, "T14", txtWorkArea, "T15", txtType, "T16", txtMC, "T17", txtBin, "T18", txtWastageUnit, "T19", txtProcessMC, "T20", txtPrintSummary,
            "T21", txtPrintWaterMarkup, "T22", txtFooterDec1, "T23", txtFooterDec2, "T24", txtFooterDec3, "T25", txtFooterBank1, "T26", txtFooterBank2, "T27", txtFooterTerms1, "T28", txtFooterTerms2, "T29", txtFooterTerms3, "T30", txtFooterTerms4,
            "T31", txtFooterTerms5, "T32", txtFooterTerms6, "T33", txtFooterSign1, "T34", txtFooterSign2, "T35", txtDailyMessageCaption, "T36", txtFooterLogoPath1, "T37", txtFooterLogoPath2, "T38", txtFooterLogoPath3, "T39", txtFooterLogoPath4, "T40", txtFooterLogoPath5,
            "B51", txtLandScape, "B53", KpTextBox9, "V1", txtFooterLogoTop1, "V2", txtFooterLogoTop2, "V3", txtFooterLogoTop3, "V4", txtFooterLogoTop4, "V5", txtFooterLogoTop5, "V6", txtFooterLogoLeft1, "V7", txtFooterLogoLeft2, "V8", txtFooterLogoLeft3,
            "V9", txtFooterLogoLeft4, "V10", txtFooterLogoLeft5})
        ' B52 counts as set when it is a non-zero number or the text "TRUE" in any case.
        ' Val("True") is 0, so the text test is needed. Both 1 and "True" select Automatic, while
        ' empty or null does not.
        RadioButton1.Checked = Val(R2.Fields("B52").Value & "") <> 0 Or UCase(R2.Fields("B52").Value & "") = "TRUE"
    End Sub
End Class
