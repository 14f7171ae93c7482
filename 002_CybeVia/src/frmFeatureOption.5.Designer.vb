Partial Class frmFeatureOption
    Inherits System.Windows.Forms.Form

#Region "Windows Form Designer generated code "
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponentPart5()
        'NOTE: The following procedure is required by the Windows Form Designer
        'Do not modify it using the code editor.
        Me.TabPage1.Controls.Add(Me.txtEnableShowBalTillVchDate)
        Me.TabPage1.Controls.Add(Me.cmdMRPWise)
        Me.TabPage1.Controls.Add(Me.cmdSerialNoWise)
        Me.TabPage1.Controls.Add(Me.cmdBatchWise)
        Me.TabPage1.Controls.Add(Me.cmdParameter)
        Me.TabPage1.Controls.Add(Me.Label26)
        Me.TabPage1.Controls.Add(Me.Label53)
        Me.TabPage1.Controls.Add(Me.Label56)
        Me.TabPage1.Controls.Add(Me.Label57)
        Me.TabPage1.Controls.Add(Me.txtEnableItmCurrBalVch)
        Me.TabPage1.Controls.Add(Me.Label40)
        Me.TabPage1.Controls.Add(Me.Label41)
        Me.TabPage1.Controls.Add(Me.Label42)
        Me.TabPage1.Controls.Add(Me.Label59)
        Me.TabPage1.Controls.Add(Me.Label54)
        Me.TabPage1.Controls.Add(Me.txtEnableAddExpVchWise)
        Me.TabPage1.Controls.Add(Me.Label44)
        Me.TabPage1.Controls.Add(Me.txtEnableShowLastTransPurchase)
        Me.TabPage1.Controls.Add(Me.txtEnableFreeQty)
        Me.TabPage1.Controls.Add(Me.txtEnableAllowPurRet)
        Me.TabPage1.Controls.Add(Me.Label52)
        Me.TabPage1.Controls.Add(Me.Label37)
        Me.TabPage1.Controls.Add(Me.Label36)
        Me.TabPage1.Controls.Add(Me.Label51)
        Me.TabPage1.Controls.Add(Me.Label35)
        Me.TabPage1.Controls.Add(Me.Label50)
        Me.TabPage1.Controls.Add(Me.txtEnableMRPWise)
        Me.TabPage1.Controls.Add(Me.Label34)
        Me.TabPage1.Controls.Add(Me.Label47)
        Me.TabPage1.Controls.Add(Me.txtEnableParameter)
        Me.TabPage1.Controls.Add(Me.txtEnableAllowSRet)
        Me.TabPage1.Controls.Add(Me.txtEnableSeparateBillQty)
        Me.TabPage1.Controls.Add(Me.txtEnableSerialNoWise)
        Me.TabPage1.Controls.Add(Me.Label46)
        Me.TabPage1.Controls.Add(Me.Label45)
        Me.TabPage1.Controls.Add(Me.Label49)
        Me.TabPage1.Controls.Add(Me.txtEnableShowLastTransSale)
        Me.TabPage1.Controls.Add(Me.txtEnableSepStkValuation)
        Me.TabPage1.Controls.Add(Me.txtEnableStkUpdDual)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(1084, 523)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "General Inventory Feature 1"
        '
        'txtEnableSkipItmPriceMod
        '
        Me.txtEnableSkipItmPriceMod.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtEnableSkipItmPriceMod.Location = New System.Drawing.Point(785, 266)
        Me.txtEnableSkipItmPriceMod.Margin = New System.Windows.Forms.Padding(4)
        Me.txtEnableSkipItmPriceMod.Name = "txtEnableSkipItmPriceMod"
        Me.txtEnableSkipItmPriceMod.Size = New System.Drawing.Size(22, 22)
        Me.txtEnableSkipItmPriceMod.TabIndex = 35
        Me.txtEnableSkipItmPriceMod.TextAlign = TextAlign.TextAlignLeft
        Me.txtEnableSkipItmPriceMod.TextControl = "N"
        Me.txtEnableSkipItmPriceMod.TextDecimalLen = 2
        Me.txtEnableSkipItmPriceMod.TextFromGrid = TextFromGrid.NormalText
        Me.txtEnableSkipItmPriceMod.TextListLocked = TextListLocked.LockFalse
        Me.txtEnableSkipItmPriceMod.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtEnableSkipItmPriceMod.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtEnableSkipItmPriceMod.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.txtEnableSkipItmPriceMod.TextLoadType = TextLoadType.YesNo
        Me.txtEnableSkipItmPriceMod.TextLocked = TextLocked.LockFalse
        Me.txtEnableSkipItmPriceMod.TextMaxLength = 0
        Me.txtEnableSkipItmPriceMod.TextPasswordChar = Nothing
        Me.txtEnableSkipItmPriceMod.Visible = False
        '
        'txtItemTrackingNo
        '
        Me.txtItemTrackingNo.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtItemTrackingNo.Location = New System.Drawing.Point(785, 292)
        Me.txtItemTrackingNo.Margin = New System.Windows.Forms.Padding(4)
        Me.txtItemTrackingNo.Name = "txtItemTrackingNo"
        Me.txtItemTrackingNo.Size = New System.Drawing.Size(23, 23)
        Me.txtItemTrackingNo.TabIndex = 36
        Me.txtItemTrackingNo.TextAlign = TextAlign.TextAlignLeft
        Me.txtItemTrackingNo.TextControl = "N"
        Me.txtItemTrackingNo.TextDecimalLen = 2
        Me.txtItemTrackingNo.TextFromGrid = TextFromGrid.NormalText
        Me.txtItemTrackingNo.TextListLocked = TextListLocked.LockFalse
        Me.txtItemTrackingNo.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtItemTrackingNo.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtItemTrackingNo.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.txtItemTrackingNo.TextLoadType = TextLoadType.YesNo
        Me.txtItemTrackingNo.TextLocked = TextLocked.LockFalse
        Me.txtItemTrackingNo.TextMaxLength = 0
        Me.txtItemTrackingNo.TextPasswordChar = Nothing
        '
        'txtBaseOn
        '
        Me.txtBaseOn.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtBaseOn.ListLoadType = ListLoadType.AccCategory
        Me.txtBaseOn.Location = New System.Drawing.Point(785, 320)
        Me.txtBaseOn.Name = "txtBaseOn"
        Me.txtBaseOn.Size = New System.Drawing.Size(266, 22)
        Me.txtBaseOn.TabIndex = 37
        Me.txtBaseOn.TextControl = ""
        Me.txtBaseOn.TextListDefLocke = KPListDefault.TextListDefLock.LockFalse
        Me.txtBaseOn.TextListHeight = 114
        '
        'Label194
        '
        Me.Label194.AutoSize = True
        Me.Label194.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label194.Location = New System.Drawing.Point(469, 323)
        Me.Label194.Name = "Label194"
        Me.Label194.Size = New System.Drawing.Size(68, 16)
        Me.Label194.TabIndex = 155592
        Me.Label194.Text = "Based On"
        '
        'Label195
        '
        Me.Label195.AutoSize = True
        Me.Label195.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label195.Location = New System.Drawing.Point(469, 296)
        Me.Label195.Name = "Label195"
        Me.Label195.Size = New System.Drawing.Size(146, 16)
        Me.Label195.TabIndex = 155591
        Me.Label195.Text = "Show Item Tracking No"
        '
        'txtEnablePartyWiseItemList
        '
        Me.txtEnablePartyWiseItemList.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtEnablePartyWiseItemList.Location = New System.Drawing.Point(785, 238)
        Me.txtEnablePartyWiseItemList.Margin = New System.Windows.Forms.Padding(4)
        Me.txtEnablePartyWiseItemList.Name = "txtEnablePartyWiseItemList"
        Me.txtEnablePartyWiseItemList.Size = New System.Drawing.Size(22, 22)
        Me.txtEnablePartyWiseItemList.TabIndex = 34
        Me.txtEnablePartyWiseItemList.TextAlign = TextAlign.TextAlignLeft
        Me.txtEnablePartyWiseItemList.TextControl = "N"
        Me.txtEnablePartyWiseItemList.TextDecimalLen = 2
        Me.txtEnablePartyWiseItemList.TextFromGrid = TextFromGrid.NormalText
        Me.txtEnablePartyWiseItemList.TextListLocked = TextListLocked.LockFalse
        Me.txtEnablePartyWiseItemList.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtEnablePartyWiseItemList.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtEnablePartyWiseItemList.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.txtEnablePartyWiseItemList.TextLoadType = TextLoadType.YesNo
        Me.txtEnablePartyWiseItemList.TextLocked = TextLocked.LockFalse
        Me.txtEnablePartyWiseItemList.TextMaxLength = 0
        Me.txtEnablePartyWiseItemList.TextPasswordChar = Nothing
        '
        'Label193
        '
        Me.Label193.AutoSize = True
        Me.Label193.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label193.Location = New System.Drawing.Point(469, 241)
        Me.Label193.Name = "Label193"
        Me.Label193.Size = New System.Drawing.Size(216, 16)
        Me.Label193.TabIndex = 155588
        Me.Label193.Text = "Enable Party Wise Item Print Name"
        '
        'txtSchemesType
        '
        Me.txtSchemesType.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSchemesType.ListLoadType = ListLoadType.AccDealerType
        Me.txtSchemesType.Location = New System.Drawing.Point(813, 213)
        Me.txtSchemesType.Name = "txtSchemesType"
        Me.txtSchemesType.Size = New System.Drawing.Size(254, 22)
        Me.txtSchemesType.TabIndex = 33
        Me.txtSchemesType.TextControl = ""
        Me.txtSchemesType.TextListDefLocke = KPListDefault.TextListDefLock.LockFalse
        Me.txtSchemesType.TextListHeight = 114
        '
        'txtEnableSchemes
        '
        Me.txtEnableSchemes.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtEnableSchemes.Location = New System.Drawing.Point(785, 213)
        Me.txtEnableSchemes.Margin = New System.Windows.Forms.Padding(4)
        Me.txtEnableSchemes.Name = "txtEnableSchemes"
        Me.txtEnableSchemes.Size = New System.Drawing.Size(22, 22)
        Me.txtEnableSchemes.TabIndex = 32
        Me.txtEnableSchemes.TextAlign = TextAlign.TextAlignLeft
        Me.txtEnableSchemes.TextControl = "N"
        Me.txtEnableSchemes.TextDecimalLen = 2
        Me.txtEnableSchemes.TextFromGrid = TextFromGrid.NormalText
        Me.txtEnableSchemes.TextListLocked = TextListLocked.LockFalse
        Me.txtEnableSchemes.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtEnableSchemes.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtEnableSchemes.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.txtEnableSchemes.TextLoadType = TextLoadType.YesNo
        Me.txtEnableSchemes.TextLocked = TextLocked.LockFalse
        Me.txtEnableSchemes.TextMaxLength = 0
        Me.txtEnableSchemes.TextPasswordChar = Nothing
        '
        'Label186
        '
        Me.Label186.AutoSize = True
        Me.Label186.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label186.Location = New System.Drawing.Point(470, 216)
        Me.Label186.Name = "Label186"
        Me.Label186.Size = New System.Drawing.Size(111, 16)
        Me.Label186.TabIndex = 155586
        Me.Label186.Text = "Enable Schemes"
        '
        'txtStkValue
        '
        Me.txtStkValue.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtStkValue.ListLoadType = ListLoadType.AccDealerType
        Me.txtStkValue.Location = New System.Drawing.Point(320, 213)
        Me.txtStkValue.Name = "txtStkValue"
        Me.txtStkValue.Size = New System.Drawing.Size(141, 22)
        Me.txtStkValue.TabIndex = 11
        Me.txtStkValue.TextControl = "Weighted Average"
        Me.txtStkValue.TextListDefLocke = KPListDefault.TextListDefLock.LockFalse
        Me.txtStkValue.TextListHeight = 114
        '
        'txtStkAccTag
        '
        Me.txtStkAccTag.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtStkAccTag.ListLoadType = ListLoadType.AccDealerType
        Me.txtStkAccTag.Location = New System.Drawing.Point(320, 240)
        Me.txtStkAccTag.Name = "txtStkAccTag"
        Me.txtStkAccTag.Size = New System.Drawing.Size(141, 22)
        Me.txtStkAccTag.TabIndex = 12
        Me.txtStkAccTag.TextControl = ""
        Me.txtStkAccTag.TextListDefLocke = KPListDefault.TextListDefLock.LockFalse
        Me.txtStkAccTag.TextListHeight = 114
        '
        'txtSalePurTag
        '
        Me.txtSalePurTag.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSalePurTag.ListLoadType = ListLoadType.AccDealerType
        Me.txtSalePurTag.Location = New System.Drawing.Point(320, 267)
        Me.txtSalePurTag.Name = "txtSalePurTag"
        Me.txtSalePurTag.Size = New System.Drawing.Size(143, 22)
        Me.txtSalePurTag.TabIndex = 13
        Me.txtSalePurTag.TextControl = ""
        Me.txtSalePurTag.TextListDefLocke = KPListDefault.TextListDefLock.LockFalse
        Me.txtSalePurTag.TextListHeight = 114
        '
        'txtItemSizeSelect
        '
        Me.txtItemSizeSelect.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtItemSizeSelect.ListLoadType = ListLoadType.AccDealerType
        Me.txtItemSizeSelect.Location = New System.Drawing.Point(320, 293)
        Me.txtItemSizeSelect.Name = "txtItemSizeSelect"
        Me.txtItemSizeSelect.Size = New System.Drawing.Size(143, 22)
        Me.txtItemSizeSelect.TabIndex = 14
        Me.txtItemSizeSelect.TextControl = ""
        Me.txtItemSizeSelect.TextListDefLocke = KPListDefault.TextListDefLock.LockFalse
        Me.txtItemSizeSelect.TextListHeight = 114
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.Location = New System.Drawing.Point(470, 84)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(211, 16)
        Me.Label14.TabIndex = 155584
        Me.Label14.Text = "Maintain MC Wise Stock Valuation"
        '
        'txtEnableMaintanMCWiseStock
        '
        Me.txtEnableMaintanMCWiseStock.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtEnableMaintanMCWiseStock.Location = New System.Drawing.Point(785, 81)
        Me.txtEnableMaintanMCWiseStock.Margin = New System.Windows.Forms.Padding(4)
        Me.txtEnableMaintanMCWiseStock.Name = "txtEnableMaintanMCWiseStock"
        Me.txtEnableMaintanMCWiseStock.Size = New System.Drawing.Size(22, 22)
        Me.txtEnableMaintanMCWiseStock.TabIndex = 27
        Me.txtEnableMaintanMCWiseStock.TextAlign = TextAlign.TextAlignLeft
        Me.txtEnableMaintanMCWiseStock.TextControl = "N"
        Me.txtEnableMaintanMCWiseStock.TextDecimalLen = 2
        Me.txtEnableMaintanMCWiseStock.TextFromGrid = TextFromGrid.NormalText
        Me.txtEnableMaintanMCWiseStock.TextListLocked = TextListLocked.LockFalse
        Me.txtEnableMaintanMCWiseStock.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtEnableMaintanMCWiseStock.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtEnableMaintanMCWiseStock.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.txtEnableMaintanMCWiseStock.TextLoadType = TextLoadType.YesNo
        Me.txtEnableMaintanMCWiseStock.TextLocked = TextLocked.LockFalse
        Me.txtEnableMaintanMCWiseStock.TextMaxLength = 0
        Me.txtEnableMaintanMCWiseStock.TextPasswordChar = Nothing
        '
        'txtEnableAccPureInv
        '
        Me.txtEnableAccPureInv.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtEnableAccPureInv.Location = New System.Drawing.Point(320, 187)
        Me.txtEnableAccPureInv.Margin = New System.Windows.Forms.Padding(4)
        Me.txtEnableAccPureInv.Name = "txtEnableAccPureInv"
        Me.txtEnableAccPureInv.Size = New System.Drawing.Size(22, 22)
        Me.txtEnableAccPureInv.TabIndex = 10
        Me.txtEnableAccPureInv.TextAlign = TextAlign.TextAlignLeft
        Me.txtEnableAccPureInv.TextControl = "N"
        Me.txtEnableAccPureInv.TextDecimalLen = 2
        Me.txtEnableAccPureInv.TextFromGrid = TextFromGrid.NormalText
        Me.txtEnableAccPureInv.TextListLocked = TextListLocked.LockFalse
        Me.txtEnableAccPureInv.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtEnableAccPureInv.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtEnableAccPureInv.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.txtEnableAccPureInv.TextLoadType = TextLoadType.YesNo
        Me.txtEnableAccPureInv.TextLocked = TextLocked.LockFalse
        Me.txtEnableAccPureInv.TextMaxLength = 0
        Me.txtEnableAccPureInv.TextPasswordChar = Nothing
        '
        'txtEnableItemCat
        '
        Me.txtEnableItemCat.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtEnableItemCat.Location = New System.Drawing.Point(320, 320)
        Me.txtEnableItemCat.Margin = New System.Windows.Forms.Padding(4)
        Me.txtEnableItemCat.Name = "txtEnableItemCat"
        Me.txtEnableItemCat.Size = New System.Drawing.Size(22, 22)
        Me.txtEnableItemCat.TabIndex = 15
        Me.txtEnableItemCat.TextAlign = TextAlign.TextAlignLeft
        Me.txtEnableItemCat.TextControl = "N"
        Me.txtEnableItemCat.TextDecimalLen = 2
        Me.txtEnableItemCat.TextFromGrid = TextFromGrid.NormalText
        Me.txtEnableItemCat.TextListLocked = TextListLocked.LockFalse
        Me.txtEnableItemCat.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtEnableItemCat.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtEnableItemCat.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.txtEnableItemCat.TextLoadType = TextLoadType.YesNo
        Me.txtEnableItemCat.TextLocked = TextLocked.LockFalse
        Me.txtEnableItemCat.TextMaxLength = 0
        Me.txtEnableItemCat.TextPasswordChar = Nothing
        '
        'txtEnableMaintainDrugLic
        '
        Me.txtEnableMaintainDrugLic.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtEnableMaintainDrugLic.Location = New System.Drawing.Point(320, 346)
        Me.txtEnableMaintainDrugLic.Margin = New System.Windows.Forms.Padding(4)
        Me.txtEnableMaintainDrugLic.Name = "txtEnableMaintainDrugLic"
        Me.txtEnableMaintainDrugLic.Size = New System.Drawing.Size(22, 22)
        Me.txtEnableMaintainDrugLic.TabIndex = 16
        Me.txtEnableMaintainDrugLic.TextAlign = TextAlign.TextAlignLeft
        Me.txtEnableMaintainDrugLic.TextControl = "N"
        Me.txtEnableMaintainDrugLic.TextDecimalLen = 2
        Me.txtEnableMaintainDrugLic.TextFromGrid = TextFromGrid.NormalText
        Me.txtEnableMaintainDrugLic.TextListLocked = TextListLocked.LockFalse
        Me.txtEnableMaintainDrugLic.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtEnableMaintainDrugLic.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtEnableMaintainDrugLic.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.txtEnableMaintainDrugLic.TextLoadType = TextLoadType.YesNo
        Me.txtEnableMaintainDrugLic.TextLocked = TextLocked.LockFalse
        Me.txtEnableMaintainDrugLic.TextMaxLength = 0
        Me.txtEnableMaintainDrugLic.TextPasswordChar = Nothing
        '
        'cmdCalSalePurcPrice
        '
        Me.cmdCalSalePurcPrice.Location = New System.Drawing.Point(814, 134)
        Me.cmdCalSalePurcPrice.Name = "cmdCalSalePurcPrice"
        Me.cmdCalSalePurcPrice.Size = New System.Drawing.Size(93, 23)
        Me.cmdCalSalePurcPrice.TabIndex = 155582
        Me.cmdCalSalePurcPrice.Text = "Confiure"
        Me.cmdCalSalePurcPrice.UseVisualStyleBackColor = True
        Me.cmdCalSalePurcPrice.Visible = False
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label25.Location = New System.Drawing.Point(470, 137)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(257, 16)
        Me.Label25.TabIndex = 155581
        Me.Label25.Text = "Calculate Sale Price From Purchase Price"
        '
        'txtEnableCalSaleFromPurchPrice
        '
        Me.txtEnableCalSaleFromPurchPrice.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtEnableCalSaleFromPurchPrice.Location = New System.Drawing.Point(785, 134)
        Me.txtEnableCalSaleFromPurchPrice.Margin = New System.Windows.Forms.Padding(4)
        Me.txtEnableCalSaleFromPurchPrice.Name = "txtEnableCalSaleFromPurchPrice"
        Me.txtEnableCalSaleFromPurchPrice.Size = New System.Drawing.Size(22, 22)
        Me.txtEnableCalSaleFromPurchPrice.TabIndex = 29
        Me.txtEnableCalSaleFromPurchPrice.TextAlign = TextAlign.TextAlignLeft
        Me.txtEnableCalSaleFromPurchPrice.TextControl = "N"
        Me.txtEnableCalSaleFromPurchPrice.TextDecimalLen = 2
        Me.txtEnableCalSaleFromPurchPrice.TextFromGrid = TextFromGrid.NormalText
        Me.txtEnableCalSaleFromPurchPrice.TextListLocked = TextListLocked.LockFalse
        Me.txtEnableCalSaleFromPurchPrice.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtEnableCalSaleFromPurchPrice.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtEnableCalSaleFromPurchPrice.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.txtEnableCalSaleFromPurchPrice.TextLoadType = TextLoadType.YesNo
        Me.txtEnableCalSaleFromPurchPrice.TextLocked = TextLocked.LockFalse
        Me.txtEnableCalSaleFromPurchPrice.TextMaxLength = 0
        Me.txtEnableCalSaleFromPurchPrice.TextPasswordChar = Nothing
        '
        'CmdBin
        '
        Me.CmdBin.Location = New System.Drawing.Point(348, 29)
        Me.CmdBin.Name = "CmdBin"
        Me.CmdBin.Size = New System.Drawing.Size(94, 23)
        Me.CmdBin.TabIndex = 155579
        Me.CmdBin.Text = "Configure"
        Me.CmdBin.UseVisualStyleBackColor = True
        Me.CmdBin.Visible = False
        '
        'Label114
        '
        Me.Label114.AutoSize = True
        Me.Label114.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label114.Location = New System.Drawing.Point(10, 33)
        Me.Label114.Name = "Label114"
        Me.Label114.Size = New System.Drawing.Size(186, 16)
        Me.Label114.TabIndex = 155578
        Me.Label114.Text = "Enable Bin Number for Stocks"
        '
        'txtEnableBin
        '
        Me.txtEnableBin.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtEnableBin.Location = New System.Drawing.Point(320, 30)
        Me.txtEnableBin.Margin = New System.Windows.Forms.Padding(4)
        Me.txtEnableBin.Name = "txtEnableBin"
        Me.txtEnableBin.Size = New System.Drawing.Size(22, 22)
        Me.txtEnableBin.TabIndex = 2
        Me.txtEnableBin.TextAlign = TextAlign.TextAlignLeft
        Me.txtEnableBin.TextControl = "N"
        Me.txtEnableBin.TextDecimalLen = 2
        Me.txtEnableBin.TextFromGrid = TextFromGrid.NormalText
        Me.txtEnableBin.TextListLocked = TextListLocked.LockFalse
        Me.txtEnableBin.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtEnableBin.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtEnableBin.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.txtEnableBin.TextLoadType = TextLoadType.YesNo
        Me.txtEnableBin.TextLocked = TextLocked.LockFalse
        Me.txtEnableBin.TextMaxLength = 0
        Me.txtEnableBin.TextPasswordChar = Nothing
        '
        'cmdItemAutoAlias
        '
        Me.cmdItemAutoAlias.Location = New System.Drawing.Point(348, 161)
        Me.cmdItemAutoAlias.Name = "cmdItemAutoAlias"
        Me.cmdItemAutoAlias.Size = New System.Drawing.Size(93, 23)
        Me.cmdItemAutoAlias.TabIndex = 155576
        Me.cmdItemAutoAlias.Text = "Configure"
        Me.cmdItemAutoAlias.UseVisualStyleBackColor = True
        Me.cmdItemAutoAlias.Visible = False
        '
        'EnableItmAlias
        '
        Me.EnableItmAlias.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.EnableItmAlias.Location = New System.Drawing.Point(320, 161)
        Me.EnableItmAlias.Margin = New System.Windows.Forms.Padding(4)
        Me.EnableItmAlias.Name = "EnableItmAlias"
        Me.EnableItmAlias.Size = New System.Drawing.Size(22, 22)
        Me.EnableItmAlias.TabIndex = 9
        Me.EnableItmAlias.TextAlign = TextAlign.TextAlignLeft
        Me.EnableItmAlias.TextControl = "N"
        Me.EnableItmAlias.TextDecimalLen = 2
        Me.EnableItmAlias.TextFromGrid = TextFromGrid.NormalText
        Me.EnableItmAlias.TextListLocked = TextListLocked.LockFalse
        Me.EnableItmAlias.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.EnableItmAlias.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.EnableItmAlias.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.EnableItmAlias.TextLoadType = TextLoadType.YesNo
        Me.EnableItmAlias.TextLocked = TextLocked.LockFalse
        Me.EnableItmAlias.TextMaxLength = 0
        Me.EnableItmAlias.TextPasswordChar = Nothing
        '
        'Label111
        '
        Me.Label111.AutoSize = True
        Me.Label111.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label111.Location = New System.Drawing.Point(10, 164)
        Me.Label111.Name = "Label111"
        Me.Label111.Size = New System.Drawing.Size(142, 16)
        Me.Label111.TabIndex = 155575
        Me.Label111.Text = "Enable Item Auto Alias"
        '
        'txtEnableBatchWise
        '
        Me.txtEnableBatchWise.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtEnableBatchWise.Location = New System.Drawing.Point(320, 81)
        Me.txtEnableBatchWise.Margin = New System.Windows.Forms.Padding(4)
        Me.txtEnableBatchWise.Name = "txtEnableBatchWise"
        Me.txtEnableBatchWise.Size = New System.Drawing.Size(22, 22)
        Me.txtEnableBatchWise.TabIndex = 4
        Me.txtEnableBatchWise.TextAlign = TextAlign.TextAlignLeft
        Me.txtEnableBatchWise.TextControl = "N"
        Me.txtEnableBatchWise.TextDecimalLen = 2
        Me.txtEnableBatchWise.TextFromGrid = TextFromGrid.NormalText
        Me.txtEnableBatchWise.TextListLocked = TextListLocked.LockFalse
        Me.txtEnableBatchWise.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtEnableBatchWise.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtEnableBatchWise.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.txtEnableBatchWise.TextLoadType = TextLoadType.YesNo
        Me.txtEnableBatchWise.TextLocked = TextLocked.LockFalse
        Me.txtEnableBatchWise.TextMaxLength = 0
        Me.txtEnableBatchWise.TextPasswordChar = Nothing
        '
        'Label84
        '
        Me.Label84.AutoSize = True
        Me.Label84.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label84.Location = New System.Drawing.Point(10, 84)
        Me.Label84.Name = "Label84"
        Me.Label84.Size = New System.Drawing.Size(204, 16)
        Me.Label84.TabIndex = 15210
        Me.Label84.Text = "Enable Batch wise Stock Options"
        '
        'txtShowNumberPurchase
        '
        Me.txtShowNumberPurchase.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtShowNumberPurchase.Location = New System.Drawing.Point(814, 30)
        Me.txtShowNumberPurchase.Margin = New System.Windows.Forms.Padding(4)
        Me.txtShowNumberPurchase.Name = "txtShowNumberPurchase"
        Me.txtShowNumberPurchase.Size = New System.Drawing.Size(29, 22)
        Me.txtShowNumberPurchase.TabIndex = 25
        Me.txtShowNumberPurchase.TextAlign = TextAlign.TextAlignLeft
        Me.txtShowNumberPurchase.TextControl = "5"
        Me.txtShowNumberPurchase.TextDecimalLen = 2
        Me.txtShowNumberPurchase.TextFromGrid = TextFromGrid.NormalText
        Me.txtShowNumberPurchase.TextListLocked = TextListLocked.LockFalse
        Me.txtShowNumberPurchase.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtShowNumberPurchase.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtShowNumberPurchase.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.txtShowNumberPurchase.TextLoadType = TextLoadType.NumbericOnly
        Me.txtShowNumberPurchase.TextLocked = TextLocked.LockFalse
        Me.txtShowNumberPurchase.TextMaxLength = 0
        Me.txtShowNumberPurchase.TextPasswordChar = Nothing
        Me.txtShowNumberPurchase.Visible = False
        '
        'txtShowNumberSale
        '
        Me.txtShowNumberSale.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtShowNumberSale.Location = New System.Drawing.Point(814, 4)
        Me.txtShowNumberSale.Margin = New System.Windows.Forms.Padding(4)
        Me.txtShowNumberSale.Name = "txtShowNumberSale"
        Me.txtShowNumberSale.Size = New System.Drawing.Size(29, 22)
        Me.txtShowNumberSale.TabIndex = 23
        Me.txtShowNumberSale.TextAlign = TextAlign.TextAlignLeft
        Me.txtShowNumberSale.TextControl = "5"
        Me.txtShowNumberSale.TextDecimalLen = 2
        Me.txtShowNumberSale.TextFromGrid = TextFromGrid.NormalText
        Me.txtShowNumberSale.TextListLocked = TextListLocked.LockFalse
        Me.txtShowNumberSale.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtShowNumberSale.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtShowNumberSale.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.txtShowNumberSale.TextLoadType = TextLoadType.NumbericOnly
        Me.txtShowNumberSale.TextLocked = TextLocked.LockFalse
        Me.txtShowNumberSale.TextMaxLength = 0
        Me.txtShowNumberSale.TextPasswordChar = Nothing
        Me.txtShowNumberSale.Visible = False
        '
        'Label43
        '
        Me.Label43.AutoSize = True
        Me.Label43.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label43.Location = New System.Drawing.Point(469, 269)
        Me.Label43.Name = "Label43"
        Me.Label43.Size = New System.Drawing.Size(310, 16)
        Me.Label43.TabIndex = 15147
        Me.Label43.Text = "Skip Item Default Price during Voucher Modification"
        Me.Label43.Visible = False
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(987, 496)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(93, 23)
        Me.Button1.TabIndex = 40
        Me.Button1.Text = "Next - F2 =>>"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Button3
        '
        Me.Button3.Location = New System.Drawing.Point(6, 496)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(93, 23)
        Me.Button3.TabIndex = 0
        Me.Button3.Text = "<<= F1 - Back"
        Me.Button3.UseVisualStyleBackColor = True
        '
        'cmdAccPureInv
        '
        Me.cmdAccPureInv.Location = New System.Drawing.Point(348, 187)
        Me.cmdAccPureInv.Name = "cmdAccPureInv"
        Me.cmdAccPureInv.Size = New System.Drawing.Size(94, 23)
        Me.cmdAccPureInv.TabIndex = 15207
        Me.cmdAccPureInv.Text = "Configure"
        Me.cmdAccPureInv.UseVisualStyleBackColor = True
        Me.cmdAccPureInv.Visible = False
        '
        'cmdMultiGodown
        '
        Me.cmdMultiGodown.Location = New System.Drawing.Point(348, 4)
        Me.cmdMultiGodown.Name = "cmdMultiGodown"
        Me.cmdMultiGodown.Size = New System.Drawing.Size(94, 23)
        Me.cmdMultiGodown.TabIndex = 15206
        Me.cmdMultiGodown.Text = "Configure"
        Me.cmdMultiGodown.UseVisualStyleBackColor = True
        Me.cmdMultiGodown.Visible = False
        '
        'txtEnableMultiGodown
        '
        Me.txtEnableMultiGodown.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtEnableMultiGodown.Location = New System.Drawing.Point(320, 4)
        Me.txtEnableMultiGodown.Margin = New System.Windows.Forms.Padding(4)
        Me.txtEnableMultiGodown.Name = "txtEnableMultiGodown"
        Me.txtEnableMultiGodown.Size = New System.Drawing.Size(22, 22)
        Me.txtEnableMultiGodown.TabIndex = 1
        Me.txtEnableMultiGodown.TextAlign = TextAlign.TextAlignLeft
        Me.txtEnableMultiGodown.TextControl = "Y"
        Me.txtEnableMultiGodown.TextDecimalLen = 2
        Me.txtEnableMultiGodown.TextFromGrid = TextFromGrid.NormalText
        Me.txtEnableMultiGodown.TextListLocked = TextListLocked.LockFalse
        Me.txtEnableMultiGodown.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtEnableMultiGodown.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtEnableMultiGodown.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.txtEnableMultiGodown.TextLoadType = TextLoadType.YesNo
        Me.txtEnableMultiGodown.TextLocked = TextLocked.LockFalse
        Me.txtEnableMultiGodown.TextMaxLength = 0
        Me.txtEnableMultiGodown.TextPasswordChar = Nothing
        '
        'Label63
        '
        Me.Label63.AutoSize = True
        Me.Label63.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label63.Location = New System.Drawing.Point(470, 190)
        Me.Label63.Name = "Label63"
        Me.Label63.Size = New System.Drawing.Size(234, 16)
        Me.Label63.TabIndex = 15205
        Me.Label63.Text = "Show Balance Till Voucher Date (Y/N)"
        '
        'txtEnableShowBalTillVchDate
        '
        Me.txtEnableShowBalTillVchDate.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtEnableShowBalTillVchDate.Location = New System.Drawing.Point(785, 187)
        Me.txtEnableShowBalTillVchDate.Margin = New System.Windows.Forms.Padding(4)
        Me.txtEnableShowBalTillVchDate.Name = "txtEnableShowBalTillVchDate"
        Me.txtEnableShowBalTillVchDate.Size = New System.Drawing.Size(22, 22)
        Me.txtEnableShowBalTillVchDate.TabIndex = 31
        Me.txtEnableShowBalTillVchDate.TextAlign = TextAlign.TextAlignLeft
        Me.txtEnableShowBalTillVchDate.TextControl = "N"
        Me.txtEnableShowBalTillVchDate.TextDecimalLen = 2
        Me.txtEnableShowBalTillVchDate.TextFromGrid = TextFromGrid.NormalText
        Me.txtEnableShowBalTillVchDate.TextListLocked = TextListLocked.LockFalse
        Me.txtEnableShowBalTillVchDate.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtEnableShowBalTillVchDate.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtEnableShowBalTillVchDate.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.txtEnableShowBalTillVchDate.TextLoadType = TextLoadType.YesNo
        Me.txtEnableShowBalTillVchDate.TextLocked = TextLocked.LockFalse
        Me.txtEnableShowBalTillVchDate.TextMaxLength = 0
        Me.txtEnableShowBalTillVchDate.TextPasswordChar = Nothing
        '
        'cmdMRPWise
        '
        Me.cmdMRPWise.Location = New System.Drawing.Point(348, 134)
        Me.cmdMRPWise.Name = "cmdMRPWise"
        Me.cmdMRPWise.Size = New System.Drawing.Size(94, 23)
        Me.cmdMRPWise.TabIndex = 15203
        Me.cmdMRPWise.Text = "Configure"
        Me.cmdMRPWise.UseVisualStyleBackColor = True
        Me.cmdMRPWise.Visible = False
        '
        'cmdSerialNoWise
        '
        Me.cmdSerialNoWise.Location = New System.Drawing.Point(348, 107)
        Me.cmdSerialNoWise.Name = "cmdSerialNoWise"
        Me.cmdSerialNoWise.Size = New System.Drawing.Size(94, 23)
        Me.cmdSerialNoWise.TabIndex = 15201
        Me.cmdSerialNoWise.Text = "Configure"
        Me.cmdSerialNoWise.UseVisualStyleBackColor = True
        Me.cmdSerialNoWise.Visible = False
        '
        'cmdBatchWise
        '
        Me.cmdBatchWise.Location = New System.Drawing.Point(348, 81)
        Me.cmdBatchWise.Name = "cmdBatchWise"
        Me.cmdBatchWise.Size = New System.Drawing.Size(94, 23)
        Me.cmdBatchWise.TabIndex = 15200
        Me.cmdBatchWise.Text = "Configure"
        Me.cmdBatchWise.UseVisualStyleBackColor = True
        Me.cmdBatchWise.Visible = False
        '
        'cmdParameter
        '
        Me.cmdParameter.Location = New System.Drawing.Point(348, 55)
        Me.cmdParameter.Name = "cmdParameter"
        Me.cmdParameter.Size = New System.Drawing.Size(94, 23)
        Me.cmdParameter.TabIndex = 15199
        Me.cmdParameter.Text = "Configure"
        Me.cmdParameter.UseVisualStyleBackColor = True
        Me.cmdParameter.Visible = False
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label26.Location = New System.Drawing.Point(10, 7)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(195, 16)
        Me.Label26.TabIndex = 15109
        Me.Label26.Text = "Enable Multi-Godown Inventory "
        '
        'Label53
        '
        Me.Label53.AutoSize = True
        Me.Label53.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label53.Location = New System.Drawing.Point(470, 164)
        Me.Label53.Name = "Label53"
        Me.Label53.Size = New System.Drawing.Size(302, 16)
        Me.Label53.TabIndex = 15159
        Me.Label53.Text = "Show Items Current Balance During Voucher Entry"
        '
        'Label56
        '
        Me.Label56.AutoSize = True
        Me.Label56.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label56.Location = New System.Drawing.Point(10, 448)
        Me.Label56.Name = "Label56"
        Me.Label56.Size = New System.Drawing.Size(268, 16)
        Me.Label56.TabIndex = 15169
        Me.Label56.Text = "Allow Purchase Return in Purchase Voucher"
        '
        'Label57
        '
        Me.Label57.AutoSize = True
        Me.Label57.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label57.Location = New System.Drawing.Point(10, 473)
        Me.Label57.Name = "Label57"
        Me.Label57.Size = New System.Drawing.Size(224, 16)
        Me.Label57.TabIndex = 15167
        Me.Label57.Text = "Allow Sales Return in Sales Voucher"
        '
        'txtEnableItmCurrBalVch
        '
        Me.txtEnableItmCurrBalVch.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtEnableItmCurrBalVch.Location = New System.Drawing.Point(785, 161)
        Me.txtEnableItmCurrBalVch.Margin = New System.Windows.Forms.Padding(4)
        Me.txtEnableItmCurrBalVch.Name = "txtEnableItmCurrBalVch"
        Me.txtEnableItmCurrBalVch.Size = New System.Drawing.Size(22, 22)
        Me.txtEnableItmCurrBalVch.TabIndex = 30
        Me.txtEnableItmCurrBalVch.TextAlign = TextAlign.TextAlignLeft
        Me.txtEnableItmCurrBalVch.TextControl = "N"
        Me.txtEnableItmCurrBalVch.TextDecimalLen = 2
        Me.txtEnableItmCurrBalVch.TextFromGrid = TextFromGrid.NormalText
        Me.txtEnableItmCurrBalVch.TextListLocked = TextListLocked.LockFalse
        Me.txtEnableItmCurrBalVch.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtEnableItmCurrBalVch.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtEnableItmCurrBalVch.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.txtEnableItmCurrBalVch.TextLoadType = TextLoadType.YesNo
        Me.txtEnableItmCurrBalVch.TextLocked = TextLocked.LockFalse
        Me.txtEnableItmCurrBalVch.TextMaxLength = 0
        Me.txtEnableItmCurrBalVch.TextPasswordChar = Nothing
        '
        'Label40
        '
        Me.Label40.AutoSize = True
        Me.Label40.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label40.Location = New System.Drawing.Point(470, 110)
        Me.Label40.Name = "Label40"
        Me.Label40.Size = New System.Drawing.Size(267, 16)
        Me.Label40.TabIndex = 15153
        Me.Label40.Text = "Allocate Additional Expenses Voucher-wise"
        '
        'Label41
        '
        Me.Label41.AutoSize = True
        Me.Label41.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label41.Location = New System.Drawing.Point(470, 33)
        Me.Label41.Name = "Label41"
        Me.Label41.Size = New System.Drawing.Size(250, 16)
        Me.Label41.TabIndex = 15151
        Me.Label41.Text = "Show Last Transactions during Purchase"
        '
        'Label42
        '
        Me.Label42.AutoSize = True
        Me.Label42.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label42.Location = New System.Drawing.Point(470, 58)
        Me.Label42.Name = "Label42"
        Me.Label42.Size = New System.Drawing.Size(201, 16)
        Me.Label42.TabIndex = 15149
        Me.Label42.Text = "Enable free Quantity in Vouchers"
        '
        'Label59
        '
        Me.Label59.AutoSize = True
        Me.Label59.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label59.Location = New System.Drawing.Point(10, 323)
        Me.Label59.Name = "Label59"
        Me.Label59.Size = New System.Drawing.Size(211, 16)
        Me.Label59.TabIndex = 15188
        Me.Label59.Text = "Enable Additional Item Categories"
        '
        'Label54
        '
        Me.Label54.AutoSize = True
        Me.Label54.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label54.Location = New System.Drawing.Point(10, 349)
        Me.Label54.Name = "Label54"
        Me.Label54.Size = New System.Drawing.Size(140, 16)
        Me.Label54.TabIndex = 15161
        Me.Label54.Text = "Maintain Drug Licence"
        '
        'txtEnableAddExpVchWise
        '
        Me.txtEnableAddExpVchWise.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtEnableAddExpVchWise.Location = New System.Drawing.Point(785, 107)
        Me.txtEnableAddExpVchWise.Margin = New System.Windows.Forms.Padding(4)
        Me.txtEnableAddExpVchWise.Name = "txtEnableAddExpVchWise"
        Me.txtEnableAddExpVchWise.Size = New System.Drawing.Size(22, 22)
        Me.txtEnableAddExpVchWise.TabIndex = 28
        Me.txtEnableAddExpVchWise.TextAlign = TextAlign.TextAlignLeft
        Me.txtEnableAddExpVchWise.TextControl = "N"
        Me.txtEnableAddExpVchWise.TextDecimalLen = 2
        Me.txtEnableAddExpVchWise.TextFromGrid = TextFromGrid.NormalText
        Me.txtEnableAddExpVchWise.TextListLocked = TextListLocked.LockFalse
        Me.txtEnableAddExpVchWise.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtEnableAddExpVchWise.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtEnableAddExpVchWise.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.txtEnableAddExpVchWise.TextLoadType = TextLoadType.YesNo
        Me.txtEnableAddExpVchWise.TextLocked = TextLocked.LockFalse
        Me.txtEnableAddExpVchWise.TextMaxLength = 0
        Me.txtEnableAddExpVchWise.TextPasswordChar = Nothing
        '
        'Label44
        '
        Me.Label44.AutoSize = True
        Me.Label44.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label44.Location = New System.Drawing.Point(10, 137)
        Me.Label44.Name = "Label44"
        Me.Label44.Size = New System.Drawing.Size(165, 16)
        Me.Label44.TabIndex = 15145
        Me.Label44.Text = "MRP Wise Stock Tracking"
        '
        'txtEnableShowLastTransPurchase
        '
        Me.txtEnableShowLastTransPurchase.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtEnableShowLastTransPurchase.Location = New System.Drawing.Point(785, 30)
        Me.txtEnableShowLastTransPurchase.Margin = New System.Windows.Forms.Padding(4)
        Me.txtEnableShowLastTransPurchase.Name = "txtEnableShowLastTransPurchase"
        Me.txtEnableShowLastTransPurchase.Size = New System.Drawing.Size(22, 22)
        Me.txtEnableShowLastTransPurchase.TabIndex = 24
        Me.txtEnableShowLastTransPurchase.TextAlign = TextAlign.TextAlignLeft
        Me.txtEnableShowLastTransPurchase.TextControl = "N"
        Me.txtEnableShowLastTransPurchase.TextDecimalLen = 2
        Me.txtEnableShowLastTransPurchase.TextFromGrid = TextFromGrid.NormalText
        Me.txtEnableShowLastTransPurchase.TextListLocked = TextListLocked.LockFalse
        Me.txtEnableShowLastTransPurchase.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtEnableShowLastTransPurchase.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtEnableShowLastTransPurchase.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.txtEnableShowLastTransPurchase.TextLoadType = TextLoadType.YesNo
        Me.txtEnableShowLastTransPurchase.TextLocked = TextLocked.LockFalse
        Me.txtEnableShowLastTransPurchase.TextMaxLength = 0
        Me.txtEnableShowLastTransPurchase.TextPasswordChar = Nothing
        '
        'txtEnableFreeQty
        '
        Me.txtEnableFreeQty.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtEnableFreeQty.Location = New System.Drawing.Point(785, 55)
        Me.txtEnableFreeQty.Margin = New System.Windows.Forms.Padding(4)
        Me.txtEnableFreeQty.Name = "txtEnableFreeQty"
        Me.txtEnableFreeQty.Size = New System.Drawing.Size(22, 22)
        Me.txtEnableFreeQty.TabIndex = 26
        Me.txtEnableFreeQty.TextAlign = TextAlign.TextAlignLeft
        Me.txtEnableFreeQty.TextControl = "N"
        Me.txtEnableFreeQty.TextDecimalLen = 2
        Me.txtEnableFreeQty.TextFromGrid = TextFromGrid.NormalText
        Me.txtEnableFreeQty.TextListLocked = TextListLocked.LockFalse
        Me.txtEnableFreeQty.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtEnableFreeQty.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtEnableFreeQty.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.txtEnableFreeQty.TextLoadType = TextLoadType.YesNo
        Me.txtEnableFreeQty.TextLocked = TextLocked.LockFalse
        Me.txtEnableFreeQty.TextMaxLength = 0
        Me.txtEnableFreeQty.TextPasswordChar = Nothing
        '
        'txtEnableAllowPurRet
        '
        Me.txtEnableAllowPurRet.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtEnableAllowPurRet.Location = New System.Drawing.Point(320, 445)
        Me.txtEnableAllowPurRet.Margin = New System.Windows.Forms.Padding(4)
        Me.txtEnableAllowPurRet.Name = "txtEnableAllowPurRet"
        Me.txtEnableAllowPurRet.Size = New System.Drawing.Size(22, 22)
        Me.txtEnableAllowPurRet.TabIndex = 20
        Me.txtEnableAllowPurRet.TextAlign = TextAlign.TextAlignLeft
        Me.txtEnableAllowPurRet.TextControl = "N"
        Me.txtEnableAllowPurRet.TextDecimalLen = 2
        Me.txtEnableAllowPurRet.TextFromGrid = TextFromGrid.NormalText
        Me.txtEnableAllowPurRet.TextListLocked = TextListLocked.LockFalse
        Me.txtEnableAllowPurRet.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtEnableAllowPurRet.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtEnableAllowPurRet.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.txtEnableAllowPurRet.TextLoadType = TextLoadType.YesNo
        Me.txtEnableAllowPurRet.TextLocked = TextLocked.LockFalse
        Me.txtEnableAllowPurRet.TextMaxLength = 0
        Me.txtEnableAllowPurRet.TextPasswordChar = Nothing
        '
        'Label52
        '
        Me.Label52.AutoSize = True
        Me.Label52.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label52.Location = New System.Drawing.Point(10, 216)
        Me.Label52.Name = "Label52"
        Me.Label52.Size = New System.Drawing.Size(149, 16)
        Me.Label52.TabIndex = 15129
        Me.Label52.Text = "Stock Valuation Method"
        '
        'Label37
        '
        Me.Label37.AutoSize = True
        Me.Label37.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label37.Location = New System.Drawing.Point(10, 190)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(235, 16)
        Me.Label37.TabIndex = 15127
        Me.Label37.Text = "Accounting in Pure Inventory Vouchers"
        '
        'Label36
        '
        Me.Label36.AutoSize = True
        Me.Label36.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label36.Location = New System.Drawing.Point(10, 423)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(259, 16)
        Me.Label36.TabIndex = 15125
        Me.Label36.Text = "Separate Stock valuation Method for Items"
        '
        'Label51
        '
        Me.Label51.AutoSize = True
        Me.Label51.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label51.Location = New System.Drawing.Point(10, 270)
        Me.Label51.Name = "Label51"
        Me.Label51.Size = New System.Drawing.Size(149, 16)
        Me.Label51.TabIndex = 15131
        Me.Label51.Text = "Tag Sale/Purc Acc. with"
        '
        'Label35
        '
        Me.Label35.AutoSize = True
        Me.Label35.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label35.Location = New System.Drawing.Point(10, 399)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(295, 16)
        Me.Label35.TabIndex = 15123
        Me.Label35.Text = "Separate Stock Updation Date in Dual Vouchers"
        '
        'Label50
        '
        Me.Label50.AutoSize = True
        Me.Label50.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label50.Location = New System.Drawing.Point(10, 243)
        Me.Label50.Name = "Label50"
        Me.Label50.Size = New System.Drawing.Size(121, 16)
        Me.Label50.TabIndex = 15133
        Me.Label50.Text = "Tag Stock Acc.with"
        '
        'txtEnableMRPWise
        '
        Me.txtEnableMRPWise.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtEnableMRPWise.Location = New System.Drawing.Point(320, 134)
        Me.txtEnableMRPWise.Margin = New System.Windows.Forms.Padding(4)
        Me.txtEnableMRPWise.Name = "txtEnableMRPWise"
        Me.txtEnableMRPWise.Size = New System.Drawing.Size(22, 22)
        Me.txtEnableMRPWise.TabIndex = 6
        Me.txtEnableMRPWise.TextAlign = TextAlign.TextAlignLeft
        Me.txtEnableMRPWise.TextControl = "N"
        Me.txtEnableMRPWise.TextDecimalLen = 2
        Me.txtEnableMRPWise.TextFromGrid = TextFromGrid.NormalText
        Me.txtEnableMRPWise.TextListLocked = TextListLocked.LockFalse
        Me.txtEnableMRPWise.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtEnableMRPWise.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtEnableMRPWise.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.txtEnableMRPWise.TextLoadType = TextLoadType.YesNo
        Me.txtEnableMRPWise.TextLocked = TextLocked.LockFalse
        Me.txtEnableMRPWise.TextMaxLength = 0
        Me.txtEnableMRPWise.TextPasswordChar = Nothing
        '
        'Label34
        '
        Me.Label34.AutoSize = True
        Me.Label34.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label34.Location = New System.Drawing.Point(10, 296)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(186, 16)
        Me.Label34.TabIndex = 15121
        Me.Label34.Text = "Enable Item Sizing Information"
        '
        'Label47
        '
        Me.Label47.AutoSize = True
    End Sub
#End Region
End Class
