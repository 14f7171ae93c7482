Partial Class frmStandardPrintDesign2
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart4()
        '
        'txtProcessName
        '
        Me.txtProcessName.Size = New System.Drawing.Size(162, 24)
        Me.txtProcessName.TabIndex = 71
        Me.txtProcessName.TextAlign = TextAlign.TextAlignLeft
        Me.txtProcessName.TextControl = ""
        Me.txtProcessName.TextDecimalLen = 2
        Me.txtProcessName.TextListLocked = TextListLocked.LockFalse
        Me.txtProcessName.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtProcessName.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtProcessName.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.txtProcessName.TextLoadType = TextLoadType.ProperCase
        Me.txtProcessName.TextLocked = TextLocked.LockFalse
        Me.txtProcessName.TextMaxLength = 0
        Me.txtProcessName.TextPasswordChar = Nothing
        '
        'txtProcessNameChr
        '
        Me.txtProcessNameChr.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtProcessNameChr.Location = New System.Drawing.Point(858, 54)
        Me.txtProcessNameChr.Name = "txtProcessNameChr"
        Me.txtProcessNameChr.Size = New System.Drawing.Size(36, 24)
        Me.txtProcessNameChr.TabIndex = 70
        Me.txtProcessNameChr.TextAlign = TextAlign.TextAlignLeft
        Me.txtProcessNameChr.TextControl = "0"
        Me.txtProcessNameChr.TextDecimalLen = 2
        Me.txtProcessNameChr.TextListLocked = TextListLocked.LockFalse
        Me.txtProcessNameChr.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtProcessNameChr.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtProcessNameChr.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.txtProcessNameChr.TextLoadType = TextLoadType.NumbericOnly
        Me.txtProcessNameChr.TextLocked = TextLocked.LockFalse
        Me.txtProcessNameChr.TextMaxLength = 2
        Me.txtProcessNameChr.TextPasswordChar = Nothing
        '
        'txtType
        '
        Me.txtType.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtType.Location = New System.Drawing.Point(936, 126)
        Me.txtType.Name = "txtType"
        Me.txtType.Size = New System.Drawing.Size(162, 24)
        Me.txtType.TabIndex = 77
        Me.txtType.TextAlign = TextAlign.TextAlignLeft
        Me.txtType.TextControl = ""
        Me.txtType.TextDecimalLen = 2
        Me.txtType.TextListLocked = TextListLocked.LockFalse
        Me.txtType.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtType.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtType.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.txtType.TextLoadType = TextLoadType.ProperCase
        Me.txtType.TextLocked = TextLocked.LockFalse
        Me.txtType.TextMaxLength = 0
        Me.txtType.TextPasswordChar = Nothing
        '
        'txtTypeChr
        '
        Me.txtTypeChr.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtTypeChr.Location = New System.Drawing.Point(858, 126)
        Me.txtTypeChr.Name = "txtTypeChr"
        Me.txtTypeChr.Size = New System.Drawing.Size(36, 24)
        Me.txtTypeChr.TabIndex = 76
        Me.txtTypeChr.TextAlign = TextAlign.TextAlignLeft
        Me.txtTypeChr.TextControl = "0"
        Me.txtTypeChr.TextDecimalLen = 2
        Me.txtTypeChr.TextListLocked = TextListLocked.LockFalse
        Me.txtTypeChr.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtTypeChr.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtTypeChr.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.txtTypeChr.TextLoadType = TextLoadType.NumbericOnly
        Me.txtTypeChr.TextLocked = TextLocked.LockFalse
        Me.txtTypeChr.TextMaxLength = 2
        Me.txtTypeChr.TextPasswordChar = Nothing
        '
        'txtWorkArea
        '
        Me.txtWorkArea.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtWorkArea.Location = New System.Drawing.Point(935, 102)
        Me.txtWorkArea.Name = "txtWorkArea"
        Me.txtWorkArea.Size = New System.Drawing.Size(162, 24)
        Me.txtWorkArea.TabIndex = 75
        Me.txtWorkArea.TextAlign = TextAlign.TextAlignLeft
        Me.txtWorkArea.TextControl = ""
        Me.txtWorkArea.TextDecimalLen = 2
        Me.txtWorkArea.TextListLocked = TextListLocked.LockFalse
        Me.txtWorkArea.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtWorkArea.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtWorkArea.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.txtWorkArea.TextLoadType = TextLoadType.ProperCase
        Me.txtWorkArea.TextLocked = TextLocked.LockFalse
        Me.txtWorkArea.TextMaxLength = 0
        Me.txtWorkArea.TextPasswordChar = Nothing
        '
        'txtWorkAreaChr
        '
        Me.txtWorkAreaChr.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtWorkAreaChr.Location = New System.Drawing.Point(858, 102)
        Me.txtWorkAreaChr.Name = "txtWorkAreaChr"
        Me.txtWorkAreaChr.Size = New System.Drawing.Size(36, 24)
        Me.txtWorkAreaChr.TabIndex = 74
        Me.txtWorkAreaChr.TextAlign = TextAlign.TextAlignLeft
        Me.txtWorkAreaChr.TextControl = "0"
        Me.txtWorkAreaChr.TextDecimalLen = 2
        Me.txtWorkAreaChr.TextListLocked = TextListLocked.LockFalse
        Me.txtWorkAreaChr.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtWorkAreaChr.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtWorkAreaChr.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.txtWorkAreaChr.TextLoadType = TextLoadType.NumbericOnly
        Me.txtWorkAreaChr.TextLocked = TextLocked.LockFalse
        Me.txtWorkAreaChr.TextMaxLength = 2
        Me.txtWorkAreaChr.TextPasswordChar = Nothing
        '
        'txtAmount
        '
        Me.txtAmount.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtAmount.Location = New System.Drawing.Point(557, 369)
        Me.txtAmount.Name = "txtAmount"
        Me.txtAmount.Size = New System.Drawing.Size(162, 24)
        Me.txtAmount.TabIndex = 69
        Me.txtAmount.TextAlign = TextAlign.TextAlignLeft
        Me.txtAmount.TextControl = "Amount"
        Me.txtAmount.TextDecimalLen = 2
        Me.txtAmount.TextListLocked = TextListLocked.LockFalse
        Me.txtAmount.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtAmount.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtAmount.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.txtAmount.TextLoadType = TextLoadType.ProperCase
        Me.txtAmount.TextLocked = TextLocked.LockFalse
        Me.txtAmount.TextMaxLength = 0
        Me.txtAmount.TextPasswordChar = Nothing
        '
        'txtAmtChr
        '
        Me.txtAmtChr.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtAmtChr.Location = New System.Drawing.Point(495, 369)
        Me.txtAmtChr.Name = "txtAmtChr"
        Me.txtAmtChr.Size = New System.Drawing.Size(36, 24)
        Me.txtAmtChr.TabIndex = 68
        Me.txtAmtChr.TextAlign = TextAlign.TextAlignLeft
        Me.txtAmtChr.TextControl = "14"
        Me.txtAmtChr.TextDecimalLen = 2
        Me.txtAmtChr.TextListLocked = TextListLocked.LockFalse
        Me.txtAmtChr.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtAmtChr.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtAmtChr.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.txtAmtChr.TextLoadType = TextLoadType.NumbericOnly
        Me.txtAmtChr.TextLocked = TextLocked.LockFalse
        Me.txtAmtChr.TextMaxLength = 2
        Me.txtAmtChr.TextPasswordChar = Nothing
        '
        'txtOptionalFld2
        '
        Me.txtOptionalFld2.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtOptionalFld2.Location = New System.Drawing.Point(190, 272)
        Me.txtOptionalFld2.Name = "txtOptionalFld2"
        Me.txtOptionalFld2.Size = New System.Drawing.Size(162, 24)
        Me.txtOptionalFld2.TabIndex = 19
        Me.txtOptionalFld2.TextAlign = TextAlign.TextAlignLeft
        Me.txtOptionalFld2.TextControl = ""
        Me.txtOptionalFld2.TextDecimalLen = 2
        Me.txtOptionalFld2.TextListLocked = TextListLocked.LockFalse
        Me.txtOptionalFld2.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtOptionalFld2.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtOptionalFld2.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.txtOptionalFld2.TextLoadType = TextLoadType.ProperCase
        Me.txtOptionalFld2.TextLocked = TextLocked.LockFalse
        Me.txtOptionalFld2.TextMaxLength = 0
        Me.txtOptionalFld2.TextPasswordChar = Nothing
        Me.txtOptionalFld2.Visible = False
        '
        'txtItmOpt2Chr
        '
        Me.txtItmOpt2Chr.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtItmOpt2Chr.Location = New System.Drawing.Point(120, 272)
        Me.txtItmOpt2Chr.Name = "txtItmOpt2Chr"
        Me.txtItmOpt2Chr.Size = New System.Drawing.Size(36, 24)
        Me.txtItmOpt2Chr.TabIndex = 18
        Me.txtItmOpt2Chr.TextAlign = TextAlign.TextAlignLeft
        Me.txtItmOpt2Chr.TextControl = "0"
        Me.txtItmOpt2Chr.TextDecimalLen = 2
        Me.txtItmOpt2Chr.TextListLocked = TextListLocked.LockFalse
        Me.txtItmOpt2Chr.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtItmOpt2Chr.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtItmOpt2Chr.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.txtItmOpt2Chr.TextLoadType = TextLoadType.NumbericOnly
        Me.txtItmOpt2Chr.TextLocked = TextLocked.LockFalse
        Me.txtItmOpt2Chr.TextMaxLength = 2
        Me.txtItmOpt2Chr.TextPasswordChar = Nothing
        '
        'txtNetPrice
        '
        Me.txtNetPrice.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtNetPrice.Location = New System.Drawing.Point(557, 343)
        Me.txtNetPrice.Name = "txtNetPrice"
        Me.txtNetPrice.Size = New System.Drawing.Size(162, 24)
        Me.txtNetPrice.TabIndex = 65
        Me.txtNetPrice.TextAlign = TextAlign.TextAlignLeft
        Me.txtNetPrice.TextControl = "Rate"
        Me.txtNetPrice.TextDecimalLen = 2
        Me.txtNetPrice.TextListLocked = TextListLocked.LockFalse
        Me.txtNetPrice.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtNetPrice.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtNetPrice.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.txtNetPrice.TextLoadType = TextLoadType.ProperCase
        Me.txtNetPrice.TextLocked = TextLocked.LockFalse
        Me.txtNetPrice.TextMaxLength = 0
        Me.txtNetPrice.TextPasswordChar = Nothing
        '
        'txtNetPriceChr
        '
        Me.txtNetPriceChr.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtNetPriceChr.Location = New System.Drawing.Point(495, 344)
        Me.txtNetPriceChr.Name = "txtNetPriceChr"
        Me.txtNetPriceChr.Size = New System.Drawing.Size(36, 24)
        Me.txtNetPriceChr.TabIndex = 64
        Me.txtNetPriceChr.TextAlign = TextAlign.TextAlignLeft
        Me.txtNetPriceChr.TextControl = "13"
        Me.txtNetPriceChr.TextDecimalLen = 2
        Me.txtNetPriceChr.TextListLocked = TextListLocked.LockFalse
        Me.txtNetPriceChr.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtNetPriceChr.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtNetPriceChr.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.txtNetPriceChr.TextLoadType = TextLoadType.NumbericOnly
        Me.txtNetPriceChr.TextLocked = TextLocked.LockFalse
        Me.txtNetPriceChr.TextMaxLength = 2
        Me.txtNetPriceChr.TextPasswordChar = Nothing
        '
        'txtItemConFactor2
        '
        Me.txtItemConFactor2.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtItemConFactor2.Location = New System.Drawing.Point(556, 126)
        Me.txtItemConFactor2.Name = "txtItemConFactor2"
        Me.txtItemConFactor2.Size = New System.Drawing.Size(162, 24)
        Me.txtItemConFactor2.TabIndex = 37
        Me.txtItemConFactor2.TextAlign = TextAlign.TextAlignLeft
        Me.txtItemConFactor2.TextControl = ""
        Me.txtItemConFactor2.TextDecimalLen = 2
        Me.txtItemConFactor2.TextListLocked = TextListLocked.LockFalse
        Me.txtItemConFactor2.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtItemConFactor2.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtItemConFactor2.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.txtItemConFactor2.TextLoadType = TextLoadType.ProperCase
        Me.txtItemConFactor2.TextLocked = TextLocked.LockFalse
        Me.txtItemConFactor2.TextMaxLength = 0
        Me.txtItemConFactor2.TextPasswordChar = Nothing
        Me.txtItemConFactor2.Visible = False
        '
        'txtItmConFac2Chr
        '
        Me.txtItmConFac2Chr.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtItmConFac2Chr.Location = New System.Drawing.Point(495, 126)
        Me.txtItmConFac2Chr.Name = "txtItmConFac2Chr"
        Me.txtItmConFac2Chr.Size = New System.Drawing.Size(36, 24)
        Me.txtItmConFac2Chr.TabIndex = 36
        Me.txtItmConFac2Chr.TextAlign = TextAlign.TextAlignLeft
        Me.txtItmConFac2Chr.TextControl = "0"
        Me.txtItmConFac2Chr.TextDecimalLen = 2
        Me.txtItmConFac2Chr.TextListLocked = TextListLocked.LockFalse
        Me.txtItmConFac2Chr.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtItmConFac2Chr.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtItmConFac2Chr.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.txtItmConFac2Chr.TextLoadType = TextLoadType.NumbericOnly
        Me.txtItmConFac2Chr.TextLocked = TextLocked.LockFalse
        Me.txtItmConFac2Chr.TextMaxLength = 2
        Me.txtItmConFac2Chr.TextPasswordChar = Nothing
        '
        'txtItmMrp
        '
        Me.txtItmMrp.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtItmMrp.Location = New System.Drawing.Point(556, 150)
        Me.txtItmMrp.Name = "txtItmMrp"
        Me.txtItmMrp.Size = New System.Drawing.Size(162, 24)
        Me.txtItmMrp.TabIndex = 39
        Me.txtItmMrp.TextAlign = TextAlign.TextAlignLeft
        Me.txtItmMrp.TextControl = ""
        Me.txtItmMrp.TextDecimalLen = 2
        Me.txtItmMrp.TextListLocked = TextListLocked.LockFalse
        Me.txtItmMrp.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtItmMrp.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtItmMrp.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.txtItmMrp.TextLoadType = TextLoadType.ProperCase
        Me.txtItmMrp.TextLocked = TextLocked.LockFalse
        Me.txtItmMrp.TextMaxLength = 0
        Me.txtItmMrp.TextPasswordChar = Nothing
        Me.txtItmMrp.Visible = False
        '
        'txtItmMRPChr
        '
        Me.txtItmMRPChr.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtItmMRPChr.Location = New System.Drawing.Point(495, 150)
        Me.txtItmMRPChr.Name = "txtItmMRPChr"
        Me.txtItmMRPChr.Size = New System.Drawing.Size(36, 24)
        Me.txtItmMRPChr.TabIndex = 38
        Me.txtItmMRPChr.TextAlign = TextAlign.TextAlignLeft
        Me.txtItmMRPChr.TextControl = "0"
        Me.txtItmMRPChr.TextDecimalLen = 2
        Me.txtItmMRPChr.TextListLocked = TextListLocked.LockFalse
        Me.txtItmMRPChr.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtItmMRPChr.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtItmMRPChr.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.txtItmMRPChr.TextLoadType = TextLoadType.NumbericOnly
        Me.txtItmMRPChr.TextLocked = TextLocked.LockFalse
        Me.txtItmMRPChr.TextMaxLength = 2
        Me.txtItmMRPChr.TextPasswordChar = Nothing
        '
        'txtListPrice
        '
        Me.txtListPrice.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtListPrice.Location = New System.Drawing.Point(556, 174)
        Me.txtListPrice.Name = "txtListPrice"
        Me.txtListPrice.Size = New System.Drawing.Size(162, 24)
        Me.txtListPrice.TabIndex = 41
        Me.txtListPrice.TextAlign = TextAlign.TextAlignLeft
        Me.txtListPrice.TextControl = ""
        Me.txtListPrice.TextDecimalLen = 2
        Me.txtListPrice.TextListLocked = TextListLocked.LockFalse
        Me.txtListPrice.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtListPrice.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtListPrice.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.txtListPrice.TextLoadType = TextLoadType.ProperCase
        Me.txtListPrice.TextLocked = TextLocked.LockFalse
        Me.txtListPrice.TextMaxLength = 0
        Me.txtListPrice.TextPasswordChar = Nothing
        Me.txtListPrice.Visible = False
        '
        'txtItmListPricechr
        '
        Me.txtItmListPricechr.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtItmListPricechr.Location = New System.Drawing.Point(495, 174)
        Me.txtItmListPricechr.Name = "txtItmListPricechr"
        Me.txtItmListPricechr.Size = New System.Drawing.Size(36, 24)
        Me.txtItmListPricechr.TabIndex = 40
        Me.txtItmListPricechr.TextAlign = TextAlign.TextAlignLeft
        Me.txtItmListPricechr.TextControl = "0"
        Me.txtItmListPricechr.TextDecimalLen = 2
        Me.txtItmListPricechr.TextListLocked = TextListLocked.LockFalse
        Me.txtItmListPricechr.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtItmListPricechr.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtItmListPricechr.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.txtItmListPricechr.TextLoadType = TextLoadType.NumbericOnly
        Me.txtItmListPricechr.TextLocked = TextLocked.LockFalse
        Me.txtItmListPricechr.TextMaxLength = 2
        Me.txtItmListPricechr.TextPasswordChar = Nothing
        '
        'txtDiscPer
        '
        Me.txtDiscPer.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtDiscPer.Location = New System.Drawing.Point(556, 198)
        Me.txtDiscPer.Name = "txtDiscPer"
        Me.txtDiscPer.Size = New System.Drawing.Size(162, 24)
        Me.txtDiscPer.TabIndex = 43
        Me.txtDiscPer.TextAlign = TextAlign.TextAlignLeft
        Me.txtDiscPer.TextControl = ""
        Me.txtDiscPer.TextDecimalLen = 2
        Me.txtDiscPer.TextListLocked = TextListLocked.LockFalse
        Me.txtDiscPer.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtDiscPer.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtDiscPer.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.txtDiscPer.TextLoadType = TextLoadType.ProperCase
        Me.txtDiscPer.TextLocked = TextLocked.LockFalse
        Me.txtDiscPer.TextMaxLength = 0
        Me.txtDiscPer.TextPasswordChar = Nothing
        Me.txtDiscPer.Visible = False
        '
        'txtItmDisPerChr
        '
        Me.txtItmDisPerChr.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtItmDisPerChr.Location = New System.Drawing.Point(495, 198)
        Me.txtItmDisPerChr.Name = "txtItmDisPerChr"
        Me.txtItmDisPerChr.Size = New System.Drawing.Size(36, 24)
        Me.txtItmDisPerChr.TabIndex = 42
        Me.txtItmDisPerChr.TextAlign = TextAlign.TextAlignLeft
        Me.txtItmDisPerChr.TextControl = "0"
        Me.txtItmDisPerChr.TextDecimalLen = 2
        Me.txtItmDisPerChr.TextListLocked = TextListLocked.LockFalse
        Me.txtItmDisPerChr.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtItmDisPerChr.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtItmDisPerChr.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.txtItmDisPerChr.TextLoadType = TextLoadType.NumbericOnly
        Me.txtItmDisPerChr.TextLocked = TextLocked.LockFalse
        Me.txtItmDisPerChr.TextMaxLength = 2
        Me.txtItmDisPerChr.TextPasswordChar = Nothing
        '
        'txtDisAmt
        '
        Me.txtDisAmt.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtDisAmt.Location = New System.Drawing.Point(556, 222)
        Me.txtDisAmt.Name = "txtDisAmt"
        Me.txtDisAmt.Size = New System.Drawing.Size(162, 24)
        Me.txtDisAmt.TabIndex = 45
        Me.txtDisAmt.TextAlign = TextAlign.TextAlignLeft
        Me.txtDisAmt.TextControl = ""
        Me.txtDisAmt.TextDecimalLen = 2
        Me.txtDisAmt.TextListLocked = TextListLocked.LockFalse
        Me.txtDisAmt.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtDisAmt.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtDisAmt.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.txtDisAmt.TextLoadType = TextLoadType.ProperCase
        Me.txtDisAmt.TextLocked = TextLocked.LockFalse
        Me.txtDisAmt.TextMaxLength = 0
        Me.txtDisAmt.TextPasswordChar = Nothing
        Me.txtDisAmt.Visible = False
        '
        'txtItmDisAmtChr
        '
        Me.txtItmDisAmtChr.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtItmDisAmtChr.Location = New System.Drawing.Point(495, 222)
        Me.txtItmDisAmtChr.Name = "txtItmDisAmtChr"
        Me.txtItmDisAmtChr.Size = New System.Drawing.Size(36, 24)
        Me.txtItmDisAmtChr.TabIndex = 44
        Me.txtItmDisAmtChr.TextAlign = TextAlign.TextAlignLeft
        Me.txtItmDisAmtChr.TextControl = "0"
        Me.txtItmDisAmtChr.TextDecimalLen = 2
        Me.txtItmDisAmtChr.TextListLocked = TextListLocked.LockFalse
        Me.txtItmDisAmtChr.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtItmDisAmtChr.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtItmDisAmtChr.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.txtItmDisAmtChr.TextLoadType = TextLoadType.NumbericOnly
        Me.txtItmDisAmtChr.TextLocked = TextLocked.LockFalse
        Me.txtItmDisAmtChr.TextMaxLength = 2
        Me.txtItmDisAmtChr.TextPasswordChar = Nothing
        '
        'txtTotalDisaamt
        '
        Me.txtTotalDisaamt.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtTotalDisaamt.Location = New System.Drawing.Point(556, 246)
        Me.txtTotalDisaamt.Name = "txtTotalDisaamt"
        Me.txtTotalDisaamt.Size = New System.Drawing.Size(162, 24)
        Me.txtTotalDisaamt.TabIndex = 47
        Me.txtTotalDisaamt.TextAlign = TextAlign.TextAlignLeft
        Me.txtTotalDisaamt.TextControl = ""
        Me.txtTotalDisaamt.TextDecimalLen = 2
        Me.txtTotalDisaamt.TextListLocked = TextListLocked.LockFalse
        Me.txtTotalDisaamt.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtTotalDisaamt.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtTotalDisaamt.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.txtTotalDisaamt.TextLoadType = TextLoadType.ProperCase
        Me.txtTotalDisaamt.TextLocked = TextLocked.LockFalse
        Me.txtTotalDisaamt.TextMaxLength = 0
        Me.txtTotalDisaamt.TextPasswordChar = Nothing
        Me.txtTotalDisaamt.Visible = False
        '
        'txtTotalDisAmtChr
        '
        Me.txtTotalDisAmtChr.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtTotalDisAmtChr.Location = New System.Drawing.Point(495, 246)
        Me.txtTotalDisAmtChr.Name = "txtTotalDisAmtChr"
        Me.txtTotalDisAmtChr.Size = New System.Drawing.Size(36, 24)
        Me.txtTotalDisAmtChr.TabIndex = 46
        Me.txtTotalDisAmtChr.TextAlign = TextAlign.TextAlignLeft
        Me.txtTotalDisAmtChr.TextControl = "0"
        Me.txtTotalDisAmtChr.TextDecimalLen = 2
        Me.txtTotalDisAmtChr.TextListLocked = TextListLocked.LockFalse
        Me.txtTotalDisAmtChr.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtTotalDisAmtChr.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtTotalDisAmtChr.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.txtTotalDisAmtChr.TextLoadType = TextLoadType.NumbericOnly
        Me.txtTotalDisAmtChr.TextLocked = TextLocked.LockFalse
        Me.txtTotalDisAmtChr.TextMaxLength = 2
        Me.txtTotalDisAmtChr.TextPasswordChar = Nothing
        '
        'txtMarkupPer
        '
        Me.txtMarkupPer.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtMarkupPer.Location = New System.Drawing.Point(556, 270)
        Me.txtMarkupPer.Name = "txtMarkupPer"
        Me.txtMarkupPer.Size = New System.Drawing.Size(162, 24)
        Me.txtMarkupPer.TabIndex = 49
        Me.txtMarkupPer.TextAlign = TextAlign.TextAlignLeft
        Me.txtMarkupPer.TextControl = ""
        Me.txtMarkupPer.TextDecimalLen = 2
        Me.txtMarkupPer.TextListLocked = TextListLocked.LockFalse
        Me.txtMarkupPer.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtMarkupPer.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtMarkupPer.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.txtMarkupPer.TextLoadType = TextLoadType.ProperCase
        Me.txtMarkupPer.TextLocked = TextLocked.LockFalse
        Me.txtMarkupPer.TextMaxLength = 0
        Me.txtMarkupPer.TextPasswordChar = Nothing
        Me.txtMarkupPer.Visible = False
        '
        'txtMarkupChr
        '
        Me.txtMarkupChr.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtMarkupChr.Location = New System.Drawing.Point(495, 270)
        Me.txtMarkupChr.Name = "txtMarkupChr"
        Me.txtMarkupChr.Size = New System.Drawing.Size(36, 24)
        Me.txtMarkupChr.TabIndex = 48
        Me.txtMarkupChr.TextAlign = TextAlign.TextAlignLeft
        Me.txtMarkupChr.TextControl = "0"
        Me.txtMarkupChr.TextDecimalLen = 2
        Me.txtMarkupChr.TextListLocked = TextListLocked.LockFalse
        Me.txtMarkupChr.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtMarkupChr.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtMarkupChr.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.txtMarkupChr.TextLoadType = TextLoadType.NumbericOnly
        Me.txtMarkupChr.TextLocked = TextLocked.LockFalse
        Me.txtMarkupChr.TextMaxLength = 2
        Me.txtMarkupChr.TextPasswordChar = Nothing
        '
        'txtMarkupAmt
        '
        Me.txtMarkupAmt.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtMarkupAmt.Location = New System.Drawing.Point(556, 294)
        Me.txtMarkupAmt.Name = "txtMarkupAmt"
        Me.txtMarkupAmt.Size = New System.Drawing.Size(162, 24)
        Me.txtMarkupAmt.TabIndex = 61
        Me.txtMarkupAmt.TextAlign = TextAlign.TextAlignLeft
        Me.txtMarkupAmt.TextControl = ""
        Me.txtMarkupAmt.TextDecimalLen = 2
        Me.txtMarkupAmt.TextListLocked = TextListLocked.LockFalse
        Me.txtMarkupAmt.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtMarkupAmt.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtMarkupAmt.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.txtMarkupAmt.TextLoadType = TextLoadType.ProperCase
        Me.txtMarkupAmt.TextLocked = TextLocked.LockFalse
        Me.txtMarkupAmt.TextMaxLength = 0
        Me.txtMarkupAmt.TextPasswordChar = Nothing
        Me.txtMarkupAmt.Visible = False
        '
        'txtMarkupAmtChr
        '
        Me.txtMarkupAmtChr.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtMarkupAmtChr.Location = New System.Drawing.Point(495, 294)
        Me.txtMarkupAmtChr.Name = "txtMarkupAmtChr"
        Me.txtMarkupAmtChr.Size = New System.Drawing.Size(36, 24)
        Me.txtMarkupAmtChr.TabIndex = 60
        Me.txtMarkupAmtChr.TextAlign = TextAlign.TextAlignLeft
        Me.txtMarkupAmtChr.TextControl = "0"
        Me.txtMarkupAmtChr.TextDecimalLen = 2
        Me.txtMarkupAmtChr.TextListLocked = TextListLocked.LockFalse
        Me.txtMarkupAmtChr.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtMarkupAmtChr.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtMarkupAmtChr.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.txtMarkupAmtChr.TextLoadType = TextLoadType.NumbericOnly
        Me.txtMarkupAmtChr.TextLocked = TextLocked.LockFalse
        Me.txtMarkupAmtChr.TextMaxLength = 2
        Me.txtMarkupAmtChr.TextPasswordChar = Nothing
        '
        'txtTotalMarkupAmt
        '
        Me.txtTotalMarkupAmt.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtTotalMarkupAmt.Location = New System.Drawing.Point(557, 318)
        Me.txtTotalMarkupAmt.Name = "txtTotalMarkupAmt"
        Me.txtTotalMarkupAmt.Size = New System.Drawing.Size(162, 24)
        Me.txtTotalMarkupAmt.TabIndex = 63
        Me.txtTotalMarkupAmt.TextAlign = TextAlign.TextAlignLeft
        Me.txtTotalMarkupAmt.TextControl = ""
        Me.txtTotalMarkupAmt.TextDecimalLen = 2
        Me.txtTotalMarkupAmt.TextListLocked = TextListLocked.LockFalse
        Me.txtTotalMarkupAmt.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtTotalMarkupAmt.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtTotalMarkupAmt.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.txtTotalMarkupAmt.TextLoadType = TextLoadType.ProperCase
        Me.txtTotalMarkupAmt.TextLocked = TextLocked.LockFalse
        Me.txtTotalMarkupAmt.TextMaxLength = 0
        Me.txtTotalMarkupAmt.TextPasswordChar = Nothing
        Me.txtTotalMarkupAmt.Visible = False
        '
        'txtTotalMarkupChr
        '
        Me.txtTotalMarkupChr.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtTotalMarkupChr.Location = New System.Drawing.Point(495, 319)
        Me.txtTotalMarkupChr.Name = "txtTotalMarkupChr"
        Me.txtTotalMarkupChr.Size = New System.Drawing.Size(36, 24)
        Me.txtTotalMarkupChr.TabIndex = 62
        Me.txtTotalMarkupChr.TextAlign = TextAlign.TextAlignLeft
        Me.txtTotalMarkupChr.TextControl = "0"
        Me.txtTotalMarkupChr.TextDecimalLen = 2
        Me.txtTotalMarkupChr.TextListLocked = TextListLocked.LockFalse
        Me.txtTotalMarkupChr.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtTotalMarkupChr.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtTotalMarkupChr.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.txtTotalMarkupChr.TextLoadType = TextLoadType.NumbericOnly
        Me.txtTotalMarkupChr.TextLocked = TextLocked.LockFalse
        Me.txtTotalMarkupChr.TextMaxLength = 2
        Me.txtTotalMarkupChr.TextPasswordChar = Nothing
        '
        'txtItemQty
        '
        Me.txtItemQty.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtItemQty.Location = New System.Drawing.Point(190, 296)
        Me.txtItemQty.Name = "txtItemQty"
        Me.txtItemQty.Size = New System.Drawing.Size(162, 24)
        Me.txtItemQty.TabIndex = 21
        Me.txtItemQty.TextAlign = TextAlign.TextAlignLeft
        Me.txtItemQty.TextControl = "Quantity"
        Me.txtItemQty.TextDecimalLen = 2
        Me.txtItemQty.TextListLocked = TextListLocked.LockFalse
        Me.txtItemQty.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtItemQty.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtItemQty.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.txtItemQty.TextLoadType = TextLoadType.ProperCase
        Me.txtItemQty.TextLocked = TextLocked.LockFalse
        Me.txtItemQty.TextMaxLength = 0
        Me.txtItemQty.TextPasswordChar = Nothing
        '
        'txtItmQtyChr
        '
        Me.txtItmQtyChr.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtItmQtyChr.Location = New System.Drawing.Point(120, 296)
        Me.txtItmQtyChr.Name = "txtItmQtyChr"
        Me.txtItmQtyChr.Size = New System.Drawing.Size(36, 24)
        Me.txtItmQtyChr.TabIndex = 20
        Me.txtItmQtyChr.TextAlign = TextAlign.TextAlignLeft
        Me.txtItmQtyChr.TextControl = "12"
        Me.txtItmQtyChr.TextDecimalLen = 2
        Me.txtItmQtyChr.TextListLocked = TextListLocked.LockFalse
        Me.txtItmQtyChr.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtItmQtyChr.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtItmQtyChr.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.txtItmQtyChr.TextLoadType = TextLoadType.NumbericOnly
        Me.txtItmQtyChr.TextLocked = TextLocked.LockFalse
        Me.txtItmQtyChr.TextMaxLength = 2
        Me.txtItmQtyChr.TextPasswordChar = Nothing
        '
        'txtItmPrintName
        '
        Me.txtItmPrintName.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtItmPrintName.Location = New System.Drawing.Point(190, 80)
        Me.txtItmPrintName.Name = "txtItmPrintName"
        Me.txtItmPrintName.Size = New System.Drawing.Size(162, 24)
        Me.txtItmPrintName.TabIndex = 3
        Me.txtItmPrintName.TextAlign = TextAlign.TextAlignLeft
        Me.txtItmPrintName.TextControl = "Description of Item"
        Me.txtItmPrintName.TextDecimalLen = 2
        Me.txtItmPrintName.TextListLocked = TextListLocked.LockFalse
        Me.txtItmPrintName.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtItmPrintName.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtItmPrintName.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.txtItmPrintName.TextLoadType = TextLoadType.ProperCase
        Me.txtItmPrintName.TextLocked = TextLocked.LockFalse
        Me.txtItmPrintName.TextMaxLength = 0
        Me.txtItmPrintName.TextPasswordChar = Nothing
        '
        'txtPrintName
        '
        Me.txtPrintName.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtPrintName.Location = New System.Drawing.Point(120, 80)
        Me.txtPrintName.Name = "txtPrintName"
        Me.txtPrintName.Size = New System.Drawing.Size(36, 24)
        Me.txtPrintName.TabIndex = 2
        Me.txtPrintName.TextAlign = TextAlign.TextAlignLeft
        Me.txtPrintName.TextControl = "40"
        Me.txtPrintName.TextDecimalLen = 2
        Me.txtPrintName.TextListLocked = TextListLocked.LockFalse
        Me.txtPrintName.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtPrintName.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtPrintName.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.txtPrintName.TextLoadType = TextLoadType.NumbericOnly
        Me.txtPrintName.TextLocked = TextLocked.LockFalse
        Me.txtPrintName.TextMaxLength = 2
        Me.txtPrintName.TextPasswordChar = Nothing
        '
        'txtItemUnit
        '
        Me.txtItemUnit.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtItemUnit.Location = New System.Drawing.Point(190, 320)
        Me.txtItemUnit.Name = "txtItemUnit"
        Me.txtItemUnit.Size = New System.Drawing.Size(162, 24)
        Me.txtItemUnit.TabIndex = 23
        Me.txtItemUnit.TextAlign = TextAlign.TextAlignLeft
        Me.txtItemUnit.TextControl = "Unit"
        Me.txtItemUnit.TextDecimalLen = 2
        Me.txtItemUnit.TextListLocked = TextListLocked.LockFalse
        Me.txtItemUnit.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtItemUnit.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtItemUnit.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.txtItemUnit.TextLoadType = TextLoadType.ProperCase
        Me.txtItemUnit.TextLocked = TextLocked.LockFalse
        Me.txtItemUnit.TextMaxLength = 0
        Me.txtItemUnit.TextPasswordChar = Nothing
        '
        'txtItmUnitChr
        '
        Me.txtItmUnitChr.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtItmUnitChr.Location = New System.Drawing.Point(120, 320)
        Me.txtItmUnitChr.Name = "txtItmUnitChr"
        Me.txtItmUnitChr.Size = New System.Drawing.Size(36, 24)
        Me.txtItmUnitChr.TabIndex = 22
        Me.txtItmUnitChr.TextAlign = TextAlign.TextAlignLeft
        Me.txtItmUnitChr.TextControl = "8"
        Me.txtItmUnitChr.TextDecimalLen = 2
        Me.txtItmUnitChr.TextListLocked = TextListLocked.LockFalse
        Me.txtItmUnitChr.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtItmUnitChr.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtItmUnitChr.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.txtItmUnitChr.TextLoadType = TextLoadType.NumbericOnly
        Me.txtItmUnitChr.TextLocked = TextLocked.LockFalse
        Me.txtItmUnitChr.TextMaxLength = 2
        Me.txtItmUnitChr.TextPasswordChar = Nothing
        '
        'txtItemName
        '
        Me.txtItemName.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtItemName.Location = New System.Drawing.Point(190, 104)
        Me.txtItemName.Name = "txtItemName"
        Me.txtItemName.Size = New System.Drawing.Size(162, 24)
        Me.txtItemName.TabIndex = 5
        Me.txtItemName.TextAlign = TextAlign.TextAlignLeft
        Me.txtItemName.TextControl = ""
        Me.txtItemName.TextDecimalLen = 2
        Me.txtItemName.TextListLocked = TextListLocked.LockFalse
        Me.txtItemName.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtItemName.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtItemName.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.txtItemName.TextLoadType = TextLoadType.ProperCase
        Me.txtItemName.TextLocked = TextLocked.LockFalse
        Me.txtItemName.TextMaxLength = 0
        Me.txtItemName.TextPasswordChar = Nothing
        Me.txtItemName.Visible = False
        '
        'txtItmNameChr
        '
        Me.txtItmNameChr.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtItmNameChr.Location = New System.Drawing.Point(120, 104)
        Me.txtItmNameChr.Name = "txtItmNameChr"
        Me.txtItmNameChr.Size = New System.Drawing.Size(36, 24)
        Me.txtItmNameChr.TabIndex = 4
        Me.txtItmNameChr.TextAlign = TextAlign.TextAlignLeft
        Me.txtItmNameChr.TextControl = "0"
        Me.txtItmNameChr.TextDecimalLen = 2
        Me.txtItmNameChr.TextListLocked = TextListLocked.LockFalse
        Me.txtItmNameChr.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtItmNameChr.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtItmNameChr.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.txtItmNameChr.TextLoadType = TextLoadType.NumbericOnly
        Me.txtItmNameChr.TextLocked = TextLocked.LockFalse
        Me.txtItmNameChr.TextMaxLength = 2
        Me.txtItmNameChr.TextPasswordChar = Nothing
        '
        'txtItemAltQty
        '
        Me.txtItemAltQty.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtItemAltQty.Location = New System.Drawing.Point(190, 344)
        Me.txtItemAltQty.Name = "txtItemAltQty"
        Me.txtItemAltQty.Size = New System.Drawing.Size(162, 24)
        Me.txtItemAltQty.TabIndex = 25
        Me.txtItemAltQty.TextAlign = TextAlign.TextAlignLeft
        Me.txtItemAltQty.TextControl = ""
        Me.txtItemAltQty.TextDecimalLen = 2
        Me.txtItemAltQty.TextListLocked = TextListLocked.LockFalse
        Me.txtItemAltQty.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtItemAltQty.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtItemAltQty.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.txtItemAltQty.TextLoadType = TextLoadType.ProperCase
        Me.txtItemAltQty.TextLocked = TextLocked.LockFalse
        Me.txtItemAltQty.TextMaxLength = 0
        Me.txtItemAltQty.TextPasswordChar = Nothing
        Me.txtItemAltQty.Visible = False
        '
        'txtAltQtyChr
        '
        Me.txtAltQtyChr.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtAltQtyChr.Location = New System.Drawing.Point(120, 344)
        Me.txtAltQtyChr.Name = "txtAltQtyChr"
        Me.txtAltQtyChr.Size = New System.Drawing.Size(36, 24)
        Me.txtAltQtyChr.TabIndex = 24
        Me.txtAltQtyChr.TextAlign = TextAlign.TextAlignLeft
        Me.txtAltQtyChr.TextControl = "0"
        Me.txtAltQtyChr.TextDecimalLen = 2
        Me.txtAltQtyChr.TextListLocked = TextListLocked.LockFalse
        Me.txtAltQtyChr.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtAltQtyChr.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtAltQtyChr.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.txtAltQtyChr.TextLoadType = TextLoadType.NumbericOnly
        Me.txtAltQtyChr.TextLocked = TextLocked.LockFalse
        Me.txtAltQtyChr.TextMaxLength = 2
        Me.txtAltQtyChr.TextPasswordChar = Nothing
        '
        'txtItemAlias
        '
        Me.txtItemAlias.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtItemAlias.Location = New System.Drawing.Point(190, 128)
        Me.txtItemAlias.Name = "txtItemAlias"
        Me.txtItemAlias.Size = New System.Drawing.Size(162, 24)
        Me.txtItemAlias.TabIndex = 7
        Me.txtItemAlias.TextAlign = TextAlign.TextAlignLeft
        Me.txtItemAlias.TextControl = ""
        Me.txtItemAlias.TextDecimalLen = 2
        Me.txtItemAlias.TextListLocked = TextListLocked.LockFalse
        Me.txtItemAlias.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtItemAlias.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtItemAlias.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.txtItemAlias.TextLoadType = TextLoadType.ProperCase
        Me.txtItemAlias.TextLocked = TextLocked.LockFalse
        Me.txtItemAlias.TextMaxLength = 0
        Me.txtItemAlias.TextPasswordChar = Nothing
        Me.txtItemAlias.Visible = False
        '
        'txtItmAliasChr
        '
        Me.txtItmAliasChr.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtItmAliasChr.Location = New System.Drawing.Point(120, 128)
        Me.txtItmAliasChr.Name = "txtItmAliasChr"
        Me.txtItmAliasChr.Size = New System.Drawing.Size(36, 24)
        Me.txtItmAliasChr.TabIndex = 6
        Me.txtItmAliasChr.TextAlign = TextAlign.TextAlignLeft
        Me.txtItmAliasChr.TextControl = "0"
        Me.txtItmAliasChr.TextDecimalLen = 2
        Me.txtItmAliasChr.TextListLocked = TextListLocked.LockFalse
        Me.txtItmAliasChr.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtItmAliasChr.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtItmAliasChr.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.txtItmAliasChr.TextLoadType = TextLoadType.NumbericOnly
        Me.txtItmAliasChr.TextLocked = TextLocked.LockFalse
        Me.txtItmAliasChr.TextMaxLength = 2
        Me.txtItmAliasChr.TextPasswordChar = Nothing
        '
        'txtItemAltUnit
        '
        Me.txtItemAltUnit.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtItemAltUnit.Location = New System.Drawing.Point(190, 368)
        Me.txtItemAltUnit.Name = "txtItemAltUnit"
        Me.txtItemAltUnit.Size = New System.Drawing.Size(162, 24)
        Me.txtItemAltUnit.TabIndex = 27
        Me.txtItemAltUnit.TextAlign = TextAlign.TextAlignLeft
        Me.txtItemAltUnit.TextControl = ""
        Me.txtItemAltUnit.TextDecimalLen = 2
        Me.txtItemAltUnit.TextListLocked = TextListLocked.LockFalse
        Me.txtItemAltUnit.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtItemAltUnit.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtItemAltUnit.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.txtItemAltUnit.TextLoadType = TextLoadType.ProperCase
        Me.txtItemAltUnit.TextLocked = TextLocked.LockFalse
        Me.txtItemAltUnit.TextMaxLength = 0
        Me.txtItemAltUnit.TextPasswordChar = Nothing
        Me.txtItemAltUnit.Visible = False
        '
        'txtAltUnitChr
        '
        Me.txtAltUnitChr.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtAltUnitChr.Location = New System.Drawing.Point(120, 368)
        Me.txtAltUnitChr.Name = "txtAltUnitChr"
        Me.txtAltUnitChr.Size = New System.Drawing.Size(36, 24)
        Me.txtAltUnitChr.TabIndex = 26
        Me.txtAltUnitChr.TextAlign = TextAlign.TextAlignLeft
        Me.txtAltUnitChr.TextControl = "0"
        Me.txtAltUnitChr.TextDecimalLen = 2
        Me.txtAltUnitChr.TextListLocked = TextListLocked.LockFalse
        Me.txtAltUnitChr.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtAltUnitChr.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtAltUnitChr.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.txtAltUnitChr.TextLoadType = TextLoadType.NumbericOnly
        Me.txtAltUnitChr.TextLocked = TextLocked.LockFalse
        Me.txtAltUnitChr.TextMaxLength = 2
        Me.txtAltUnitChr.TextPasswordChar = Nothing
        '
        'txtItemHSNCode
        '
        Me.txtItemHSNCode.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtItemHSNCode.Location = New System.Drawing.Point(190, 152)
        Me.txtItemHSNCode.Name = "txtItemHSNCode"
        Me.txtItemHSNCode.Size = New System.Drawing.Size(162, 24)
        Me.txtItemHSNCode.TabIndex = 9
        Me.txtItemHSNCode.TextAlign = TextAlign.TextAlignLeft
        Me.txtItemHSNCode.TextControl = "HSN"
        Me.txtItemHSNCode.TextDecimalLen = 2
        Me.txtItemHSNCode.TextListLocked = TextListLocked.LockFalse
        Me.txtItemHSNCode.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtItemHSNCode.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtItemHSNCode.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.txtItemHSNCode.TextLoadType = TextLoadType.ProperCase
        Me.txtItemHSNCode.TextLocked = TextLocked.LockFalse
        Me.txtItemHSNCode.TextMaxLength = 0
        Me.txtItemHSNCode.TextPasswordChar = Nothing
        '
        'txtItmHSNChr
        '
        Me.txtItmHSNChr.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtItmHSNChr.Location = New System.Drawing.Point(120, 152)
        Me.txtItmHSNChr.Name = "txtItmHSNChr"
        Me.txtItmHSNChr.Size = New System.Drawing.Size(36, 24)
        Me.txtItmHSNChr.TabIndex = 8
        Me.txtItmHSNChr.TextAlign = TextAlign.TextAlignLeft
        Me.txtItmHSNChr.TextControl = "9"
        Me.txtItmHSNChr.TextDecimalLen = 2
        Me.txtItmHSNChr.TextListLocked = TextListLocked.LockFalse
        Me.txtItmHSNChr.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtItmHSNChr.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtItmHSNChr.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.txtItmHSNChr.TextLoadType = TextLoadType.NumbericOnly
        Me.txtItmHSNChr.TextLocked = TextLocked.LockFalse
        Me.txtItmHSNChr.TextMaxLength = 2
        Me.txtItmHSNChr.TextPasswordChar = Nothing
        '
        'txtItemAltQtyPrice
        '
        Me.txtItemAltQtyPrice.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtItemAltQtyPrice.Location = New System.Drawing.Point(190, 393)
        Me.txtItemAltQtyPrice.Name = "txtItemAltQtyPrice"
        Me.txtItemAltQtyPrice.Size = New System.Drawing.Size(162, 24)
        Me.txtItemAltQtyPrice.TabIndex = 29
        Me.txtItemAltQtyPrice.TextAlign = TextAlign.TextAlignLeft
        Me.txtItemAltQtyPrice.TextControl = ""
        Me.txtItemAltQtyPrice.TextDecimalLen = 2
        Me.txtItemAltQtyPrice.TextListLocked = TextListLocked.LockFalse
        Me.txtItemAltQtyPrice.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtItemAltQtyPrice.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtItemAltQtyPrice.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.txtItemAltQtyPrice.TextLoadType = TextLoadType.ProperCase
        Me.txtItemAltQtyPrice.TextLocked = TextLocked.LockFalse
        Me.txtItemAltQtyPrice.TextMaxLength = 0
        Me.txtItemAltQtyPrice.TextPasswordChar = Nothing
        Me.txtItemAltQtyPrice.Visible = False
        '
        'txtAltQtyPriceChr
        '
        Me.txtAltQtyPriceChr.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtAltQtyPriceChr.Location = New System.Drawing.Point(120, 392)
        Me.txtAltQtyPriceChr.Name = "txtAltQtyPriceChr"
        Me.txtAltQtyPriceChr.Size = New System.Drawing.Size(36, 24)
        Me.txtAltQtyPriceChr.TabIndex = 28
        Me.txtAltQtyPriceChr.TextAlign = TextAlign.TextAlignLeft
        Me.txtAltQtyPriceChr.TextControl = "0"
        Me.txtAltQtyPriceChr.TextDecimalLen = 2
        Me.txtAltQtyPriceChr.TextListLocked = TextListLocked.LockFalse
        Me.txtAltQtyPriceChr.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtAltQtyPriceChr.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtAltQtyPriceChr.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.txtAltQtyPriceChr.TextLoadType = TextLoadType.NumbericOnly
        Me.txtAltQtyPriceChr.TextLocked = TextLocked.LockFalse
        Me.txtAltQtyPriceChr.TextMaxLength = 2
        Me.txtAltQtyPriceChr.TextPasswordChar = Nothing
        '
        'txtSubCommCode
        '
        Me.txtSubCommCode.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtSubCommCode.Location = New System.Drawing.Point(190, 176)
        Me.txtSubCommCode.Name = "txtSubCommCode"
        Me.txtSubCommCode.Size = New System.Drawing.Size(162, 24)
        Me.txtSubCommCode.TabIndex = 11
        Me.txtSubCommCode.TextAlign = TextAlign.TextAlignLeft
        Me.txtSubCommCode.TextControl = ""
        Me.txtSubCommCode.TextDecimalLen = 2
        Me.txtSubCommCode.TextListLocked = TextListLocked.LockFalse
        Me.txtSubCommCode.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtSubCommCode.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtSubCommCode.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.txtSubCommCode.TextLoadType = TextLoadType.ProperCase
        Me.txtSubCommCode.TextLocked = TextLocked.LockFalse
        Me.txtSubCommCode.TextMaxLength = 0
        Me.txtSubCommCode.TextPasswordChar = Nothing
        Me.txtSubCommCode.Visible = False
        '
        'txtSubCommChr
        '
        Me.txtSubCommChr.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtSubCommChr.Location = New System.Drawing.Point(120, 176)
        Me.txtSubCommChr.Name = "txtSubCommChr"
        Me.txtSubCommChr.Size = New System.Drawing.Size(36, 24)
        Me.txtSubCommChr.TabIndex = 10
        Me.txtSubCommChr.TextAlign = TextAlign.TextAlignLeft
        Me.txtSubCommChr.TextControl = "0"
        Me.txtSubCommChr.TextDecimalLen = 2
        Me.txtSubCommChr.TextListLocked = TextListLocked.LockFalse
        Me.txtSubCommChr.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtSubCommChr.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtSubCommChr.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.txtSubCommChr.TextLoadType = TextLoadType.NumbericOnly
        Me.txtSubCommChr.TextLocked = TextLocked.LockFalse
        Me.txtSubCommChr.TextMaxLength = 2
        Me.txtSubCommChr.TextPasswordChar = Nothing
        '
        'txtItemSubQty
        '
        Me.txtItemSubQty.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtItemSubQty.Location = New System.Drawing.Point(556, 54)
        Me.txtItemSubQty.Name = "txtItemSubQty"
        Me.txtItemSubQty.Size = New System.Drawing.Size(162, 24)
        Me.txtItemSubQty.TabIndex = 31
        Me.txtItemSubQty.TextAlign = TextAlign.TextAlignLeft
        Me.txtItemSubQty.TextControl = ""
        Me.txtItemSubQty.TextDecimalLen = 2
        Me.txtItemSubQty.TextListLocked = TextListLocked.LockFalse
        Me.txtItemSubQty.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtItemSubQty.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtItemSubQty.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.txtItemSubQty.TextLoadType = TextLoadType.ProperCase
        Me.txtItemSubQty.TextLocked = TextLocked.LockFalse
        Me.txtItemSubQty.TextMaxLength = 0
        Me.txtItemSubQty.TextPasswordChar = Nothing
        Me.txtItemSubQty.Visible = False
        '
        'txtItmSubChr
        '
        Me.txtItmSubChr.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtItmSubChr.Location = New System.Drawing.Point(495, 54)
        Me.txtItmSubChr.Name = "txtItmSubChr"
        Me.txtItmSubChr.Size = New System.Drawing.Size(36, 24)
        Me.txtItmSubChr.TabIndex = 30
        Me.txtItmSubChr.TextAlign = TextAlign.TextAlignLeft
        Me.txtItmSubChr.TextControl = "0"
        Me.txtItmSubChr.TextDecimalLen = 2
        Me.txtItmSubChr.TextListLocked = TextListLocked.LockFalse
        Me.txtItmSubChr.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtItmSubChr.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtItmSubChr.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.txtItmSubChr.TextLoadType = TextLoadType.NumbericOnly
        Me.txtItmSubChr.TextLocked = TextLocked.LockFalse
        Me.txtItmSubChr.TextMaxLength = 2
        Me.txtItmSubChr.TextPasswordChar = Nothing
        '
        'txtItemTaxRate
        '
        Me.txtItemTaxRate.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtItemTaxRate.Location = New System.Drawing.Point(190, 200)
        Me.txtItemTaxRate.Name = "txtItemTaxRate"
        Me.txtItemTaxRate.Size = New System.Drawing.Size(162, 24)
        Me.txtItemTaxRate.TabIndex = 13
        Me.txtItemTaxRate.TextAlign = TextAlign.TextAlignLeft
        Me.txtItemTaxRate.TextControl = ""
        Me.txtItemTaxRate.TextDecimalLen = 2
        Me.txtItemTaxRate.TextListLocked = TextListLocked.LockFalse
        Me.txtItemTaxRate.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtItemTaxRate.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtItemTaxRate.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.txtItemTaxRate.TextLoadType = TextLoadType.ProperCase
        Me.txtItemTaxRate.TextLocked = TextLocked.LockFalse
        Me.txtItemTaxRate.TextMaxLength = 0
        Me.txtItemTaxRate.TextPasswordChar = Nothing
        Me.txtItemTaxRate.Visible = False
        '
        'txtItmTaxRateChr
        '
        Me.txtItmTaxRateChr.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtItmTaxRateChr.Location = New System.Drawing.Point(120, 200)
        Me.txtItmTaxRateChr.Name = "txtItmTaxRateChr"
        Me.txtItmTaxRateChr.Size = New System.Drawing.Size(36, 24)
        Me.txtItmTaxRateChr.TabIndex = 12
        Me.txtItmTaxRateChr.TextAlign = TextAlign.TextAlignLeft
        Me.txtItmTaxRateChr.TextControl = "0"
        Me.txtItmTaxRateChr.TextDecimalLen = 2
        Me.txtItmTaxRateChr.TextListLocked = TextListLocked.LockFalse
        Me.txtItmTaxRateChr.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtItmTaxRateChr.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtItmTaxRateChr.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.txtItmTaxRateChr.TextLoadType = TextLoadType.NumbericOnly
        Me.txtItmTaxRateChr.TextLocked = TextLocked.LockFalse
        Me.txtItmTaxRateChr.TextMaxLength = 2
        Me.txtItmTaxRateChr.TextPasswordChar = Nothing
        '
        'txtItemSubUnit
        '
        Me.txtItemSubUnit.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtItemSubUnit.Location = New System.Drawing.Point(556, 78)
        Me.txtItemSubUnit.Name = "txtItemSubUnit"
        Me.txtItemSubUnit.Size = New System.Drawing.Size(162, 24)
        Me.txtItemSubUnit.TabIndex = 33
        Me.txtItemSubUnit.TextAlign = TextAlign.TextAlignLeft
    End Sub

End Class
