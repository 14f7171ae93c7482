Partial Class frmBulkItemFeature
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.lblDefUnitSale = New System.Windows.Forms.Label()
        Me.lblDefUnitPur = New System.Windows.Forms.Label()
        Me.lblPurApp = New System.Windows.Forms.Label()
        Me.lblSaleApp = New System.Windows.Forms.Label()
        Me.Label66 = New System.Windows.Forms.Label()
        Me.Label63 = New System.Windows.Forms.Label()
        Me.Label69 = New System.Windows.Forms.Label()
        Me.Label72 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.lblSpcAccPurc = New System.Windows.Forms.Label()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.Label42 = New System.Windows.Forms.Label()
        Me.lblFrzMC = New System.Windows.Forms.Label()
        Me.Label38 = New System.Windows.Forms.Label()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.Label62 = New System.Windows.Forms.Label()
        Me.Label61 = New System.Windows.Forms.Label()
        Me.Label48 = New System.Windows.Forms.Label()
        Me.Label49 = New System.Windows.Forms.Label()
        Me.Label47 = New System.Windows.Forms.Label()
        Me.Label46 = New System.Windows.Forms.Label()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.lblSalePriceSub = New System.Windows.Forms.Label()
        Me.lblMinSaleSub = New System.Windows.Forms.Label()
        Me.lblMRPSub = New System.Windows.Forms.Label()
        Me.lblPurPriceSub = New System.Windows.Forms.Label()
        Me.lblMinSaleAlt = New System.Windows.Forms.Label()
        Me.lblMRPAlt = New System.Windows.Forms.Label()
        Me.lblPurPriceAlt = New System.Windows.Forms.Label()
        Me.lblSalePriceAlt = New System.Windows.Forms.Label()
        Me.lblSelfPriceMain = New System.Windows.Forms.Label()
        Me.lblMinSaleMain = New System.Windows.Forms.Label()
        Me.lblMRPMain = New System.Windows.Forms.Label()
        Me.lblPurPriceMain = New System.Windows.Forms.Label()
        Me.lblSalePriceMain = New System.Windows.Forms.Label()
        Me.Label70 = New System.Windows.Forms.Label()
        Me.Label73 = New System.Windows.Forms.Label()
        Me.Label67 = New System.Windows.Forms.Label()
        Me.Label64 = New System.Windows.Forms.Label()
        Me.RadioButton1 = New System.Windows.Forms.RadioButton()
        Me.RadioButton2 = New System.Windows.Forms.RadioButton()
        Me.KpListDefault1 = New CybeVia.KPListDefault()
        Me.txtSubSalePrice = New CybeVia.KPTextBox()
        Me.txtSubPurPrice = New CybeVia.KPTextBox()
        Me.txtSubMRPPrice = New CybeVia.KPTextBox()
        Me.txtSubMinSale = New CybeVia.KPTextBox()
        Me.txtAltSalePrice = New CybeVia.KPTextBox()
        Me.txtAltPurPrice = New CybeVia.KPTextBox()
        Me.txtAltMRPPrice = New CybeVia.KPTextBox()
        Me.txtAltMinSale = New CybeVia.KPTextBox()
        Me.txtSalePrice = New CybeVia.KPTextBox()
        Me.txtPurPrice = New CybeVia.KPTextBox()
        Me.txtMRPPrice = New CybeVia.KPTextBox()
        Me.txtMinSale = New CybeVia.KPTextBox()
        Me.txtSelfPrice = New CybeVia.KPTextBox()
        Me.txtPurDisComp = New CybeVia.KPTextBox()
        Me.txtPurCompMarkUp = New CybeVia.KPTextBox()
        Me.txtSaleDisComp = New CybeVia.KPTextBox()
        Me.txtSaleCompMarkUp = New CybeVia.KPTextBox()
        Me.KpGroup2 = New CybeVia.KPGroup()
        Me.KpGroup3 = New CybeVia.KPGroup()
        Me.KpGroup4 = New CybeVia.KPGroup()
        Me.txtTaxCategory = New CybeVia.KPListBox()
        Me.txtHSNCode = New CybeVia.KPTextBox()
        Me.txtDefUnitSale = New CybeVia.KPListDefault()
        Me.txtSaleAppOn = New CybeVia.KPListDefault()
        Me.txtDefUnitPur = New CybeVia.KPListDefault()
        Me.txtPurAppOn = New CybeVia.KPListDefault()
        Me.txtSaleSpcDiscount = New CybeVia.KPListBox()
        Me.txtPurSpcDiscount = New CybeVia.KPListBox()
        Me.txtSaleSpcMarkup = New CybeVia.KPListBox()
        Me.txtPurSpcMarkup = New CybeVia.KPListBox()
        Me.txtSaleAcc = New CybeVia.KPListBox()
        Me.txtPurAccount = New CybeVia.KPListBox()
        Me.txtVender = New CybeVia.KPListBox()
        Me.txtMC = New CybeVia.KPListBox()
        Me.txtPickItemInfo = New CybeVia.KPListDefault()
        Me.txtTypeOfItem = New CybeVia.KPListDefault()
        Me.txtMaintainStk = New CybeVia.KPTextBox()
        Me.txtDefVender = New CybeVia.KPTextBox()
        Me.txtStkValMethod = New CybeVia.KPTextBox()
        Me.txtFrzMC = New CybeVia.KPTextBox()
        Me.txtSpcMC = New CybeVia.KPTextBox()
        Me.txtSpcPurAcc = New CybeVia.KPTextBox()
        Me.txtSpcSaleAcc = New CybeVia.KPTextBox()
        Me.txtSetCritical = New CybeVia.KPTextBox()
        Me.txtBatchDetails = New CybeVia.KPTextBox()
        Me.txtMRPWise = New CybeVia.KPTextBox()
        Me.txtParameter = New CybeVia.KPTextBox()
        Me.txtSerialWise = New CybeVia.KPTextBox()
        Me.txtPurStrucMarkUp = New CybeVia.KPTextBox()
        Me.txtSaleStrucMarkUp = New CybeVia.KPTextBox()
        Me.txtPurDisStructure = New CybeVia.KPTextBox()
        Me.txtSaleDisStructure = New CybeVia.KPTextBox()
        Me.KpGroup1 = New CybeVia.KPGroup()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label4
        '
        Me.Label4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(717, 2)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(30, 18)
        Me.Label4.TabIndex = 15162
        Me.Label4.Text = "X"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.SystemColors.ControlDark
        Me.Label2.Location = New System.Drawing.Point(1, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(754, 22)
        Me.Label2.TabIndex = 15161
        '
        'PictureBox1
        '
        Me.PictureBox1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PictureBox1.Location = New System.Drawing.Point(0, 0)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(755, 319)
        Me.PictureBox1.TabIndex = 15163
        Me.PictureBox1.TabStop = False
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.SystemColors.ControlDark
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.White
        Me.Label3.Location = New System.Drawing.Point(4, 3)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(220, 16)
        Me.Label3.TabIndex = 15164
        Me.Label3.Text = "Item Master Features Updation"
        '
        'lblDefUnitSale
        '
        Me.lblDefUnitSale.AutoSize = True
        Me.lblDefUnitSale.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDefUnitSale.Location = New System.Drawing.Point(693, 30)
        Me.lblDefUnitSale.Name = "lblDefUnitSale"
        Me.lblDefUnitSale.Size = New System.Drawing.Size(125, 16)
        Me.lblDefUnitSale.TabIndex = 15267
        Me.lblDefUnitSale.Text = "Default Unit for Sale"
        Me.lblDefUnitSale.Visible = False
        '
        'lblDefUnitPur
        '
        Me.lblDefUnitPur.AutoSize = True
        Me.lblDefUnitPur.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDefUnitPur.Location = New System.Drawing.Point(671, 54)
        Me.lblDefUnitPur.Name = "lblDefUnitPur"
        Me.lblDefUnitPur.Size = New System.Drawing.Size(120, 16)
        Me.lblDefUnitPur.TabIndex = 15268
        Me.lblDefUnitPur.Text = "Default Unit for Pur."
        '
        'lblPurApp
        '
        Me.lblPurApp.AutoSize = True
        Me.lblPurApp.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPurApp.Location = New System.Drawing.Point(1028, 75)
        Me.lblPurApp.Name = "lblPurApp"
        Me.lblPurApp.Size = New System.Drawing.Size(169, 16)
        Me.lblPurApp.TabIndex = 15272
        Me.lblPurApp.Text = "Purchase Price Applied On"
        Me.lblPurApp.Visible = False
        '
        'lblSaleApp
        '
        Me.lblSaleApp.AutoSize = True
        Me.lblSaleApp.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSaleApp.Location = New System.Drawing.Point(673, 75)
        Me.lblSaleApp.Name = "lblSaleApp"
        Me.lblSaleApp.Size = New System.Drawing.Size(145, 16)
        Me.lblSaleApp.TabIndex = 15271
        Me.lblSaleApp.Text = "Sales Price Applied on"
        Me.lblSaleApp.Visible = False
        '
        'Label66
        '
        Me.Label66.AutoSize = True
        Me.Label66.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label66.Location = New System.Drawing.Point(673, 131)
        Me.Label66.Name = "Label66"
        Me.Label66.Size = New System.Drawing.Size(223, 16)
        Me.Label66.TabIndex = 15278
        Me.Label66.Text = "Specify Purchase Discount Structure"
        Me.Label66.Visible = False
        '
        'Label63
        '
        Me.Label63.AutoSize = True
        Me.Label63.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label63.Location = New System.Drawing.Point(673, 104)
        Me.Label63.Name = "Label63"
        Me.Label63.Size = New System.Drawing.Size(194, 16)
        Me.Label63.TabIndex = 15277
        Me.Label63.Text = "Specify Sale Discount Structure"
        Me.Label63.Visible = False
        '
        'Label69
        '
        Me.Label69.AutoSize = True
        Me.Label69.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label69.Location = New System.Drawing.Point(673, 183)
        Me.Label69.Name = "Label69"
        Me.Label69.Size = New System.Drawing.Size(216, 16)
        Me.Label69.TabIndex = 15285
        Me.Label69.Text = "Specify Purchase Markup Structure"
        Me.Label69.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.Label69.Visible = False
        '
        'Label72
        '
        Me.Label72.AutoSize = True
        Me.Label72.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label72.Location = New System.Drawing.Point(673, 157)
        Me.Label72.Name = "Label72"
        Me.Label72.Size = New System.Drawing.Size(187, 16)
        Me.Label72.TabIndex = 15284
        Me.Label72.Text = "Specify Sale Markup Structure"
        Me.Label72.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.Label72.Visible = False
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.Location = New System.Drawing.Point(673, 438)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(184, 16)
        Me.Label16.TabIndex = 15323
        Me.Label16.Text = "Specify Vender Account Here"
        Me.Label16.Visible = False
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(673, 413)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(197, 16)
        Me.Label10.TabIndex = 15322
        Me.Label10.Text = "Specify Purchase Account Here"
        Me.Label10.Visible = False
        '
        'lblSpcAccPurc
        '
        Me.lblSpcAccPurc.AutoSize = True
        Me.lblSpcAccPurc.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSpcAccPurc.Location = New System.Drawing.Point(673, 387)
        Me.lblSpcAccPurc.Name = "lblSpcAccPurc"
        Me.lblSpcAccPurc.Size = New System.Drawing.Size(175, 16)
        Me.lblSpcAccPurc.TabIndex = 15321
        Me.lblSpcAccPurc.Text = "Specify Sales Account Here"
        Me.lblSpcAccPurc.Visible = False
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label29.Location = New System.Drawing.Point(673, 334)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(151, 16)
        Me.Label29.TabIndex = 15320
        Me.Label29.Text = "Maintain Stock Balance."
        Me.Label29.Visible = False
        '
        'Label42
        '
        Me.Label42.AutoSize = True
        Me.Label42.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label42.Location = New System.Drawing.Point(673, 361)
        Me.Label42.Name = "Label42"
        Me.Label42.Size = New System.Drawing.Size(141, 16)
        Me.Label42.TabIndex = 15319
        Me.Label42.Text = "Stock Valution Method"
        Me.Label42.Visible = False
        '
        'lblFrzMC
        '
        Me.lblFrzMC.AutoSize = True
        Me.lblFrzMC.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFrzMC.Location = New System.Drawing.Point(673, 489)
        Me.lblFrzMC.Name = "lblFrzMC"
        Me.lblFrzMC.Size = New System.Drawing.Size(119, 16)
        Me.lblFrzMC.TabIndex = 15318
        Me.lblFrzMC.Text = "Freeze MC for Item"
        Me.lblFrzMC.Visible = False
        '
        'Label38
        '
        Me.Label38.AutoSize = True
        Me.Label38.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label38.Location = New System.Drawing.Point(673, 464)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(121, 16)
        Me.Label38.TabIndex = 15316
        Me.Label38.Text = "Specify Default MC"
        Me.Label38.Visible = False
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label30.Location = New System.Drawing.Point(673, 540)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(89, 16)
        Me.Label30.TabIndex = 15313
        Me.Label30.Text = "Type of Items"
        Me.Label30.Visible = False
        '
        'Label62
        '
        Me.Label62.AutoSize = True
        Me.Label62.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label62.Location = New System.Drawing.Point(673, 517)
        Me.Label62.Name = "Label62"
        Me.Label62.Size = New System.Drawing.Size(169, 16)
        Me.Label62.TabIndex = 15312
        Me.Label62.Text = "Pick Item Sizing Information"
        Me.Label62.Visible = False
        '
        'Label61
        '
        Me.Label61.AutoSize = True
        Me.Label61.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label61.Location = New System.Drawing.Point(673, 209)
        Me.Label61.Name = "Label61"
        Me.Label61.Size = New System.Drawing.Size(114, 16)
        Me.Label61.TabIndex = 15311
        Me.Label61.Text = "Set Critical Levels"
        Me.Label61.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.Label61.Visible = False
        '
        'Label48
        '
        Me.Label48.AutoSize = True
        Me.Label48.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label48.Location = New System.Drawing.Point(673, 234)
        Me.Label48.Name = "Label48"
        Me.Label48.Size = New System.Drawing.Size(167, 16)
        Me.Label48.TabIndex = 15310
        Me.Label48.Text = "Enable Batch Wise Details"
        Me.Label48.Visible = False
        '
        'Label49
        '
        Me.Label49.AutoSize = True
        Me.Label49.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label49.Location = New System.Drawing.Point(673, 284)
        Me.Label49.Name = "Label49"
        Me.Label49.Size = New System.Drawing.Size(163, 16)
        Me.Label49.TabIndex = 15309
        Me.Label49.Text = "Enable MRP Wise Details"
        Me.Label49.Visible = False
        '
        'Label47
        '
        Me.Label47.AutoSize = True
        Me.Label47.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label47.Location = New System.Drawing.Point(673, 309)
        Me.Label47.Name = "Label47"
        Me.Label47.Size = New System.Drawing.Size(196, 16)
        Me.Label47.TabIndex = 15308
        Me.Label47.Text = "Enable Parameter Wise Details"
        Me.Label47.Visible = False
        '
        'Label46
        '
        Me.Label46.AutoSize = True
        Me.Label46.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label46.Location = New System.Drawing.Point(673, 258)
        Me.Label46.Name = "Label46"
        Me.Label46.Size = New System.Drawing.Size(192, 16)
        Me.Label46.TabIndex = 15307
        Me.Label46.Text = "Enable Serial No. Wise Details"
        Me.Label46.Visible = False
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(346, 282)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(75, 23)
        Me.Button1.TabIndex = 50
        Me.Button1.Text = "OK"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(428, 282)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(75, 23)
        Me.Button2.TabIndex = 51
        Me.Button2.Text = "Cancel"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(5, 33)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(163, 16)
        Me.Label1.TabIndex = 15324
        Me.Label1.Text = "Select Feature To Update"
        '
        'Label33
        '
        Me.Label33.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label33.Location = New System.Drawing.Point(30, 282)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(103, 26)
        Me.Label33.TabIndex = 15329
        Me.Label33.Text = "Tax Category"
        Me.Label33.Visible = False
        '
        'Label32
        '
        Me.Label32.AutoSize = True
        Me.Label32.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label32.Location = New System.Drawing.Point(30, 307)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(104, 16)
        Me.Label32.TabIndex = 15330
        Me.Label32.Text = "HSNCode  GST"
        Me.Label32.Visible = False
        '
        'lblSalePriceSub
        '
        Me.lblSalePriceSub.AutoSize = True
        Me.lblSalePriceSub.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSalePriceSub.Location = New System.Drawing.Point(506, 143)
        Me.lblSalePriceSub.Name = "lblSalePriceSub"
        Me.lblSalePriceSub.Size = New System.Drawing.Size(128, 16)
        Me.lblSalePriceSub.TabIndex = 15353
        Me.lblSalePriceSub.Text = "Sales Price (Sub. U)"
        '
        'lblMinSaleSub
        '
        Me.lblMinSaleSub.AutoSize = True
        Me.lblMinSaleSub.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMinSaleSub.Location = New System.Drawing.Point(506, 218)
        Me.lblMinSaleSub.Name = "lblMinSaleSub"
        Me.lblMinSaleSub.Size = New System.Drawing.Size(155, 16)
        Me.lblMinSaleSub.TabIndex = 15356
        Me.lblMinSaleSub.Text = "Min. Sales Price (Sub. U)"
        '
        'lblMRPSub
        '
        Me.lblMRPSub.AutoSize = True
        Me.lblMRPSub.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMRPSub.Location = New System.Drawing.Point(506, 193)
        Me.lblMRPSub.Name = "lblMRPSub"
        Me.lblMRPSub.Size = New System.Drawing.Size(89, 16)
        Me.lblMRPSub.TabIndex = 15355
        Me.lblMRPSub.Text = "MRP (Sub. U)"
        '
        'lblPurPriceSub
        '
        Me.lblPurPriceSub.AutoSize = True
        Me.lblPurPriceSub.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPurPriceSub.Location = New System.Drawing.Point(506, 168)
        Me.lblPurPriceSub.Name = "lblPurPriceSub"
        Me.lblPurPriceSub.Size = New System.Drawing.Size(150, 16)
        Me.lblPurPriceSub.TabIndex = 15354
        Me.lblPurPriceSub.Text = "Purchase Price (Sub. U)"
        '
        'lblMinSaleAlt
        '
        Me.lblMinSaleAlt.AutoSize = True
        Me.lblMinSaleAlt.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMinSaleAlt.Location = New System.Drawing.Point(267, 217)
        Me.lblMinSaleAlt.Name = "lblMinSaleAlt"
        Me.lblMinSaleAlt.Size = New System.Drawing.Size(146, 16)
        Me.lblMinSaleAlt.TabIndex = 15352
        Me.lblMinSaleAlt.Text = "Min. Sales Price (Alt. U)"
        '
        'lblMRPAlt
        '
        Me.lblMRPAlt.AutoSize = True
        Me.lblMRPAlt.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMRPAlt.Location = New System.Drawing.Point(267, 192)
        Me.lblMRPAlt.Name = "lblMRPAlt"
        Me.lblMRPAlt.Size = New System.Drawing.Size(80, 16)
        Me.lblMRPAlt.TabIndex = 15351
        Me.lblMRPAlt.Text = "MRP (Alt. U)"
        '
        'lblPurPriceAlt
        '
        Me.lblPurPriceAlt.AutoSize = True
        Me.lblPurPriceAlt.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPurPriceAlt.Location = New System.Drawing.Point(267, 167)
        Me.lblPurPriceAlt.Name = "lblPurPriceAlt"
        Me.lblPurPriceAlt.Size = New System.Drawing.Size(141, 16)
        Me.lblPurPriceAlt.TabIndex = 15350
        Me.lblPurPriceAlt.Text = "Purchase Price (Alt. U)"
        '
        'lblSalePriceAlt
        '
        Me.lblSalePriceAlt.AutoSize = True
        Me.lblSalePriceAlt.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSalePriceAlt.Location = New System.Drawing.Point(267, 142)
        Me.lblSalePriceAlt.Name = "lblSalePriceAlt"
        Me.lblSalePriceAlt.Size = New System.Drawing.Size(119, 16)
        Me.lblSalePriceAlt.TabIndex = 15349
        Me.lblSalePriceAlt.Text = "Sales Price (Alt. U)"
        '
        'lblSelfPriceMain
        '
        Me.lblSelfPriceMain.AutoSize = True
        Me.lblSelfPriceMain.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSelfPriceMain.Location = New System.Drawing.Point(19, 241)
        Me.lblSelfPriceMain.Name = "lblSelfPriceMain"
        Me.lblSelfPriceMain.Size = New System.Drawing.Size(148, 16)
        Me.lblSelfPriceMain.TabIndex = 15348
        Me.lblSelfPriceMain.Text = "Self Valution Price (MU)"
        '
        'lblMinSaleMain
        '
        Me.lblMinSaleMain.AutoSize = True
        Me.lblMinSaleMain.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMinSaleMain.Location = New System.Drawing.Point(19, 216)
        Me.lblMinSaleMain.Name = "lblMinSaleMain"
        Me.lblMinSaleMain.Size = New System.Drawing.Size(136, 16)
        Me.lblMinSaleMain.TabIndex = 15347
        Me.lblMinSaleMain.Text = "Min. Sales Price (MU)"
        '
        'lblMRPMain
        '
        Me.lblMRPMain.AutoSize = True
        Me.lblMRPMain.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMRPMain.Location = New System.Drawing.Point(19, 191)
        Me.lblMRPMain.Name = "lblMRPMain"
        Me.lblMRPMain.Size = New System.Drawing.Size(70, 16)
        Me.lblMRPMain.TabIndex = 15346
        Me.lblMRPMain.Text = "MRP (MU)"
        '
        'lblPurPriceMain
        '
        Me.lblPurPriceMain.AutoSize = True
        Me.lblPurPriceMain.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPurPriceMain.Location = New System.Drawing.Point(19, 166)
        Me.lblPurPriceMain.Name = "lblPurPriceMain"
        Me.lblPurPriceMain.Size = New System.Drawing.Size(131, 16)
        Me.lblPurPriceMain.TabIndex = 15345
        Me.lblPurPriceMain.Text = "Purchase Price (MU)"
        '
        'lblSalePriceMain
        '
        Me.lblSalePriceMain.AutoSize = True
        Me.lblSalePriceMain.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSalePriceMain.Location = New System.Drawing.Point(19, 142)
        Me.lblSalePriceMain.Name = "lblSalePriceMain"
        Me.lblSalePriceMain.Size = New System.Drawing.Size(109, 16)
        Me.lblSalePriceMain.TabIndex = 15344
        Me.lblSalePriceMain.Text = "Sales Price (MU)"
        '
        'Label70
        '
        Me.Label70.AutoSize = True
        Me.Label70.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label70.Location = New System.Drawing.Point(12, 420)
        Me.Label70.Name = "Label70"
        Me.Label70.Size = New System.Drawing.Size(182, 16)
        Me.Label70.TabIndex = 15367
        Me.Label70.Text = "Purchase Markup Compound"
        Me.Label70.Visible = False
        '
        'Label73
        '
        Me.Label73.AutoSize = True
        Me.Label73.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label73.Location = New System.Drawing.Point(30, 394)
        Me.Label73.Name = "Label73"
        Me.Label73.Size = New System.Drawing.Size(153, 16)
        Me.Label73.TabIndex = 15366
        Me.Label73.Text = "Sale Markup Compound"
        Me.Label73.Visible = False
        '
        'Label67
        '
        Me.Label67.AutoSize = True
        Me.Label67.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label67.Location = New System.Drawing.Point(23, 367)
        Me.Label67.Name = "Label67"
        Me.Label67.Size = New System.Drawing.Size(189, 16)
        Me.Label67.TabIndex = 15365
        Me.Label67.Text = "Purchase Discount Compound"
        Me.Label67.Visible = False
        '
        'Label64
        '
        Me.Label64.AutoSize = True
        Me.Label64.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label64.Location = New System.Drawing.Point(15, 334)
        Me.Label64.Name = "Label64"
        Me.Label64.Size = New System.Drawing.Size(160, 16)
        Me.Label64.TabIndex = 15364
        Me.Label64.Text = "Sale Discount Compound"
        Me.Label64.Visible = False
        '
        'RadioButton1
        '
        Me.RadioButton1.AutoSize = True
        Me.RadioButton1.Checked = True
        Me.RadioButton1.Location = New System.Drawing.Point(16, 93)
        Me.RadioButton1.Name = "RadioButton1"
        Me.RadioButton1.Size = New System.Drawing.Size(140, 17)
        Me.RadioButton1.TabIndex = 15368
        Me.RadioButton1.TabStop = True
        Me.RadioButton1.Text = "Percentage wise update"
        Me.RadioButton1.UseVisualStyleBackColor = True
        Me.RadioButton1.Visible = False
        '
        'RadioButton2
        '
        Me.RadioButton2.AutoSize = True
        Me.RadioButton2.Location = New System.Drawing.Point(162, 93)
        Me.RadioButton2.Name = "RadioButton2"
        Me.RadioButton2.Size = New System.Drawing.Size(115, 17)
        Me.RadioButton2.TabIndex = 15369
        Me.RadioButton2.Text = " Add Value in Price"
        Me.RadioButton2.UseVisualStyleBackColor = True
        Me.RadioButton2.Visible = False
        '
        'KpListDefault1
        '
        Me.KpListDefault1.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.KpListDefault1.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.KpListDefault1.Location = New System.Drawing.Point(176, 30)
        Me.KpListDefault1.Name = "KpListDefault1"
        Me.KpListDefault1.Size = New System.Drawing.Size(403, 23)
        Me.KpListDefault1.TabIndex = 0
        Me.KpListDefault1.TextControl = ""
        Me.KpListDefault1.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        '
        'txtSubSalePrice
        '
        Me.txtSubSalePrice.Location = New System.Drawing.Point(662, 138)
        Me.txtSubSalePrice.Name = "txtSubSalePrice"
        Me.txtSubSalePrice.Size = New System.Drawing.Size(75, 25)
        Me.txtSubSalePrice.TabIndex = 46
        Me.txtSubSalePrice.TextControl = "0.00"
        Me.txtSubSalePrice.TextDecimalLen = 2
        Me.txtSubSalePrice.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtSubSalePrice.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtSubSalePrice.TextLoadType = CybeVia.TextLoadType.NumbericDeci
        Me.txtSubSalePrice.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtSubSalePrice.TextMaxLength = 0
        Me.txtSubSalePrice.TextPasswordChar = Nothing
        '
        'txtSubPurPrice
        '
        Me.txtSubPurPrice.Location = New System.Drawing.Point(662, 163)
        Me.txtSubPurPrice.Name = "txtSubPurPrice"
        Me.txtSubPurPrice.Size = New System.Drawing.Size(75, 25)
        Me.txtSubPurPrice.TabIndex = 47
        Me.txtSubPurPrice.TextControl = "0.00"
        Me.txtSubPurPrice.TextDecimalLen = 2
        Me.txtSubPurPrice.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtSubPurPrice.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtSubPurPrice.TextLoadType = CybeVia.TextLoadType.NumbericDeci
        Me.txtSubPurPrice.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtSubPurPrice.TextMaxLength = 0
        Me.txtSubPurPrice.TextPasswordChar = Nothing
        '
        'txtSubMRPPrice
        '
        Me.txtSubMRPPrice.Location = New System.Drawing.Point(662, 188)
        Me.txtSubMRPPrice.Name = "txtSubMRPPrice"
        Me.txtSubMRPPrice.Size = New System.Drawing.Size(75, 25)
        Me.txtSubMRPPrice.TabIndex = 48
        Me.txtSubMRPPrice.TextControl = "0.00"
        Me.txtSubMRPPrice.TextDecimalLen = 2
        Me.txtSubMRPPrice.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtSubMRPPrice.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtSubMRPPrice.TextLoadType = CybeVia.TextLoadType.NumbericDeci
        Me.txtSubMRPPrice.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtSubMRPPrice.TextMaxLength = 0
        Me.txtSubMRPPrice.TextPasswordChar = Nothing
        '
        'txtSubMinSale
        '
        Me.txtSubMinSale.Location = New System.Drawing.Point(662, 213)
        Me.txtSubMinSale.Name = "txtSubMinSale"
        Me.txtSubMinSale.Size = New System.Drawing.Size(75, 26)
        Me.txtSubMinSale.TabIndex = 49
        Me.txtSubMinSale.TextControl = "0.00"
        Me.txtSubMinSale.TextDecimalLen = 2
        Me.txtSubMinSale.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtSubMinSale.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtSubMinSale.TextLoadType = CybeVia.TextLoadType.NumbericDeci
        Me.txtSubMinSale.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtSubMinSale.TextMaxLength = 0
        Me.txtSubMinSale.TextPasswordChar = Nothing
        '
        'txtAltSalePrice
        '
        Me.txtAltSalePrice.Location = New System.Drawing.Point(414, 139)
        Me.txtAltSalePrice.Name = "txtAltSalePrice"
        Me.txtAltSalePrice.Size = New System.Drawing.Size(78, 23)
        Me.txtAltSalePrice.TabIndex = 42
        Me.txtAltSalePrice.TextControl = "0.00"
        Me.txtAltSalePrice.TextDecimalLen = 2
        Me.txtAltSalePrice.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtAltSalePrice.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtAltSalePrice.TextLoadType = CybeVia.TextLoadType.NumbericDeci
        Me.txtAltSalePrice.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtAltSalePrice.TextMaxLength = 0
        Me.txtAltSalePrice.TextPasswordChar = Nothing
        '
        'txtAltPurPrice
        '
        Me.txtAltPurPrice.Location = New System.Drawing.Point(414, 164)
        Me.txtAltPurPrice.Name = "txtAltPurPrice"
        Me.txtAltPurPrice.Size = New System.Drawing.Size(78, 24)
        Me.txtAltPurPrice.TabIndex = 43
        Me.txtAltPurPrice.TextControl = "0.00"
        Me.txtAltPurPrice.TextDecimalLen = 2
        Me.txtAltPurPrice.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtAltPurPrice.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtAltPurPrice.TextLoadType = CybeVia.TextLoadType.NumbericDeci
        Me.txtAltPurPrice.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtAltPurPrice.TextMaxLength = 0
        Me.txtAltPurPrice.TextPasswordChar = Nothing
        '
        'txtAltMRPPrice
        '
        Me.txtAltMRPPrice.Location = New System.Drawing.Point(414, 189)
        Me.txtAltMRPPrice.Name = "txtAltMRPPrice"
        Me.txtAltMRPPrice.Size = New System.Drawing.Size(78, 24)
        Me.txtAltMRPPrice.TabIndex = 44
        Me.txtAltMRPPrice.TextControl = "0.00"
        Me.txtAltMRPPrice.TextDecimalLen = 2
        Me.txtAltMRPPrice.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtAltMRPPrice.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtAltMRPPrice.TextLoadType = CybeVia.TextLoadType.NumbericDeci
        Me.txtAltMRPPrice.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtAltMRPPrice.TextMaxLength = 0
        Me.txtAltMRPPrice.TextPasswordChar = Nothing
        '
        'txtAltMinSale
        '
        Me.txtAltMinSale.Location = New System.Drawing.Point(414, 214)
        Me.txtAltMinSale.Name = "txtAltMinSale"
        Me.txtAltMinSale.Size = New System.Drawing.Size(78, 26)
        Me.txtAltMinSale.TabIndex = 45
        Me.txtAltMinSale.TextControl = "0.00"
        Me.txtAltMinSale.TextDecimalLen = 2
        Me.txtAltMinSale.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtAltMinSale.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtAltMinSale.TextLoadType = CybeVia.TextLoadType.NumbericDeci
        Me.txtAltMinSale.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtAltMinSale.TextMaxLength = 0
        Me.txtAltMinSale.TextPasswordChar = Nothing
        '
        'txtSalePrice
        '
        Me.txtSalePrice.Location = New System.Drawing.Point(171, 137)
        Me.txtSalePrice.Name = "txtSalePrice"
        Me.txtSalePrice.Size = New System.Drawing.Size(80, 23)
        Me.txtSalePrice.TabIndex = 37
        Me.txtSalePrice.TextControl = "0.00"
        Me.txtSalePrice.TextDecimalLen = 2
        Me.txtSalePrice.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtSalePrice.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtSalePrice.TextLoadType = CybeVia.TextLoadType.NumbericDeci
        Me.txtSalePrice.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtSalePrice.TextMaxLength = 0
        Me.txtSalePrice.TextPasswordChar = Nothing
        '
        'txtPurPrice
        '
        Me.txtPurPrice.Location = New System.Drawing.Point(171, 162)
        Me.txtPurPrice.Name = "txtPurPrice"
        Me.txtPurPrice.Size = New System.Drawing.Size(80, 23)
        Me.txtPurPrice.TabIndex = 38
        Me.txtPurPrice.TextControl = "0.00"
        Me.txtPurPrice.TextDecimalLen = 2
        Me.txtPurPrice.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtPurPrice.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtPurPrice.TextLoadType = CybeVia.TextLoadType.NumbericDeci
        Me.txtPurPrice.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtPurPrice.TextMaxLength = 0
        Me.txtPurPrice.TextPasswordChar = Nothing
        '
        'txtMRPPrice
        '
        Me.txtMRPPrice.Location = New System.Drawing.Point(171, 187)
        Me.txtMRPPrice.Name = "txtMRPPrice"
        Me.txtMRPPrice.Size = New System.Drawing.Size(80, 23)
        Me.txtMRPPrice.TabIndex = 39
        Me.txtMRPPrice.TextControl = "0.00"
        Me.txtMRPPrice.TextDecimalLen = 2
        Me.txtMRPPrice.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtMRPPrice.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtMRPPrice.TextLoadType = CybeVia.TextLoadType.NumbericDeci
        Me.txtMRPPrice.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtMRPPrice.TextMaxLength = 0
        Me.txtMRPPrice.TextPasswordChar = Nothing
        '
        'txtMinSale
        '
        Me.txtMinSale.Location = New System.Drawing.Point(171, 212)
        Me.txtMinSale.Name = "txtMinSale"
        Me.txtMinSale.Size = New System.Drawing.Size(80, 23)
        Me.txtMinSale.TabIndex = 40
        Me.txtMinSale.TextControl = "0.00"
        Me.txtMinSale.TextDecimalLen = 2
        Me.txtMinSale.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtMinSale.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtMinSale.TextLoadType = CybeVia.TextLoadType.NumbericDeci
        Me.txtMinSale.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtMinSale.TextMaxLength = 0
        Me.txtMinSale.TextPasswordChar = Nothing
        '
        'txtSelfPrice
        '
        Me.txtSelfPrice.Location = New System.Drawing.Point(171, 237)
        Me.txtSelfPrice.Name = "txtSelfPrice"
        Me.txtSelfPrice.Size = New System.Drawing.Size(80, 26)
        Me.txtSelfPrice.TabIndex = 41
        Me.txtSelfPrice.TextControl = "0.00"
        Me.txtSelfPrice.TextDecimalLen = 2
        Me.txtSelfPrice.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtSelfPrice.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtSelfPrice.TextLoadType = CybeVia.TextLoadType.NumbericDeci
        Me.txtSelfPrice.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtSelfPrice.TextMaxLength = 0
        Me.txtSelfPrice.TextPasswordChar = Nothing
        '
        'txtPurDisComp
        '
        Me.txtPurDisComp.Location = New System.Drawing.Point(252, 365)
        Me.txtPurDisComp.Name = "txtPurDisComp"
        Me.txtPurDisComp.Size = New System.Drawing.Size(111, 26)
        Me.txtPurDisComp.TabIndex = 34
        Me.txtPurDisComp.TextControl = "0.00"
        Me.txtPurDisComp.TextDecimalLen = 2
        Me.txtPurDisComp.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtPurDisComp.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtPurDisComp.TextLoadType = CybeVia.TextLoadType.DisountMarkup
        Me.txtPurDisComp.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtPurDisComp.TextMaxLength = 0
        Me.txtPurDisComp.TextPasswordChar = Nothing
        Me.txtPurDisComp.Visible = False
        '
        'txtPurCompMarkUp
        '
        Me.txtPurCompMarkUp.Location = New System.Drawing.Point(241, 418)
        Me.txtPurCompMarkUp.Name = "txtPurCompMarkUp"
        Me.txtPurCompMarkUp.Size = New System.Drawing.Size(111, 26)
        Me.txtPurCompMarkUp.TabIndex = 36
        Me.txtPurCompMarkUp.TextControl = "0.00"
        Me.txtPurCompMarkUp.TextDecimalLen = 2
        Me.txtPurCompMarkUp.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtPurCompMarkUp.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtPurCompMarkUp.TextLoadType = CybeVia.TextLoadType.DisountMarkup
        Me.txtPurCompMarkUp.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtPurCompMarkUp.TextMaxLength = 0
        Me.txtPurCompMarkUp.TextPasswordChar = Nothing
        Me.txtPurCompMarkUp.Visible = False
        '
        'txtSaleDisComp
        '
        Me.txtSaleDisComp.Location = New System.Drawing.Point(220, 332)
        Me.txtSaleDisComp.Name = "txtSaleDisComp"
        Me.txtSaleDisComp.Size = New System.Drawing.Size(111, 26)
        Me.txtSaleDisComp.TabIndex = 33
        Me.txtSaleDisComp.TextControl = "0.00"
        Me.txtSaleDisComp.TextDecimalLen = 2
        Me.txtSaleDisComp.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtSaleDisComp.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtSaleDisComp.TextLoadType = CybeVia.TextLoadType.DisountMarkup
        Me.txtSaleDisComp.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtSaleDisComp.TextMaxLength = 0
        Me.txtSaleDisComp.TextPasswordChar = Nothing
        Me.txtSaleDisComp.Visible = False
        '
        'txtSaleCompMarkUp
        '
        Me.txtSaleCompMarkUp.Location = New System.Drawing.Point(235, 392)
        Me.txtSaleCompMarkUp.Name = "txtSaleCompMarkUp"
        Me.txtSaleCompMarkUp.Size = New System.Drawing.Size(111, 26)
        Me.txtSaleCompMarkUp.TabIndex = 35
        Me.txtSaleCompMarkUp.TextControl = "0.00"
        Me.txtSaleCompMarkUp.TextDecimalLen = 2
        Me.txtSaleCompMarkUp.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtSaleCompMarkUp.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtSaleCompMarkUp.TextLoadType = CybeVia.TextLoadType.DisountMarkup
        Me.txtSaleCompMarkUp.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtSaleCompMarkUp.TextMaxLength = 0
        Me.txtSaleCompMarkUp.TextPasswordChar = Nothing
        Me.txtSaleCompMarkUp.Visible = False
        '
        'KpGroup2
        '
        Me.KpGroup2.Location = New System.Drawing.Point(11, 119)
        Me.KpGroup2.Name = "KpGroup2"
        Me.KpGroup2.Size = New System.Drawing.Size(247, 151)
        Me.KpGroup2.TabIndex = 15357
        Me.KpGroup2.TextControl = "Price Info For Main Unit"
        Me.KpGroup2.Visible = False
        '
        'KpGroup3
        '
        Me.KpGroup3.Location = New System.Drawing.Point(257, 119)
        Me.KpGroup3.Name = "KpGroup3"
        Me.KpGroup3.Size = New System.Drawing.Size(243, 150)
        Me.KpGroup3.TabIndex = 15358
        Me.KpGroup3.TextControl = "Price Info For Alt. Unit"
        Me.KpGroup3.Visible = False
        '
        'KpGroup4
        '
        Me.KpGroup4.Location = New System.Drawing.Point(498, 119)
        Me.KpGroup4.Name = "KpGroup4"
        Me.KpGroup4.Size = New System.Drawing.Size(246, 150)
        Me.KpGroup4.TabIndex = 15359
        Me.KpGroup4.TextControl = "Price Info For Sub. Unit"
        Me.KpGroup4.Visible = False
        '
        'txtTaxCategory
        '
        Me.txtTaxCategory.ListLoadType = CybeVia.ListLoadType.TaxCategory
        Me.txtTaxCategory.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.txtTaxCategory.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.txtTaxCategory.Location = New System.Drawing.Point(150, 280)
        Me.txtTaxCategory.Name = "txtTaxCategory"
        Me.txtTaxCategory.Size = New System.Drawing.Size(122, 22)
        Me.txtTaxCategory.TabIndex = 31
        Me.txtTaxCategory.TextControl = "<<---None--->>"
        Me.txtTaxCategory.TextListHeight = 114
        Me.txtTaxCategory.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtTaxCategory.Visible = False
        '
        'txtHSNCode
        '
        Me.txtHSNCode.Location = New System.Drawing.Point(139, 307)
        Me.txtHSNCode.Name = "txtHSNCode"
        Me.txtHSNCode.Size = New System.Drawing.Size(122, 23)
        Me.txtHSNCode.TabIndex = 32
        Me.txtHSNCode.TextControl = ""
        Me.txtHSNCode.TextDecimalLen = 2
        Me.txtHSNCode.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtHSNCode.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtHSNCode.TextLoadType = CybeVia.TextLoadType.UpperCase
        Me.txtHSNCode.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtHSNCode.TextMaxLength = 10
        Me.txtHSNCode.TextPasswordChar = Nothing
        Me.txtHSNCode.Visible = False
        '
        'txtDefUnitSale
        '
        Me.txtDefUnitSale.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDefUnitSale.ListLoadType = CybeVia.ListLoadType.AccDealerType
        Me.txtDefUnitSale.Location = New System.Drawing.Point(848, 24)
        Me.txtDefUnitSale.Name = "txtDefUnitSale"
        Me.txtDefUnitSale.Size = New System.Drawing.Size(110, 22)
        Me.txtDefUnitSale.TabIndex = 1
        Me.txtDefUnitSale.TextControl = ""
        Me.txtDefUnitSale.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.txtDefUnitSale.Visible = False
        '
        'txtSaleAppOn
        '
        Me.txtSaleAppOn.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSaleAppOn.ListLoadType = CybeVia.ListLoadType.AccDealerType
        Me.txtSaleAppOn.Location = New System.Drawing.Point(898, 73)
        Me.txtSaleAppOn.Name = "txtSaleAppOn"
        Me.txtSaleAppOn.Size = New System.Drawing.Size(111, 23)
        Me.txtSaleAppOn.TabIndex = 3
        Me.txtSaleAppOn.TextControl = "Main Unit"
        Me.txtSaleAppOn.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.txtSaleAppOn.Visible = False
        '
        'txtDefUnitPur
        '
        Me.txtDefUnitPur.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDefUnitPur.ListLoadType = CybeVia.ListLoadType.AccDealerType
        Me.txtDefUnitPur.Location = New System.Drawing.Point(853, 52)
        Me.txtDefUnitPur.Name = "txtDefUnitPur"
        Me.txtDefUnitPur.Size = New System.Drawing.Size(114, 22)
        Me.txtDefUnitPur.TabIndex = 2
        Me.txtDefUnitPur.TextControl = ""
        Me.txtDefUnitPur.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        '
        'txtPurAppOn
        '
        Me.txtPurAppOn.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPurAppOn.ListLoadType = CybeVia.ListLoadType.AccDealerType
        Me.txtPurAppOn.Location = New System.Drawing.Point(1210, 73)
        Me.txtPurAppOn.Name = "txtPurAppOn"
        Me.txtPurAppOn.Size = New System.Drawing.Size(110, 22)
        Me.txtPurAppOn.TabIndex = 4
        Me.txtPurAppOn.TextControl = "Main Unit"
        Me.txtPurAppOn.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.txtPurAppOn.Visible = False
        '
        'txtSaleSpcDiscount
        '
        Me.txtSaleSpcDiscount.ListLoadType = CybeVia.ListLoadType.ItemDiscount
        Me.txtSaleSpcDiscount.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.txtSaleSpcDiscount.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.txtSaleSpcDiscount.Location = New System.Drawing.Point(943, 102)
        Me.txtSaleSpcDiscount.Name = "txtSaleSpcDiscount"
        Me.txtSaleSpcDiscount.Size = New System.Drawing.Size(335, 25)
        Me.txtSaleSpcDiscount.TabIndex = 6
        Me.txtSaleSpcDiscount.TextControl = ""
        Me.txtSaleSpcDiscount.TextListHeight = 114
        Me.txtSaleSpcDiscount.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtSaleSpcDiscount.Visible = False
        '
        'txtPurSpcDiscount
        '
        Me.txtPurSpcDiscount.ListLoadType = CybeVia.ListLoadType.ItemDiscount
        Me.txtPurSpcDiscount.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.txtPurSpcDiscount.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.txtPurSpcDiscount.Location = New System.Drawing.Point(943, 129)
        Me.txtPurSpcDiscount.Name = "txtPurSpcDiscount"
        Me.txtPurSpcDiscount.Size = New System.Drawing.Size(336, 25)
        Me.txtPurSpcDiscount.TabIndex = 8
        Me.txtPurSpcDiscount.TextControl = ""
        Me.txtPurSpcDiscount.TextListHeight = 114
        Me.txtPurSpcDiscount.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtPurSpcDiscount.Visible = False
        '
        'txtSaleSpcMarkup
        '
        Me.txtSaleSpcMarkup.ListLoadType = CybeVia.ListLoadType.ItemMarkup
        Me.txtSaleSpcMarkup.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.txtSaleSpcMarkup.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.txtSaleSpcMarkup.Location = New System.Drawing.Point(943, 155)
        Me.txtSaleSpcMarkup.Name = "txtSaleSpcMarkup"
        Me.txtSaleSpcMarkup.Size = New System.Drawing.Size(338, 25)
        Me.txtSaleSpcMarkup.TabIndex = 10
        Me.txtSaleSpcMarkup.TextControl = ""
        Me.txtSaleSpcMarkup.TextListHeight = 114
        Me.txtSaleSpcMarkup.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtSaleSpcMarkup.Visible = False
        '
        'txtPurSpcMarkup
        '
        Me.txtPurSpcMarkup.ListLoadType = CybeVia.ListLoadType.ItemMarkup
        Me.txtPurSpcMarkup.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.txtPurSpcMarkup.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.txtPurSpcMarkup.Location = New System.Drawing.Point(943, 181)
        Me.txtPurSpcMarkup.Name = "txtPurSpcMarkup"
        Me.txtPurSpcMarkup.Size = New System.Drawing.Size(338, 25)
        Me.txtPurSpcMarkup.TabIndex = 12
        Me.txtPurSpcMarkup.TextControl = ""
        Me.txtPurSpcMarkup.TextListHeight = 114
        Me.txtPurSpcMarkup.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtPurSpcMarkup.Visible = False
        '
        'txtSaleAcc
        '
        Me.txtSaleAcc.ListLoadType = CybeVia.ListLoadType.Account
        Me.txtSaleAcc.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.txtSaleAcc.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.txtSaleAcc.Location = New System.Drawing.Point(943, 385)
        Me.txtSaleAcc.Name = "txtSaleAcc"
        Me.txtSaleAcc.Size = New System.Drawing.Size(330, 25)
        Me.txtSaleAcc.TabIndex = 21
        Me.txtSaleAcc.TextControl = "Sales"
        Me.txtSaleAcc.TextListHeight = 114
        Me.txtSaleAcc.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtSaleAcc.Visible = False
        '
        'txtPurAccount
        '
        Me.txtPurAccount.ListLoadType = CybeVia.ListLoadType.Account
        Me.txtPurAccount.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.txtPurAccount.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.txtPurAccount.Location = New System.Drawing.Point(943, 411)
        Me.txtPurAccount.Name = "txtPurAccount"
        Me.txtPurAccount.Size = New System.Drawing.Size(330, 25)
        Me.txtPurAccount.TabIndex = 23
        Me.txtPurAccount.TextControl = "Purchase"
        Me.txtPurAccount.TextListHeight = 114
        Me.txtPurAccount.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtPurAccount.Visible = False
        '
        'txtVender
        '
        Me.txtVender.ListLoadType = CybeVia.ListLoadType.Account
        Me.txtVender.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.txtVender.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.txtVender.Location = New System.Drawing.Point(943, 436)
        Me.txtVender.Name = "txtVender"
        Me.txtVender.Size = New System.Drawing.Size(330, 25)
        Me.txtVender.TabIndex = 25
        Me.txtVender.TextControl = ""
        Me.txtVender.TextListHeight = 114
        Me.txtVender.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtVender.Visible = False
        '
        'txtMC
        '
        Me.txtMC.ListLoadType = CybeVia.ListLoadType.MC
        Me.txtMC.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.txtMC.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.txtMC.Location = New System.Drawing.Point(943, 462)
        Me.txtMC.Name = "txtMC"
        Me.txtMC.Size = New System.Drawing.Size(330, 23)
        Me.txtMC.TabIndex = 27
        Me.txtMC.TextControl = ""
        Me.txtMC.TextListHeight = 114
        Me.txtMC.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtMC.Visible = False
        '
        'txtPickItemInfo
        '
        Me.txtPickItemInfo.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPickItemInfo.ListLoadType = CybeVia.ListLoadType.AccDealerType
        Me.txtPickItemInfo.Location = New System.Drawing.Point(898, 515)
        Me.txtPickItemInfo.Name = "txtPickItemInfo"
        Me.txtPickItemInfo.Size = New System.Drawing.Size(177, 22)
        Me.txtPickItemInfo.TabIndex = 29
        Me.txtPickItemInfo.TextControl = ""
        Me.txtPickItemInfo.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.txtPickItemInfo.Visible = False
        '
        'txtTypeOfItem
        '
        Me.txtTypeOfItem.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTypeOfItem.ListLoadType = CybeVia.ListLoadType.AccDealerType
        Me.txtTypeOfItem.Location = New System.Drawing.Point(899, 543)
        Me.txtTypeOfItem.Name = "txtTypeOfItem"
        Me.txtTypeOfItem.Size = New System.Drawing.Size(177, 22)
        Me.txtTypeOfItem.TabIndex = 30
        Me.txtTypeOfItem.TextControl = "Trading"
        Me.txtTypeOfItem.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.txtTypeOfItem.Visible = False
        '
        'txtMaintainStk
        '
        Me.txtMaintainStk.AutoSize = True
        Me.txtMaintainStk.Location = New System.Drawing.Point(898, 332)
        Me.txtMaintainStk.Name = "txtMaintainStk"
        Me.txtMaintainStk.Size = New System.Drawing.Size(75, 25)
        Me.txtMaintainStk.TabIndex = 18
        Me.txtMaintainStk.TextControl = "Y"
        Me.txtMaintainStk.TextDecimalLen = 2
        Me.txtMaintainStk.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtMaintainStk.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtMaintainStk.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtMaintainStk.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtMaintainStk.TextMaxLength = 0
        Me.txtMaintainStk.TextPasswordChar = Nothing
        Me.txtMaintainStk.Visible = False
        '
        'txtDefVender
        '
        Me.txtDefVender.AutoSize = True
        Me.txtDefVender.Location = New System.Drawing.Point(898, 436)
        Me.txtDefVender.Name = "txtDefVender"
        Me.txtDefVender.Size = New System.Drawing.Size(75, 25)
        Me.txtDefVender.TabIndex = 24
        Me.txtDefVender.TextControl = "N"
        Me.txtDefVender.TextDecimalLen = 2
        Me.txtDefVender.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtDefVender.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtDefVender.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtDefVender.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtDefVender.TextMaxLength = 0
        Me.txtDefVender.TextPasswordChar = Nothing
        Me.txtDefVender.Visible = False
        '
        'txtStkValMethod
        '
        Me.txtStkValMethod.AutoSize = True
        Me.txtStkValMethod.Location = New System.Drawing.Point(898, 359)
        Me.txtStkValMethod.Name = "txtStkValMethod"
        Me.txtStkValMethod.Size = New System.Drawing.Size(74, 26)
        Me.txtStkValMethod.TabIndex = 19
        Me.txtStkValMethod.TextControl = "N"
        Me.txtStkValMethod.TextDecimalLen = 2
        Me.txtStkValMethod.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtStkValMethod.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtStkValMethod.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtStkValMethod.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtStkValMethod.TextMaxLength = 0
        Me.txtStkValMethod.TextPasswordChar = Nothing
        Me.txtStkValMethod.Visible = False
        '
        'txtFrzMC
        '
        Me.txtFrzMC.AutoSize = True
        Me.txtFrzMC.Location = New System.Drawing.Point(898, 487)
        Me.txtFrzMC.Name = "txtFrzMC"
        Me.txtFrzMC.Size = New System.Drawing.Size(75, 26)
        Me.txtFrzMC.TabIndex = 28
        Me.txtFrzMC.TextControl = "N"
        Me.txtFrzMC.TextDecimalLen = 2
        Me.txtFrzMC.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtFrzMC.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtFrzMC.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtFrzMC.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtFrzMC.TextMaxLength = 0
        Me.txtFrzMC.TextPasswordChar = Nothing
        Me.txtFrzMC.Visible = False
        '
        'txtSpcMC
        '
        Me.txtSpcMC.AutoSize = True
        Me.txtSpcMC.Location = New System.Drawing.Point(898, 462)
        Me.txtSpcMC.Name = "txtSpcMC"
        Me.txtSpcMC.Size = New System.Drawing.Size(75, 25)
        Me.txtSpcMC.TabIndex = 26
        Me.txtSpcMC.TextControl = "N"
        Me.txtSpcMC.TextDecimalLen = 2
        Me.txtSpcMC.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtSpcMC.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtSpcMC.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtSpcMC.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtSpcMC.TextMaxLength = 0
        Me.txtSpcMC.TextPasswordChar = Nothing
        Me.txtSpcMC.Visible = False
        '
        'txtSpcPurAcc
        '
        Me.txtSpcPurAcc.AutoSize = True
        Me.txtSpcPurAcc.Location = New System.Drawing.Point(898, 411)
        Me.txtSpcPurAcc.Name = "txtSpcPurAcc"
        Me.txtSpcPurAcc.Size = New System.Drawing.Size(75, 25)
        Me.txtSpcPurAcc.TabIndex = 22
        Me.txtSpcPurAcc.TextControl = "N"
        Me.txtSpcPurAcc.TextDecimalLen = 2
        Me.txtSpcPurAcc.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtSpcPurAcc.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtSpcPurAcc.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtSpcPurAcc.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtSpcPurAcc.TextMaxLength = 0
        Me.txtSpcPurAcc.TextPasswordChar = Nothing
        Me.txtSpcPurAcc.Visible = False
        '
        'txtSpcSaleAcc
        '
        Me.txtSpcSaleAcc.Location = New System.Drawing.Point(898, 385)
        Me.txtSpcSaleAcc.Name = "txtSpcSaleAcc"
        Me.txtSpcSaleAcc.Size = New System.Drawing.Size(25, 25)
        Me.txtSpcSaleAcc.TabIndex = 20
        Me.txtSpcSaleAcc.TextControl = "N"
        Me.txtSpcSaleAcc.TextDecimalLen = 2
        Me.txtSpcSaleAcc.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtSpcSaleAcc.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtSpcSaleAcc.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtSpcSaleAcc.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtSpcSaleAcc.TextMaxLength = 0
        Me.txtSpcSaleAcc.TextPasswordChar = Nothing
        Me.txtSpcSaleAcc.Visible = False
        '
        'txtSetCritical
        '
        Me.txtSetCritical.Location = New System.Drawing.Point(898, 207)
        Me.txtSetCritical.Name = "txtSetCritical"
        Me.txtSetCritical.Size = New System.Drawing.Size(25, 25)
        Me.txtSetCritical.TabIndex = 13
        Me.txtSetCritical.TextControl = "N"
        Me.txtSetCritical.TextDecimalLen = 2
        Me.txtSetCritical.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtSetCritical.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtSetCritical.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtSetCritical.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtSetCritical.TextMaxLength = 0
        Me.txtSetCritical.TextPasswordChar = Nothing
        Me.txtSetCritical.Visible = False
        '
        'txtBatchDetails
        '
        Me.txtBatchDetails.Location = New System.Drawing.Point(898, 232)
        Me.txtBatchDetails.Name = "txtBatchDetails"
        Me.txtBatchDetails.Size = New System.Drawing.Size(23, 23)
        Me.txtBatchDetails.TabIndex = 14
        Me.txtBatchDetails.TextControl = "N"
        Me.txtBatchDetails.TextDecimalLen = 2
        Me.txtBatchDetails.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtBatchDetails.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtBatchDetails.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtBatchDetails.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtBatchDetails.TextMaxLength = 0
        Me.txtBatchDetails.TextPasswordChar = Nothing
        Me.txtBatchDetails.Visible = False
        '
        'txtMRPWise
        '
        Me.txtMRPWise.Location = New System.Drawing.Point(898, 282)
        Me.txtMRPWise.Name = "txtMRPWise"
        Me.txtMRPWise.Size = New System.Drawing.Size(25, 25)
        Me.txtMRPWise.TabIndex = 16
        Me.txtMRPWise.TextControl = "N"
        Me.txtMRPWise.TextDecimalLen = 2
        Me.txtMRPWise.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtMRPWise.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtMRPWise.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtMRPWise.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtMRPWise.TextMaxLength = 0
        Me.txtMRPWise.TextPasswordChar = Nothing
        Me.txtMRPWise.Visible = False
        '
        'txtParameter
        '
        Me.txtParameter.Location = New System.Drawing.Point(898, 307)
        Me.txtParameter.Name = "txtParameter"
        Me.txtParameter.Size = New System.Drawing.Size(25, 22)
        Me.txtParameter.TabIndex = 17
        Me.txtParameter.TextControl = "N"
        Me.txtParameter.TextDecimalLen = 2
        Me.txtParameter.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtParameter.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtParameter.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtParameter.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtParameter.TextMaxLength = 0
        Me.txtParameter.TextPasswordChar = Nothing
        Me.txtParameter.Visible = False
        '
        'txtSerialWise
        '
        Me.txtSerialWise.Location = New System.Drawing.Point(898, 258)
        Me.txtSerialWise.Name = "txtSerialWise"
        Me.txtSerialWise.Size = New System.Drawing.Size(25, 23)
        Me.txtSerialWise.TabIndex = 15
        Me.txtSerialWise.TextControl = "N"
        Me.txtSerialWise.TextDecimalLen = 2
        Me.txtSerialWise.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtSerialWise.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtSerialWise.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtSerialWise.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtSerialWise.TextMaxLength = 0
        Me.txtSerialWise.TextPasswordChar = Nothing
        Me.txtSerialWise.Visible = False
        '
        'txtPurStrucMarkUp
        '
        Me.txtPurStrucMarkUp.Location = New System.Drawing.Point(898, 181)
        Me.txtPurStrucMarkUp.Name = "txtPurStrucMarkUp"
        Me.txtPurStrucMarkUp.Size = New System.Drawing.Size(24, 26)
        Me.txtPurStrucMarkUp.TabIndex = 11
        Me.txtPurStrucMarkUp.TextControl = "N"
        Me.txtPurStrucMarkUp.TextDecimalLen = 2
        Me.txtPurStrucMarkUp.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtPurStrucMarkUp.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtPurStrucMarkUp.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtPurStrucMarkUp.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtPurStrucMarkUp.TextMaxLength = 0
        Me.txtPurStrucMarkUp.TextPasswordChar = Nothing
        Me.txtPurStrucMarkUp.Visible = False
        '
        'txtSaleStrucMarkUp
        '
        Me.txtSaleStrucMarkUp.Location = New System.Drawing.Point(898, 155)
        Me.txtSaleStrucMarkUp.Name = "txtSaleStrucMarkUp"
        Me.txtSaleStrucMarkUp.Size = New System.Drawing.Size(23, 24)
        Me.txtSaleStrucMarkUp.TabIndex = 9
        Me.txtSaleStrucMarkUp.TextControl = "N"
        Me.txtSaleStrucMarkUp.TextDecimalLen = 2
        Me.txtSaleStrucMarkUp.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtSaleStrucMarkUp.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtSaleStrucMarkUp.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtSaleStrucMarkUp.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtSaleStrucMarkUp.TextMaxLength = 0
        Me.txtSaleStrucMarkUp.TextPasswordChar = Nothing
        Me.txtSaleStrucMarkUp.Visible = False
        '
        'txtPurDisStructure
        '
        Me.txtPurDisStructure.Location = New System.Drawing.Point(898, 129)
        Me.txtPurDisStructure.Name = "txtPurDisStructure"
        Me.txtPurDisStructure.Size = New System.Drawing.Size(25, 29)
        Me.txtPurDisStructure.TabIndex = 7
        Me.txtPurDisStructure.TextControl = "N"
        Me.txtPurDisStructure.TextDecimalLen = 2
        Me.txtPurDisStructure.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtPurDisStructure.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtPurDisStructure.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtPurDisStructure.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtPurDisStructure.TextMaxLength = 0
        Me.txtPurDisStructure.TextPasswordChar = Nothing
        Me.txtPurDisStructure.Visible = False
        '
        'txtSaleDisStructure
        '
        Me.txtSaleDisStructure.Location = New System.Drawing.Point(898, 102)
        Me.txtSaleDisStructure.Name = "txtSaleDisStructure"
        Me.txtSaleDisStructure.Size = New System.Drawing.Size(23, 24)
        Me.txtSaleDisStructure.TabIndex = 5
        Me.txtSaleDisStructure.TextControl = "N"
        Me.txtSaleDisStructure.TextDecimalLen = 2
        Me.txtSaleDisStructure.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtSaleDisStructure.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtSaleDisStructure.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtSaleDisStructure.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtSaleDisStructure.TextMaxLength = 0
        Me.txtSaleDisStructure.TextPasswordChar = Nothing
        Me.txtSaleDisStructure.Visible = False
        '
        'KpGroup1
        '
        Me.KpGroup1.Location = New System.Drawing.Point(7, 69)
        Me.KpGroup1.Name = "KpGroup1"
        Me.KpGroup1.Size = New System.Drawing.Size(743, 208)
        Me.KpGroup1.TabIndex = 15326
        Me.KpGroup1.TextControl = "Item Field"
        '
        'frmBulkItemFeature
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(755, 319)
        Me.Controls.Add(Me.KpListDefault1)
        Me.Controls.Add(Me.lblSalePriceSub)
        Me.Controls.Add(Me.lblMinSaleSub)
        Me.Controls.Add(Me.lblMRPSub)
        Me.Controls.Add(Me.lblPurPriceSub)
        Me.Controls.Add(Me.lblMinSaleAlt)
        Me.Controls.Add(Me.lblMRPAlt)
        Me.Controls.Add(Me.lblPurPriceAlt)
        Me.Controls.Add(Me.lblSalePriceAlt)
        Me.Controls.Add(Me.lblSelfPriceMain)
        Me.Controls.Add(Me.lblMinSaleMain)
        Me.Controls.Add(Me.lblMRPMain)
        Me.Controls.Add(Me.lblPurPriceMain)
        Me.Controls.Add(Me.lblSalePriceMain)
        Me.Controls.Add(Me.txtSubSalePrice)
        Me.Controls.Add(Me.txtSubPurPrice)
        Me.Controls.Add(Me.txtSubMRPPrice)
        Me.Controls.Add(Me.txtSubMinSale)
        Me.Controls.Add(Me.txtAltSalePrice)
        Me.Controls.Add(Me.txtAltPurPrice)
        Me.Controls.Add(Me.txtAltMRPPrice)
        Me.Controls.Add(Me.txtAltMinSale)
        Me.Controls.Add(Me.txtSalePrice)
        Me.Controls.Add(Me.txtPurPrice)
        Me.Controls.Add(Me.txtMRPPrice)
        Me.Controls.Add(Me.txtMinSale)
        Me.Controls.Add(Me.txtSelfPrice)
        Me.Controls.Add(Me.RadioButton2)
        Me.Controls.Add(Me.RadioButton1)
        Me.Controls.Add(Me.txtPurDisComp)
        Me.Controls.Add(Me.txtPurCompMarkUp)
        Me.Controls.Add(Me.txtSaleDisComp)
        Me.Controls.Add(Me.txtSaleCompMarkUp)
        Me.Controls.Add(Me.Label70)
        Me.Controls.Add(Me.Label73)
        Me.Controls.Add(Me.Label67)
        Me.Controls.Add(Me.Label64)
        Me.Controls.Add(Me.KpGroup2)
        Me.Controls.Add(Me.KpGroup3)
        Me.Controls.Add(Me.KpGroup4)
        Me.Controls.Add(Me.txtTaxCategory)
        Me.Controls.Add(Me.txtHSNCode)
        Me.Controls.Add(Me.Label33)
        Me.Controls.Add(Me.Label32)
        Me.Controls.Add(Me.txtDefUnitSale)
        Me.Controls.Add(Me.lblDefUnitSale)
        Me.Controls.Add(Me.txtSaleAppOn)
        Me.Controls.Add(Me.txtDefUnitPur)
        Me.Controls.Add(Me.txtPurAppOn)
        Me.Controls.Add(Me.txtSaleSpcDiscount)
        Me.Controls.Add(Me.txtPurSpcDiscount)
        Me.Controls.Add(Me.txtSaleSpcMarkup)
        Me.Controls.Add(Me.txtPurSpcMarkup)
        Me.Controls.Add(Me.txtSaleAcc)
        Me.Controls.Add(Me.txtPurAccount)
        Me.Controls.Add(Me.txtVender)
        Me.Controls.Add(Me.txtMC)
        Me.Controls.Add(Me.txtPickItemInfo)
        Me.Controls.Add(Me.txtTypeOfItem)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.Label16)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.lblSpcAccPurc)
        Me.Controls.Add(Me.Label29)
        Me.Controls.Add(Me.Label42)
        Me.Controls.Add(Me.lblFrzMC)
        Me.Controls.Add(Me.Label38)
        Me.Controls.Add(Me.Label30)
        Me.Controls.Add(Me.Label62)
        Me.Controls.Add(Me.Label61)
        Me.Controls.Add(Me.Label48)
        Me.Controls.Add(Me.Label49)
        Me.Controls.Add(Me.Label47)
        Me.Controls.Add(Me.Label46)
        Me.Controls.Add(Me.txtMaintainStk)
        Me.Controls.Add(Me.txtDefVender)
        Me.Controls.Add(Me.txtStkValMethod)
        Me.Controls.Add(Me.txtFrzMC)
        Me.Controls.Add(Me.txtSpcMC)
        Me.Controls.Add(Me.txtSpcPurAcc)
        Me.Controls.Add(Me.txtSpcSaleAcc)
        Me.Controls.Add(Me.txtSetCritical)
        Me.Controls.Add(Me.txtBatchDetails)
        Me.Controls.Add(Me.txtMRPWise)
        Me.Controls.Add(Me.txtParameter)
        Me.Controls.Add(Me.txtSerialWise)
        Me.Controls.Add(Me.Label69)
        Me.Controls.Add(Me.Label72)
        Me.Controls.Add(Me.txtPurStrucMarkUp)
        Me.Controls.Add(Me.txtSaleStrucMarkUp)
        Me.Controls.Add(Me.Label66)
        Me.Controls.Add(Me.Label63)
        Me.Controls.Add(Me.txtPurDisStructure)
        Me.Controls.Add(Me.txtSaleDisStructure)
        Me.Controls.Add(Me.lblPurApp)
        Me.Controls.Add(Me.lblSaleApp)
        Me.Controls.Add(Me.lblDefUnitPur)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.KpGroup1)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.PictureBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.KeyPreview = True
        Me.Name = "frmBulkItemFeature"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "frmBulkItemFeature"
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
