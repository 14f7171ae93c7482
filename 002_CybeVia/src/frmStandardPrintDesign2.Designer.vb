Partial Class frmStandardPrintDesign2
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.KpBackScreen1 = New CybeVia.KPBackScreen
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.TabPage1 = New System.Windows.Forms.TabPage
        Me.txtMCAddress = New CybeVia.KPTextBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.CmdDefHeader = New System.Windows.Forms.Button
        Me.txtLandScape = New CybeVia.KPTextBox
        Me.Label126 = New System.Windows.Forms.Label
        Me.Button5 = New System.Windows.Forms.Button
        Me.txtEnableDesc2 = New CybeVia.KPTextBox
        Me.txtEnableDesc1 = New CybeVia.KPTextBox
        Me.txtEnableStaturary = New CybeVia.KPTextBox
        Me.txtEnableMobile = New CybeVia.KPTextBox
        Me.txtEnableAdd2 = New CybeVia.KPTextBox
        Me.txtEnableAdd1 = New CybeVia.KPTextBox
        Me.txtTopCenterHeading = New CybeVia.KPListDefault
        Me.EnableTopRight = New CybeVia.KPTextBox
        Me.Label86 = New System.Windows.Forms.Label
        Me.EnableTopCenter = New CybeVia.KPTextBox
        Me.Label85 = New System.Windows.Forms.Label
        Me.EnableTopLeft = New CybeVia.KPTextBox
        Me.Label83 = New System.Windows.Forms.Label
        Me.Button8 = New System.Windows.Forms.Button
        Me.txtOuterBox = New CybeVia.KPTextBox
        Me.Label72 = New System.Windows.Forms.Label
        Me.Label105 = New System.Windows.Forms.Label
        Me.txtCompanyDes2 = New CybeVia.KPTextBox
        Me.txtCompanyDes1 = New CybeVia.KPTextBox
        Me.txtCompanyName = New CybeVia.KPTextBox
        Me.txtAdd2 = New CybeVia.KPTextBox
        Me.txtAdd1 = New CybeVia.KPTextBox
        Me.txtMobile = New CybeVia.KPTextBox
        Me.txtStaturaryDetails = New CybeVia.KPTextBox
        Me.txtTopLeftCaption = New CybeVia.KPTextBox
        Me.txtFixedTax = New CybeVia.KPTextBox
        Me.txtInvcopytype = New CybeVia.KPTextBox
        Me.cmdCopyType = New System.Windows.Forms.Button
        Me.cmdFontStyle1 = New System.Windows.Forms.Button
        Me.txtTopLogoLeft = New CybeVia.KPTextBox
        Me.txtLogoPath1 = New CybeVia.KPTextBox
        Me.cmdLogoBrowse1 = New System.Windows.Forms.Button
        Me.txtHeightLogo1 = New CybeVia.KPTextBox
        Me.txtWidthLogo1 = New CybeVia.KPTextBox
        Me.txtTopRightLogo = New CybeVia.KPTextBox
        Me.txtLogoPath2 = New CybeVia.KPTextBox
        Me.cmdLogoBrowse2 = New System.Windows.Forms.Button
        Me.txtHeightLogo2 = New CybeVia.KPTextBox
        Me.txtWidthLogo2 = New CybeVia.KPTextBox
        Me.txtPrePrinted = New CybeVia.KPTextBox
        Me.txtNoLineSkip = New CybeVia.KPTextBox
        Me.cmdFontStyle2 = New System.Windows.Forms.Button
        Me.cmdFontStyle4 = New System.Windows.Forms.Button
        Me.cmdFontStyle5 = New System.Windows.Forms.Button
        Me.cmdFontStyle6 = New System.Windows.Forms.Button
        Me.cmdFontStyle7 = New System.Windows.Forms.Button
        Me.cmdFontStyle8 = New System.Windows.Forms.Button
        Me.txtOrderNumber = New CybeVia.KPTextBox
        Me.txtTransport = New CybeVia.KPTextBox
        Me.txtOptionalFields = New CybeVia.KPTextBox
        Me.txtPageNumber = New CybeVia.KPTextBox
        Me.txtInvCreationTime = New CybeVia.KPTextBox
        Me.txtPrintNarration = New CybeVia.KPTextBox
        Me.txtPrintChallan = New CybeVia.KPTextBox
        Me.Label120 = New System.Windows.Forms.Label
        Me.Label118 = New System.Windows.Forms.Label
        Me.Label117 = New System.Windows.Forms.Label
        Me.Label116 = New System.Windows.Forms.Label
        Me.Label115 = New System.Windows.Forms.Label
        Me.Label114 = New System.Windows.Forms.Label
        Me.Label113 = New System.Windows.Forms.Label
        Me.Label111 = New System.Windows.Forms.Label
        Me.Label110 = New System.Windows.Forms.Label
        Me.Label109 = New System.Windows.Forms.Label
        Me.Label108 = New System.Windows.Forms.Label
        Me.Label107 = New System.Windows.Forms.Label
        Me.Label106 = New System.Windows.Forms.Label
        Me.cmdFontStyle3 = New System.Windows.Forms.Button
        Me.Label104 = New System.Windows.Forms.Label
        Me.Label103 = New System.Windows.Forms.Label
        Me.Label98 = New System.Windows.Forms.Label
        Me.Label99 = New System.Windows.Forms.Label
        Me.Label100 = New System.Windows.Forms.Label
        Me.Label101 = New System.Windows.Forms.Label
        Me.Label93 = New System.Windows.Forms.Label
        Me.Label94 = New System.Windows.Forms.Label
        Me.Label95 = New System.Windows.Forms.Label
        Me.Label96 = New System.Windows.Forms.Label
        Me.Label92 = New System.Windows.Forms.Label
        Me.Label91 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.KpGroup4 = New CybeVia.KPGroup
        Me.KpGroup3 = New CybeVia.KPGroup
        Me.KpGroup2 = New CybeVia.KPGroup
        Me.KpGroup5 = New CybeVia.KPGroup
        Me.KpGroup1 = New CybeVia.KPGroup
        Me.TabPage2 = New System.Windows.Forms.TabPage
        Me.lblS29 = New System.Windows.Forms.Label
        Me.txtWastageQty = New CybeVia.KPTextBox
        Me.txtWastageQtyChr = New CybeVia.KPTextBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.KpTextBox10 = New CybeVia.KPTextBox
        Me.KpTextBox9 = New CybeVia.KPTextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.RadioButton2 = New System.Windows.Forms.RadioButton
        Me.RadioButton1 = New System.Windows.Forms.RadioButton
        Me.Label127 = New System.Windows.Forms.Label
        Me.Button4 = New System.Windows.Forms.Button
        Me.Button1 = New System.Windows.Forms.Button
        Me.Button10 = New System.Windows.Forms.Button
        Me.Button12 = New System.Windows.Forms.Button
        Me.cmdFontStyle9 = New System.Windows.Forms.Button
        Me.lblS38 = New System.Windows.Forms.Label
        Me.lblS37 = New System.Windows.Forms.Label
        Me.lblS19 = New System.Windows.Forms.Label
        Me.lblS36 = New System.Windows.Forms.Label
        Me.lblS35 = New System.Windows.Forms.Label
        Me.lblS32 = New System.Windows.Forms.Label
        Me.lblS31 = New System.Windows.Forms.Label
        Me.lblS34 = New System.Windows.Forms.Label
        Me.lblS33 = New System.Windows.Forms.Label
        Me.Label60 = New System.Windows.Forms.Label
        Me.Label59 = New System.Windows.Forms.Label
        Me.lblS41 = New System.Windows.Forms.Label
        Me.Label57 = New System.Windows.Forms.Label
        Me.Label56 = New System.Windows.Forms.Label
        Me.Label55 = New System.Windows.Forms.Label
        Me.Label54 = New System.Windows.Forms.Label
        Me.Label53 = New System.Windows.Forms.Label
        Me.lblS40 = New System.Windows.Forms.Label
        Me.Label51 = New System.Windows.Forms.Label
        Me.Label50 = New System.Windows.Forms.Label
        Me.Label49 = New System.Windows.Forms.Label
        Me.lblTotalWidth = New System.Windows.Forms.Label
        Me.Label44 = New System.Windows.Forms.Label
        Me.Label45 = New System.Windows.Forms.Label
        Me.Label43 = New System.Windows.Forms.Label
        Me.lblS30 = New System.Windows.Forms.Label
        Me.lblS10 = New System.Windows.Forms.Label
        Me.Label32 = New System.Windows.Forms.Label
        Me.Label31 = New System.Windows.Forms.Label
        Me.lblS20 = New System.Windows.Forms.Label
        Me.lblS21 = New System.Windows.Forms.Label
        Me.lblS22 = New System.Windows.Forms.Label
        Me.lblS23 = New System.Windows.Forms.Label
        Me.lblS24 = New System.Windows.Forms.Label
        Me.lblS25 = New System.Windows.Forms.Label
        Me.lblS26 = New System.Windows.Forms.Label
        Me.lblS27 = New System.Windows.Forms.Label
        Me.lblS28 = New System.Windows.Forms.Label
        Me.lblS11 = New System.Windows.Forms.Label
        Me.lblS2 = New System.Windows.Forms.Label
        Me.lblS12 = New System.Windows.Forms.Label
        Me.lblS3 = New System.Windows.Forms.Label
        Me.lblS13 = New System.Windows.Forms.Label
        Me.lblS4 = New System.Windows.Forms.Label
        Me.lblS14 = New System.Windows.Forms.Label
        Me.lblS5 = New System.Windows.Forms.Label
        Me.lblS15 = New System.Windows.Forms.Label
        Me.lblS6 = New System.Windows.Forms.Label
        Me.lblS16 = New System.Windows.Forms.Label
        Me.lblS7 = New System.Windows.Forms.Label
        Me.lblS17 = New System.Windows.Forms.Label
        Me.lblS8 = New System.Windows.Forms.Label
        Me.lblS18 = New System.Windows.Forms.Label
        Me.lblS9 = New System.Windows.Forms.Label
        Me.lblS1 = New System.Windows.Forms.Label
        Me.txtItmAddFld = New CybeVia.KPTextBox
        Me.txtTaxSummary = New CybeVia.KPTextBox
        Me.txtPrintSummary = New CybeVia.KPListDefault
        Me.txtItmBatchWise = New CybeVia.KPTextBox
        Me.txtWaterMark = New CybeVia.KPTextBox
        Me.txtPrintWaterMarkup = New CybeVia.KPTextBox
        Me.txtSerialNoWise = New CybeVia.KPTextBox
        Me.txtBillSunSubTotal = New CybeVia.KPTextBox
        Me.txtParameterWise = New CybeVia.KPTextBox
        Me.txtItmDescription = New CybeVia.KPTextBox
        Me.txtZeroAmtBSundry = New CybeVia.KPTextBox
        Me.txtZeroAmtItems = New CybeVia.KPTextBox
        Me.txtProcessMC = New CybeVia.KPTextBox
        Me.txtProcessMCChr = New CybeVia.KPTextBox
        Me.txtWastageUnit = New CybeVia.KPTextBox
        Me.txtWastageUnitChr = New CybeVia.KPTextBox
        Me.txtBin = New CybeVia.KPTextBox
        Me.txtBinChr = New CybeVia.KPTextBox
        Me.txtMC = New CybeVia.KPTextBox
        Me.txtMCChr = New CybeVia.KPTextBox
        Me.txtProcessAlias = New CybeVia.KPTextBox
        Me.txtProcessAliasChr = New CybeVia.KPTextBox
        Me.txtProcessName = New CybeVia.KPTextBox
        Me.txtProcessNameChr = New CybeVia.KPTextBox
        Me.txtType = New CybeVia.KPTextBox
        Me.txtTypeChr = New CybeVia.KPTextBox
        Me.txtWorkArea = New CybeVia.KPTextBox
        Me.txtWorkAreaChr = New CybeVia.KPTextBox
        Me.txtAmount = New CybeVia.KPTextBox
        Me.txtAmtChr = New CybeVia.KPTextBox
        Me.txtOptionalFld2 = New CybeVia.KPTextBox
        Me.txtItmOpt2Chr = New CybeVia.KPTextBox
        Me.txtNetPrice = New CybeVia.KPTextBox
        Me.txtNetPriceChr = New CybeVia.KPTextBox
        Me.txtItemConFactor2 = New CybeVia.KPTextBox
        Me.txtItmConFac2Chr = New CybeVia.KPTextBox
        Me.txtItmMrp = New CybeVia.KPTextBox
        Me.txtItmMRPChr = New CybeVia.KPTextBox
        Me.txtListPrice = New CybeVia.KPTextBox
        Me.txtItmListPricechr = New CybeVia.KPTextBox
        Me.txtDiscPer = New CybeVia.KPTextBox
        Me.txtItmDisPerChr = New CybeVia.KPTextBox
        Me.txtDisAmt = New CybeVia.KPTextBox
        Me.txtItmDisAmtChr = New CybeVia.KPTextBox
        Me.txtTotalDisaamt = New CybeVia.KPTextBox
        Me.txtTotalDisAmtChr = New CybeVia.KPTextBox
        Me.txtMarkupPer = New CybeVia.KPTextBox
        Me.txtMarkupChr = New CybeVia.KPTextBox
        Me.txtMarkupAmt = New CybeVia.KPTextBox
        Me.txtMarkupAmtChr = New CybeVia.KPTextBox
        Me.txtTotalMarkupAmt = New CybeVia.KPTextBox
        Me.txtTotalMarkupChr = New CybeVia.KPTextBox
        Me.txtItemQty = New CybeVia.KPTextBox
        Me.txtItmQtyChr = New CybeVia.KPTextBox
        Me.txtItmPrintName = New CybeVia.KPTextBox
        Me.txtPrintName = New CybeVia.KPTextBox
        Me.txtItemUnit = New CybeVia.KPTextBox
        Me.txtItmUnitChr = New CybeVia.KPTextBox
        Me.txtItemName = New CybeVia.KPTextBox
        Me.txtItmNameChr = New CybeVia.KPTextBox
        Me.txtItemAltQty = New CybeVia.KPTextBox
        Me.txtAltQtyChr = New CybeVia.KPTextBox
        Me.txtItemAlias = New CybeVia.KPTextBox
        Me.txtItmAliasChr = New CybeVia.KPTextBox
        Me.txtItemAltUnit = New CybeVia.KPTextBox
        Me.txtAltUnitChr = New CybeVia.KPTextBox
        Me.txtItemHSNCode = New CybeVia.KPTextBox
        Me.txtItmHSNChr = New CybeVia.KPTextBox
        Me.txtItemAltQtyPrice = New CybeVia.KPTextBox
        Me.txtAltQtyPriceChr = New CybeVia.KPTextBox
        Me.txtSubCommCode = New CybeVia.KPTextBox
        Me.txtSubCommChr = New CybeVia.KPTextBox
        Me.txtItemSubQty = New CybeVia.KPTextBox
        Me.txtItmSubChr = New CybeVia.KPTextBox
        Me.txtItemTaxRate = New CybeVia.KPTextBox
        Me.txtItmTaxRateChr = New CybeVia.KPTextBox
        Me.txtItemSubUnit = New CybeVia.KPTextBox
        Me.txtItmSubUnitChr = New CybeVia.KPTextBox
        Me.txtItemAddField = New CybeVia.KPTextBox
        Me.txtItmAddfldchr = New CybeVia.KPTextBox
        Me.txtItemConFactor1 = New CybeVia.KPTextBox
        Me.txtItmConFac1Chr = New CybeVia.KPTextBox
        Me.txtOptionalFld1 = New CybeVia.KPTextBox
        Me.txtItmOpt1Chr = New CybeVia.KPTextBox
        Me.txtSrnoCaption = New CybeVia.KPTextBox
        Me.txtSrno = New CybeVia.KPTextBox
        Me.KpGroup12 = New CybeVia.KPGroup
        Me.TabPage3 = New System.Windows.Forms.TabPage
        Me.CmdDefFooter = New System.Windows.Forms.Button
        Me.Label125 = New System.Windows.Forms.Label
        Me.Label102 = New System.Windows.Forms.Label
        Me.Label97 = New System.Windows.Forms.Label
        Me.Label88 = New System.Windows.Forms.Label
        Me.Button3 = New System.Windows.Forms.Button
        Me.Button2 = New System.Windows.Forms.Button
        Me.Label70 = New System.Windows.Forms.Label
        Me.Label71 = New System.Windows.Forms.Label
        Me.Label41 = New System.Windows.Forms.Label
        Me.Label48 = New System.Windows.Forms.Label
        Me.cmdFontStyle20 = New System.Windows.Forms.Button
        Me.cmdFontStyle12 = New System.Windows.Forms.Button
        Me.cmdFontStyle10 = New System.Windows.Forms.Button
        Me.cmdFontStyle11 = New System.Windows.Forms.Button
        Me.cmdFontStyle14 = New System.Windows.Forms.Button
        Me.cmdFontStyle13 = New System.Windows.Forms.Button
        Me.cmdFontStyle19 = New System.Windows.Forms.Button
        Me.cmdFontStyle18 = New System.Windows.Forms.Button
        Me.cmdFontStyle17 = New System.Windows.Forms.Button
        Me.cmdFontStyle16 = New System.Windows.Forms.Button
        Me.cmdFontStyle15 = New System.Windows.Forms.Button
        Me.cmdFontStyle22 = New System.Windows.Forms.Button
        Me.cmdFontStyle21 = New System.Windows.Forms.Button
        Me.Label40 = New System.Windows.Forms.Label
        Me.Button17 = New System.Windows.Forms.Button
        Me.Label89 = New System.Windows.Forms.Label
        Me.Button16 = New System.Windows.Forms.Button
        Me.Label84 = New System.Windows.Forms.Label
        Me.Button15 = New System.Windows.Forms.Button
        Me.Label79 = New System.Windows.Forms.Label
        Me.Button14 = New System.Windows.Forms.Button
        Me.Label74 = New System.Windows.Forms.Label
        Me.Button13 = New System.Windows.Forms.Button
        Me.Label68 = New System.Windows.Forms.Label
        Me.Label69 = New System.Windows.Forms.Label
        Me.Label66 = New System.Windows.Forms.Label
        Me.Label67 = New System.Windows.Forms.Label
        Me.Label65 = New System.Windows.Forms.Label
        Me.Label64 = New System.Windows.Forms.Label
        Me.Label63 = New System.Windows.Forms.Label
        Me.Label62 = New System.Windows.Forms.Label
        Me.Label61 = New System.Windows.Forms.Label
        Me.CheckBoxTermsCondition = New CybeVia.KPTextBox
        Me.CheckBoxBank = New CybeVia.KPTextBox
        Me.CheckBoxSignatory = New CybeVia.KPTextBox
        Me.CheckBoxDeclartion = New CybeVia.KPTextBox
        Me.txtFooterLogoLeft5 = New CybeVia.KPTextBox
        Me.txtFooterLogoLeft4 = New CybeVia.KPTextBox
        Me.txtFooterLogoLeft3 = New CybeVia.KPTextBox
        Me.txtFooterLogoLeft2 = New CybeVia.KPTextBox
        Me.txtFooterLogoTop5 = New CybeVia.KPTextBox
        Me.txtFooterLogoTop4 = New CybeVia.KPTextBox
        Me.txtFooterLogoTop3 = New CybeVia.KPTextBox
        Me.txtFooterLogoTop2 = New CybeVia.KPTextBox
        Me.txtFooterLogoLeft1 = New CybeVia.KPTextBox
        Me.txtFooterLogoTop1 = New CybeVia.KPTextBox
        Me.txtDailyMessageCaption = New CybeVia.KPListDefault
        Me.txtFooterLogoPath5 = New CybeVia.KPTextBox
        Me.txtFooterLogoPath3 = New CybeVia.KPTextBox
        Me.txtFooterLogoPath2 = New CybeVia.KPTextBox
        Me.txtFooterLogoPath1 = New CybeVia.KPTextBox
        Me.txtFooterLogoPath4 = New CybeVia.KPTextBox
        Me.txtPrintReceiver = New CybeVia.KPTextBox
        Me.txtFooterLogoWidth5 = New CybeVia.KPTextBox
        Me.txtFooterLogoHeight4 = New CybeVia.KPTextBox
        Me.txtFooterLogoWidth4 = New CybeVia.KPTextBox
        Me.txtFooterLogoHeight3 = New CybeVia.KPTextBox
        Me.txtFooterLogoWidth3 = New CybeVia.KPTextBox
        Me.txtFooterLogoHeight5 = New CybeVia.KPTextBox
        Me.txtFooterLogoWidth2 = New CybeVia.KPTextBox
        Me.txtFooterLogoHeight2 = New CybeVia.KPTextBox
        Me.txtFooterLogoWidth1 = New CybeVia.KPTextBox
        Me.txtFooterLogoHeight1 = New CybeVia.KPTextBox
        Me.txtFooterNoOfLogo = New CybeVia.KPTextBox
        Me.txtLogoBottom = New CybeVia.KPTextBox
        Me.txtDailyMessage = New CybeVia.KPTextBox
        Me.txtFooterSign2 = New CybeVia.KPTextBox
        Me.txtFooterSign1 = New CybeVia.KPTextBox
        Me.txtFooterTerms6 = New CybeVia.KPTextBox
        Me.txtFooterTerms5 = New CybeVia.KPTextBox
        Me.txtFooterTerms4 = New CybeVia.KPTextBox
        Me.txtFooterTerms3 = New CybeVia.KPTextBox
        Me.txtFooterTerms2 = New CybeVia.KPTextBox
        Me.txtFooterTerms1 = New CybeVia.KPTextBox
        Me.txtFooterBank2 = New CybeVia.KPTextBox
        Me.txtFooterBank1 = New CybeVia.KPTextBox
        Me.txtFooterDec2 = New CybeVia.KPTextBox
        Me.txtFooterDec3 = New CybeVia.KPTextBox
        Me.txtFooterDec1 = New CybeVia.KPTextBox
        Me.KpGroup16 = New CybeVia.KPGroup
        Me.KpGroup15 = New CybeVia.KPGroup
        Me.KpGroup14 = New CybeVia.KPGroup
        Me.KpGroup13 = New CybeVia.KPGroup
        Me.cmdPreview = New System.Windows.Forms.Button
        Me.cmdQuit = New System.Windows.Forms.Button
        Me.cmdSave = New System.Windows.Forms.Button
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        Me.SuspendLayout()
        '
        'KpBackScreen1
        '
        Me.KpBackScreen1.BackColor = System.Drawing.Color.Silver
        Me.KpBackScreen1.Location = New System.Drawing.Point(0, 0)
        Me.KpBackScreen1.Name = "KpBackScreen1"
        Me.KpBackScreen1.Size = New System.Drawing.Size(1280, 658)
        Me.KpBackScreen1.TabIndex = 15390
        Me.KpBackScreen1.TabStop = False
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.TabPage3)
        Me.TabControl1.Location = New System.Drawing.Point(1, 26)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(1140, 576)
        Me.TabControl1.TabIndex = 15391
        Me.TabControl1.TabStop = False
        '
        'TabPage1
        '
        Me.TabPage1.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.TabPage1.Controls.Add(Me.txtMCAddress)
        Me.TabPage1.Controls.Add(Me.Label6)
        Me.TabPage1.Controls.Add(Me.CmdDefHeader)
        Me.TabPage1.Controls.Add(Me.txtLandScape)
        Me.TabPage1.Controls.Add(Me.Label126)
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
        Me.TabPage1.Controls.Add(Me.txtOrderNumber)
        Me.TabPage1.Controls.Add(Me.txtTransport)
        Me.TabPage1.Controls.Add(Me.txtOptionalFields)
        Me.TabPage1.Controls.Add(Me.txtPageNumber)
        Me.TabPage1.Controls.Add(Me.txtInvCreationTime)
        Me.TabPage1.Controls.Add(Me.txtPrintNarration)
        Me.TabPage1.Controls.Add(Me.txtPrintChallan)
        Me.TabPage1.Controls.Add(Me.Label120)
        Me.TabPage1.Controls.Add(Me.Label118)
        Me.TabPage1.Controls.Add(Me.Label117)
        Me.TabPage1.Controls.Add(Me.Label116)
        Me.TabPage1.Controls.Add(Me.Label115)
        Me.TabPage1.Controls.Add(Me.Label114)
        Me.TabPage1.Controls.Add(Me.Label113)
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
        'txtMCAddress
        '
        Me.txtMCAddress.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtMCAddress.Location = New System.Drawing.Point(463, 454)
        Me.txtMCAddress.Name = "txtMCAddress"
        Me.txtMCAddress.Size = New System.Drawing.Size(23, 23)
        Me.txtMCAddress.TabIndex = 300028
        Me.txtMCAddress.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtMCAddress.TextControl = "N"
        Me.txtMCAddress.TextDecimalLen = 2
        Me.txtMCAddress.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtMCAddress.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtMCAddress.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtMCAddress.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtMCAddress.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtMCAddress.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtMCAddress.TextMaxLength = 0
        Me.txtMCAddress.TextPasswordChar = Nothing
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(277, 457)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(111, 16)
        Me.Label6.TabIndex = 300029
        Me.Label6.Text = "Print MC Address"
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
        Me.txtLandScape.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtLandScape.Location = New System.Drawing.Point(203, 504)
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
        Me.Label126.Location = New System.Drawing.Point(6, 505)
        Me.Label126.Name = "Label126"
        Me.Label126.Size = New System.Drawing.Size(156, 16)
        Me.Label126.TabIndex = 300026
        Me.Label126.Text = "Print in Landscape Mode"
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
        Me.txtEnableDesc2.DateGreaterFYear = DateGreaterFYear.DateAllow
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
        Me.txtEnableDesc1.DateGreaterFYear = DateGreaterFYear.DateAllow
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
        Me.txtEnableStaturary.DateGreaterFYear = DateGreaterFYear.DateAllow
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
        Me.txtEnableMobile.DateGreaterFYear = DateGreaterFYear.DateAllow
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
        Me.txtEnableAdd2.DateGreaterFYear = DateGreaterFYear.DateAllow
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
        Me.txtEnableAdd1.DateGreaterFYear = DateGreaterFYear.DateAllow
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
        Me.txtTopCenterHeading.TextListDefLocke = KPListDefault.TextListDefLock.LockFalse
        Me.txtTopCenterHeading.TextListHeight = 114
        Me.txtTopCenterHeading.Visible = False
        '
        'EnableTopRight
        '
        Me.EnableTopRight.DateGreaterFYear = DateGreaterFYear.DateAllow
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
        Me.EnableTopCenter.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.EnableTopCenter.Location = New System.Drawing.Point(620, 8)
        Me.EnableTopCenter.Name = "EnableTopCenter"
        Me.EnableTopCenter.Size = New System.Drawing.Size(23, 26)
        Me.EnableTopCenter.TabIndex = 2
        Me.EnableTopCenter.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.EnableTopCenter.TextControl = "N"
        Me.EnableTopCenter.TextDecimalLen = 2
        Me.EnableTopCenter.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.EnableTopCenter.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.EnableTopCenter.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.EnableTopCenter.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.EnableTopCenter.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.EnableTopCenter.TextLocked = CybeVia.TextLocked.LockFalse
        Me.EnableTopCenter.TextMaxLength = 0
        Me.EnableTopCenter.TextPasswordChar = Nothing
        '
        'Label85
        '
        Me.Label85.AutoSize = True
        Me.Label85.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label85.Location = New System.Drawing.Point(426, 11)
        Me.Label85.Name = "Label85"
        Me.Label85.Size = New System.Drawing.Size(180, 16)
        Me.Label85.TabIndex = 300022
        Me.Label85.Text = "Enable Top Invoice Heading"
        '
        'EnableTopLeft
        '
        Me.EnableTopLeft.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.EnableTopLeft.Location = New System.Drawing.Point(209, 11)
        Me.EnableTopLeft.Name = "EnableTopLeft"
        Me.EnableTopLeft.Size = New System.Drawing.Size(23, 26)
        Me.EnableTopLeft.TabIndex = 0
        Me.EnableTopLeft.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.EnableTopLeft.TextControl = "N"
        Me.EnableTopLeft.TextDecimalLen = 2
        Me.EnableTopLeft.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.EnableTopLeft.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.EnableTopLeft.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.EnableTopLeft.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.EnableTopLeft.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.EnableTopLeft.TextLocked = CybeVia.TextLocked.LockFalse
        Me.EnableTopLeft.TextMaxLength = 0
        Me.EnableTopLeft.TextPasswordChar = Nothing
        '
        'Label83
        '
        Me.Label83.AutoSize = True
        Me.Label83.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label83.Location = New System.Drawing.Point(15, 14)
        Me.Label83.Name = "Label83"
        Me.Label83.Size = New System.Drawing.Size(151, 16)
        Me.Label83.TabIndex = 300020
        Me.Label83.Text = "Enable Top Left Column"
        '
        'Button8
        '
        Me.Button8.Location = New System.Drawing.Point(1033, 521)
        Me.Button8.Name = "Button8"
        Me.Button8.Size = New System.Drawing.Size(93, 23)
        Me.Button8.TabIndex = 67
        Me.Button8.Text = "Next =>>"
        Me.Button8.UseVisualStyleBackColor = True
        '
        'txtOuterBox
        '
        Me.txtOuterBox.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtOuterBox.Location = New System.Drawing.Point(463, 430)
        Me.txtOuterBox.Name = "txtOuterBox"
        Me.txtOuterBox.Size = New System.Drawing.Size(23, 23)
        Me.txtOuterBox.TabIndex = 57
        Me.txtOuterBox.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtOuterBox.TextControl = "N"
        Me.txtOuterBox.TextDecimalLen = 2
        Me.txtOuterBox.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtOuterBox.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtOuterBox.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtOuterBox.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtOuterBox.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtOuterBox.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtOuterBox.TextMaxLength = 0
        Me.txtOuterBox.TextPasswordChar = Nothing
        '
        'Label72
        '
        Me.Label72.AutoSize = True
        Me.Label72.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label72.Location = New System.Drawing.Point(277, 433)
        Me.Label72.Name = "Label72"
        Me.Label72.Size = New System.Drawing.Size(95, 16)
        Me.Label72.TabIndex = 15327
        Me.Label72.Text = "Print Outer Box"
        '
        'Label105
        '
        Me.Label105.AutoSize = True
        Me.Label105.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label105.Location = New System.Drawing.Point(15, 197)
        Me.Label105.Name = "Label105"
        Me.Label105.Size = New System.Drawing.Size(106, 16)
        Me.Label105.TabIndex = 15277
        Me.Label105.Text = "Company Name"
        '
        'txtCompanyDes2
        '
        Me.txtCompanyDes2.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtCompanyDes2.Location = New System.Drawing.Point(169, 338)
        Me.txtCompanyDes2.Name = "txtCompanyDes2"
        Me.txtCompanyDes2.Size = New System.Drawing.Size(804, 24)
        Me.txtCompanyDes2.TabIndex = 43
        Me.txtCompanyDes2.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtCompanyDes2.TextControl = ""
        Me.txtCompanyDes2.TextDecimalLen = 2
        Me.txtCompanyDes2.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtCompanyDes2.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtCompanyDes2.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtCompanyDes2.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtCompanyDes2.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtCompanyDes2.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtCompanyDes2.TextMaxLength = 0
        Me.txtCompanyDes2.TextPasswordChar = Nothing
        Me.txtCompanyDes2.Visible = False
        '
        'txtCompanyDes1
        '
        Me.txtCompanyDes1.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtCompanyDes1.Location = New System.Drawing.Point(169, 314)
        Me.txtCompanyDes1.Name = "txtCompanyDes1"
        Me.txtCompanyDes1.Size = New System.Drawing.Size(804, 24)
        Me.txtCompanyDes1.TabIndex = 40
        Me.txtCompanyDes1.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtCompanyDes1.TextControl = ""
        Me.txtCompanyDes1.TextDecimalLen = 2
        Me.txtCompanyDes1.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtCompanyDes1.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtCompanyDes1.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtCompanyDes1.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtCompanyDes1.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtCompanyDes1.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtCompanyDes1.TextMaxLength = 0
        Me.txtCompanyDes1.TextPasswordChar = Nothing
        Me.txtCompanyDes1.Visible = False
        '
        'txtCompanyName
        '
        Me.txtCompanyName.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtCompanyName.Location = New System.Drawing.Point(146, 194)
        Me.txtCompanyName.Name = "txtCompanyName"
        Me.txtCompanyName.Size = New System.Drawing.Size(827, 24)
        Me.txtCompanyName.TabIndex = 21
        Me.txtCompanyName.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtCompanyName.TextControl = ""
        Me.txtCompanyName.TextDecimalLen = 2
        Me.txtCompanyName.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtCompanyName.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtCompanyName.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtCompanyName.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtCompanyName.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtCompanyName.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtCompanyName.TextMaxLength = 0
        Me.txtCompanyName.TextPasswordChar = Nothing
        '
        'txtAdd2
        '
        Me.txtAdd2.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtAdd2.Location = New System.Drawing.Point(169, 242)
        Me.txtAdd2.Name = "txtAdd2"
        Me.txtAdd2.Size = New System.Drawing.Size(804, 24)
        Me.txtAdd2.TabIndex = 27
        Me.txtAdd2.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtAdd2.TextControl = ""
        Me.txtAdd2.TextDecimalLen = 2
        Me.txtAdd2.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtAdd2.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtAdd2.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtAdd2.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtAdd2.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtAdd2.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtAdd2.TextMaxLength = 0
        Me.txtAdd2.TextPasswordChar = Nothing
        Me.txtAdd2.Visible = False
        '
        'txtAdd1
        '
        Me.txtAdd1.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtAdd1.Location = New System.Drawing.Point(169, 218)
        Me.txtAdd1.Name = "txtAdd1"
        Me.txtAdd1.Size = New System.Drawing.Size(804, 24)
        Me.txtAdd1.TabIndex = 24
        Me.txtAdd1.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtAdd1.TextControl = ""
        Me.txtAdd1.TextDecimalLen = 2
        Me.txtAdd1.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtAdd1.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtAdd1.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtAdd1.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtAdd1.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtAdd1.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtAdd1.TextMaxLength = 0
        Me.txtAdd1.TextPasswordChar = Nothing
        Me.txtAdd1.Visible = False
        '
        'txtMobile
        '
        Me.txtMobile.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtMobile.Location = New System.Drawing.Point(169, 266)
        Me.txtMobile.Name = "txtMobile"
        Me.txtMobile.Size = New System.Drawing.Size(804, 24)
        Me.txtMobile.TabIndex = 34
        Me.txtMobile.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtMobile.TextControl = ""
        Me.txtMobile.TextDecimalLen = 2
        Me.txtMobile.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtMobile.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtMobile.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtMobile.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtMobile.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtMobile.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtMobile.TextMaxLength = 0
        Me.txtMobile.TextPasswordChar = Nothing
        Me.txtMobile.Visible = False
        '
        'txtStaturaryDetails
        '
        Me.txtStaturaryDetails.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtStaturaryDetails.Location = New System.Drawing.Point(169, 290)
        Me.txtStaturaryDetails.Name = "txtStaturaryDetails"
        Me.txtStaturaryDetails.Size = New System.Drawing.Size(804, 24)
        Me.txtStaturaryDetails.TabIndex = 37
        Me.txtStaturaryDetails.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtStaturaryDetails.TextControl = ""
        Me.txtStaturaryDetails.TextDecimalLen = 2
        Me.txtStaturaryDetails.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtStaturaryDetails.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtStaturaryDetails.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtStaturaryDetails.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtStaturaryDetails.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtStaturaryDetails.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtStaturaryDetails.TextMaxLength = 0
        Me.txtStaturaryDetails.TextPasswordChar = Nothing
        Me.txtStaturaryDetails.Visible = False
        '
        'txtTopLeftCaption
        '
        Me.txtTopLeftCaption.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtTopLeftCaption.Location = New System.Drawing.Point(86, 54)
        Me.txtTopLeftCaption.Name = "txtTopLeftCaption"
        Me.txtTopLeftCaption.Size = New System.Drawing.Size(327, 24)
        Me.txtTopLeftCaption.TabIndex = 1
        Me.txtTopLeftCaption.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtTopLeftCaption.TextControl = ""
        Me.txtTopLeftCaption.TextDecimalLen = 2
        Me.txtTopLeftCaption.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtTopLeftCaption.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtTopLeftCaption.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtTopLeftCaption.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtTopLeftCaption.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtTopLeftCaption.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtTopLeftCaption.TextMaxLength = 40
        Me.txtTopLeftCaption.TextPasswordChar = Nothing
        '
        'txtFixedTax
        '
        Me.txtFixedTax.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtFixedTax.Location = New System.Drawing.Point(567, 54)
        Me.txtFixedTax.Name = "txtFixedTax"
        Me.txtFixedTax.Size = New System.Drawing.Size(157, 23)
        Me.txtFixedTax.TabIndex = 4
        Me.txtFixedTax.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtFixedTax.TextControl = ""
        Me.txtFixedTax.TextDecimalLen = 2
        Me.txtFixedTax.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtFixedTax.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtFixedTax.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtFixedTax.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtFixedTax.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtFixedTax.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtFixedTax.TextMaxLength = 0
        Me.txtFixedTax.TextPasswordChar = Nothing
        Me.txtFixedTax.Visible = False
        '
        'txtInvcopytype
        '
        Me.txtInvcopytype.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtInvcopytype.Location = New System.Drawing.Point(893, 51)
        Me.txtInvcopytype.Name = "txtInvcopytype"
        Me.txtInvcopytype.Size = New System.Drawing.Size(23, 26)
        Me.txtInvcopytype.TabIndex = 6
        Me.txtInvcopytype.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtInvcopytype.TextControl = "N"
        Me.txtInvcopytype.TextDecimalLen = 2
        Me.txtInvcopytype.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtInvcopytype.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtInvcopytype.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtInvcopytype.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtInvcopytype.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtInvcopytype.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtInvcopytype.TextMaxLength = 0
        Me.txtInvcopytype.TextPasswordChar = Nothing
        '
        'cmdCopyType
        '
        Me.cmdCopyType.Location = New System.Drawing.Point(919, 49)
        Me.cmdCopyType.Name = "cmdCopyType"
        Me.cmdCopyType.Size = New System.Drawing.Size(70, 25)
        Me.cmdCopyType.TabIndex = 7
        Me.cmdCopyType.Text = "Config"
        Me.cmdCopyType.UseVisualStyleBackColor = True
        Me.cmdCopyType.Visible = False
        '
        'cmdFontStyle1
        '
        Me.cmdFontStyle1.Location = New System.Drawing.Point(1012, 50)
        Me.cmdFontStyle1.Name = "cmdFontStyle1"
        Me.cmdFontStyle1.Size = New System.Drawing.Size(70, 25)
        Me.cmdFontStyle1.TabIndex = 8
        Me.cmdFontStyle1.Text = "Font Style"
        Me.cmdFontStyle1.UseVisualStyleBackColor = True
        '
        'txtTopLogoLeft
        '
        Me.txtTopLogoLeft.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtTopLogoLeft.Location = New System.Drawing.Point(203, 99)
        Me.txtTopLogoLeft.Name = "txtTopLogoLeft"
        Me.txtTopLogoLeft.Size = New System.Drawing.Size(23, 26)
        Me.txtTopLogoLeft.TabIndex = 9
        Me.txtTopLogoLeft.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtTopLogoLeft.TextControl = "N"
        Me.txtTopLogoLeft.TextDecimalLen = 2
        Me.txtTopLogoLeft.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtTopLogoLeft.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtTopLogoLeft.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtTopLogoLeft.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtTopLogoLeft.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtTopLogoLeft.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtTopLogoLeft.TextMaxLength = 0
        Me.txtTopLogoLeft.TextPasswordChar = Nothing
        '
        'txtLogoPath1
        '
        Me.txtLogoPath1.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtLogoPath1.Location = New System.Drawing.Point(239, 100)
        Me.txtLogoPath1.Name = "txtLogoPath1"
        InitializeComponentPart2()
        InitializeComponentPart3()
        InitializeComponentPart4()
        InitializeComponentPart5()
        InitializeComponentPart6()
    End Sub

End Class
