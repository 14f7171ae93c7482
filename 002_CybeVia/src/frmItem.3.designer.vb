Partial Class frmItem
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart3()
        'lblDefUnitSale
        '
        Me.lblDefUnitSale.Text = "Default Unit for Sale"
        '
        'lblOpSU
        '
        Me.lblOpSU.AutoSize = True
        Me.lblOpSU.Enabled = False
        Me.lblOpSU.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOpSU.Location = New System.Drawing.Point(535, 88)
        Me.lblOpSU.Name = "lblOpSU"
        Me.lblOpSU.Size = New System.Drawing.Size(134, 16)
        Me.lblOpSU.TabIndex = 15155
        Me.lblOpSU.Text = "Op. Stock (Qty. Alt. U)"
        '
        'lblSubCT
        '
        Me.lblSubCT.AutoSize = True
        Me.lblSubCT.Enabled = False
        Me.lblSubCT.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSubCT.Location = New System.Drawing.Point(535, 64)
        Me.lblSubCT.Name = "lblSubCT"
        Me.lblSubCT.Size = New System.Drawing.Size(111, 16)
        Me.lblSubCT.TabIndex = 15154
        Me.lblSubCT.Text = "Conversion Type"
        '
        'lblSubCF
        '
        Me.lblSubCF.AutoSize = True
        Me.lblSubCF.Enabled = False
        Me.lblSubCF.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSubCF.Location = New System.Drawing.Point(535, 38)
        Me.lblSubCF.Name = "lblSubCF"
        Me.lblSubCF.Size = New System.Drawing.Size(117, 16)
        Me.lblSubCF.TabIndex = 15153
        Me.lblSubCF.Text = "Conversion Factor"
        '
        'lblSubU
        '
        Me.lblSubU.AutoSize = True
        Me.lblSubU.Enabled = False
        Me.lblSubU.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSubU.Location = New System.Drawing.Point(535, 13)
        Me.lblSubU.Name = "lblSubU"
        Me.lblSubU.Size = New System.Drawing.Size(61, 16)
        Me.lblSubU.TabIndex = 15152
        Me.lblSubU.Text = "Sub. Unit"
        '
        'lblOpAU
        '
        Me.lblOpAU.AutoSize = True
        Me.lblOpAU.Enabled = False
        Me.lblOpAU.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOpAU.Location = New System.Drawing.Point(265, 88)
        Me.lblOpAU.Name = "lblOpAU"
        Me.lblOpAU.Size = New System.Drawing.Size(134, 16)
        Me.lblOpAU.TabIndex = 15151
        Me.lblOpAU.Text = "Op. Stock (Qty. Alt. U)"
        '
        'lblConCT
        '
        Me.lblConCT.AutoSize = True
        Me.lblConCT.Enabled = False
        Me.lblConCT.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblConCT.Location = New System.Drawing.Point(265, 64)
        Me.lblConCT.Name = "lblConCT"
        Me.lblConCT.Size = New System.Drawing.Size(111, 16)
        Me.lblConCT.TabIndex = 15150
        Me.lblConCT.Text = "Conversion Type"
        '
        'lblAltCF
        '
        Me.lblAltCF.AutoSize = True
        Me.lblAltCF.Enabled = False
        Me.lblAltCF.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAltCF.Location = New System.Drawing.Point(265, 38)
        Me.lblAltCF.Name = "lblAltCF"
        Me.lblAltCF.Size = New System.Drawing.Size(117, 16)
        Me.lblAltCF.TabIndex = 15149
        Me.lblAltCF.Text = "Conversion Factor"
        '
        'lblAltU
        '
        Me.lblAltU.AutoSize = True
        Me.lblAltU.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAltU.Location = New System.Drawing.Point(265, 13)
        Me.lblAltU.Name = "lblAltU"
        Me.lblAltU.Size = New System.Drawing.Size(52, 16)
        Me.lblAltU.TabIndex = 15148
        Me.lblAltU.Text = "Alt. Unit"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(10, 85)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(112, 16)
        Me.Label4.TabIndex = 15147
        Me.Label4.Text = "Op. Stock (Value)"
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabItemInfo)
        Me.TabControl1.Controls.Add(Me.TabPriceInfo)
        Me.TabControl1.Controls.Add(Me.TabDiscountMarkup)
        Me.TabControl1.Controls.Add(Me.TabAdvancedFeatures)
        Me.TabControl1.Controls.Add(Me.TabDesNotes)
        Me.TabControl1.Controls.Add(Me.TabOptFld)
        Me.TabControl1.Controls.Add(Me.TabImage)
        Me.TabControl1.Controls.Add(Me.TabMultipleAlias)
        Me.TabControl1.Controls.Add(Me.TabCategory)
        Me.TabControl1.Location = New System.Drawing.Point(30, 150)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(985, 442)
        Me.TabControl1.TabIndex = 11
        Me.TabControl1.TabStop = False
        '
        'TabAdvancedFeatures
        '
        Me.TabAdvancedFeatures.BackColor = System.Drawing.SystemColors.Control
        Me.TabAdvancedFeatures.Controls.Add(Me.CmdSpCalConfig)
        Me.TabAdvancedFeatures.Controls.Add(Me.Label31)
        Me.TabAdvancedFeatures.Controls.Add(Me.Label27)
        Me.TabAdvancedFeatures.Controls.Add(Me.cmdSalesman)
        Me.TabAdvancedFeatures.Controls.Add(Me.Label22)
        Me.TabAdvancedFeatures.Controls.Add(Me.cmdBillByBill)
        Me.TabAdvancedFeatures.Controls.Add(Me.lblMode1)
        Me.TabAdvancedFeatures.Controls.Add(Me.lblComm1)
        Me.TabAdvancedFeatures.Controls.Add(Me.lblPerQty1)
        Me.TabAdvancedFeatures.Controls.Add(Me.lblSpcSalesMan)
        Me.TabAdvancedFeatures.Controls.Add(Me.Label16)
        Me.TabAdvancedFeatures.Controls.Add(Me.Label10)
        Me.TabAdvancedFeatures.Controls.Add(Me.lblSpcAccPurc)
        Me.TabAdvancedFeatures.Controls.Add(Me.Button6)
        Me.TabAdvancedFeatures.Controls.Add(Me.Button7)
        Me.TabAdvancedFeatures.Controls.Add(Me.Label29)
        Me.TabAdvancedFeatures.Controls.Add(Me.Label42)
        Me.TabAdvancedFeatures.Controls.Add(Me.lblFrzMC)
        Me.TabAdvancedFeatures.Controls.Add(Me.Label39)
        Me.TabAdvancedFeatures.Controls.Add(Me.Label38)
        Me.TabAdvancedFeatures.Controls.Add(Me.lblSpcPurAcc)
        Me.TabAdvancedFeatures.Controls.Add(Me.lblSpcSaleAcc)
        Me.TabAdvancedFeatures.Controls.Add(Me.Label62)
        Me.TabAdvancedFeatures.Controls.Add(Me.Label61)
        Me.TabAdvancedFeatures.Controls.Add(Me.lblBatch)
        Me.TabAdvancedFeatures.Controls.Add(Me.Label49)
        Me.TabAdvancedFeatures.Controls.Add(Me.Label47)
        Me.TabAdvancedFeatures.Controls.Add(Me.Label46)
        Me.TabAdvancedFeatures.Controls.Add(Me.txtSpCalConfig)
        Me.TabAdvancedFeatures.Controls.Add(Me.txtEnableTagProcessBom)
        Me.TabAdvancedFeatures.Controls.Add(Me.txtTagProccessBom)
        Me.TabAdvancedFeatures.Controls.Add(Me.txtFrzMC)
        Me.TabAdvancedFeatures.Controls.Add(Me.txtSpcMC)
        Me.TabAdvancedFeatures.Controls.Add(Me.txtDefVender)
        Me.TabAdvancedFeatures.Controls.Add(Me.txtSpcPurAcc)
        Me.TabAdvancedFeatures.Controls.Add(Me.txtStkValMethod)
        Me.TabAdvancedFeatures.Controls.Add(Me.txtMaintainStk)
        Me.TabAdvancedFeatures.Controls.Add(Me.txtBatchDayExpiry)
        Me.TabAdvancedFeatures.Controls.Add(Me.txtPickItemInfo)
        Me.TabAdvancedFeatures.Controls.Add(Me.txtStkValuation)
        Me.TabAdvancedFeatures.Controls.Add(Me.txtCommMode1)
        Me.TabAdvancedFeatures.Controls.Add(Me.txtComm1)
        Me.TabAdvancedFeatures.Controls.Add(Me.txtSpcSalesman)
        Me.TabAdvancedFeatures.Controls.Add(Me.txtVenderAccYesNo)
        Me.TabAdvancedFeatures.Controls.Add(Me.txtPurAccYesNo)
        Me.TabAdvancedFeatures.Controls.Add(Me.txtSaleAccYesNo)
        Me.TabAdvancedFeatures.Controls.Add(Me.txtSaleAcc)
        Me.TabAdvancedFeatures.Controls.Add(Me.txtPurAccount)
        Me.TabAdvancedFeatures.Controls.Add(Me.txtVender)
        Me.TabAdvancedFeatures.Controls.Add(Me.txtMC)
        Me.TabAdvancedFeatures.Controls.Add(Me.txtSpcSaleAcc)
        Me.TabAdvancedFeatures.Controls.Add(Me.txtSetCritical)
        Me.TabAdvancedFeatures.Controls.Add(Me.txtBatchDetails)
        Me.TabAdvancedFeatures.Controls.Add(Me.txtMRPWise)
        Me.TabAdvancedFeatures.Controls.Add(Me.txtParameter)
        Me.TabAdvancedFeatures.Controls.Add(Me.txtSerialWise)
        Me.TabAdvancedFeatures.Location = New System.Drawing.Point(4, 22)
        Me.TabAdvancedFeatures.Name = "TabAdvancedFeatures"
        Me.TabAdvancedFeatures.Padding = New System.Windows.Forms.Padding(3)
        Me.TabAdvancedFeatures.Size = New System.Drawing.Size(977, 416)
        Me.TabAdvancedFeatures.TabIndex = 4
        Me.TabAdvancedFeatures.Text = "Advanced Features"
        '
        'CmdSpCalConfig
        '
        Me.CmdSpCalConfig.Location = New System.Drawing.Point(631, 326)
        Me.CmdSpCalConfig.Name = "CmdSpCalConfig"
        Me.CmdSpCalConfig.Size = New System.Drawing.Size(92, 21)
        Me.CmdSpCalConfig.TabIndex = 15290
        Me.CmdSpCalConfig.Text = "Configure"
        Me.CmdSpCalConfig.UseVisualStyleBackColor = True
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label31.Location = New System.Drawing.Point(396, 327)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(180, 16)
        Me.Label31.TabIndex = 15289
        Me.Label31.Text = "Sale Price Calculation Config"
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label27.Location = New System.Drawing.Point(396, 212)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(149, 16)
        Me.Label27.TabIndex = 15287
        Me.Label27.Text = "Tag Bom/Process Bom"
        '
        'cmdSalesman
        '
        Me.cmdSalesman.Location = New System.Drawing.Point(633, 238)
        Me.cmdSalesman.Name = "cmdSalesman"
        Me.cmdSalesman.Size = New System.Drawing.Size(93, 23)
        Me.cmdSalesman.TabIndex = 15285
        Me.cmdSalesman.Text = "Config"
        Me.cmdSalesman.UseVisualStyleBackColor = True
        Me.cmdSalesman.Visible = False
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Enabled = False
        Me.Label22.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label22.Location = New System.Drawing.Point(12, 62)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(98, 16)
        Me.Label22.TabIndex = 15284
        Me.Label22.Text = "Days for Expiry"
        '
        'cmdBillByBill
        '
        Me.cmdBillByBill.Location = New System.Drawing.Point(257, 8)
        Me.cmdBillByBill.Name = "cmdBillByBill"
        Me.cmdBillByBill.Size = New System.Drawing.Size(93, 23)
        Me.cmdBillByBill.TabIndex = 15282
        Me.cmdBillByBill.Text = "Configure"
        Me.cmdBillByBill.UseVisualStyleBackColor = True
        Me.cmdBillByBill.Visible = False
        '
        'lblMode1
        '
        Me.lblMode1.AutoSize = True
        Me.lblMode1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMode1.Location = New System.Drawing.Point(396, 271)
        Me.lblMode1.Name = "lblMode1"
        Me.lblMode1.Size = New System.Drawing.Size(120, 16)
        Me.lblMode1.TabIndex = 15279
        Me.lblMode1.Text = "Commission Mode"
        Me.lblMode1.Visible = False
        '
        'lblComm1
        '
        Me.lblComm1.AutoSize = True
        Me.lblComm1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblComm1.Location = New System.Drawing.Point(396, 296)
        Me.lblComm1.Name = "lblComm1"
        Me.lblComm1.Size = New System.Drawing.Size(131, 16)
        Me.lblComm1.TabIndex = 15280
        Me.lblComm1.Text = "Commission Percent"
        Me.lblComm1.Visible = False
        '
        'lblPerQty1
        '
        Me.lblPerQty1.AutoSize = True
        Me.lblPerQty1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPerQty1.Location = New System.Drawing.Point(752, 301)
        Me.lblPerQty1.Name = "lblPerQty1"
        Me.lblPerQty1.Size = New System.Drawing.Size(67, 16)
        Me.lblPerQty1.TabIndex = 15281
        Me.lblPerQty1.Text = "/Main Qty."
        Me.lblPerQty1.Visible = False
        '
        'lblSpcSalesMan
        '
        Me.lblSpcSalesMan.AutoSize = True
        Me.lblSpcSalesMan.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSpcSalesMan.Location = New System.Drawing.Point(396, 239)
        Me.lblSpcSalesMan.Name = "lblSpcSalesMan"
        Me.lblSpcSalesMan.Size = New System.Drawing.Size(162, 16)
        Me.lblSpcSalesMan.TabIndex = 15276
        Me.lblSpcSalesMan.Text = "Specify Default Salesman"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.Location = New System.Drawing.Point(395, 137)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(184, 16)
        Me.Label16.TabIndex = 15273
        Me.Label16.Text = "Specify Vender Account Here"
        Me.Label16.Visible = False
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(395, 87)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(197, 16)
        Me.Label10.TabIndex = 15271
        Me.Label10.Text = "Specify Purchase Account Here"
        '
        'lblSpcAccPurc
        '
        Me.lblSpcAccPurc.AutoSize = True
        Me.lblSpcAccPurc.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSpcAccPurc.Location = New System.Drawing.Point(395, 37)
        Me.lblSpcAccPurc.Name = "lblSpcAccPurc"
        Me.lblSpcAccPurc.Size = New System.Drawing.Size(175, 16)
        Me.lblSpcAccPurc.TabIndex = 15269
        Me.lblSpcAccPurc.Text = "Specify Sales Account Here"
        '
        'Button6
        '
        Me.Button6.Location = New System.Drawing.Point(10, 387)
        Me.Button6.Name = "Button6"
        Me.Button6.Size = New System.Drawing.Size(93, 23)
        Me.Button6.TabIndex = 55
        Me.Button6.Text = "<<= F1 - Back"
        Me.Button6.UseVisualStyleBackColor = True
        '
        'Button7
        '
        Me.Button7.Location = New System.Drawing.Point(870, 387)
        Me.Button7.Name = "Button7"
        Me.Button7.Size = New System.Drawing.Size(93, 23)
        Me.Button7.TabIndex = 86
        Me.Button7.Text = "Next - F2 =>>"
        Me.Button7.UseVisualStyleBackColor = True
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label29.Location = New System.Drawing.Point(12, 195)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(151, 16)
        Me.Label29.TabIndex = 15267
        Me.Label29.Text = "Maintain Stock Balance."
        '
        'Label42
        '
        Me.Label42.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label42.Location = New System.Drawing.Point(12, 220)
        Me.Label42.Name = "Label42"
        Me.Label42.Size = New System.Drawing.Size(160, 37)
        Me.Label42.TabIndex = 15265
        Me.Label42.Text = "Separate Stock Valuation Method"
        '
        'lblFrzMC
        '
        Me.lblFrzMC.AutoSize = True
        Me.lblFrzMC.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFrzMC.Location = New System.Drawing.Point(395, 187)
        Me.lblFrzMC.Name = "lblFrzMC"
        Me.lblFrzMC.Size = New System.Drawing.Size(119, 16)
        Me.lblFrzMC.TabIndex = 15264
        Me.lblFrzMC.Text = "Freeze MC for Item"
        '
        'Label39
        '
        Me.Label39.AutoSize = True
        Me.Label39.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label39.Location = New System.Drawing.Point(395, 112)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(145, 16)
        Me.Label39.TabIndex = 15263
        Me.Label39.Text = "Specify Default Vendor"
        '
        'Label38
        '
        Me.Label38.AutoSize = True
        Me.Label38.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label38.Location = New System.Drawing.Point(395, 162)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(121, 16)
        Me.Label38.TabIndex = 15262
        Me.Label38.Text = "Specify Default MC"
        '
        'lblSpcPurAcc
        '
        Me.lblSpcPurAcc.AutoSize = True
        Me.lblSpcPurAcc.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSpcPurAcc.Location = New System.Drawing.Point(395, 62)
        Me.lblSpcPurAcc.Name = "lblSpcPurAcc"
        Me.lblSpcPurAcc.Size = New System.Drawing.Size(164, 16)
        Me.lblSpcPurAcc.TabIndex = 15261
        Me.lblSpcPurAcc.Text = "Specify Purchase Account"
        '
        'lblSpcSaleAcc
        '
        Me.lblSpcSaleAcc.AutoSize = True
        Me.lblSpcSaleAcc.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSpcSaleAcc.Location = New System.Drawing.Point(395, 12)
        Me.lblSpcSaleAcc.Name = "lblSpcSaleAcc"
        Me.lblSpcSaleAcc.Size = New System.Drawing.Size(142, 16)
        Me.lblSpcSaleAcc.TabIndex = 15260
        Me.lblSpcSaleAcc.Text = "Specify Sales Account"
        '
        'Label62
        '
        Me.Label62.AutoSize = True
        Me.Label62.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label62.Location = New System.Drawing.Point(12, 168)
        Me.Label62.Name = "Label62"
        Me.Label62.Size = New System.Drawing.Size(169, 16)
        Me.Label62.TabIndex = 15223
        Me.Label62.Text = "Pick Item Sizing Information"
        '
        'Label61
        '
        Me.Label61.AutoSize = True
        Me.Label61.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label61.Location = New System.Drawing.Point(12, 12)
        Me.Label61.Name = "Label61"
        Me.Label61.Size = New System.Drawing.Size(114, 16)
        Me.Label61.TabIndex = 15221
        Me.Label61.Text = "Set Critical Levels"
        '
        'lblBatch
        '
        Me.lblBatch.AutoSize = True
        Me.lblBatch.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBatch.Location = New System.Drawing.Point(12, 37)
        Me.lblBatch.Name = "lblBatch"
        Me.lblBatch.Size = New System.Drawing.Size(167, 16)
        Me.lblBatch.TabIndex = 15219
        Me.lblBatch.Text = "Enable Batch Wise Details"
        '
        'Label49
        '
        Me.Label49.AutoSize = True
        Me.Label49.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label49.Location = New System.Drawing.Point(12, 118)
        Me.Label49.Name = "Label49"
        Me.Label49.Size = New System.Drawing.Size(163, 16)
        Me.Label49.TabIndex = 15218
        Me.Label49.Text = "Enable MRP Wise Details"
        '
        'Label47
        '
        Me.Label47.AutoSize = True
        Me.Label47.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label47.Location = New System.Drawing.Point(12, 143)
        Me.Label47.Name = "Label47"
        Me.Label47.Size = New System.Drawing.Size(196, 16)
        Me.Label47.TabIndex = 15217
        Me.Label47.Text = "Enable Parameter Wise Details"
        '
        'Label46
        '
        Me.Label46.AutoSize = True
        Me.Label46.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label46.Location = New System.Drawing.Point(12, 89)
        Me.Label46.Name = "Label46"
        Me.Label46.Size = New System.Drawing.Size(192, 16)
        Me.Label46.TabIndex = 15216
        Me.Label46.Text = "Enable Serial No. Wise Details"
        '
        'txtSpCalConfig
        '
        Me.txtSpCalConfig.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtSpCalConfig.Location = New System.Drawing.Point(600, 325)
        Me.txtSpCalConfig.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.txtSpCalConfig.Name = "txtSpCalConfig"
        Me.txtSpCalConfig.Size = New System.Drawing.Size(22, 22)
        Me.txtSpCalConfig.TabIndex = 85
        Me.txtSpCalConfig.TextAlign = TextAlign.TextAlignLeft
        Me.txtSpCalConfig.TextControl = "N"
        Me.txtSpCalConfig.TextDecimalLen = 2
        Me.txtSpCalConfig.TextFromGrid = TextFromGrid.NormalText
        Me.txtSpCalConfig.TextListLocked = TextListLocked.LockFalse
        Me.txtSpCalConfig.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtSpCalConfig.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtSpCalConfig.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.txtSpCalConfig.TextLoadType = TextLoadType.YesNo
        Me.txtSpCalConfig.TextLocked = TextLocked.LockFalse
        Me.txtSpCalConfig.TextMaxLength = 0
        Me.txtSpCalConfig.TextPasswordChar = Nothing
        '
        'txtEnableTagProcessBom
        '
        Me.txtEnableTagProcessBom.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtEnableTagProcessBom.Location = New System.Drawing.Point(600, 210)
        Me.txtEnableTagProcessBom.Margin = New System.Windows.Forms.Padding(4)
        Me.txtEnableTagProcessBom.Name = "txtEnableTagProcessBom"
        Me.txtEnableTagProcessBom.Size = New System.Drawing.Size(22, 22)
        Me.txtEnableTagProcessBom.TabIndex = 80
        Me.txtEnableTagProcessBom.TextAlign = TextAlign.TextAlignLeft
        Me.txtEnableTagProcessBom.TextControl = "N"
        Me.txtEnableTagProcessBom.TextDecimalLen = 2
        Me.txtEnableTagProcessBom.TextFromGrid = TextFromGrid.NormalText
        Me.txtEnableTagProcessBom.TextListLocked = TextListLocked.LockFalse
        Me.txtEnableTagProcessBom.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtEnableTagProcessBom.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtEnableTagProcessBom.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.txtEnableTagProcessBom.TextLoadType = TextLoadType.YesNo
        Me.txtEnableTagProcessBom.TextLocked = TextLocked.LockFalse
        Me.txtEnableTagProcessBom.TextMaxLength = 0
        Me.txtEnableTagProcessBom.TextPasswordChar = Nothing
        '
        'txtTagProccessBom
        '
        Me.txtTagProccessBom.BlockMasterType_CodeAllocate = 0
        Me.txtTagProccessBom.ListBinMC_CodeAllocate = CType(201, Long)
        Me.txtTagProccessBom.ListLoadType = ListLoadType.VchBOMProcessList
        Me.txtTagProccessBom.ListParameterGrpCode_CodeAllocate = CType(-1, Long)
        Me.txtTagProccessBom.ListTextCategoryType = TextCategoryType.Category1
        Me.txtTagProccessBom.ListTextSeriesType = TextSeriesType.AllSeries
        Me.txtTagProccessBom.Location = New System.Drawing.Point(633, 208)
        Me.txtTagProccessBom.Margin = New System.Windows.Forms.Padding(4)
        Me.txtTagProccessBom.Name = "txtTagProccessBom"
        Me.txtTagProccessBom.Size = New System.Drawing.Size(330, 24)
        Me.txtTagProccessBom.TabIndex = 81
        Me.txtTagProccessBom.TextControl = ""
        Me.txtTagProccessBom.TextGridListName = ""
        Me.txtTagProccessBom.TextListBefore = ""
        Me.txtTagProccessBom.TextListHeight = 114
        Me.txtTagProccessBom.TextListLocked = TextListLocked.LockFalse
        Me.txtTagProccessBom.TextListValid = TextListValid.ValidTrue
        '
        'txtFrzMC
        '
        Me.txtFrzMC.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtFrzMC.Location = New System.Drawing.Point(600, 184)
        Me.txtFrzMC.Margin = New System.Windows.Forms.Padding(4)
        Me.txtFrzMC.Name = "txtFrzMC"
        Me.txtFrzMC.Size = New System.Drawing.Size(22, 22)
        Me.txtFrzMC.TabIndex = 79
        Me.txtFrzMC.TextAlign = TextAlign.TextAlignLeft
        Me.txtFrzMC.TextControl = "N"
        Me.txtFrzMC.TextDecimalLen = 2
        Me.txtFrzMC.TextFromGrid = TextFromGrid.NormalText
        Me.txtFrzMC.TextListLocked = TextListLocked.LockFalse
        Me.txtFrzMC.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtFrzMC.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtFrzMC.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.txtFrzMC.TextLoadType = TextLoadType.YesNo
        Me.txtFrzMC.TextLocked = TextLocked.LockFalse
        Me.txtFrzMC.TextMaxLength = 0
        Me.txtFrzMC.TextPasswordChar = Nothing
        '
        'txtSpcMC
        '
        Me.txtSpcMC.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtSpcMC.Location = New System.Drawing.Point(600, 159)
        Me.txtSpcMC.Margin = New System.Windows.Forms.Padding(4)
        Me.txtSpcMC.Name = "txtSpcMC"
        Me.txtSpcMC.Size = New System.Drawing.Size(22, 22)
        Me.txtSpcMC.TabIndex = 77
        Me.txtSpcMC.TextAlign = TextAlign.TextAlignLeft
        Me.txtSpcMC.TextControl = "N"
        Me.txtSpcMC.TextDecimalLen = 2
        Me.txtSpcMC.TextFromGrid = TextFromGrid.NormalText
        Me.txtSpcMC.TextListLocked = TextListLocked.LockFalse
        Me.txtSpcMC.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtSpcMC.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtSpcMC.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.txtSpcMC.TextLoadType = TextLoadType.YesNo
        Me.txtSpcMC.TextLocked = TextLocked.LockFalse
        Me.txtSpcMC.TextMaxLength = 0
        Me.txtSpcMC.TextPasswordChar = Nothing
        '
        'txtDefVender
        '
        Me.txtDefVender.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtDefVender.Location = New System.Drawing.Point(600, 135)
        Me.txtDefVender.Margin = New System.Windows.Forms.Padding(4)
        Me.txtDefVender.Name = "txtDefVender"
        Me.txtDefVender.Size = New System.Drawing.Size(22, 22)
        Me.txtDefVender.TabIndex = 76
        Me.txtDefVender.TextAlign = TextAlign.TextAlignLeft
        Me.txtDefVender.TextControl = "N"
        Me.txtDefVender.TextDecimalLen = 2
        Me.txtDefVender.TextFromGrid = TextFromGrid.NormalText
        Me.txtDefVender.TextListLocked = TextListLocked.LockFalse
        Me.txtDefVender.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtDefVender.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtDefVender.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.txtDefVender.TextLoadType = TextLoadType.YesNo
        Me.txtDefVender.TextLocked = TextLocked.LockFalse
        Me.txtDefVender.TextMaxLength = 0
        Me.txtDefVender.TextPasswordChar = Nothing
        Me.txtDefVender.Visible = False
        '
        'txtSpcPurAcc
        '
        Me.txtSpcPurAcc.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtSpcPurAcc.Location = New System.Drawing.Point(600, 85)
        Me.txtSpcPurAcc.Margin = New System.Windows.Forms.Padding(4)
        Me.txtSpcPurAcc.Name = "txtSpcPurAcc"
        Me.txtSpcPurAcc.Size = New System.Drawing.Size(22, 22)
        Me.txtSpcPurAcc.TabIndex = 71
        Me.txtSpcPurAcc.TextAlign = TextAlign.TextAlignLeft
        Me.txtSpcPurAcc.TextControl = "N"
        Me.txtSpcPurAcc.TextDecimalLen = 2
        Me.txtSpcPurAcc.TextFromGrid = TextFromGrid.NormalText
        Me.txtSpcPurAcc.TextListLocked = TextListLocked.LockFalse
        Me.txtSpcPurAcc.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtSpcPurAcc.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtSpcPurAcc.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.txtSpcPurAcc.TextLoadType = TextLoadType.YesNo
        Me.txtSpcPurAcc.TextLocked = TextLocked.LockFalse
        Me.txtSpcPurAcc.TextMaxLength = 0
        Me.txtSpcPurAcc.TextPasswordChar = Nothing
        '
        'txtStkValMethod
        '
        Me.txtStkValMethod.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtStkValMethod.Location = New System.Drawing.Point(175, 220)
        Me.txtStkValMethod.Margin = New System.Windows.Forms.Padding(4)
        Me.txtStkValMethod.Name = "txtStkValMethod"
        Me.txtStkValMethod.Size = New System.Drawing.Size(22, 22)
        Me.txtStkValMethod.TabIndex = 65
        Me.txtStkValMethod.TextAlign = TextAlign.TextAlignLeft
        Me.txtStkValMethod.TextControl = "N"
        Me.txtStkValMethod.TextDecimalLen = 2
        Me.txtStkValMethod.TextFromGrid = TextFromGrid.NormalText
        Me.txtStkValMethod.TextListLocked = TextListLocked.LockFalse
        Me.txtStkValMethod.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtStkValMethod.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtStkValMethod.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.txtStkValMethod.TextLoadType = TextLoadType.YesNo
        Me.txtStkValMethod.TextLocked = TextLocked.LockFalse
        Me.txtStkValMethod.TextMaxLength = 0
        Me.txtStkValMethod.TextPasswordChar = Nothing
        '
        'txtMaintainStk
        '
        Me.txtMaintainStk.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtMaintainStk.Location = New System.Drawing.Point(325, 194)
        Me.txtMaintainStk.Margin = New System.Windows.Forms.Padding(4)
        Me.txtMaintainStk.Name = "txtMaintainStk"
        Me.txtMaintainStk.Size = New System.Drawing.Size(22, 22)
        Me.txtMaintainStk.TabIndex = 63
        Me.txtMaintainStk.TextAlign = TextAlign.TextAlignLeft
        Me.txtMaintainStk.TextControl = "Y"
        Me.txtMaintainStk.TextDecimalLen = 2
        Me.txtMaintainStk.TextFromGrid = TextFromGrid.NormalText
        Me.txtMaintainStk.TextListLocked = TextListLocked.LockFalse
        Me.txtMaintainStk.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtMaintainStk.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtMaintainStk.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.txtMaintainStk.TextLoadType = TextLoadType.YesNo
        Me.txtMaintainStk.TextLocked = TextLocked.LockFalse
        Me.txtMaintainStk.TextMaxLength = 0
        Me.txtMaintainStk.TextPasswordChar = Nothing
        '
        'txtBatchDayExpiry
        '
        Me.txtBatchDayExpiry.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtBatchDayExpiry.Location = New System.Drawing.Point(326, 62)
        Me.txtBatchDayExpiry.Margin = New System.Windows.Forms.Padding(4)
        Me.txtBatchDayExpiry.Name = "txtBatchDayExpiry"
        Me.txtBatchDayExpiry.Size = New System.Drawing.Size(39, 22)
        Me.txtBatchDayExpiry.TabIndex = 58
        Me.txtBatchDayExpiry.TextAlign = TextAlign.TextAlignLeft
        Me.txtBatchDayExpiry.TextControl = "0"
        Me.txtBatchDayExpiry.TextDecimalLen = 2
        Me.txtBatchDayExpiry.TextFromGrid = TextFromGrid.NormalText
        Me.txtBatchDayExpiry.TextListLocked = TextListLocked.LockFalse
        Me.txtBatchDayExpiry.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtBatchDayExpiry.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtBatchDayExpiry.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.txtBatchDayExpiry.TextLoadType = TextLoadType.NumbericOnly
        Me.txtBatchDayExpiry.TextLocked = TextLocked.LockFalse
        Me.txtBatchDayExpiry.TextMaxLength = 0
        Me.txtBatchDayExpiry.TextPasswordChar = Nothing
        Me.txtBatchDayExpiry.Visible = False
        '
        'txtPickItemInfo
        '
        Me.txtPickItemInfo.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPickItemInfo.ListLoadType = ListLoadType.AccDealerType
        Me.txtPickItemInfo.Location = New System.Drawing.Point(180, 166)
        Me.txtPickItemInfo.Name = "txtPickItemInfo"
        Me.txtPickItemInfo.Size = New System.Drawing.Size(177, 22)
        Me.txtPickItemInfo.TabIndex = 62
        Me.txtPickItemInfo.TextControl = ""
        Me.txtPickItemInfo.TextListDefLocke = KPListDefault.TextListDefLock.LockFalse
        Me.txtPickItemInfo.TextListHeight = 114
        '
        'txtStkValuation
        '
        Me.txtStkValuation.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtStkValuation.ListLoadType = ListLoadType.AccDealerType
        Me.txtStkValuation.Location = New System.Drawing.Point(201, 220)
        Me.txtStkValuation.Name = "txtStkValuation"
        Me.txtStkValuation.Size = New System.Drawing.Size(154, 22)
        Me.txtStkValuation.TabIndex = 66
        Me.txtStkValuation.TextControl = "Weighted Average"
        Me.txtStkValuation.TextListDefLocke = KPListDefault.TextListDefLock.LockFalse
        Me.txtStkValuation.TextListHeight = 200
        Me.txtStkValuation.Visible = False
        '
        'txtCommMode1
        '
        Me.txtCommMode1.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCommMode1.ListLoadType = ListLoadType.AccCategory
        Me.txtCommMode1.Location = New System.Drawing.Point(600, 267)
        Me.txtCommMode1.Name = "txtCommMode1"
        Me.txtCommMode1.Size = New System.Drawing.Size(209, 22)
        Me.txtCommMode1.TabIndex = 83
        Me.txtCommMode1.TextControl = ""
        Me.txtCommMode1.TextListDefLocke = KPListDefault.TextListDefLock.LockFalse
        Me.txtCommMode1.TextListHeight = 114
        Me.txtCommMode1.Visible = False
        '
        'txtComm1
        '
        Me.txtComm1.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtComm1.Location = New System.Drawing.Point(600, 296)
        Me.txtComm1.Margin = New System.Windows.Forms.Padding(4)
        Me.txtComm1.Name = "txtComm1"
        Me.txtComm1.Size = New System.Drawing.Size(143, 22)
        Me.txtComm1.TabIndex = 84
        Me.txtComm1.TextAlign = TextAlign.TextAlignLeft
        Me.txtComm1.TextControl = "0.00"
        Me.txtComm1.TextDecimalLen = 2
        Me.txtComm1.TextFromGrid = TextFromGrid.NormalText
        Me.txtComm1.TextListLocked = TextListLocked.LockFalse
        Me.txtComm1.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtComm1.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtComm1.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.txtComm1.TextLoadType = TextLoadType.NumbericDeci
        Me.txtComm1.TextLocked = TextLocked.LockFalse
        Me.txtComm1.TextMaxLength = 0
        Me.txtComm1.TextPasswordChar = Nothing
        Me.txtComm1.Visible = False
        '
        'txtSpcSalesman
        '
        Me.txtSpcSalesman.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtSpcSalesman.Location = New System.Drawing.Point(600, 239)
        Me.txtSpcSalesman.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.txtSpcSalesman.Name = "txtSpcSalesman"
        Me.txtSpcSalesman.Size = New System.Drawing.Size(22, 22)
        Me.txtSpcSalesman.TabIndex = 82
        Me.txtSpcSalesman.TextAlign = TextAlign.TextAlignLeft
        Me.txtSpcSalesman.TextControl = "N"
        Me.txtSpcSalesman.TextDecimalLen = 2
        Me.txtSpcSalesman.TextFromGrid = TextFromGrid.NormalText
        Me.txtSpcSalesman.TextListLocked = TextListLocked.LockFalse
        Me.txtSpcSalesman.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtSpcSalesman.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtSpcSalesman.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.txtSpcSalesman.TextLoadType = TextLoadType.YesNo
        Me.txtSpcSalesman.TextLocked = TextLocked.LockFalse
        Me.txtSpcSalesman.TextMaxLength = 0
        Me.txtSpcSalesman.TextPasswordChar = Nothing
        '
        'txtVenderAccYesNo
        '
        Me.txtVenderAccYesNo.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtVenderAccYesNo.Location = New System.Drawing.Point(600, 110)
        Me.txtVenderAccYesNo.Margin = New System.Windows.Forms.Padding(4)
        Me.txtVenderAccYesNo.Name = "txtVenderAccYesNo"
        Me.txtVenderAccYesNo.Size = New System.Drawing.Size(22, 22)
        Me.txtVenderAccYesNo.TabIndex = 73
        Me.txtVenderAccYesNo.TextAlign = TextAlign.TextAlignLeft
        Me.txtVenderAccYesNo.TextControl = "N"
        Me.txtVenderAccYesNo.TextDecimalLen = 2
        Me.txtVenderAccYesNo.TextFromGrid = TextFromGrid.NormalText
        Me.txtVenderAccYesNo.TextListLocked = TextListLocked.LockFalse
        Me.txtVenderAccYesNo.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtVenderAccYesNo.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtVenderAccYesNo.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.txtVenderAccYesNo.TextLoadType = TextLoadType.YesNo
        Me.txtVenderAccYesNo.TextLocked = TextLocked.LockFalse
        Me.txtVenderAccYesNo.TextMaxLength = 0
        Me.txtVenderAccYesNo.TextPasswordChar = Nothing
        '
        'txtPurAccYesNo
        '
        Me.txtPurAccYesNo.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtPurAccYesNo.Location = New System.Drawing.Point(600, 60)
        Me.txtPurAccYesNo.Margin = New System.Windows.Forms.Padding(4)
        Me.txtPurAccYesNo.Name = "txtPurAccYesNo"
        Me.txtPurAccYesNo.Size = New System.Drawing.Size(22, 22)
        Me.txtPurAccYesNo.TabIndex = 70
        Me.txtPurAccYesNo.TextAlign = TextAlign.TextAlignLeft
        Me.txtPurAccYesNo.TextControl = "N"
        Me.txtPurAccYesNo.TextDecimalLen = 2
        Me.txtPurAccYesNo.TextFromGrid = TextFromGrid.NormalText
        Me.txtPurAccYesNo.TextListLocked = TextListLocked.LockFalse
        Me.txtPurAccYesNo.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtPurAccYesNo.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtPurAccYesNo.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.txtPurAccYesNo.TextLoadType = TextLoadType.YesNo
        Me.txtPurAccYesNo.TextLocked = TextLocked.LockFalse
        Me.txtPurAccYesNo.TextMaxLength = 0
        Me.txtPurAccYesNo.TextPasswordChar = Nothing
        '
        'txtSaleAccYesNo
        '
        Me.txtSaleAccYesNo.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtSaleAccYesNo.Location = New System.Drawing.Point(600, 10)
        Me.txtSaleAccYesNo.Margin = New System.Windows.Forms.Padding(4)
        Me.txtSaleAccYesNo.Name = "txtSaleAccYesNo"
        Me.txtSaleAccYesNo.Size = New System.Drawing.Size(22, 22)
        Me.txtSaleAccYesNo.TabIndex = 67
        Me.txtSaleAccYesNo.TextAlign = TextAlign.TextAlignLeft
        Me.txtSaleAccYesNo.TextControl = "N"
        Me.txtSaleAccYesNo.TextDecimalLen = 2
        Me.txtSaleAccYesNo.TextFromGrid = TextFromGrid.NormalText
        Me.txtSaleAccYesNo.TextListLocked = TextListLocked.LockFalse
        Me.txtSaleAccYesNo.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtSaleAccYesNo.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtSaleAccYesNo.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.txtSaleAccYesNo.TextLoadType = TextLoadType.YesNo
        Me.txtSaleAccYesNo.TextLocked = TextLocked.LockFalse
        Me.txtSaleAccYesNo.TextMaxLength = 0
        Me.txtSaleAccYesNo.TextPasswordChar = Nothing
        '
        'txtSaleAcc
        '
        Me.txtSaleAcc.BlockMasterType_CodeAllocate = 0
        Me.txtSaleAcc.ListBinMC_CodeAllocate = CType(201, Long)
        Me.txtSaleAcc.ListLoadType = ListLoadType.Account
        Me.txtSaleAcc.ListParameterGrpCode_CodeAllocate = CType(-1, Long)
        Me.txtSaleAcc.ListTextCategoryType = TextCategoryType.Category1
        Me.txtSaleAcc.ListTextSeriesType = TextSeriesType.AllSeries
        Me.txtSaleAcc.Location = New System.Drawing.Point(632, 35)
        Me.txtSaleAcc.Margin = New System.Windows.Forms.Padding(4)
        Me.txtSaleAcc.Name = "txtSaleAcc"
        Me.txtSaleAcc.Size = New System.Drawing.Size(330, 22)
        Me.txtSaleAcc.TabIndex = 69
        Me.txtSaleAcc.TextControl = "Sales"
        Me.txtSaleAcc.TextGridListName = ""
        Me.txtSaleAcc.TextListBefore = ""
        Me.txtSaleAcc.TextListHeight = 114
        Me.txtSaleAcc.TextListLocked = TextListLocked.LockFalse
        Me.txtSaleAcc.TextListValid = TextListValid.ValidTrue
        Me.txtSaleAcc.Visible = False
        '
        'txtPurAccount
        '
        Me.txtPurAccount.BlockMasterType_CodeAllocate = 0
        Me.txtPurAccount.ListBinMC_CodeAllocate = CType(201, Long)
        Me.txtPurAccount.ListLoadType = ListLoadType.Account
        Me.txtPurAccount.ListParameterGrpCode_CodeAllocate = CType(-1, Long)
        Me.txtPurAccount.ListTextCategoryType = TextCategoryType.Category1
        Me.txtPurAccount.ListTextSeriesType = TextSeriesType.AllSeries
        Me.txtPurAccount.Location = New System.Drawing.Point(632, 85)
        Me.txtPurAccount.Margin = New System.Windows.Forms.Padding(4)
        Me.txtPurAccount.Name = "txtPurAccount"
        Me.txtPurAccount.Size = New System.Drawing.Size(330, 22)
        Me.txtPurAccount.TabIndex = 72
        Me.txtPurAccount.TextControl = "Purchase"
        Me.txtPurAccount.TextGridListName = ""
        Me.txtPurAccount.TextListBefore = ""
        Me.txtPurAccount.TextListHeight = 114
        Me.txtPurAccount.TextListLocked = TextListLocked.LockFalse
        Me.txtPurAccount.TextListValid = TextListValid.ValidTrue
        Me.txtPurAccount.Visible = False
        '
        'txtVender
        '
        Me.txtVender.BlockMasterType_CodeAllocate = 0
        Me.txtVender.ListBinMC_CodeAllocate = CType(201, Long)
        Me.txtVender.ListLoadType = ListLoadType.AccountSalePurchase
        Me.txtVender.ListParameterGrpCode_CodeAllocate = CType(-1, Long)
        Me.txtVender.ListTextCategoryType = TextCategoryType.Category1
        Me.txtVender.ListTextSeriesType = TextSeriesType.AllSeries
        Me.txtVender.Location = New System.Drawing.Point(632, 112)
        Me.txtVender.Margin = New System.Windows.Forms.Padding(4)
        Me.txtVender.Name = "txtVender"
        Me.txtVender.Size = New System.Drawing.Size(330, 22)
        Me.txtVender.TabIndex = 75
        Me.txtVender.TextControl = ""
        Me.txtVender.TextGridListName = ""
        Me.txtVender.TextListBefore = ""
        Me.txtVender.TextListHeight = 114
        Me.txtVender.TextListLocked = TextListLocked.LockFalse
        Me.txtVender.TextListValid = TextListValid.ValidTrue
        Me.txtVender.Visible = False
        '
        'txtMC
        '
        Me.txtMC.BlockMasterType_CodeAllocate = 0
        Me.txtMC.ListBinMC_CodeAllocate = CType(201, Long)
        Me.txtMC.ListLoadType = ListLoadType.MC
        Me.txtMC.ListParameterGrpCode_CodeAllocate = CType(-1, Long)
        Me.txtMC.ListTextCategoryType = TextCategoryType.Category1
        Me.txtMC.ListTextSeriesType = TextSeriesType.AllSeries
        Me.txtMC.Location = New System.Drawing.Point(633, 160)
        Me.txtMC.Margin = New System.Windows.Forms.Padding(4)
        Me.txtMC.Name = "txtMC"
        Me.txtMC.Size = New System.Drawing.Size(330, 22)
        Me.txtMC.TabIndex = 78
        Me.txtMC.TextControl = ""
        Me.txtMC.TextGridListName = ""
        Me.txtMC.TextListBefore = ""
        Me.txtMC.TextListHeight = 114
        Me.txtMC.TextListLocked = TextListLocked.LockFalse
        Me.txtMC.TextListValid = TextListValid.ValidTrue
        Me.txtMC.Visible = False
        '
        'txtSpcSaleAcc
        '
        Me.txtSpcSaleAcc.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtSpcSaleAcc.Location = New System.Drawing.Point(600, 35)
        Me.txtSpcSaleAcc.Margin = New System.Windows.Forms.Padding(4)
        Me.txtSpcSaleAcc.Name = "txtSpcSaleAcc"
        Me.txtSpcSaleAcc.Size = New System.Drawing.Size(22, 22)
        Me.txtSpcSaleAcc.TabIndex = 68
        Me.txtSpcSaleAcc.TextAlign = TextAlign.TextAlignLeft
        Me.txtSpcSaleAcc.TextControl = "N"
        Me.txtSpcSaleAcc.TextDecimalLen = 2
        Me.txtSpcSaleAcc.TextFromGrid = TextFromGrid.NormalText
        Me.txtSpcSaleAcc.TextListLocked = TextListLocked.LockFalse
        Me.txtSpcSaleAcc.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtSpcSaleAcc.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtSpcSaleAcc.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.txtSpcSaleAcc.TextLoadType = TextLoadType.YesNo
        Me.txtSpcSaleAcc.TextLocked = TextLocked.LockFalse
        Me.txtSpcSaleAcc.TextMaxLength = 0
        Me.txtSpcSaleAcc.TextPasswordChar = Nothing
        '
        'txtSetCritical
        '
        Me.txtSetCritical.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtSetCritical.Location = New System.Drawing.Point(224, 8)
        Me.txtSetCritical.Margin = New System.Windows.Forms.Padding(4)
        Me.txtSetCritical.Name = "txtSetCritical"
        Me.txtSetCritical.Size = New System.Drawing.Size(22, 22)
        Me.txtSetCritical.TabIndex = 56
        Me.txtSetCritical.TextAlign = TextAlign.TextAlignLeft
        Me.txtSetCritical.TextControl = "N"
        Me.txtSetCritical.TextDecimalLen = 2
        Me.txtSetCritical.TextFromGrid = TextFromGrid.NormalText
        Me.txtSetCritical.TextListLocked = TextListLocked.LockFalse
        Me.txtSetCritical.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtSetCritical.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtSetCritical.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.txtSetCritical.TextLoadType = TextLoadType.YesNo
        Me.txtSetCritical.TextLocked = TextLocked.LockFalse
        Me.txtSetCritical.TextMaxLength = 0
        Me.txtSetCritical.TextPasswordChar = Nothing
        '
        'txtBatchDetails
        '
        Me.txtBatchDetails.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtBatchDetails.Location = New System.Drawing.Point(325, 35)
        Me.txtBatchDetails.Margin = New System.Windows.Forms.Padding(4)
        Me.txtBatchDetails.Name = "txtBatchDetails"
        Me.txtBatchDetails.Size = New System.Drawing.Size(22, 22)
        Me.txtBatchDetails.TabIndex = 57
        Me.txtBatchDetails.TextAlign = TextAlign.TextAlignLeft
        Me.txtBatchDetails.TextControl = "N"
        Me.txtBatchDetails.TextDecimalLen = 2
        Me.txtBatchDetails.TextFromGrid = TextFromGrid.NormalText
        Me.txtBatchDetails.TextListLocked = TextListLocked.LockFalse
        Me.txtBatchDetails.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtBatchDetails.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtBatchDetails.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.txtBatchDetails.TextLoadType = TextLoadType.YesNo
        Me.txtBatchDetails.TextLocked = TextLocked.LockFalse
        Me.txtBatchDetails.TextMaxLength = 0
        Me.txtBatchDetails.TextPasswordChar = Nothing
        '
        'txtMRPWise
        '
        Me.txtMRPWise.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtMRPWise.Location = New System.Drawing.Point(325, 116)
        Me.txtMRPWise.Margin = New System.Windows.Forms.Padding(4)
        Me.txtMRPWise.Name = "txtMRPWise"
        Me.txtMRPWise.Size = New System.Drawing.Size(22, 22)
        Me.txtMRPWise.TabIndex = 60
        Me.txtMRPWise.TextAlign = TextAlign.TextAlignLeft
        Me.txtMRPWise.TextControl = "N"
        Me.txtMRPWise.TextDecimalLen = 2
        Me.txtMRPWise.TextFromGrid = TextFromGrid.NormalText
        Me.txtMRPWise.TextListLocked = TextListLocked.LockFalse
        Me.txtMRPWise.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtMRPWise.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtMRPWise.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.txtMRPWise.TextLoadType = TextLoadType.YesNo
        Me.txtMRPWise.TextLocked = TextLocked.LockFalse
        Me.txtMRPWise.TextMaxLength = 0
        Me.txtMRPWise.TextPasswordChar = Nothing
        '
        'txtParameter
        '
        Me.txtParameter.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtParameter.Location = New System.Drawing.Point(325, 141)
        Me.txtParameter.Margin = New System.Windows.Forms.Padding(4)
        Me.txtParameter.Name = "txtParameter"
        Me.txtParameter.Size = New System.Drawing.Size(22, 22)
        Me.txtParameter.TabIndex = 61
        Me.txtParameter.TextAlign = TextAlign.TextAlignLeft
        Me.txtParameter.TextControl = "N"
        Me.txtParameter.TextDecimalLen = 2
        Me.txtParameter.TextFromGrid = TextFromGrid.NormalText
        Me.txtParameter.TextListLocked = TextListLocked.LockFalse
        Me.txtParameter.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtParameter.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtParameter.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.txtParameter.TextLoadType = TextLoadType.YesNo
        Me.txtParameter.TextLocked = TextLocked.LockFalse
        Me.txtParameter.TextMaxLength = 0
        Me.txtParameter.TextPasswordChar = Nothing
        '
        'txtSerialWise
        '
        Me.txtSerialWise.DateGreaterFYear = DateGreaterFYear.DateAllow
    End Sub


End Class
