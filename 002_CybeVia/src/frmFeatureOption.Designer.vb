Partial Class frmFeatureOption
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.cmdSave = New System.Windows.Forms.Button()
        Me.cmdQuit = New System.Windows.Forms.Button()
        Me.TabGST = New System.Windows.Forms.TabPage()
        Me.TabControl3 = New System.Windows.Forms.TabControl()
        Me.TabPage6 = New System.Windows.Forms.TabPage()
        Me.txtTIN = New CybeVia.KPTextBox()
        Me.Label191 = New System.Windows.Forms.Label()
        Me.Label192 = New System.Windows.Forms.Label()
        Me.txtReturnFillFeq = New CybeVia.KPListDefault()
        Me.txtMinDigitHsnNo = New CybeVia.KPTextBox()
        Me.CmdB2C = New System.Windows.Forms.Button()
        Me.Label185 = New System.Windows.Forms.Label()
        Me.txtEnableB2CQRCode = New CybeVia.KPTextBox()
        Me.CmdEInvoice = New System.Windows.Forms.Button()
        Me.CmdEWayBill = New System.Windows.Forms.Button()
        Me.Label184 = New System.Windows.Forms.Label()
        Me.txtEnableEInvoice = New CybeVia.KPTextBox()
        Me.Label183 = New System.Windows.Forms.Label()
        Me.txtEnableEwaybill = New CybeVia.KPTextBox()
        Me.Button16 = New System.Windows.Forms.Button()
        Me.Button19 = New System.Windows.Forms.Button()
        Me.lblAcess = New System.Windows.Forms.Label()
        Me.lblCess = New System.Windows.Forms.Label()
        Me.Label102 = New System.Windows.Forms.Label()
        Me.Label103 = New System.Windows.Forms.Label()
        Me.Label104 = New System.Windows.Forms.Label()
        Me.Label105 = New System.Windows.Forms.Label()
        Me.Label101 = New System.Windows.Forms.Label()
        Me.Label100 = New System.Windows.Forms.Label()
        Me.Label99 = New System.Windows.Forms.Label()
        Me.txtDealer = New CybeVia.KPListDefault()
        Me.txtGSType = New CybeVia.KPListDefault()
        Me.txtACessCaption = New CybeVia.KPTextBox()
        Me.txtCessCaption = New CybeVia.KPTextBox()
        Me.txtGSTIN = New CybeVia.KPTextBox()
        Me.txtEnableAddCess = New CybeVia.KPTextBox()
        Me.txtEnableCess = New CybeVia.KPTextBox()
        Me.txtEnableGST = New CybeVia.KPTextBox()
        Me.txtEnableInvRemovalDate = New CybeVia.KPTextBox()
        Me.TabTDSTCS = New System.Windows.Forms.TabPage()
        Me.TabControl4 = New System.Windows.Forms.TabControl()
        Me.TabPage5 = New System.Windows.Forms.TabPage()
        Me.Button15 = New System.Windows.Forms.Button()
        Me.txtCompState = New CybeVia.KPListBox()
        Me.txtCompPayeeCategory = New CybeVia.KPListDefault()
        Me.txtCompAltMobNo = New CybeVia.KPTextBox()
        Me.txtCompAltEmail = New CybeVia.KPTextBox()
        Me.txtCompAltTelNo = New CybeVia.KPTextBox()
        Me.txtCompAltSTDCode = New CybeVia.KPTextBox()
        Me.txtCompMobNo = New CybeVia.KPTextBox()
        Me.Button14 = New System.Windows.Forms.Button()
        Me.txtCompEmail = New CybeVia.KPTextBox()
        Me.txtCompTelNo = New CybeVia.KPTextBox()
        Me.txtCompSTDCode = New CybeVia.KPTextBox()
        Me.txtCompPincode = New CybeVia.KPTextBox()
        Me.txtCompDistrict = New CybeVia.KPTextBox()
        Me.txtCompLocation = New CybeVia.KPTextBox()
        Me.txtCompLane = New CybeVia.KPTextBox()
        Me.txtCompBuilding = New CybeVia.KPTextBox()
        Me.txtCompFlatNo = New CybeVia.KPTextBox()
        Me.txtCompTDSCircle = New CybeVia.KPTextBox()
        Me.txtCompTANNo = New CybeVia.KPTextBox()
        Me.Label150 = New System.Windows.Forms.Label()
        Me.Label151 = New System.Windows.Forms.Label()
        Me.Label152 = New System.Windows.Forms.Label()
        Me.Label153 = New System.Windows.Forms.Label()
        Me.Label154 = New System.Windows.Forms.Label()
        Me.Label155 = New System.Windows.Forms.Label()
        Me.Label156 = New System.Windows.Forms.Label()
        Me.Label157 = New System.Windows.Forms.Label()
        Me.Label158 = New System.Windows.Forms.Label()
        Me.Label159 = New System.Windows.Forms.Label()
        Me.Label160 = New System.Windows.Forms.Label()
        Me.Label161 = New System.Windows.Forms.Label()
        Me.Label162 = New System.Windows.Forms.Label()
        Me.Label163 = New System.Windows.Forms.Label()
        Me.Label164 = New System.Windows.Forms.Label()
        Me.Label123 = New System.Windows.Forms.Label()
        Me.Label124 = New System.Windows.Forms.Label()
        Me.Label125 = New System.Windows.Forms.Label()
        Me.TabPage7 = New System.Windows.Forms.TabPage()
        Me.Button22 = New System.Windows.Forms.Button()
        Me.Button20 = New System.Windows.Forms.Button()
        Me.Label149 = New System.Windows.Forms.Label()
        Me.Label148 = New System.Windows.Forms.Label()
        Me.Label147 = New System.Windows.Forms.Label()
        Me.Label146 = New System.Windows.Forms.Label()
        Me.Label145 = New System.Windows.Forms.Label()
        Me.Label144 = New System.Windows.Forms.Label()
        Me.Label143 = New System.Windows.Forms.Label()
        Me.Label142 = New System.Windows.Forms.Label()
        Me.Label141 = New System.Windows.Forms.Label()
        Me.Label136 = New System.Windows.Forms.Label()
        Me.Label137 = New System.Windows.Forms.Label()
        Me.Label138 = New System.Windows.Forms.Label()
        Me.Label139 = New System.Windows.Forms.Label()
        Me.Label140 = New System.Windows.Forms.Label()
        Me.Label131 = New System.Windows.Forms.Label()
        Me.Label132 = New System.Windows.Forms.Label()
        Me.Label133 = New System.Windows.Forms.Label()
        Me.Label134 = New System.Windows.Forms.Label()
        Me.Label135 = New System.Windows.Forms.Label()
        Me.txtResPerState = New CybeVia.KPListBox()
        Me.txtResPerAltMobNo = New CybeVia.KPTextBox()
        Me.txtResPerAltEmail = New CybeVia.KPTextBox()
        Me.txtResPerAltTelNo = New CybeVia.KPTextBox()
        Me.txtResPerAltSTDCode = New CybeVia.KPTextBox()
        Me.txtResPerMobNo = New CybeVia.KPTextBox()
        Me.txtResPerEmail = New CybeVia.KPTextBox()
        Me.txtResPerTelNo = New CybeVia.KPTextBox()
        Me.txtResPerSTDCode = New CybeVia.KPTextBox()
        Me.txtResPerPincode = New CybeVia.KPTextBox()
        Me.txtResPerDistrict = New CybeVia.KPTextBox()
        Me.txtResPerLocation = New CybeVia.KPTextBox()
        Me.txtResPerLane = New CybeVia.KPTextBox()
        Me.txtResPerBuilding = New CybeVia.KPTextBox()
        Me.txtResPerFlatNo = New CybeVia.KPTextBox()
        Me.txtResPerPANNo = New CybeVia.KPTextBox()
        Me.txtResPerDesignation = New CybeVia.KPTextBox()
        Me.txtResPerSOWODO = New CybeVia.KPTextBox()
        Me.txtResPerName = New CybeVia.KPTextBox()
        Me.TabPage8 = New System.Windows.Forms.TabPage()
        Me.Button21 = New System.Windows.Forms.Button()
        Me.Label127 = New System.Windows.Forms.Label()
        Me.Label126 = New System.Windows.Forms.Label()
        Me.Button13 = New System.Windows.Forms.Button()
        Me.txtEnableTDSTCSAmt = New CybeVia.KPTextBox()
        Me.txtRoundOffType = New CybeVia.KPListDefault()
        Me.txtEnableTDSDutyAmt = New CybeVia.KPTextBox()
        Me.Label122 = New System.Windows.Forms.Label()
        Me.Label121 = New System.Windows.Forms.Label()
        Me.Label120 = New System.Windows.Forms.Label()
        Me.txtTDSCaption = New CybeVia.KPTextBox()
        Me.txtEnableTCS = New CybeVia.KPTextBox()
        Me.txtEnableTDS = New CybeVia.KPTextBox()
        Me.TabGeneral = New System.Windows.Forms.TabPage()
        Me.cmdVchCaption = New System.Windows.Forms.Button()
        Me.Label129 = New System.Windows.Forms.Label()
        Me.Label110 = New System.Windows.Forms.Label()
        Me.Label38 = New System.Windows.Forms.Label()
        Me.Button11 = New System.Windows.Forms.Button()
        Me.Button12 = New System.Windows.Forms.Button()
        Me.Label79 = New System.Windows.Forms.Label()
        Me.Label78 = New System.Windows.Forms.Label()
        Me.Label73 = New System.Windows.Forms.Label()
        Me.Label74 = New System.Windows.Forms.Label()
        Me.Label75 = New System.Windows.Forms.Label()
        Me.Label76 = New System.Windows.Forms.Label()
        Me.Label77 = New System.Windows.Forms.Label()
        Me.Label72 = New System.Windows.Forms.Label()
        Me.Label71 = New System.Windows.Forms.Label()
        Me.Label70 = New System.Windows.Forms.Label()
        Me.Label69 = New System.Windows.Forms.Label()
        Me.Label68 = New System.Windows.Forms.Label()
        Me.Label67 = New System.Windows.Forms.Label()
        Me.Label65 = New System.Windows.Forms.Label()
        Me.Button10 = New System.Windows.Forms.Button()
        Me.Label61 = New System.Windows.Forms.Label()
        Me.txtEnableRemarkModCancel = New CybeVia.KPTextBox()
        Me.txtEnableAccVchImg = New CybeVia.KPTextBox()
        Me.txtEnableNotesVchMast = New CybeVia.KPTextBox()
        Me.KpListIntelligentSearch = New CybeVia.KPListDefault()
        Me.KpListExportedFile = New CybeVia.KPListDefault()
        Me.txtEnableMastEndofList = New CybeVia.KPTextBox()
        Me.txtEnableChangeVchCaption = New CybeVia.KPTextBox()
        Me.txtUserDetailVchMast = New CybeVia.KPTextBox()
        Me.txtEnableBindDataHDD = New CybeVia.KPTextBox()
        Me.txtEnableVchAudit = New CybeVia.KPTextBox()
        Me.txtEnableShowVchAudit = New CybeVia.KPTextBox()
        Me.txtEnableThoughtDay = New CybeVia.KPTextBox()
        Me.txtEnableUserImageSign = New CybeVia.KPTextBox()
        Me.txtEnableTrackingNo = New CybeVia.KPTextBox()
        Me.txtEnablePrintSaleDupCopy = New CybeVia.KPTextBox()
        Me.txtEnableDataAuditTrial = New CybeVia.KPTextBox()
        Me.TabDefault = New System.Windows.Forms.TabPage()
        Me.Label197 = New System.Windows.Forms.Label()
        Me.Label187 = New System.Windows.Forms.Label()
        Me.BGImage = New System.Windows.Forms.PictureBox()
        Me.Button23 = New System.Windows.Forms.Button()
        Me.Label182 = New System.Windows.Forms.Label()
        Me.AccImage = New System.Windows.Forms.PictureBox()
        Me.cmdBrowse = New System.Windows.Forms.Button()
        Me.Label118 = New System.Windows.Forms.Label()
        Me.Label98 = New System.Windows.Forms.Label()
        Me.Label95 = New System.Windows.Forms.Label()
        Me.Label96 = New System.Windows.Forms.Label()
        Me.Label97 = New System.Windows.Forms.Label()
        Me.Label94 = New System.Windows.Forms.Label()
        Me.Label93 = New System.Windows.Forms.Label()
        Me.Label92 = New System.Windows.Forms.Label()
        Me.Label91 = New System.Windows.Forms.Label()
        Me.lblState = New System.Windows.Forms.Label()
        Me.lblCountry = New System.Windows.Forms.Label()
        Me.Label85 = New System.Windows.Forms.Label()
        Me.lblCurChar = New System.Windows.Forms.Label()
        Me.Label86 = New System.Windows.Forms.Label()
        Me.Label87 = New System.Windows.Forms.Label()
        Me.Label88 = New System.Windows.Forms.Label()
        Me.Label89 = New System.Windows.Forms.Label()
        Me.Label90 = New System.Windows.Forms.Label()
        Me.Button8 = New System.Windows.Forms.Button()
        Me.Button9 = New System.Windows.Forms.Button()
        Me.txtIRDNorm = New CybeVia.KPListDefault()
        Me.txtCurrDecPlace = New CybeVia.KPTextBox()
        Me.txtCompanyBGLogo = New CybeVia.KPTextBox()
        Me.txtEnableBGLogo = New CybeVia.KPTextBox()
        Me.txtDateFormat = New CybeVia.KPListDefault()
        Me.txtDateSeparator = New CybeVia.KPListDefault()
        Me.txtSymbol = New CybeVia.KPTextBox()
        Me.txtCurrency = New CybeVia.KPTextBox()
        Me.txtSubCurrency = New CybeVia.KPTextBox()
        Me.txtFontcur = New CybeVia.KPTextBox()
        Me.txtCurChar = New CybeVia.KPTextBox()
        Me.txtCurrFormat = New CybeVia.KPListDefault()
        Me.txtSkipCurrencySeprator = New CybeVia.KPTextBox()
        Me.txtTimeFormat = New CybeVia.KPListDefault()
        Me.txtCountry = New CybeVia.KPListBox()
        Me.txtState = New CybeVia.KPListBox()
        Me.txtCompanyLogo = New CybeVia.KPTextBox()
        Me.txtEnableCompLogo = New CybeVia.KPTextBox()
        Me.txtEnableLogoReports = New CybeVia.KPTextBox()
        Me.TabInventory = New System.Windows.Forms.TabPage()
        Me.TabControl2 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.txtEnableSkipItmPriceMod = New CybeVia.KPTextBox()
        Me.txtItemTrackingNo = New CybeVia.KPTextBox()
        Me.txtBaseOn = New CybeVia.KPListDefault()
        Me.Label194 = New System.Windows.Forms.Label()
        Me.Label195 = New System.Windows.Forms.Label()
        Me.txtEnablePartyWiseItemList = New CybeVia.KPTextBox()
        Me.Label193 = New System.Windows.Forms.Label()
        Me.txtSchemesType = New CybeVia.KPListDefault()
        Me.txtEnableSchemes = New CybeVia.KPTextBox()
        Me.Label186 = New System.Windows.Forms.Label()
        Me.txtStkValue = New CybeVia.KPListDefault()
        Me.txtStkAccTag = New CybeVia.KPListDefault()
        Me.txtSalePurTag = New CybeVia.KPListDefault()
        Me.txtItemSizeSelect = New CybeVia.KPListDefault()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.txtEnableMaintanMCWiseStock = New CybeVia.KPTextBox()
        Me.txtEnableAccPureInv = New CybeVia.KPTextBox()
        Me.txtEnableItemCat = New CybeVia.KPTextBox()
        Me.txtEnableMaintainDrugLic = New CybeVia.KPTextBox()
        Me.cmdCalSalePurcPrice = New System.Windows.Forms.Button()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.txtEnableCalSaleFromPurchPrice = New CybeVia.KPTextBox()
        Me.CmdBin = New System.Windows.Forms.Button()
        Me.Label114 = New System.Windows.Forms.Label()
        Me.txtEnableBin = New CybeVia.KPTextBox()
        Me.cmdItemAutoAlias = New System.Windows.Forms.Button()
        Me.EnableItmAlias = New CybeVia.KPTextBox()
        Me.Label111 = New System.Windows.Forms.Label()
        Me.txtEnableBatchWise = New CybeVia.KPTextBox()
        Me.Label84 = New System.Windows.Forms.Label()
        Me.txtShowNumberPurchase = New CybeVia.KPTextBox()
        Me.txtShowNumberSale = New CybeVia.KPTextBox()
        Me.Label43 = New System.Windows.Forms.Label()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.cmdAccPureInv = New System.Windows.Forms.Button()
        Me.cmdMultiGodown = New System.Windows.Forms.Button()
        Me.txtEnableMultiGodown = New CybeVia.KPTextBox()
        Me.Label63 = New System.Windows.Forms.Label()
        Me.txtEnableShowBalTillVchDate = New CybeVia.KPTextBox()
        Me.cmdMRPWise = New System.Windows.Forms.Button()
        Me.cmdSerialNoWise = New System.Windows.Forms.Button()
        Me.cmdBatchWise = New System.Windows.Forms.Button()
        Me.cmdParameter = New System.Windows.Forms.Button()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.Label53 = New System.Windows.Forms.Label()
        Me.Label56 = New System.Windows.Forms.Label()
        Me.Label57 = New System.Windows.Forms.Label()
        Me.txtEnableItmCurrBalVch = New CybeVia.KPTextBox()
        Me.Label40 = New System.Windows.Forms.Label()
        Me.Label41 = New System.Windows.Forms.Label()
        Me.Label42 = New System.Windows.Forms.Label()
        Me.Label59 = New System.Windows.Forms.Label()
        Me.Label54 = New System.Windows.Forms.Label()
        Me.txtEnableAddExpVchWise = New CybeVia.KPTextBox()
        Me.Label44 = New System.Windows.Forms.Label()
        Me.txtEnableShowLastTransPurchase = New CybeVia.KPTextBox()
        Me.txtEnableFreeQty = New CybeVia.KPTextBox()
        Me.txtEnableAllowPurRet = New CybeVia.KPTextBox()
        Me.Label52 = New System.Windows.Forms.Label()
        Me.Label37 = New System.Windows.Forms.Label()
        Me.Label36 = New System.Windows.Forms.Label()
        Me.Label51 = New System.Windows.Forms.Label()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.Label50 = New System.Windows.Forms.Label()
        Me.txtEnableMRPWise = New CybeVia.KPTextBox()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.Label47 = New System.Windows.Forms.Label()
        Me.txtEnableParameter = New CybeVia.KPTextBox()
        Me.txtEnableAllowSRet = New CybeVia.KPTextBox()
        Me.txtEnableSeparateBillQty = New CybeVia.KPTextBox()
        Me.txtEnableSerialNoWise = New CybeVia.KPTextBox()
        Me.Label46 = New System.Windows.Forms.Label()
        Me.Label45 = New System.Windows.Forms.Label()
        Me.Label49 = New System.Windows.Forms.Label()
        Me.txtEnableShowLastTransSale = New CybeVia.KPTextBox()
        Me.txtEnableSepStkValuation = New CybeVia.KPTextBox()
        Me.txtEnableStkUpdDual = New CybeVia.KPTextBox()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.Label173 = New System.Windows.Forms.Label()
        Me.Label171 = New System.Windows.Forms.Label()
        Me.Label83 = New System.Windows.Forms.Label()
        Me.CmdBudleId = New System.Windows.Forms.Button()
        Me.Label128 = New System.Windows.Forms.Label()
        Me.Label116 = New System.Windows.Forms.Label()
        Me.Label115 = New System.Windows.Forms.Label()
        Me.Label113 = New System.Windows.Forms.Label()
        Me.Label112 = New System.Windows.Forms.Label()
        Me.Label81 = New System.Windows.Forms.Label()
        Me.Button4 = New System.Windows.Forms.Button()
        Me.Button5 = New System.Windows.Forms.Button()
        Me.cmdBrowseItm = New System.Windows.Forms.Button()
        Me.lblitmFolder = New System.Windows.Forms.Label()
        Me.Label66 = New System.Windows.Forms.Label()
        Me.lblSubQtyUnitDec = New System.Windows.Forms.Label()
        Me.Label39 = New System.Windows.Forms.Label()
        Me.lblAltQtyUnitDec = New System.Windows.Forms.Label()
        Me.Label58 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtEnableItemWisePenMRN = New CybeVia.KPTextBox()
        Me.txtEnableItemWisePenDel = New CybeVia.KPTextBox()
        Me.txtImageBasis = New CybeVia.KPListDefault()
        Me.txtPriceDecimalPlace = New CybeVia.KPTextBox()
        Me.txtEnableAddCostFactor = New CybeVia.KPTextBox()
        Me.txtEnableAllocateAddExpense = New CybeVia.KPTextBox()
        Me.txtEnableBundle = New CybeVia.KPTextBox()
        Me.txtEnableItmVchImg = New CybeVia.KPTextBox()
        Me.txtEnableHideConFactor = New CybeVia.KPTextBox()
        Me.txtItmImgFloder = New CybeVia.KPTextBox()
        Me.txtEnableItmImg = New CybeVia.KPTextBox()
        Me.txtEnablePartyWise = New CybeVia.KPTextBox()
        Me.txtEnableAllPurToItem = New CybeVia.KPTextBox()
        Me.txtItmWiseDiscDecimalPlace = New CybeVia.KPTextBox()
        Me.txtEnableAltUnit = New CybeVia.KPTextBox()
        Me.txtSubQtyDecimal = New CybeVia.KPTextBox()
        Me.txtQtyDecimal = New CybeVia.KPTextBox()
        Me.txtEnableSubUnit = New CybeVia.KPTextBox()
        Me.txtAltQtyCon = New CybeVia.KPTextBox()
        Me.KpGroup1 = New CybeVia.KPGroup()
        Me.TabPage4 = New System.Windows.Forms.TabPage()
        Me.txtEnableSaleMarkStruc = New CybeVia.KPTextBox()
        Me.txtEnablePurcMarkStruc = New CybeVia.KPTextBox()
        Me.txtEnableNotional = New CybeVia.KPTextBox()
        Me.txtEnableDateWiseItmPricing = New CybeVia.KPTextBox()
        Me.txtSaleDiscStruc = New CybeVia.KPListDefault()
        Me.txtPurcDiscStruc = New CybeVia.KPListDefault()
        Me.txtSaleMarkStruc = New CybeVia.KPListDefault()
        Me.txtPurcMarkStruc = New CybeVia.KPListDefault()
        Me.Label201 = New System.Windows.Forms.Label()
        Me.Label200 = New System.Windows.Forms.Label()
        Me.Label199 = New System.Windows.Forms.Label()
        Me.txtEnablePurcDiscStruc = New CybeVia.KPTextBox()
        Me.Label198 = New System.Windows.Forms.Label()
        Me.txtEnableSaleDiscStruc = New CybeVia.KPTextBox()
        Me.Label55 = New System.Windows.Forms.Label()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.RadioButton2 = New System.Windows.Forms.RadioButton()
        Me.PurModeMarkDefMaster = New System.Windows.Forms.RadioButton()
        Me.PurSameMarkPartySameItem = New System.Windows.Forms.RadioButton()
        Me.PurPartyMarkItemWise = New System.Windows.Forms.RadioButton()
        Me.PurAnyMarkPartySameItem = New System.Windows.Forms.RadioButton()
        Me.GroupBox6 = New System.Windows.Forms.GroupBox()
        Me.RadioButton1 = New System.Windows.Forms.RadioButton()
        Me.SaleModeMarkDefMaster = New System.Windows.Forms.RadioButton()
        Me.SaleSameMarkPartySameItem = New System.Windows.Forms.RadioButton()
        Me.SalePartyMarkItemWise = New System.Windows.Forms.RadioButton()
        Me.SaleAnyMarkPartySameItem = New System.Windows.Forms.RadioButton()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.RadioButton4 = New System.Windows.Forms.RadioButton()
        Me.PurModeDiscDefMaster = New System.Windows.Forms.RadioButton()
        Me.PurSameDiscPartySameItem = New System.Windows.Forms.RadioButton()
        Me.PurPartyDiscItemWise = New System.Windows.Forms.RadioButton()
        Me.PurAnyDiscPartySameItem = New System.Windows.Forms.RadioButton()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.RadioButton3 = New System.Windows.Forms.RadioButton()
        Me.SaleModeDiscDefMaster = New System.Windows.Forms.RadioButton()
        Me.SaleSameDiscPartySameItem = New System.Windows.Forms.RadioButton()
        Me.SalePartyDiscItemWise = New System.Windows.Forms.RadioButton()
        Me.SaleAnyDiscPartySameItem = New System.Windows.Forms.RadioButton()
        Me.Label117 = New System.Windows.Forms.Label()
        Me.Label119 = New System.Windows.Forms.Label()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.txtPurcMultiPriceList = New CybeVia.KPListDefault()
        Me.cmdPurMultiple = New System.Windows.Forms.Button()
        Me.PurPriceMultpleList = New System.Windows.Forms.RadioButton()
        Me.PurModePriceDefMaster = New System.Windows.Forms.RadioButton()
        Me.PurSamePricePartySameItem = New System.Windows.Forms.RadioButton()
        Me.PurAnyPricePartySameItem = New System.Windows.Forms.RadioButton()
        Me.PurPartyPriceItemWise = New System.Windows.Forms.RadioButton()
        Me.Button17 = New System.Windows.Forms.Button()
        Me.Button18 = New System.Windows.Forms.Button()
        Me.Label108 = New System.Windows.Forms.Label()
        Me.Label60 = New System.Windows.Forms.Label()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.txtSaleMultiPriceList = New CybeVia.KPListDefault()
        Me.cmdSaleMultiple = New System.Windows.Forms.Button()
        Me.SalePriceMultpleList = New System.Windows.Forms.RadioButton()
        Me.SaleModePriceDefMaster = New System.Windows.Forms.RadioButton()
        Me.SaleSamePricePartySameItem = New System.Windows.Forms.RadioButton()
        Me.SaleAnyPricePartySameItem = New System.Windows.Forms.RadioButton()
        Me.SalePartyPriceItemWise = New System.Windows.Forms.RadioButton()
        Me.txtEnablePurPrice = New CybeVia.KPTextBox()
        Me.txtEnableSaleprice = New CybeVia.KPTextBox()
        Me.txtEnableMarkup = New CybeVia.KPTextBox()
        Me.txtEnableDiscount = New CybeVia.KPTextBox()
        Me.TabAccounts = New System.Windows.Forms.TabPage()
        Me.txtCompanyFSSAINo = New CybeVia.KPTextBox()
        Me.Label190 = New System.Windows.Forms.Label()
        Me.txtEnableFSSAINo = New CybeVia.KPTextBox()
        Me.Label189 = New System.Windows.Forms.Label()
        Me.txtEnableBillByBill = New CybeVia.KPTextBox()
        Me.txtEnableCreditLimit = New CybeVia.KPTextBox()
        Me.txtEnableSalesMan = New CybeVia.KPTextBox()
        Me.txtEnableAccImg = New CybeVia.KPTextBox()
        Me.txtAccImageBasis = New CybeVia.KPListDefault()
        Me.txtEnableMultiCurr = New CybeVia.KPTextBox()
        Me.txtEnableAccCurrBalance = New CybeVia.KPTextBox()
        Me.txtEnableTillVchDate = New CybeVia.KPTextBox()
        Me.txtBSheetStkUpdate = New CybeVia.KPListDefault()
        Me.txtEnableAccCate = New CybeVia.KPTextBox()
        Me.txtEnableMultiContacts = New CybeVia.KPTextBox()
        Me.txtEnableChequePrint = New CybeVia.KPTextBox()
        Me.txtEnablePostDateChque = New CybeVia.KPTextBox()
        Me.txtEnableBankRecon = New CybeVia.KPTextBox()
        Me.txtEnableLedgerRec = New CybeVia.KPTextBox()
        Me.txtEnableBirthAnniversary = New CybeVia.KPTextBox()
        Me.txtEnableCompActDepr = New CybeVia.KPTextBox()
        Me.EnableAccAlias = New CybeVia.KPTextBox()
        Me.txtEnableCrBalUnderCrGrp = New CybeVia.KPTextBox()
        Me.txtEnableDrBalUnderDrGrp = New CybeVia.KPTextBox()
        Me.txtEnableBudgets = New CybeVia.KPTextBox()
        Me.txtEnableCostCentre = New CybeVia.KPTextBox()
        Me.txtEnableSelnoviaSettNonAccVch = New CybeVia.KPTextBox()
        Me.Label172 = New System.Windows.Forms.Label()
        Me.CmdAccDiscount = New System.Windows.Forms.Button()
        Me.CmdAccInterest = New System.Windows.Forms.Button()
        Me.Label168 = New System.Windows.Forms.Label()
        Me.cmdCostCenter = New System.Windows.Forms.Button()
        Me.Label165 = New System.Windows.Forms.Label()
        Me.Label130 = New System.Windows.Forms.Label()
        Me.cmdAutoAlias = New System.Windows.Forms.Button()
        Me.Label109 = New System.Windows.Forms.Label()
        Me.Label107 = New System.Windows.Forms.Label()
        Me.txtGPPercent = New CybeVia.KPTextBox()
        Me.Label106 = New System.Windows.Forms.Label()
        Me.cmdMultiCurr = New System.Windows.Forms.Button()
        Me.Label82 = New System.Windows.Forms.Label()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.cmdBrowseAcc = New System.Windows.Forms.Button()
        Me.txtAccImgFloder = New CybeVia.KPTextBox()
        Me.lblAccFolder = New System.Windows.Forms.Label()
        Me.Label64 = New System.Windows.Forms.Label()
        Me.Label62 = New System.Windows.Forms.Label()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.cmdSalesMan = New System.Windows.Forms.Button()
        Me.cmdCrdLmt = New System.Windows.Forms.Button()
        Me.cmdBillByBill = New System.Windows.Forms.Button()
        Me.txtEnableAccDiscRate = New CybeVia.KPTextBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.txtEnableAccIntrestRate = New CybeVia.KPTextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.KpGroup2 = New CybeVia.KPGroup()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabAdvanceInvMod = New System.Windows.Forms.TabPage()
        Me.Label196 = New System.Windows.Forms.Label()
        Me.Label174 = New System.Windows.Forms.Label()
        Me.CmdManuf = New System.Windows.Forms.Button()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.cmdJobWorkOut = New System.Windows.Forms.Button()
        Me.cmdJobWorkIn = New System.Windows.Forms.Button()
        Me.Label170 = New System.Windows.Forms.Label()
        Me.Label169 = New System.Windows.Forms.Label()
        Me.cmdPurchaseChallan = New System.Windows.Forms.Button()
        Me.Label167 = New System.Windows.Forms.Label()
        Me.cmdPurchaseOrder = New System.Windows.Forms.Button()
        Me.Label166 = New System.Windows.Forms.Label()
        Me.cmdPurchaseQuotation = New System.Windows.Forms.Button()
        Me.Label80 = New System.Windows.Forms.Label()
        Me.Button6 = New System.Windows.Forms.Button()
        Me.Button7 = New System.Windows.Forms.Button()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.cmdSaleChallan = New System.Windows.Forms.Button()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.cmdSaleOrder = New System.Windows.Forms.Button()
        Me.Label48 = New System.Windows.Forms.Label()
        Me.cmdSaleQuotation = New System.Windows.Forms.Button()
        Me.TxtEnableCLP = New CybeVia.KPTextBox()
        Me.txtEnablePackingList = New CybeVia.KPTextBox()
        Me.txtEnableManufacture = New CybeVia.KPTextBox()
        Me.txtStkJournalSeries = New CybeVia.KPListBox()
        Me.txtEnableJobWorkOutSide = New CybeVia.KPTextBox()
        Me.txtEnablePurChallan = New CybeVia.KPTextBox()
        Me.txtEnablePOProcess = New CybeVia.KPTextBox()
        Me.txtEnablePurchaseQuotation = New CybeVia.KPTextBox()
        Me.txtEnableStockJournalEntry = New CybeVia.KPTextBox()
        Me.txtEnablePendingMIRec = New CybeVia.KPTextBox()
        Me.txtEnableQuotation = New CybeVia.KPTextBox()
        Me.txtEnableSOProcess = New CybeVia.KPTextBox()
        Me.txtEnableSalePurChallan = New CybeVia.KPTextBox()
        Me.txtEnableJobWork = New CybeVia.KPTextBox()
        Me.TabERP = New System.Windows.Forms.TabPage()
        Me.CmdMastFilter = New System.Windows.Forms.Button()
        Me.CmdSeriesFilter = New System.Windows.Forms.Button()
        Me.CmdJobCard = New System.Windows.Forms.Button()
        Me.Label188 = New System.Windows.Forms.Label()
        Me.cmdVchApproval = New System.Windows.Forms.Button()
        Me.cmdMasterApproval = New System.Windows.Forms.Button()
        Me.Label181 = New System.Windows.Forms.Label()
        Me.Label180 = New System.Windows.Forms.Label()
        Me.Label179 = New System.Windows.Forms.Label()
        Me.Label178 = New System.Windows.Forms.Label()
        Me.CmdICSystem = New System.Windows.Forms.Button()
        Me.CmdGatePass = New System.Windows.Forms.Button()
        Me.Label177 = New System.Windows.Forms.Label()
        Me.Label176 = New System.Windows.Forms.Label()
        Me.cmdQC = New System.Windows.Forms.Button()
        Me.Label175 = New System.Windows.Forms.Label()
        Me.cmdWorkOrder = New System.Windows.Forms.Button()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.cmdProcessManage = New System.Windows.Forms.Button()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.cmdIndent = New System.Windows.Forms.Button()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.Button24 = New System.Windows.Forms.Button()
        Me.Button25 = New System.Windows.Forms.Button()
        Me.txtJobCardNo = New CybeVia.KPTextBox()
        Me.txtEnableMasterApproval = New CybeVia.KPTextBox()
        Me.txtEnableVchApproval = New CybeVia.KPTextBox()
        Me.txtEnableSeriesGrouping = New CybeVia.KPTextBox()
        Me.txtEnableMasterGrouping = New CybeVia.KPTextBox()
        Me.txtEnableInternalChalanSystem = New CybeVia.KPTextBox()
        Me.txtEnableGatePassSystem = New CybeVia.KPTextBox()
        Me.txtEnableQtySystem = New CybeVia.KPTextBox()
        Me.txtEnableWorkOrder = New CybeVia.KPTextBox()
        Me.txtEnableProcessManagement = New CybeVia.KPTextBox()
        Me.txtEnableIndent = New CybeVia.KPTextBox()
        Me.txtEnablePurPlanning = New CybeVia.KPTextBox()
        Me.KpBackScreen1 = New CybeVia.KPBackScreen()
        Me.TabGST.SuspendLayout()
        Me.TabControl3.SuspendLayout()
        Me.TabPage6.SuspendLayout()
        Me.TabTDSTCS.SuspendLayout()
        Me.TabControl4.SuspendLayout()
        Me.TabPage5.SuspendLayout()
        Me.TabPage7.SuspendLayout()
        Me.TabPage8.SuspendLayout()
        Me.TabGeneral.SuspendLayout()
        Me.TabDefault.SuspendLayout()
        CType(Me.BGImage, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.AccImage, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabInventory.SuspendLayout()
        Me.TabControl2.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        Me.TabPage4.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.TabAccounts.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.TabAdvanceInvMod.SuspendLayout()
        Me.TabERP.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmdSave
        '
        Me.cmdSave.Location = New System.Drawing.Point(929, 612)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(93, 23)
        Me.cmdSave.TabIndex = 50
        Me.cmdSave.Text = "Save"
        Me.cmdSave.UseVisualStyleBackColor = True
        '
        'cmdQuit
        '
        Me.cmdQuit.Location = New System.Drawing.Point(1028, 610)
        Me.cmdQuit.Name = "cmdQuit"
        Me.cmdQuit.Size = New System.Drawing.Size(94, 25)
        Me.cmdQuit.TabIndex = 51
        Me.cmdQuit.Text = "Quit"
        Me.cmdQuit.UseVisualStyleBackColor = True
        '
        'TabGST
        '
        Me.TabGST.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.TabGST.Controls.Add(Me.TabControl3)
        Me.TabGST.Location = New System.Drawing.Point(4, 22)
        Me.TabGST.Name = "TabGST"
        Me.TabGST.Size = New System.Drawing.Size(1103, 557)
        Me.TabGST.TabIndex = 4
        Me.TabGST.Text = "Taxation Settings"
        '
        'TabControl3
        '
        Me.TabControl3.Controls.Add(Me.TabPage6)
        Me.TabControl3.Controls.Add(Me.TabTDSTCS)
        Me.TabControl3.Location = New System.Drawing.Point(3, 4)
        Me.TabControl3.Name = "TabControl3"
        Me.TabControl3.SelectedIndex = 0
        Me.TabControl3.Size = New System.Drawing.Size(1092, 536)
        Me.TabControl3.TabIndex = 17
        Me.TabControl3.TabStop = False
        '
        'TabPage6
        '
        Me.TabPage6.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.TabPage6.Controls.Add(Me.txtTIN)
        Me.TabPage6.Controls.Add(Me.Label191)
        Me.TabPage6.Controls.Add(Me.Label192)
        Me.TabPage6.Controls.Add(Me.txtReturnFillFeq)
        Me.TabPage6.Controls.Add(Me.txtMinDigitHsnNo)
        Me.TabPage6.Controls.Add(Me.CmdB2C)
        Me.TabPage6.Controls.Add(Me.Label185)
        Me.TabPage6.Controls.Add(Me.txtEnableB2CQRCode)
        Me.TabPage6.Controls.Add(Me.CmdEInvoice)
        Me.TabPage6.Controls.Add(Me.CmdEWayBill)
        Me.TabPage6.Controls.Add(Me.Label184)
        Me.TabPage6.Controls.Add(Me.txtEnableEInvoice)
        Me.TabPage6.Controls.Add(Me.Label183)
        Me.TabPage6.Controls.Add(Me.txtEnableEwaybill)
        Me.TabPage6.Controls.Add(Me.Button16)
        Me.TabPage6.Controls.Add(Me.Button19)
        Me.TabPage6.Controls.Add(Me.lblAcess)
        Me.TabPage6.Controls.Add(Me.lblCess)
        Me.TabPage6.Controls.Add(Me.Label102)
        Me.TabPage6.Controls.Add(Me.Label103)
        Me.TabPage6.Controls.Add(Me.Label104)
        Me.TabPage6.Controls.Add(Me.Label105)
        Me.TabPage6.Controls.Add(Me.Label101)
        Me.TabPage6.Controls.Add(Me.Label100)
        Me.TabPage6.Controls.Add(Me.Label99)
        Me.TabPage6.Controls.Add(Me.txtDealer)
        Me.TabPage6.Controls.Add(Me.txtGSType)
        Me.TabPage6.Controls.Add(Me.txtACessCaption)
        Me.TabPage6.Controls.Add(Me.txtCessCaption)
        Me.TabPage6.Controls.Add(Me.txtGSTIN)
        Me.TabPage6.Controls.Add(Me.txtEnableAddCess)
        Me.TabPage6.Controls.Add(Me.txtEnableCess)
        Me.TabPage6.Controls.Add(Me.txtEnableGST)
        Me.TabPage6.Controls.Add(Me.txtEnableInvRemovalDate)
        Me.TabPage6.Location = New System.Drawing.Point(4, 22)
        Me.TabPage6.Name = "TabPage6"
        Me.TabPage6.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage6.Size = New System.Drawing.Size(1084, 510)
        Me.TabPage6.TabIndex = 0
        Me.TabPage6.Text = "GST"
        '
        'txtTIN
        '
        Me.txtTIN.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtTIN.Location = New System.Drawing.Point(437, 105)
        Me.txtTIN.Margin = New System.Windows.Forms.Padding(4)
        Me.txtTIN.Name = "txtTIN"
        Me.txtTIN.Size = New System.Drawing.Size(184, 22)
        Me.txtTIN.TabIndex = 23
        Me.txtTIN.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtTIN.TextControl = ""
        Me.txtTIN.TextDecimalLen = 2
        Me.txtTIN.TextFromGrid = CybeVia.TextFromGrid.NormalText
        Me.txtTIN.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtTIN.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtTIN.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtTIN.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtTIN.TextLoadType = CybeVia.TextLoadType.UpperCase
        Me.txtTIN.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtTIN.TextMaxLength = 15
        Me.txtTIN.TextPasswordChar = Nothing
        '
        'Label191
        '
        Me.Label191.AutoSize = True
        Me.Label191.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label191.Location = New System.Drawing.Point(14, 253)
        Me.Label191.Name = "Label191"
        Me.Label191.Size = New System.Drawing.Size(152, 16)
        Me.Label191.TabIndex = 155567
        Me.Label191.Text = "Return Filling Frequency"
        '
        'Label192
        '
        Me.Label192.AutoSize = True
        Me.Label192.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label192.Location = New System.Drawing.Point(15, 278)
        Me.Label192.Name = "Label192"
        Me.Label192.Size = New System.Drawing.Size(172, 16)
        Me.Label192.TabIndex = 155566
        Me.Label192.Text = "Minimum Digits for HSN No."
        '
        'txtReturnFillFeq
        '
        Me.txtReturnFillFeq.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtReturnFillFeq.ListLoadType = CybeVia.ListLoadType.AccDealerType
        Me.txtReturnFillFeq.Location = New System.Drawing.Point(437, 250)
        Me.txtReturnFillFeq.Name = "txtReturnFillFeq"
        Me.txtReturnFillFeq.Size = New System.Drawing.Size(124, 23)
        Me.txtReturnFillFeq.TabIndex = 29
        Me.txtReturnFillFeq.TextControl = "Monthly"
        Me.txtReturnFillFeq.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.txtReturnFillFeq.TextListHeight = 114
        '
        'txtMinDigitHsnNo
        '
        Me.txtMinDigitHsnNo.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtMinDigitHsnNo.Location = New System.Drawing.Point(437, 278)
        Me.txtMinDigitHsnNo.Margin = New System.Windows.Forms.Padding(4)
        Me.txtMinDigitHsnNo.Name = "txtMinDigitHsnNo"
        Me.txtMinDigitHsnNo.Size = New System.Drawing.Size(32, 22)
        Me.txtMinDigitHsnNo.TabIndex = 30
        Me.txtMinDigitHsnNo.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtMinDigitHsnNo.TextControl = ""
        Me.txtMinDigitHsnNo.TextDecimalLen = 2
        Me.txtMinDigitHsnNo.TextFromGrid = CybeVia.TextFromGrid.NormalText
        Me.txtMinDigitHsnNo.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtMinDigitHsnNo.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtMinDigitHsnNo.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtMinDigitHsnNo.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtMinDigitHsnNo.TextLoadType = CybeVia.TextLoadType.NumbericOnly
        Me.txtMinDigitHsnNo.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtMinDigitHsnNo.TextMaxLength = 1
        Me.txtMinDigitHsnNo.TextPasswordChar = Nothing
        '
        'CmdB2C
        '
        Me.CmdB2C.Location = New System.Drawing.Point(466, 222)
        Me.CmdB2C.Name = "CmdB2C"
        Me.CmdB2C.Size = New System.Drawing.Size(93, 23)
        Me.CmdB2C.TabIndex = 155563
        Me.CmdB2C.Text = "Configure"
        Me.CmdB2C.UseVisualStyleBackColor = True
        Me.CmdB2C.Visible = False
        '
        'Label185
        '
        Me.Label185.AutoSize = True
        Me.Label185.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label185.Location = New System.Drawing.Point(15, 226)
        Me.Label185.Name = "Label185"
        Me.Label185.Size = New System.Drawing.Size(180, 16)
        Me.Label185.TabIndex = 155562
        Me.Label185.Text = "Print B2C QR Code in Invoice"
        '
        'txtEnableB2CQRCode
        '
        Me.txtEnableB2CQRCode.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtEnableB2CQRCode.Location = New System.Drawing.Point(437, 222)
        Me.txtEnableB2CQRCode.Margin = New System.Windows.Forms.Padding(4)
        Me.txtEnableB2CQRCode.Name = "txtEnableB2CQRCode"
        Me.txtEnableB2CQRCode.Size = New System.Drawing.Size(23, 24)
        Me.txtEnableB2CQRCode.TabIndex = 28
        Me.txtEnableB2CQRCode.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtEnableB2CQRCode.TextControl = "N"
        Me.txtEnableB2CQRCode.TextDecimalLen = 2
        Me.txtEnableB2CQRCode.TextFromGrid = CybeVia.TextFromGrid.NormalText
        Me.txtEnableB2CQRCode.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtEnableB2CQRCode.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtEnableB2CQRCode.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtEnableB2CQRCode.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtEnableB2CQRCode.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtEnableB2CQRCode.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtEnableB2CQRCode.TextMaxLength = 0
        Me.txtEnableB2CQRCode.TextPasswordChar = Nothing
        '
        'CmdEInvoice
        '
        Me.CmdEInvoice.Location = New System.Drawing.Point(466, 195)
        Me.CmdEInvoice.Name = "CmdEInvoice"
        Me.CmdEInvoice.Size = New System.Drawing.Size(93, 23)
        Me.CmdEInvoice.TabIndex = 155560
        Me.CmdEInvoice.Text = "Configure"
        Me.CmdEInvoice.UseVisualStyleBackColor = True
        Me.CmdEInvoice.Visible = False
        '
        'CmdEWayBill
        '
        Me.CmdEWayBill.Location = New System.Drawing.Point(466, 167)
        Me.CmdEWayBill.Name = "CmdEWayBill"
        Me.CmdEWayBill.Size = New System.Drawing.Size(93, 23)
        Me.CmdEWayBill.TabIndex = 155559
        Me.CmdEWayBill.Text = "Configure"
        Me.CmdEWayBill.UseVisualStyleBackColor = True
        Me.CmdEWayBill.Visible = False
        '
        'Label184
        '
        Me.Label184.AutoSize = True
        Me.Label184.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label184.Location = New System.Drawing.Point(15, 199)
        Me.Label184.Name = "Label184"
        Me.Label184.Size = New System.Drawing.Size(110, 16)
        Me.Label184.TabIndex = 15239
        Me.Label184.Text = "Enable E-Invoice"
        '
        'txtEnableEInvoice
        '
        Me.txtEnableEInvoice.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtEnableEInvoice.Location = New System.Drawing.Point(437, 195)
        Me.txtEnableEInvoice.Margin = New System.Windows.Forms.Padding(4)
        Me.txtEnableEInvoice.Name = "txtEnableEInvoice"
        Me.txtEnableEInvoice.Size = New System.Drawing.Size(23, 24)
        Me.txtEnableEInvoice.TabIndex = 27
        Me.txtEnableEInvoice.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtEnableEInvoice.TextControl = "N"
        Me.txtEnableEInvoice.TextDecimalLen = 2
        Me.txtEnableEInvoice.TextFromGrid = CybeVia.TextFromGrid.NormalText
        Me.txtEnableEInvoice.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtEnableEInvoice.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtEnableEInvoice.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtEnableEInvoice.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtEnableEInvoice.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtEnableEInvoice.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtEnableEInvoice.TextMaxLength = 0
        Me.txtEnableEInvoice.TextPasswordChar = Nothing
        '
        'Label183
        '
        Me.Label183.AutoSize = True
        Me.Label183.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label183.Location = New System.Drawing.Point(15, 171)
        Me.Label183.Name = "Label183"
        Me.Label183.Size = New System.Drawing.Size(116, 16)
        Me.Label183.TabIndex = 15237
        Me.Label183.Text = "Enable E-Way Bill"
        '
        'txtEnableEwaybill
        '
        Me.txtEnableEwaybill.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtEnableEwaybill.Location = New System.Drawing.Point(437, 168)
        Me.txtEnableEwaybill.Margin = New System.Windows.Forms.Padding(4)
        Me.txtEnableEwaybill.Name = "txtEnableEwaybill"
        Me.txtEnableEwaybill.Size = New System.Drawing.Size(23, 22)
        Me.txtEnableEwaybill.TabIndex = 26
        Me.txtEnableEwaybill.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtEnableEwaybill.TextControl = "N"
        Me.txtEnableEwaybill.TextDecimalLen = 2
        Me.txtEnableEwaybill.TextFromGrid = CybeVia.TextFromGrid.NormalText
        Me.txtEnableEwaybill.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtEnableEwaybill.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtEnableEwaybill.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtEnableEwaybill.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtEnableEwaybill.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtEnableEwaybill.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtEnableEwaybill.TextMaxLength = 0
        Me.txtEnableEwaybill.TextPasswordChar = Nothing
        '
        'Button16
        '
        Me.Button16.Location = New System.Drawing.Point(6, 482)
        Me.Button16.Name = "Button16"
        Me.Button16.Size = New System.Drawing.Size(93, 23)
        Me.Button16.TabIndex = 15235
        Me.Button16.Text = "<<= F1 - Back"
        Me.Button16.UseVisualStyleBackColor = True
        '
        'Button19
        '
        Me.Button19.Location = New System.Drawing.Point(987, 482)
        Me.Button19.Name = "Button19"
        Me.Button19.Size = New System.Drawing.Size(93, 23)
        Me.Button19.TabIndex = 31
        Me.Button19.Text = "Next - F2 =>>"
        Me.Button19.UseVisualStyleBackColor = True
        '
        'lblAcess
        '
        Me.lblAcess.AutoSize = True
        Me.lblAcess.Enabled = False
        Me.lblAcess.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAcess.Location = New System.Drawing.Point(706, 72)
        Me.lblAcess.Name = "lblAcess"
        Me.lblAcess.Size = New System.Drawing.Size(54, 16)
        Me.lblAcess.TabIndex = 15233
        Me.lblAcess.Text = "Caption"
        '
        'lblCess
        '
        Me.lblCess.AutoSize = True
        Me.lblCess.Enabled = False
        Me.lblCess.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCess.Location = New System.Drawing.Point(706, 43)
        Me.lblCess.Name = "lblCess"
        Me.lblCess.Size = New System.Drawing.Size(54, 16)
        Me.lblCess.TabIndex = 15232
        Me.lblCess.Text = "Caption"
        '
        'Label102
        '
        Me.Label102.AutoSize = True
        Me.Label102.Enabled = False
        Me.Label102.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label102.Location = New System.Drawing.Point(706, 14)
        Me.Label102.Name = "Label102"
        Me.Label102.Size = New System.Drawing.Size(40, 16)
        Me.Label102.TabIndex = 15231
        Me.Label102.Text = "Type"
        '
        'Label103
        '
        Me.Label103.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label103.Location = New System.Drawing.Point(706, 105)
        Me.Label103.Name = "Label103"
        Me.Label103.Size = New System.Drawing.Size(100, 22)
        Me.Label103.TabIndex = 15230
        Me.Label103.Text = "Type of Dealer"
        '
        'Label104
        '
        Me.Label104.AutoSize = True
        Me.Label104.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label104.Location = New System.Drawing.Point(15, 105)
        Me.Label104.Name = "Label104"
        Me.Label104.Size = New System.Drawing.Size(49, 16)
        Me.Label104.TabIndex = 15229
        Me.Label104.Text = "GSTIN"
        '
        'Label105
        '
        Me.Label105.AutoSize = True
        Me.Label105.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label105.Location = New System.Drawing.Point(15, 72)
        Me.Label105.Name = "Label105"
        Me.Label105.Size = New System.Drawing.Size(113, 16)
        Me.Label105.TabIndex = 15228
        Me.Label105.Text = "Enable Add Cess"
        '
        'Label101
        '
        Me.Label101.AutoSize = True
        Me.Label101.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label101.Location = New System.Drawing.Point(15, 43)
        Me.Label101.Name = "Label101"
        Me.Label101.Size = New System.Drawing.Size(85, 16)
        Me.Label101.TabIndex = 15227
        Me.Label101.Text = "Enable Cess"
        '
        'Label100
        '
        Me.Label100.AutoSize = True
        Me.Label100.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label100.Location = New System.Drawing.Point(15, 14)
        Me.Label100.Name = "Label100"
        Me.Label100.Size = New System.Drawing.Size(113, 16)
        Me.Label100.TabIndex = 15226
        Me.Label100.Text = "Enable GST/VAT"
        '
        'Label99
        '
        Me.Label99.AutoSize = True
        Me.Label99.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label99.Location = New System.Drawing.Point(15, 142)
        Me.Label99.Name = "Label99"
        Me.Label99.Size = New System.Drawing.Size(407, 16)
        Me.Label99.TabIndex = 15225
        Me.Label99.Text = "Enable Invoice Prepration && Removal Date && Time in Sale Voucher"
        '
        'txtDealer
        '
        Me.txtDealer.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDealer.ListLoadType = CybeVia.ListLoadType.AccDealerType
        Me.txtDealer.Location = New System.Drawing.Point(808, 105)
        Me.txtDealer.Name = "txtDealer"
        Me.txtDealer.Size = New System.Drawing.Size(124, 24)
        Me.txtDealer.TabIndex = 24
        Me.txtDealer.TextControl = "Regular"
        Me.txtDealer.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.txtDealer.TextListHeight = 114
        '
        'txtGSType
        '
        Me.txtGSType.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtGSType.ListLoadType = CybeVia.ListLoadType.AccDealerType
        Me.txtGSType.Location = New System.Drawing.Point(808, 7)
        Me.txtGSType.Name = "txtGSType"
        Me.txtGSType.Size = New System.Drawing.Size(124, 23)
        Me.txtGSType.TabIndex = 18
        Me.txtGSType.TextControl = "GST"
        Me.txtGSType.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.txtGSType.TextListHeight = 114
        Me.txtGSType.Visible = False
        '
        'txtACessCaption
        '
        Me.txtACessCaption.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtACessCaption.Location = New System.Drawing.Point(808, 71)
        Me.txtACessCaption.Margin = New System.Windows.Forms.Padding(4)
        Me.txtACessCaption.Name = "txtACessCaption"
        Me.txtACessCaption.Size = New System.Drawing.Size(124, 22)
        Me.txtACessCaption.TabIndex = 22
        Me.txtACessCaption.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtACessCaption.TextControl = "ACess"
        Me.txtACessCaption.TextDecimalLen = 2
        Me.txtACessCaption.TextFromGrid = CybeVia.TextFromGrid.NormalText
        Me.txtACessCaption.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtACessCaption.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtACessCaption.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtACessCaption.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtACessCaption.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtACessCaption.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtACessCaption.TextMaxLength = 0
        Me.txtACessCaption.TextPasswordChar = Nothing
        Me.txtACessCaption.Visible = False
        '
        'txtCessCaption
        '
        Me.txtCessCaption.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtCessCaption.Location = New System.Drawing.Point(808, 39)
        Me.txtCessCaption.Margin = New System.Windows.Forms.Padding(4)
        Me.txtCessCaption.Name = "txtCessCaption"
        Me.txtCessCaption.Size = New System.Drawing.Size(124, 22)
        Me.txtCessCaption.TabIndex = 20
        Me.txtCessCaption.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtCessCaption.TextControl = "Cess"
        Me.txtCessCaption.TextDecimalLen = 2
        Me.txtCessCaption.TextFromGrid = CybeVia.TextFromGrid.NormalText
        Me.txtCessCaption.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtCessCaption.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtCessCaption.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtCessCaption.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtCessCaption.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtCessCaption.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtCessCaption.TextMaxLength = 0
        Me.txtCessCaption.TextPasswordChar = Nothing
        Me.txtCessCaption.Visible = False
        '
        'txtGSTIN
        '
        Me.txtGSTIN.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtGSTIN.Location = New System.Drawing.Point(437, 105)
        Me.txtGSTIN.Margin = New System.Windows.Forms.Padding(4)
        Me.txtGSTIN.Name = "txtGSTIN"
        Me.txtGSTIN.Size = New System.Drawing.Size(184, 22)
        Me.txtGSTIN.TabIndex = 23
        Me.txtGSTIN.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtGSTIN.TextControl = ""
        Me.txtGSTIN.TextDecimalLen = 2
        Me.txtGSTIN.TextFromGrid = CybeVia.TextFromGrid.NormalText
        Me.txtGSTIN.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtGSTIN.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtGSTIN.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtGSTIN.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtGSTIN.TextLoadType = CybeVia.TextLoadType.UpperCase
        Me.txtGSTIN.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtGSTIN.TextMaxLength = 15
        Me.txtGSTIN.TextPasswordChar = Nothing
        '
        'txtEnableAddCess
        '
        Me.txtEnableAddCess.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtEnableAddCess.Location = New System.Drawing.Point(437, 71)
        Me.txtEnableAddCess.Margin = New System.Windows.Forms.Padding(4)
        Me.txtEnableAddCess.Name = "txtEnableAddCess"
        Me.txtEnableAddCess.Size = New System.Drawing.Size(23, 22)
        Me.txtEnableAddCess.TabIndex = 21
        Me.txtEnableAddCess.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtEnableAddCess.TextControl = "N"
        Me.txtEnableAddCess.TextDecimalLen = 2
        Me.txtEnableAddCess.TextFromGrid = CybeVia.TextFromGrid.NormalText
        Me.txtEnableAddCess.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtEnableAddCess.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        InitializeComponentPart2()
        InitializeComponentPart3()
        InitializeComponentPart4()
        InitializeComponentPart5()
        InitializeComponentPart6()
        InitializeComponentPart7()
        InitializeComponentPart8()
        InitializeComponentPart9()
        InitializeComponentPart10()
    End Sub


End Class
