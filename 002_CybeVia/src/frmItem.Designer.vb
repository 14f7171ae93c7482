Partial Class frmItem
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.cmdBrowse = New System.Windows.Forms.Button
        Me.Label11 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.lblCat2 = New System.Windows.Forms.Label
        Me.lblCat1 = New System.Windows.Forms.Label
        Me.Label33 = New System.Windows.Forms.Label
        Me.Label32 = New System.Windows.Forms.Label
        Me.Button12 = New System.Windows.Forms.Button
        Me.Label6 = New System.Windows.Forms.Label
        Me.TabPriceInfo = New System.Windows.Forms.TabPage
        Me.Label26 = New System.Windows.Forms.Label
        Me.Label25 = New System.Windows.Forms.Label
        Me.Label24 = New System.Windows.Forms.Label
        Me.Label23 = New System.Windows.Forms.Label
        Me.Label21 = New System.Windows.Forms.Label
        Me.Label20 = New System.Windows.Forms.Label
        Me.cmdPriceListPur = New System.Windows.Forms.Button
        Me.cmdPriceListSale = New System.Windows.Forms.Button
        Me.Button1 = New System.Windows.Forms.Button
        Me.Button2 = New System.Windows.Forms.Button
        Me.lblMultiPricePur = New System.Windows.Forms.Label
        Me.lblMultiPriceSale = New System.Windows.Forms.Label
        Me.lblSalePriceSub = New System.Windows.Forms.Label
        Me.lblMinSaleSub = New System.Windows.Forms.Label
        Me.lblMRPSub = New System.Windows.Forms.Label
        Me.lblPurPriceSub = New System.Windows.Forms.Label
        Me.lblMinSaleAlt = New System.Windows.Forms.Label
        Me.lblMRPAlt = New System.Windows.Forms.Label
        Me.lblPurPriceAlt = New System.Windows.Forms.Label
        Me.lblSalePriceAlt = New System.Windows.Forms.Label
        Me.lblPurApp = New System.Windows.Forms.Label
        Me.lblSelfPriceMain = New System.Windows.Forms.Label
        Me.lblMinSaleMain = New System.Windows.Forms.Label
        Me.lblMRPMain = New System.Windows.Forms.Label
        Me.lblPurPriceMain = New System.Windows.Forms.Label
        Me.lblSalePriceMain = New System.Windows.Forms.Label
        Me.lblSaleApp = New System.Windows.Forms.Label
        Me.KpTextBox3 = New CybeVia.KPTextBox
        Me.KpTextBox2 = New CybeVia.KPTextBox
        Me.tempPurchaseSaleprice = New CybeVia.KPListDefault
        Me.TempSalePrice = New CybeVia.KPListDefault
        Me.txtDefaultSalePrice = New CybeVia.KPListDefault
        Me.txtDefaultPurchasePrice = New CybeVia.KPListDefault
        Me.txtInclusivePur = New CybeVia.KPTextBox
        Me.txtInclusiveSale = New CybeVia.KPTextBox
        Me.txtPurAppOn = New CybeVia.KPListDefault
        Me.txtSaleAppOn = New CybeVia.KPListDefault
        Me.txtSubSalePrice = New CybeVia.KPTextBox
        Me.txtSubPurPrice = New CybeVia.KPTextBox
        Me.txtSubMRPPrice = New CybeVia.KPTextBox
        Me.txtSubMinSale = New CybeVia.KPTextBox
        Me.txtAltSalePrice = New CybeVia.KPTextBox
        Me.txtAltPurPrice = New CybeVia.KPTextBox
        Me.txtAltMRPPrice = New CybeVia.KPTextBox
        Me.txtAltMinSale = New CybeVia.KPTextBox
        Me.txtSalePrice = New CybeVia.KPTextBox
        Me.txtPurPrice = New CybeVia.KPTextBox
        Me.txtMRPPrice = New CybeVia.KPTextBox
        Me.txtMinSale = New CybeVia.KPTextBox
        Me.txtSelfPrice = New CybeVia.KPTextBox
        Me.txtMultiPricePur = New CybeVia.KPTextBox
        Me.txtMultiPriceSale = New CybeVia.KPTextBox
        Me.KpGroup2 = New CybeVia.KPGroup
        Me.KpGroup3 = New CybeVia.KPGroup
        Me.KpGroup4 = New CybeVia.KPGroup
        Me.TabDiscountMarkup = New System.Windows.Forms.TabPage
        Me.txtSaleDisComp = New CybeVia.KPTextBox
        Me.txtPurDisComp = New CybeVia.KPTextBox
        Me.txtSaleDisStructure = New CybeVia.KPTextBox
        Me.txtPurDisStructure = New CybeVia.KPTextBox
        Me.txtSaleSpcDiscount = New CybeVia.KPListBox
        Me.txtPurSpcDiscount = New CybeVia.KPListBox
        Me.txtSaleCompMarkUp = New CybeVia.KPTextBox
        Me.txtPurCompMarkUp = New CybeVia.KPTextBox
        Me.txtSaleStrucMarkUp = New CybeVia.KPTextBox
        Me.txtPurStrucMarkUp = New CybeVia.KPTextBox
        Me.txtSaleSpcMarkup = New CybeVia.KPListBox
        Me.txtPurSpcMarkup = New CybeVia.KPListBox
        Me.txtSaleNotionalValue = New CybeVia.KPTextBox
        Me.txtPurNotionalValue = New CybeVia.KPTextBox
        Me.Label18 = New System.Windows.Forms.Label
        Me.Label19 = New System.Windows.Forms.Label
        Me.Button4 = New System.Windows.Forms.Button
        Me.Button5 = New System.Windows.Forms.Button
        Me.Label69 = New System.Windows.Forms.Label
        Me.Label70 = New System.Windows.Forms.Label
        Me.Label72 = New System.Windows.Forms.Label
        Me.Label73 = New System.Windows.Forms.Label
        Me.Label66 = New System.Windows.Forms.Label
        Me.Label67 = New System.Windows.Forms.Label
        Me.Label63 = New System.Windows.Forms.Label
        Me.Label64 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.cmdNext = New System.Windows.Forms.Button
        Me.lblDefUnitPur = New System.Windows.Forms.Label
        Me.TabItemInfo = New System.Windows.Forms.TabPage
        Me.txtUnit = New CybeVia.KPListBox
        Me.Button17 = New System.Windows.Forms.Button
        Me.txtSubUnit = New CybeVia.KPListBox
        Me.txtSubConFact = New CybeVia.KPTextBox
        Me.txtSubConType = New CybeVia.KPListDefault
        Me.txtOpSubQty = New CybeVia.KPTextBox
        Me.txtAltUnit = New CybeVia.KPListBox
        Me.txtConFact = New CybeVia.KPTextBox
        Me.txtConType = New CybeVia.KPListDefault
        Me.txtOpAltStk = New CybeVia.KPTextBox
        Me.txtDefUnitPur = New CybeVia.KPListDefault
        Me.txtStkQty = New CybeVia.KPTextBox
        Me.txtStkValue = New CybeVia.KPTextBox
        Me.txtDefUnitSale = New CybeVia.KPListDefault
        Me.lblDefUnitSale = New System.Windows.Forms.Label
        Me.lblOpSU = New System.Windows.Forms.Label
        Me.lblSubCT = New System.Windows.Forms.Label
        Me.lblSubCF = New System.Windows.Forms.Label
        Me.lblSubU = New System.Windows.Forms.Label
        Me.lblOpAU = New System.Windows.Forms.Label
        Me.lblConCT = New System.Windows.Forms.Label
        Me.lblAltCF = New System.Windows.Forms.Label
        Me.lblAltU = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.TabAdvancedFeatures = New System.Windows.Forms.TabPage
        Me.CmdSpCalConfig = New System.Windows.Forms.Button
        Me.Label31 = New System.Windows.Forms.Label
        Me.Label27 = New System.Windows.Forms.Label
        Me.cmdSalesman = New System.Windows.Forms.Button
        Me.Label22 = New System.Windows.Forms.Label
        Me.cmdBillByBill = New System.Windows.Forms.Button
        Me.lblMode1 = New System.Windows.Forms.Label
        Me.lblComm1 = New System.Windows.Forms.Label
        Me.lblPerQty1 = New System.Windows.Forms.Label
        Me.lblSpcSalesMan = New System.Windows.Forms.Label
        Me.Label16 = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.lblSpcAccPurc = New System.Windows.Forms.Label
        Me.Button6 = New System.Windows.Forms.Button
        Me.Button7 = New System.Windows.Forms.Button
        Me.Label29 = New System.Windows.Forms.Label
        Me.Label42 = New System.Windows.Forms.Label
        Me.lblFrzMC = New System.Windows.Forms.Label
        Me.Label39 = New System.Windows.Forms.Label
        Me.Label38 = New System.Windows.Forms.Label
        Me.lblSpcPurAcc = New System.Windows.Forms.Label
        Me.lblSpcSaleAcc = New System.Windows.Forms.Label
        Me.Label62 = New System.Windows.Forms.Label
        Me.Label61 = New System.Windows.Forms.Label
        Me.lblBatch = New System.Windows.Forms.Label
        Me.Label49 = New System.Windows.Forms.Label
        Me.Label47 = New System.Windows.Forms.Label
        Me.Label46 = New System.Windows.Forms.Label
        Me.txtSpCalConfig = New CybeVia.KPTextBox
        Me.txtEnableTagProcessBom = New CybeVia.KPTextBox
        Me.txtTagProccessBom = New CybeVia.KPListBox
        Me.txtFrzMC = New CybeVia.KPTextBox
        Me.txtSpcMC = New CybeVia.KPTextBox
        Me.txtDefVender = New CybeVia.KPTextBox
        Me.txtSpcPurAcc = New CybeVia.KPTextBox
        Me.txtStkValMethod = New CybeVia.KPTextBox
        Me.txtMaintainStk = New CybeVia.KPTextBox
        Me.txtBatchDayExpiry = New CybeVia.KPTextBox
        Me.txtPickItemInfo = New CybeVia.KPListDefault
        Me.txtStkValuation = New CybeVia.KPListDefault
        Me.txtCommMode1 = New CybeVia.KPListDefault
        Me.txtComm1 = New CybeVia.KPTextBox
        Me.txtSpcSalesman = New CybeVia.KPTextBox
        Me.txtVenderAccYesNo = New CybeVia.KPTextBox
        Me.txtPurAccYesNo = New CybeVia.KPTextBox
        Me.txtSaleAccYesNo = New CybeVia.KPTextBox
        Me.txtSaleAcc = New CybeVia.KPListBox
        Me.txtPurAccount = New CybeVia.KPListBox
        Me.txtVender = New CybeVia.KPListBox
        Me.txtMC = New CybeVia.KPListBox
        Me.txtSpcSaleAcc = New CybeVia.KPTextBox
        Me.txtSetCritical = New CybeVia.KPTextBox
        Me.txtBatchDetails = New CybeVia.KPTextBox
        Me.txtMRPWise = New CybeVia.KPTextBox
        Me.txtParameter = New CybeVia.KPTextBox
        Me.txtSerialWise = New CybeVia.KPTextBox
        Me.TabDesNotes = New System.Windows.Forms.TabPage
        Me.Button8 = New System.Windows.Forms.Button
        Me.Button9 = New System.Windows.Forms.Button
        Me.Label12 = New System.Windows.Forms.Label
        Me.Label13 = New System.Windows.Forms.Label
        Me.Label14 = New System.Windows.Forms.Label
        Me.Label15 = New System.Windows.Forms.Label
        Me.Label28 = New System.Windows.Forms.Label
        Me.Label59 = New System.Windows.Forms.Label
        Me.Label60 = New System.Windows.Forms.Label
        Me.Label43 = New System.Windows.Forms.Label
        Me.Label44 = New System.Windows.Forms.Label
        Me.Label45 = New System.Windows.Forms.Label
        Me.Label50 = New System.Windows.Forms.Label
        Me.Label55 = New System.Windows.Forms.Label
        Me.txtItemDes10 = New CybeVia.KPTextBox
        Me.txtItemDes9 = New CybeVia.KPTextBox
        Me.txtItemDes8 = New CybeVia.KPTextBox
        Me.txtItemDes6 = New CybeVia.KPTextBox
        Me.txtItemDes7 = New CybeVia.KPTextBox
        Me.txtItemNotes1 = New CybeVia.KPTextBox
        Me.txtItemNotes2 = New CybeVia.KPTextBox
        Me.txtItemDes5 = New CybeVia.KPTextBox
        Me.txtItemDes4 = New CybeVia.KPTextBox
        Me.txtItemDes3 = New CybeVia.KPTextBox
        Me.txtItemDes1 = New CybeVia.KPTextBox
        Me.txtItemDes2 = New CybeVia.KPTextBox
        Me.TabOptFld = New System.Windows.Forms.TabPage
        Me.LM1 = New CybeVia.KPListBox
        Me.LM2 = New CybeVia.KPListBox
        Me.LM3 = New CybeVia.KPListBox
        Me.LM13 = New CybeVia.KPListBox
        Me.LM18 = New CybeVia.KPListBox
        Me.LM14 = New CybeVia.KPListBox
        Me.LM19 = New CybeVia.KPListBox
        Me.LM15 = New CybeVia.KPListBox
        Me.LM20 = New CybeVia.KPListBox
        Me.LM11 = New CybeVia.KPListBox
        Me.LM12 = New CybeVia.KPListBox
        Me.LM16 = New CybeVia.KPListBox
        Me.LM17 = New CybeVia.KPListBox
        Me.LM10 = New CybeVia.KPListBox
        Me.LM9 = New CybeVia.KPListBox
        Me.LM8 = New CybeVia.KPListBox
        Me.LM7 = New CybeVia.KPListBox
        Me.LM6 = New CybeVia.KPListBox
        Me.LM5 = New CybeVia.KPListBox
        Me.LM4 = New CybeVia.KPListBox
        Me.lblOp20 = New System.Windows.Forms.Label
        Me.lblOp19 = New System.Windows.Forms.Label
        Me.lblOp18 = New System.Windows.Forms.Label
        Me.lblOp17 = New System.Windows.Forms.Label
        Me.lblOp16 = New System.Windows.Forms.Label
        Me.lblOp15 = New System.Windows.Forms.Label
        Me.lblOp14 = New System.Windows.Forms.Label
        Me.lblOp13 = New System.Windows.Forms.Label
        Me.lblOp12 = New System.Windows.Forms.Label
        Me.lblOp11 = New System.Windows.Forms.Label
        Me.lblOp10 = New System.Windows.Forms.Label
        Me.lblOp9 = New System.Windows.Forms.Label
        Me.lblOp8 = New System.Windows.Forms.Label
        Me.lblOp7 = New System.Windows.Forms.Label
        Me.lblOp6 = New System.Windows.Forms.Label
        Me.lblOp5 = New System.Windows.Forms.Label
        Me.lblOp4 = New System.Windows.Forms.Label
        Me.lblOp3 = New System.Windows.Forms.Label
        Me.lblOp2 = New System.Windows.Forms.Label
        Me.lblOp1 = New System.Windows.Forms.Label
        Me.Button10 = New System.Windows.Forms.Button
        Me.Button11 = New System.Windows.Forms.Button
        Me.txtOp20 = New CybeVia.KPTextBox
        Me.txtOp19 = New CybeVia.KPTextBox
        Me.txtOp18 = New CybeVia.KPTextBox
        Me.txtOp17 = New CybeVia.KPTextBox
        Me.txtOp16 = New CybeVia.KPTextBox
        Me.txtOp15 = New CybeVia.KPTextBox
        Me.txtOp14 = New CybeVia.KPTextBox
        Me.txtOp13 = New CybeVia.KPTextBox
        Me.txtOp12 = New CybeVia.KPTextBox
        Me.txtOp11 = New CybeVia.KPTextBox
        Me.txtOp10 = New CybeVia.KPTextBox
        Me.txtOp9 = New CybeVia.KPTextBox
        Me.txtOp8 = New CybeVia.KPTextBox
        Me.txtOp7 = New CybeVia.KPTextBox
        Me.txtOp6 = New CybeVia.KPTextBox
        Me.txtOp5 = New CybeVia.KPTextBox
        Me.txtOp4 = New CybeVia.KPTextBox
        Me.txtOp3 = New CybeVia.KPTextBox
        Me.txtOp2 = New CybeVia.KPTextBox
        Me.txtOp1 = New CybeVia.KPTextBox
        Me.TabImage = New System.Windows.Forms.TabPage
        Me.Button13 = New System.Windows.Forms.Button
        Me.AccImage = New System.Windows.Forms.PictureBox
        Me.TabMultipleAlias = New System.Windows.Forms.TabPage
        Me.Button14 = New System.Windows.Forms.Button
        Me.Label17 = New System.Windows.Forms.Label
        Me.TextBox1 = New System.Windows.Forms.TextBox
        Me.Button3 = New System.Windows.Forms.Button
        Me.KpTextBox1 = New CybeVia.KPTextBox
        Me.ListUnit = New CybeVia.KPListDefault
        Me.txtNumber = New CybeVia.KPTextBox
        Me.txtDescription = New CybeVia.KPTextBox
        Me.KpGridMultiAlias = New CybeVia.KPGridW
        Me.TabCategory = New System.Windows.Forms.TabPage
        Me.txtitmProcess = New CybeVia.KPListBox
        Me.KpGridW2 = New CybeVia.KPGridW
        Me.Button15 = New System.Windows.Forms.Button
        Me.Button16 = New System.Windows.Forms.Button
        Me.txtCategory1 = New CybeVia.KPListBox
        Me.txtitmCategory = New CybeVia.KPListBox
        Me.KpGridW1 = New CybeVia.KPGridW
        Me.txtCategory2 = New CybeVia.KPListBox
        Me.cmdSave = New System.Windows.Forms.Button
        Me.Label1 = New System.Windows.Forms.Label
        Me.cmdQuit = New System.Windows.Forms.Button
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label30 = New System.Windows.Forms.Label
        Me.LblCheckListDetail = New System.Windows.Forms.Label
        Me.Label58 = New System.Windows.Forms.Label
        Me.Button18 = New System.Windows.Forms.Button
        Me.txtTaxCategory = New CybeVia.KPListBox
        Me.txtGrpName = New CybeVia.KPListBox
        Me.txtHSNCode = New CybeVia.KPTextBox
        Me.txtTypeOfItem = New CybeVia.KPListDefault
        Me.txtAlias = New CybeVia.KPTextBox
        Me.txtTMPSU = New CybeVia.KPTextBox
        Me.txtTMPAU = New CybeVia.KPTextBox
        Me.txtTMPMU = New CybeVia.KPTextBox
        Me.txtPrintName = New CybeVia.KPTextBox
        Me.txtName = New CybeVia.KPTextBox
        Me.KpGroup1 = New CybeVia.KPGroup
        Me.KpBackScreen1 = New CybeVia.KPBackScreen
        Me.TabPriceInfo.SuspendLayout()
        Me.TabDiscountMarkup.SuspendLayout()
        Me.TabItemInfo.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.TabAdvancedFeatures.SuspendLayout()
        Me.TabDesNotes.SuspendLayout()
        Me.TabOptFld.SuspendLayout()
        Me.TabImage.SuspendLayout()
        CType(Me.AccImage, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabMultipleAlias.SuspendLayout()
        Me.TabCategory.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmdBrowse
        '
        Me.cmdBrowse.Enabled = False
        Me.cmdBrowse.Location = New System.Drawing.Point(266, 335)
        Me.cmdBrowse.Name = "cmdBrowse"
        Me.cmdBrowse.Size = New System.Drawing.Size(383, 23)
        Me.cmdBrowse.TabIndex = 15177
        Me.cmdBrowse.Text = "Browse"
        Me.cmdBrowse.UseVisualStyleBackColor = True
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(825, 98)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(61, 16)
        Me.Label11.TabIndex = 15245
        Me.Label11.Text = "Sub. Unit"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(825, 72)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(52, 16)
        Me.Label9.TabIndex = 15243
        Me.Label9.Text = "Alt. Unit"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(825, 47)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(63, 16)
        Me.Label8.TabIndex = 15241
        Me.Label8.Text = "Main Unit"
        '
        'lblCat2
        '
        Me.lblCat2.AutoSize = True
        Me.lblCat2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCat2.Location = New System.Drawing.Point(562, 110)
        Me.lblCat2.Name = "lblCat2"
        Me.lblCat2.Size = New System.Drawing.Size(73, 16)
        Me.lblCat2.TabIndex = 15240
        Me.lblCat2.Text = "Catogery 2"
        Me.lblCat2.Visible = False
        '
        'lblCat1
        '
        Me.lblCat1.AutoSize = True
        Me.lblCat1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCat1.Location = New System.Drawing.Point(760, 109)
        Me.lblCat1.Name = "lblCat1"
        Me.lblCat1.Size = New System.Drawing.Size(73, 16)
        Me.lblCat1.TabIndex = 15239
        Me.lblCat1.Text = "Catogery 1"
        Me.lblCat1.Visible = False
        '
        'Label33
        '
        Me.Label33.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label33.Location = New System.Drawing.Point(507, 47)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(103, 26)
        Me.Label33.TabIndex = 15237
        Me.Label33.Text = "Tax Category"
        '
        'Label32
        '
        Me.Label32.AutoSize = True
        Me.Label32.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label32.Location = New System.Drawing.Point(507, 72)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(104, 16)
        Me.Label32.TabIndex = 15238
        Me.Label32.Text = "HSNCode  GST"
        '
        'Button12
        '
        Me.Button12.Location = New System.Drawing.Point(10, 387)
        Me.Button12.Name = "Button12"
        Me.Button12.Size = New System.Drawing.Size(93, 23)
        Me.Button12.TabIndex = 111
        Me.Button12.Text = "<<= F1 - Back"
        Me.Button12.UseVisualStyleBackColor = True
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(10, 59)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(124, 16)
        Me.Label6.TabIndex = 15146
        Me.Label6.Text = "Op. Stock (Qty. MU)"
        '
        'TabPriceInfo
        '
        Me.TabPriceInfo.BackColor = System.Drawing.SystemColors.Control
        Me.TabPriceInfo.Controls.Add(Me.Label26)
        Me.TabPriceInfo.Controls.Add(Me.Label25)
        Me.TabPriceInfo.Controls.Add(Me.Label24)
        Me.TabPriceInfo.Controls.Add(Me.Label23)
        Me.TabPriceInfo.Controls.Add(Me.Label21)
        Me.TabPriceInfo.Controls.Add(Me.Label20)
        Me.TabPriceInfo.Controls.Add(Me.cmdPriceListPur)
        Me.TabPriceInfo.Controls.Add(Me.cmdPriceListSale)
        Me.TabPriceInfo.Controls.Add(Me.Button1)
        Me.TabPriceInfo.Controls.Add(Me.Button2)
        Me.TabPriceInfo.Controls.Add(Me.lblMultiPricePur)
        Me.TabPriceInfo.Controls.Add(Me.lblMultiPriceSale)
        Me.TabPriceInfo.Controls.Add(Me.lblSalePriceSub)
        Me.TabPriceInfo.Controls.Add(Me.lblMinSaleSub)
        Me.TabPriceInfo.Controls.Add(Me.lblMRPSub)
        Me.TabPriceInfo.Controls.Add(Me.lblPurPriceSub)
        Me.TabPriceInfo.Controls.Add(Me.lblMinSaleAlt)
        Me.TabPriceInfo.Controls.Add(Me.lblMRPAlt)
        Me.TabPriceInfo.Controls.Add(Me.lblPurPriceAlt)
        Me.TabPriceInfo.Controls.Add(Me.lblSalePriceAlt)
        Me.TabPriceInfo.Controls.Add(Me.lblPurApp)
        Me.TabPriceInfo.Controls.Add(Me.lblSelfPriceMain)
        Me.TabPriceInfo.Controls.Add(Me.lblMinSaleMain)
        Me.TabPriceInfo.Controls.Add(Me.lblMRPMain)
        Me.TabPriceInfo.Controls.Add(Me.lblPurPriceMain)
        Me.TabPriceInfo.Controls.Add(Me.lblSalePriceMain)
        Me.TabPriceInfo.Controls.Add(Me.lblSaleApp)
        Me.TabPriceInfo.Controls.Add(Me.KpTextBox3)
        Me.TabPriceInfo.Controls.Add(Me.KpTextBox2)
        Me.TabPriceInfo.Controls.Add(Me.tempPurchaseSaleprice)
        Me.TabPriceInfo.Controls.Add(Me.TempSalePrice)
        Me.TabPriceInfo.Controls.Add(Me.txtDefaultSalePrice)
        Me.TabPriceInfo.Controls.Add(Me.txtDefaultPurchasePrice)
        Me.TabPriceInfo.Controls.Add(Me.txtInclusivePur)
        Me.TabPriceInfo.Controls.Add(Me.txtInclusiveSale)
        Me.TabPriceInfo.Controls.Add(Me.txtPurAppOn)
        Me.TabPriceInfo.Controls.Add(Me.txtSaleAppOn)
        Me.TabPriceInfo.Controls.Add(Me.txtSubSalePrice)
        Me.TabPriceInfo.Controls.Add(Me.txtSubPurPrice)
        Me.TabPriceInfo.Controls.Add(Me.txtSubMRPPrice)
        Me.TabPriceInfo.Controls.Add(Me.txtSubMinSale)
        Me.TabPriceInfo.Controls.Add(Me.txtAltSalePrice)
        Me.TabPriceInfo.Controls.Add(Me.txtAltPurPrice)
        Me.TabPriceInfo.Controls.Add(Me.txtAltMRPPrice)
        Me.TabPriceInfo.Controls.Add(Me.txtAltMinSale)
        Me.TabPriceInfo.Controls.Add(Me.txtSalePrice)
        Me.TabPriceInfo.Controls.Add(Me.txtPurPrice)
        Me.TabPriceInfo.Controls.Add(Me.txtMRPPrice)
        Me.TabPriceInfo.Controls.Add(Me.txtMinSale)
        Me.TabPriceInfo.Controls.Add(Me.txtSelfPrice)
        Me.TabPriceInfo.Controls.Add(Me.txtMultiPricePur)
        Me.TabPriceInfo.Controls.Add(Me.txtMultiPriceSale)
        Me.TabPriceInfo.Controls.Add(Me.KpGroup2)
        Me.TabPriceInfo.Controls.Add(Me.KpGroup3)
        Me.TabPriceInfo.Controls.Add(Me.KpGroup4)
        Me.TabPriceInfo.Location = New System.Drawing.Point(4, 22)
        Me.TabPriceInfo.Name = "TabPriceInfo"
        Me.TabPriceInfo.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPriceInfo.Size = New System.Drawing.Size(977, 416)
        Me.TabPriceInfo.TabIndex = 1
        Me.TabPriceInfo.Text = "Item Price Info."
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label26.Location = New System.Drawing.Point(352, 255)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(229, 16)
        Me.Label26.TabIndex = 5555569
        Me.Label26.Text = "Specify Default Price list for Purchase"
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label25.Location = New System.Drawing.Point(352, 227)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(207, 16)
        Me.Label25.TabIndex = 5555567
        Me.Label25.Text = "Specify Default Price list for Sales"
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Enabled = False
        Me.Label24.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label24.ForeColor = System.Drawing.Color.Black
        Me.Label24.Location = New System.Drawing.Point(635, 257)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(144, 16)
        Me.Label24.TabIndex = 5555563
        Me.Label24.Text = "Default Purchase Price"
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Enabled = False
        Me.Label23.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label23.ForeColor = System.Drawing.Color.Black
        Me.Label23.Location = New System.Drawing.Point(635, 230)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(115, 16)
        Me.Label23.TabIndex = 5555561
        Me.Label23.Text = "Default Sale Price"
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label21.ForeColor = System.Drawing.Color.Black
        Me.Label21.Location = New System.Drawing.Point(352, 193)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(198, 16)
        Me.Label21.TabIndex = 15276
        Me.Label21.Text = "Tax Inclusive Price for Purchase"
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label20.ForeColor = System.Drawing.Color.Black
        Me.Label20.Location = New System.Drawing.Point(12, 194)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(176, 16)
        Me.Label20.TabIndex = 15274
        Me.Label20.Text = "Tax Inclusive Price for Sales"
        '
        'cmdPriceListPur
        '
        Me.cmdPriceListPur.Location = New System.Drawing.Point(291, 253)
        Me.cmdPriceListPur.Name = "cmdPriceListPur"
        Me.cmdPriceListPur.Size = New System.Drawing.Size(53, 23)
        Me.cmdPriceListPur.TabIndex = 15272
        Me.cmdPriceListPur.Text = "Config"
        Me.cmdPriceListPur.UseVisualStyleBackColor = True
        Me.cmdPriceListPur.Visible = False
        '
        'cmdPriceListSale
        '
        Me.cmdPriceListSale.Location = New System.Drawing.Point(290, 223)
        Me.cmdPriceListSale.Name = "cmdPriceListSale"
        Me.cmdPriceListSale.Size = New System.Drawing.Size(53, 23)
        Me.cmdPriceListSale.TabIndex = 15271
        Me.cmdPriceListSale.Text = "Config"
        Me.cmdPriceListSale.UseVisualStyleBackColor = True
        Me.cmdPriceListSale.Visible = False
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(10, 387)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(93, 23)
        Me.Button1.TabIndex = 22
        Me.Button1.Text = "<<= F1 - Back"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(870, 387)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(93, 23)
        Me.Button2.TabIndex = 50
        Me.Button2.Text = "Next - F2 =>>"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'lblMultiPricePur
        '
        Me.lblMultiPricePur.AutoSize = True
        Me.lblMultiPricePur.Enabled = False
        Me.lblMultiPricePur.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMultiPricePur.ForeColor = System.Drawing.Color.Black
        Me.lblMultiPricePur.Location = New System.Drawing.Point(14, 254)
        Me.lblMultiPricePur.Name = "lblMultiPricePur"
        Me.lblMultiPricePur.Size = New System.Drawing.Size(242, 16)
        Me.lblMultiPricePur.TabIndex = 15264
        Me.lblMultiPricePur.Text = "Maintain Multiple Price List for Purchase"
        '
        'lblMultiPriceSale
        '
        Me.lblMultiPriceSale.AutoSize = True
        Me.lblMultiPriceSale.Enabled = False
        Me.lblMultiPriceSale.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMultiPriceSale.ForeColor = System.Drawing.Color.Black
        Me.lblMultiPriceSale.Location = New System.Drawing.Point(12, 223)
        Me.lblMultiPriceSale.Name = "lblMultiPriceSale"
        Me.lblMultiPriceSale.Size = New System.Drawing.Size(220, 16)
        Me.lblMultiPriceSale.TabIndex = 15262
        Me.lblMultiPriceSale.Text = "Maintain Multiple Price List for Sales"
        '
        'lblSalePriceSub
        '
        Me.lblSalePriceSub.AutoSize = True
        Me.lblSalePriceSub.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSalePriceSub.Location = New System.Drawing.Point(665, 59)
        Me.lblSalePriceSub.Name = "lblSalePriceSub"
        Me.lblSalePriceSub.Size = New System.Drawing.Size(128, 16)
        Me.lblSalePriceSub.TabIndex = 15253
        Me.lblSalePriceSub.Text = "Sales Price (Sub. U)"
        '
        'lblMinSaleSub
        '
        Me.lblMinSaleSub.AutoSize = True
        Me.lblMinSaleSub.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMinSaleSub.Location = New System.Drawing.Point(665, 134)
        Me.lblMinSaleSub.Name = "lblMinSaleSub"
        Me.lblMinSaleSub.Size = New System.Drawing.Size(155, 16)
        Me.lblMinSaleSub.TabIndex = 15256
        Me.lblMinSaleSub.Text = "Min. Sales Price (Sub. U)"
        '
        'lblMRPSub
        '
        Me.lblMRPSub.AutoSize = True
        Me.lblMRPSub.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMRPSub.Location = New System.Drawing.Point(665, 109)
        Me.lblMRPSub.Name = "lblMRPSub"
        Me.lblMRPSub.Size = New System.Drawing.Size(89, 16)
        Me.lblMRPSub.TabIndex = 15255
        Me.lblMRPSub.Text = "MRP (Sub. U)"
        '
        'lblPurPriceSub
        '
        Me.lblPurPriceSub.AutoSize = True
        Me.lblPurPriceSub.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPurPriceSub.Location = New System.Drawing.Point(665, 84)
        Me.lblPurPriceSub.Name = "lblPurPriceSub"
        Me.lblPurPriceSub.Size = New System.Drawing.Size(150, 16)
        Me.lblPurPriceSub.TabIndex = 15254
        Me.lblPurPriceSub.Text = "Purchase Price (Sub. U)"
        '
        'lblMinSaleAlt
        '
        Me.lblMinSaleAlt.AutoSize = True
        Me.lblMinSaleAlt.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMinSaleAlt.Location = New System.Drawing.Point(350, 134)
        Me.lblMinSaleAlt.Name = "lblMinSaleAlt"
        Me.lblMinSaleAlt.Size = New System.Drawing.Size(146, 16)
        Me.lblMinSaleAlt.TabIndex = 15250
        Me.lblMinSaleAlt.Text = "Min. Sales Price (Alt. U)"
        '
        'lblMRPAlt
        '
        Me.lblMRPAlt.AutoSize = True
        Me.lblMRPAlt.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMRPAlt.Location = New System.Drawing.Point(350, 109)
        Me.lblMRPAlt.Name = "lblMRPAlt"
        Me.lblMRPAlt.Size = New System.Drawing.Size(80, 16)
        Me.lblMRPAlt.TabIndex = 15249
        Me.lblMRPAlt.Text = "MRP (Alt. U)"
        '
        'lblPurPriceAlt
        '
        Me.lblPurPriceAlt.AutoSize = True
        Me.lblPurPriceAlt.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPurPriceAlt.Location = New System.Drawing.Point(350, 84)
        Me.lblPurPriceAlt.Name = "lblPurPriceAlt"
        Me.lblPurPriceAlt.Size = New System.Drawing.Size(141, 16)
        Me.lblPurPriceAlt.TabIndex = 15248
        Me.lblPurPriceAlt.Text = "Purchase Price (Alt. U)"
        '
        'lblSalePriceAlt
        '
        Me.lblSalePriceAlt.AutoSize = True
        Me.lblSalePriceAlt.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSalePriceAlt.Location = New System.Drawing.Point(350, 59)
        Me.lblSalePriceAlt.Name = "lblSalePriceAlt"
        Me.lblSalePriceAlt.Size = New System.Drawing.Size(119, 16)
        Me.lblSalePriceAlt.TabIndex = 15247
        Me.lblSalePriceAlt.Text = "Sales Price (Alt. U)"
        '
        'lblPurApp
        '
        Me.lblPurApp.AutoSize = True
        Me.lblPurApp.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPurApp.Location = New System.Drawing.Point(338, 12)
        Me.lblPurApp.Name = "lblPurApp"
        Me.lblPurApp.Size = New System.Drawing.Size(169, 16)
        Me.lblPurApp.TabIndex = 15246
        Me.lblPurApp.Text = "Purchase Price Applied On"
        '
        'lblSelfPriceMain
        '
        Me.lblSelfPriceMain.AutoSize = True
        Me.lblSelfPriceMain.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSelfPriceMain.Location = New System.Drawing.Point(20, 159)
        Me.lblSelfPriceMain.Name = "lblSelfPriceMain"
        Me.lblSelfPriceMain.Size = New System.Drawing.Size(148, 16)
        Me.lblSelfPriceMain.TabIndex = 15245
        Me.lblSelfPriceMain.Text = "Self Valution Price (MU)"
        '
        'lblMinSaleMain
        '
        Me.lblMinSaleMain.AutoSize = True
        Me.lblMinSaleMain.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMinSaleMain.Location = New System.Drawing.Point(20, 134)
        Me.lblMinSaleMain.Name = "lblMinSaleMain"
        Me.lblMinSaleMain.Size = New System.Drawing.Size(136, 16)
        Me.lblMinSaleMain.TabIndex = 15244
        Me.lblMinSaleMain.Text = "Min. Sales Price (MU)"
        '
        'lblMRPMain
        '
        Me.lblMRPMain.AutoSize = True
        Me.lblMRPMain.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMRPMain.Location = New System.Drawing.Point(20, 109)
        Me.lblMRPMain.Name = "lblMRPMain"
        Me.lblMRPMain.Size = New System.Drawing.Size(70, 16)
        Me.lblMRPMain.TabIndex = 15243
        Me.lblMRPMain.Text = "MRP (MU)"
        '
        'lblPurPriceMain
        '
        Me.lblPurPriceMain.AutoSize = True
        Me.lblPurPriceMain.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPurPriceMain.Location = New System.Drawing.Point(20, 84)
        Me.lblPurPriceMain.Name = "lblPurPriceMain"
        Me.lblPurPriceMain.Size = New System.Drawing.Size(131, 16)
        Me.lblPurPriceMain.TabIndex = 15242
        Me.lblPurPriceMain.Text = "Purchase Price (MU)"
        '
        'lblSalePriceMain
        '
        Me.lblSalePriceMain.AutoSize = True
        Me.lblSalePriceMain.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSalePriceMain.Location = New System.Drawing.Point(20, 59)
        Me.lblSalePriceMain.Name = "lblSalePriceMain"
        Me.lblSalePriceMain.Size = New System.Drawing.Size(109, 16)
        Me.lblSalePriceMain.TabIndex = 15241
        Me.lblSalePriceMain.Text = "Sales Price (MU)"
        '
        'lblSaleApp
        '
        Me.lblSaleApp.AutoSize = True
        Me.lblSaleApp.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSaleApp.Location = New System.Drawing.Point(12, 12)
        Me.lblSaleApp.Name = "lblSaleApp"
        Me.lblSaleApp.Size = New System.Drawing.Size(145, 16)
        Me.lblSaleApp.TabIndex = 15240
        Me.lblSaleApp.Text = "Sales Price Applied on"
        '
        'KpTextBox3
        '
        Me.KpTextBox3.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.KpTextBox3.Location = New System.Drawing.Point(599, 255)
        Me.KpTextBox3.Margin = New System.Windows.Forms.Padding(4)
        Me.KpTextBox3.Name = "KpTextBox3"
        Me.KpTextBox3.Size = New System.Drawing.Size(22, 22)
        Me.KpTextBox3.TabIndex = 44
        Me.KpTextBox3.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.KpTextBox3.TextControl = "N"
        Me.KpTextBox3.TextDecimalLen = 2
        Me.KpTextBox3.TextFromGrid = CybeVia.TextFromGrid.NormalText
        Me.KpTextBox3.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.KpTextBox3.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.KpTextBox3.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.KpTextBox3.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.KpTextBox3.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.KpTextBox3.TextLocked = CybeVia.TextLocked.LockFalse
        Me.KpTextBox3.TextMaxLength = 0
        Me.KpTextBox3.TextPasswordChar = Nothing
        '
        'KpTextBox2
        '
        Me.KpTextBox2.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.KpTextBox2.Location = New System.Drawing.Point(599, 227)
        Me.KpTextBox2.Margin = New System.Windows.Forms.Padding(4)
        Me.KpTextBox2.Name = "KpTextBox2"
        Me.KpTextBox2.Size = New System.Drawing.Size(22, 22)
        Me.KpTextBox2.TabIndex = 41
        Me.KpTextBox2.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.KpTextBox2.TextControl = "N"
        Me.KpTextBox2.TextDecimalLen = 2
        Me.KpTextBox2.TextFromGrid = CybeVia.TextFromGrid.NormalText
        Me.KpTextBox2.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.KpTextBox2.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.KpTextBox2.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.KpTextBox2.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.KpTextBox2.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.KpTextBox2.TextLocked = CybeVia.TextLocked.LockFalse
        Me.KpTextBox2.TextMaxLength = 0
        Me.KpTextBox2.TextPasswordChar = Nothing
        '
        'tempPurchaseSaleprice
        '
        Me.tempPurchaseSaleprice.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tempPurchaseSaleprice.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.tempPurchaseSaleprice.Location = New System.Drawing.Point(970, 255)
        Me.tempPurchaseSaleprice.Name = "tempPurchaseSaleprice"
        Me.tempPurchaseSaleprice.Size = New System.Drawing.Size(66, 22)
        Me.tempPurchaseSaleprice.TabIndex = 5555565
        Me.tempPurchaseSaleprice.TextControl = ""
        Me.tempPurchaseSaleprice.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.tempPurchaseSaleprice.TextListHeight = 114
        Me.tempPurchaseSaleprice.Visible = False
        '
        'TempSalePrice
        '
        Me.TempSalePrice.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TempSalePrice.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.TempSalePrice.Location = New System.Drawing.Point(970, 227)
        Me.TempSalePrice.Name = "TempSalePrice"
        Me.TempSalePrice.Size = New System.Drawing.Size(66, 22)
        Me.TempSalePrice.TabIndex = 5555564
        Me.TempSalePrice.TextControl = ""
        Me.TempSalePrice.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.TempSalePrice.TextListHeight = 114
        Me.TempSalePrice.Visible = False
        '
        'txtDefaultSalePrice
        '
        Me.txtDefaultSalePrice.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDefaultSalePrice.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.txtDefaultSalePrice.Location = New System.Drawing.Point(783, 227)
        Me.txtDefaultSalePrice.Name = "txtDefaultSalePrice"
        Me.txtDefaultSalePrice.Size = New System.Drawing.Size(181, 24)
        Me.txtDefaultSalePrice.TabIndex = 42
        Me.txtDefaultSalePrice.TextControl = ""
        Me.txtDefaultSalePrice.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.txtDefaultSalePrice.TextListHeight = 114
        Me.txtDefaultSalePrice.Visible = False
        '
        'txtDefaultPurchasePrice
        '
        Me.txtDefaultPurchasePrice.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDefaultPurchasePrice.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.txtDefaultPurchasePrice.Location = New System.Drawing.Point(783, 254)
        Me.txtDefaultPurchasePrice.Name = "txtDefaultPurchasePrice"
        Me.txtDefaultPurchasePrice.Size = New System.Drawing.Size(184, 24)
        Me.txtDefaultPurchasePrice.TabIndex = 45
        Me.txtDefaultPurchasePrice.TextControl = ""
        Me.txtDefaultPurchasePrice.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.txtDefaultPurchasePrice.TextListHeight = 114
        Me.txtDefaultPurchasePrice.Visible = False
        '
        'txtInclusivePur
        '
        Me.txtInclusivePur.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtInclusivePur.Location = New System.Drawing.Point(599, 193)
        Me.txtInclusivePur.Margin = New System.Windows.Forms.Padding(4)
        Me.txtInclusivePur.Name = "txtInclusivePur"
        Me.txtInclusivePur.Size = New System.Drawing.Size(22, 22)
        Me.txtInclusivePur.TabIndex = 39
        Me.txtInclusivePur.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtInclusivePur.TextControl = "N"
        Me.txtInclusivePur.TextDecimalLen = 2
        Me.txtInclusivePur.TextFromGrid = CybeVia.TextFromGrid.NormalText
        Me.txtInclusivePur.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtInclusivePur.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtInclusivePur.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtInclusivePur.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtInclusivePur.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtInclusivePur.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtInclusivePur.TextMaxLength = 0
        Me.txtInclusivePur.TextPasswordChar = Nothing
        '
        'txtInclusiveSale
        '
        Me.txtInclusiveSale.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtInclusiveSale.Location = New System.Drawing.Point(260, 193)
        Me.txtInclusiveSale.Margin = New System.Windows.Forms.Padding(4)
        Me.txtInclusiveSale.Name = "txtInclusiveSale"
        Me.txtInclusiveSale.Size = New System.Drawing.Size(22, 22)
        Me.txtInclusiveSale.TabIndex = 38
        Me.txtInclusiveSale.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtInclusiveSale.TextControl = "N"
        Me.txtInclusiveSale.TextDecimalLen = 2
        Me.txtInclusiveSale.TextFromGrid = CybeVia.TextFromGrid.NormalText
        Me.txtInclusiveSale.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtInclusiveSale.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtInclusiveSale.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtInclusiveSale.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtInclusiveSale.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtInclusiveSale.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtInclusiveSale.TextMaxLength = 0
        Me.txtInclusiveSale.TextPasswordChar = Nothing
        '
        'txtPurAppOn
        '
        Me.txtPurAppOn.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPurAppOn.ListLoadType = CybeVia.ListLoadType.AccDealerType
        Me.txtPurAppOn.Location = New System.Drawing.Point(525, 10)
        Me.txtPurAppOn.Name = "txtPurAppOn"
        Me.txtPurAppOn.Size = New System.Drawing.Size(110, 22)
        Me.txtPurAppOn.TabIndex = 24
        Me.txtPurAppOn.TextControl = "Main Unit"
        Me.txtPurAppOn.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.txtPurAppOn.TextListHeight = 114
        '
        'txtSaleAppOn
        '
        Me.txtSaleAppOn.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSaleAppOn.ListLoadType = CybeVia.ListLoadType.AccDealerType
        Me.txtSaleAppOn.Location = New System.Drawing.Point(174, 10)
        Me.txtSaleAppOn.Name = "txtSaleAppOn"
        Me.txtSaleAppOn.Size = New System.Drawing.Size(111, 22)
        Me.txtSaleAppOn.TabIndex = 23
        Me.txtSaleAppOn.TextControl = "Main Unit"
        Me.txtSaleAppOn.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.txtSaleAppOn.TextListHeight = 114
        '
        'txtSubSalePrice
        '
        Me.txtSubSalePrice.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtSubSalePrice.Location = New System.Drawing.Point(873, 57)
        Me.txtSubSalePrice.Margin = New System.Windows.Forms.Padding(4)
        Me.txtSubSalePrice.Name = "txtSubSalePrice"
        Me.txtSubSalePrice.Size = New System.Drawing.Size(93, 22)
        Me.txtSubSalePrice.TabIndex = 34
        Me.txtSubSalePrice.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtSubSalePrice.TextControl = "0.00"
        Me.txtSubSalePrice.TextDecimalLen = 2
        Me.txtSubSalePrice.TextFromGrid = CybeVia.TextFromGrid.NormalText
        Me.txtSubSalePrice.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtSubSalePrice.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtSubSalePrice.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtSubSalePrice.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericCurrency
        Me.txtSubSalePrice.TextLoadType = CybeVia.TextLoadType.NumbericDeci
        Me.txtSubSalePrice.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtSubSalePrice.TextMaxLength = 0
        Me.txtSubSalePrice.TextPasswordChar = Nothing
        '
        'txtSubPurPrice
        '
        Me.txtSubPurPrice.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtSubPurPrice.Location = New System.Drawing.Point(873, 82)
        Me.txtSubPurPrice.Margin = New System.Windows.Forms.Padding(4)
        Me.txtSubPurPrice.Name = "txtSubPurPrice"
        Me.txtSubPurPrice.Size = New System.Drawing.Size(93, 22)
        Me.txtSubPurPrice.TabIndex = 35
        Me.txtSubPurPrice.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtSubPurPrice.TextControl = "0.00"
        Me.txtSubPurPrice.TextDecimalLen = 2
        Me.txtSubPurPrice.TextFromGrid = CybeVia.TextFromGrid.NormalText
        Me.txtSubPurPrice.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtSubPurPrice.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtSubPurPrice.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtSubPurPrice.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericCurrency
        Me.txtSubPurPrice.TextLoadType = CybeVia.TextLoadType.NumbericDeci
        Me.txtSubPurPrice.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtSubPurPrice.TextMaxLength = 0
        Me.txtSubPurPrice.TextPasswordChar = Nothing
        '
        'txtSubMRPPrice
        '
        Me.txtSubMRPPrice.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtSubMRPPrice.Location = New System.Drawing.Point(873, 107)
        Me.txtSubMRPPrice.Margin = New System.Windows.Forms.Padding(4)
        Me.txtSubMRPPrice.Name = "txtSubMRPPrice"
        Me.txtSubMRPPrice.Size = New System.Drawing.Size(93, 22)
        Me.txtSubMRPPrice.TabIndex = 36
        Me.txtSubMRPPrice.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtSubMRPPrice.TextControl = "0.00"
        Me.txtSubMRPPrice.TextDecimalLen = 2
        Me.txtSubMRPPrice.TextFromGrid = CybeVia.TextFromGrid.NormalText
        Me.txtSubMRPPrice.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtSubMRPPrice.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtSubMRPPrice.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtSubMRPPrice.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericCurrency
        Me.txtSubMRPPrice.TextLoadType = CybeVia.TextLoadType.NumbericDeci
        Me.txtSubMRPPrice.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtSubMRPPrice.TextMaxLength = 0
        Me.txtSubMRPPrice.TextPasswordChar = Nothing
        '
        'txtSubMinSale
        '
        Me.txtSubMinSale.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtSubMinSale.Location = New System.Drawing.Point(873, 132)
        Me.txtSubMinSale.Margin = New System.Windows.Forms.Padding(4)
        Me.txtSubMinSale.Name = "txtSubMinSale"
        Me.txtSubMinSale.Size = New System.Drawing.Size(93, 22)
        Me.txtSubMinSale.TabIndex = 37
        Me.txtSubMinSale.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtSubMinSale.TextControl = "0.00"
        Me.txtSubMinSale.TextDecimalLen = 2
        Me.txtSubMinSale.TextFromGrid = CybeVia.TextFromGrid.NormalText
        Me.txtSubMinSale.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtSubMinSale.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtSubMinSale.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtSubMinSale.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericCurrency
        Me.txtSubMinSale.TextLoadType = CybeVia.TextLoadType.NumbericDeci
        Me.txtSubMinSale.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtSubMinSale.TextMaxLength = 0
        Me.txtSubMinSale.TextPasswordChar = Nothing
        '
        'txtAltSalePrice
        '
        Me.txtAltSalePrice.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtAltSalePrice.Location = New System.Drawing.Point(530, 57)
        Me.txtAltSalePrice.Margin = New System.Windows.Forms.Padding(4)
        Me.txtAltSalePrice.Name = "txtAltSalePrice"
        Me.txtAltSalePrice.Size = New System.Drawing.Size(111, 22)
        Me.txtAltSalePrice.TabIndex = 30
        Me.txtAltSalePrice.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtAltSalePrice.TextControl = "0.00"
        Me.txtAltSalePrice.TextDecimalLen = 2
        Me.txtAltSalePrice.TextFromGrid = CybeVia.TextFromGrid.NormalText
        Me.txtAltSalePrice.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtAltSalePrice.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtAltSalePrice.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtAltSalePrice.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericCurrency
        Me.txtAltSalePrice.TextLoadType = CybeVia.TextLoadType.NumbericDeci
        Me.txtAltSalePrice.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtAltSalePrice.TextMaxLength = 0
        Me.txtAltSalePrice.TextPasswordChar = Nothing
        '
        'txtAltPurPrice
        '
        Me.txtAltPurPrice.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtAltPurPrice.Location = New System.Drawing.Point(530, 82)
        Me.txtAltPurPrice.Margin = New System.Windows.Forms.Padding(4)
        Me.txtAltPurPrice.Name = "txtAltPurPrice"
        Me.txtAltPurPrice.Size = New System.Drawing.Size(111, 22)
        Me.txtAltPurPrice.TabIndex = 31
        Me.txtAltPurPrice.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtAltPurPrice.TextControl = "0.00"
        Me.txtAltPurPrice.TextDecimalLen = 2
        Me.txtAltPurPrice.TextFromGrid = CybeVia.TextFromGrid.NormalText
        Me.txtAltPurPrice.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtAltPurPrice.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtAltPurPrice.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtAltPurPrice.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericCurrency
        Call InitializeComponentPart2()
        Call InitializeComponentPart3()
        Call InitializeComponentPart4()
        Call InitializeComponentPart5()
        Call InitializeComponentPart6()
    End Sub
End Class
