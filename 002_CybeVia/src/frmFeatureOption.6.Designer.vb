Partial Class frmFeatureOption
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart6()
        Me.Label47.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label47.Location = New System.Drawing.Point(10, 58)
        Me.Label47.Name = "Label47"
        Me.Label47.Size = New System.Drawing.Size(141, 16)
        Me.Label47.TabIndex = 15139
        Me.Label47.Text = "Parameterized Details"
        Me.txtEnableParameter.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtEnableParameter.Location = New System.Drawing.Point(320, 55)
        Me.txtEnableParameter.Margin = New System.Windows.Forms.Padding(4)
        Me.txtEnableParameter.Name = "txtEnableParameter"
        Me.txtEnableParameter.Size = New System.Drawing.Size(22, 22)
        Me.txtEnableParameter.TabIndex = 3
        Me.txtEnableParameter.TextAlign = TextAlign.TextAlignLeft
        Me.txtEnableParameter.TextControl = "N"
        Me.txtEnableParameter.TextDecimalLen = 2
        Me.txtEnableParameter.TextFromGrid = TextFromGrid.NormalText
        Me.txtEnableParameter.TextListLocked = TextListLocked.LockFalse
        Me.txtEnableParameter.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtEnableParameter.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtEnableParameter.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.txtEnableParameter.TextLoadType = TextLoadType.YesNo
        Me.txtEnableParameter.TextLocked = TextLocked.LockFalse
        Me.txtEnableParameter.TextMaxLength = 0
        Me.txtEnableParameter.TextPasswordChar = Nothing
        Me.txtEnableAllowSRet.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtEnableAllowSRet.Location = New System.Drawing.Point(320, 470)
        Me.txtEnableAllowSRet.Margin = New System.Windows.Forms.Padding(4)
        Me.txtEnableAllowSRet.Name = "txtEnableAllowSRet"
        Me.txtEnableAllowSRet.Size = New System.Drawing.Size(22, 22)
        Me.txtEnableAllowSRet.TabIndex = 21
        Me.txtEnableAllowSRet.TextAlign = TextAlign.TextAlignLeft
        Me.txtEnableAllowSRet.TextControl = "N"
        Me.txtEnableAllowSRet.TextDecimalLen = 2
        Me.txtEnableAllowSRet.TextFromGrid = TextFromGrid.NormalText
        Me.txtEnableAllowSRet.TextListLocked = TextListLocked.LockFalse
        Me.txtEnableAllowSRet.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtEnableAllowSRet.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtEnableAllowSRet.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.txtEnableAllowSRet.TextLoadType = TextLoadType.YesNo
        Me.txtEnableAllowSRet.TextLocked = TextLocked.LockFalse
        Me.txtEnableAllowSRet.TextMaxLength = 0
        Me.txtEnableAllowSRet.TextPasswordChar = Nothing
        Me.txtEnableSeparateBillQty.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtEnableSeparateBillQty.Location = New System.Drawing.Point(320, 372)
        Me.txtEnableSeparateBillQty.Margin = New System.Windows.Forms.Padding(4)
        Me.txtEnableSeparateBillQty.Name = "txtEnableSeparateBillQty"
        Me.txtEnableSeparateBillQty.Size = New System.Drawing.Size(22, 22)
        Me.txtEnableSeparateBillQty.TabIndex = 17
        Me.txtEnableSeparateBillQty.TextAlign = TextAlign.TextAlignLeft
        Me.txtEnableSeparateBillQty.TextControl = "N"
        Me.txtEnableSeparateBillQty.TextDecimalLen = 2
        Me.txtEnableSeparateBillQty.TextFromGrid = TextFromGrid.NormalText
        Me.txtEnableSeparateBillQty.TextListLocked = TextListLocked.LockFalse
        Me.txtEnableSeparateBillQty.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtEnableSeparateBillQty.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtEnableSeparateBillQty.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.txtEnableSeparateBillQty.TextLoadType = TextLoadType.YesNo
        Me.txtEnableSeparateBillQty.TextLocked = TextLocked.LockFalse
        Me.txtEnableSeparateBillQty.TextMaxLength = 0
        Me.txtEnableSeparateBillQty.TextPasswordChar = Nothing
        Me.txtEnableSerialNoWise.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtEnableSerialNoWise.Location = New System.Drawing.Point(320, 107)
        Me.txtEnableSerialNoWise.Margin = New System.Windows.Forms.Padding(4)
        Me.txtEnableSerialNoWise.Name = "txtEnableSerialNoWise"
        Me.txtEnableSerialNoWise.Size = New System.Drawing.Size(22, 22)
        Me.txtEnableSerialNoWise.TabIndex = 5
        Me.txtEnableSerialNoWise.TextAlign = TextAlign.TextAlignLeft
        Me.txtEnableSerialNoWise.TextControl = "N"
        Me.txtEnableSerialNoWise.TextDecimalLen = 2
        Me.txtEnableSerialNoWise.TextFromGrid = TextFromGrid.NormalText
        Me.txtEnableSerialNoWise.TextListLocked = TextListLocked.LockFalse
        Me.txtEnableSerialNoWise.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtEnableSerialNoWise.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtEnableSerialNoWise.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.txtEnableSerialNoWise.TextLoadType = TextLoadType.YesNo
        Me.txtEnableSerialNoWise.TextLocked = TextLocked.LockFalse
        Me.txtEnableSerialNoWise.TextMaxLength = 0
        Me.txtEnableSerialNoWise.TextPasswordChar = Nothing
        Me.Label46.AutoSize = True
        Me.Label46.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label46.Location = New System.Drawing.Point(10, 375)
        Me.Label46.Name = "Label46"
        Me.Label46.Size = New System.Drawing.Size(304, 16)
        Me.Label46.TabIndex = 15141
        Me.Label46.Text = "Maintain Separate Actual And Billed Main Quantity"
        Me.Label45.AutoSize = True
        Me.Label45.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label45.Location = New System.Drawing.Point(10, 110)
        Me.Label45.Name = "Label45"
        Me.Label45.Size = New System.Drawing.Size(146, 16)
        Me.Label45.TabIndex = 15143
        Me.Label45.Text = "Serial No. Wise Details"
        Me.Label49.AutoSize = True
        Me.Label49.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label49.Location = New System.Drawing.Point(470, 7)
        Me.Label49.Name = "Label49"
        Me.Label49.Size = New System.Drawing.Size(221, 16)
        Me.Label49.TabIndex = 15135
        Me.Label49.Text = "Show Last Transactions during Sale"
        Me.txtEnableShowLastTransSale.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtEnableShowLastTransSale.Location = New System.Drawing.Point(785, 4)
        Me.txtEnableShowLastTransSale.Margin = New System.Windows.Forms.Padding(4)
        Me.txtEnableShowLastTransSale.Name = "txtEnableShowLastTransSale"
        Me.txtEnableShowLastTransSale.Size = New System.Drawing.Size(22, 22)
        Me.txtEnableShowLastTransSale.TabIndex = 22
        Me.txtEnableShowLastTransSale.TextAlign = TextAlign.TextAlignLeft
        Me.txtEnableShowLastTransSale.TextControl = "N"
        Me.txtEnableShowLastTransSale.TextDecimalLen = 2
        Me.txtEnableShowLastTransSale.TextFromGrid = TextFromGrid.NormalText
        Me.txtEnableShowLastTransSale.TextListLocked = TextListLocked.LockFalse
        Me.txtEnableShowLastTransSale.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtEnableShowLastTransSale.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtEnableShowLastTransSale.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.txtEnableShowLastTransSale.TextLoadType = TextLoadType.YesNo
        Me.txtEnableShowLastTransSale.TextLocked = TextLocked.LockFalse
        Me.txtEnableShowLastTransSale.TextMaxLength = 0
        Me.txtEnableShowLastTransSale.TextPasswordChar = Nothing
        Me.txtEnableSepStkValuation.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtEnableSepStkValuation.Location = New System.Drawing.Point(320, 420)
        Me.txtEnableSepStkValuation.Margin = New System.Windows.Forms.Padding(4)
        Me.txtEnableSepStkValuation.Name = "txtEnableSepStkValuation"
        Me.txtEnableSepStkValuation.Size = New System.Drawing.Size(22, 22)
        Me.txtEnableSepStkValuation.TabIndex = 19
        Me.txtEnableSepStkValuation.TextAlign = TextAlign.TextAlignLeft
        Me.txtEnableSepStkValuation.TextControl = "N"
        Me.txtEnableSepStkValuation.TextDecimalLen = 2
        Me.txtEnableSepStkValuation.TextFromGrid = TextFromGrid.NormalText
        Me.txtEnableSepStkValuation.TextListLocked = TextListLocked.LockFalse
        Me.txtEnableSepStkValuation.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtEnableSepStkValuation.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtEnableSepStkValuation.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.txtEnableSepStkValuation.TextLoadType = TextLoadType.YesNo
        Me.txtEnableSepStkValuation.TextLocked = TextLocked.LockFalse
        Me.txtEnableSepStkValuation.TextMaxLength = 0
        Me.txtEnableSepStkValuation.TextPasswordChar = Nothing
        Me.txtEnableStkUpdDual.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtEnableStkUpdDual.Location = New System.Drawing.Point(320, 396)
        Me.txtEnableStkUpdDual.Margin = New System.Windows.Forms.Padding(4)
        Me.txtEnableStkUpdDual.Name = "txtEnableStkUpdDual"
        Me.txtEnableStkUpdDual.Size = New System.Drawing.Size(22, 22)
        Me.txtEnableStkUpdDual.TabIndex = 18
        Me.txtEnableStkUpdDual.TextAlign = TextAlign.TextAlignLeft
        Me.txtEnableStkUpdDual.TextControl = "N"
        Me.txtEnableStkUpdDual.TextDecimalLen = 2
        Me.txtEnableStkUpdDual.TextFromGrid = TextFromGrid.NormalText
        Me.txtEnableStkUpdDual.TextListLocked = TextListLocked.LockFalse
        Me.txtEnableStkUpdDual.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtEnableStkUpdDual.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtEnableStkUpdDual.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.txtEnableStkUpdDual.TextLoadType = TextLoadType.YesNo
        Me.txtEnableStkUpdDual.TextLocked = TextLocked.LockFalse
        Me.txtEnableStkUpdDual.TextMaxLength = 0
        Me.txtEnableStkUpdDual.TextPasswordChar = Nothing
        Me.TabPage3.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.TabPage3.Controls.Add(Me.Label173)
        Me.TabPage3.Controls.Add(Me.Label171)
        Me.TabPage3.Controls.Add(Me.Label83)
        Me.TabPage3.Controls.Add(Me.CmdBudleId)
        Me.TabPage3.Controls.Add(Me.Label128)
        Me.TabPage3.Controls.Add(Me.Label116)
        Me.TabPage3.Controls.Add(Me.Label115)
        Me.TabPage3.Controls.Add(Me.Label113)
        Me.TabPage3.Controls.Add(Me.Label112)
        Me.TabPage3.Controls.Add(Me.Label81)
        Me.TabPage3.Controls.Add(Me.Button4)
        Me.TabPage3.Controls.Add(Me.Button5)
        Me.TabPage3.Controls.Add(Me.cmdBrowseItm)
        Me.TabPage3.Controls.Add(Me.lblitmFolder)
        Me.TabPage3.Controls.Add(Me.Label66)
        Me.TabPage3.Controls.Add(Me.lblSubQtyUnitDec)
        Me.TabPage3.Controls.Add(Me.Label39)
        Me.TabPage3.Controls.Add(Me.lblAltQtyUnitDec)
        Me.TabPage3.Controls.Add(Me.Label58)
        Me.TabPage3.Controls.Add(Me.Label8)
        Me.TabPage3.Controls.Add(Me.Label28)
        Me.TabPage3.Controls.Add(Me.Label24)
        Me.TabPage3.Controls.Add(Me.Label4)
        Me.TabPage3.Controls.Add(Me.txtEnableItemWisePenMRN)
        Me.TabPage3.Controls.Add(Me.txtEnableItemWisePenDel)
        Me.TabPage3.Controls.Add(Me.txtImageBasis)
        Me.TabPage3.Controls.Add(Me.txtPriceDecimalPlace)
        Me.TabPage3.Controls.Add(Me.txtEnableAddCostFactor)
        Me.TabPage3.Controls.Add(Me.txtEnableAllocateAddExpense)
        Me.TabPage3.Controls.Add(Me.txtEnableBundle)
        Me.TabPage3.Controls.Add(Me.txtEnableItmVchImg)
        Me.TabPage3.Controls.Add(Me.txtEnableHideConFactor)
        Me.TabPage3.Controls.Add(Me.txtItmImgFloder)
        Me.TabPage3.Controls.Add(Me.txtEnableItmImg)
        Me.TabPage3.Controls.Add(Me.txtEnablePartyWise)
        Me.TabPage3.Controls.Add(Me.txtEnableAllPurToItem)
        Me.TabPage3.Controls.Add(Me.txtItmWiseDiscDecimalPlace)
        Me.TabPage3.Controls.Add(Me.txtEnableAltUnit)
        Me.TabPage3.Controls.Add(Me.txtSubQtyDecimal)
        Me.TabPage3.Controls.Add(Me.txtQtyDecimal)
        Me.TabPage3.Controls.Add(Me.txtEnableSubUnit)
        Me.TabPage3.Controls.Add(Me.txtAltQtyCon)
        Me.TabPage3.Controls.Add(Me.KpGroup1)
        Me.TabPage3.Location = New System.Drawing.Point(4, 22)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Size = New System.Drawing.Size(1084, 523)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "General Inventory Feature 2"
        Me.Label173.AutoSize = True
        Me.Label173.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label173.Location = New System.Drawing.Point(364, 128)
        Me.Label173.Name = "Label173"
        Me.Label173.Size = New System.Drawing.Size(375, 16)
        Me.Label173.TabIndex = 15241
        Me.Label173.Text = "Show Item Wise Pending References In Material Receipt Note"
        Me.Label171.AutoSize = True
        Me.Label171.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label171.Location = New System.Drawing.Point(364, 101)
        Me.Label171.Name = "Label171"
        Me.Label171.Size = New System.Drawing.Size(337, 16)
        Me.Label171.TabIndex = 15239
        Me.Label171.Text = "Show Item Wise Pending References For Delivery Note"
        Me.Label83.AutoSize = True
        Me.Label83.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label83.Location = New System.Drawing.Point(308, 229)
        Me.Label83.Name = "Label83"
        Me.Label83.Size = New System.Drawing.Size(83, 16)
        Me.Label83.TabIndex = 15236
        Me.Label83.Text = "Image Basis"
        Me.Label83.Visible = False
        Me.CmdBudleId.Location = New System.Drawing.Point(772, 4)
        Me.CmdBudleId.Name = "CmdBudleId"
        Me.CmdBudleId.Size = New System.Drawing.Size(94, 23)
        Me.CmdBudleId.TabIndex = 15234
        Me.CmdBudleId.Text = "Configure"
        Me.CmdBudleId.UseVisualStyleBackColor = True
        Me.CmdBudleId.Visible = False
        Me.Label128.AutoSize = True
        Me.Label128.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label128.Location = New System.Drawing.Point(15, 39)
        Me.Label128.Name = "Label128"
        Me.Label128.Size = New System.Drawing.Size(137, 16)
        Me.Label128.TabIndex = 15233
        Me.Label128.Text = "Price Decimal Places"
        Me.Label116.AutoSize = True
        Me.Label116.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label116.Location = New System.Drawing.Point(364, 73)
        Me.Label116.Name = "Label116"
        Me.Label116.Size = New System.Drawing.Size(265, 16)
        Me.Label116.TabIndex = 15230
        Me.Label116.Text = "Enable Additional Cost Factors in Vouchers"
        Me.Label115.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label115.Location = New System.Drawing.Point(364, 33)
        Me.Label115.Name = "Label115"
        Me.Label115.Size = New System.Drawing.Size(375, 33)
        Me.Label115.TabIndex = 15228
        Me.Label115.Text = "Allocate Additional Expenses to Cost of Goods in Accounting  Voucher"
        Me.Label113.AutoSize = True
        Me.Label113.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label113.Location = New System.Drawing.Point(364, 10)
        Me.Label113.Name = "Label113"
        Me.Label113.Size = New System.Drawing.Size(148, 16)
        Me.Label113.TabIndex = 15224
        Me.Label113.Text = "Enable Bundling of Item"
        Me.Label112.AutoSize = True
        Me.Label112.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label112.Location = New System.Drawing.Point(15, 255)
        Me.Label112.Name = "Label112"
        Me.Label112.Size = New System.Drawing.Size(231, 16)
        Me.Label112.TabIndex = 15221
        Me.Label112.Text = "Maintain Image with Invertory Voucher"
        Me.Label112.Visible = False
        Me.Label81.AutoSize = True
        Me.Label81.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label81.Location = New System.Drawing.Point(15, 203)
        Me.Label81.Name = "Label81"
        Me.Label81.Size = New System.Drawing.Size(222, 16)
        Me.Label81.TabIndex = 15212
        Me.Label81.Text = "Hide Conversion Factor in Vouchers"
        Me.Button4.Location = New System.Drawing.Point(987, 482)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(93, 23)
        Me.Button4.TabIndex = 30
        Me.Button4.Text = "Next - F2 =>>"
        Me.Button4.UseVisualStyleBackColor = True
        Me.Button5.Location = New System.Drawing.Point(6, 482)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(93, 23)
        Me.Button5.TabIndex = 0
        Me.Button5.Text = "<<= F1 - Back"
        Me.Button5.UseVisualStyleBackColor = True
        Me.cmdBrowseItm.Location = New System.Drawing.Point(561, 225)
        Me.cmdBrowseItm.Name = "cmdBrowseItm"
        Me.cmdBrowseItm.Size = New System.Drawing.Size(93, 23)
        Me.cmdBrowseItm.TabIndex = 15199
        Me.cmdBrowseItm.Text = "Browse"
        Me.cmdBrowseItm.UseVisualStyleBackColor = True
        Me.cmdBrowseItm.Visible = False
        Me.lblitmFolder.AutoSize = True
        Me.lblitmFolder.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblitmFolder.Location = New System.Drawing.Point(660, 229)
        Me.lblitmFolder.Name = "lblitmFolder"
        Me.lblitmFolder.Size = New System.Drawing.Size(88, 16)
        Me.lblitmFolder.TabIndex = 15201
        Me.lblitmFolder.Text = "Image Folder"
        Me.lblitmFolder.Visible = False
        Me.Label66.AutoSize = True
        Me.Label66.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label66.Location = New System.Drawing.Point(15, 229)
        Me.Label66.Name = "Label66"
        Me.Label66.Size = New System.Drawing.Size(196, 16)
        Me.Label66.TabIndex = 15200
        Me.Label66.Text = "Maintain Image with Item Master"
        Me.lblSubQtyUnitDec.AutoSize = True
        Me.lblSubQtyUnitDec.Enabled = False
        Me.lblSubQtyUnitDec.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSubQtyUnitDec.Location = New System.Drawing.Point(15, 177)
        Me.lblSubQtyUnitDec.Name = "lblSubQtyUnitDec"
        Me.lblSubQtyUnitDec.Size = New System.Drawing.Size(189, 16)
        Me.lblSubQtyUnitDec.TabIndex = 15182
        Me.lblSubQtyUnitDec.Text = "Sub. Qty. Con. Decimal Places"
        Me.Label39.AutoSize = True
        Me.Label39.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label39.Location = New System.Drawing.Point(15, 309)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(196, 16)
        Me.Label39.TabIndex = 15155
        Me.Label39.Text = "Allocate Expense/Purc. to items"
        Me.lblAltQtyUnitDec.AutoSize = True
        Me.lblAltQtyUnitDec.Enabled = False
        Me.lblAltQtyUnitDec.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAltQtyUnitDec.Location = New System.Drawing.Point(15, 125)
        Me.lblAltQtyUnitDec.Name = "lblAltQtyUnitDec"
        Me.lblAltQtyUnitDec.Size = New System.Drawing.Size(180, 16)
        Me.lblAltQtyUnitDec.TabIndex = 15180
        Me.lblAltQtyUnitDec.Text = "Alt. Qty. Con. Decimal Places"
        Me.Label58.AutoSize = True
        Me.Label58.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label58.Location = New System.Drawing.Point(15, 282)
        Me.Label58.Name = "Label58"
        Me.Label58.Size = New System.Drawing.Size(187, 16)
        Me.Label58.TabIndex = 15165
        Me.Label58.Text = "Enable Party-wise item Codes"
        Me.Label8.AutoSize = True
        Me.Label8.Enabled = False
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(15, 151)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(109, 16)
        Me.Label8.TabIndex = 15178
        Me.Label8.Text = "Sub Unit Of Items"
        Me.Label28.AutoSize = True
        Me.Label28.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label28.Location = New System.Drawing.Point(15, 98)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(138, 16)
        Me.Label28.TabIndex = 15176
        Me.Label28.Text = "Alternate Unit Of Items"
        Me.Label24.AutoSize = True
        Me.Label24.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label24.Location = New System.Drawing.Point(15, 71)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(210, 16)
        Me.Label24.TabIndex = 15103
        Me.Label24.Text = "Discount/Markup  Decimal Places"
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(15, 10)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(129, 16)
        Me.Label4.TabIndex = 15101
        Me.Label4.Text = "Qty. Decimal Places"
        Me.txtEnableItemWisePenMRN.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtEnableItemWisePenMRN.Location = New System.Drawing.Point(744, 125)
        Me.txtEnableItemWisePenMRN.Margin = New System.Windows.Forms.Padding(4)
        Me.txtEnableItemWisePenMRN.Name = "txtEnableItemWisePenMRN"
        Me.txtEnableItemWisePenMRN.Size = New System.Drawing.Size(22, 22)
        Me.txtEnableItemWisePenMRN.TabIndex = 21
        Me.txtEnableItemWisePenMRN.TextAlign = TextAlign.TextAlignLeft
        Me.txtEnableItemWisePenMRN.TextControl = "N"
        Me.txtEnableItemWisePenMRN.TextDecimalLen = 2
        Me.txtEnableItemWisePenMRN.TextFromGrid = TextFromGrid.NormalText
        Me.txtEnableItemWisePenMRN.TextListLocked = TextListLocked.LockFalse
        Me.txtEnableItemWisePenMRN.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtEnableItemWisePenMRN.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtEnableItemWisePenMRN.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.txtEnableItemWisePenMRN.TextLoadType = TextLoadType.YesNo
        Me.txtEnableItemWisePenMRN.TextLocked = TextLocked.LockFalse
        Me.txtEnableItemWisePenMRN.TextMaxLength = 0
        Me.txtEnableItemWisePenMRN.TextPasswordChar = Nothing
        Me.txtEnableItemWisePenDel.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtEnableItemWisePenDel.Location = New System.Drawing.Point(744, 98)
        Me.txtEnableItemWisePenDel.Margin = New System.Windows.Forms.Padding(4)
        Me.txtEnableItemWisePenDel.Name = "txtEnableItemWisePenDel"
        Me.txtEnableItemWisePenDel.Size = New System.Drawing.Size(22, 22)
        Me.txtEnableItemWisePenDel.TabIndex = 20
        Me.txtEnableItemWisePenDel.TextAlign = TextAlign.TextAlignLeft
        Me.txtEnableItemWisePenDel.TextControl = "N"
        Me.txtEnableItemWisePenDel.TextDecimalLen = 2
        Me.txtEnableItemWisePenDel.TextFromGrid = TextFromGrid.NormalText
        Me.txtEnableItemWisePenDel.TextListLocked = TextListLocked.LockFalse
        Me.txtEnableItemWisePenDel.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtEnableItemWisePenDel.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtEnableItemWisePenDel.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.txtEnableItemWisePenDel.TextLoadType = TextLoadType.YesNo
        Me.txtEnableItemWisePenDel.TextLocked = TextLocked.LockFalse
        Me.txtEnableItemWisePenDel.TextMaxLength = 0
        Me.txtEnableItemWisePenDel.TextPasswordChar = Nothing
        Me.txtImageBasis.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtImageBasis.ListLoadType = ListLoadType.AccCategory
        Me.txtImageBasis.Location = New System.Drawing.Point(394, 226)
        Me.txtImageBasis.Name = "txtImageBasis"
        Me.txtImageBasis.Size = New System.Drawing.Size(163, 24)
        Me.txtImageBasis.TabIndex = 10
        Me.txtImageBasis.TextControl = ""
        Me.txtImageBasis.TextListDefLocke = KPListDefault.TextListDefLock.LockFalse
        Me.txtImageBasis.TextListHeight = 114
        Me.txtImageBasis.Visible = False
        Me.txtPriceDecimalPlace.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtPriceDecimalPlace.Location = New System.Drawing.Point(285, 36)
        Me.txtPriceDecimalPlace.Margin = New System.Windows.Forms.Padding(4)
        Me.txtPriceDecimalPlace.Name = "txtPriceDecimalPlace"
        Me.txtPriceDecimalPlace.Size = New System.Drawing.Size(22, 22)
        Me.txtPriceDecimalPlace.TabIndex = 2
        Me.txtPriceDecimalPlace.TextAlign = TextAlign.TextAlignLeft
        Me.txtPriceDecimalPlace.TextControl = "2"
        Me.txtPriceDecimalPlace.TextDecimalLen = 2
        Me.txtPriceDecimalPlace.TextFromGrid = TextFromGrid.NormalText
        Me.txtPriceDecimalPlace.TextListLocked = TextListLocked.LockFalse
        Me.txtPriceDecimalPlace.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtPriceDecimalPlace.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtPriceDecimalPlace.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.txtPriceDecimalPlace.TextLoadType = TextLoadType.NumbericOnly
        Me.txtPriceDecimalPlace.TextLocked = TextLocked.LockFalse
        Me.txtPriceDecimalPlace.TextMaxLength = 1
        Me.txtPriceDecimalPlace.TextPasswordChar = Nothing
        Me.txtEnableAddCostFactor.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtEnableAddCostFactor.Location = New System.Drawing.Point(744, 70)
        Me.txtEnableAddCostFactor.Margin = New System.Windows.Forms.Padding(4)
        Me.txtEnableAddCostFactor.Name = "txtEnableAddCostFactor"
        Me.txtEnableAddCostFactor.Size = New System.Drawing.Size(22, 22)
        Me.txtEnableAddCostFactor.TabIndex = 19
        Me.txtEnableAddCostFactor.TextAlign = TextAlign.TextAlignLeft
        Me.txtEnableAddCostFactor.TextControl = "N"
        Me.txtEnableAddCostFactor.TextDecimalLen = 2
        Me.txtEnableAddCostFactor.TextFromGrid = TextFromGrid.NormalText
        Me.txtEnableAddCostFactor.TextListLocked = TextListLocked.LockFalse
        Me.txtEnableAddCostFactor.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtEnableAddCostFactor.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtEnableAddCostFactor.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.txtEnableAddCostFactor.TextLoadType = TextLoadType.YesNo
        Me.txtEnableAddCostFactor.TextLocked = TextLocked.LockFalse
        Me.txtEnableAddCostFactor.TextMaxLength = 0
        Me.txtEnableAddCostFactor.TextPasswordChar = Nothing
        Me.txtEnableAllocateAddExpense.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtEnableAllocateAddExpense.Location = New System.Drawing.Point(744, 33)
        Me.txtEnableAllocateAddExpense.Margin = New System.Windows.Forms.Padding(4)
        Me.txtEnableAllocateAddExpense.Name = "txtEnableAllocateAddExpense"
        Me.txtEnableAllocateAddExpense.Size = New System.Drawing.Size(22, 22)
        Me.txtEnableAllocateAddExpense.TabIndex = 18
        Me.txtEnableAllocateAddExpense.TextAlign = TextAlign.TextAlignLeft
        Me.txtEnableAllocateAddExpense.TextControl = "N"
        Me.txtEnableAllocateAddExpense.TextDecimalLen = 2
        Me.txtEnableAllocateAddExpense.TextFromGrid = TextFromGrid.NormalText
        Me.txtEnableAllocateAddExpense.TextListLocked = TextListLocked.LockFalse
        Me.txtEnableAllocateAddExpense.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtEnableAllocateAddExpense.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtEnableAllocateAddExpense.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.txtEnableAllocateAddExpense.TextLoadType = TextLoadType.YesNo
        Me.txtEnableAllocateAddExpense.TextLocked = TextLocked.LockFalse
        Me.txtEnableAllocateAddExpense.TextMaxLength = 0
        Me.txtEnableAllocateAddExpense.TextPasswordChar = Nothing
        Me.txtEnableBundle.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtEnableBundle.Location = New System.Drawing.Point(744, 5)
        Me.txtEnableBundle.Margin = New System.Windows.Forms.Padding(4)
        Me.txtEnableBundle.Name = "txtEnableBundle"
        Me.txtEnableBundle.Size = New System.Drawing.Size(22, 22)
        Me.txtEnableBundle.TabIndex = 15
        Me.txtEnableBundle.TextAlign = TextAlign.TextAlignLeft
        Me.txtEnableBundle.TextControl = "N"
        Me.txtEnableBundle.TextDecimalLen = 2
        Me.txtEnableBundle.TextFromGrid = TextFromGrid.NormalText
        Me.txtEnableBundle.TextListLocked = TextListLocked.LockFalse
        Me.txtEnableBundle.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtEnableBundle.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtEnableBundle.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.txtEnableBundle.TextLoadType = TextLoadType.YesNo
        Me.txtEnableBundle.TextLocked = TextLocked.LockFalse
        Me.txtEnableBundle.TextMaxLength = 0
        Me.txtEnableBundle.TextPasswordChar = Nothing
        Me.txtEnableItmVchImg.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtEnableItmVchImg.Location = New System.Drawing.Point(285, 252)
        Me.txtEnableItmVchImg.Margin = New System.Windows.Forms.Padding(4)
        Me.txtEnableItmVchImg.Name = "txtEnableItmVchImg"
        Me.txtEnableItmVchImg.Size = New System.Drawing.Size(22, 22)
        Me.txtEnableItmVchImg.TabIndex = 12
        Me.txtEnableItmVchImg.TextAlign = TextAlign.TextAlignLeft
        Me.txtEnableItmVchImg.TextControl = "N"
        Me.txtEnableItmVchImg.TextDecimalLen = 2
        Me.txtEnableItmVchImg.TextFromGrid = TextFromGrid.NormalText
        Me.txtEnableItmVchImg.TextListLocked = TextListLocked.LockFalse
        Me.txtEnableItmVchImg.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtEnableItmVchImg.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtEnableItmVchImg.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.txtEnableItmVchImg.TextLoadType = TextLoadType.YesNo
        Me.txtEnableItmVchImg.TextLocked = TextLocked.LockFalse
        Me.txtEnableItmVchImg.TextMaxLength = 0
        Me.txtEnableItmVchImg.TextPasswordChar = Nothing
        Me.txtEnableItmVchImg.Visible = False
        Me.txtEnableHideConFactor.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtEnableHideConFactor.Location = New System.Drawing.Point(285, 200)
        Me.txtEnableHideConFactor.Margin = New System.Windows.Forms.Padding(4)
        Me.txtEnableHideConFactor.Name = "txtEnableHideConFactor"
        Me.txtEnableHideConFactor.Size = New System.Drawing.Size(22, 22)
        Me.txtEnableHideConFactor.TabIndex = 8
        Me.txtEnableHideConFactor.TextAlign = TextAlign.TextAlignLeft
        Me.txtEnableHideConFactor.TextControl = "N"
        Me.txtEnableHideConFactor.TextDecimalLen = 2
        Me.txtEnableHideConFactor.TextFromGrid = TextFromGrid.NormalText
        Me.txtEnableHideConFactor.TextListLocked = TextListLocked.LockFalse
        Me.txtEnableHideConFactor.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtEnableHideConFactor.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtEnableHideConFactor.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.txtEnableHideConFactor.TextLoadType = TextLoadType.YesNo
        Me.txtEnableHideConFactor.TextLocked = TextLocked.LockFalse
        Me.txtEnableHideConFactor.TextMaxLength = 0
        Me.txtEnableHideConFactor.TextPasswordChar = Nothing
        Me.txtItmImgFloder.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtItmImgFloder.Location = New System.Drawing.Point(754, 227)
        Me.txtItmImgFloder.Margin = New System.Windows.Forms.Padding(4)
        Me.txtItmImgFloder.Name = "txtItmImgFloder"
        Me.txtItmImgFloder.Size = New System.Drawing.Size(323, 22)
        Me.txtItmImgFloder.TabIndex = 11
        Me.txtItmImgFloder.TextAlign = TextAlign.TextAlignLeft
        Me.txtItmImgFloder.TextControl = ""
        Me.txtItmImgFloder.TextDecimalLen = 2
        Me.txtItmImgFloder.TextFromGrid = TextFromGrid.NormalText
        Me.txtItmImgFloder.TextListLocked = TextListLocked.LockFalse
        Me.txtItmImgFloder.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtItmImgFloder.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtItmImgFloder.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.txtItmImgFloder.TextLoadType = TextLoadType.ProperCase
        Me.txtItmImgFloder.TextLocked = TextLocked.LockFalse
        Me.txtItmImgFloder.TextMaxLength = 49
        Me.txtItmImgFloder.TextPasswordChar = Nothing
        Me.txtItmImgFloder.Visible = False
        Me.txtEnableItmImg.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtEnableItmImg.Location = New System.Drawing.Point(285, 226)
        Me.txtEnableItmImg.Margin = New System.Windows.Forms.Padding(4)
        Me.txtEnableItmImg.Name = "txtEnableItmImg"
        Me.txtEnableItmImg.Size = New System.Drawing.Size(22, 22)
        Me.txtEnableItmImg.TabIndex = 9
        Me.txtEnableItmImg.TextAlign = TextAlign.TextAlignLeft
        Me.txtEnableItmImg.TextControl = "N"
        Me.txtEnableItmImg.TextDecimalLen = 2
        Me.txtEnableItmImg.TextFromGrid = TextFromGrid.NormalText
        Me.txtEnableItmImg.TextListLocked = TextListLocked.LockFalse
        Me.txtEnableItmImg.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtEnableItmImg.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtEnableItmImg.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.txtEnableItmImg.TextLoadType = TextLoadType.YesNo
        Me.txtEnableItmImg.TextLocked = TextLocked.LockFalse
        Me.txtEnableItmImg.TextMaxLength = 0
        Me.txtEnableItmImg.TextPasswordChar = Nothing
        Me.txtEnablePartyWise.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtEnablePartyWise.Location = New System.Drawing.Point(285, 279)
        Me.txtEnablePartyWise.Margin = New System.Windows.Forms.Padding(4)
        Me.txtEnablePartyWise.Name = "txtEnablePartyWise"
        Me.txtEnablePartyWise.Size = New System.Drawing.Size(22, 22)
        Me.txtEnablePartyWise.TabIndex = 13
        Me.txtEnablePartyWise.TextAlign = TextAlign.TextAlignLeft
        Me.txtEnablePartyWise.TextControl = "N"
        Me.txtEnablePartyWise.TextDecimalLen = 2
        Me.txtEnablePartyWise.TextFromGrid = TextFromGrid.NormalText
        Me.txtEnablePartyWise.TextListLocked = TextListLocked.LockFalse
        Me.txtEnablePartyWise.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtEnablePartyWise.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtEnablePartyWise.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.txtEnablePartyWise.TextLoadType = TextLoadType.YesNo
        Me.txtEnablePartyWise.TextLocked = TextLocked.LockFalse
        Me.txtEnablePartyWise.TextMaxLength = 0
        Me.txtEnablePartyWise.TextPasswordChar = Nothing
        Me.txtEnableAllPurToItem.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtEnableAllPurToItem.Location = New System.Drawing.Point(285, 306)
        Me.txtEnableAllPurToItem.Margin = New System.Windows.Forms.Padding(4)
        Me.txtEnableAllPurToItem.Name = "txtEnableAllPurToItem"
        Me.txtEnableAllPurToItem.Size = New System.Drawing.Size(22, 22)
        Me.txtEnableAllPurToItem.TabIndex = 14
        Me.txtEnableAllPurToItem.TextAlign = TextAlign.TextAlignLeft
        Me.txtEnableAllPurToItem.TextControl = "N"
        Me.txtEnableAllPurToItem.TextDecimalLen = 2
        Me.txtEnableAllPurToItem.TextFromGrid = TextFromGrid.NormalText
        Me.txtEnableAllPurToItem.TextListLocked = TextListLocked.LockFalse
        Me.txtEnableAllPurToItem.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtEnableAllPurToItem.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtEnableAllPurToItem.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.txtEnableAllPurToItem.TextLoadType = TextLoadType.YesNo
        Me.txtEnableAllPurToItem.TextLocked = TextLocked.LockFalse
        Me.txtEnableAllPurToItem.TextMaxLength = 0
        Me.txtEnableAllPurToItem.TextPasswordChar = Nothing
        Me.txtItmWiseDiscDecimalPlace.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtItmWiseDiscDecimalPlace.Location = New System.Drawing.Point(285, 68)
        Me.txtItmWiseDiscDecimalPlace.Margin = New System.Windows.Forms.Padding(4)
        Me.txtItmWiseDiscDecimalPlace.Name = "txtItmWiseDiscDecimalPlace"
        Me.txtItmWiseDiscDecimalPlace.Size = New System.Drawing.Size(22, 22)
        Me.txtItmWiseDiscDecimalPlace.TabIndex = 3
        Me.txtItmWiseDiscDecimalPlace.TextAlign = TextAlign.TextAlignLeft
        Me.txtItmWiseDiscDecimalPlace.TextControl = "2"
        Me.txtItmWiseDiscDecimalPlace.TextDecimalLen = 2
        Me.txtItmWiseDiscDecimalPlace.TextFromGrid = TextFromGrid.NormalText
        Me.txtItmWiseDiscDecimalPlace.TextListLocked = TextListLocked.LockFalse
        Me.txtItmWiseDiscDecimalPlace.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtItmWiseDiscDecimalPlace.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtItmWiseDiscDecimalPlace.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.txtItmWiseDiscDecimalPlace.TextLoadType = TextLoadType.NumbericOnly
        Me.txtItmWiseDiscDecimalPlace.TextLocked = TextLocked.LockFalse
        Me.txtItmWiseDiscDecimalPlace.TextMaxLength = 0
        Me.txtItmWiseDiscDecimalPlace.TextPasswordChar = Nothing
        Me.txtEnableAltUnit.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtEnableAltUnit.Location = New System.Drawing.Point(285, 95)
        Me.txtEnableAltUnit.Margin = New System.Windows.Forms.Padding(4)
        Me.txtEnableAltUnit.Name = "txtEnableAltUnit"
        Me.txtEnableAltUnit.Size = New System.Drawing.Size(22, 22)
        Me.txtEnableAltUnit.TabIndex = 4
        Me.txtEnableAltUnit.TextAlign = TextAlign.TextAlignLeft
        Me.txtEnableAltUnit.TextControl = "N"
        Me.txtEnableAltUnit.TextDecimalLen = 2
        Me.txtEnableAltUnit.TextFromGrid = TextFromGrid.NormalText
        Me.txtEnableAltUnit.TextListLocked = TextListLocked.LockFalse
        Me.txtEnableAltUnit.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtEnableAltUnit.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtEnableAltUnit.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.txtEnableAltUnit.TextLoadType = TextLoadType.YesNo
        Me.txtEnableAltUnit.TextLocked = TextLocked.LockFalse
        Me.txtEnableAltUnit.TextMaxLength = 0
        Me.txtEnableAltUnit.TextPasswordChar = Nothing
        Me.txtSubQtyDecimal.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtSubQtyDecimal.Location = New System.Drawing.Point(285, 174)
        Me.txtSubQtyDecimal.Margin = New System.Windows.Forms.Padding(4)
        Me.txtSubQtyDecimal.Name = "txtSubQtyDecimal"
        Me.txtSubQtyDecimal.Size = New System.Drawing.Size(22, 22)
        Me.txtSubQtyDecimal.TabIndex = 7
        Me.txtSubQtyDecimal.TextAlign = TextAlign.TextAlignLeft
        Me.txtSubQtyDecimal.TextControl = "2"
        Me.txtSubQtyDecimal.TextDecimalLen = 2
        Me.txtSubQtyDecimal.TextFromGrid = TextFromGrid.NormalText
        Me.txtSubQtyDecimal.TextListLocked = TextListLocked.LockFalse
        Me.txtSubQtyDecimal.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtSubQtyDecimal.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtSubQtyDecimal.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.txtSubQtyDecimal.TextLoadType = TextLoadType.NumbericOnly
        Me.txtSubQtyDecimal.TextLocked = TextLocked.LockFalse
        Me.txtSubQtyDecimal.TextMaxLength = 0
        Me.txtSubQtyDecimal.TextPasswordChar = Nothing
        Me.txtSubQtyDecimal.Visible = False
        Me.txtQtyDecimal.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtQtyDecimal.Location = New System.Drawing.Point(285, 7)
        Me.txtQtyDecimal.Margin = New System.Windows.Forms.Padding(4)
        Me.txtQtyDecimal.Name = "txtQtyDecimal"
        Me.txtQtyDecimal.Size = New System.Drawing.Size(22, 22)
        Me.txtQtyDecimal.TabIndex = 1
        Me.txtQtyDecimal.TextAlign = TextAlign.TextAlignLeft
        Me.txtQtyDecimal.TextControl = "2"
        Me.txtQtyDecimal.TextDecimalLen = 2
        Me.txtQtyDecimal.TextFromGrid = TextFromGrid.NormalText
        Me.txtQtyDecimal.TextListLocked = TextListLocked.LockFalse
        Me.txtQtyDecimal.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtQtyDecimal.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtQtyDecimal.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.txtQtyDecimal.TextLoadType = TextLoadType.NumbericOnly
        Me.txtQtyDecimal.TextLocked = TextLocked.LockFalse
        Me.txtQtyDecimal.TextMaxLength = 0
        Me.txtQtyDecimal.TextPasswordChar = Nothing
        Me.txtEnableSubUnit.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtEnableSubUnit.Location = New System.Drawing.Point(285, 148)
        Me.txtEnableSubUnit.Margin = New System.Windows.Forms.Padding(4)
        Me.txtEnableSubUnit.Name = "txtEnableSubUnit"
        Me.txtEnableSubUnit.Size = New System.Drawing.Size(22, 22)
        Me.txtEnableSubUnit.TabIndex = 6
        Me.txtEnableSubUnit.TextAlign = TextAlign.TextAlignLeft
        Me.txtEnableSubUnit.TextControl = "N"
        Me.txtEnableSubUnit.TextDecimalLen = 2
        Me.txtEnableSubUnit.TextFromGrid = TextFromGrid.NormalText
        Me.txtEnableSubUnit.TextListLocked = TextListLocked.LockFalse
        Me.txtEnableSubUnit.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtEnableSubUnit.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtEnableSubUnit.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.txtEnableSubUnit.TextLoadType = TextLoadType.YesNo
        Me.txtEnableSubUnit.TextLocked = TextLocked.LockFalse
        Me.txtEnableSubUnit.TextMaxLength = 0
        Me.txtEnableSubUnit.TextPasswordChar = Nothing
        Me.txtEnableSubUnit.Visible = False
        Me.txtAltQtyCon.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtAltQtyCon.Location = New System.Drawing.Point(285, 122)
        Me.txtAltQtyCon.Margin = New System.Windows.Forms.Padding(4)
        Me.txtAltQtyCon.Name = "txtAltQtyCon"
        Me.txtAltQtyCon.Size = New System.Drawing.Size(22, 22)
        Me.txtAltQtyCon.TabIndex = 5
        Me.txtAltQtyCon.TextAlign = TextAlign.TextAlignLeft
        Me.txtAltQtyCon.TextControl = "2"
        Me.txtAltQtyCon.TextDecimalLen = 2
        Me.txtAltQtyCon.TextFromGrid = TextFromGrid.NormalText
        Me.txtAltQtyCon.TextListLocked = TextListLocked.LockFalse
        Me.txtAltQtyCon.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtAltQtyCon.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtAltQtyCon.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.txtAltQtyCon.TextLoadType = TextLoadType.NumbericOnly
        Me.txtAltQtyCon.TextLocked = TextLocked.LockFalse
        Me.txtAltQtyCon.TextMaxLength = 0
        Me.txtAltQtyCon.TextPasswordChar = Nothing
        Me.txtAltQtyCon.Visible = False
        Me.KpGroup1.Location = New System.Drawing.Point(304, 213)
        Me.KpGroup1.Margin = New System.Windows.Forms.Padding(4)
        Me.KpGroup1.Name = "KpGroup1"
        Me.KpGroup1.Size = New System.Drawing.Size(777, 45)
        Me.KpGroup1.TabIndex = 15237
        Me.KpGroup1.TextControl = ""
        Me.KpGroup1.Visible = False
        Me.TabPage4.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.TabPage4.Controls.Add(Me.txtEnableSaleMarkStruc)
        Me.TabPage4.Controls.Add(Me.txtEnablePurcMarkStruc)
        Me.TabPage4.Controls.Add(Me.txtEnableNotional)
        Me.TabPage4.Controls.Add(Me.txtEnableDateWiseItmPricing)
        Me.TabPage4.Controls.Add(Me.txtSaleDiscStruc)
        Me.TabPage4.Controls.Add(Me.txtPurcDiscStruc)
        Me.TabPage4.Controls.Add(Me.txtSaleMarkStruc)
        Me.TabPage4.Controls.Add(Me.txtPurcMarkStruc)
        Me.TabPage4.Controls.Add(Me.Label201)
        Me.TabPage4.Controls.Add(Me.Label200)
        Me.TabPage4.Controls.Add(Me.Label199)
        Me.TabPage4.Controls.Add(Me.txtEnablePurcDiscStruc)
        Me.TabPage4.Controls.Add(Me.Label198)
        Me.TabPage4.Controls.Add(Me.txtEnableSaleDiscStruc)
        Me.TabPage4.Controls.Add(Me.Label55)
        Me.TabPage4.Controls.Add(Me.GroupBox5)
        Me.TabPage4.Controls.Add(Me.GroupBox6)
        Me.TabPage4.Controls.Add(Me.GroupBox3)
        Me.TabPage4.Controls.Add(Me.GroupBox4)
        Me.TabPage4.Controls.Add(Me.Label117)
        Me.TabPage4.Controls.Add(Me.Label119)
        Me.TabPage4.Controls.Add(Me.GroupBox2)
        Me.TabPage4.Controls.Add(Me.Button17)
        Me.TabPage4.Controls.Add(Me.Button18)
        Me.TabPage4.Controls.Add(Me.Label108)
        Me.TabPage4.Controls.Add(Me.Label60)
        Me.TabPage4.Controls.Add(Me.Label27)
        Me.TabPage4.Controls.Add(Me.GroupBox1)
        Me.TabPage4.Controls.Add(Me.txtEnablePurPrice)
        Me.TabPage4.Controls.Add(Me.txtEnableSaleprice)
        Me.TabPage4.Controls.Add(Me.txtEnableMarkup)
        Me.TabPage4.Controls.Add(Me.txtEnableDiscount)
        Me.TabPage4.Location = New System.Drawing.Point(4, 22)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Size = New System.Drawing.Size(1084, 523)
        Me.TabPage4.TabIndex = 3
        Me.TabPage4.Text = "Price/Discount/Markup/Notional Mode"
        Me.txtEnableSaleMarkStruc.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtEnableSaleMarkStruc.Location = New System.Drawing.Point(282, 243)
        Me.txtEnableSaleMarkStruc.Margin = New System.Windows.Forms.Padding(4)
        Me.txtEnableSaleMarkStruc.Name = "txtEnableSaleMarkStruc"
        Me.txtEnableSaleMarkStruc.Size = New System.Drawing.Size(22, 22)
        Me.txtEnableSaleMarkStruc.TabIndex = 9
        Me.txtEnableSaleMarkStruc.TextAlign = TextAlign.TextAlignLeft
        Me.txtEnableSaleMarkStruc.TextControl = "N"
        Me.txtEnableSaleMarkStruc.TextDecimalLen = 2
        Me.txtEnableSaleMarkStruc.TextFromGrid = TextFromGrid.NormalText
        Me.txtEnableSaleMarkStruc.TextListLocked = TextListLocked.LockFalse
        Me.txtEnableSaleMarkStruc.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtEnableSaleMarkStruc.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtEnableSaleMarkStruc.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.txtEnableSaleMarkStruc.TextLoadType = TextLoadType.YesNo
        Me.txtEnableSaleMarkStruc.TextLocked = TextLocked.LockFalse
        Me.txtEnableSaleMarkStruc.TextMaxLength = 0
        Me.txtEnableSaleMarkStruc.TextPasswordChar = Nothing
        Me.txtEnablePurcMarkStruc.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtEnablePurcMarkStruc.Location = New System.Drawing.Point(815, 243)
        Me.txtEnablePurcMarkStruc.Margin = New System.Windows.Forms.Padding(4)
        Me.txtEnablePurcMarkStruc.Name = "txtEnablePurcMarkStruc"
        Me.txtEnablePurcMarkStruc.Size = New System.Drawing.Size(22, 22)
        Me.txtEnablePurcMarkStruc.TabIndex = 11
        Me.txtEnablePurcMarkStruc.TextAlign = TextAlign.TextAlignLeft
        Me.txtEnablePurcMarkStruc.TextControl = "N"
        Me.txtEnablePurcMarkStruc.TextDecimalLen = 2
        Me.txtEnablePurcMarkStruc.TextFromGrid = TextFromGrid.NormalText
        Me.txtEnablePurcMarkStruc.TextListLocked = TextListLocked.LockFalse
    End Sub

End Class
