Partial Class frmAccount
    Inherits System.Windows.Forms.Form

#Region "Windows Form Designer generated code "
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.cmdSave = New System.Windows.Forms.Button()
        Me.cmdQuit = New System.Windows.Forms.Button()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabAddress = New System.Windows.Forms.TabPage()
        Me.lblTransportGST = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.lblDateOfAnniversary = New System.Windows.Forms.Label()
        Me.lblDateofBirth = New System.Windows.Forms.Label()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Label48 = New System.Windows.Forms.Label()
        Me.Label45 = New System.Windows.Forms.Label()
        Me.Label46 = New System.Windows.Forms.Label()
        Me.Label47 = New System.Windows.Forms.Label()
        Me.Label43 = New System.Windows.Forms.Label()
        Me.Label44 = New System.Windows.Forms.Label()
        Me.Label41 = New System.Windows.Forms.Label()
        Me.Label42 = New System.Windows.Forms.Label()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.Label39 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label37 = New System.Windows.Forms.Label()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.Label40 = New System.Windows.Forms.Label()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.TabPanInfo = New System.Windows.Forms.TabPage()
        Me.Button19 = New System.Windows.Forms.Button()
        Me.Button18 = New System.Windows.Forms.Button()
        Me.Label56 = New System.Windows.Forms.Label()
        Me.Label53 = New System.Windows.Forms.Label()
        Me.Label52 = New System.Windows.Forms.Label()
        Me.Label50 = New System.Windows.Forms.Label()
        Me.Label49 = New System.Windows.Forms.Label()
        Me.Label38 = New System.Windows.Forms.Label()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.Button5 = New System.Windows.Forms.Button()
        Me.lblITC = New System.Windows.Forms.Label()
        Me.lblGSTAppl = New System.Windows.Forms.Label()
        Me.lblPartyDrug2 = New System.Windows.Forms.Label()
        Me.lblComAct = New System.Windows.Forms.Label()
        Me.lblPartyDrug1 = New System.Windows.Forms.Label()
        Me.lblTDS = New System.Windows.Forms.Label()
        Me.lblRateDep2 = New System.Windows.Forms.Label()
        Me.lblReverse = New System.Windows.Forms.Label()
        Me.lblHSNCode = New System.Windows.Forms.Label()
        Me.lblTypeDealer = New System.Windows.Forms.Label()
        Me.lblRateDep1 = New System.Windows.Forms.Label()
        Me.lblGSTTINUIN = New System.Windows.Forms.Label()
        Me.lblGSTCategory = New System.Windows.Forms.Label()
        Me.lblTinCSTNo = New System.Windows.Forms.Label()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.lblFrzPurType = New System.Windows.Forms.Label()
        Me.lblDefPurType = New System.Windows.Forms.Label()
        Me.Label51 = New System.Windows.Forms.Label()
        Me.lblFrzSaleType = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.lblDefSaleType = New System.Windows.Forms.Label()
        Me.TabAddFeature = New System.Windows.Forms.TabPage()
        Me.Label60 = New System.Windows.Forms.Label()
        Me.CmdSpCalConfig = New System.Windows.Forms.Button()
        Me.Label59 = New System.Windows.Forms.Label()
        Me.cmdBugetConfig = New System.Windows.Forms.Button()
        Me.cmdTargetConfig = New System.Windows.Forms.Button()
        Me.Label36 = New System.Windows.Forms.Label()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.cmdConfigSaleman = New System.Windows.Forms.Button()
        Me.Button6 = New System.Windows.Forms.Button()
        Me.Button7 = New System.Windows.Forms.Button()
        Me.Label74 = New System.Windows.Forms.Label()
        Me.Label72 = New System.Windows.Forms.Label()
        Me.lblCommAmt = New System.Windows.Forms.Label()
        Me.lblComMode = New System.Windows.Forms.Label()
        Me.lblDefComm = New System.Windows.Forms.Label()
        Me.lblSaleman = New System.Windows.Forms.Label()
        Me.lblSpcSalesMan = New System.Windows.Forms.Label()
        Me.Label63 = New System.Windows.Forms.Label()
        Me.Label62 = New System.Windows.Forms.Label()
        Me.Label61 = New System.Windows.Forms.Label()
        Me.lblMaxCrLmt = New System.Windows.Forms.Label()
        Me.lblMaintCrLmt = New System.Windows.Forms.Label()
        Me.TabBankInfo = New System.Windows.Forms.TabPage()
        Me.Button8 = New System.Windows.Forms.Button()
        Me.Button9 = New System.Windows.Forms.Button()
        Me.lblDefCheque = New System.Windows.Forms.Label()
        Me.lblEnaCheque = New System.Windows.Forms.Label()
        Me.Label78 = New System.Windows.Forms.Label()
        Me.Label77 = New System.Windows.Forms.Label()
        Me.Label76 = New System.Windows.Forms.Label()
        Me.Label75 = New System.Windows.Forms.Label()
        Me.lblChequePrint = New System.Windows.Forms.Label()
        Me.TabNotes = New System.Windows.Forms.TabPage()
        Me.Button10 = New System.Windows.Forms.Button()
        Me.Button11 = New System.Windows.Forms.Button()
        Me.Label105 = New System.Windows.Forms.Label()
        Me.Label106 = New System.Windows.Forms.Label()
        Me.Label107 = New System.Windows.Forms.Label()
        Me.Label108 = New System.Windows.Forms.Label()
        Me.Label109 = New System.Windows.Forms.Label()
        Me.Label110 = New System.Windows.Forms.Label()
        Me.Label111 = New System.Windows.Forms.Label()
        Me.Label112 = New System.Windows.Forms.Label()
        Me.Label113 = New System.Windows.Forms.Label()
        Me.Label114 = New System.Windows.Forms.Label()
        Me.TabAccOptFld = New System.Windows.Forms.TabPage()
        Me.Button12 = New System.Windows.Forms.Button()
        Me.Button13 = New System.Windows.Forms.Button()
        Me.lblOp20 = New System.Windows.Forms.Label()
        Me.lblOp19 = New System.Windows.Forms.Label()
        Me.lblOp18 = New System.Windows.Forms.Label()
        Me.lblOp17 = New System.Windows.Forms.Label()
        Me.lblOp16 = New System.Windows.Forms.Label()
        Me.lblOp15 = New System.Windows.Forms.Label()
        Me.lblOp14 = New System.Windows.Forms.Label()
        Me.lblOp13 = New System.Windows.Forms.Label()
        Me.lblOp12 = New System.Windows.Forms.Label()
        Me.lblOp11 = New System.Windows.Forms.Label()
        Me.lblOp10 = New System.Windows.Forms.Label()
        Me.lblOp9 = New System.Windows.Forms.Label()
        Me.lblOp8 = New System.Windows.Forms.Label()
        Me.lblOp7 = New System.Windows.Forms.Label()
        Me.lblOp6 = New System.Windows.Forms.Label()
        Me.lblOp5 = New System.Windows.Forms.Label()
        Me.lblOp4 = New System.Windows.Forms.Label()
        Me.lblOp3 = New System.Windows.Forms.Label()
        Me.lblOp2 = New System.Windows.Forms.Label()
        Me.lblOp1 = New System.Windows.Forms.Label()
        Me.TabContact = New System.Windows.Forms.TabPage()
        Me.lblConnectContact = New System.Windows.Forms.Label()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Button4 = New System.Windows.Forms.Button()
        Me.TabAccImage = New System.Windows.Forms.TabPage()
        Me.cmdBrowse = New System.Windows.Forms.Button()
        Me.Button14 = New System.Windows.Forms.Button()
        Me.Button15 = New System.Windows.Forms.Button()
        Me.AccImage = New System.Windows.Forms.PictureBox()
        Me.TabCategory = New System.Windows.Forms.TabPage()
        Me.Button16 = New System.Windows.Forms.Button()
        Me.Button17 = New System.Windows.Forms.Button()
        Me.lblCat1 = New System.Windows.Forms.Label()
        Me.lblCat2 = New System.Windows.Forms.Label()
        Me.lblMultiCurr = New System.Windows.Forms.Label()
        Me.lblBillByBill = New System.Windows.Forms.Label()
        Me.lblCrDPur = New System.Windows.Forms.Label()
        Me.lblCrDsale = New System.Windows.Forms.Label()
        Me.lblPrvDrCr = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.lblPrvBal = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label103 = New System.Windows.Forms.Label()
        Me.Label104 = New System.Windows.Forms.Label()
        Me.lblTaxType = New System.Windows.Forms.Label()
        Me.LblCheckListDetail = New System.Windows.Forms.Label()
        Me.Label54 = New System.Windows.Forms.Label()
        Me.Label55 = New System.Windows.Forms.Label()
        Me.Label57 = New System.Windows.Forms.Label()
        Me.Label58 = New System.Windows.Forms.Label()
        Me.txtGrpName = New CybeVia.KPListBox()
        Me.txtTaxType = New CybeVia.KPListDefault()
        Me.txtPrvDrCr = New CybeVia.KPTextBox()
        Me.txtOpDrCr = New CybeVia.KPTextBox()
        Me.txtPrvYrBal = New CybeVia.KPTextBox()
        Me.txtOpnBal = New CybeVia.KPTextBox()
        Me.txtDateofAnniversary = New CybeVia.KPTextBox()
        Me.txtTransport = New CybeVia.KPListBox()
        Me.txtDate = New CybeVia.KPTextBox()
        Me.txtMode = New CybeVia.KPListDefault()
        Me.txtSpcDateOfAnniversery = New CybeVia.KPTextBox()
        Me.txtDistance = New CybeVia.KPTextBox()
        Me.txtSpcDateOfBirth = New CybeVia.KPTextBox()
        Me.txtPinCode = New CybeVia.KPTextBox()
        Me.txtAltAddCity = New CybeVia.KPListBox()
        Me.txtAddCity = New CybeVia.KPListBox()
        Me.txtState = New CybeVia.KPListBox()
        Me.txtAltCountry = New CybeVia.KPListBox()
        Me.txtAltState = New CybeVia.KPListBox()
        Me.txtAltEmail = New CybeVia.KPTextBox()
        Me.txtAltWebSite = New CybeVia.KPTextBox()
        Me.txtStation = New CybeVia.KPTextBox()
        Me.txtCountry = New CybeVia.KPListBox()
        Me.txtTeleNo = New CybeVia.KPTextBox()
        Me.txtContactPerson = New CybeVia.KPTextBox()
        Me.txtMob1 = New CybeVia.KPTextBox()
        Me.txtEmail = New CybeVia.KPTextBox()
        Me.txtWhatsappNo = New CybeVia.KPTextBox()
        Me.txtWebSite = New CybeVia.KPTextBox()
        Me.txtAltWhatsappNo = New CybeVia.KPTextBox()
        Me.txtMob2 = New CybeVia.KPTextBox()
        Me.txtAltContactPerson = New CybeVia.KPTextBox()
        Me.txtAltTeleNo = New CybeVia.KPTextBox()
        Me.txtAltAdd4 = New CybeVia.KPTextBox()
        Me.txtAltAdd3 = New CybeVia.KPTextBox()
        Me.txtAltAdd2 = New CybeVia.KPTextBox()
        Me.txtAltAdd1 = New CybeVia.KPTextBox()
        Me.txtAdd4 = New CybeVia.KPTextBox()
        Me.txtAdd3 = New CybeVia.KPTextBox()
        Me.txtAdd2 = New CybeVia.KPTextBox()
        Me.txtAdd1 = New CybeVia.KPTextBox()
        Me.txtTypeDealer = New CybeVia.KPListBox()
        Me.txtFSSAINo = New CybeVia.KPTextBox()
        Me.txtDefPurType = New CybeVia.KPListBox()
        Me.txtPan = New CybeVia.KPTextBox()
        Me.txtWard = New CybeVia.KPTextBox()
        Me.txtPartyDrug1 = New CybeVia.KPTextBox()
        Me.txtPartyDrug2 = New CybeVia.KPTextBox()
        Me.txtScrappedvalue = New CybeVia.KPTextBox()
        Me.txtLifeInYear = New CybeVia.KPTextBox()
        Me.txtPurchaseDate = New CybeVia.KPTextBox()
        Me.txtOriginalCost = New CybeVia.KPTextBox()
        Me.txtClassification = New CybeVia.KPTextBox()
        Me.txtTDSTCSApplicable = New CybeVia.KPTextBox()
        Me.txtExpiryDate1 = New CybeVia.KPTextBox()
        Me.txtExpiryDate2 = New CybeVia.KPTextBox()
        Me.txtRateDep1 = New CybeVia.KPTextBox()
        Me.txtRateDep2 = New CybeVia.KPTextBox()
        Me.txtCompAct = New CybeVia.KPTextBox()
        Me.txtDefSaleType = New CybeVia.KPListBox()
        Me.txtGST = New CybeVia.KPTextBox()
        Me.txtCSTTINNo = New CybeVia.KPTextBox()
        Me.txtAadhar = New CybeVia.KPTextBox()
        Me.txtITCEligibilty = New CybeVia.KPListDefault()
        Me.txtGSTCate = New CybeVia.KPListBox()
        Me.txtReverse = New CybeVia.KPListDefault()
        Me.txtHSNCode = New CybeVia.KPTextBox()
        Me.txtSpcDefSale = New CybeVia.KPTextBox()
        Me.txtFrSaleType = New CybeVia.KPTextBox()
        Me.txtIECode = New CybeVia.KPTextBox()
        Me.txtGSTApplicaple = New CybeVia.KPTextBox()
        Me.txtSpcDefPurType = New CybeVia.KPTextBox()
        Me.txtFrzPurType = New CybeVia.KPTextBox()
        Me.KpGroup2 = New CybeVia.KPGroup()
        Me.txtItemCategory = New CybeVia.KPListBox()
        Me.txtEnableItemCategory = New CybeVia.KPTextBox()
        Me.txtSpCalConfig = New CybeVia.KPTextBox()
        Me.txtTagSalesPList = New CybeVia.KPListDefault()
        Me.txtTagPurchasePList = New CybeVia.KPListDefault()
        Me.txtSerialNoSalePrice = New CybeVia.KPListDefault()
        Me.txtBatchSalePrice = New CybeVia.KPListDefault()
        Me.txtParameterSalePrice = New CybeVia.KPListDefault()
        Me.txtMRPSalePrice = New CybeVia.KPListDefault()
        Me.txtBundleSalePrice = New CybeVia.KPListDefault()
        Me.tempPurchaseSaleprice = New CybeVia.KPListDefault()
        Me.tempBundleSalePrice = New CybeVia.KPListDefault()
        Me.tempMrpSalePrice = New CybeVia.KPListDefault()
        Me.tempParameterSalePrice = New CybeVia.KPListDefault()
        Me.tempBatchSalePrice = New CybeVia.KPListDefault()
        Me.TempSerialNoSalePrice = New CybeVia.KPListDefault()
        Me.TempSalePrice = New CybeVia.KPListDefault()
        Me.txtCostCenterAcc = New CybeVia.KPListBox()
        Me.txtAllocateItemCost = New CybeVia.KPTextBox()
        Me.txtCommMode = New CybeVia.KPListDefault()
        Me.txtComPer = New CybeVia.KPTextBox()
        Me.txtDefTarget = New CybeVia.KPTextBox()
        Me.txtCostCentre = New CybeVia.KPTextBox()
        Me.txtDefComm = New CybeVia.KPTextBox()
        Me.txtSalesman = New CybeVia.KPTextBox()
        Me.txtSpcSalesman = New CybeVia.KPTextBox()
        Me.txtBranchOpnBal = New CybeVia.KPTextBox()
        Me.txtDefineBudget = New CybeVia.KPTextBox()
        Me.txtAllocateAmt = New CybeVia.KPTextBox()
        Me.txtMaxCr = New CybeVia.KPTextBox()
        Me.txtMaintainCr = New CybeVia.KPTextBox()
        Me.txtEnableCheque = New CybeVia.KPTextBox()
        Me.txtChequePrint = New CybeVia.KPListBox()
        Me.txtChequeName = New CybeVia.KPTextBox()
        Me.txtBankNameAcc = New CybeVia.KPListBox()
        Me.txtBankAccNo = New CybeVia.KPTextBox()
        Me.txtBranch = New CybeVia.KPTextBox()
        Me.txtIFSCCode = New CybeVia.KPTextBox()
        Me.txtNotes10 = New CybeVia.KPTextBox()
        Me.txtNotes9 = New CybeVia.KPTextBox()
        Me.txtNotes8 = New CybeVia.KPTextBox()
        Me.txtNotes7 = New CybeVia.KPTextBox()
        Me.txtNotes6 = New CybeVia.KPTextBox()
        Me.txtNotes5 = New CybeVia.KPTextBox()
        Me.txtNotes4 = New CybeVia.KPTextBox()
        Me.txtNotes3 = New CybeVia.KPTextBox()
        Me.txtNotes2 = New CybeVia.KPTextBox()
        Me.txtNotes1 = New CybeVia.KPTextBox()
        Me.LM11 = New CybeVia.KPListBox()
        Me.LM12 = New CybeVia.KPListBox()
        Me.LM13 = New CybeVia.KPListBox()
        Me.LM14 = New CybeVia.KPListBox()
        Me.LM15 = New CybeVia.KPListBox()
        Me.LM16 = New CybeVia.KPListBox()
        Me.LM17 = New CybeVia.KPListBox()
        Me.LM18 = New CybeVia.KPListBox()
        Me.LM19 = New CybeVia.KPListBox()
        Me.LM20 = New CybeVia.KPListBox()
        Me.LM1 = New CybeVia.KPListBox()
        Me.LM10 = New CybeVia.KPListBox()
        Me.LM9 = New CybeVia.KPListBox()
        Me.LM8 = New CybeVia.KPListBox()
        Me.LM7 = New CybeVia.KPListBox()
        Me.LM6 = New CybeVia.KPListBox()
        Me.LM5 = New CybeVia.KPListBox()
        Me.LM4 = New CybeVia.KPListBox()
        Me.LM3 = New CybeVia.KPListBox()
        Me.LM2 = New CybeVia.KPListBox()
        Me.txtOp20 = New CybeVia.KPTextBox()
        Me.txtOp19 = New CybeVia.KPTextBox()
        Me.txtOp18 = New CybeVia.KPTextBox()
        Me.txtOp17 = New CybeVia.KPTextBox()
        Me.txtOp16 = New CybeVia.KPTextBox()
        Me.txtOp15 = New CybeVia.KPTextBox()
        Me.txtOp14 = New CybeVia.KPTextBox()
        Me.txtOp13 = New CybeVia.KPTextBox()
        Me.txtOp12 = New CybeVia.KPTextBox()
        Me.txtOp11 = New CybeVia.KPTextBox()
        Me.txtOp10 = New CybeVia.KPTextBox()
        Me.txtOp9 = New CybeVia.KPTextBox()
        Me.txtOp8 = New CybeVia.KPTextBox()
        Me.txtOp7 = New CybeVia.KPTextBox()
        Me.txtOp6 = New CybeVia.KPTextBox()
        Me.txtOp5 = New CybeVia.KPTextBox()
        Me.txtOp4 = New CybeVia.KPTextBox()
        Me.txtOp3 = New CybeVia.KPTextBox()
        Me.txtOp2 = New CybeVia.KPTextBox()
        Me.txtOp1 = New CybeVia.KPTextBox()
        Me.txtContact = New CybeVia.KPListBox()
        Me.KpGridContact = New CybeVia.KPGridW()
        Me.txtSpcContact = New CybeVia.KPTextBox()
        Me.txtAccCategory = New CybeVia.KPListBox()
        Me.txtCategory2 = New CybeVia.KPListBox()
        Me.KpGridW1 = New CybeVia.KPGridW()
        Me.txtCategory1 = New CybeVia.KPListBox()
        Me.txtMultiCurrency = New CybeVia.KPTextBox()
        Me.txtPrintName = New CybeVia.KPTextBox()
        Me.txtName = New CybeVia.KPTextBox()
        Me.txtAlias = New CybeVia.KPTextBox()
        Me.txtCrSaleDays = New CybeVia.KPTextBox()
        Me.txtCrDaysPur = New CybeVia.KPTextBox()
        Me.txtBillByBill = New CybeVia.KPTextBox()
        Me.KpGroup1 = New CybeVia.KPGroup()
        Me.KpBackScreen1 = New CybeVia.KPBackScreen()
        Me.TabControl1.SuspendLayout()
        Me.TabAddress.SuspendLayout()
        Me.TabPanInfo.SuspendLayout()
        Me.TabAddFeature.SuspendLayout()
        Me.TabBankInfo.SuspendLayout()
        Me.TabNotes.SuspendLayout()
        Me.TabAccOptFld.SuspendLayout()
        Me.TabContact.SuspendLayout()
        Me.TabAccImage.SuspendLayout()
        CType(Me.AccImage, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabCategory.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(27, 73)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(38, 16)
        Me.Label2.TabIndex = 15020
        Me.Label2.Text = "Alias"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(27, 48)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(45, 16)
        Me.Label1.TabIndex = 15019
        Me.Label1.Text = "Name"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(27, 98)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(74, 16)
        Me.Label3.TabIndex = 15022
        Me.Label3.Text = "Print Name"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(27, 123)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(45, 16)
        Me.Label5.TabIndex = 15023
        Me.Label5.Text = "Group"
        '
        'cmdSave
        '
        Me.cmdSave.Location = New System.Drawing.Point(807, 603)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(93, 23)
        Me.cmdSave.TabIndex = 134
        Me.cmdSave.Text = "Save"
        Me.cmdSave.UseVisualStyleBackColor = True
        '
        'cmdQuit
        '
        Me.cmdQuit.Location = New System.Drawing.Point(906, 601)
        Me.cmdQuit.Name = "cmdQuit"
        Me.cmdQuit.Size = New System.Drawing.Size(94, 25)
        Me.cmdQuit.TabIndex = 133
        Me.cmdQuit.Text = "Quit"
        Me.cmdQuit.UseVisualStyleBackColor = True
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabAddress)
        Me.TabControl1.Controls.Add(Me.TabPanInfo)
        Me.TabControl1.Controls.Add(Me.TabAddFeature)
        Me.TabControl1.Controls.Add(Me.TabBankInfo)
        Me.TabControl1.Controls.Add(Me.TabNotes)
        Me.TabControl1.Controls.Add(Me.TabAccOptFld)
        Me.TabControl1.Controls.Add(Me.TabContact)
        Me.TabControl1.Controls.Add(Me.TabAccImage)
        Me.TabControl1.Controls.Add(Me.TabCategory)
        Me.TabControl1.Location = New System.Drawing.Point(12, 175)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(993, 422)
        Me.TabControl1.TabIndex = 17
        Me.TabControl1.TabStop = False
        '
        'TabAddress
        '
        Me.TabAddress.BackColor = System.Drawing.SystemColors.Control
        Me.TabAddress.Controls.Add(Me.txtDateofAnniversary)
        Me.TabAddress.Controls.Add(Me.txtTransport)
        Me.TabAddress.Controls.Add(Me.txtDate)
        Me.TabAddress.Controls.Add(Me.lblTransportGST)
        Me.TabAddress.Controls.Add(Me.txtMode)
        Me.TabAddress.Controls.Add(Me.txtSpcDateOfAnniversery)
        Me.TabAddress.Controls.Add(Me.Label7)
        Me.TabAddress.Controls.Add(Me.txtDistance)
        Me.TabAddress.Controls.Add(Me.txtSpcDateOfBirth)
        Me.TabAddress.Controls.Add(Me.Label17)
        Me.TabAddress.Controls.Add(Me.Label14)
        Me.TabAddress.Controls.Add(Me.lblDateOfAnniversary)
        Me.TabAddress.Controls.Add(Me.txtPinCode)
        Me.TabAddress.Controls.Add(Me.lblDateofBirth)
        Me.TabAddress.Controls.Add(Me.Button2)
        Me.TabAddress.Controls.Add(Me.txtAltAddCity)
        Me.TabAddress.Controls.Add(Me.txtAddCity)
        Me.TabAddress.Controls.Add(Me.txtState)
        Me.TabAddress.Controls.Add(Me.txtAltCountry)
        Me.TabAddress.Controls.Add(Me.txtAltState)
        Me.TabAddress.Controls.Add(Me.txtAltEmail)
        Me.TabAddress.Controls.Add(Me.txtAltWebSite)
        Me.TabAddress.Controls.Add(Me.txtStation)
        Me.TabAddress.Controls.Add(Me.txtCountry)
        Me.TabAddress.Controls.Add(Me.txtTeleNo)
        Me.TabAddress.Controls.Add(Me.txtContactPerson)
        Me.TabAddress.Controls.Add(Me.txtMob1)
        Me.TabAddress.Controls.Add(Me.txtEmail)
        Me.TabAddress.Controls.Add(Me.txtWhatsappNo)
        Me.TabAddress.Controls.Add(Me.txtWebSite)
        Me.TabAddress.Controls.Add(Me.Label48)
        Me.TabAddress.Controls.Add(Me.Label45)
        Me.TabAddress.Controls.Add(Me.Label46)
        Me.TabAddress.Controls.Add(Me.txtAltWhatsappNo)
        Me.TabAddress.Controls.Add(Me.Label47)
        Me.TabAddress.Controls.Add(Me.txtMob2)
        Me.TabAddress.Controls.Add(Me.Label43)
        Me.TabAddress.Controls.Add(Me.txtAltContactPerson)
        Me.TabAddress.Controls.Add(Me.Label44)
        Me.TabAddress.Controls.Add(Me.txtAltTeleNo)
        Me.TabAddress.Controls.Add(Me.Label41)
        Me.TabAddress.Controls.Add(Me.Label42)
        Me.TabAddress.Controls.Add(Me.Label24)
        Me.TabAddress.Controls.Add(Me.Label25)
        Me.TabAddress.Controls.Add(Me.txtAltAdd4)
        Me.TabAddress.Controls.Add(Me.txtAltAdd3)
        Me.TabAddress.Controls.Add(Me.txtAltAdd2)
        Me.TabAddress.Controls.Add(Me.txtAltAdd1)
        Me.TabAddress.Controls.Add(Me.Label11)
        Me.TabAddress.Controls.Add(Me.Label15)
        Me.TabAddress.Controls.Add(Me.Label12)
        Me.TabAddress.Controls.Add(Me.txtAdd4)
        Me.TabAddress.Controls.Add(Me.txtAdd3)
        Me.TabAddress.Controls.Add(Me.txtAdd2)
        Me.TabAddress.Controls.Add(Me.txtAdd1)
        Me.TabAddress.Controls.Add(Me.Label22)
        Me.TabAddress.Controls.Add(Me.Label39)
        Me.TabAddress.Controls.Add(Me.Label10)
        Me.TabAddress.Controls.Add(Me.Label37)
        Me.TabAddress.Controls.Add(Me.Label28)
        Me.TabAddress.Controls.Add(Me.Label26)
        Me.TabAddress.Controls.Add(Me.Label40)
        Me.TabAddress.Controls.Add(Me.Label27)
        Me.TabAddress.Controls.Add(Me.Label23)
        Me.TabAddress.Controls.Add(Me.Label4)
        Me.TabAddress.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TabAddress.Location = New System.Drawing.Point(4, 22)
        Me.TabAddress.Name = "TabAddress"
        Me.TabAddress.Padding = New System.Windows.Forms.Padding(3)
        Me.TabAddress.Size = New System.Drawing.Size(985, 396)
        Me.TabAddress.TabIndex = 1
        Me.TabAddress.Text = "Address Info"
        '
        'lblTransportGST
        '
        Me.lblTransportGST.AutoSize = True
        Me.lblTransportGST.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTransportGST.ForeColor = System.Drawing.Color.Black
        Me.lblTransportGST.Location = New System.Drawing.Point(98, 275)
        Me.lblTransportGST.Name = "lblTransportGST"
        Me.lblTransportGST.Size = New System.Drawing.Size(45, 16)
        Me.lblTransportGST.TabIndex = 15245
        Me.lblTransportGST.Text = "GST : "
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(818, 253)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(43, 16)
        Me.Label7.TabIndex = 15244
        Me.Label7.Text = "Mode"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label17.Location = New System.Drawing.Point(724, 253)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(61, 16)
        Me.Label17.TabIndex = 15176
        Me.Label17.Text = "Distance"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.Location = New System.Drawing.Point(557, 253)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(63, 16)
        Me.Label14.TabIndex = 15174
        Me.Label14.Text = "Pin Code"
        '
        'lblDateOfAnniversary
        '
        Me.lblDateOfAnniversary.AutoSize = True
        Me.lblDateOfAnniversary.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDateOfAnniversary.Location = New System.Drawing.Point(12, 320)
        Me.lblDateOfAnniversary.Name = "lblDateOfAnniversary"
        Me.lblDateOfAnniversary.Size = New System.Drawing.Size(173, 16)
        Me.lblDateOfAnniversary.TabIndex = 15276
        Me.lblDateOfAnniversary.Text = "Specify Date of Anniversary"
        '
        'lblDateofBirth
        '
        Me.lblDateofBirth.AutoSize = True
        Me.lblDateofBirth.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDateofBirth.Location = New System.Drawing.Point(12, 295)
        Me.lblDateofBirth.Name = "lblDateofBirth"
        Me.lblDateofBirth.Size = New System.Drawing.Size(128, 16)
        Me.lblDateofBirth.TabIndex = 15275
        Me.lblDateofBirth.Text = "Specify Date of Birth"
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(886, 367)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(93, 23)
        Me.Button2.TabIndex = 53
        Me.Button2.Text = "Next - F2 =>>"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'Label48
        '
        Me.Label48.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label48.ForeColor = System.Drawing.Color.Black
        Me.Label48.Location = New System.Drawing.Point(275, 253)
        Me.Label48.Name = "Label48"
        Me.Label48.Size = New System.Drawing.Size(119, 22)
        Me.Label48.TabIndex = 15171
        Me.Label48.Text = "Station of Delivery"
        '
        'Label45
        '
        Me.Label45.AutoSize = True
        Me.Label45.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label45.Location = New System.Drawing.Point(694, 213)
        Me.Label45.Name = "Label45"
        Me.Label45.Size = New System.Drawing.Size(58, 16)
        Me.Label45.TabIndex = 15163
        Me.Label45.Text = "Website"
        '
        'Label46
        '
        Me.Label46.AutoSize = True
        Me.Label46.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label46.Location = New System.Drawing.Point(451, 188)
        Me.Label46.Name = "Label46"
        Me.Label46.Size = New System.Drawing.Size(46, 16)
        Me.Label46.TabIndex = 15162
        Me.Label46.Text = "E-Mail"
        '
        'Label47
        '
        Me.Label47.AutoSize = True
        Me.Label47.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label47.Location = New System.Drawing.Point(451, 213)
        Me.Label47.Name = "Label47"
        Me.Label47.Size = New System.Drawing.Size(94, 16)
        Me.Label47.TabIndex = 15161
        Me.Label47.Text = "Whatsapp No."
        '
        'Label43
        '
        Me.Label43.AutoSize = True
        Me.Label43.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label43.Location = New System.Drawing.Point(692, 163)
        Me.Label43.Name = "Label43"
        Me.Label43.Size = New System.Drawing.Size(62, 16)
        Me.Label43.TabIndex = 15157
        Me.Label43.Text = "Mob. No."
        '
        'Label44
        '
        Me.Label44.AutoSize = True
        Me.Label44.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label44.Location = New System.Drawing.Point(451, 163)
        Me.Label44.Name = "Label44"
        Me.Label44.Size = New System.Drawing.Size(99, 16)
        Me.Label44.TabIndex = 15156
        Me.Label44.Text = "Contact Person"
        '
        'Label41
        '
        Me.Label41.AutoSize = True
        Me.Label41.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label41.Location = New System.Drawing.Point(692, 138)
        Me.Label41.Name = "Label41"
        Me.Label41.Size = New System.Drawing.Size(55, 16)
        Me.Label41.TabIndex = 15153
        Me.Label41.Text = "Tel. No."
        '
        'Label42
        '
        Me.Label42.AutoSize = True
        Me.Label42.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label42.Location = New System.Drawing.Point(451, 138)
        Me.Label42.Name = "Label42"
        Me.Label42.Size = New System.Drawing.Size(53, 16)
        Me.Label42.TabIndex = 15152
        Me.Label42.Text = "Country"
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label24.Location = New System.Drawing.Point(451, 113)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(30, 16)
        Me.Label24.TabIndex = 15149
        Me.Label24.Text = "City"
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label25.Location = New System.Drawing.Point(692, 113)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(39, 16)
        Me.Label25.TabIndex = 15147
        Me.Label25.Text = "State"
        '
        'Label11
        '
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(457, 10)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(85, 57)
        Me.Label11.TabIndex = 15142
        Me.Label11.Text = "Alternate / Shipping Address"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.ForeColor = System.Drawing.Color.Black
        Me.Label15.Location = New System.Drawing.Point(13, 253)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(66, 16)
        Me.Label15.TabIndex = 15140
        Me.Label15.Text = "Transport"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.Location = New System.Drawing.Point(13, 113)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(30, 16)
        Me.Label12.TabIndex = 15130
        Me.Label12.Text = "City"
        '
        'Label22
        '
        Me.Label22.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label22.Location = New System.Drawing.Point(12, 10)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(80, 70)
        Me.Label22.TabIndex = 15123
        Me.Label22.Text = "Main / Billing Address"
        '
        'Label39
        '
        Me.Label39.AutoSize = True
        Me.Label39.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label39.Location = New System.Drawing.Point(260, 213)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(58, 16)
        Me.Label39.TabIndex = 15106
        Me.Label39.Text = "Website"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(260, 163)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(62, 16)
        Me.Label10.TabIndex = 15102
        Me.Label10.Text = "Mob. No."
        '
        'Label37
        '
        Me.Label37.AutoSize = True
        Me.Label37.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label37.Location = New System.Drawing.Point(13, 188)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(46, 16)
        Me.Label37.TabIndex = 15100
        Me.Label37.Text = "E-Mail"
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label28.Location = New System.Drawing.Point(13, 163)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(99, 16)
        Me.Label28.TabIndex = 15099
        Me.Label28.Text = "Contact Person"
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label26.Location = New System.Drawing.Point(13, 213)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(94, 16)
        Me.Label26.TabIndex = 15080
        Me.Label26.Text = "Whatsapp No."
        '
        'Label40
        '
        Me.Label40.AutoSize = True
        Me.Label40.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label40.Location = New System.Drawing.Point(262, 138)
        Me.Label40.Name = "Label40"
        Me.Label40.Size = New System.Drawing.Size(55, 16)
        Me.Label40.TabIndex = 15079
        Me.Label40.Text = "Tel. No."
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label27.Location = New System.Drawing.Point(262, 113)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(39, 16)
        Me.Label27.TabIndex = 15075
        Me.Label27.Text = "State"
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label23.Location = New System.Drawing.Point(13, 138)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(53, 16)
        Me.Label23.TabIndex = 15074
        Me.Label23.Text = "Country"
        '
        'Label4
        '
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(11, 225)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(880, 22)
        Me.Label4.TabIndex = 15172
        Me.Label4.Text = "________________________________________________________________________________" & _
    "_________________________________________________________________"
        '
        'TabPanInfo
        '
        Me.TabPanInfo.BackColor = System.Drawing.SystemColors.Control
        Me.TabPanInfo.Controls.Add(Me.Button19)
        Me.TabPanInfo.Controls.Add(Me.txtTypeDealer)
        Me.TabPanInfo.Controls.Add(Me.Button18)
        Me.TabPanInfo.Controls.Add(Me.Label56)
        Me.TabPanInfo.Controls.Add(Me.Label53)
        Me.TabPanInfo.Controls.Add(Me.Label52)
        Me.TabPanInfo.Controls.Add(Me.Label50)
        Me.TabPanInfo.Controls.Add(Me.Label49)
        Me.TabPanInfo.Controls.Add(Me.Label38)
        Me.TabPanInfo.Controls.Add(Me.Label33)
        Me.TabPanInfo.Controls.Add(Me.Label32)
        Me.TabPanInfo.Controls.Add(Me.Button3)
        Me.TabPanInfo.Controls.Add(Me.Button5)
        Me.TabPanInfo.Controls.Add(Me.lblITC)
        Me.TabPanInfo.Controls.Add(Me.lblGSTAppl)
        Me.TabPanInfo.Controls.Add(Me.lblPartyDrug2)
        Me.TabPanInfo.Controls.Add(Me.lblComAct)
        Me.TabPanInfo.Controls.Add(Me.lblPartyDrug1)
        Me.TabPanInfo.Controls.Add(Me.lblTDS)
        Me.TabPanInfo.Controls.Add(Me.lblRateDep2)
        Me.TabPanInfo.Controls.Add(Me.lblReverse)
        Me.TabPanInfo.Controls.Add(Me.lblHSNCode)
        Me.TabPanInfo.Controls.Add(Me.lblTypeDealer)
        Me.TabPanInfo.Controls.Add(Me.lblRateDep1)
        Me.TabPanInfo.Controls.Add(Me.lblGSTTINUIN)
        Me.TabPanInfo.Controls.Add(Me.lblGSTCategory)
        Me.TabPanInfo.Controls.Add(Me.lblTinCSTNo)
        Me.TabPanInfo.Controls.Add(Me.Label31)
        Me.TabPanInfo.Controls.Add(Me.Label30)
        Me.TabPanInfo.Controls.Add(Me.Label29)
        Me.TabPanInfo.Controls.Add(Me.lblFrzPurType)
        Me.TabPanInfo.Controls.Add(Me.lblDefPurType)
        Me.TabPanInfo.Controls.Add(Me.Label51)
        Me.TabPanInfo.Controls.Add(Me.lblFrzSaleType)
        Me.TabPanInfo.Controls.Add(Me.Label16)
        Me.TabPanInfo.Controls.Add(Me.lblDefSaleType)
        Me.TabPanInfo.Controls.Add(Me.txtFSSAINo)
        Me.TabPanInfo.Controls.Add(Me.txtDefPurType)
        Me.TabPanInfo.Controls.Add(Me.txtPan)
        Me.TabPanInfo.Controls.Add(Me.txtWard)
        Me.TabPanInfo.Controls.Add(Me.txtPartyDrug1)
        Me.TabPanInfo.Controls.Add(Me.txtPartyDrug2)
        Me.TabPanInfo.Controls.Add(Me.txtScrappedvalue)
        Me.TabPanInfo.Controls.Add(Me.txtLifeInYear)
        Me.TabPanInfo.Controls.Add(Me.txtPurchaseDate)
        Me.TabPanInfo.Controls.Add(Me.txtOriginalCost)
        Me.TabPanInfo.Controls.Add(Me.txtClassification)
        Me.TabPanInfo.Controls.Add(Me.txtTDSTCSApplicable)
        Me.TabPanInfo.Controls.Add(Me.txtExpiryDate1)
        Me.TabPanInfo.Controls.Add(Me.txtExpiryDate2)
        Me.TabPanInfo.Controls.Add(Me.txtRateDep1)
        Me.TabPanInfo.Controls.Add(Me.txtRateDep2)
        Me.TabPanInfo.Controls.Add(Me.txtCompAct)
        Me.TabPanInfo.Controls.Add(Me.txtDefSaleType)
        Me.TabPanInfo.Controls.Add(Me.txtGST)
        Me.TabPanInfo.Controls.Add(Me.txtCSTTINNo)
        Me.TabPanInfo.Controls.Add(Me.txtAadhar)
        Me.TabPanInfo.Controls.Add(Me.txtITCEligibilty)
        Me.TabPanInfo.Controls.Add(Me.txtGSTCate)
        Me.TabPanInfo.Controls.Add(Me.txtReverse)
        Me.TabPanInfo.Controls.Add(Me.txtHSNCode)
        Me.TabPanInfo.Controls.Add(Me.txtSpcDefSale)
        Me.TabPanInfo.Controls.Add(Me.txtFrSaleType)
        Me.TabPanInfo.Controls.Add(Me.txtIECode)
        Me.TabPanInfo.Controls.Add(Me.txtGSTApplicaple)
        Me.TabPanInfo.Controls.Add(Me.txtSpcDefPurType)
        Me.TabPanInfo.Controls.Add(Me.txtFrzPurType)
        Me.TabPanInfo.Controls.Add(Me.KpGroup2)
        Me.TabPanInfo.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.TabPanInfo.Location = New System.Drawing.Point(4, 22)
        Me.TabPanInfo.Name = "TabPanInfo"
        Me.TabPanInfo.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPanInfo.Size = New System.Drawing.Size(985, 396)
        Me.TabPanInfo.TabIndex = 2
        Me.TabPanInfo.Text = "Statutory/Legal Info"
        '
        'Button19
        '
        Me.Button19.Location = New System.Drawing.Point(607, 103)
        Me.Button19.Name = "Button19"
        Me.Button19.Size = New System.Drawing.Size(64, 23)
        Me.Button19.TabIndex = 15251
        Me.Button19.Text = "Config"
        Me.Button19.UseVisualStyleBackColor = True
        '
        'Button18
        '
        Me.Button18.Location = New System.Drawing.Point(132, 127)
        Me.Button18.Name = "Button18"
        Me.Button18.Size = New System.Drawing.Size(167, 23)
        Me.Button18.TabIndex = 15250
        Me.Button18.Text = "GSTIN Validate"
        Me.Button18.UseVisualStyleBackColor = True
        '
        'Label56
        '
        Me.Label56.AutoSize = True
        Me.Label56.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label56.Location = New System.Drawing.Point(16, 336)
        Me.Label56.Name = "Label56"
        Me.Label56.Size = New System.Drawing.Size(70, 16)
        Me.Label56.TabIndex = 15182
        Me.Label56.Text = "FSSAI No."
        '
        'Label53
        '
        Me.Label53.AutoSize = True
        Me.Label53.Enabled = False
        Me.Label53.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label53.Location = New System.Drawing.Point(719, 318)
        Me.Label53.Name = "Label53"
        Me.Label53.Size = New System.Drawing.Size(106, 16)
        Me.Label53.TabIndex = 15179
        Me.Label53.Text = "Scrapped Value"
        '
        'Label52
        '
        Me.Label52.Enabled = False
        Me.Label52.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label52.Location = New System.Drawing.Point(409, 290)
        Me.Label52.Name = "Label52"
        Me.Label52.Size = New System.Drawing.Size(151, 19)
        Me.Label52.TabIndex = 15178
        Me.Label52.Text = "Estimated Life in Years"
        '
        'Label50
        '
        Me.Label50.AutoSize = True
        Me.Label50.Enabled = False
        Me.Label50.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label50.Location = New System.Drawing.Point(719, 292)
        Me.Label50.Name = "Label50"
        Me.Label50.Size = New System.Drawing.Size(111, 16)
        Me.Label50.TabIndex = 15176
        Me.Label50.Text = "Date of Purchase"
        '
        'Label49
        '
        Me.Label49.AutoSize = True
        Me.Label49.Enabled = False
        Me.Label49.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label49.Location = New System.Drawing.Point(719, 265)
        Me.Label49.Name = "Label49"
        Me.Label49.Size = New System.Drawing.Size(84, 16)
        Me.Label49.TabIndex = 15175
        Me.Label49.Text = "Original Cost"
        '
        'Label38
        '
        Me.Label38.Enabled = False
        Me.Label38.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label38.Location = New System.Drawing.Point(408, 265)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(112, 19)
        Me.Label38.TabIndex = 15173
        Me.Label38.Text = "Classification"
        '
        'Label33
        '
        Me.Label33.AutoSize = True
        Me.Label33.Enabled = False
        Me.Label33.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label33.Location = New System.Drawing.Point(767, 207)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(77, 16)
        Me.Label33.TabIndex = 15171
        Me.Label33.Text = "Expiry Date"
        '
        'Label32
        '
        Me.Label32.AutoSize = True
        Me.Label32.Enabled = False
        Me.Label32.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label32.Location = New System.Drawing.Point(767, 182)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(77, 16)
        Me.Label32.TabIndex = 15170
        Me.Label32.Text = "Expiry Date"
        '
        'Button3
        '
        Me.Button3.Location = New System.Drawing.Point(10, 367)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(93, 23)
        Me.Button3.TabIndex = 40
        Me.Button3.Text = "<<= F1 - Back"
        Me.Button3.UseVisualStyleBackColor = True
        '
        'Button5
        '
        Me.Button5.Location = New System.Drawing.Point(886, 367)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(93, 23)
        Me.Button5.TabIndex = 90
        Me.Button5.Text = "Next - F2 =>>"
        Me.Button5.UseVisualStyleBackColor = True
        '
        'lblITC
        '
        Me.lblITC.AutoSize = True
        Me.lblITC.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblITC.Location = New System.Drawing.Point(165, 232)
        Me.lblITC.Name = "lblITC"
        Me.lblITC.Size = New System.Drawing.Size(85, 16)
        Me.lblITC.TabIndex = 15152
        Me.lblITC.Text = "ITC Eligibility"
        '
        'lblGSTAppl
        '
        Me.lblGSTAppl.AutoSize = True
        Me.lblGSTAppl.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblGSTAppl.Location = New System.Drawing.Point(15, 232)
        Me.lblGSTAppl.Name = "lblGSTAppl"
        Me.lblGSTAppl.Size = New System.Drawing.Size(104, 16)
        Me.lblGSTAppl.TabIndex = 15150
        Me.lblGSTAppl.Text = "GST Applicable"
        '
        'lblPartyDrug2
        '
        Me.lblPartyDrug2.AutoSize = True
        Me.lblPartyDrug2.Enabled = False
        Me.lblPartyDrug2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPartyDrug2.Location = New System.Drawing.Point(408, 206)
        Me.lblPartyDrug2.Name = "lblPartyDrug2"
        Me.lblPartyDrug2.Size = New System.Drawing.Size(155, 16)
        Me.lblPartyDrug2.TabIndex = 15148
        Me.lblPartyDrug2.Text = "Party Drug License No. 2"
        '
        'lblComAct
        '
        Me.lblComAct.Enabled = False
        Me.lblComAct.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblComAct.Location = New System.Drawing.Point(409, 319)
        Me.lblComAct.Name = "lblComAct"
        Me.lblComAct.Size = New System.Drawing.Size(142, 32)
        Me.lblComAct.TabIndex = 15141
        Me.lblComAct.Text = "Op. Balance as per Company Act."
        '
        'lblPartyDrug1
        '
        Me.lblPartyDrug1.Enabled = False
        Me.lblPartyDrug1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPartyDrug1.Location = New System.Drawing.Point(408, 181)
        Me.lblPartyDrug1.Name = "lblPartyDrug1"
        Me.lblPartyDrug1.Size = New System.Drawing.Size(156, 18)
        Me.lblPartyDrug1.TabIndex = 15147
        Me.lblPartyDrug1.Text = "Party Drug License No. 1"
        '
        'lblTDS
        '
        Me.lblTDS.AutoSize = True
        Me.lblTDS.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTDS.ForeColor = System.Drawing.Color.Black
        Me.InitializeComponentPart2()
        Me.InitializeComponentPart3()
        Me.InitializeComponentPart4()
        Me.InitializeComponentPart5()
        Me.InitializeComponentPart6()
    End Sub
#End Region

End Class
