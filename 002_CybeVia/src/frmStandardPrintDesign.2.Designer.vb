Partial Class frmStandardPrintDesign
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.txtPrintEinvQR = New CybeVia.KPTextBox()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.txtSettlement = New CybeVia.KPTextBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.txtRemovalDate = New CybeVia.KPTextBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.txtPrepair = New CybeVia.KPTextBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.txtEInvoice = New CybeVia.KPTextBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.txtEway = New CybeVia.KPTextBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.txtReverse = New CybeVia.KPTextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.txtPlaceSupply = New CybeVia.KPTextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.txtWrap = New CybeVia.KPTextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.CmdDefHeader = New System.Windows.Forms.Button()
        Me.txtLandScape = New CybeVia.KPTextBox()
        Me.Label126 = New System.Windows.Forms.Label()
        Me.txtListBalance = New CybeVia.KPListDefault()
        Me.Button5 = New System.Windows.Forms.Button()
        Me.txtEnableDesc2 = New CybeVia.KPTextBox()
        Me.txtEnableDesc1 = New CybeVia.KPTextBox()
        Me.txtEnableStaturary = New CybeVia.KPTextBox()
        Me.txtEnableMobile = New CybeVia.KPTextBox()
        Me.txtEnableAdd2 = New CybeVia.KPTextBox()
        Me.txtEnableAdd1 = New CybeVia.KPTextBox()
        Me.txtTopCenterHeading = New CybeVia.KPListDefault()
        Me.EnableTopRight = New CybeVia.KPTextBox()
        Me.Label86 = New System.Windows.Forms.Label()
        Me.EnableTopCenter = New CybeVia.KPTextBox()
        Me.Label85 = New System.Windows.Forms.Label()
        Me.EnableTopLeft = New CybeVia.KPTextBox()
        Me.Label83 = New System.Windows.Forms.Label()
        Me.Button8 = New System.Windows.Forms.Button()
        Me.TabControl2 = New System.Windows.Forms.TabControl()
        Me.TabPage4 = New System.Windows.Forms.TabPage()
        Me.Label73 = New System.Windows.Forms.Label()
        Me.KpTextBox8 = New CybeVia.KPTextBox()
        Me.KpTextBox1 = New CybeVia.KPTextBox()
        Me.Label82 = New System.Windows.Forms.Label()
        Me.Label80 = New System.Windows.Forms.Label()
        Me.KpTextBox7 = New CybeVia.KPTextBox()
        Me.Label78 = New System.Windows.Forms.Label()
        Me.Label81 = New System.Windows.Forms.Label()
        Me.Label77 = New System.Windows.Forms.Label()
        Me.KpTextBox2 = New CybeVia.KPTextBox()
        Me.Label76 = New System.Windows.Forms.Label()
        Me.Label75 = New System.Windows.Forms.Label()
        Me.KpTextBox6 = New CybeVia.KPTextBox()
        Me.KpTextBox3 = New CybeVia.KPTextBox()
        Me.KpTextBox5 = New CybeVia.KPTextBox()
        Me.KpTextBox4 = New CybeVia.KPTextBox()
        Me.txtOuterBox = New CybeVia.KPTextBox()
        Me.Label72 = New System.Windows.Forms.Label()
        Me.Label105 = New System.Windows.Forms.Label()
        Me.txtCompanyDes2 = New CybeVia.KPTextBox()
        Me.txtCompanyDes1 = New CybeVia.KPTextBox()
        Me.txtCompanyName = New CybeVia.KPTextBox()
        Me.txtAdd2 = New CybeVia.KPTextBox()
        Me.txtAdd1 = New CybeVia.KPTextBox()
        Me.txtMobile = New CybeVia.KPTextBox()
        Me.txtStaturaryDetails = New CybeVia.KPTextBox()
        Me.txtTopLeftCaption = New CybeVia.KPTextBox()
        Me.txtFixedTax = New CybeVia.KPTextBox()
        Me.txtInvcopytype = New CybeVia.KPTextBox()
        Me.cmdCopyType = New System.Windows.Forms.Button()
        Me.cmdFontStyle1 = New System.Windows.Forms.Button()
        Me.txtTopLogoLeft = New CybeVia.KPTextBox()
        Me.txtLogoPath1 = New CybeVia.KPTextBox()
        Me.cmdLogoBrowse1 = New System.Windows.Forms.Button()
        Me.txtHeightLogo1 = New CybeVia.KPTextBox()
        Me.txtWidthLogo1 = New CybeVia.KPTextBox()
        Me.txtTopRightLogo = New CybeVia.KPTextBox()
        Me.txtLogoPath2 = New CybeVia.KPTextBox()
        Me.cmdLogoBrowse2 = New System.Windows.Forms.Button()
        Me.txtHeightLogo2 = New CybeVia.KPTextBox()
        Me.txtWidthLogo2 = New CybeVia.KPTextBox()
        Me.txtPrePrinted = New CybeVia.KPTextBox()
        Me.txtNoLineSkip = New CybeVia.KPTextBox()
        Me.cmdFontStyle2 = New System.Windows.Forms.Button()
        Me.cmdFontStyle4 = New System.Windows.Forms.Button()
        Me.cmdFontStyle5 = New System.Windows.Forms.Button()
        Me.cmdFontStyle6 = New System.Windows.Forms.Button()
        Me.cmdFontStyle7 = New System.Windows.Forms.Button()
        Me.cmdFontStyle8 = New System.Windows.Forms.Button()
        Me.txtSeparateBilling = New CybeVia.KPTextBox()
        Me.txtOrderNumber = New CybeVia.KPTextBox()
        Me.txtTransport = New CybeVia.KPTextBox()
        Me.txtPrintQuation = New CybeVia.KPTextBox()
        Me.txtOptionalFields = New CybeVia.KPTextBox()
        Me.txtPageNumber = New CybeVia.KPTextBox()
        Me.txtInvCreationTime = New CybeVia.KPTextBox()
        Me.txtCurrPartyBalance = New CybeVia.KPTextBox()
        Me.txtPrintNarration = New CybeVia.KPTextBox()
        Me.txtInvDueDate = New CybeVia.KPTextBox()
        Me.txtListDueDate = New CybeVia.KPListDefault()
        Me.txtPrintChallan = New CybeVia.KPTextBox()
        Me.Label122 = New System.Windows.Forms.Label()
        Me.Label121 = New System.Windows.Forms.Label()
        Me.Label120 = New System.Windows.Forms.Label()
        Me.Label119 = New System.Windows.Forms.Label()
        Me.Label118 = New System.Windows.Forms.Label()
        Me.Label117 = New System.Windows.Forms.Label()
        Me.Label116 = New System.Windows.Forms.Label()
        Me.Label115 = New System.Windows.Forms.Label()
        Me.Label114 = New System.Windows.Forms.Label()
        Me.Label113 = New System.Windows.Forms.Label()
        Me.Label112 = New System.Windows.Forms.Label()
        Me.Label111 = New System.Windows.Forms.Label()
        Me.Label110 = New System.Windows.Forms.Label()
        Me.Label109 = New System.Windows.Forms.Label()
        Me.Label108 = New System.Windows.Forms.Label()
        Me.Label107 = New System.Windows.Forms.Label()
        Me.Label106 = New System.Windows.Forms.Label()
        Me.cmdFontStyle3 = New System.Windows.Forms.Button()
        Me.Label104 = New System.Windows.Forms.Label()
        Me.Label103 = New System.Windows.Forms.Label()
        Me.Label98 = New System.Windows.Forms.Label()
        Me.Label99 = New System.Windows.Forms.Label()
        Me.Label100 = New System.Windows.Forms.Label()
        Me.Label101 = New System.Windows.Forms.Label()
        Me.Label93 = New System.Windows.Forms.Label()
        Me.Label94 = New System.Windows.Forms.Label()
        Me.Label95 = New System.Windows.Forms.Label()
        Me.Label96 = New System.Windows.Forms.Label()
        Me.Label92 = New System.Windows.Forms.Label()
        Me.Label91 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.KpGroup4 = New CybeVia.KPGroup()
        Me.KpGroup3 = New CybeVia.KPGroup()
        Me.KpGroup2 = New CybeVia.KPGroup()
        Me.KpGroup5 = New CybeVia.KPGroup()
        Me.KpGroup1 = New CybeVia.KPGroup()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.PickChooseColor = New System.Windows.Forms.PictureBox()
        Me.BtnChangeColor = New System.Windows.Forms.Button()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.txtBodyHdrColor = New CybeVia.KPTextBox()
        Me.txtPrintSummary = New CybeVia.KPListDefault()
        Me.txtWaterMarkupStyle = New CybeVia.KPListDefault()
        Me.lblTaxWidth = New System.Windows.Forms.Label()
        Me.lblItemWidth = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.RadioButton2 = New System.Windows.Forms.RadioButton()
        Me.RadioButton1 = New System.Windows.Forms.RadioButton()
        Me.Label127 = New System.Windows.Forms.Label()
        Me.lblS39 = New System.Windows.Forms.Label()
        Me.Button4 = New System.Windows.Forms.Button()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Button10 = New System.Windows.Forms.Button()
        Me.cmdFontStyle9 = New System.Windows.Forms.Button()
        Me.lblS38 = New System.Windows.Forms.Label()
        Me.lblS37 = New System.Windows.Forms.Label()
        Me.lblS19 = New System.Windows.Forms.Label()
        Me.lblS36 = New System.Windows.Forms.Label()
        Me.lblS35 = New System.Windows.Forms.Label()
        Me.lblS32 = New System.Windows.Forms.Label()
        Me.lblS31 = New System.Windows.Forms.Label()
        Me.lblS34 = New System.Windows.Forms.Label()
        Me.lblS33 = New System.Windows.Forms.Label()
        Me.Label60 = New System.Windows.Forms.Label()
        Me.Label59 = New System.Windows.Forms.Label()
        Me.lblS41 = New System.Windows.Forms.Label()
        Me.Label57 = New System.Windows.Forms.Label()
        Me.Label56 = New System.Windows.Forms.Label()
        Me.Label55 = New System.Windows.Forms.Label()
        Me.Label54 = New System.Windows.Forms.Label()
        Me.Label53 = New System.Windows.Forms.Label()
        Me.lblS40 = New System.Windows.Forms.Label()
        Me.Label51 = New System.Windows.Forms.Label()
        Me.Label50 = New System.Windows.Forms.Label()
        Me.Label49 = New System.Windows.Forms.Label()
        Me.lblTotalWidth = New System.Windows.Forms.Label()
        Me.Label46 = New System.Windows.Forms.Label()
        Me.Label47 = New System.Windows.Forms.Label()
        Me.Label44 = New System.Windows.Forms.Label()
        Me.Label45 = New System.Windows.Forms.Label()
        Me.Label43 = New System.Windows.Forms.Label()
        Me.lblS30 = New System.Windows.Forms.Label()
        Me.lblS10 = New System.Windows.Forms.Label()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.lblS29 = New System.Windows.Forms.Label()
        Me.lblS20 = New System.Windows.Forms.Label()
        Me.lblS21 = New System.Windows.Forms.Label()
        Me.lblS22 = New System.Windows.Forms.Label()
        Me.lblS23 = New System.Windows.Forms.Label()
        Me.lblS24 = New System.Windows.Forms.Label()
        Me.lblS25 = New System.Windows.Forms.Label()
        Me.lblS26 = New System.Windows.Forms.Label()
        Me.lblS27 = New System.Windows.Forms.Label()
        Me.lblS28 = New System.Windows.Forms.Label()
        Me.lblS11 = New System.Windows.Forms.Label()
        Me.lblS2 = New System.Windows.Forms.Label()
        Me.lblS12 = New System.Windows.Forms.Label()
        Me.lblS3 = New System.Windows.Forms.Label()
        Me.lblS13 = New System.Windows.Forms.Label()
        Me.lblS4 = New System.Windows.Forms.Label()
        Me.lblS14 = New System.Windows.Forms.Label()
        Me.lblS5 = New System.Windows.Forms.Label()
        Me.lblS15 = New System.Windows.Forms.Label()
        Me.lblS6 = New System.Windows.Forms.Label()
        Me.lblS16 = New System.Windows.Forms.Label()
        Me.lblS7 = New System.Windows.Forms.Label()
        Me.lblS17 = New System.Windows.Forms.Label()
        Me.lblS8 = New System.Windows.Forms.Label()
        Me.lblS18 = New System.Windows.Forms.Label()
        Me.lblS9 = New System.Windows.Forms.Label()
        Me.lblS1 = New System.Windows.Forms.Label()
        Me.KpTextBox10 = New CybeVia.KPTextBox()
        Me.KpTextBox9 = New CybeVia.KPTextBox()
        Me.CheckBoxGSTColumns = New CybeVia.KPTextBox()
        Me.txtItmAddFld = New CybeVia.KPTextBox()
        Me.txtTaxSummary = New CybeVia.KPTextBox()
        Me.txtItmBatchWise = New CybeVia.KPTextBox()
        Me.txtWaterMark = New CybeVia.KPTextBox()
        Me.txtPrintWaterMarkup = New CybeVia.KPTextBox()
        Me.txtSerialNoWise = New CybeVia.KPTextBox()
        Me.txtBillSunSubTotal = New CybeVia.KPTextBox()
        Me.txtParameterWise = New CybeVia.KPTextBox()
        Me.txtItmDescription = New CybeVia.KPTextBox()
        Me.txtZeroAmtBSundry = New CybeVia.KPTextBox()
        Me.txtZeroAmtItems = New CybeVia.KPTextBox()
        Me.txtCessAmt = New CybeVia.KPTextBox()
        Me.txtCessAmtChr = New CybeVia.KPTextBox()
        Me.txtCessPer = New CybeVia.KPTextBox()
        Me.txtCessPerChr = New CybeVia.KPTextBox()
        Me.KpGroup6 = New CybeVia.KPGroup()
        Me.txtIGSTAmt = New CybeVia.KPTextBox()
        Me.txtIGSTAmtChr = New CybeVia.KPTextBox()
        Me.txtIGSTPer = New CybeVia.KPTextBox()
        Me.txtIGSTPerChr = New CybeVia.KPTextBox()
        Me.txtCGSTAmt = New CybeVia.KPTextBox()
        Me.txtCGSTAmtChr = New CybeVia.KPTextBox()
        Me.txtCGSTPer = New CybeVia.KPTextBox()
        Me.txtCGSTPerChr = New CybeVia.KPTextBox()
        Me.txtSGSTAmt = New CybeVia.KPTextBox()
        Me.txtSGSTAmtChr = New CybeVia.KPTextBox()
        Me.txtSGSTPer = New CybeVia.KPTextBox()
        Me.txtSGSTPerChr = New CybeVia.KPTextBox()
        Me.KpGroup19 = New CybeVia.KPGroup()
        Me.KpGroup18 = New CybeVia.KPGroup()
        Me.KpGroup17 = New CybeVia.KPGroup()
        Me.txtAmount = New CybeVia.KPTextBox()
        Me.txtAmtChr = New CybeVia.KPTextBox()
        Me.txtAmtBefTax = New CybeVia.KPTextBox()
        Me.txtAmtBefTaxChr = New CybeVia.KPTextBox()
        Me.txtOptionalFld2 = New CybeVia.KPTextBox()
        Me.txtItmOpt2Chr = New CybeVia.KPTextBox()
        Me.txtNetPrice = New CybeVia.KPTextBox()
        Me.txtNetPriceChr = New CybeVia.KPTextBox()
        Me.txtItemConFactor2 = New CybeVia.KPTextBox()
        Me.txtItmConFac2Chr = New CybeVia.KPTextBox()
        Me.txtItmMrp = New CybeVia.KPTextBox()
        Me.txtItmMRPChr = New CybeVia.KPTextBox()
        Me.txtListPrice = New CybeVia.KPTextBox()
        Me.txtItmListPricechr = New CybeVia.KPTextBox()
        Me.txtDiscPer = New CybeVia.KPTextBox()
        Me.txtItmDisPerChr = New CybeVia.KPTextBox()
        Me.txtDisAmt = New CybeVia.KPTextBox()
        Me.txtItmDisAmtChr = New CybeVia.KPTextBox()
        Me.txtTotalDisaamt = New CybeVia.KPTextBox()
        Me.txtTotalDisAmtChr = New CybeVia.KPTextBox()
        Me.txtMarkupPer = New CybeVia.KPTextBox()
        Me.txtMarkupChr = New CybeVia.KPTextBox()
        Me.txtMarkupAmt = New CybeVia.KPTextBox()
        Me.txtMarkupAmtChr = New CybeVia.KPTextBox()
        Me.txtTotalMarkupAmt = New CybeVia.KPTextBox()
        Me.txtTotalMarkupChr = New CybeVia.KPTextBox()
        Me.txtItemQty = New CybeVia.KPTextBox()
        Me.txtItmQtyChr = New CybeVia.KPTextBox()
        Me.txtItmPrintName = New CybeVia.KPTextBox()
        Me.txtPrintName = New CybeVia.KPTextBox()
        Me.txtItemUnit = New CybeVia.KPTextBox()
        Me.txtItmUnitChr = New CybeVia.KPTextBox()
        Me.txtItemName = New CybeVia.KPTextBox()
        Me.txtItmNameChr = New CybeVia.KPTextBox()
        Me.txtItemAltQty = New CybeVia.KPTextBox()
        Me.txtAltQtyChr = New CybeVia.KPTextBox()
        Me.txtItemAlias = New CybeVia.KPTextBox()
        Me.txtItmAliasChr = New CybeVia.KPTextBox()
        Me.txtItemAltUnit = New CybeVia.KPTextBox()
        Me.txtAltUnitChr = New CybeVia.KPTextBox()
        Me.txtItemHSNCode = New CybeVia.KPTextBox()
        Me.txtItmHSNChr = New CybeVia.KPTextBox()
        Me.txtItemAltQtyPrice = New CybeVia.KPTextBox()
        Me.txtAltQtyPriceChr = New CybeVia.KPTextBox()
        Me.txtSubCommCode = New CybeVia.KPTextBox()
        Me.txtSubCommChr = New CybeVia.KPTextBox()
        Me.txtItemSubQty = New CybeVia.KPTextBox()
        Me.txtItmSubChr = New CybeVia.KPTextBox()
        Me.txtItemTaxRate = New CybeVia.KPTextBox()
        Me.txtItmTaxRateChr = New CybeVia.KPTextBox()
        Me.txtItemSubUnit = New CybeVia.KPTextBox()
        Me.txtItmSubUnitChr = New CybeVia.KPTextBox()
        Me.txtItemAddField = New CybeVia.KPTextBox()
        Me.txtItmAddfldchr = New CybeVia.KPTextBox()
        Me.txtItemConFactor1 = New CybeVia.KPTextBox()
        Me.txtItmConFac1Chr = New CybeVia.KPTextBox()
        Me.txtOptionalFld1 = New CybeVia.KPTextBox()
        Me.txtItmOpt1Chr = New CybeVia.KPTextBox()
        Me.txtSrnoCaption = New CybeVia.KPTextBox()
        Me.txtSrno = New CybeVia.KPTextBox()
        Me.KpGroup12 = New CybeVia.KPGroup()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.txtPrintFooterOnLast = New CybeVia.KPTextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.CmdDefFooter = New System.Windows.Forms.Button()
        Me.Label125 = New System.Windows.Forms.Label()
        Me.Label102 = New System.Windows.Forms.Label()
        Me.Label97 = New System.Windows.Forms.Label()
        Me.Label88 = New System.Windows.Forms.Label()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Label70 = New System.Windows.Forms.Label()
        Me.Label71 = New System.Windows.Forms.Label()
        Me.Label41 = New System.Windows.Forms.Label()
        Me.Label48 = New System.Windows.Forms.Label()
        Me.cmdFontStyle20 = New System.Windows.Forms.Button()
        Me.cmdFontStyle12 = New System.Windows.Forms.Button()
        Me.cmdFontStyle10 = New System.Windows.Forms.Button()
        Me.cmdFontStyle11 = New System.Windows.Forms.Button()
        Me.cmdFontStyle14 = New System.Windows.Forms.Button()
        Me.cmdFontStyle13 = New System.Windows.Forms.Button()
        Me.cmdFontStyle19 = New System.Windows.Forms.Button()
        Me.cmdFontStyle18 = New System.Windows.Forms.Button()
        Me.cmdFontStyle17 = New System.Windows.Forms.Button()
        Me.cmdFontStyle16 = New System.Windows.Forms.Button()
        Me.cmdFontStyle15 = New System.Windows.Forms.Button()
        Me.cmdFontStyle22 = New System.Windows.Forms.Button()
        Me.cmdFontStyle21 = New System.Windows.Forms.Button()
        Me.Label40 = New System.Windows.Forms.Label()
        Me.Button17 = New System.Windows.Forms.Button()
        Me.Label89 = New System.Windows.Forms.Label()
        Me.Button16 = New System.Windows.Forms.Button()
        Me.Label84 = New System.Windows.Forms.Label()
        Me.Button15 = New System.Windows.Forms.Button()
        Me.Label79 = New System.Windows.Forms.Label()
        Me.Button14 = New System.Windows.Forms.Button()
        Me.Label74 = New System.Windows.Forms.Label()
        Me.Button13 = New System.Windows.Forms.Button()
        Me.Label68 = New System.Windows.Forms.Label()
        Me.Label69 = New System.Windows.Forms.Label()
        Me.Label66 = New System.Windows.Forms.Label()
        Me.Label67 = New System.Windows.Forms.Label()
        Me.Label65 = New System.Windows.Forms.Label()
        Me.Label64 = New System.Windows.Forms.Label()
        Me.Label63 = New System.Windows.Forms.Label()
        Me.Label62 = New System.Windows.Forms.Label()
        Me.Label61 = New System.Windows.Forms.Label()
        Me.CheckBoxTermsCondition = New CybeVia.KPTextBox()
        Me.CheckBoxBank = New CybeVia.KPTextBox()
        Me.CheckBoxSignatory = New CybeVia.KPTextBox()
        Me.CheckBoxDeclartion = New CybeVia.KPTextBox()
        Me.txtFooterLogoLeft5 = New CybeVia.KPTextBox()
        Me.txtFooterLogoLeft4 = New CybeVia.KPTextBox()
        Me.txtFooterLogoLeft3 = New CybeVia.KPTextBox()
        Me.txtFooterLogoLeft2 = New CybeVia.KPTextBox()
        Me.txtFooterLogoTop5 = New CybeVia.KPTextBox()
        Me.txtFooterLogoTop4 = New CybeVia.KPTextBox()
        Me.txtFooterLogoTop3 = New CybeVia.KPTextBox()
        Me.txtFooterLogoTop2 = New CybeVia.KPTextBox()
        Me.txtFooterLogoLeft1 = New CybeVia.KPTextBox()
        Me.txtFooterLogoTop1 = New CybeVia.KPTextBox()
        Me.txtDailyMessageCaption = New CybeVia.KPListDefault()
        Me.txtFooterLogoPath5 = New CybeVia.KPTextBox()
        Me.txtFooterLogoPath3 = New CybeVia.KPTextBox()
        Me.txtFooterLogoPath2 = New CybeVia.KPTextBox()
        Me.txtFooterLogoPath1 = New CybeVia.KPTextBox()
        Me.txtFooterLogoPath4 = New CybeVia.KPTextBox()
        Me.txtPrintReceiver = New CybeVia.KPTextBox()
        Me.txtFooterLogoWidth5 = New CybeVia.KPTextBox()
        Me.txtFooterLogoHeight4 = New CybeVia.KPTextBox()
        Me.txtFooterLogoWidth4 = New CybeVia.KPTextBox()
        Me.txtFooterLogoHeight3 = New CybeVia.KPTextBox()
        Me.txtFooterLogoWidth3 = New CybeVia.KPTextBox()
        Me.txtFooterLogoHeight5 = New CybeVia.KPTextBox()
        Me.txtFooterLogoWidth2 = New CybeVia.KPTextBox()
        Me.txtFooterLogoHeight2 = New CybeVia.KPTextBox()
        Me.txtFooterLogoWidth1 = New CybeVia.KPTextBox()
        Me.txtFooterLogoHeight1 = New CybeVia.KPTextBox()
        Me.txtFooterNoOfLogo = New CybeVia.KPTextBox()
        Me.txtLogoBottom = New CybeVia.KPTextBox()
        Me.txtDailyMessage = New CybeVia.KPTextBox()
        Me.txtFooterSign2 = New CybeVia.KPTextBox()
        Me.txtFooterSign1 = New CybeVia.KPTextBox()
        Me.txtFooterTerms6 = New CybeVia.KPTextBox()
        Me.txtFooterTerms5 = New CybeVia.KPTextBox()
        Me.txtFooterTerms4 = New CybeVia.KPTextBox()
        Me.txtFooterTerms3 = New CybeVia.KPTextBox()
        Me.txtFooterTerms2 = New CybeVia.KPTextBox()
        Me.txtFooterTerms1 = New CybeVia.KPTextBox()
        Me.txtFooterBank2 = New CybeVia.KPTextBox()
        Me.txtFooterBank1 = New CybeVia.KPTextBox()
        Me.txtFooterDec2 = New CybeVia.KPTextBox()
        Me.txtFooterDec3 = New CybeVia.KPTextBox()
        Me.txtFooterDec1 = New CybeVia.KPTextBox()
        Me.KpGroup16 = New CybeVia.KPGroup()
        Me.KpGroup15 = New CybeVia.KPGroup()
        Me.KpGroup14 = New CybeVia.KPGroup()
        Me.KpGroup13 = New CybeVia.KPGroup()
        Me.cmdSave = New System.Windows.Forms.Button()
        Me.cmdQuit = New System.Windows.Forms.Button()
        Me.cmdPreview = New System.Windows.Forms.Button()
        Me.BtnDefault = New System.Windows.Forms.Button()
        Me.KpBackScreen1 = New CybeVia.KPBackScreen()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TabControl2.SuspendLayout()
        Me.TabPage4.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        CType(Me.PickChooseColor, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage3.SuspendLayout()
        Me.SuspendLayout()
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.TabPage3)
        Me.TabControl1.Location = New System.Drawing.Point(2, 25)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(1140, 576)
        Me.TabControl1.TabIndex = 0
        Me.TabControl1.TabStop = False
        '
        'TabPage1
        '
        Me.TabPage1.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.TabPage1.Controls.Add(Me.txtPrintEinvQR)
        Me.TabPage1.Controls.Add(Me.Label17)
        Me.TabPage1.Controls.Add(Me.txtSettlement)
        Me.TabPage1.Controls.Add(Me.Label16)
        Me.TabPage1.Controls.Add(Me.txtRemovalDate)
        Me.TabPage1.Controls.Add(Me.Label15)
        Me.TabPage1.Controls.Add(Me.txtPrepair)
        Me.TabPage1.Controls.Add(Me.Label14)
        Me.TabPage1.Controls.Add(Me.txtEInvoice)
        Me.TabPage1.Controls.Add(Me.Label13)
        Me.TabPage1.Controls.Add(Me.txtEway)
        Me.TabPage1.Controls.Add(Me.Label12)
        Me.TabPage1.Controls.Add(Me.txtReverse)
        Me.TabPage1.Controls.Add(Me.Label11)
        Me.TabPage1.Controls.Add(Me.txtPlaceSupply)
        Me.TabPage1.Controls.Add(Me.Label10)
        Me.TabPage1.Controls.Add(Me.txtWrap)
        Me.TabPage1.Controls.Add(Me.Label6)
        Me.TabPage1.Controls.Add(Me.CmdDefHeader)
        Me.TabPage1.Controls.Add(Me.txtLandScape)
        Me.TabPage1.Controls.Add(Me.Label126)
        Me.TabPage1.Controls.Add(Me.txtListBalance)
        Me.TabPage1.Controls.Add(Me.Button5)
        Me.TabPage1.Controls.Add(Me.txtEnableDesc2)
        Me.TabPage1.Controls.Add(Me.txtEnableDesc1)
        Me.TabPage1.Controls.Add(Me.txtEnableStaturary)
        Me.TabPage1.Controls.Add(Me.txtEnableMobile)
        Me.TabPage1.Controls.Add(Me.txtEnableAdd2)
        Me.TabPage1.Controls.Add(Me.txtEnableAdd1)
        Me.TabPage1.Controls.Add(Me.txtTopCenterHeading)
        Me.TabPage1.Controls.Add(Me.EnableTopRight)
        Me.TabPage1.Controls.Add(Me.Label86)
        Me.TabPage1.Controls.Add(Me.EnableTopCenter)
        Me.TabPage1.Controls.Add(Me.Label85)
        Me.TabPage1.Controls.Add(Me.EnableTopLeft)
        Me.TabPage1.Controls.Add(Me.Label83)
        Me.TabPage1.Controls.Add(Me.Button8)
        Me.TabPage1.Controls.Add(Me.TabControl2)
        Me.TabPage1.Controls.Add(Me.txtOuterBox)
        Me.TabPage1.Controls.Add(Me.Label72)
        Me.TabPage1.Controls.Add(Me.Label105)
        Me.TabPage1.Controls.Add(Me.txtCompanyDes2)
        Me.TabPage1.Controls.Add(Me.txtCompanyDes1)
        Me.TabPage1.Controls.Add(Me.txtCompanyName)
        Me.TabPage1.Controls.Add(Me.txtAdd2)
        Me.TabPage1.Controls.Add(Me.txtAdd1)
        Me.TabPage1.Controls.Add(Me.txtMobile)
        Me.TabPage1.Controls.Add(Me.txtStaturaryDetails)
        Me.TabPage1.Controls.Add(Me.txtTopLeftCaption)
        Me.TabPage1.Controls.Add(Me.txtFixedTax)
        Me.TabPage1.Controls.Add(Me.txtInvcopytype)
        Me.TabPage1.Controls.Add(Me.cmdCopyType)
        Me.TabPage1.Controls.Add(Me.cmdFontStyle1)
        Me.TabPage1.Controls.Add(Me.txtTopLogoLeft)
        Me.TabPage1.Controls.Add(Me.txtLogoPath1)
        Me.TabPage1.Controls.Add(Me.cmdLogoBrowse1)
        Me.TabPage1.Controls.Add(Me.txtHeightLogo1)
        Me.TabPage1.Controls.Add(Me.txtWidthLogo1)
        Me.TabPage1.Controls.Add(Me.txtTopRightLogo)
        Me.TabPage1.Controls.Add(Me.txtLogoPath2)
        Me.TabPage1.Controls.Add(Me.cmdLogoBrowse2)
        Me.TabPage1.Controls.Add(Me.txtHeightLogo2)
        Me.TabPage1.Controls.Add(Me.txtWidthLogo2)
        Me.TabPage1.Controls.Add(Me.txtPrePrinted)
        Me.TabPage1.Controls.Add(Me.txtNoLineSkip)
        Me.TabPage1.Controls.Add(Me.cmdFontStyle2)
        Me.TabPage1.Controls.Add(Me.cmdFontStyle4)
        Me.TabPage1.Controls.Add(Me.cmdFontStyle5)
        Me.TabPage1.Controls.Add(Me.cmdFontStyle6)
        Me.TabPage1.Controls.Add(Me.cmdFontStyle7)
        Me.TabPage1.Controls.Add(Me.cmdFontStyle8)
        Me.TabPage1.Controls.Add(Me.txtSeparateBilling)
        Me.TabPage1.Controls.Add(Me.txtOrderNumber)
        Me.TabPage1.Controls.Add(Me.txtTransport)
        Me.TabPage1.Controls.Add(Me.txtPrintQuation)
        Me.TabPage1.Controls.Add(Me.txtOptionalFields)
        Me.TabPage1.Controls.Add(Me.txtPageNumber)
        Me.TabPage1.Controls.Add(Me.txtInvCreationTime)
        Me.TabPage1.Controls.Add(Me.txtCurrPartyBalance)
        Me.TabPage1.Controls.Add(Me.txtPrintNarration)
        Me.TabPage1.Controls.Add(Me.txtInvDueDate)
        Me.TabPage1.Controls.Add(Me.txtListDueDate)
        Me.TabPage1.Controls.Add(Me.txtPrintChallan)
        Me.TabPage1.Controls.Add(Me.Label122)
        Me.TabPage1.Controls.Add(Me.Label121)
        Me.TabPage1.Controls.Add(Me.Label120)
        Me.TabPage1.Controls.Add(Me.Label119)
        Me.TabPage1.Controls.Add(Me.Label118)
        Me.TabPage1.Controls.Add(Me.Label117)
        Me.TabPage1.Controls.Add(Me.Label116)
        Me.TabPage1.Controls.Add(Me.Label115)
        Me.TabPage1.Controls.Add(Me.Label114)
        Me.TabPage1.Controls.Add(Me.Label113)
        Me.TabPage1.Controls.Add(Me.Label112)
        Me.TabPage1.Controls.Add(Me.Label111)
        Me.TabPage1.Controls.Add(Me.Label110)
        Me.TabPage1.Controls.Add(Me.Label109)
        Me.TabPage1.Controls.Add(Me.Label108)
        Me.TabPage1.Controls.Add(Me.Label107)
        Me.TabPage1.Controls.Add(Me.Label106)
        Me.TabPage1.Controls.Add(Me.cmdFontStyle3)
        Me.TabPage1.Controls.Add(Me.Label104)
        Me.TabPage1.Controls.Add(Me.Label103)
        Me.TabPage1.Controls.Add(Me.Label98)
        Me.TabPage1.Controls.Add(Me.Label99)
        Me.TabPage1.Controls.Add(Me.Label100)
        Me.TabPage1.Controls.Add(Me.Label101)
        Me.TabPage1.Controls.Add(Me.Label93)
        Me.TabPage1.Controls.Add(Me.Label94)
        Me.TabPage1.Controls.Add(Me.Label95)
        Me.TabPage1.Controls.Add(Me.Label96)
        Me.TabPage1.Controls.Add(Me.Label92)
        Me.TabPage1.Controls.Add(Me.Label91)
        Me.TabPage1.Controls.Add(Me.Label3)
        Me.TabPage1.Controls.Add(Me.Label2)
        Me.TabPage1.Controls.Add(Me.Label1)
        Me.TabPage1.Controls.Add(Me.KpGroup4)
        Me.TabPage1.Controls.Add(Me.KpGroup3)
        Me.TabPage1.Controls.Add(Me.KpGroup2)
        Me.TabPage1.Controls.Add(Me.KpGroup5)
        Me.TabPage1.Controls.Add(Me.KpGroup1)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(1132, 550)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Invoice Header"
        '
        'txtPrintEinvQR
        '
        Me.txtPrintEinvQR.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtPrintEinvQR.Location = New System.Drawing.Point(874, 530)
        Me.txtPrintEinvQR.Name = "txtPrintEinvQR"
        Me.txtPrintEinvQR.Size = New System.Drawing.Size(23, 23)
        Me.txtPrintEinvQR.TabIndex = 66
        Me.txtPrintEinvQR.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtPrintEinvQR.TextControl = "N"
        Me.txtPrintEinvQR.TextDecimalLen = 2
        Me.txtPrintEinvQR.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtPrintEinvQR.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtPrintEinvQR.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtPrintEinvQR.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtPrintEinvQR.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtPrintEinvQR.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtPrintEinvQR.TextMaxLength = 0
        Me.txtPrintEinvQR.TextPasswordChar = Nothing
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label17.Location = New System.Drawing.Point(733, 531)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(110, 16)
        Me.Label17.TabIndex = 300044
        Me.Label17.Text = "Print E-Invoice Qr"
        '
        'txtSettlement
        '
        Me.txtSettlement.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtSettlement.Location = New System.Drawing.Point(695, 530)
        Me.txtSettlement.Name = "txtSettlement"
        Me.txtSettlement.Size = New System.Drawing.Size(23, 23)
        Me.txtSettlement.TabIndex = 65
        Me.txtSettlement.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtSettlement.TextControl = "N"
        Me.txtSettlement.TextDecimalLen = 2
        Me.txtSettlement.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtSettlement.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtSettlement.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtSettlement.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtSettlement.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtSettlement.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtSettlement.TextMaxLength = 0
        Me.txtSettlement.TextPasswordChar = Nothing
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.Location = New System.Drawing.Point(554, 531)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(100, 16)
        Me.Label16.TabIndex = 300042
        Me.Label16.Text = "Print Settlement"
        '
        'txtRemovalDate
        '
        Me.txtRemovalDate.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtRemovalDate.Location = New System.Drawing.Point(695, 506)
        Me.txtRemovalDate.Name = "txtRemovalDate"
        Me.txtRemovalDate.Size = New System.Drawing.Size(23, 23)
        Me.txtRemovalDate.TabIndex = 64
        Me.txtRemovalDate.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtRemovalDate.TextControl = "N"
        Me.txtRemovalDate.TextDecimalLen = 2
        Me.txtRemovalDate.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtRemovalDate.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtRemovalDate.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtRemovalDate.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtRemovalDate.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtRemovalDate.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtRemovalDate.TextMaxLength = 0
        Me.txtRemovalDate.TextPasswordChar = Nothing
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.Location = New System.Drawing.Point(554, 509)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(124, 16)
        Me.Label15.TabIndex = 300040
        Me.Label15.Text = "Print Removal Date"
        '
        'txtPrepair
        '
        Me.txtPrepair.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtPrepair.Location = New System.Drawing.Point(695, 482)
        Me.txtPrepair.Name = "txtPrepair"
        Me.txtPrepair.Size = New System.Drawing.Size(23, 23)
        Me.txtPrepair.TabIndex = 63
        Me.txtPrepair.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtPrepair.TextControl = "N"
        Me.txtPrepair.TextDecimalLen = 2
        Me.txtPrepair.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtPrepair.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtPrepair.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtPrepair.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtPrepair.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtPrepair.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtPrepair.TextMaxLength = 0
        Me.txtPrepair.TextPasswordChar = Nothing
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.Location = New System.Drawing.Point(552, 485)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(139, 16)
        Me.Label14.TabIndex = 300038
        Me.Label14.Text = "Print Preparation Date"
        '
        'txtEInvoice
        '
        Me.txtEInvoice.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtEInvoice.Location = New System.Drawing.Point(695, 457)
        Me.txtEInvoice.Name = "txtEInvoice"
        Me.txtEInvoice.Size = New System.Drawing.Size(23, 23)
        Me.txtEInvoice.TabIndex = 62
        Me.txtEInvoice.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtEInvoice.TextControl = "N"
        Me.txtEInvoice.TextDecimalLen = 2
        Me.txtEInvoice.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtEInvoice.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtEInvoice.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtEInvoice.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtEInvoice.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtEInvoice.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtEInvoice.TextMaxLength = 0
        Me.txtEInvoice.TextPasswordChar = Nothing
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.Location = New System.Drawing.Point(552, 460)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(125, 16)
        Me.Label13.TabIndex = 300036
        Me.Label13.Text = "Print E-Invoice ARN"
        '
        'txtEway
        '
        Me.txtEway.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtEway.Location = New System.Drawing.Point(695, 430)
        Me.txtEway.Name = "txtEway"
        Me.txtEway.Size = New System.Drawing.Size(23, 23)
        Me.txtEway.TabIndex = 61
        Me.txtEway.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtEway.TextControl = "N"
        Me.txtEway.TextDecimalLen = 2
        Me.txtEway.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtEway.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtEway.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtEway.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtEway.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtEway.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtEway.TextMaxLength = 0
        Me.txtEway.TextPasswordChar = Nothing
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.Location = New System.Drawing.Point(552, 433)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(123, 16)
        Me.Label12.TabIndex = 300034
        Me.Label12.Text = "Print E-Way Bill No."
        '
        'txtReverse
        '
        Me.txtReverse.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtReverse.Location = New System.Drawing.Point(695, 407)
        Me.txtReverse.Name = "txtReverse"
        Me.txtReverse.Size = New System.Drawing.Size(23, 23)
        Me.txtReverse.TabIndex = 60
        Me.txtReverse.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtReverse.TextControl = "N"
        Me.txtReverse.TextDecimalLen = 2
        Me.txtReverse.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtReverse.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtReverse.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtReverse.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtReverse.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtReverse.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtReverse.TextMaxLength = 0
        Me.txtReverse.TextPasswordChar = Nothing
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(552, 410)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(136, 16)
        Me.Label11.TabIndex = 300032
        Me.Label11.Text = "Print Reverse Charge"
        '
        'txtPlaceSupply
        '
        Me.txtPlaceSupply.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtPlaceSupply.Location = New System.Drawing.Point(695, 383)
        Me.txtPlaceSupply.Name = "txtPlaceSupply"
        Me.txtPlaceSupply.Size = New System.Drawing.Size(23, 23)
        Me.txtPlaceSupply.TabIndex = 59
        Me.txtPlaceSupply.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtPlaceSupply.TextControl = "N"
        Me.txtPlaceSupply.TextDecimalLen = 2
        Me.txtPlaceSupply.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtPlaceSupply.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtPlaceSupply.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtPlaceSupply.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtPlaceSupply.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtPlaceSupply.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtPlaceSupply.TextMaxLength = 0
        Me.txtPlaceSupply.TextPasswordChar = Nothing
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(552, 386)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(131, 16)
        Me.Label10.TabIndex = 300030
        Me.Label10.Text = "Print Place of Supply"
        '
        'txtWrap
        '
        Me.txtWrap.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtWrap.Location = New System.Drawing.Point(383, 527)
        Me.txtWrap.Name = "txtWrap"
        Me.txtWrap.Size = New System.Drawing.Size(23, 23)
        Me.txtWrap.TabIndex = 58
        Me.txtWrap.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtWrap.TextControl = "N"
        Me.txtWrap.TextDecimalLen = 2
        Me.txtWrap.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtWrap.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtWrap.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtWrap.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtWrap.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtWrap.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtWrap.TextMaxLength = 0
        Me.txtWrap.TextPasswordChar = Nothing
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(237, 528)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(70, 16)
        Me.Label6.TabIndex = 300028
        Me.Label6.Text = "Wrap Text"
        '
        'CmdDefHeader
        '
        Me.CmdDefHeader.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.CmdDefHeader.Location = New System.Drawing.Point(250, 8)
        Me.CmdDefHeader.Name = "CmdDefHeader"
        Me.CmdDefHeader.Size = New System.Drawing.Size(162, 28)
        Me.CmdDefHeader.TabIndex = 300027
        Me.CmdDefHeader.Text = "Set Default Header"
        Me.CmdDefHeader.UseVisualStyleBackColor = False
        '
        'txtLandScape
        '
        Me.txtLandScape.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtLandScape.Location = New System.Drawing.Point(203, 527)
        Me.txtLandScape.Name = "txtLandScape"
        Me.txtLandScape.Size = New System.Drawing.Size(23, 23)
        Me.txtLandScape.TabIndex = 51
        Me.txtLandScape.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtLandScape.TextControl = "N"
        Me.txtLandScape.TextDecimalLen = 2
        Me.txtLandScape.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtLandScape.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtLandScape.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtLandScape.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtLandScape.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtLandScape.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtLandScape.TextMaxLength = 0
        Me.txtLandScape.TextPasswordChar = Nothing
        '
        'Label126
        '
        Me.Label126.AutoSize = True
        Me.Label126.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label126.Location = New System.Drawing.Point(6, 528)
        Me.Label126.Name = "Label126"
        Me.Label126.Size = New System.Drawing.Size(156, 16)
        Me.Label126.TabIndex = 300026
        Me.Label126.Text = "Print in Landscape Mode"
        '
        'txtListBalance
        '
        Me.txtListBalance.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtListBalance.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.txtListBalance.Location = New System.Drawing.Point(413, 477)
        Me.txtListBalance.Name = "txtListBalance"
        Me.txtListBalance.Size = New System.Drawing.Size(135, 24)
        Me.txtListBalance.TabIndex = 57
        Me.txtListBalance.TextControl = ""
        Me.txtListBalance.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.txtListBalance.TextListHeight = 114
        Me.txtListBalance.Visible = False
        '
        'Button5
        '
        Me.Button5.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Button5.Location = New System.Drawing.Point(429, 151)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(162, 28)
        Me.Button5.TabIndex = 300025
        Me.Button5.Text = "Set Default Fonts"
        Me.Button5.UseVisualStyleBackColor = False
        Me.Button5.Visible = False
        '
        'txtEnableDesc2
        '
        Me.txtEnableDesc2.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtEnableDesc2.Location = New System.Drawing.Point(146, 336)
        Me.txtEnableDesc2.Name = "txtEnableDesc2"
        Me.txtEnableDesc2.Size = New System.Drawing.Size(23, 26)
        Me.txtEnableDesc2.TabIndex = 42
        Me.txtEnableDesc2.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtEnableDesc2.TextControl = "N"
        Me.txtEnableDesc2.TextDecimalLen = 2
        Me.txtEnableDesc2.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtEnableDesc2.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtEnableDesc2.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtEnableDesc2.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtEnableDesc2.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtEnableDesc2.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtEnableDesc2.TextMaxLength = 0
        Me.txtEnableDesc2.TextPasswordChar = Nothing
        '
        'txtEnableDesc1
        '
        Me.txtEnableDesc1.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtEnableDesc1.Location = New System.Drawing.Point(146, 312)
        Me.txtEnableDesc1.Name = "txtEnableDesc1"
        Me.txtEnableDesc1.Size = New System.Drawing.Size(23, 26)
        Me.txtEnableDesc1.TabIndex = 39
        Me.txtEnableDesc1.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtEnableDesc1.TextControl = "N"
        Me.txtEnableDesc1.TextDecimalLen = 2
        Me.txtEnableDesc1.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtEnableDesc1.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtEnableDesc1.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtEnableDesc1.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtEnableDesc1.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtEnableDesc1.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtEnableDesc1.TextMaxLength = 0
        Me.txtEnableDesc1.TextPasswordChar = Nothing
        '
        'txtEnableStaturary
        '
        Me.txtEnableStaturary.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtEnableStaturary.Location = New System.Drawing.Point(146, 289)
        Me.txtEnableStaturary.Name = "txtEnableStaturary"
        Me.txtEnableStaturary.Size = New System.Drawing.Size(23, 26)
        Me.txtEnableStaturary.TabIndex = 36
        Me.txtEnableStaturary.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtEnableStaturary.TextControl = "N"
        Me.txtEnableStaturary.TextDecimalLen = 2
        Me.txtEnableStaturary.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtEnableStaturary.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtEnableStaturary.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtEnableStaturary.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtEnableStaturary.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtEnableStaturary.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtEnableStaturary.TextMaxLength = 0
        Me.txtEnableStaturary.TextPasswordChar = Nothing
        '
        'txtEnableMobile
        '
        Me.txtEnableMobile.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtEnableMobile.Location = New System.Drawing.Point(146, 265)
        Me.txtEnableMobile.Name = "txtEnableMobile"
        Me.txtEnableMobile.Size = New System.Drawing.Size(23, 26)
        Me.txtEnableMobile.TabIndex = 33
        Me.txtEnableMobile.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtEnableMobile.TextControl = "N"
        Me.txtEnableMobile.TextDecimalLen = 2
        Me.txtEnableMobile.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtEnableMobile.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtEnableMobile.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtEnableMobile.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtEnableMobile.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtEnableMobile.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtEnableMobile.TextMaxLength = 0
        Me.txtEnableMobile.TextPasswordChar = Nothing
        '
        'txtEnableAdd2
        '
        Me.txtEnableAdd2.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtEnableAdd2.Location = New System.Drawing.Point(146, 241)
        Me.txtEnableAdd2.Name = "txtEnableAdd2"
        Me.txtEnableAdd2.Size = New System.Drawing.Size(23, 26)
        Me.txtEnableAdd2.TabIndex = 26
        Me.txtEnableAdd2.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtEnableAdd2.TextControl = "N"
        Me.txtEnableAdd2.TextDecimalLen = 2
        Me.txtEnableAdd2.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtEnableAdd2.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtEnableAdd2.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtEnableAdd2.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtEnableAdd2.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtEnableAdd2.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtEnableAdd2.TextMaxLength = 0
        Me.txtEnableAdd2.TextPasswordChar = Nothing
        '
        'txtEnableAdd1
        '
        Me.txtEnableAdd1.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtEnableAdd1.Location = New System.Drawing.Point(146, 218)
        Me.txtEnableAdd1.Name = "txtEnableAdd1"
        Me.txtEnableAdd1.Size = New System.Drawing.Size(23, 26)
        Me.txtEnableAdd1.TabIndex = 23
        Me.txtEnableAdd1.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtEnableAdd1.TextControl = "N"
        Me.txtEnableAdd1.TextDecimalLen = 2
        Me.txtEnableAdd1.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtEnableAdd1.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtEnableAdd1.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtEnableAdd1.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtEnableAdd1.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtEnableAdd1.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtEnableAdd1.TextMaxLength = 0
        Me.txtEnableAdd1.TextPasswordChar = Nothing
        '
        'txtTopCenterHeading
        '
        Me.txtTopCenterHeading.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTopCenterHeading.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.txtTopCenterHeading.Location = New System.Drawing.Point(429, 54)
        Me.txtTopCenterHeading.Name = "txtTopCenterHeading"
        Me.txtTopCenterHeading.Size = New System.Drawing.Size(135, 24)
        Me.txtTopCenterHeading.TabIndex = 3
        Me.txtTopCenterHeading.TextControl = ""
        Me.txtTopCenterHeading.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.txtTopCenterHeading.TextListHeight = 114
        Me.txtTopCenterHeading.Visible = False
        '
        'EnableTopRight
        '
        Me.EnableTopRight.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.EnableTopRight.Location = New System.Drawing.Point(931, 8)
        Me.EnableTopRight.Name = "EnableTopRight"
        Me.EnableTopRight.Size = New System.Drawing.Size(23, 26)
        Me.EnableTopRight.TabIndex = 5
        Me.EnableTopRight.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.EnableTopRight.TextControl = "N"
        Me.EnableTopRight.TextDecimalLen = 2
        Me.EnableTopRight.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.EnableTopRight.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.EnableTopRight.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.EnableTopRight.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.EnableTopRight.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.EnableTopRight.TextLocked = CybeVia.TextLocked.LockFalse
        Me.EnableTopRight.TextMaxLength = 0
        Me.EnableTopRight.TextPasswordChar = Nothing
        '
        'Label86
        '
        Me.Label86.AutoSize = True
        Me.Label86.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label86.Location = New System.Drawing.Point(737, 11)
        Me.Label86.Name = "Label86"
        Me.Label86.Size = New System.Drawing.Size(161, 16)
        Me.Label86.TabIndex = 300024
        Me.Label86.Text = "Enable Top Right Column"
        '
        'EnableTopCenter
        '
        Me.EnableTopCenter.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.EnableTopCenter.Location = New System.Drawing.Point(620, 8)
        Me.EnableTopCenter.Name = "EnableTopCenter"
        Me.EnableTopCenter.Size = New System.Drawing.Size(23, 26)
        Me.EnableTopCenter.TabIndex = 2
        Me.EnableTopCenter.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.EnableTopCenter.TextControl = "N"
        Me.EnableTopCenter.TextDecimalLen = 2
        Me.EnableTopCenter.TextListLocked = CybeVia.TextListLocked.LockFalse
        InitializeComponentPart2()
        InitializeComponentPart3()
        InitializeComponentPart4()
        InitializeComponentPart5()
        InitializeComponentPart6()
        InitializeComponentPart7()
    End Sub

End Class
