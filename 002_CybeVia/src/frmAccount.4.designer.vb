Partial Class frmAccount
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart4()
        '
        'txtAltContactPerson
        '
        Me.txtAltContactPerson.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtAltContactPerson.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtAltContactPerson.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtAltContactPerson.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtAltContactPerson.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtAltContactPerson.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtAltContactPerson.TextMaxLength = 50
        Me.txtAltContactPerson.TextPasswordChar = Nothing
        '
        'txtAltTeleNo
        '
        Me.txtAltTeleNo.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtAltTeleNo.Location = New System.Drawing.Point(752, 135)
        Me.txtAltTeleNo.Margin = New System.Windows.Forms.Padding(2, 5, 2, 5)
        Me.txtAltTeleNo.Name = "txtAltTeleNo"
        Me.txtAltTeleNo.Size = New System.Drawing.Size(133, 25)
        Me.txtAltTeleNo.TabIndex = 34
        Me.txtAltTeleNo.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtAltTeleNo.TextControl = ""
        Me.txtAltTeleNo.TextDecimalLen = 2
        Me.txtAltTeleNo.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtAltTeleNo.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtAltTeleNo.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtAltTeleNo.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtAltTeleNo.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtAltTeleNo.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtAltTeleNo.TextMaxLength = 50
        Me.txtAltTeleNo.TextPasswordChar = Nothing
        '
        'txtAltAdd4
        '
        Me.txtAltAdd4.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtAltAdd4.Location = New System.Drawing.Point(549, 85)
        Me.txtAltAdd4.Margin = New System.Windows.Forms.Padding(5)
        Me.txtAltAdd4.Name = "txtAltAdd4"
        Me.txtAltAdd4.Size = New System.Drawing.Size(334, 25)
        Me.txtAltAdd4.TabIndex = 30
        Me.txtAltAdd4.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtAltAdd4.TextControl = ""
        Me.txtAltAdd4.TextDecimalLen = 2
        Me.txtAltAdd4.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtAltAdd4.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtAltAdd4.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtAltAdd4.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtAltAdd4.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtAltAdd4.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtAltAdd4.TextMaxLength = 49
        Me.txtAltAdd4.TextPasswordChar = Nothing
        '
        'txtAltAdd3
        '
        Me.txtAltAdd3.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtAltAdd3.Location = New System.Drawing.Point(549, 60)
        Me.txtAltAdd3.Margin = New System.Windows.Forms.Padding(5)
        Me.txtAltAdd3.Name = "txtAltAdd3"
        Me.txtAltAdd3.Size = New System.Drawing.Size(334, 25)
        Me.txtAltAdd3.TabIndex = 29
        Me.txtAltAdd3.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtAltAdd3.TextControl = ""
        Me.txtAltAdd3.TextDecimalLen = 2
        Me.txtAltAdd3.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtAltAdd3.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtAltAdd3.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtAltAdd3.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtAltAdd3.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtAltAdd3.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtAltAdd3.TextMaxLength = 49
        Me.txtAltAdd3.TextPasswordChar = Nothing
        '
        'txtAltAdd2
        '
        Me.txtAltAdd2.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtAltAdd2.Location = New System.Drawing.Point(549, 35)
        Me.txtAltAdd2.Margin = New System.Windows.Forms.Padding(5)
        Me.txtAltAdd2.Name = "txtAltAdd2"
        Me.txtAltAdd2.Size = New System.Drawing.Size(334, 25)
        Me.txtAltAdd2.TabIndex = 28
        Me.txtAltAdd2.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtAltAdd2.TextControl = ""
        Me.txtAltAdd2.TextDecimalLen = 2
        Me.txtAltAdd2.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtAltAdd2.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtAltAdd2.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtAltAdd2.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtAltAdd2.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtAltAdd2.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtAltAdd2.TextMaxLength = 49
        Me.txtAltAdd2.TextPasswordChar = Nothing
        '
        'txtAltAdd1
        '
        Me.txtAltAdd1.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtAltAdd1.Location = New System.Drawing.Point(549, 10)
        Me.txtAltAdd1.Margin = New System.Windows.Forms.Padding(5)
        Me.txtAltAdd1.Name = "txtAltAdd1"
        Me.txtAltAdd1.Size = New System.Drawing.Size(334, 25)
        Me.txtAltAdd1.TabIndex = 27
        Me.txtAltAdd1.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtAltAdd1.TextControl = ""
        Me.txtAltAdd1.TextDecimalLen = 2
        Me.txtAltAdd1.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtAltAdd1.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtAltAdd1.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtAltAdd1.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtAltAdd1.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtAltAdd1.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtAltAdd1.TextMaxLength = 49
        Me.txtAltAdd1.TextPasswordChar = Nothing
        '
        'txtAdd4
        '
        Me.txtAdd4.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtAdd4.Location = New System.Drawing.Point(117, 85)
        Me.txtAdd4.Margin = New System.Windows.Forms.Padding(4)
        Me.txtAdd4.Name = "txtAdd4"
        Me.txtAdd4.Size = New System.Drawing.Size(334, 22)
        Me.txtAdd4.TabIndex = 17
        Me.txtAdd4.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtAdd4.TextControl = ""
        Me.txtAdd4.TextDecimalLen = 2
        Me.txtAdd4.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtAdd4.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtAdd4.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtAdd4.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtAdd4.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtAdd4.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtAdd4.TextMaxLength = 49
        Me.txtAdd4.TextPasswordChar = Nothing
        '
        'txtAdd3
        '
        Me.txtAdd3.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtAdd3.Location = New System.Drawing.Point(117, 60)
        Me.txtAdd3.Margin = New System.Windows.Forms.Padding(4)
        Me.txtAdd3.Name = "txtAdd3"
        Me.txtAdd3.Size = New System.Drawing.Size(334, 22)
        Me.txtAdd3.TabIndex = 16
        Me.txtAdd3.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtAdd3.TextControl = ""
        Me.txtAdd3.TextDecimalLen = 2
        Me.txtAdd3.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtAdd3.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtAdd3.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtAdd3.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtAdd3.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtAdd3.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtAdd3.TextMaxLength = 49
        Me.txtAdd3.TextPasswordChar = Nothing
        '
        'txtAdd2
        '
        Me.txtAdd2.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtAdd2.Location = New System.Drawing.Point(117, 35)
        Me.txtAdd2.Margin = New System.Windows.Forms.Padding(4)
        Me.txtAdd2.Name = "txtAdd2"
        Me.txtAdd2.Size = New System.Drawing.Size(334, 22)
        Me.txtAdd2.TabIndex = 15
        Me.txtAdd2.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtAdd2.TextControl = ""
        Me.txtAdd2.TextDecimalLen = 2
        Me.txtAdd2.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtAdd2.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtAdd2.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtAdd2.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtAdd2.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtAdd2.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtAdd2.TextMaxLength = 49
        Me.txtAdd2.TextPasswordChar = Nothing
        '
        'txtAdd1
        '
        Me.txtAdd1.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtAdd1.Location = New System.Drawing.Point(117, 10)
        Me.txtAdd1.Margin = New System.Windows.Forms.Padding(4)
        Me.txtAdd1.Name = "txtAdd1"
        Me.txtAdd1.Size = New System.Drawing.Size(334, 22)
        Me.txtAdd1.TabIndex = 14
        Me.txtAdd1.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtAdd1.TextControl = ""
        Me.txtAdd1.TextDecimalLen = 2
        Me.txtAdd1.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtAdd1.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtAdd1.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtAdd1.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtAdd1.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtAdd1.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtAdd1.TextMaxLength = 49
        Me.txtAdd1.TextPasswordChar = Nothing
        '
        'txtTypeDealer
        '
        Me.txtTypeDealer.BlockMasterType_CodeAllocate = 0
        Me.txtTypeDealer.ListBinMC_CodeAllocate = 201
        Me.txtTypeDealer.ListLoadType = CybeVia.ListLoadType.DealerType
        Me.txtTypeDealer.ListParameterGrpCode_CodeAllocate = -1
        Me.txtTypeDealer.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.txtTypeDealer.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.txtTypeDealer.Location = New System.Drawing.Point(133, 79)
        Me.txtTypeDealer.Margin = New System.Windows.Forms.Padding(4)
        Me.txtTypeDealer.Name = "txtTypeDealer"
        Me.txtTypeDealer.Size = New System.Drawing.Size(270, 22)
        Me.txtTypeDealer.TabIndex = 48
        Me.txtTypeDealer.TextControl = "Un-Registered"
        Me.txtTypeDealer.TextGridListName = ""
        Me.txtTypeDealer.TextListBefore = ""
        Me.txtTypeDealer.TextListHeight = 114
        Me.txtTypeDealer.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtTypeDealer.TextListValid = CybeVia.TextListValid.ValidTrue
        '
        'txtFSSAINo
        '
        Me.txtFSSAINo.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtFSSAINo.Location = New System.Drawing.Point(133, 333)
        Me.txtFSSAINo.Margin = New System.Windows.Forms.Padding(4)
        Me.txtFSSAINo.Name = "txtFSSAINo"
        Me.txtFSSAINo.Size = New System.Drawing.Size(270, 24)
        Me.txtFSSAINo.TabIndex = 59
        Me.txtFSSAINo.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtFSSAINo.TextControl = ""
        Me.txtFSSAINo.TextDecimalLen = 2
        Me.txtFSSAINo.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtFSSAINo.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtFSSAINo.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtFSSAINo.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtFSSAINo.TextLoadType = CybeVia.TextLoadType.UpperCase
        Me.txtFSSAINo.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtFSSAINo.TextMaxLength = 20
        Me.txtFSSAINo.TextPasswordChar = Nothing
        '
        'txtDefPurType
        '
        Me.txtDefPurType.BlockMasterType_CodeAllocate = 0
        Me.txtDefPurType.ListBinMC_CodeAllocate = 201
        Me.txtDefPurType.ListLoadType = CybeVia.ListLoadType.Purc_Type
        Me.txtDefPurType.ListParameterGrpCode_CodeAllocate = -1
        Me.txtDefPurType.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.txtDefPurType.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.txtDefPurType.Location = New System.Drawing.Point(796, 7)
        Me.txtDefPurType.Margin = New System.Windows.Forms.Padding(4)
        Me.txtDefPurType.Name = "txtDefPurType"
        Me.txtDefPurType.Size = New System.Drawing.Size(182, 26)
        Me.txtDefPurType.TabIndex = 66
        Me.txtDefPurType.TextControl = ""
        Me.txtDefPurType.TextGridListName = ""
        Me.txtDefPurType.TextListBefore = ""
        Me.txtDefPurType.TextListHeight = 114
        Me.txtDefPurType.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtDefPurType.TextListValid = CybeVia.TextListValid.ValidTrue
        Me.txtDefPurType.Visible = False
        '
        'txtPan
        '
        Me.txtPan.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtPan.Location = New System.Drawing.Point(579, 78)
        Me.txtPan.Margin = New System.Windows.Forms.Padding(2)
        Me.txtPan.Name = "txtPan"
        Me.txtPan.Size = New System.Drawing.Size(182, 23)
        Me.txtPan.TabIndex = 68
        Me.txtPan.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtPan.TextControl = ""
        Me.txtPan.TextDecimalLen = 2
        Me.txtPan.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtPan.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtPan.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtPan.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtPan.TextLoadType = CybeVia.TextLoadType.UpperCase
        Me.txtPan.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtPan.TextMaxLength = 50
        Me.txtPan.TextPasswordChar = Nothing
        '
        'txtWard
        '
        Me.txtWard.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtWard.Location = New System.Drawing.Point(809, 76)
        Me.txtWard.Margin = New System.Windows.Forms.Padding(2)
        Me.txtWard.Name = "txtWard"
        Me.txtWard.Size = New System.Drawing.Size(175, 23)
        Me.txtWard.TabIndex = 69
        Me.txtWard.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtWard.TextControl = ""
        Me.txtWard.TextDecimalLen = 2
        Me.txtWard.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtWard.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtWard.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtWard.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtWard.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtWard.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtWard.TextMaxLength = 15
        Me.txtWard.TextPasswordChar = Nothing
        '
        'txtPartyDrug1
        '
        Me.txtPartyDrug1.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtPartyDrug1.Location = New System.Drawing.Point(580, 179)
        Me.txtPartyDrug1.Margin = New System.Windows.Forms.Padding(4)
        Me.txtPartyDrug1.Name = "txtPartyDrug1"
        Me.txtPartyDrug1.Size = New System.Drawing.Size(182, 24)
        Me.txtPartyDrug1.TabIndex = 74
        Me.txtPartyDrug1.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtPartyDrug1.TextControl = ""
        Me.txtPartyDrug1.TextDecimalLen = 2
        Me.txtPartyDrug1.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtPartyDrug1.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtPartyDrug1.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtPartyDrug1.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtPartyDrug1.TextLoadType = CybeVia.TextLoadType.UpperCase
        Me.txtPartyDrug1.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtPartyDrug1.TextMaxLength = 40
        Me.txtPartyDrug1.TextPasswordChar = Nothing
        Me.txtPartyDrug1.Visible = False
        '
        'txtPartyDrug2
        '
        Me.txtPartyDrug2.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtPartyDrug2.Location = New System.Drawing.Point(580, 204)
        Me.txtPartyDrug2.Margin = New System.Windows.Forms.Padding(4)
        Me.txtPartyDrug2.Name = "txtPartyDrug2"
        Me.txtPartyDrug2.Size = New System.Drawing.Size(182, 22)
        Me.txtPartyDrug2.TabIndex = 76
        Me.txtPartyDrug2.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtPartyDrug2.TextControl = ""
        Me.txtPartyDrug2.TextDecimalLen = 2
        Me.txtPartyDrug2.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtPartyDrug2.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtPartyDrug2.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtPartyDrug2.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtPartyDrug2.TextLoadType = CybeVia.TextLoadType.UpperCase
        Me.txtPartyDrug2.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtPartyDrug2.TextMaxLength = 40
        Me.txtPartyDrug2.TextPasswordChar = Nothing
        Me.txtPartyDrug2.Visible = False
        '
        'txtScrappedvalue
        '
        Me.txtScrappedvalue.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtScrappedvalue.Location = New System.Drawing.Point(830, 314)
        Me.txtScrappedvalue.Margin = New System.Windows.Forms.Padding(12, 9, 12, 9)
        Me.txtScrappedvalue.Name = "txtScrappedvalue"
        Me.txtScrappedvalue.Size = New System.Drawing.Size(115, 22)
        Me.txtScrappedvalue.TabIndex = 85
        Me.txtScrappedvalue.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtScrappedvalue.TextControl = "0.00"
        Me.txtScrappedvalue.TextDecimalLen = 2
        Me.txtScrappedvalue.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtScrappedvalue.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtScrappedvalue.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtScrappedvalue.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtScrappedvalue.TextLoadType = CybeVia.TextLoadType.NumbericDeci
        Me.txtScrappedvalue.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtScrappedvalue.TextMaxLength = 6
        Me.txtScrappedvalue.TextPasswordChar = Nothing
        Me.txtScrappedvalue.Visible = False
        '
        'txtLifeInYear
        '
        Me.txtLifeInYear.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtLifeInYear.Location = New System.Drawing.Point(560, 290)
        Me.txtLifeInYear.Margin = New System.Windows.Forms.Padding(10, 8, 10, 8)
        Me.txtLifeInYear.Name = "txtLifeInYear"
        Me.txtLifeInYear.Size = New System.Drawing.Size(82, 22)
        Me.txtLifeInYear.TabIndex = 82
        Me.txtLifeInYear.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtLifeInYear.TextControl = "0.00"
        Me.txtLifeInYear.TextDecimalLen = 2
        Me.txtLifeInYear.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtLifeInYear.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtLifeInYear.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtLifeInYear.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtLifeInYear.TextLoadType = CybeVia.TextLoadType.NumbericDeci
        Me.txtLifeInYear.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtLifeInYear.TextMaxLength = 6
        Me.txtLifeInYear.TextPasswordChar = Nothing
        Me.txtLifeInYear.Visible = False
        '
        'txtPurchaseDate
        '
        Me.txtPurchaseDate.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtPurchaseDate.Location = New System.Drawing.Point(830, 289)
        Me.txtPurchaseDate.Margin = New System.Windows.Forms.Padding(4)
        Me.txtPurchaseDate.Name = "txtPurchaseDate"
        Me.txtPurchaseDate.Size = New System.Drawing.Size(129, 21)
        Me.txtPurchaseDate.TabIndex = 83
        Me.txtPurchaseDate.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtPurchaseDate.TextControl = "04-01-2018"
        Me.txtPurchaseDate.TextDecimalLen = 2
        Me.txtPurchaseDate.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtPurchaseDate.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateAnyYear
        Me.txtPurchaseDate.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtPurchaseDate.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtPurchaseDate.TextLoadType = CybeVia.TextLoadType.DateText
        Me.txtPurchaseDate.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtPurchaseDate.TextMaxLength = 0
        Me.txtPurchaseDate.TextPasswordChar = Nothing
        Me.txtPurchaseDate.Visible = False
        '
        'txtOriginalCost
        '
        Me.txtOriginalCost.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtOriginalCost.Location = New System.Drawing.Point(830, 264)
        Me.txtOriginalCost.Margin = New System.Windows.Forms.Padding(10, 8, 10, 8)
        Me.txtOriginalCost.Name = "txtOriginalCost"
        Me.txtOriginalCost.Size = New System.Drawing.Size(100, 22)
        Me.txtOriginalCost.TabIndex = 81
        Me.txtOriginalCost.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtOriginalCost.TextControl = "0.00"
        Me.txtOriginalCost.TextDecimalLen = 2
        Me.txtOriginalCost.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtOriginalCost.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtOriginalCost.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtOriginalCost.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtOriginalCost.TextLoadType = CybeVia.TextLoadType.NumbericDeci
        Me.txtOriginalCost.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtOriginalCost.TextMaxLength = 6
        Me.txtOriginalCost.TextPasswordChar = Nothing
        Me.txtOriginalCost.Visible = False
        '
        'txtClassification
        '
        Me.txtClassification.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtClassification.Location = New System.Drawing.Point(555, 265)
        Me.txtClassification.Margin = New System.Windows.Forms.Padding(9, 7, 9, 7)
        Me.txtClassification.Name = "txtClassification"
        Me.txtClassification.Size = New System.Drawing.Size(160, 22)
        Me.txtClassification.TabIndex = 80
        Me.txtClassification.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtClassification.TextControl = ""
        Me.txtClassification.TextDecimalLen = 2
        Me.txtClassification.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtClassification.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtClassification.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtClassification.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtClassification.TextLoadType = CybeVia.TextLoadType.NormalCase
        Me.txtClassification.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtClassification.TextMaxLength = 50
        Me.txtClassification.TextPasswordChar = Nothing
        Me.txtClassification.Visible = False
        '
        'txtTDSTCSApplicable
        '
        Me.txtTDSTCSApplicable.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtTDSTCSApplicable.Location = New System.Drawing.Point(579, 104)
        Me.txtTDSTCSApplicable.Margin = New System.Windows.Forms.Padding(4)
        Me.txtTDSTCSApplicable.Name = "txtTDSTCSApplicable"
        Me.txtTDSTCSApplicable.Size = New System.Drawing.Size(22, 22)
        Me.txtTDSTCSApplicable.TabIndex = 70
        Me.txtTDSTCSApplicable.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtTDSTCSApplicable.TextControl = "N"
        Me.txtTDSTCSApplicable.TextDecimalLen = 2
        Me.txtTDSTCSApplicable.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtTDSTCSApplicable.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtTDSTCSApplicable.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtTDSTCSApplicable.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtTDSTCSApplicable.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtTDSTCSApplicable.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtTDSTCSApplicable.TextMaxLength = 0
        Me.txtTDSTCSApplicable.TextPasswordChar = Nothing
        '
        'txtExpiryDate1
        '
        Me.txtExpiryDate1.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtExpiryDate1.Location = New System.Drawing.Point(858, 179)
        Me.txtExpiryDate1.Margin = New System.Windows.Forms.Padding(4)
        Me.txtExpiryDate1.Name = "txtExpiryDate1"
        Me.txtExpiryDate1.Size = New System.Drawing.Size(111, 22)
        Me.txtExpiryDate1.TabIndex = 75
        Me.txtExpiryDate1.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtExpiryDate1.TextControl = "04-01-2018"
        Me.txtExpiryDate1.TextDecimalLen = 2
        Me.txtExpiryDate1.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtExpiryDate1.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateAnyYear
        Me.txtExpiryDate1.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtExpiryDate1.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtExpiryDate1.TextLoadType = CybeVia.TextLoadType.DateText
        Me.txtExpiryDate1.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtExpiryDate1.TextMaxLength = 0
        Me.txtExpiryDate1.TextPasswordChar = Nothing
        Me.txtExpiryDate1.Visible = False
        '
        'txtExpiryDate2
        '
        Me.txtExpiryDate2.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtExpiryDate2.Location = New System.Drawing.Point(858, 204)
        Me.txtExpiryDate2.Margin = New System.Windows.Forms.Padding(4)
        Me.txtExpiryDate2.Name = "txtExpiryDate2"
        Me.txtExpiryDate2.Size = New System.Drawing.Size(111, 22)
        Me.txtExpiryDate2.TabIndex = 77
        Me.txtExpiryDate2.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtExpiryDate2.TextControl = "04-01-2018"
        Me.txtExpiryDate2.TextDecimalLen = 2
        Me.txtExpiryDate2.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtExpiryDate2.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateAnyYear
        Me.txtExpiryDate2.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtExpiryDate2.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtExpiryDate2.TextLoadType = CybeVia.TextLoadType.DateText
        Me.txtExpiryDate2.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtExpiryDate2.TextMaxLength = 0
        Me.txtExpiryDate2.TextPasswordChar = Nothing
        Me.txtExpiryDate2.Visible = False
        '
        'txtRateDep1
        '
        Me.txtRateDep1.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtRateDep1.Location = New System.Drawing.Point(560, 237)
        Me.txtRateDep1.Margin = New System.Windows.Forms.Padding(8, 6, 8, 6)
        Me.txtRateDep1.Name = "txtRateDep1"
        Me.txtRateDep1.Size = New System.Drawing.Size(81, 22)
        Me.txtRateDep1.TabIndex = 78
        Me.txtRateDep1.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtRateDep1.TextControl = "0.00"
        Me.txtRateDep1.TextDecimalLen = 2
        Me.txtRateDep1.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtRateDep1.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtRateDep1.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtRateDep1.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtRateDep1.TextLoadType = CybeVia.TextLoadType.NumbericDeci
        Me.txtRateDep1.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtRateDep1.TextMaxLength = 6
        Me.txtRateDep1.TextPasswordChar = Nothing
        Me.txtRateDep1.Visible = False
        '
        'txtRateDep2
        '
        Me.txtRateDep2.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtRateDep2.Location = New System.Drawing.Point(830, 237)
        Me.txtRateDep2.Margin = New System.Windows.Forms.Padding(8, 6, 8, 6)
        Me.txtRateDep2.Name = "txtRateDep2"
        Me.txtRateDep2.Size = New System.Drawing.Size(102, 22)
        Me.txtRateDep2.TabIndex = 79
        Me.txtRateDep2.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtRateDep2.TextControl = "0.00"
        Me.txtRateDep2.TextDecimalLen = 2
        Me.txtRateDep2.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtRateDep2.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtRateDep2.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtRateDep2.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtRateDep2.TextLoadType = CybeVia.TextLoadType.NumbericDeci
        Me.txtRateDep2.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtRateDep2.TextMaxLength = 6
        Me.txtRateDep2.TextPasswordChar = Nothing
        Me.txtRateDep2.Visible = False
        '
        'txtCompAct
        '
        Me.txtCompAct.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtCompAct.Location = New System.Drawing.Point(561, 317)
        Me.txtCompAct.Margin = New System.Windows.Forms.Padding(8, 6, 8, 6)
        Me.txtCompAct.Name = "txtCompAct"
        Me.txtCompAct.Size = New System.Drawing.Size(125, 22)
        Me.txtCompAct.TabIndex = 84
        Me.txtCompAct.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtCompAct.TextControl = "0.00"
        Me.txtCompAct.TextDecimalLen = 2
        Me.txtCompAct.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtCompAct.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtCompAct.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtCompAct.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtCompAct.TextLoadType = CybeVia.TextLoadType.NumbericDeci
        Me.txtCompAct.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtCompAct.TextMaxLength = 16
        Me.txtCompAct.TextPasswordChar = Nothing
        Me.txtCompAct.Visible = False
        '
        'txtDefSaleType
        '
        Me.txtDefSaleType.BlockMasterType_CodeAllocate = 0
        Me.txtDefSaleType.ListBinMC_CodeAllocate = 201
        Me.txtDefSaleType.ListLoadType = CybeVia.ListLoadType.Sale_Type
        Me.txtDefSaleType.ListParameterGrpCode_CodeAllocate = -1
        Me.txtDefSaleType.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.txtDefSaleType.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.txtDefSaleType.Location = New System.Drawing.Point(310, 7)
        Me.txtDefSaleType.Margin = New System.Windows.Forms.Padding(4)
        Me.txtDefSaleType.Name = "txtDefSaleType"
        Me.txtDefSaleType.Size = New System.Drawing.Size(183, 26)
        Me.txtDefSaleType.TabIndex = 46
        Me.txtDefSaleType.TextControl = ""
        Me.txtDefSaleType.TextGridListName = ""
        Me.txtDefSaleType.TextListBefore = ""
        Me.txtDefSaleType.TextListHeight = 114
        Me.txtDefSaleType.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtDefSaleType.TextListValid = CybeVia.TextListValid.ValidTrue
        Me.txtDefSaleType.Visible = False
        '
        'txtGST
        '
        Me.txtGST.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtGST.Location = New System.Drawing.Point(133, 104)
        Me.txtGST.Margin = New System.Windows.Forms.Padding(2)
        Me.txtGST.Name = "txtGST"
        Me.txtGST.Size = New System.Drawing.Size(271, 22)
        Me.txtGST.TabIndex = 49
        Me.txtGST.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtGST.TextControl = ""
        Me.txtGST.TextDecimalLen = 2
        Me.txtGST.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtGST.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtGST.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtGST.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtGST.TextLoadType = CybeVia.TextLoadType.UpperCase
        Me.txtGST.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtGST.TextMaxLength = 50
        Me.txtGST.TextPasswordChar = Nothing
        '
        'txtCSTTINNo
        '
        Me.txtCSTTINNo.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtCSTTINNo.Location = New System.Drawing.Point(133, 152)
        Me.txtCSTTINNo.Margin = New System.Windows.Forms.Padding(2)
        Me.txtCSTTINNo.Name = "txtCSTTINNo"
        Me.txtCSTTINNo.Size = New System.Drawing.Size(271, 22)
        Me.txtCSTTINNo.TabIndex = 51
        Me.txtCSTTINNo.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtCSTTINNo.TextControl = ""
        Me.txtCSTTINNo.TextDecimalLen = 2
        Me.txtCSTTINNo.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtCSTTINNo.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtCSTTINNo.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtCSTTINNo.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtCSTTINNo.TextLoadType = CybeVia.TextLoadType.UpperCase
        Me.txtCSTTINNo.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtCSTTINNo.TextMaxLength = 50
        Me.txtCSTTINNo.TextPasswordChar = Nothing
        '
        'txtAadhar
        '
        Me.txtAadhar.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtAadhar.Location = New System.Drawing.Point(133, 177)
        Me.txtAadhar.Margin = New System.Windows.Forms.Padding(2)
        Me.txtAadhar.Name = "txtAadhar"
        Me.txtAadhar.Size = New System.Drawing.Size(271, 22)
        Me.txtAadhar.TabIndex = 52
        Me.txtAadhar.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtAadhar.TextControl = ""
        Me.txtAadhar.TextDecimalLen = 2
        Me.txtAadhar.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtAadhar.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtAadhar.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtAadhar.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtAadhar.TextLoadType = CybeVia.TextLoadType.UpperCase
        Me.txtAadhar.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtAadhar.TextMaxLength = 50
        Me.txtAadhar.TextPasswordChar = Nothing
        '
        'txtITCEligibilty
        '
        Me.txtITCEligibilty.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtITCEligibilty.ListLoadType = CybeVia.ListLoadType.AccDealerType
        Me.txtITCEligibilty.Location = New System.Drawing.Point(259, 230)
        Me.txtITCEligibilty.Margin = New System.Windows.Forms.Padding(6)
        Me.txtITCEligibilty.Name = "txtITCEligibilty"
        Me.txtITCEligibilty.Size = New System.Drawing.Size(144, 23)
        Me.txtITCEligibilty.TabIndex = 55
        Me.txtITCEligibilty.TextControl = ""
        Me.txtITCEligibilty.TextListDefLocke = KPListDefault.TextListDefLock.LockFalse
        Me.txtITCEligibilty.TextListHeight = 114
        '
        'txtGSTCate
        '
        Me.txtGSTCate.BlockMasterType_CodeAllocate = 0
        Me.txtGSTCate.ListBinMC_CodeAllocate = 201
        Me.txtGSTCate.ListLoadType = CybeVia.ListLoadType.TaxCategory
        Me.txtGSTCate.ListParameterGrpCode_CodeAllocate = -1
        Me.txtGSTCate.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.txtGSTCate.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.txtGSTCate.Location = New System.Drawing.Point(133, 255)
        Me.txtGSTCate.Margin = New System.Windows.Forms.Padding(4)
        Me.txtGSTCate.Name = "txtGSTCate"
        Me.txtGSTCate.Size = New System.Drawing.Size(270, 22)
        Me.txtGSTCate.TabIndex = 56
        Me.txtGSTCate.TextControl = ""
        Me.txtGSTCate.TextGridListName = ""
        Me.txtGSTCate.TextListBefore = ""
        Me.txtGSTCate.TextListHeight = 90
        Me.txtGSTCate.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtGSTCate.TextListValid = CybeVia.TextListValid.ValidTrue
        '
        'txtReverse
        '
        Me.txtReverse.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtReverse.ListLoadType = CybeVia.ListLoadType.AccDealerType
        Me.txtReverse.Location = New System.Drawing.Point(133, 280)
        Me.txtReverse.Margin = New System.Windows.Forms.Padding(6)
        Me.txtReverse.Name = "txtReverse"
        Me.txtReverse.Size = New System.Drawing.Size(270, 22)
        Me.txtReverse.TabIndex = 57
        Me.txtReverse.TextControl = ""
        Me.txtReverse.TextListDefLocke = KPListDefault.TextListDefLock.LockFalse
        Me.txtReverse.TextListHeight = 114
        '
        'txtHSNCode
        '
        Me.txtHSNCode.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtHSNCode.Location = New System.Drawing.Point(133, 307)
        Me.txtHSNCode.Margin = New System.Windows.Forms.Padding(4)
        Me.txtHSNCode.Name = "txtHSNCode"
        Me.txtHSNCode.Size = New System.Drawing.Size(269, 22)
        Me.txtHSNCode.TabIndex = 58
        Me.txtHSNCode.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtHSNCode.TextControl = ""
        Me.txtHSNCode.TextDecimalLen = 2
        Me.txtHSNCode.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtHSNCode.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtHSNCode.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtHSNCode.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtHSNCode.TextLoadType = CybeVia.TextLoadType.UpperCase
        Me.txtHSNCode.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtHSNCode.TextMaxLength = 10
        Me.txtHSNCode.TextPasswordChar = Nothing
        '
        'txtSpcDefSale
        '
        Me.txtSpcDefSale.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtSpcDefSale.Location = New System.Drawing.Point(169, 7)
        Me.txtSpcDefSale.Margin = New System.Windows.Forms.Padding(4)
        Me.txtSpcDefSale.Name = "txtSpcDefSale"
        Me.txtSpcDefSale.Size = New System.Drawing.Size(28, 26)
        Me.txtSpcDefSale.TabIndex = 45
        Me.txtSpcDefSale.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtSpcDefSale.TextControl = "N"
        Me.txtSpcDefSale.TextDecimalLen = 2
        Me.txtSpcDefSale.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtSpcDefSale.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtSpcDefSale.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtSpcDefSale.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtSpcDefSale.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtSpcDefSale.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtSpcDefSale.TextMaxLength = 0
        Me.txtSpcDefSale.TextPasswordChar = Nothing
        '
        'txtFrSaleType
        '
        Me.txtFrSaleType.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtFrSaleType.Location = New System.Drawing.Point(169, 35)
        Me.txtFrSaleType.Margin = New System.Windows.Forms.Padding(4)
        Me.txtFrSaleType.Name = "txtFrSaleType"
        Me.txtFrSaleType.Size = New System.Drawing.Size(27, 26)
        Me.txtFrSaleType.TabIndex = 47
        Me.txtFrSaleType.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtFrSaleType.TextControl = "N"
        Me.txtFrSaleType.TextDecimalLen = 2
        Me.txtFrSaleType.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtFrSaleType.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtFrSaleType.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtFrSaleType.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtFrSaleType.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtFrSaleType.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtFrSaleType.TextMaxLength = 0
        Me.txtFrSaleType.TextPasswordChar = Nothing
        '
        'txtIECode
        '
        Me.txtIECode.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtIECode.Location = New System.Drawing.Point(133, 205)
        Me.txtIECode.Margin = New System.Windows.Forms.Padding(2)
        Me.txtIECode.Name = "txtIECode"
        Me.txtIECode.Size = New System.Drawing.Size(271, 22)
        Me.txtIECode.TabIndex = 53
        Me.txtIECode.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtIECode.TextControl = ""
        Me.txtIECode.TextDecimalLen = 2
        Me.txtIECode.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtIECode.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtIECode.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtIECode.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtIECode.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtIECode.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtIECode.TextMaxLength = 50
        Me.txtIECode.TextPasswordChar = Nothing
        Me.txtIECode.Visible = False
        '
        'txtGSTApplicaple
        '
        Me.txtGSTApplicaple.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtGSTApplicaple.Location = New System.Drawing.Point(134, 230)
        Me.txtGSTApplicaple.Margin = New System.Windows.Forms.Padding(9, 8, 9, 8)
        Me.txtGSTApplicaple.Name = "txtGSTApplicaple"
        Me.txtGSTApplicaple.Size = New System.Drawing.Size(25, 22)
        Me.txtGSTApplicaple.TabIndex = 54
        Me.txtGSTApplicaple.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtGSTApplicaple.TextControl = "N"
        Me.txtGSTApplicaple.TextDecimalLen = 2
        Me.txtGSTApplicaple.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtGSTApplicaple.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtGSTApplicaple.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtGSTApplicaple.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtGSTApplicaple.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtGSTApplicaple.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtGSTApplicaple.TextMaxLength = 0
        Me.txtGSTApplicaple.TextPasswordChar = Nothing
        '
        'txtSpcDefPurType
        '
        Me.txtSpcDefPurType.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtSpcDefPurType.Location = New System.Drawing.Point(646, 7)
        Me.txtSpcDefPurType.Margin = New System.Windows.Forms.Padding(4)
        Me.txtSpcDefPurType.Name = "txtSpcDefPurType"
        Me.txtSpcDefPurType.Size = New System.Drawing.Size(25, 22)
        Me.txtSpcDefPurType.TabIndex = 65
        Me.txtSpcDefPurType.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtSpcDefPurType.TextControl = "N"
        Me.txtSpcDefPurType.TextDecimalLen = 2
        Me.txtSpcDefPurType.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtSpcDefPurType.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtSpcDefPurType.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtSpcDefPurType.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtSpcDefPurType.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtSpcDefPurType.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtSpcDefPurType.TextMaxLength = 0
        Me.txtSpcDefPurType.TextPasswordChar = Nothing
        '
        'txtFrzPurType
        '
        Me.txtFrzPurType.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtFrzPurType.Location = New System.Drawing.Point(647, 35)
        Me.txtFrzPurType.Margin = New System.Windows.Forms.Padding(4)
        Me.txtFrzPurType.Name = "txtFrzPurType"
        Me.txtFrzPurType.Size = New System.Drawing.Size(22, 22)
        Me.txtFrzPurType.TabIndex = 67
        Me.txtFrzPurType.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtFrzPurType.TextControl = "N"
        Me.txtFrzPurType.TextDecimalLen = 2
        Me.txtFrzPurType.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtFrzPurType.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtFrzPurType.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtFrzPurType.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtFrzPurType.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtFrzPurType.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtFrzPurType.TextMaxLength = 0
        Me.txtFrzPurType.TextPasswordChar = Nothing
        '
        'KpGroup2
        '
        Me.KpGroup2.Location = New System.Drawing.Point(403, 221)
        Me.KpGroup2.Margin = New System.Windows.Forms.Padding(4)
        Me.KpGroup2.Name = "KpGroup2"
        Me.KpGroup2.Size = New System.Drawing.Size(575, 137)
        Me.KpGroup2.TabIndex = 15180
        Me.KpGroup2.TextControl = ""
        '
        'txtItemCategory
        '
        Me.txtItemCategory.BlockMasterType_CodeAllocate = 0
        Me.txtItemCategory.ListBinMC_CodeAllocate = 201
        Me.txtItemCategory.ListLoadType = CybeVia.ListLoadType.ItemCategoryBoth
        Me.txtItemCategory.ListParameterGrpCode_CodeAllocate = -1
        Me.txtItemCategory.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.txtItemCategory.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.txtItemCategory.Location = New System.Drawing.Point(791, 243)
        Me.txtItemCategory.Margin = New System.Windows.Forms.Padding(4)
        Me.txtItemCategory.Name = "txtItemCategory"
        Me.txtItemCategory.Size = New System.Drawing.Size(170, 22)
        Me.txtItemCategory.TabIndex = 100
        Me.txtItemCategory.TextControl = ""
        Me.txtItemCategory.TextGridListName = ""
        Me.txtItemCategory.TextListBefore = ""
        Me.txtItemCategory.TextListHeight = 114
        Me.txtItemCategory.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtItemCategory.TextListValid = CybeVia.TextListValid.ValidTrue
        Me.txtItemCategory.Visible = False
        '
        'txtEnableItemCategory
        '
        Me.txtEnableItemCategory.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtEnableItemCategory.Location = New System.Drawing.Point(760, 243)
        Me.txtEnableItemCategory.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.txtEnableItemCategory.Name = "txtEnableItemCategory"
        Me.txtEnableItemCategory.Size = New System.Drawing.Size(22, 22)
        Me.txtEnableItemCategory.TabIndex = 99
        Me.txtEnableItemCategory.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtEnableItemCategory.TextControl = "N"
        Me.txtEnableItemCategory.TextDecimalLen = 2
        Me.txtEnableItemCategory.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtEnableItemCategory.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtEnableItemCategory.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtEnableItemCategory.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtEnableItemCategory.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtEnableItemCategory.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtEnableItemCategory.TextMaxLength = 0
        Me.txtEnableItemCategory.TextPasswordChar = Nothing
        Me.txtEnableItemCategory.Visible = False
        '
        'txtSpCalConfig
        '
        Me.txtSpCalConfig.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtSpCalConfig.Location = New System.Drawing.Point(761, 214)
        Me.txtSpCalConfig.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.txtSpCalConfig.Name = "txtSpCalConfig"
        Me.txtSpCalConfig.Size = New System.Drawing.Size(22, 22)
        Me.txtSpCalConfig.TabIndex = 98
        Me.txtSpCalConfig.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtSpCalConfig.TextControl = "N"
        Me.txtSpCalConfig.TextDecimalLen = 2
        Me.txtSpCalConfig.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtSpCalConfig.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtSpCalConfig.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtSpCalConfig.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtSpCalConfig.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtSpCalConfig.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtSpCalConfig.TextMaxLength = 0
        Me.txtSpCalConfig.TextPasswordChar = Nothing
        '
        'txtTagSalesPList
        '
        Me.txtTagSalesPList.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTagSalesPList.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.txtTagSalesPList.Location = New System.Drawing.Point(213, 141)
        Me.txtTagSalesPList.Name = "txtTagSalesPList"
        Me.txtTagSalesPList.Size = New System.Drawing.Size(209, 22)
        Me.txtTagSalesPList.TabIndex = 81
        Me.txtTagSalesPList.TextControl = ""
        Me.txtTagSalesPList.TextListDefLocke = KPListDefault.TextListDefLock.LockFalse
        Me.txtTagSalesPList.TextListHeight = 114
        Me.txtTagSalesPList.Visible = False
        '
        'txtTagPurchasePList
        '
        Me.txtTagPurchasePList.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTagPurchasePList.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.txtTagPurchasePList.Location = New System.Drawing.Point(214, 167)
        Me.txtTagPurchasePList.Name = "txtTagPurchasePList"
        Me.txtTagPurchasePList.Size = New System.Drawing.Size(209, 24)
        Me.txtTagPurchasePList.TabIndex = 82
        Me.txtTagPurchasePList.TextControl = ""
        Me.txtTagPurchasePList.TextListDefLocke = KPListDefault.TextListDefLock.LockFalse
        Me.txtTagPurchasePList.TextListHeight = 114
        Me.txtTagPurchasePList.Visible = False
        '
        'txtSerialNoSalePrice
        '
        Me.txtSerialNoSalePrice.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSerialNoSalePrice.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.txtSerialNoSalePrice.Location = New System.Drawing.Point(213, 194)
        Me.txtSerialNoSalePrice.Name = "txtSerialNoSalePrice"
        Me.txtSerialNoSalePrice.Size = New System.Drawing.Size(209, 22)
        Me.txtSerialNoSalePrice.TabIndex = 83
        Me.txtSerialNoSalePrice.TextControl = ""
        Me.txtSerialNoSalePrice.TextListDefLocke = KPListDefault.TextListDefLock.LockFalse
        Me.txtSerialNoSalePrice.TextListHeight = 114
        Me.txtSerialNoSalePrice.Visible = False
        '
        'txtBatchSalePrice
        '
        Me.txtBatchSalePrice.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtBatchSalePrice.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.txtBatchSalePrice.Location = New System.Drawing.Point(213, 219)
        Me.txtBatchSalePrice.Name = "txtBatchSalePrice"
        Me.txtBatchSalePrice.Size = New System.Drawing.Size(209, 22)
        Me.txtBatchSalePrice.TabIndex = 84
        Me.txtBatchSalePrice.TextControl = ""
        Me.txtBatchSalePrice.TextListDefLocke = KPListDefault.TextListDefLock.LockFalse
        Me.txtBatchSalePrice.TextListHeight = 114
        Me.txtBatchSalePrice.Visible = False
        '
        'txtParameterSalePrice
        '
        Me.txtParameterSalePrice.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtParameterSalePrice.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.txtParameterSalePrice.Location = New System.Drawing.Point(213, 245)
        Me.txtParameterSalePrice.Name = "txtParameterSalePrice"
        Me.txtParameterSalePrice.Size = New System.Drawing.Size(209, 22)
        Me.txtParameterSalePrice.TabIndex = 85
        Me.txtParameterSalePrice.TextControl = ""
        Me.txtParameterSalePrice.TextListDefLocke = KPListDefault.TextListDefLock.LockFalse
        Me.txtParameterSalePrice.TextListHeight = 114
        Me.txtParameterSalePrice.Visible = False
        '
        'txtMRPSalePrice
        '
        Me.txtMRPSalePrice.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMRPSalePrice.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.txtMRPSalePrice.Location = New System.Drawing.Point(213, 272)
        Me.txtMRPSalePrice.Name = "txtMRPSalePrice"
        Me.txtMRPSalePrice.Size = New System.Drawing.Size(209, 22)
        Me.txtMRPSalePrice.TabIndex = 86
        Me.txtMRPSalePrice.TextControl = ""
        Me.txtMRPSalePrice.TextListDefLocke = KPListDefault.TextListDefLock.LockFalse
        Me.txtMRPSalePrice.TextListHeight = 114
        Me.txtMRPSalePrice.Visible = False
        '
        'txtBundleSalePrice
        '
        Me.txtBundleSalePrice.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtBundleSalePrice.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.txtBundleSalePrice.Location = New System.Drawing.Point(213, 299)
        Me.txtBundleSalePrice.Name = "txtBundleSalePrice"
        Me.txtBundleSalePrice.Size = New System.Drawing.Size(209, 22)
        Me.txtBundleSalePrice.TabIndex = 87
        Me.txtBundleSalePrice.TextControl = ""
        Me.txtBundleSalePrice.TextListDefLocke = KPListDefault.TextListDefLock.LockFalse
        Me.txtBundleSalePrice.TextListHeight = 114
        Me.txtBundleSalePrice.Visible = False
        '
        'tempPurchaseSaleprice
        '
        Me.tempPurchaseSaleprice.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tempPurchaseSaleprice.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.tempPurchaseSaleprice.Location = New System.Drawing.Point(428, 171)
        Me.tempPurchaseSaleprice.Name = "tempPurchaseSaleprice"
        Me.tempPurchaseSaleprice.Size = New System.Drawing.Size(66, 22)
        Me.tempPurchaseSaleprice.TabIndex = 15196
        Me.tempPurchaseSaleprice.TextControl = ""
        Me.tempPurchaseSaleprice.TextListDefLocke = KPListDefault.TextListDefLock.LockFalse
        Me.tempPurchaseSaleprice.TextListHeight = 114
        Me.tempPurchaseSaleprice.Visible = False
        '
        'tempBundleSalePrice
        '
        Me.tempBundleSalePrice.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tempBundleSalePrice.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.tempBundleSalePrice.Location = New System.Drawing.Point(428, 303)
        Me.tempBundleSalePrice.Name = "tempBundleSalePrice"
        Me.tempBundleSalePrice.Size = New System.Drawing.Size(66, 22)
        Me.tempBundleSalePrice.TabIndex = 15195
        Me.tempBundleSalePrice.TextControl = ""
        Me.tempBundleSalePrice.TextListDefLocke = KPListDefault.TextListDefLock.LockFalse
        Me.tempBundleSalePrice.TextListHeight = 114
        Me.tempBundleSalePrice.Visible = False
        '
        'tempMrpSalePrice
        '
        Me.tempMrpSalePrice.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tempMrpSalePrice.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.tempMrpSalePrice.Location = New System.Drawing.Point(428, 275)
        Me.tempMrpSalePrice.Name = "tempMrpSalePrice"
    End Sub

End Class
