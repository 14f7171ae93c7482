Partial Class frmStandardPrintDesign
    Inherits System.Windows.Forms.Form
#Region " Windows Form Designer generated code "

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponentPart7()
        Me.txtPrintReceiver.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtPrintReceiver.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtPrintReceiver.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtPrintReceiver.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtPrintReceiver.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtPrintReceiver.TextMaxLength = 0
        Me.txtPrintReceiver.TextPasswordChar = Nothing
        '
        'txtFooterLogoWidth5
        '
        txtFooterLogoWidth5.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtFooterLogoWidth5.Location = New System.Drawing.Point(715, 485)
        Me.txtFooterLogoWidth5.Name = "txtFooterLogoWidth5"
        Me.txtFooterLogoWidth5.Size = New System.Drawing.Size(61, 24)
        Me.txtFooterLogoWidth5.TabIndex = 62
        Me.txtFooterLogoWidth5.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtFooterLogoWidth5.TextControl = "0.00"
        Me.txtFooterLogoWidth5.TextDecimalLen = 2
        Me.txtFooterLogoWidth5.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtFooterLogoWidth5.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtFooterLogoWidth5.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtFooterLogoWidth5.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtFooterLogoWidth5.TextLoadType = CybeVia.TextLoadType.NumbericDeci
        Me.txtFooterLogoWidth5.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtFooterLogoWidth5.TextMaxLength = 0
        Me.txtFooterLogoWidth5.TextPasswordChar = Nothing
        Me.txtFooterLogoWidth5.Visible = False
        '
        'txtFooterLogoHeight4
        '
        txtFooterLogoHeight4.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtFooterLogoHeight4.Location = New System.Drawing.Point(595, 460)
        Me.txtFooterLogoHeight4.Name = "txtFooterLogoHeight4"
        Me.txtFooterLogoHeight4.Size = New System.Drawing.Size(61, 24)
        Me.txtFooterLogoHeight4.TabIndex = 55
        Me.txtFooterLogoHeight4.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtFooterLogoHeight4.TextControl = "0.00"
        Me.txtFooterLogoHeight4.TextDecimalLen = 2
        Me.txtFooterLogoHeight4.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtFooterLogoHeight4.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtFooterLogoHeight4.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtFooterLogoHeight4.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtFooterLogoHeight4.TextLoadType = CybeVia.TextLoadType.NumbericDeci
        Me.txtFooterLogoHeight4.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtFooterLogoHeight4.TextMaxLength = 0
        Me.txtFooterLogoHeight4.TextPasswordChar = Nothing
        Me.txtFooterLogoHeight4.Visible = False
        '
        'txtFooterLogoWidth4
        '
        txtFooterLogoWidth4.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtFooterLogoWidth4.Location = New System.Drawing.Point(715, 460)
        Me.txtFooterLogoWidth4.Name = "txtFooterLogoWidth4"
        Me.txtFooterLogoWidth4.Size = New System.Drawing.Size(61, 24)
        Me.txtFooterLogoWidth4.TabIndex = 56
        Me.txtFooterLogoWidth4.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtFooterLogoWidth4.TextControl = "0.00"
        Me.txtFooterLogoWidth4.TextDecimalLen = 2
        Me.txtFooterLogoWidth4.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtFooterLogoWidth4.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtFooterLogoWidth4.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtFooterLogoWidth4.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtFooterLogoWidth4.TextLoadType = CybeVia.TextLoadType.NumbericDeci
        Me.txtFooterLogoWidth4.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtFooterLogoWidth4.TextMaxLength = 0
        Me.txtFooterLogoWidth4.TextPasswordChar = Nothing
        Me.txtFooterLogoWidth4.Visible = False
        '
        'txtFooterLogoHeight3
        '
        txtFooterLogoHeight3.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtFooterLogoHeight3.Location = New System.Drawing.Point(595, 436)
        Me.txtFooterLogoHeight3.Name = "txtFooterLogoHeight3"
        Me.txtFooterLogoHeight3.Size = New System.Drawing.Size(61, 24)
        Me.txtFooterLogoHeight3.TabIndex = 49
        Me.txtFooterLogoHeight3.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtFooterLogoHeight3.TextControl = "0.00"
        Me.txtFooterLogoHeight3.TextDecimalLen = 2
        Me.txtFooterLogoHeight3.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtFooterLogoHeight3.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtFooterLogoHeight3.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtFooterLogoHeight3.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtFooterLogoHeight3.TextLoadType = CybeVia.TextLoadType.NumbericDeci
        Me.txtFooterLogoHeight3.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtFooterLogoHeight3.TextMaxLength = 0
        Me.txtFooterLogoHeight3.TextPasswordChar = Nothing
        Me.txtFooterLogoHeight3.Visible = False
        '
        'txtFooterLogoWidth3
        '
        txtFooterLogoWidth3.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtFooterLogoWidth3.Location = New System.Drawing.Point(715, 436)
        Me.txtFooterLogoWidth3.Name = "txtFooterLogoWidth3"
        Me.txtFooterLogoWidth3.Size = New System.Drawing.Size(61, 24)
        Me.txtFooterLogoWidth3.TabIndex = 50
        Me.txtFooterLogoWidth3.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtFooterLogoWidth3.TextControl = "0.00"
        Me.txtFooterLogoWidth3.TextDecimalLen = 2
        Me.txtFooterLogoWidth3.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtFooterLogoWidth3.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtFooterLogoWidth3.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtFooterLogoWidth3.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtFooterLogoWidth3.TextLoadType = CybeVia.TextLoadType.NumbericDeci
        Me.txtFooterLogoWidth3.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtFooterLogoWidth3.TextMaxLength = 0
        Me.txtFooterLogoWidth3.TextPasswordChar = Nothing
        Me.txtFooterLogoWidth3.Visible = False
        '
        'txtFooterLogoHeight5
        '
        txtFooterLogoHeight5.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtFooterLogoHeight5.Location = New System.Drawing.Point(595, 485)
        Me.txtFooterLogoHeight5.Name = "txtFooterLogoHeight5"
        Me.txtFooterLogoHeight5.Size = New System.Drawing.Size(61, 24)
        Me.txtFooterLogoHeight5.TabIndex = 61
        Me.txtFooterLogoHeight5.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtFooterLogoHeight5.TextControl = "0.00"
        Me.txtFooterLogoHeight5.TextDecimalLen = 2
        Me.txtFooterLogoHeight5.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtFooterLogoHeight5.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtFooterLogoHeight5.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtFooterLogoHeight5.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtFooterLogoHeight5.TextLoadType = CybeVia.TextLoadType.NumbericDeci
        Me.txtFooterLogoHeight5.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtFooterLogoHeight5.TextMaxLength = 0
        Me.txtFooterLogoHeight5.TextPasswordChar = Nothing
        Me.txtFooterLogoHeight5.Visible = False
        '
        'txtFooterLogoWidth2
        '
        txtFooterLogoWidth2.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtFooterLogoWidth2.Location = New System.Drawing.Point(715, 412)
        Me.txtFooterLogoWidth2.Name = "txtFooterLogoWidth2"
        Me.txtFooterLogoWidth2.Size = New System.Drawing.Size(61, 24)
        Me.txtFooterLogoWidth2.TabIndex = 44
        Me.txtFooterLogoWidth2.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtFooterLogoWidth2.TextControl = "0.00"
        Me.txtFooterLogoWidth2.TextDecimalLen = 2
        Me.txtFooterLogoWidth2.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtFooterLogoWidth2.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtFooterLogoWidth2.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtFooterLogoWidth2.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtFooterLogoWidth2.TextLoadType = CybeVia.TextLoadType.NumbericDeci
        Me.txtFooterLogoWidth2.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtFooterLogoWidth2.TextMaxLength = 0
        Me.txtFooterLogoWidth2.TextPasswordChar = Nothing
        Me.txtFooterLogoWidth2.Visible = False
        '
        'txtFooterLogoHeight2
        '
        txtFooterLogoHeight2.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtFooterLogoHeight2.Location = New System.Drawing.Point(595, 412)
        Me.txtFooterLogoHeight2.Name = "txtFooterLogoHeight2"
        Me.txtFooterLogoHeight2.Size = New System.Drawing.Size(61, 24)
        Me.txtFooterLogoHeight2.TabIndex = 43
        Me.txtFooterLogoHeight2.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtFooterLogoHeight2.TextControl = "0.00"
        Me.txtFooterLogoHeight2.TextDecimalLen = 2
        Me.txtFooterLogoHeight2.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtFooterLogoHeight2.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtFooterLogoHeight2.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtFooterLogoHeight2.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtFooterLogoHeight2.TextLoadType = CybeVia.TextLoadType.NumbericDeci
        Me.txtFooterLogoHeight2.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtFooterLogoHeight2.TextMaxLength = 0
        Me.txtFooterLogoHeight2.TextPasswordChar = Nothing
        Me.txtFooterLogoHeight2.Visible = False
        '
        'txtFooterLogoWidth1
        '
        txtFooterLogoWidth1.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtFooterLogoWidth1.Location = New System.Drawing.Point(715, 388)
        Me.txtFooterLogoWidth1.Name = "txtFooterLogoWidth1"
        Me.txtFooterLogoWidth1.Size = New System.Drawing.Size(61, 24)
        Me.txtFooterLogoWidth1.TabIndex = 38
        Me.txtFooterLogoWidth1.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtFooterLogoWidth1.TextControl = "0.00"
        Me.txtFooterLogoWidth1.TextDecimalLen = 2
        Me.txtFooterLogoWidth1.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtFooterLogoWidth1.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtFooterLogoWidth1.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtFooterLogoWidth1.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtFooterLogoWidth1.TextLoadType = CybeVia.TextLoadType.NumbericDeci
        Me.txtFooterLogoWidth1.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtFooterLogoWidth1.TextMaxLength = 0
        Me.txtFooterLogoWidth1.TextPasswordChar = Nothing
        Me.txtFooterLogoWidth1.Visible = False
        '
        'txtFooterLogoHeight1
        '
        txtFooterLogoHeight1.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtFooterLogoHeight1.Location = New System.Drawing.Point(595, 388)
        Me.txtFooterLogoHeight1.Name = "txtFooterLogoHeight1"
        Me.txtFooterLogoHeight1.Size = New System.Drawing.Size(61, 24)
        Me.txtFooterLogoHeight1.TabIndex = 37
        Me.txtFooterLogoHeight1.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtFooterLogoHeight1.TextControl = "0.00"
        Me.txtFooterLogoHeight1.TextDecimalLen = 2
        Me.txtFooterLogoHeight1.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtFooterLogoHeight1.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtFooterLogoHeight1.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtFooterLogoHeight1.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtFooterLogoHeight1.TextLoadType = CybeVia.TextLoadType.NumbericDeci
        Me.txtFooterLogoHeight1.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtFooterLogoHeight1.TextMaxLength = 0
        Me.txtFooterLogoHeight1.TextPasswordChar = Nothing
        Me.txtFooterLogoHeight1.Visible = False
        '
        'txtFooterNoOfLogo
        '
        txtFooterNoOfLogo.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtFooterNoOfLogo.Location = New System.Drawing.Point(403, 363)
        Me.txtFooterNoOfLogo.Name = "txtFooterNoOfLogo"
        Me.txtFooterNoOfLogo.Size = New System.Drawing.Size(36, 24)
        Me.txtFooterNoOfLogo.TabIndex = 34
        Me.txtFooterNoOfLogo.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtFooterNoOfLogo.TextControl = "0"
        Me.txtFooterNoOfLogo.TextDecimalLen = 2
        Me.txtFooterNoOfLogo.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtFooterNoOfLogo.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtFooterNoOfLogo.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtFooterNoOfLogo.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtFooterNoOfLogo.TextLoadType = CybeVia.TextLoadType.NumbericOnly
        Me.txtFooterNoOfLogo.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtFooterNoOfLogo.TextMaxLength = 1
        Me.txtFooterNoOfLogo.TextPasswordChar = Nothing
        Me.txtFooterNoOfLogo.Visible = False
        '
        'txtLogoBottom
        '
        txtLogoBottom.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtLogoBottom.Location = New System.Drawing.Point(206, 362)
        Me.txtLogoBottom.Name = "txtLogoBottom"
        Me.txtLogoBottom.Size = New System.Drawing.Size(23, 26)
        Me.txtLogoBottom.TabIndex = 33
        Me.txtLogoBottom.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtLogoBottom.TextControl = "N"
        Me.txtLogoBottom.TextDecimalLen = 2
        Me.txtLogoBottom.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtLogoBottom.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtLogoBottom.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtLogoBottom.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtLogoBottom.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtLogoBottom.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtLogoBottom.TextMaxLength = 0
        Me.txtLogoBottom.TextPasswordChar = Nothing
        '
        'txtDailyMessage
        '
        txtDailyMessage.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtDailyMessage.Location = New System.Drawing.Point(206, 339)
        Me.txtDailyMessage.Name = "txtDailyMessage"
        Me.txtDailyMessage.Size = New System.Drawing.Size(23, 26)
        Me.txtDailyMessage.TabIndex = 31
        Me.txtDailyMessage.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtDailyMessage.TextControl = "N"
        Me.txtDailyMessage.TextDecimalLen = 2
        Me.txtDailyMessage.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtDailyMessage.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtDailyMessage.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtDailyMessage.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtDailyMessage.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtDailyMessage.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtDailyMessage.TextMaxLength = 0
        Me.txtDailyMessage.TextPasswordChar = Nothing
        '
        'txtFooterSign2
        '
        txtFooterSign2.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtFooterSign2.Location = New System.Drawing.Point(724, 227)
        Me.txtFooterSign2.Name = "txtFooterSign2"
        Me.txtFooterSign2.Size = New System.Drawing.Size(313, 26)
        Me.txtFooterSign2.TabIndex = 28
        Me.txtFooterSign2.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtFooterSign2.TextControl = ""
        Me.txtFooterSign2.TextDecimalLen = 2
        Me.txtFooterSign2.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtFooterSign2.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtFooterSign2.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtFooterSign2.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtFooterSign2.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtFooterSign2.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtFooterSign2.TextMaxLength = 136
        Me.txtFooterSign2.TextPasswordChar = Nothing
        '
        'txtFooterSign1
        '
        txtFooterSign1.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtFooterSign1.Location = New System.Drawing.Point(724, 204)
        Me.txtFooterSign1.Name = "txtFooterSign1"
        Me.txtFooterSign1.Size = New System.Drawing.Size(313, 23)
        Me.txtFooterSign1.TabIndex = 26
        Me.txtFooterSign1.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtFooterSign1.TextControl = ""
        Me.txtFooterSign1.TextDecimalLen = 2
        Me.txtFooterSign1.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtFooterSign1.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtFooterSign1.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtFooterSign1.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtFooterSign1.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtFooterSign1.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtFooterSign1.TextMaxLength = 136
        Me.txtFooterSign1.TextPasswordChar = Nothing
        '
        'txtFooterTerms6
        '
        txtFooterTerms6.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtFooterTerms6.Location = New System.Drawing.Point(115, 281)
        Me.txtFooterTerms6.Name = "txtFooterTerms6"
        Me.txtFooterTerms6.Size = New System.Drawing.Size(505, 22)
        Me.txtFooterTerms6.TabIndex = 23
        Me.txtFooterTerms6.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtFooterTerms6.TextControl = ""
        Me.txtFooterTerms6.TextDecimalLen = 2
        Me.txtFooterTerms6.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtFooterTerms6.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtFooterTerms6.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtFooterTerms6.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtFooterTerms6.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtFooterTerms6.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtFooterTerms6.TextMaxLength = 136
        Me.txtFooterTerms6.TextPasswordChar = Nothing
        '
        'txtFooterTerms5
        '
        txtFooterTerms5.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtFooterTerms5.Location = New System.Drawing.Point(115, 258)
        Me.txtFooterTerms5.Name = "txtFooterTerms5"
        Me.txtFooterTerms5.Size = New System.Drawing.Size(505, 22)
        Me.txtFooterTerms5.TabIndex = 21
        Me.txtFooterTerms5.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtFooterTerms5.TextControl = ""
        Me.txtFooterTerms5.TextDecimalLen = 2
        Me.txtFooterTerms5.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtFooterTerms5.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtFooterTerms5.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtFooterTerms5.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtFooterTerms5.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtFooterTerms5.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtFooterTerms5.TextMaxLength = 136
        Me.txtFooterTerms5.TextPasswordChar = Nothing
        '
        'txtFooterTerms4
        '
        txtFooterTerms4.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtFooterTerms4.Location = New System.Drawing.Point(115, 235)
        Me.txtFooterTerms4.Name = "txtFooterTerms4"
        Me.txtFooterTerms4.Size = New System.Drawing.Size(505, 22)
        Me.txtFooterTerms4.TabIndex = 19
        Me.txtFooterTerms4.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtFooterTerms4.TextControl = ""
        Me.txtFooterTerms4.TextDecimalLen = 2
        Me.txtFooterTerms4.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtFooterTerms4.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtFooterTerms4.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtFooterTerms4.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtFooterTerms4.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtFooterTerms4.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtFooterTerms4.TextMaxLength = 136
        Me.txtFooterTerms4.TextPasswordChar = Nothing
        '
        'txtFooterTerms3
        '
        txtFooterTerms3.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtFooterTerms3.Location = New System.Drawing.Point(115, 212)
        Me.txtFooterTerms3.Name = "txtFooterTerms3"
        Me.txtFooterTerms3.Size = New System.Drawing.Size(505, 22)
        Me.txtFooterTerms3.TabIndex = 17
        Me.txtFooterTerms3.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtFooterTerms3.TextControl = ""
        Me.txtFooterTerms3.TextDecimalLen = 2
        Me.txtFooterTerms3.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtFooterTerms3.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtFooterTerms3.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtFooterTerms3.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtFooterTerms3.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtFooterTerms3.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtFooterTerms3.TextMaxLength = 136
        Me.txtFooterTerms3.TextPasswordChar = Nothing
        '
        'txtFooterTerms2
        '
        txtFooterTerms2.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtFooterTerms2.Location = New System.Drawing.Point(115, 189)
        Me.txtFooterTerms2.Name = "txtFooterTerms2"
        Me.txtFooterTerms2.Size = New System.Drawing.Size(505, 22)
        Me.txtFooterTerms2.TabIndex = 15
        Me.txtFooterTerms2.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtFooterTerms2.TextControl = ""
        Me.txtFooterTerms2.TextDecimalLen = 2
        Me.txtFooterTerms2.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtFooterTerms2.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtFooterTerms2.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtFooterTerms2.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtFooterTerms2.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtFooterTerms2.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtFooterTerms2.TextMaxLength = 136
        Me.txtFooterTerms2.TextPasswordChar = Nothing
        '
        'txtFooterTerms1
        '
        txtFooterTerms1.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtFooterTerms1.Location = New System.Drawing.Point(115, 166)
        Me.txtFooterTerms1.Name = "txtFooterTerms1"
        Me.txtFooterTerms1.Size = New System.Drawing.Size(505, 22)
        Me.txtFooterTerms1.TabIndex = 13
        Me.txtFooterTerms1.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtFooterTerms1.TextControl = ""
        Me.txtFooterTerms1.TextDecimalLen = 2
        Me.txtFooterTerms1.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtFooterTerms1.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtFooterTerms1.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtFooterTerms1.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtFooterTerms1.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtFooterTerms1.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtFooterTerms1.TextMaxLength = 136
        Me.txtFooterTerms1.TextPasswordChar = Nothing
        '
        'txtFooterBank2
        '
        txtFooterBank2.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtFooterBank2.Location = New System.Drawing.Point(115, 125)
        Me.txtFooterBank2.Name = "txtFooterBank2"
        Me.txtFooterBank2.Size = New System.Drawing.Size(505, 23)
        Me.txtFooterBank2.TabIndex = 10
        Me.txtFooterBank2.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtFooterBank2.TextControl = ""
        Me.txtFooterBank2.TextDecimalLen = 2
        Me.txtFooterBank2.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtFooterBank2.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtFooterBank2.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtFooterBank2.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtFooterBank2.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtFooterBank2.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtFooterBank2.TextMaxLength = 136
        Me.txtFooterBank2.TextPasswordChar = Nothing
        '
        'txtFooterBank1
        '
        txtFooterBank1.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtFooterBank1.Location = New System.Drawing.Point(115, 102)
        Me.txtFooterBank1.Name = "txtFooterBank1"
        Me.txtFooterBank1.Size = New System.Drawing.Size(505, 23)
        Me.txtFooterBank1.TabIndex = 8
        Me.txtFooterBank1.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtFooterBank1.TextControl = ""
        Me.txtFooterBank1.TextDecimalLen = 2
        Me.txtFooterBank1.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtFooterBank1.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtFooterBank1.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtFooterBank1.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtFooterBank1.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtFooterBank1.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtFooterBank1.TextMaxLength = 136
        Me.txtFooterBank1.TextPasswordChar = Nothing
        '
        'txtFooterDec2
        '
        txtFooterDec2.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtFooterDec2.Location = New System.Drawing.Point(120, 36)
        Me.txtFooterDec2.Name = "txtFooterDec2"
        Me.txtFooterDec2.Size = New System.Drawing.Size(917, 22)
        Me.txtFooterDec2.TabIndex = 3
        Me.txtFooterDec2.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtFooterDec2.TextControl = ""
        Me.txtFooterDec2.TextDecimalLen = 2
        Me.txtFooterDec2.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtFooterDec2.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtFooterDec2.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtFooterDec2.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtFooterDec2.TextLoadType = CybeVia.TextLoadType.NormalCase
        Me.txtFooterDec2.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtFooterDec2.TextMaxLength = 136
        Me.txtFooterDec2.TextPasswordChar = Nothing
        '
        'txtFooterDec3
        '
        txtFooterDec3.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtFooterDec3.Location = New System.Drawing.Point(120, 60)
        Me.txtFooterDec3.Name = "txtFooterDec3"
        Me.txtFooterDec3.Size = New System.Drawing.Size(917, 22)
        Me.txtFooterDec3.TabIndex = 5
        Me.txtFooterDec3.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtFooterDec3.TextControl = ""
        Me.txtFooterDec3.TextDecimalLen = 2
        Me.txtFooterDec3.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtFooterDec3.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtFooterDec3.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtFooterDec3.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtFooterDec3.TextLoadType = CybeVia.TextLoadType.NormalCase
        Me.txtFooterDec3.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtFooterDec3.TextMaxLength = 136
        Me.txtFooterDec3.TextPasswordChar = Nothing
        '
        'txtFooterDec1
        '
        txtFooterDec1.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtFooterDec1.Location = New System.Drawing.Point(120, 13)
        Me.txtFooterDec1.Name = "txtFooterDec1"
        Me.txtFooterDec1.Size = New System.Drawing.Size(917, 22)
        Me.txtFooterDec1.TabIndex = 1
        Me.txtFooterDec1.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtFooterDec1.TextControl = ""
        Me.txtFooterDec1.TextDecimalLen = 2
        Me.txtFooterDec1.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtFooterDec1.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtFooterDec1.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtFooterDec1.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtFooterDec1.TextLoadType = CybeVia.TextLoadType.NormalCase
        Me.txtFooterDec1.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtFooterDec1.TextMaxLength = 136
        Me.txtFooterDec1.TextPasswordChar = Nothing
        '
        'KpGroup16
        '
        Me.KpGroup16.Location = New System.Drawing.Point(716, 187)
        Me.KpGroup16.Name = "KpGroup16"
        Me.KpGroup16.Size = New System.Drawing.Size(400, 70)
        Me.KpGroup16.TabIndex = 3
        Me.KpGroup16.TabStop = False
        Me.KpGroup16.TextControl = "Signatory Information"
        '
        'KpGroup15
        '
        Me.KpGroup15.Location = New System.Drawing.Point(108, 150)
        Me.KpGroup15.Name = "KpGroup15"
        Me.KpGroup15.Size = New System.Drawing.Size(602, 163)
        Me.KpGroup15.TabIndex = 2
        Me.KpGroup15.TabStop = False
        Me.KpGroup15.TextControl = "Terms And Condition"
        '
        'KpGroup14
        '
        Me.KpGroup14.Location = New System.Drawing.Point(108, 86)
        Me.KpGroup14.Name = "KpGroup14"
        Me.KpGroup14.Size = New System.Drawing.Size(600, 67)
        Me.KpGroup14.TabIndex = 1
        Me.KpGroup14.TabStop = False
        Me.KpGroup14.TextControl = "Bank Detail"
        '
        'KpGroup13
        '
        Me.KpGroup13.Location = New System.Drawing.Point(108, -3)
        Me.KpGroup13.Name = "KpGroup13"
        Me.KpGroup13.Size = New System.Drawing.Size(1015, 92)
        Me.KpGroup13.TabIndex = 0
        Me.KpGroup13.TabStop = False
        Me.KpGroup13.TextControl = "Declartion"
        '
        'cmdSave
        '
        Me.cmdSave.Location = New System.Drawing.Point(984, 607)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(75, 23)
        Me.cmdSave.TabIndex = 15289
        Me.cmdSave.Text = "Save"
        Me.cmdSave.UseVisualStyleBackColor = True
        '
        'cmdQuit
        '
        Me.cmdQuit.Location = New System.Drawing.Point(1065, 607)
        Me.cmdQuit.Name = "cmdQuit"
        Me.cmdQuit.Size = New System.Drawing.Size(75, 23)
        Me.cmdQuit.TabIndex = 15391
        Me.cmdQuit.Text = "Quit"
        Me.cmdQuit.UseVisualStyleBackColor = True
        '
        'cmdPreview
        '
        Me.cmdPreview.Location = New System.Drawing.Point(901, 607)
        Me.cmdPreview.Name = "cmdPreview"
        Me.cmdPreview.Size = New System.Drawing.Size(75, 23)
        Me.cmdPreview.TabIndex = 15392
        Me.cmdPreview.Text = "Preview"
        Me.cmdPreview.UseVisualStyleBackColor = True
        '
        'BtnDefault
        '
        Me.BtnDefault.Location = New System.Drawing.Point(811, 607)
        Me.BtnDefault.Name = "BtnDefault"
        Me.BtnDefault.Size = New System.Drawing.Size(75, 23)
        Me.BtnDefault.TabIndex = 15393
        Me.BtnDefault.Text = "Set Default"
        Me.BtnDefault.UseVisualStyleBackColor = True
        '
        'KpBackScreen1
        '
        Me.KpBackScreen1.BackColor = System.Drawing.Color.Silver
        Me.KpBackScreen1.Location = New System.Drawing.Point(2, 1)
        Me.KpBackScreen1.Name = "KpBackScreen1"
        Me.KpBackScreen1.Size = New System.Drawing.Size(1280, 658)
        Me.KpBackScreen1.TabIndex = 15389
        Me.KpBackScreen1.TabStop = False
        '
        'frmStandardPrintDesign
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1207, 717)
        Me.Controls.Add(Me.BtnDefault)
        Me.Controls.Add(Me.cmdPreview)
        Me.Controls.Add(Me.cmdQuit)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.KpBackScreen1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.KeyPreview = True
        Me.Name = "frmStandardPrintDesign"
        Me.ShowInTaskbar = False
        Me.Text = "frmStandardPrintDesign"
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        Me.TabControl2.ResumeLayout(False)
        Me.TabPage4.ResumeLayout(False)
        Me.TabPage4.PerformLayout()
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage2.PerformLayout()
        CType(Me.PickChooseColor, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage3.ResumeLayout(False)
        Me.TabPage3.PerformLayout()
        Me.ResumeLayout(False)

    End Sub


#End Region


End Class
