Partial Class frmAccount
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart2()
        '
        'lblTDS
        '
        Me.lblTDS.Location = New System.Drawing.Point(408, 106)
        Me.lblTDS.Name = "lblTDS"
        Me.lblTDS.Size = New System.Drawing.Size(135, 16)
        Me.lblTDS.TabIndex = 15140
        Me.lblTDS.Text = "TDS/TCS Applicable"
        '
        'lblRateDep2
        '
        Me.lblRateDep2.AutoSize = True
        Me.lblRateDep2.Enabled = False
        Me.lblRateDep2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRateDep2.Location = New System.Drawing.Point(719, 241)
        Me.lblRateDep2.Name = "lblRateDep2"
        Me.lblRateDep2.Size = New System.Drawing.Size(106, 16)
        Me.lblRateDep2.TabIndex = 15137
        Me.lblRateDep2.Text = "Half Yearly Rate"
        '
        'lblReverse
        '
        Me.lblReverse.AutoSize = True
        Me.lblReverse.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblReverse.Location = New System.Drawing.Point(15, 282)
        Me.lblReverse.Name = "lblReverse"
        Me.lblReverse.Size = New System.Drawing.Size(107, 16)
        Me.lblReverse.TabIndex = 15112
        Me.lblReverse.Text = "Reverse Charge"
        '
        'lblHSNCode
        '
        Me.lblHSNCode.AutoSize = True
        Me.lblHSNCode.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHSNCode.Location = New System.Drawing.Point(15, 307)
        Me.lblHSNCode.Name = "lblHSNCode"
        Me.lblHSNCode.Size = New System.Drawing.Size(73, 16)
        Me.lblHSNCode.TabIndex = 15110
        Me.lblHSNCode.Text = "HSN Code"
        '
        'lblTypeDealer
        '
        Me.lblTypeDealer.AutoSize = True
        Me.lblTypeDealer.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTypeDealer.Location = New System.Drawing.Point(16, 81)
        Me.lblTypeDealer.Name = "lblTypeDealer"
        Me.lblTypeDealer.Size = New System.Drawing.Size(98, 16)
        Me.lblTypeDealer.TabIndex = 15108
        Me.lblTypeDealer.Text = "Type of Dealer"
        '
        'lblRateDep1
        '
        Me.lblRateDep1.AutoSize = True
        Me.lblRateDep1.Enabled = False
        Me.lblRateDep1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRateDep1.Location = New System.Drawing.Point(408, 241)
        Me.lblRateDep1.Name = "lblRateDep1"
        Me.lblRateDep1.Size = New System.Drawing.Size(113, 16)
        Me.lblRateDep1.TabIndex = 15133
        Me.lblRateDep1.Text = "Annual Dep. Rate"
        '
        'lblGSTTINUIN
        '
        Me.lblGSTTINUIN.AutoSize = True
        Me.lblGSTTINUIN.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblGSTTINUIN.Location = New System.Drawing.Point(16, 106)
        Me.lblGSTTINUIN.Name = "lblGSTTINUIN"
        Me.lblGSTTINUIN.Size = New System.Drawing.Size(82, 16)
        Me.lblGSTTINUIN.TabIndex = 15105
        Me.lblGSTTINUIN.Text = "GSTIN / UIN"
        '
        'lblGSTCategory
        '
        Me.lblGSTCategory.AutoSize = True
        Me.lblGSTCategory.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblGSTCategory.Location = New System.Drawing.Point(15, 257)
        Me.lblGSTCategory.Name = "lblGSTCategory"
        Me.lblGSTCategory.Size = New System.Drawing.Size(94, 16)
        Me.lblGSTCategory.TabIndex = 15104
        Me.lblGSTCategory.Text = "GST Catogery"
        '
        'lblTinCSTNo
        '
        Me.lblTinCSTNo.AutoSize = True
        Me.lblTinCSTNo.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTinCSTNo.Location = New System.Drawing.Point(16, 154)
        Me.lblTinCSTNo.Name = "lblTinCSTNo"
        Me.lblTinCSTNo.Size = New System.Drawing.Size(91, 16)
        Me.lblTinCSTNo.TabIndex = 15103
        Me.lblTinCSTNo.Text = "TIN / CST No."
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label31.Location = New System.Drawing.Point(16, 179)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(84, 16)
        Me.Label31.TabIndex = 15101
        Me.Label31.Text = "Aadhaar No."
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label30.Location = New System.Drawing.Point(762, 81)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(41, 16)
        Me.Label30.TabIndex = 15100
        Me.Label30.Text = "Ward"
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label29.Location = New System.Drawing.Point(408, 81)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(51, 16)
        Me.Label29.TabIndex = 15099
        Me.Label29.Text = "IT PAN"
        '
        'lblFrzPurType
        '
        Me.lblFrzPurType.AutoSize = True
        Me.lblFrzPurType.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFrzPurType.ForeColor = System.Drawing.Color.Black
        Me.lblFrzPurType.Location = New System.Drawing.Point(496, 38)
        Me.lblFrzPurType.Name = "lblFrzPurType"
        Me.lblFrzPurType.Size = New System.Drawing.Size(111, 16)
        Me.lblFrzPurType.TabIndex = 15169
        Me.lblFrzPurType.Text = "Freeze Pur. Type"
        '
        'lblDefPurType
        '
        Me.lblDefPurType.AutoSize = True
        Me.lblDefPurType.Enabled = False
        Me.lblDefPurType.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDefPurType.ForeColor = System.Drawing.Color.Black
        Me.lblDefPurType.Location = New System.Drawing.Point(677, 10)
        Me.lblDefPurType.Name = "lblDefPurType"
        Me.lblDefPurType.Size = New System.Drawing.Size(111, 16)
        Me.lblDefPurType.TabIndex = 15168
        Me.lblDefPurType.Text = "Default Pur. Type"
        '
        'Label51
        '
        Me.Label51.AutoSize = True
        Me.Label51.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label51.ForeColor = System.Drawing.Color.Black
        Me.Label51.Location = New System.Drawing.Point(496, 10)
        Me.Label51.Name = "Label51"
        Me.Label51.Size = New System.Drawing.Size(138, 16)
        Me.Label51.TabIndex = 15165
        Me.Label51.Text = "Specify Def Pur. Type"
        '
        'lblFrzSaleType
        '
        Me.lblFrzSaleType.AutoSize = True
        Me.lblFrzSaleType.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFrzSaleType.ForeColor = System.Drawing.Color.Black
        Me.lblFrzSaleType.Location = New System.Drawing.Point(16, 38)
        Me.lblFrzSaleType.Name = "lblFrzSaleType"
        Me.lblFrzSaleType.Size = New System.Drawing.Size(116, 16)
        Me.lblFrzSaleType.TabIndex = 15138
        Me.lblFrzSaleType.Text = "Freeze Sale Type"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.ForeColor = System.Drawing.Color.Black
        Me.Label16.Location = New System.Drawing.Point(16, 10)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(143, 16)
        Me.Label16.TabIndex = 15134
        Me.Label16.Text = "Specify Def Sale Type"
        '
        'lblDefSaleType
        '
        Me.lblDefSaleType.AutoSize = True
        Me.lblDefSaleType.Enabled = False
        Me.lblDefSaleType.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDefSaleType.ForeColor = System.Drawing.Color.Black
        Me.lblDefSaleType.Location = New System.Drawing.Point(197, 10)
        Me.lblDefSaleType.Name = "lblDefSaleType"
        Me.lblDefSaleType.Size = New System.Drawing.Size(116, 16)
        Me.lblDefSaleType.TabIndex = 15137
        Me.lblDefSaleType.Text = "Default Sale Type"
        '
        'TabAddFeature
        '
        Me.TabAddFeature.BackColor = System.Drawing.SystemColors.Control
        Me.TabAddFeature.Controls.Add(Me.Label60)
        Me.TabAddFeature.Controls.Add(Me.CmdSpCalConfig)
        Me.TabAddFeature.Controls.Add(Me.Label59)
        Me.TabAddFeature.Controls.Add(Me.cmdBugetConfig)
        Me.TabAddFeature.Controls.Add(Me.cmdTargetConfig)
        Me.TabAddFeature.Controls.Add(Me.Label36)
        Me.TabAddFeature.Controls.Add(Me.Label34)
        Me.TabAddFeature.Controls.Add(Me.Label21)
        Me.TabAddFeature.Controls.Add(Me.Label20)
        Me.TabAddFeature.Controls.Add(Me.Label18)
        Me.TabAddFeature.Controls.Add(Me.Label8)
        Me.TabAddFeature.Controls.Add(Me.Label19)
        Me.TabAddFeature.Controls.Add(Me.Label13)
        Me.TabAddFeature.Controls.Add(Me.cmdConfigSaleman)
        Me.TabAddFeature.Controls.Add(Me.Button6)
        Me.TabAddFeature.Controls.Add(Me.Button7)
        Me.TabAddFeature.Controls.Add(Me.Label74)
        Me.TabAddFeature.Controls.Add(Me.Label72)
        Me.TabAddFeature.Controls.Add(Me.lblCommAmt)
        Me.TabAddFeature.Controls.Add(Me.lblComMode)
        Me.TabAddFeature.Controls.Add(Me.lblDefComm)
        Me.TabAddFeature.Controls.Add(Me.lblSaleman)
        Me.TabAddFeature.Controls.Add(Me.lblSpcSalesMan)
        Me.TabAddFeature.Controls.Add(Me.Label63)
        Me.TabAddFeature.Controls.Add(Me.Label62)
        Me.TabAddFeature.Controls.Add(Me.Label61)
        Me.TabAddFeature.Controls.Add(Me.lblMaxCrLmt)
        Me.TabAddFeature.Controls.Add(Me.lblMaintCrLmt)
        Me.TabAddFeature.Controls.Add(Me.txtItemCategory)
        Me.TabAddFeature.Controls.Add(Me.txtEnableItemCategory)
        Me.TabAddFeature.Controls.Add(Me.txtSpCalConfig)
        Me.TabAddFeature.Controls.Add(Me.txtTagSalesPList)
        Me.TabAddFeature.Controls.Add(Me.txtTagPurchasePList)
        Me.TabAddFeature.Controls.Add(Me.txtSerialNoSalePrice)
        Me.TabAddFeature.Controls.Add(Me.txtBatchSalePrice)
        Me.TabAddFeature.Controls.Add(Me.txtParameterSalePrice)
        Me.TabAddFeature.Controls.Add(Me.txtMRPSalePrice)
        Me.TabAddFeature.Controls.Add(Me.txtBundleSalePrice)
        Me.TabAddFeature.Controls.Add(Me.tempPurchaseSaleprice)
        Me.TabAddFeature.Controls.Add(Me.tempBundleSalePrice)
        Me.TabAddFeature.Controls.Add(Me.tempMrpSalePrice)
        Me.TabAddFeature.Controls.Add(Me.tempParameterSalePrice)
        Me.TabAddFeature.Controls.Add(Me.tempBatchSalePrice)
        Me.TabAddFeature.Controls.Add(Me.TempSerialNoSalePrice)
        Me.TabAddFeature.Controls.Add(Me.TempSalePrice)
        Me.TabAddFeature.Controls.Add(Me.txtCostCenterAcc)
        Me.TabAddFeature.Controls.Add(Me.txtAllocateItemCost)
        Me.TabAddFeature.Controls.Add(Me.txtCommMode)
        Me.TabAddFeature.Controls.Add(Me.txtComPer)
        Me.TabAddFeature.Controls.Add(Me.txtDefTarget)
        Me.TabAddFeature.Controls.Add(Me.txtCostCentre)
        Me.TabAddFeature.Controls.Add(Me.txtDefComm)
        Me.TabAddFeature.Controls.Add(Me.txtSalesman)
        Me.TabAddFeature.Controls.Add(Me.txtSpcSalesman)
        Me.TabAddFeature.Controls.Add(Me.txtBranchOpnBal)
        Me.TabAddFeature.Controls.Add(Me.txtDefineBudget)
        Me.TabAddFeature.Controls.Add(Me.txtAllocateAmt)
        Me.TabAddFeature.Controls.Add(Me.txtMaxCr)
        Me.TabAddFeature.Controls.Add(Me.txtMaintainCr)
        Me.TabAddFeature.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TabAddFeature.Location = New System.Drawing.Point(4, 22)
        Me.TabAddFeature.Name = "TabAddFeature"
        Me.TabAddFeature.Padding = New System.Windows.Forms.Padding(3)
        Me.TabAddFeature.Size = New System.Drawing.Size(985, 396)
        Me.TabAddFeature.TabIndex = 5
        Me.TabAddFeature.Text = "Advanced Features"
        '
        'Label60
        '
        Me.Label60.AutoSize = True
        Me.Label60.Enabled = False
        Me.Label60.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label60.Location = New System.Drawing.Point(531, 245)
        Me.Label60.Name = "Label60"
        Me.Label60.Size = New System.Drawing.Size(119, 16)
        Me.Label60.TabIndex = 15202
        Me.Label60.Text = "Tag Item Category"
        '
        'CmdSpCalConfig
        '
        Me.CmdSpCalConfig.Location = New System.Drawing.Point(791, 215)
        Me.CmdSpCalConfig.Name = "CmdSpCalConfig"
        Me.CmdSpCalConfig.Size = New System.Drawing.Size(92, 21)
        Me.CmdSpCalConfig.TabIndex = 15199
        Me.CmdSpCalConfig.Text = "Configure"
        Me.CmdSpCalConfig.UseVisualStyleBackColor = True
        '
        'Label59
        '
        Me.Label59.AutoSize = True
        Me.Label59.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label59.Location = New System.Drawing.Point(529, 216)
        Me.Label59.Name = "Label59"
        Me.Label59.Size = New System.Drawing.Size(220, 16)
        Me.Label59.TabIndex = 15198
        Me.Label59.Text = "Sale Price Calculation Configuration"
        '
        'cmdBugetConfig
        '
        Me.cmdBugetConfig.Location = New System.Drawing.Point(791, 161)
        Me.cmdBugetConfig.Name = "cmdBugetConfig"
        Me.cmdBugetConfig.Size = New System.Drawing.Size(92, 21)
        Me.cmdBugetConfig.TabIndex = 15189
        Me.cmdBugetConfig.Text = "Configure"
        Me.cmdBugetConfig.UseVisualStyleBackColor = True
        Me.cmdBugetConfig.Visible = False
        '
        'cmdTargetConfig
        '
        Me.cmdTargetConfig.Location = New System.Drawing.Point(791, 136)
        Me.cmdTargetConfig.Name = "cmdTargetConfig"
        Me.cmdTargetConfig.Size = New System.Drawing.Size(92, 21)
        Me.cmdTargetConfig.TabIndex = 15188
        Me.cmdTargetConfig.Text = "Configure"
        Me.cmdTargetConfig.UseVisualStyleBackColor = True
        Me.cmdTargetConfig.Visible = False
        '
        'Label36
        '
        Me.Label36.AutoSize = True
        Me.Label36.Enabled = False
        Me.Label36.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label36.Location = New System.Drawing.Point(12, 301)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(156, 16)
        Me.Label36.TabIndex = 15187
        Me.Label36.Text = "Select Bundle Sale Price"
        '
        'Label34
        '
        Me.Label34.AutoSize = True
        Me.Label34.Enabled = False
        Me.Label34.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label34.Location = New System.Drawing.Point(12, 274)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(144, 16)
        Me.Label34.TabIndex = 15185
        Me.Label34.Text = "Select MRP Sale Price"
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Enabled = False
        Me.Label21.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label21.Location = New System.Drawing.Point(529, 189)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(190, 16)
        Me.Label21.TabIndex = 15183
        Me.Label21.Text = "Allocate Cost Amount To Items"
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Enabled = False
        Me.Label20.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label20.Location = New System.Drawing.Point(12, 247)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(177, 16)
        Me.Label20.TabIndex = 15181
        Me.Label20.Text = "Select Parameter Sale Price"
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Enabled = False
        Me.Label18.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label18.Location = New System.Drawing.Point(12, 221)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(148, 16)
        Me.Label18.TabIndex = 15179
        Me.Label18.Text = "Select Batch Sale Price"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Enabled = False
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(12, 196)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(173, 16)
        Me.Label8.TabIndex = 15177
        Me.Label8.Text = "Select Serail No Sale Price "
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Enabled = False
        Me.Label19.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label19.Location = New System.Drawing.Point(12, 168)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(150, 16)
        Me.Label19.TabIndex = 15175
        Me.Label19.Text = "Tag Purchase Price List"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Enabled = False
        Me.Label13.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.Location = New System.Drawing.Point(12, 143)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(128, 16)
        Me.Label13.TabIndex = 15173
        Me.Label13.Text = "Tag Sales Price List"
        '
        'cmdConfigSaleman
        '
        Me.cmdConfigSaleman.Location = New System.Drawing.Point(810, 10)
        Me.cmdConfigSaleman.Name = "cmdConfigSaleman"
        Me.cmdConfigSaleman.Size = New System.Drawing.Size(92, 21)
        Me.cmdConfigSaleman.TabIndex = 84
        Me.cmdConfigSaleman.Text = "Configure"
        Me.cmdConfigSaleman.UseVisualStyleBackColor = True
        Me.cmdConfigSaleman.Visible = False
        '
        'Button6
        '
        Me.Button6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button6.Location = New System.Drawing.Point(10, 367)
        Me.Button6.Name = "Button6"
        Me.Button6.Size = New System.Drawing.Size(93, 23)
        Me.Button6.TabIndex = 70
        Me.Button6.Text = "<<= F1 - Back"
        Me.Button6.UseVisualStyleBackColor = True
        '
        'Button7
        '
        Me.Button7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button7.Location = New System.Drawing.Point(886, 367)
        Me.Button7.Name = "Button7"
        Me.Button7.Size = New System.Drawing.Size(93, 23)
        Me.Button7.TabIndex = 101
        Me.Button7.Text = "Next - F2 =>>"
        Me.Button7.UseVisualStyleBackColor = True
        '
        'Label74
        '
        Me.Label74.AutoSize = True
        Me.Label74.Enabled = False
        Me.Label74.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label74.Location = New System.Drawing.Point(529, 137)
        Me.Label74.Name = "Label74"
        Me.Label74.Size = New System.Drawing.Size(90, 16)
        Me.Label74.TabIndex = 15171
        Me.Label74.Text = "Define Target"
        '
        'Label72
        '
        Me.Label72.AutoSize = True
        Me.Label72.Enabled = False
        Me.Label72.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label72.Location = New System.Drawing.Point(12, 90)
        Me.Label72.Name = "Label72"
        Me.Label72.Size = New System.Drawing.Size(122, 16)
        Me.Label72.TabIndex = 15170
        Me.Label72.Text = "Default Cost Centre"
        '
        'lblCommAmt
        '
        Me.lblCommAmt.AutoSize = True
        Me.lblCommAmt.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCommAmt.Location = New System.Drawing.Point(529, 112)
        Me.lblCommAmt.Name = "lblCommAmt"
        Me.lblCommAmt.Size = New System.Drawing.Size(120, 16)
        Me.lblCommAmt.TabIndex = 15168
        Me.lblCommAmt.Text = "Commision %/Amt."
        Me.lblCommAmt.Visible = False
        '
        'lblComMode
        '
        Me.lblComMode.AutoSize = True
        Me.lblComMode.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblComMode.Location = New System.Drawing.Point(529, 87)
        Me.lblComMode.Name = "lblComMode"
        Me.lblComMode.Size = New System.Drawing.Size(113, 16)
        Me.lblComMode.TabIndex = 15167
        Me.lblComMode.Text = "Commision Mode"
        Me.lblComMode.Visible = False
        '
        'lblDefComm
        '
        Me.lblDefComm.AutoSize = True
        Me.lblDefComm.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDefComm.Location = New System.Drawing.Point(529, 62)
        Me.lblDefComm.Name = "lblDefComm"
        Me.lblDefComm.Size = New System.Drawing.Size(146, 16)
        Me.lblDefComm.TabIndex = 15166
        Me.lblDefComm.Text = "Specify Default Comm. "
        Me.lblDefComm.Visible = False
        '
        'lblSaleman
        '
        Me.lblSaleman.AutoSize = True
        Me.lblSaleman.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSaleman.Location = New System.Drawing.Point(529, 37)
        Me.lblSaleman.Name = "lblSaleman"
        Me.lblSaleman.Size = New System.Drawing.Size(137, 16)
        Me.lblSaleman.TabIndex = 15165
        Me.lblSaleman.Text = "Name of the Saleman"
        Me.lblSaleman.Visible = False
        '
        'lblSpcSalesMan
        '
        Me.lblSpcSalesMan.AutoSize = True
        Me.lblSpcSalesMan.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSpcSalesMan.Location = New System.Drawing.Point(529, 12)
        Me.lblSpcSalesMan.Name = "lblSpcSalesMan"
        Me.lblSpcSalesMan.Size = New System.Drawing.Size(162, 16)
        Me.lblSpcSalesMan.TabIndex = 15163
        Me.lblSpcSalesMan.Text = "Specify Default Salesman"
        '
        'Label63
        '
        Me.Label63.AutoSize = True
        Me.Label63.Enabled = False
        Me.Label63.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label63.Location = New System.Drawing.Point(12, 115)
        Me.Label63.Name = "Label63"
        Me.Label63.Size = New System.Drawing.Size(191, 16)
        Me.Label63.TabIndex = 15161
        Me.Label63.Text = "Maintain Branch Wise Opn Bal."
        '
        'Label62
        '
        Me.Label62.AutoSize = True
        Me.Label62.Enabled = False
        Me.Label62.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label62.Location = New System.Drawing.Point(529, 162)
        Me.Label62.Name = "Label62"
        Me.Label62.Size = New System.Drawing.Size(96, 16)
        Me.Label62.TabIndex = 15157
        Me.Label62.Text = "Define Budget "
        '
        'Label61
        '
        Me.Label61.Enabled = False
        Me.Label61.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label61.Location = New System.Drawing.Point(12, 65)
        Me.Label61.Name = "Label61"
        Me.Label61.Size = New System.Drawing.Size(184, 22)
        Me.Label61.TabIndex = 15155
        Me.Label61.Text = "Allocate Amt to Cost Centre"
        '
        'lblMaxCrLmt
        '
        Me.lblMaxCrLmt.AutoSize = True
        Me.lblMaxCrLmt.Enabled = False
        Me.lblMaxCrLmt.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMaxCrLmt.Location = New System.Drawing.Point(12, 37)
        Me.lblMaxCrLmt.Name = "lblMaxCrLmt"
        Me.lblMaxCrLmt.Size = New System.Drawing.Size(104, 16)
        Me.lblMaxCrLmt.TabIndex = 15142
        Me.lblMaxCrLmt.Text = "Max. Credit Limit"
        '
        'lblMaintCrLmt
        '
        Me.lblMaintCrLmt.AutoSize = True
        Me.lblMaintCrLmt.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMaintCrLmt.Location = New System.Drawing.Point(12, 12)
        Me.lblMaintCrLmt.Name = "lblMaintCrLmt"
        Me.lblMaintCrLmt.Size = New System.Drawing.Size(126, 16)
        Me.lblMaintCrLmt.TabIndex = 15140
        Me.lblMaintCrLmt.Text = "Maintain Credit Limit"
        '
        'TabBankInfo
        '
        Me.TabBankInfo.BackColor = System.Drawing.SystemColors.Control
        Me.TabBankInfo.Controls.Add(Me.txtEnableCheque)
        Me.TabBankInfo.Controls.Add(Me.txtChequePrint)
        Me.TabBankInfo.Controls.Add(Me.txtChequeName)
        Me.TabBankInfo.Controls.Add(Me.txtBankNameAcc)
        Me.TabBankInfo.Controls.Add(Me.txtBankAccNo)
        Me.TabBankInfo.Controls.Add(Me.txtBranch)
        Me.TabBankInfo.Controls.Add(Me.txtIFSCCode)
        Me.TabBankInfo.Controls.Add(Me.Button8)
        Me.TabBankInfo.Controls.Add(Me.Button9)
        Me.TabBankInfo.Controls.Add(Me.lblDefCheque)
        Me.TabBankInfo.Controls.Add(Me.lblEnaCheque)
        Me.TabBankInfo.Controls.Add(Me.Label78)
        Me.TabBankInfo.Controls.Add(Me.Label77)
        Me.TabBankInfo.Controls.Add(Me.Label76)
        Me.TabBankInfo.Controls.Add(Me.Label75)
        Me.TabBankInfo.Controls.Add(Me.lblChequePrint)
        Me.TabBankInfo.Location = New System.Drawing.Point(4, 22)
        Me.TabBankInfo.Name = "TabBankInfo"
        Me.TabBankInfo.Padding = New System.Windows.Forms.Padding(3)
        Me.TabBankInfo.Size = New System.Drawing.Size(985, 396)
        Me.TabBankInfo.TabIndex = 6
        Me.TabBankInfo.Text = "Bank Info."
        '
        'Button8
        '
        Me.Button8.Location = New System.Drawing.Point(10, 367)
        Me.Button8.Name = "Button8"
        Me.Button8.Size = New System.Drawing.Size(93, 23)
        Me.Button8.TabIndex = 87
        Me.Button8.Text = "<<= F1 - Back"
        Me.Button8.UseVisualStyleBackColor = True
        '
        'Button9
        '
        Me.Button9.Location = New System.Drawing.Point(886, 367)
        Me.Button9.Name = "Button9"
        Me.Button9.Size = New System.Drawing.Size(93, 23)
        Me.Button9.TabIndex = 95
        Me.Button9.Text = "Next - F2 =>>"
        Me.Button9.UseVisualStyleBackColor = True
        '
        'lblDefCheque
        '
        Me.lblDefCheque.AutoSize = True
        Me.lblDefCheque.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDefCheque.Location = New System.Drawing.Point(12, 37)
        Me.lblDefCheque.Name = "lblDefCheque"
        Me.lblDefCheque.Size = New System.Drawing.Size(192, 16)
        Me.lblDefCheque.TabIndex = 15174
        Me.lblDefCheque.Text = "Default Cheque Printing Format"
        '
        'lblEnaCheque
        '
        Me.lblEnaCheque.AutoSize = True
        Me.lblEnaCheque.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEnaCheque.Location = New System.Drawing.Point(12, 12)
        Me.lblEnaCheque.Name = "lblEnaCheque"
        Me.lblEnaCheque.Size = New System.Drawing.Size(148, 16)
        Me.lblEnaCheque.TabIndex = 15164
        Me.lblEnaCheque.Text = "Enable Cheque Printing"
        '
        'Label78
        '
        Me.Label78.AutoSize = True
        Me.Label78.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label78.Location = New System.Drawing.Point(12, 166)
        Me.Label78.Name = "Label78"
        Me.Label78.Size = New System.Drawing.Size(73, 16)
        Me.Label78.TabIndex = 15162
        Me.Label78.Text = "IFSC Code"
        '
        'Label77
        '
        Me.Label77.AutoSize = True
        Me.Label77.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label77.Location = New System.Drawing.Point(12, 141)
        Me.Label77.Name = "Label77"
        Me.Label77.Size = New System.Drawing.Size(50, 16)
        Me.Label77.TabIndex = 15160
        Me.Label77.Text = "Branch"
        '
        'Label76
        '
        Me.Label76.AutoSize = True
        Me.Label76.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label76.Location = New System.Drawing.Point(12, 116)
        Me.Label76.Name = "Label76"
        Me.Label76.Size = New System.Drawing.Size(114, 16)
        Me.Label76.TabIndex = 15158
        Me.Label76.Text = "Bank Account No."
        '
        'Label75
        '
        Me.Label75.AutoSize = True
        Me.Label75.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label75.Location = New System.Drawing.Point(12, 91)
        Me.Label75.Name = "Label75"
        Me.Label75.Size = New System.Drawing.Size(79, 16)
        Me.Label75.TabIndex = 15156
        Me.Label75.Text = "Bank Name"
        '
        'lblChequePrint
        '
        Me.lblChequePrint.AutoSize = True
        Me.lblChequePrint.Enabled = False
        Me.lblChequePrint.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblChequePrint.Location = New System.Drawing.Point(12, 66)
        Me.lblChequePrint.Name = "lblChequePrint"
        Me.lblChequePrint.Size = New System.Drawing.Size(142, 16)
        Me.lblChequePrint.TabIndex = 15154
        Me.lblChequePrint.Text = "Cheque Printing Name"
        '
        'TabNotes
        '
        Me.TabNotes.BackColor = System.Drawing.SystemColors.Control
        Me.TabNotes.Controls.Add(Me.Button10)
        Me.TabNotes.Controls.Add(Me.Button11)
        Me.TabNotes.Controls.Add(Me.Label105)
        Me.TabNotes.Controls.Add(Me.Label106)
        Me.TabNotes.Controls.Add(Me.Label107)
        Me.TabNotes.Controls.Add(Me.Label108)
        Me.TabNotes.Controls.Add(Me.Label109)
        Me.TabNotes.Controls.Add(Me.Label110)
        Me.TabNotes.Controls.Add(Me.Label111)
        Me.TabNotes.Controls.Add(Me.Label112)
        Me.TabNotes.Controls.Add(Me.Label113)
        Me.TabNotes.Controls.Add(Me.Label114)
        Me.TabNotes.Controls.Add(Me.txtNotes10)
        Me.TabNotes.Controls.Add(Me.txtNotes9)
        Me.TabNotes.Controls.Add(Me.txtNotes8)
        Me.TabNotes.Controls.Add(Me.txtNotes7)
        Me.TabNotes.Controls.Add(Me.txtNotes6)
        Me.TabNotes.Controls.Add(Me.txtNotes5)
        Me.TabNotes.Controls.Add(Me.txtNotes4)
        Me.TabNotes.Controls.Add(Me.txtNotes3)
        Me.TabNotes.Controls.Add(Me.txtNotes2)
        Me.TabNotes.Controls.Add(Me.txtNotes1)
        Me.TabNotes.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TabNotes.Location = New System.Drawing.Point(4, 22)
        Me.TabNotes.Name = "TabNotes"
        Me.TabNotes.Padding = New System.Windows.Forms.Padding(3)
        Me.TabNotes.Size = New System.Drawing.Size(985, 396)
        Me.TabNotes.TabIndex = 3
        Me.TabNotes.Text = "Notes"
        '
        'Button10
        '
        Me.Button10.Location = New System.Drawing.Point(10, 367)
        Me.Button10.Name = "Button10"
        Me.Button10.Size = New System.Drawing.Size(117, 23)
        Me.Button10.TabIndex = 96
        Me.Button10.Text = "<<= F1 - Back"
        Me.Button10.UseVisualStyleBackColor = True
        '
        'Button11
        '
        Me.Button11.Location = New System.Drawing.Point(886, 367)
        Me.Button11.Name = "Button11"
        Me.Button11.Size = New System.Drawing.Size(93, 23)
        Me.Button11.TabIndex = 107
        Me.Button11.Text = "Next - F2 =>>"
        Me.Button11.UseVisualStyleBackColor = True
        '
        'Label105
        '
        Me.Label105.AutoSize = True
        Me.Label105.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label105.Location = New System.Drawing.Point(12, 237)
        Me.Label105.Name = "Label105"
        Me.Label105.Size = New System.Drawing.Size(61, 16)
        Me.Label105.TabIndex = 15202
        Me.Label105.Text = "Notes 10"
        '
        'Label106
        '
        Me.Label106.AutoSize = True
        Me.Label106.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label106.Location = New System.Drawing.Point(12, 212)
        Me.Label106.Name = "Label106"
        Me.Label106.Size = New System.Drawing.Size(54, 16)
        Me.Label106.TabIndex = 15200
        Me.Label106.Text = "Notes 9"
        '
        'Label107
        '
        Me.Label107.AutoSize = True
        Me.Label107.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label107.Location = New System.Drawing.Point(12, 187)
        Me.Label107.Name = "Label107"
        Me.Label107.Size = New System.Drawing.Size(54, 16)
        Me.Label107.TabIndex = 15198
        Me.Label107.Text = "Notes 8"
        '
        'Label108
        '
        Me.Label108.AutoSize = True
        Me.Label108.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label108.Location = New System.Drawing.Point(12, 162)
        Me.Label108.Name = "Label108"
        Me.Label108.Size = New System.Drawing.Size(54, 16)
        Me.Label108.TabIndex = 15196
        Me.Label108.Text = "Notes 7"
        '
        'Label109
        '
        Me.Label109.AutoSize = True
        Me.Label109.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label109.Location = New System.Drawing.Point(12, 137)
        Me.Label109.Name = "Label109"
        Me.Label109.Size = New System.Drawing.Size(54, 16)
        Me.Label109.TabIndex = 15194
        Me.Label109.Text = "Notes 6"
        '
        'Label110
        '
        Me.Label110.AutoSize = True
        Me.Label110.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label110.Location = New System.Drawing.Point(12, 112)
        Me.Label110.Name = "Label110"
        Me.Label110.Size = New System.Drawing.Size(54, 16)
        Me.Label110.TabIndex = 15192
        Me.Label110.Text = "Notes 5"
        '
        'Label111
        '
        Me.Label111.AutoSize = True
        Me.Label111.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label111.Location = New System.Drawing.Point(12, 87)
        Me.Label111.Name = "Label111"
        Me.Label111.Size = New System.Drawing.Size(54, 16)
        Me.Label111.TabIndex = 15190
        Me.Label111.Text = "Notes 4"
        '
        'Label112
        '
        Me.Label112.AutoSize = True
        Me.Label112.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label112.Location = New System.Drawing.Point(12, 62)
        Me.Label112.Name = "Label112"
        Me.Label112.Size = New System.Drawing.Size(54, 16)
        Me.Label112.TabIndex = 15188
        Me.Label112.Text = "Notes 3"
        '
        'Label113
        '
        Me.Label113.AutoSize = True
        Me.Label113.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label113.Location = New System.Drawing.Point(12, 37)
        Me.Label113.Name = "Label113"
        Me.Label113.Size = New System.Drawing.Size(54, 16)
        Me.Label113.TabIndex = 15186
        Me.Label113.Text = "Notes 2"
        '
        'Label114
        '
        Me.Label114.AutoSize = True
        Me.Label114.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label114.Location = New System.Drawing.Point(12, 12)
        Me.Label114.Name = "Label114"
        Me.Label114.Size = New System.Drawing.Size(54, 16)
        Me.Label114.TabIndex = 15184
        Me.Label114.Text = "Notes 1"
        '
        'TabAccOptFld
        '
        Me.TabAccOptFld.BackColor = System.Drawing.SystemColors.Control
        Me.TabAccOptFld.Controls.Add(Me.LM11)
        Me.TabAccOptFld.Controls.Add(Me.LM12)
        Me.TabAccOptFld.Controls.Add(Me.LM13)
        Me.TabAccOptFld.Controls.Add(Me.LM14)
        Me.TabAccOptFld.Controls.Add(Me.LM15)
        Me.TabAccOptFld.Controls.Add(Me.LM16)
        Me.TabAccOptFld.Controls.Add(Me.LM17)
        Me.TabAccOptFld.Controls.Add(Me.LM18)
        Me.TabAccOptFld.Controls.Add(Me.LM19)
        Me.TabAccOptFld.Controls.Add(Me.LM20)
        Me.TabAccOptFld.Controls.Add(Me.LM1)
        Me.TabAccOptFld.Controls.Add(Me.LM10)
        Me.TabAccOptFld.Controls.Add(Me.LM9)
        Me.TabAccOptFld.Controls.Add(Me.LM8)
        Me.TabAccOptFld.Controls.Add(Me.LM7)
        Me.TabAccOptFld.Controls.Add(Me.LM6)
        Me.TabAccOptFld.Controls.Add(Me.LM5)
        Me.TabAccOptFld.Controls.Add(Me.LM4)
        Me.TabAccOptFld.Controls.Add(Me.LM3)
        Me.TabAccOptFld.Controls.Add(Me.LM2)
        Me.TabAccOptFld.Controls.Add(Me.Button12)
        Me.TabAccOptFld.Controls.Add(Me.Button13)
        Me.TabAccOptFld.Controls.Add(Me.lblOp20)
        Me.TabAccOptFld.Controls.Add(Me.lblOp19)
        Me.TabAccOptFld.Controls.Add(Me.lblOp18)
        Me.TabAccOptFld.Controls.Add(Me.lblOp17)
        Me.TabAccOptFld.Controls.Add(Me.lblOp16)
        Me.TabAccOptFld.Controls.Add(Me.lblOp15)
        Me.TabAccOptFld.Controls.Add(Me.lblOp14)
        Me.TabAccOptFld.Controls.Add(Me.lblOp13)
        Me.TabAccOptFld.Controls.Add(Me.lblOp12)
        Me.TabAccOptFld.Controls.Add(Me.lblOp11)
        Me.TabAccOptFld.Controls.Add(Me.lblOp10)
        Me.TabAccOptFld.Controls.Add(Me.lblOp9)
        Me.TabAccOptFld.Controls.Add(Me.lblOp8)
        Me.TabAccOptFld.Controls.Add(Me.lblOp7)
        Me.TabAccOptFld.Controls.Add(Me.lblOp6)
        Me.TabAccOptFld.Controls.Add(Me.lblOp5)
        Me.TabAccOptFld.Controls.Add(Me.lblOp4)
        Me.TabAccOptFld.Controls.Add(Me.lblOp3)
        Me.TabAccOptFld.Controls.Add(Me.lblOp2)
        Me.TabAccOptFld.Controls.Add(Me.lblOp1)
        Me.TabAccOptFld.Controls.Add(Me.txtOp20)
        Me.TabAccOptFld.Controls.Add(Me.txtOp19)
        Me.TabAccOptFld.Controls.Add(Me.txtOp18)
        Me.TabAccOptFld.Controls.Add(Me.txtOp17)
        Me.TabAccOptFld.Controls.Add(Me.txtOp16)
        Me.TabAccOptFld.Controls.Add(Me.txtOp15)
        Me.TabAccOptFld.Controls.Add(Me.txtOp14)
        Me.TabAccOptFld.Controls.Add(Me.txtOp13)
        Me.TabAccOptFld.Controls.Add(Me.txtOp12)
        Me.TabAccOptFld.Controls.Add(Me.txtOp11)
        Me.TabAccOptFld.Controls.Add(Me.txtOp10)
        Me.TabAccOptFld.Controls.Add(Me.txtOp9)
        Me.TabAccOptFld.Controls.Add(Me.txtOp8)
        Me.TabAccOptFld.Controls.Add(Me.txtOp7)
        Me.TabAccOptFld.Controls.Add(Me.txtOp6)
        Me.TabAccOptFld.Controls.Add(Me.txtOp5)
        Me.TabAccOptFld.Controls.Add(Me.txtOp4)
        Me.TabAccOptFld.Controls.Add(Me.txtOp3)
        Me.TabAccOptFld.Controls.Add(Me.txtOp2)
        Me.TabAccOptFld.Controls.Add(Me.txtOp1)
        Me.TabAccOptFld.Location = New System.Drawing.Point(4, 22)
        Me.TabAccOptFld.Name = "TabAccOptFld"
        Me.TabAccOptFld.Padding = New System.Windows.Forms.Padding(3)
        Me.TabAccOptFld.Size = New System.Drawing.Size(985, 396)
        Me.TabAccOptFld.TabIndex = 4
        Me.TabAccOptFld.Text = "Optional Fields"
        '
        'Button12
        '
        Me.Button12.Location = New System.Drawing.Point(10, 367)
        Me.Button12.Name = "Button12"
        Me.Button12.Size = New System.Drawing.Size(93, 23)
        Me.Button12.TabIndex = 108
        Me.Button12.Text = "<<= F1 - Back"
        Me.Button12.UseVisualStyleBackColor = True
        '
        'Button13
        '
        Me.Button13.Location = New System.Drawing.Point(886, 367)
        Me.Button13.Name = "Button13"
        Me.Button13.Size = New System.Drawing.Size(93, 23)
        Me.Button13.TabIndex = 129
        Me.Button13.Text = "Next - F2 =>>"
        Me.Button13.UseVisualStyleBackColor = True
        '
        'lblOp20
        '
        Me.lblOp20.AutoSize = True
        Me.lblOp20.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOp20.Location = New System.Drawing.Point(472, 237)
        Me.lblOp20.Name = "lblOp20"
        Me.lblOp20.Size = New System.Drawing.Size(75, 16)
        Me.lblOp20.TabIndex = 15202
        Me.lblOp20.Text = "Optional 20"
        Me.lblOp20.Visible = False
        '
        'lblOp19
        '
        Me.lblOp19.AutoSize = True
        Me.lblOp19.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOp19.Location = New System.Drawing.Point(472, 212)
        Me.lblOp19.Name = "lblOp19"
        Me.lblOp19.Size = New System.Drawing.Size(75, 16)
        Me.lblOp19.TabIndex = 15200
        Me.lblOp19.Text = "Optional 19"
        Me.lblOp19.Visible = False
        '
        'lblOp18
        '
        Me.lblOp18.AutoSize = True
        Me.lblOp18.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOp18.Location = New System.Drawing.Point(472, 187)
        Me.lblOp18.Name = "lblOp18"
        Me.lblOp18.Size = New System.Drawing.Size(75, 16)
        Me.lblOp18.TabIndex = 15198
        Me.lblOp18.Text = "Optional 18"
        Me.lblOp18.Visible = False
        '
        'lblOp17
        '
        Me.lblOp17.AutoSize = True
        Me.lblOp17.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOp17.Location = New System.Drawing.Point(472, 162)
        Me.lblOp17.Name = "lblOp17"
        Me.lblOp17.Size = New System.Drawing.Size(75, 16)
        Me.lblOp17.TabIndex = 15196
        Me.lblOp17.Text = "Optional 17"
        Me.lblOp17.Visible = False
        '
        'lblOp16
        '
        Me.lblOp16.AutoSize = True
        Me.lblOp16.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOp16.Location = New System.Drawing.Point(472, 137)
        Me.lblOp16.Name = "lblOp16"
        Me.lblOp16.Size = New System.Drawing.Size(75, 16)
        Me.lblOp16.TabIndex = 15194
        Me.lblOp16.Text = "Optional 16"
        Me.lblOp16.Visible = False
        '
        'lblOp15
        '
        Me.lblOp15.AutoSize = True
        Me.lblOp15.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOp15.Location = New System.Drawing.Point(472, 112)
        Me.lblOp15.Name = "lblOp15"
        Me.lblOp15.Size = New System.Drawing.Size(75, 16)
        Me.lblOp15.TabIndex = 15192
        Me.lblOp15.Text = "Optional 15"
        Me.lblOp15.Visible = False
        '
        'lblOp14
        '
        Me.lblOp14.AutoSize = True
        Me.lblOp14.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOp14.Location = New System.Drawing.Point(472, 87)
        Me.lblOp14.Name = "lblOp14"
        Me.lblOp14.Size = New System.Drawing.Size(75, 16)
        Me.lblOp14.TabIndex = 15190
        Me.lblOp14.Text = "Optional 14"
        Me.lblOp14.Visible = False
        '
        'lblOp13
        '
        Me.lblOp13.AutoSize = True
        Me.lblOp13.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOp13.Location = New System.Drawing.Point(472, 62)
        Me.lblOp13.Name = "lblOp13"
        Me.lblOp13.Size = New System.Drawing.Size(75, 16)
        Me.lblOp13.TabIndex = 15188
        Me.lblOp13.Text = "Optional 13"
        Me.lblOp13.Visible = False
        '
        'lblOp12
        '
        Me.lblOp12.AutoSize = True
        Me.lblOp12.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOp12.Location = New System.Drawing.Point(472, 37)
        Me.lblOp12.Name = "lblOp12"
        Me.lblOp12.Size = New System.Drawing.Size(75, 16)
        Me.lblOp12.TabIndex = 15186
        Me.lblOp12.Text = "Optional 12"
        Me.lblOp12.Visible = False
        '
        'lblOp11
        '
        Me.lblOp11.AutoSize = True
        Me.lblOp11.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOp11.Location = New System.Drawing.Point(472, 12)
        Me.lblOp11.Name = "lblOp11"
    End Sub

End Class
