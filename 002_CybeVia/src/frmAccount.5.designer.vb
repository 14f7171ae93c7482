Partial Class frmAccount
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart5()
        '
        'tempMrpSalePrice
        '
        Me.tempMrpSalePrice.Size = New System.Drawing.Size(66, 22)
        Me.tempMrpSalePrice.TabIndex = 15194
        Me.tempMrpSalePrice.TextControl = ""
        Me.tempMrpSalePrice.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.tempMrpSalePrice.TextListHeight = 114
        Me.tempMrpSalePrice.Visible = False
        '
        'tempParameterSalePrice
        '
        Me.tempParameterSalePrice.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tempParameterSalePrice.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.tempParameterSalePrice.Location = New System.Drawing.Point(428, 247)
        Me.tempParameterSalePrice.Name = "tempParameterSalePrice"
        Me.tempParameterSalePrice.Size = New System.Drawing.Size(66, 22)
        Me.tempParameterSalePrice.TabIndex = 15193
        Me.tempParameterSalePrice.TextControl = ""
        Me.tempParameterSalePrice.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.tempParameterSalePrice.TextListHeight = 114
        Me.tempParameterSalePrice.Visible = False
        '
        'tempBatchSalePrice
        '
        Me.tempBatchSalePrice.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tempBatchSalePrice.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.tempBatchSalePrice.Location = New System.Drawing.Point(428, 221)
        Me.tempBatchSalePrice.Name = "tempBatchSalePrice"
        Me.tempBatchSalePrice.Size = New System.Drawing.Size(66, 22)
        Me.tempBatchSalePrice.TabIndex = 15192
        Me.tempBatchSalePrice.TextControl = ""
        Me.tempBatchSalePrice.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.tempBatchSalePrice.TextListHeight = 114
        Me.tempBatchSalePrice.Visible = False
        '
        'TempSerialNoSalePrice
        '
        Me.TempSerialNoSalePrice.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TempSerialNoSalePrice.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.TempSerialNoSalePrice.Location = New System.Drawing.Point(428, 196)
        Me.TempSerialNoSalePrice.Name = "TempSerialNoSalePrice"
        Me.TempSerialNoSalePrice.Size = New System.Drawing.Size(66, 22)
        Me.TempSerialNoSalePrice.TabIndex = 15191
        Me.TempSerialNoSalePrice.TextControl = ""
        Me.TempSerialNoSalePrice.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.TempSerialNoSalePrice.TextListHeight = 114
        Me.TempSerialNoSalePrice.Visible = False
        '
        'TempSalePrice
        '
        Me.TempSalePrice.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TempSalePrice.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.TempSalePrice.Location = New System.Drawing.Point(428, 141)
        Me.TempSalePrice.Name = "TempSalePrice"
        Me.TempSalePrice.Size = New System.Drawing.Size(66, 22)
        Me.TempSalePrice.TabIndex = 15190
        Me.TempSalePrice.TextControl = ""
        Me.TempSalePrice.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.TempSalePrice.TextListHeight = 114
        Me.TempSalePrice.Visible = False
        '
        'txtCostCenterAcc
        '
        Me.txtCostCenterAcc.BlockMasterType_CodeAllocate = 0
        Me.txtCostCenterAcc.ListBinMC_CodeAllocate = CType(201, Long)
        Me.txtCostCenterAcc.ListLoadType = CybeVia.ListLoadType.CostCenter
        Me.txtCostCenterAcc.ListParameterGrpCode_CodeAllocate = CType(-1, Long)
        Me.txtCostCenterAcc.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.txtCostCenterAcc.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.txtCostCenterAcc.Location = New System.Drawing.Point(244, 90)
        Me.txtCostCenterAcc.Margin = New System.Windows.Forms.Padding(4)
        Me.txtCostCenterAcc.Name = "txtCostCenterAcc"
        Me.txtCostCenterAcc.Size = New System.Drawing.Size(279, 22)
        Me.txtCostCenterAcc.TabIndex = 79
        Me.txtCostCenterAcc.TextControl = ""
        Me.txtCostCenterAcc.TextGridListName = ""
        Me.txtCostCenterAcc.TextListBefore = ""
        Me.txtCostCenterAcc.TextListHeight = 114
        Me.txtCostCenterAcc.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtCostCenterAcc.TextListValid = CybeVia.TextListValid.ValidTrue
        Me.txtCostCenterAcc.Visible = False
        '
        'txtAllocateItemCost
        '
        Me.txtAllocateItemCost.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtAllocateItemCost.Location = New System.Drawing.Point(761, 187)
        Me.txtAllocateItemCost.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.txtAllocateItemCost.Name = "txtAllocateItemCost"
        Me.txtAllocateItemCost.Size = New System.Drawing.Size(22, 22)
        Me.txtAllocateItemCost.TabIndex = 97
        Me.txtAllocateItemCost.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtAllocateItemCost.TextControl = "N"
        Me.txtAllocateItemCost.TextDecimalLen = 2
        Me.txtAllocateItemCost.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtAllocateItemCost.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtAllocateItemCost.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtAllocateItemCost.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtAllocateItemCost.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtAllocateItemCost.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtAllocateItemCost.TextMaxLength = 0
        Me.txtAllocateItemCost.TextPasswordChar = Nothing
        Me.txtAllocateItemCost.Visible = False
        '
        'txtCommMode
        '
        Me.txtCommMode.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCommMode.ListLoadType = CybeVia.ListLoadType.AccDealerType
        Me.txtCommMode.Location = New System.Drawing.Point(761, 85)
        Me.txtCommMode.Name = "txtCommMode"
        Me.txtCommMode.Size = New System.Drawing.Size(139, 24)
        Me.txtCommMode.TabIndex = 93
        Me.txtCommMode.TextControl = ""
        Me.txtCommMode.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.txtCommMode.TextListHeight = 114
        Me.txtCommMode.Visible = False
        '
        'txtComPer
        '
        Me.txtComPer.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtComPer.Location = New System.Drawing.Point(761, 110)
        Me.txtComPer.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.txtComPer.Name = "txtComPer"
        Me.txtComPer.Size = New System.Drawing.Size(52, 23)
        Me.txtComPer.TabIndex = 94
        Me.txtComPer.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtComPer.TextControl = "0.00"
        Me.txtComPer.TextDecimalLen = 2
        Me.txtComPer.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtComPer.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtComPer.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtComPer.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtComPer.TextLoadType = CybeVia.TextLoadType.NumbericDeci
        Me.txtComPer.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtComPer.TextMaxLength = 0
        Me.txtComPer.TextPasswordChar = Nothing
        Me.txtComPer.Visible = False
        '
        'txtDefTarget
        '
        Me.txtDefTarget.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtDefTarget.Location = New System.Drawing.Point(761, 135)
        Me.txtDefTarget.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.txtDefTarget.Name = "txtDefTarget"
        Me.txtDefTarget.Size = New System.Drawing.Size(22, 22)
        Me.txtDefTarget.TabIndex = 95
        Me.txtDefTarget.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtDefTarget.TextControl = "N"
        Me.txtDefTarget.TextDecimalLen = 2
        Me.txtDefTarget.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtDefTarget.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtDefTarget.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtDefTarget.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtDefTarget.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtDefTarget.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtDefTarget.TextMaxLength = 0
        Me.txtDefTarget.TextPasswordChar = Nothing
        Me.txtDefTarget.Visible = False
        '
        'txtCostCentre
        '
        Me.txtCostCentre.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtCostCentre.Location = New System.Drawing.Point(212, 88)
        Me.txtCostCentre.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.txtCostCentre.Name = "txtCostCentre"
        Me.txtCostCentre.Size = New System.Drawing.Size(22, 22)
        Me.txtCostCentre.TabIndex = 78
        Me.txtCostCentre.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtCostCentre.TextControl = "N"
        Me.txtCostCentre.TextDecimalLen = 2
        Me.txtCostCentre.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtCostCentre.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtCostCentre.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtCostCentre.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtCostCentre.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtCostCentre.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtCostCentre.TextMaxLength = 0
        Me.txtCostCentre.TextPasswordChar = Nothing
        Me.txtCostCentre.Visible = False
        '
        'txtDefComm
        '
        Me.txtDefComm.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtDefComm.Location = New System.Drawing.Point(761, 60)
        Me.txtDefComm.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.txtDefComm.Name = "txtDefComm"
        Me.txtDefComm.Size = New System.Drawing.Size(22, 22)
        Me.txtDefComm.TabIndex = 92
        Me.txtDefComm.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtDefComm.TextControl = "N"
        Me.txtDefComm.TextDecimalLen = 2
        Me.txtDefComm.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtDefComm.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtDefComm.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtDefComm.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtDefComm.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtDefComm.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtDefComm.TextMaxLength = 0
        Me.txtDefComm.TextPasswordChar = Nothing
        Me.txtDefComm.Visible = False
        '
        'txtSalesman
        '
        Me.txtSalesman.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtSalesman.Location = New System.Drawing.Point(761, 35)
        Me.txtSalesman.Margin = New System.Windows.Forms.Padding(4)
        Me.txtSalesman.Name = "txtSalesman"
        Me.txtSalesman.Size = New System.Drawing.Size(141, 26)
        Me.txtSalesman.TabIndex = 91
        Me.txtSalesman.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtSalesman.TextControl = ""
        Me.txtSalesman.TextDecimalLen = 2
        Me.txtSalesman.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtSalesman.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtSalesman.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtSalesman.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtSalesman.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtSalesman.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtSalesman.TextMaxLength = 50
        Me.txtSalesman.TextPasswordChar = Nothing
        Me.txtSalesman.Visible = False
        '
        'txtSpcSalesman
        '
        Me.txtSpcSalesman.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtSpcSalesman.Location = New System.Drawing.Point(761, 10)
        Me.txtSpcSalesman.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.txtSpcSalesman.Name = "txtSpcSalesman"
        Me.txtSpcSalesman.Size = New System.Drawing.Size(22, 22)
        Me.txtSpcSalesman.TabIndex = 90
        Me.txtSpcSalesman.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtSpcSalesman.TextControl = "N"
        Me.txtSpcSalesman.TextDecimalLen = 2
        Me.txtSpcSalesman.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtSpcSalesman.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtSpcSalesman.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtSpcSalesman.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtSpcSalesman.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtSpcSalesman.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtSpcSalesman.TextMaxLength = 0
        Me.txtSpcSalesman.TextPasswordChar = Nothing
        '
        'txtBranchOpnBal
        '
        Me.txtBranchOpnBal.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtBranchOpnBal.Location = New System.Drawing.Point(212, 113)
        Me.txtBranchOpnBal.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.txtBranchOpnBal.Name = "txtBranchOpnBal"
        Me.txtBranchOpnBal.Size = New System.Drawing.Size(22, 22)
        Me.txtBranchOpnBal.TabIndex = 80
        Me.txtBranchOpnBal.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtBranchOpnBal.TextControl = "N"
        Me.txtBranchOpnBal.TextDecimalLen = 2
        Me.txtBranchOpnBal.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtBranchOpnBal.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtBranchOpnBal.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtBranchOpnBal.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtBranchOpnBal.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtBranchOpnBal.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtBranchOpnBal.TextMaxLength = 0
        Me.txtBranchOpnBal.TextPasswordChar = Nothing
        Me.txtBranchOpnBal.Visible = False
        '
        'txtDefineBudget
        '
        Me.txtDefineBudget.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtDefineBudget.Location = New System.Drawing.Point(761, 160)
        Me.txtDefineBudget.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.txtDefineBudget.Name = "txtDefineBudget"
        Me.txtDefineBudget.Size = New System.Drawing.Size(22, 22)
        Me.txtDefineBudget.TabIndex = 96
        Me.txtDefineBudget.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtDefineBudget.TextControl = "N"
        Me.txtDefineBudget.TextDecimalLen = 2
        Me.txtDefineBudget.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtDefineBudget.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtDefineBudget.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtDefineBudget.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtDefineBudget.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtDefineBudget.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtDefineBudget.TextMaxLength = 0
        Me.txtDefineBudget.TextPasswordChar = Nothing
        Me.txtDefineBudget.Visible = False
        '
        'txtAllocateAmt
        '
        Me.txtAllocateAmt.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtAllocateAmt.Location = New System.Drawing.Point(212, 63)
        Me.txtAllocateAmt.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.txtAllocateAmt.Name = "txtAllocateAmt"
        Me.txtAllocateAmt.Size = New System.Drawing.Size(22, 22)
        Me.txtAllocateAmt.TabIndex = 76
        Me.txtAllocateAmt.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtAllocateAmt.TextControl = "N"
        Me.txtAllocateAmt.TextDecimalLen = 2
        Me.txtAllocateAmt.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtAllocateAmt.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtAllocateAmt.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtAllocateAmt.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtAllocateAmt.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtAllocateAmt.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtAllocateAmt.TextMaxLength = 0
        Me.txtAllocateAmt.TextPasswordChar = Nothing
        Me.txtAllocateAmt.Visible = False
        '
        'txtMaxCr
        '
        Me.txtMaxCr.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtMaxCr.Location = New System.Drawing.Point(212, 35)
        Me.txtMaxCr.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.txtMaxCr.Name = "txtMaxCr"
        Me.txtMaxCr.Size = New System.Drawing.Size(131, 22)
        Me.txtMaxCr.TabIndex = 72
        Me.txtMaxCr.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtMaxCr.TextControl = "0.00"
        Me.txtMaxCr.TextDecimalLen = 2
        Me.txtMaxCr.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtMaxCr.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtMaxCr.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtMaxCr.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericCurrency
        Me.txtMaxCr.TextLoadType = CybeVia.TextLoadType.NumbericDeci
        Me.txtMaxCr.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtMaxCr.TextMaxLength = 0
        Me.txtMaxCr.TextPasswordChar = Nothing
        Me.txtMaxCr.Visible = False
        '
        'txtMaintainCr
        '
        Me.txtMaintainCr.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtMaintainCr.Location = New System.Drawing.Point(212, 10)
        Me.txtMaintainCr.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.txtMaintainCr.Name = "txtMaintainCr"
        Me.txtMaintainCr.Size = New System.Drawing.Size(22, 22)
        Me.txtMaintainCr.TabIndex = 71
        Me.txtMaintainCr.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtMaintainCr.TextControl = "N"
        Me.txtMaintainCr.TextDecimalLen = 2
        Me.txtMaintainCr.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtMaintainCr.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtMaintainCr.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtMaintainCr.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtMaintainCr.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtMaintainCr.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtMaintainCr.TextMaxLength = 0
        Me.txtMaintainCr.TextPasswordChar = Nothing
        '
        'txtEnableCheque
        '
        Me.txtEnableCheque.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtEnableCheque.Location = New System.Drawing.Point(224, 10)
        Me.txtEnableCheque.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.txtEnableCheque.Name = "txtEnableCheque"
        Me.txtEnableCheque.Size = New System.Drawing.Size(22, 22)
        Me.txtEnableCheque.TabIndex = 88
        Me.txtEnableCheque.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtEnableCheque.TextControl = "N"
        Me.txtEnableCheque.TextDecimalLen = 2
        Me.txtEnableCheque.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtEnableCheque.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtEnableCheque.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtEnableCheque.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtEnableCheque.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtEnableCheque.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtEnableCheque.TextMaxLength = 0
        Me.txtEnableCheque.TextPasswordChar = Nothing
        '
        'txtChequePrint
        '
        Me.txtChequePrint.BlockMasterType_CodeAllocate = 0
        Me.txtChequePrint.ListBinMC_CodeAllocate = CType(201, Long)
        Me.txtChequePrint.ListLoadType = CybeVia.ListLoadType.ChequeFormatName
        Me.txtChequePrint.ListParameterGrpCode_CodeAllocate = CType(-1, Long)
        Me.txtChequePrint.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.txtChequePrint.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.txtChequePrint.Location = New System.Drawing.Point(224, 37)
        Me.txtChequePrint.Margin = New System.Windows.Forms.Padding(4)
        Me.txtChequePrint.Name = "txtChequePrint"
        Me.txtChequePrint.Size = New System.Drawing.Size(209, 24)
        Me.txtChequePrint.TabIndex = 89
        Me.txtChequePrint.TextControl = ""
        Me.txtChequePrint.TextGridListName = ""
        Me.txtChequePrint.TextListBefore = ""
        Me.txtChequePrint.TextListHeight = 114
        Me.txtChequePrint.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtChequePrint.TextListValid = CybeVia.TextListValid.ValidTrue
        Me.txtChequePrint.Visible = False
        '
        'txtChequeName
        '
        Me.txtChequeName.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtChequeName.Location = New System.Drawing.Point(224, 64)
        Me.txtChequeName.Margin = New System.Windows.Forms.Padding(4)
        Me.txtChequeName.Name = "txtChequeName"
        Me.txtChequeName.Size = New System.Drawing.Size(368, 22)
        Me.txtChequeName.TabIndex = 90
        Me.txtChequeName.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtChequeName.TextControl = ""
        Me.txtChequeName.TextDecimalLen = 2
        Me.txtChequeName.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtChequeName.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtChequeName.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtChequeName.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtChequeName.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtChequeName.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtChequeName.TextMaxLength = 40
        Me.txtChequeName.TextPasswordChar = Nothing
        Me.txtChequeName.Visible = False
        '
        'txtBankNameAcc
        '
        Me.txtBankNameAcc.BlockMasterType_CodeAllocate = 0
        Me.txtBankNameAcc.ListBinMC_CodeAllocate = CType(201, Long)
        Me.txtBankNameAcc.ListLoadType = CybeVia.ListLoadType.MiscBankAccount
        Me.txtBankNameAcc.ListParameterGrpCode_CodeAllocate = CType(-1, Long)
        Me.txtBankNameAcc.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.txtBankNameAcc.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.txtBankNameAcc.Location = New System.Drawing.Point(224, 89)
        Me.txtBankNameAcc.Margin = New System.Windows.Forms.Padding(2, 5, 2, 5)
        Me.txtBankNameAcc.Name = "txtBankNameAcc"
        Me.txtBankNameAcc.Size = New System.Drawing.Size(368, 25)
        Me.txtBankNameAcc.TabIndex = 91
        Me.txtBankNameAcc.TextControl = ""
        Me.txtBankNameAcc.TextGridListName = ""
        Me.txtBankNameAcc.TextListBefore = ""
        Me.txtBankNameAcc.TextListHeight = 114
        Me.txtBankNameAcc.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtBankNameAcc.TextListValid = CybeVia.TextListValid.ValidTrue
        '
        'txtBankAccNo
        '
        Me.txtBankAccNo.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtBankAccNo.Location = New System.Drawing.Point(224, 114)
        Me.txtBankAccNo.Margin = New System.Windows.Forms.Padding(4)
        Me.txtBankAccNo.Name = "txtBankAccNo"
        Me.txtBankAccNo.Size = New System.Drawing.Size(368, 22)
        Me.txtBankAccNo.TabIndex = 92
        Me.txtBankAccNo.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtBankAccNo.TextControl = ""
        Me.txtBankAccNo.TextDecimalLen = 2
        Me.txtBankAccNo.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtBankAccNo.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtBankAccNo.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtBankAccNo.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtBankAccNo.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtBankAccNo.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtBankAccNo.TextMaxLength = 40
        Me.txtBankAccNo.TextPasswordChar = Nothing
        '
        'txtBranch
        '
        Me.txtBranch.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtBranch.Location = New System.Drawing.Point(224, 139)
        Me.txtBranch.Margin = New System.Windows.Forms.Padding(4)
        Me.txtBranch.Name = "txtBranch"
        Me.txtBranch.Size = New System.Drawing.Size(368, 22)
        Me.txtBranch.TabIndex = 93
        Me.txtBranch.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtBranch.TextControl = ""
        Me.txtBranch.TextDecimalLen = 2
        Me.txtBranch.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtBranch.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtBranch.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtBranch.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtBranch.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtBranch.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtBranch.TextMaxLength = 40
        Me.txtBranch.TextPasswordChar = Nothing
        '
        'txtIFSCCode
        '
        Me.txtIFSCCode.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtIFSCCode.Location = New System.Drawing.Point(224, 164)
        Me.txtIFSCCode.Margin = New System.Windows.Forms.Padding(4)
        Me.txtIFSCCode.Name = "txtIFSCCode"
        Me.txtIFSCCode.Size = New System.Drawing.Size(368, 22)
        Me.txtIFSCCode.TabIndex = 94
        Me.txtIFSCCode.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtIFSCCode.TextControl = ""
        Me.txtIFSCCode.TextDecimalLen = 2
        Me.txtIFSCCode.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtIFSCCode.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtIFSCCode.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtIFSCCode.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtIFSCCode.TextLoadType = CybeVia.TextLoadType.UpperCase
        Me.txtIFSCCode.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtIFSCCode.TextMaxLength = 40
        Me.txtIFSCCode.TextPasswordChar = Nothing
        '
        'txtNotes10
        '
        Me.txtNotes10.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtNotes10.Location = New System.Drawing.Point(145, 235)
        Me.txtNotes10.Margin = New System.Windows.Forms.Padding(7, 4, 7, 4)
        Me.txtNotes10.Name = "txtNotes10"
        Me.txtNotes10.Size = New System.Drawing.Size(830, 22)
        Me.txtNotes10.TabIndex = 106
        Me.txtNotes10.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtNotes10.TextControl = ""
        Me.txtNotes10.TextDecimalLen = 2
        Me.txtNotes10.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtNotes10.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtNotes10.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtNotes10.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtNotes10.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtNotes10.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtNotes10.TextMaxLength = 80
        Me.txtNotes10.TextPasswordChar = Nothing
        '
        'txtNotes9
        '
        Me.txtNotes9.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtNotes9.Location = New System.Drawing.Point(145, 210)
        Me.txtNotes9.Margin = New System.Windows.Forms.Padding(6, 4, 6, 4)
        Me.txtNotes9.Name = "txtNotes9"
        Me.txtNotes9.Size = New System.Drawing.Size(830, 22)
        Me.txtNotes9.TabIndex = 105
        Me.txtNotes9.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtNotes9.TextControl = ""
        Me.txtNotes9.TextDecimalLen = 2
        Me.txtNotes9.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtNotes9.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtNotes9.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtNotes9.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtNotes9.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtNotes9.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtNotes9.TextMaxLength = 80
        Me.txtNotes9.TextPasswordChar = Nothing
        '
        'txtNotes8
        '
        Me.txtNotes8.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtNotes8.Location = New System.Drawing.Point(145, 185)
        Me.txtNotes8.Margin = New System.Windows.Forms.Padding(7, 4, 7, 4)
        Me.txtNotes8.Name = "txtNotes8"
        Me.txtNotes8.Size = New System.Drawing.Size(830, 22)
        Me.txtNotes8.TabIndex = 104
        Me.txtNotes8.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtNotes8.TextControl = ""
        Me.txtNotes8.TextDecimalLen = 2
        Me.txtNotes8.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtNotes8.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtNotes8.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtNotes8.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtNotes8.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtNotes8.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtNotes8.TextMaxLength = 80
        Me.txtNotes8.TextPasswordChar = Nothing
        '
        'txtNotes7
        '
        Me.txtNotes7.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtNotes7.Location = New System.Drawing.Point(145, 160)
        Me.txtNotes7.Margin = New System.Windows.Forms.Padding(6, 4, 6, 4)
        Me.txtNotes7.Name = "txtNotes7"
        Me.txtNotes7.Size = New System.Drawing.Size(830, 22)
        Me.txtNotes7.TabIndex = 103
        Me.txtNotes7.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtNotes7.TextControl = ""
        Me.txtNotes7.TextDecimalLen = 2
        Me.txtNotes7.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtNotes7.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtNotes7.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtNotes7.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtNotes7.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtNotes7.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtNotes7.TextMaxLength = 80
        Me.txtNotes7.TextPasswordChar = Nothing
        '
        'txtNotes6
        '
        Me.txtNotes6.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtNotes6.Location = New System.Drawing.Point(145, 135)
        Me.txtNotes6.Margin = New System.Windows.Forms.Padding(7, 4, 7, 4)
        Me.txtNotes6.Name = "txtNotes6"
        Me.txtNotes6.Size = New System.Drawing.Size(830, 22)
        Me.txtNotes6.TabIndex = 102
        Me.txtNotes6.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtNotes6.TextControl = ""
        Me.txtNotes6.TextDecimalLen = 2
        Me.txtNotes6.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtNotes6.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtNotes6.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtNotes6.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtNotes6.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtNotes6.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtNotes6.TextMaxLength = 80
        Me.txtNotes6.TextPasswordChar = Nothing
        '
        'txtNotes5
        '
        Me.txtNotes5.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtNotes5.Location = New System.Drawing.Point(145, 110)
        Me.txtNotes5.Margin = New System.Windows.Forms.Padding(6, 4, 6, 4)
        Me.txtNotes5.Name = "txtNotes5"
        Me.txtNotes5.Size = New System.Drawing.Size(830, 22)
        Me.txtNotes5.TabIndex = 101
        Me.txtNotes5.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtNotes5.TextControl = ""
        Me.txtNotes5.TextDecimalLen = 2
        Me.txtNotes5.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtNotes5.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtNotes5.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtNotes5.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtNotes5.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtNotes5.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtNotes5.TextMaxLength = 80
        Me.txtNotes5.TextPasswordChar = Nothing
        '
        'txtNotes4
        '
        Me.txtNotes4.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtNotes4.Location = New System.Drawing.Point(145, 85)
        Me.txtNotes4.Margin = New System.Windows.Forms.Padding(7, 4, 7, 4)
        Me.txtNotes4.Name = "txtNotes4"
        Me.txtNotes4.Size = New System.Drawing.Size(830, 22)
        Me.txtNotes4.TabIndex = 100
        Me.txtNotes4.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtNotes4.TextControl = ""
        Me.txtNotes4.TextDecimalLen = 2
        Me.txtNotes4.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtNotes4.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtNotes4.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtNotes4.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtNotes4.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtNotes4.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtNotes4.TextMaxLength = 80
        Me.txtNotes4.TextPasswordChar = Nothing
        '
        'txtNotes3
        '
        Me.txtNotes3.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtNotes3.Location = New System.Drawing.Point(145, 60)
        Me.txtNotes3.Margin = New System.Windows.Forms.Padding(6, 4, 6, 4)
        Me.txtNotes3.Name = "txtNotes3"
        Me.txtNotes3.Size = New System.Drawing.Size(830, 22)
        Me.txtNotes3.TabIndex = 99
        Me.txtNotes3.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtNotes3.TextControl = ""
        Me.txtNotes3.TextDecimalLen = 2
        Me.txtNotes3.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtNotes3.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtNotes3.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtNotes3.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtNotes3.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtNotes3.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtNotes3.TextMaxLength = 80
        Me.txtNotes3.TextPasswordChar = Nothing
        '
        'txtNotes2
        '
        Me.txtNotes2.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtNotes2.Location = New System.Drawing.Point(145, 35)
        Me.txtNotes2.Margin = New System.Windows.Forms.Padding(6, 4, 6, 4)
        Me.txtNotes2.Name = "txtNotes2"
        Me.txtNotes2.Size = New System.Drawing.Size(830, 22)
        Me.txtNotes2.TabIndex = 98
        Me.txtNotes2.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtNotes2.TextControl = ""
        Me.txtNotes2.TextDecimalLen = 2
        Me.txtNotes2.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtNotes2.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtNotes2.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtNotes2.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtNotes2.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtNotes2.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtNotes2.TextMaxLength = 80
        Me.txtNotes2.TextPasswordChar = Nothing
        '
        'txtNotes1
        '
        Me.txtNotes1.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtNotes1.Location = New System.Drawing.Point(145, 10)
        Me.txtNotes1.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.txtNotes1.Name = "txtNotes1"
        Me.txtNotes1.Size = New System.Drawing.Size(830, 22)
        Me.txtNotes1.TabIndex = 97
        Me.txtNotes1.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtNotes1.TextControl = ""
        Me.txtNotes1.TextDecimalLen = 2
        Me.txtNotes1.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtNotes1.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtNotes1.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtNotes1.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtNotes1.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtNotes1.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtNotes1.TextMaxLength = 80
        Me.txtNotes1.TextPasswordChar = Nothing
        '
        'LM11
        '
        Me.LM11.BlockMasterType_CodeAllocate = 0
        Me.LM11.ListBinMC_CodeAllocate = CType(201, Long)
        Me.LM11.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.LM11.ListParameterGrpCode_CodeAllocate = CType(-1, Long)
        Me.LM11.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.LM11.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.LM11.Location = New System.Drawing.Point(424, 286)
        Me.LM11.Margin = New System.Windows.Forms.Padding(4)
        Me.LM11.Name = "LM11"
        Me.LM11.Size = New System.Drawing.Size(26, 21)
        Me.LM11.TabIndex = 15308
        Me.LM11.TextControl = ""
        Me.LM11.TextGridListName = ""
        Me.LM11.TextListBefore = ""
        Me.LM11.TextListHeight = 114
        Me.LM11.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.LM11.TextListValid = CybeVia.TextListValid.ValidTrue
        Me.LM11.Visible = False
        '
        'LM12
        '
        Me.LM12.BlockMasterType_CodeAllocate = 0
        Me.LM12.ListBinMC_CodeAllocate = CType(201, Long)
        Me.LM12.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.LM12.ListParameterGrpCode_CodeAllocate = CType(-1, Long)
        Me.LM12.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.LM12.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.LM12.Location = New System.Drawing.Point(459, 288)
        Me.LM12.Margin = New System.Windows.Forms.Padding(4)
        Me.LM12.Name = "LM12"
        Me.LM12.Size = New System.Drawing.Size(26, 21)
        Me.LM12.TabIndex = 15309
        Me.LM12.TextControl = ""
        Me.LM12.TextGridListName = ""
        Me.LM12.TextListBefore = ""
        Me.LM12.TextListHeight = 114
        Me.LM12.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.LM12.TextListValid = CybeVia.TextListValid.ValidTrue
        Me.LM12.Visible = False
        '
        'LM13
        '
        Me.LM13.BlockMasterType_CodeAllocate = 0
        Me.LM13.ListBinMC_CodeAllocate = CType(201, Long)
        Me.LM13.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.LM13.ListParameterGrpCode_CodeAllocate = CType(-1, Long)
        Me.LM13.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.LM13.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.LM13.Location = New System.Drawing.Point(491, 288)
        Me.LM13.Margin = New System.Windows.Forms.Padding(4)
        Me.LM13.Name = "LM13"
        Me.LM13.Size = New System.Drawing.Size(26, 21)
        Me.LM13.TabIndex = 15310
        Me.LM13.TextControl = ""
        Me.LM13.TextGridListName = ""
        Me.LM13.TextListBefore = ""
        Me.LM13.TextListHeight = 114
        Me.LM13.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.LM13.TextListValid = CybeVia.TextListValid.ValidTrue
        Me.LM13.Visible = False
        '
        'LM14
        '
        Me.LM14.BlockMasterType_CodeAllocate = 0
        Me.LM14.ListBinMC_CodeAllocate = CType(201, Long)
        Me.LM14.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.LM14.ListParameterGrpCode_CodeAllocate = CType(-1, Long)
        Me.LM14.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.LM14.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.LM14.Location = New System.Drawing.Point(521, 288)
        Me.LM14.Margin = New System.Windows.Forms.Padding(4)
        Me.LM14.Name = "LM14"
        Me.LM14.Size = New System.Drawing.Size(26, 21)
        Me.LM14.TabIndex = 15311
        Me.LM14.TextControl = ""
        Me.LM14.TextGridListName = ""
        Me.LM14.TextListBefore = ""
        Me.LM14.TextListHeight = 114
        Me.LM14.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.LM14.TextListValid = CybeVia.TextListValid.ValidTrue
        Me.LM14.Visible = False
        '
        'LM15
        '
        Me.LM15.BlockMasterType_CodeAllocate = 0
        Me.LM15.ListBinMC_CodeAllocate = CType(201, Long)
        Me.LM15.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.LM15.ListParameterGrpCode_CodeAllocate = CType(-1, Long)
        Me.LM15.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.LM15.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.LM15.Location = New System.Drawing.Point(553, 288)
        Me.LM15.Margin = New System.Windows.Forms.Padding(4)
        Me.LM15.Name = "LM15"
        Me.LM15.Size = New System.Drawing.Size(26, 21)
        Me.LM15.TabIndex = 15312
        Me.LM15.TextControl = ""
        Me.LM15.TextGridListName = ""
        Me.LM15.TextListBefore = ""
        Me.LM15.TextListHeight = 114
        Me.LM15.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.LM15.TextListValid = CybeVia.TextListValid.ValidTrue
        Me.LM15.Visible = False
        '
        'LM16
        '
        Me.LM16.BlockMasterType_CodeAllocate = 0
        Me.LM16.ListBinMC_CodeAllocate = CType(201, Long)
        Me.LM16.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.LM16.ListParameterGrpCode_CodeAllocate = CType(-1, Long)
        Me.LM16.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.LM16.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.LM16.Location = New System.Drawing.Point(424, 313)
        Me.LM16.Margin = New System.Windows.Forms.Padding(4)
        Me.LM16.Name = "LM16"
        Me.LM16.Size = New System.Drawing.Size(26, 21)
        Me.LM16.TabIndex = 15313
        Me.LM16.TextControl = ""
        Me.LM16.TextGridListName = ""
        Me.LM16.TextListBefore = ""
        Me.LM16.TextListHeight = 114
        Me.LM16.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.LM16.TextListValid = CybeVia.TextListValid.ValidTrue
        Me.LM16.Visible = False
        '
        'LM17
        '
        Me.LM17.BlockMasterType_CodeAllocate = 0
        Me.LM17.ListBinMC_CodeAllocate = CType(201, Long)
        Me.LM17.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.LM17.ListParameterGrpCode_CodeAllocate = CType(-1, Long)
        Me.LM17.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.LM17.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.LM17.Location = New System.Drawing.Point(459, 315)
        Me.LM17.Margin = New System.Windows.Forms.Padding(4)
        Me.LM17.Name = "LM17"
        Me.LM17.Size = New System.Drawing.Size(26, 21)
        Me.LM17.TabIndex = 15314
        Me.LM17.TextControl = ""
        Me.LM17.TextGridListName = ""
        Me.LM17.TextListBefore = ""
        Me.LM17.TextListHeight = 114
        Me.LM17.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.LM17.TextListValid = CybeVia.TextListValid.ValidTrue
        Me.LM17.Visible = False
        '
        'LM18
        '
        Me.LM18.BlockMasterType_CodeAllocate = 0
        Me.LM18.ListBinMC_CodeAllocate = CType(201, Long)
        Me.LM18.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.LM18.ListParameterGrpCode_CodeAllocate = CType(-1, Long)
        Me.LM18.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.LM18.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.LM18.Location = New System.Drawing.Point(491, 315)
        Me.LM18.Margin = New System.Windows.Forms.Padding(4)
        Me.LM18.Name = "LM18"
        Me.LM18.Size = New System.Drawing.Size(26, 21)
        Me.LM18.TabIndex = 15315
        Me.LM18.TextControl = ""
        Me.LM18.TextGridListName = ""
        Me.LM18.TextListBefore = ""
        Me.LM18.TextListHeight = 114
        Me.LM18.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.LM18.TextListValid = CybeVia.TextListValid.ValidTrue
        Me.LM18.Visible = False
        '
        'LM19
        '
        Me.LM19.BlockMasterType_CodeAllocate = 0
        Me.LM19.ListBinMC_CodeAllocate = CType(201, Long)
        Me.LM19.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.LM19.ListParameterGrpCode_CodeAllocate = CType(-1, Long)
        Me.LM19.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.LM19.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.LM19.Location = New System.Drawing.Point(521, 313)
        Me.LM19.Margin = New System.Windows.Forms.Padding(4)
        Me.LM19.Name = "LM19"
        Me.LM19.Size = New System.Drawing.Size(26, 21)
        Me.LM19.TabIndex = 15316
        Me.LM19.TextControl = ""
        Me.LM19.TextGridListName = ""
        Me.LM19.TextListBefore = ""
        Me.LM19.TextListHeight = 114
        Me.LM19.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.LM19.TextListValid = CybeVia.TextListValid.ValidTrue
        Me.LM19.Visible = False
        '
        'LM20
        '
        Me.LM20.BlockMasterType_CodeAllocate = 0
        Me.LM20.ListBinMC_CodeAllocate = CType(201, Long)
        Me.LM20.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.LM20.ListParameterGrpCode_CodeAllocate = CType(-1, Long)
        Me.LM20.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.LM20.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.LM20.Location = New System.Drawing.Point(557, 315)
        Me.LM20.Margin = New System.Windows.Forms.Padding(4)
        Me.LM20.Name = "LM20"
        Me.LM20.Size = New System.Drawing.Size(26, 21)
        Me.LM20.TabIndex = 15317
        Me.LM20.TextControl = ""
        Me.LM20.TextGridListName = ""
        Me.LM20.TextListBefore = ""
        Me.LM20.TextListHeight = 114
        Me.LM20.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.LM20.TextListValid = CybeVia.TextListValid.ValidTrue
        Me.LM20.Visible = False
        '
        'LM1
        '
        Me.LM1.BlockMasterType_CodeAllocate = 0
        Me.LM1.ListBinMC_CodeAllocate = CType(201, Long)
        Me.LM1.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.LM1.ListParameterGrpCode_CodeAllocate = CType(-1, Long)
        Me.LM1.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.LM1.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.LM1.Location = New System.Drawing.Point(212, 286)
        Me.LM1.Margin = New System.Windows.Forms.Padding(4)
        Me.LM1.Name = "LM1"
        Me.LM1.Size = New System.Drawing.Size(26, 21)
        Me.LM1.TabIndex = 15298
        Me.LM1.TextControl = ""
        Me.LM1.TextGridListName = ""
        Me.LM1.TextListBefore = ""
        Me.LM1.TextListHeight = 114
        Me.LM1.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.LM1.TextListValid = CybeVia.TextListValid.ValidTrue
        Me.LM1.Visible = False
        '
        'LM10
        '
        Me.LM10.BlockMasterType_CodeAllocate = 0
        Me.LM10.ListBinMC_CodeAllocate = CType(201, Long)
        Me.LM10.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.LM10.ListParameterGrpCode_CodeAllocate = CType(-1, Long)
        Me.LM10.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.LM10.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.LM10.Location = New System.Drawing.Point(340, 313)
        Me.LM10.Margin = New System.Windows.Forms.Padding(4)
        Me.LM10.Name = "LM10"
        Me.LM10.Size = New System.Drawing.Size(26, 21)
        Me.LM10.TabIndex = 15307
        Me.LM10.TextControl = ""
        Me.LM10.TextGridListName = ""
        Me.LM10.TextListBefore = ""
        Me.LM10.TextListHeight = 114
        Me.LM10.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.LM10.TextListValid = CybeVia.TextListValid.ValidTrue
        Me.LM10.Visible = False
        '
        'LM9
        '
        Me.LM9.BlockMasterType_CodeAllocate = 0
        Me.LM9.ListBinMC_CodeAllocate = CType(201, Long)
        Me.LM9.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.LM9.ListParameterGrpCode_CodeAllocate = CType(-1, Long)
        Me.LM9.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.LM9.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.LM9.Location = New System.Drawing.Point(308, 313)
        Me.LM9.Margin = New System.Windows.Forms.Padding(4)
        Me.LM9.Name = "LM9"
        Me.LM9.Size = New System.Drawing.Size(26, 21)
        Me.LM9.TabIndex = 15306
        Me.LM9.TextControl = ""
        Me.LM9.TextGridListName = ""
        Me.LM9.TextListBefore = ""
        Me.LM9.TextListHeight = 114
        Me.LM9.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.LM9.TextListValid = CybeVia.TextListValid.ValidTrue
        Me.LM9.Visible = False
        '
        'LM8
        '
        Me.LM8.BlockMasterType_CodeAllocate = 0
        Me.LM8.ListBinMC_CodeAllocate = CType(201, Long)
        Me.LM8.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.LM8.ListParameterGrpCode_CodeAllocate = CType(-1, Long)
        Me.LM8.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.LM8.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.LM8.Location = New System.Drawing.Point(276, 313)
        Me.LM8.Margin = New System.Windows.Forms.Padding(4)
        Me.LM8.Name = "LM8"
        Me.LM8.Size = New System.Drawing.Size(26, 21)
        Me.LM8.TabIndex = 15305
        Me.LM8.TextControl = ""
        Me.LM8.TextGridListName = ""
        Me.LM8.TextListBefore = ""
        Me.LM8.TextListHeight = 114
        Me.LM8.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.LM8.TextListValid = CybeVia.TextListValid.ValidTrue
        Me.LM8.Visible = False
        '
        'LM7
        '
        Me.LM7.BlockMasterType_CodeAllocate = 0
        Me.LM7.ListBinMC_CodeAllocate = CType(201, Long)
        Me.LM7.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.LM7.ListParameterGrpCode_CodeAllocate = CType(-1, Long)
        Me.LM7.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.LM7.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.LM7.Location = New System.Drawing.Point(244, 313)
        Me.LM7.Margin = New System.Windows.Forms.Padding(4)
        Me.LM7.Name = "LM7"
        Me.LM7.Size = New System.Drawing.Size(26, 21)
        Me.LM7.TabIndex = 15304
        Me.LM7.TextControl = ""
        Me.LM7.TextGridListName = ""
        Me.LM7.TextListBefore = ""
        Me.LM7.TextListHeight = 114
        Me.LM7.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.LM7.TextListValid = CybeVia.TextListValid.ValidTrue
        Me.LM7.Visible = False
        '
        'LM6
        '
        Me.LM6.BlockMasterType_CodeAllocate = 0
        Me.LM6.ListBinMC_CodeAllocate = CType(201, Long)
        Me.LM6.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.LM6.ListParameterGrpCode_CodeAllocate = CType(-1, Long)
        Me.LM6.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.LM6.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.LM6.Location = New System.Drawing.Point(212, 313)
        Me.LM6.Margin = New System.Windows.Forms.Padding(4)
        Me.LM6.Name = "LM6"
        Me.LM6.Size = New System.Drawing.Size(26, 21)
        Me.LM6.TabIndex = 15303
        Me.LM6.TextControl = ""
        Me.LM6.TextGridListName = ""
        Me.LM6.TextListBefore = ""
        Me.LM6.TextListHeight = 114
        Me.LM6.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.LM6.TextListValid = CybeVia.TextListValid.ValidTrue
        Me.LM6.Visible = False
        '
        'LM5
        '
        Me.LM5.BlockMasterType_CodeAllocate = 0
        Me.LM5.ListBinMC_CodeAllocate = CType(201, Long)
        Me.LM5.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.LM5.ListParameterGrpCode_CodeAllocate = CType(-1, Long)
        Me.LM5.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.LM5.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.LM5.Location = New System.Drawing.Point(340, 286)
        Me.LM5.Margin = New System.Windows.Forms.Padding(4)
        Me.LM5.Name = "LM5"
        Me.LM5.Size = New System.Drawing.Size(26, 21)
        Me.LM5.TabIndex = 15302
        Me.LM5.TextControl = ""
        Me.LM5.TextGridListName = ""
        Me.LM5.TextListBefore = ""
        Me.LM5.TextListHeight = 114
        Me.LM5.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.LM5.TextListValid = CybeVia.TextListValid.ValidTrue
        Me.LM5.Visible = False
        '
        'LM4
        '
        Me.LM4.BlockMasterType_CodeAllocate = 0
        Me.LM4.ListBinMC_CodeAllocate = CType(201, Long)
        Me.LM4.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.LM4.ListParameterGrpCode_CodeAllocate = CType(-1, Long)
        Me.LM4.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.LM4.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.LM4.Location = New System.Drawing.Point(308, 286)
        Me.LM4.Margin = New System.Windows.Forms.Padding(4)
        Me.LM4.Name = "LM4"
        Me.LM4.Size = New System.Drawing.Size(26, 21)
        Me.LM4.TabIndex = 15301
        Me.LM4.TextControl = ""
        Me.LM4.TextGridListName = ""
        Me.LM4.TextListBefore = ""
        Me.LM4.TextListHeight = 114
        Me.LM4.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.LM4.TextListValid = CybeVia.TextListValid.ValidTrue
        Me.LM4.Visible = False
        '
        'LM3
        '
        Me.LM3.BlockMasterType_CodeAllocate = 0
        Me.LM3.ListBinMC_CodeAllocate = CType(201, Long)
        Me.LM3.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.LM3.ListParameterGrpCode_CodeAllocate = CType(-1, Long)
        Me.LM3.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.LM3.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.LM3.Location = New System.Drawing.Point(276, 286)
        Me.LM3.Margin = New System.Windows.Forms.Padding(4)
        Me.LM3.Name = "LM3"
        Me.LM3.Size = New System.Drawing.Size(26, 21)
        Me.LM3.TabIndex = 15300
        Me.LM3.TextControl = ""
        Me.LM3.TextGridListName = ""
        Me.LM3.TextListBefore = ""
        Me.LM3.TextListHeight = 114
        Me.LM3.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.LM3.TextListValid = CybeVia.TextListValid.ValidTrue
        Me.LM3.Visible = False
        '
        'LM2
        '
        Me.LM2.BlockMasterType_CodeAllocate = 0
        Me.LM2.ListBinMC_CodeAllocate = CType(201, Long)
        Me.LM2.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.LM2.ListParameterGrpCode_CodeAllocate = CType(-1, Long)
        Me.LM2.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.LM2.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.LM2.Location = New System.Drawing.Point(244, 286)
        Me.LM2.Margin = New System.Windows.Forms.Padding(4)
        Me.LM2.Name = "LM2"
        Me.LM2.Size = New System.Drawing.Size(26, 21)
        Me.LM2.TabIndex = 15299
        Me.LM2.TextControl = ""
        Me.LM2.TextGridListName = ""
        Me.LM2.TextListBefore = ""
        Me.LM2.TextListHeight = 114
        Me.LM2.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.LM2.TextListValid = CybeVia.TextListValid.ValidTrue
        Me.LM2.Visible = False
        '
        'txtOp20
        '
        Me.txtOp20.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtOp20.Location = New System.Drawing.Point(594, 235)

    End Sub

End Class
