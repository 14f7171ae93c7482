Partial Class frmStandardPrintDesign2
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart2()

        'txtLogoPath1
        Me.txtLogoPath1.Size = New System.Drawing.Size(451, 24)
        Me.txtLogoPath1.TabIndex = 10
        Me.txtLogoPath1.TextAlign = TextAlign.TextAlignLeft
        Me.txtLogoPath1.TextControl = ""
        Me.txtLogoPath1.TextDecimalLen = 2
        Me.txtLogoPath1.TextListLocked = TextListLocked.LockFalse
        Me.txtLogoPath1.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtLogoPath1.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtLogoPath1.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.txtLogoPath1.TextLoadType = TextLoadType.ProperCase
        Me.txtLogoPath1.TextLocked = TextLocked.LockFalse
        Me.txtLogoPath1.TextMaxLength = 0
        Me.txtLogoPath1.TextPasswordChar = Nothing
        Me.txtLogoPath1.Visible = False
        'cmdLogoBrowse1
        Me.cmdLogoBrowse1.Location = New System.Drawing.Point(699, 98)
        Me.cmdLogoBrowse1.Name = "cmdLogoBrowse1"
        Me.cmdLogoBrowse1.Size = New System.Drawing.Size(69, 23)
        Me.cmdLogoBrowse1.TabIndex = 11
        Me.cmdLogoBrowse1.Text = "Logo Path"
        Me.cmdLogoBrowse1.UseVisualStyleBackColor = True
        Me.cmdLogoBrowse1.Visible = False
        'txtHeightLogo1
        Me.txtHeightLogo1.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtHeightLogo1.Location = New System.Drawing.Point(829, 98)
        Me.txtHeightLogo1.Name = "txtHeightLogo1"
        Me.txtHeightLogo1.Size = New System.Drawing.Size(61, 24)
        Me.txtHeightLogo1.TabIndex = 12
        Me.txtHeightLogo1.TextAlign = TextAlign.TextAlignLeft
        Me.txtHeightLogo1.TextControl = "0.00"
        Me.txtHeightLogo1.TextDecimalLen = 2
        Me.txtHeightLogo1.TextListLocked = TextListLocked.LockFalse
        Me.txtHeightLogo1.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtHeightLogo1.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtHeightLogo1.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.txtHeightLogo1.TextLoadType = TextLoadType.NumbericDeci
        Me.txtHeightLogo1.TextLocked = TextLocked.LockFalse
        Me.txtHeightLogo1.TextMaxLength = 0
        Me.txtHeightLogo1.TextPasswordChar = Nothing
        Me.txtHeightLogo1.Visible = False
        'txtWidthLogo1
        Me.txtWidthLogo1.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtWidthLogo1.Location = New System.Drawing.Point(972, 97)
        Me.txtWidthLogo1.Name = "txtWidthLogo1"
        Me.txtWidthLogo1.Size = New System.Drawing.Size(61, 24)
        Me.txtWidthLogo1.TabIndex = 13
        Me.txtWidthLogo1.TextAlign = TextAlign.TextAlignLeft
        Me.txtWidthLogo1.TextControl = "0.00"
        Me.txtWidthLogo1.TextDecimalLen = 2
        Me.txtWidthLogo1.TextListLocked = TextListLocked.LockFalse
        Me.txtWidthLogo1.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtWidthLogo1.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtWidthLogo1.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.txtWidthLogo1.TextLoadType = TextLoadType.NumbericDeci
        Me.txtWidthLogo1.TextLocked = TextLocked.LockFalse
        Me.txtWidthLogo1.TextMaxLength = 0
        Me.txtWidthLogo1.TextPasswordChar = Nothing
        Me.txtWidthLogo1.Visible = False
        'txtTopRightLogo
        Me.txtTopRightLogo.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtTopRightLogo.Location = New System.Drawing.Point(203, 125)
        Me.txtTopRightLogo.Name = "txtTopRightLogo"
        Me.txtTopRightLogo.Size = New System.Drawing.Size(24, 26)
        Me.txtTopRightLogo.TabIndex = 14
        Me.txtTopRightLogo.TextAlign = TextAlign.TextAlignLeft
        Me.txtTopRightLogo.TextControl = "N"
        Me.txtTopRightLogo.TextDecimalLen = 2
        Me.txtTopRightLogo.TextListLocked = TextListLocked.LockFalse
        Me.txtTopRightLogo.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtTopRightLogo.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtTopRightLogo.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.txtTopRightLogo.TextLoadType = TextLoadType.YesNo
        Me.txtTopRightLogo.TextLocked = TextLocked.LockFalse
        Me.txtTopRightLogo.TextMaxLength = 0
        Me.txtTopRightLogo.TextPasswordChar = Nothing
        'txtLogoPath2
        Me.txtLogoPath2.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtLogoPath2.Location = New System.Drawing.Point(239, 124)
        Me.txtLogoPath2.Name = "txtLogoPath2"
        Me.txtLogoPath2.Size = New System.Drawing.Size(451, 24)
        Me.txtLogoPath2.TabIndex = 15
        Me.txtLogoPath2.TextAlign = TextAlign.TextAlignLeft
        Me.txtLogoPath2.TextControl = ""
        Me.txtLogoPath2.TextDecimalLen = 2
        Me.txtLogoPath2.TextListLocked = TextListLocked.LockFalse
        Me.txtLogoPath2.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtLogoPath2.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtLogoPath2.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.txtLogoPath2.TextLoadType = TextLoadType.ProperCase
        Me.txtLogoPath2.TextLocked = TextLocked.LockFalse
        Me.txtLogoPath2.TextMaxLength = 0
        Me.txtLogoPath2.TextPasswordChar = Nothing
        Me.txtLogoPath2.Visible = False
        'cmdLogoBrowse2
        Me.cmdLogoBrowse2.Location = New System.Drawing.Point(700, 125)
        Me.cmdLogoBrowse2.Name = "cmdLogoBrowse2"
        Me.cmdLogoBrowse2.Size = New System.Drawing.Size(69, 23)
        Me.cmdLogoBrowse2.TabIndex = 16
        Me.cmdLogoBrowse2.Text = "Logo Path"
        Me.cmdLogoBrowse2.UseVisualStyleBackColor = True
        Me.cmdLogoBrowse2.Visible = False
        'txtHeightLogo2
        Me.txtHeightLogo2.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtHeightLogo2.Location = New System.Drawing.Point(829, 124)
        Me.txtHeightLogo2.Name = "txtHeightLogo2"
        Me.txtHeightLogo2.Size = New System.Drawing.Size(61, 24)
        Me.txtHeightLogo2.TabIndex = 17
        Me.txtHeightLogo2.TextAlign = TextAlign.TextAlignLeft
        Me.txtHeightLogo2.TextControl = "0.00"
        Me.txtHeightLogo2.TextDecimalLen = 2
        Me.txtHeightLogo2.TextListLocked = TextListLocked.LockFalse
        Me.txtHeightLogo2.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtHeightLogo2.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtHeightLogo2.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.txtHeightLogo2.TextLoadType = TextLoadType.NumbericDeci
        Me.txtHeightLogo2.TextLocked = TextLocked.LockFalse
        Me.txtHeightLogo2.TextMaxLength = 0
        Me.txtHeightLogo2.TextPasswordChar = Nothing
        Me.txtHeightLogo2.Visible = False
        'txtWidthLogo2
        Me.txtWidthLogo2.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtWidthLogo2.Location = New System.Drawing.Point(972, 123)
        Me.txtWidthLogo2.Name = "txtWidthLogo2"
        Me.txtWidthLogo2.Size = New System.Drawing.Size(61, 24)
        Me.txtWidthLogo2.TabIndex = 18
        Me.txtWidthLogo2.TextAlign = TextAlign.TextAlignLeft
        Me.txtWidthLogo2.TextControl = "0.00"
        Me.txtWidthLogo2.TextDecimalLen = 2
        Me.txtWidthLogo2.TextListLocked = TextListLocked.LockFalse
        Me.txtWidthLogo2.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtWidthLogo2.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtWidthLogo2.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.txtWidthLogo2.TextLoadType = TextLoadType.NumbericDeci
        Me.txtWidthLogo2.TextLocked = TextLocked.LockFalse
        Me.txtWidthLogo2.TextMaxLength = 0
        Me.txtWidthLogo2.TextPasswordChar = Nothing
        Me.txtWidthLogo2.Visible = False
        'txtPrePrinted
        Me.txtPrePrinted.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtPrePrinted.Location = New System.Drawing.Point(203, 151)
        Me.txtPrePrinted.Name = "txtPrePrinted"
        Me.txtPrePrinted.Size = New System.Drawing.Size(23, 26)
        Me.txtPrePrinted.TabIndex = 19
        Me.txtPrePrinted.TextAlign = TextAlign.TextAlignLeft
        Me.txtPrePrinted.TextControl = "N"
        Me.txtPrePrinted.TextDecimalLen = 2
        Me.txtPrePrinted.TextListLocked = TextListLocked.LockFalse
        Me.txtPrePrinted.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtPrePrinted.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtPrePrinted.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.txtPrePrinted.TextLoadType = TextLoadType.YesNo
        Me.txtPrePrinted.TextLocked = TextLocked.LockFalse
        Me.txtPrePrinted.TextMaxLength = 0
        Me.txtPrePrinted.TextPasswordChar = Nothing
        'txtNoLineSkip
        Me.txtNoLineSkip.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtNoLineSkip.Location = New System.Drawing.Point(373, 151)
        Me.txtNoLineSkip.Name = "txtNoLineSkip"
        Me.txtNoLineSkip.Size = New System.Drawing.Size(40, 24)
        Me.txtNoLineSkip.TabIndex = 20
        Me.txtNoLineSkip.TextAlign = TextAlign.TextAlignLeft
        Me.txtNoLineSkip.TextControl = "0"
        Me.txtNoLineSkip.TextDecimalLen = 2
        Me.txtNoLineSkip.TextListLocked = TextListLocked.LockFalse
        Me.txtNoLineSkip.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtNoLineSkip.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtNoLineSkip.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.txtNoLineSkip.TextLoadType = TextLoadType.NumbericOnly
        Me.txtNoLineSkip.TextLocked = TextLocked.LockFalse
        Me.txtNoLineSkip.TextMaxLength = 0
        Me.txtNoLineSkip.TextPasswordChar = Nothing
        'cmdFontStyle2
        Me.cmdFontStyle2.Location = New System.Drawing.Point(990, 193)
        Me.cmdFontStyle2.Name = "cmdFontStyle2"
        Me.cmdFontStyle2.Size = New System.Drawing.Size(74, 23)
        Me.cmdFontStyle2.TabIndex = 22
        Me.cmdFontStyle2.Text = "Font Style"
        Me.cmdFontStyle2.UseVisualStyleBackColor = True
        'cmdFontStyle4
        Me.cmdFontStyle4.Location = New System.Drawing.Point(990, 241)
        Me.cmdFontStyle4.Name = "cmdFontStyle4"
        Me.cmdFontStyle4.Size = New System.Drawing.Size(74, 23)
        Me.cmdFontStyle4.TabIndex = 28
        Me.cmdFontStyle4.Text = "Font Style"
        Me.cmdFontStyle4.UseVisualStyleBackColor = True
        'cmdFontStyle5
        Me.cmdFontStyle5.Location = New System.Drawing.Point(990, 265)
        Me.cmdFontStyle5.Name = "cmdFontStyle5"
        Me.cmdFontStyle5.Size = New System.Drawing.Size(74, 23)
        Me.cmdFontStyle5.TabIndex = 35
        Me.cmdFontStyle5.Text = "Font Style"
        Me.cmdFontStyle5.UseVisualStyleBackColor = True
        'cmdFontStyle6
        Me.cmdFontStyle6.Location = New System.Drawing.Point(990, 289)
        Me.cmdFontStyle6.Name = "cmdFontStyle6"
        Me.cmdFontStyle6.Size = New System.Drawing.Size(74, 23)
        Me.cmdFontStyle6.TabIndex = 38
        Me.cmdFontStyle6.Text = "Font Style"
        Me.cmdFontStyle6.UseVisualStyleBackColor = True
        'cmdFontStyle7
        Me.cmdFontStyle7.Location = New System.Drawing.Point(990, 313)
        Me.cmdFontStyle7.Name = "cmdFontStyle7"
        Me.cmdFontStyle7.Size = New System.Drawing.Size(74, 23)
        Me.cmdFontStyle7.TabIndex = 41
        Me.cmdFontStyle7.Text = "Font Style"
        Me.cmdFontStyle7.UseVisualStyleBackColor = True
        'cmdFontStyle8
        Me.cmdFontStyle8.Location = New System.Drawing.Point(990, 337)
        Me.cmdFontStyle8.Name = "cmdFontStyle8"
        Me.cmdFontStyle8.Size = New System.Drawing.Size(74, 23)
        Me.cmdFontStyle8.TabIndex = 44
        Me.cmdFontStyle8.Text = "Font Style"
        Me.cmdFontStyle8.UseVisualStyleBackColor = True
        'txtOrderNumber
        Me.txtOrderNumber.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtOrderNumber.Location = New System.Drawing.Point(463, 383)
        Me.txtOrderNumber.Name = "txtOrderNumber"
        Me.txtOrderNumber.Size = New System.Drawing.Size(23, 23)
        Me.txtOrderNumber.TabIndex = 53
        Me.txtOrderNumber.TextAlign = TextAlign.TextAlignLeft
        Me.txtOrderNumber.TextControl = "N"
        Me.txtOrderNumber.TextDecimalLen = 2
        Me.txtOrderNumber.TextListLocked = TextListLocked.LockFalse
        Me.txtOrderNumber.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtOrderNumber.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtOrderNumber.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.txtOrderNumber.TextLoadType = TextLoadType.YesNo
        Me.txtOrderNumber.TextLocked = TextLocked.LockFalse
        Me.txtOrderNumber.TextMaxLength = 0
        Me.txtOrderNumber.TextPasswordChar = Nothing
        'txtTransport
        Me.txtTransport.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtTransport.Location = New System.Drawing.Point(203, 383)
        Me.txtTransport.Name = "txtTransport"
        Me.txtTransport.Size = New System.Drawing.Size(23, 23)
        Me.txtTransport.TabIndex = 46
        Me.txtTransport.TextAlign = TextAlign.TextAlignLeft
        Me.txtTransport.TextControl = "N"
        Me.txtTransport.TextDecimalLen = 2
        Me.txtTransport.TextListLocked = TextListLocked.LockFalse
        Me.txtTransport.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtTransport.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtTransport.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.txtTransport.TextLoadType = TextLoadType.YesNo
        Me.txtTransport.TextLocked = TextLocked.LockFalse
        Me.txtTransport.TextMaxLength = 0
        Me.txtTransport.TextPasswordChar = Nothing
        'txtOptionalFields
        Me.txtOptionalFields.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtOptionalFields.Location = New System.Drawing.Point(203, 406)
        Me.txtOptionalFields.Name = "txtOptionalFields"
        Me.txtOptionalFields.Size = New System.Drawing.Size(23, 23)
        Me.txtOptionalFields.TabIndex = 47
        Me.txtOptionalFields.TextAlign = TextAlign.TextAlignLeft
        Me.txtOptionalFields.TextControl = "N"
        Me.txtOptionalFields.TextDecimalLen = 2
        Me.txtOptionalFields.TextListLocked = TextListLocked.LockFalse
        Me.txtOptionalFields.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtOptionalFields.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtOptionalFields.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.txtOptionalFields.TextLoadType = TextLoadType.YesNo
        Me.txtOptionalFields.TextLocked = TextLocked.LockFalse
        Me.txtOptionalFields.TextMaxLength = 0
        Me.txtOptionalFields.TextPasswordChar = Nothing
        'txtPageNumber
        Me.txtPageNumber.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtPageNumber.Location = New System.Drawing.Point(463, 406)
        Me.txtPageNumber.Name = "txtPageNumber"
        Me.txtPageNumber.Size = New System.Drawing.Size(23, 23)
        Me.txtPageNumber.TabIndex = 55
        Me.txtPageNumber.TextAlign = TextAlign.TextAlignLeft
        Me.txtPageNumber.TextControl = "N"
        Me.txtPageNumber.TextDecimalLen = 2
        Me.txtPageNumber.TextListLocked = TextListLocked.LockFalse
        Me.txtPageNumber.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtPageNumber.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtPageNumber.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.txtPageNumber.TextLoadType = TextLoadType.YesNo
        Me.txtPageNumber.TextLocked = TextLocked.LockFalse
        Me.txtPageNumber.TextMaxLength = 0
        Me.txtPageNumber.TextPasswordChar = Nothing
        'txtInvCreationTime
        Me.txtInvCreationTime.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtInvCreationTime.Location = New System.Drawing.Point(203, 430)
        Me.txtInvCreationTime.Name = "txtInvCreationTime"
        Me.txtInvCreationTime.Size = New System.Drawing.Size(23, 23)
        Me.txtInvCreationTime.TabIndex = 48
        Me.txtInvCreationTime.TextAlign = TextAlign.TextAlignLeft
        Me.txtInvCreationTime.TextControl = "N"
        Me.txtInvCreationTime.TextDecimalLen = 2
        Me.txtInvCreationTime.TextListLocked = TextListLocked.LockFalse
        Me.txtInvCreationTime.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtInvCreationTime.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtInvCreationTime.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.txtInvCreationTime.TextLoadType = TextLoadType.YesNo
        Me.txtInvCreationTime.TextLocked = TextLocked.LockFalse
        Me.txtInvCreationTime.TextMaxLength = 0
        Me.txtInvCreationTime.TextPasswordChar = Nothing
        'txtPrintNarration
        Me.txtPrintNarration.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtPrintNarration.Location = New System.Drawing.Point(203, 454)
        Me.txtPrintNarration.Name = "txtPrintNarration"
        Me.txtPrintNarration.Size = New System.Drawing.Size(23, 23)
        Me.txtPrintNarration.TabIndex = 49
        Me.txtPrintNarration.TextAlign = TextAlign.TextAlignLeft
        Me.txtPrintNarration.TextControl = "N"
        Me.txtPrintNarration.TextDecimalLen = 2
        Me.txtPrintNarration.TextListLocked = TextListLocked.LockFalse
        Me.txtPrintNarration.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtPrintNarration.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtPrintNarration.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.txtPrintNarration.TextLoadType = TextLoadType.YesNo
        Me.txtPrintNarration.TextLocked = TextLocked.LockFalse
        Me.txtPrintNarration.TextMaxLength = 0
        Me.txtPrintNarration.TextPasswordChar = Nothing
        'txtPrintChallan
        Me.txtPrintChallan.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtPrintChallan.Location = New System.Drawing.Point(203, 479)
        Me.txtPrintChallan.Name = "txtPrintChallan"
        Me.txtPrintChallan.Size = New System.Drawing.Size(23, 23)
        Me.txtPrintChallan.TabIndex = 50
        Me.txtPrintChallan.TextAlign = TextAlign.TextAlignLeft
        Me.txtPrintChallan.TextControl = "N"
        Me.txtPrintChallan.TextDecimalLen = 2
        Me.txtPrintChallan.TextListLocked = TextListLocked.LockFalse
        Me.txtPrintChallan.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtPrintChallan.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtPrintChallan.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.txtPrintChallan.TextLoadType = TextLoadType.YesNo
        Me.txtPrintChallan.TextLocked = TextLocked.LockFalse
        Me.txtPrintChallan.TextMaxLength = 0
        Me.txtPrintChallan.TextPasswordChar = Nothing
        'Label120
        Me.Label120.AutoSize = True
        Me.Label120.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label120.Location = New System.Drawing.Point(277, 409)
        Me.Label120.Name = "Label120"
        Me.Label120.Size = New System.Drawing.Size(121, 16)
        Me.Label120.TabIndex = 15321
        Me.Label120.Text = "Print Page Number"
        'Label118
        Me.Label118.AutoSize = True
        Me.Label118.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label118.Location = New System.Drawing.Point(277, 386)
        Me.Label118.Name = "Label118"
        Me.Label118.Size = New System.Drawing.Size(122, 16)
        Me.Label118.TabIndex = 15317
        Me.Label118.Text = "Print Order Number"
        'Label117
        Me.Label117.AutoSize = True
        Me.Label117.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label117.Location = New System.Drawing.Point(6, 482)
        Me.Label117.Name = "Label117"
        Me.Label117.Size = New System.Drawing.Size(124, 16)
        Me.Label117.TabIndex = 15315
        Me.Label117.Text = "Print Indent Number"
        'Label116
        Me.Label116.AutoSize = True
        Me.Label116.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label116.Location = New System.Drawing.Point(6, 457)
        Me.Label116.Name = "Label116"
        Me.Label116.Size = New System.Drawing.Size(92, 16)
        Me.Label116.TabIndex = 15313
        Me.Label116.Text = "Print Narration"
        'Label115
        Me.Label115.AutoSize = True
        Me.Label115.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label115.Location = New System.Drawing.Point(6, 433)
        Me.Label115.Name = "Label115"
        Me.Label115.Size = New System.Drawing.Size(167, 16)
        Me.Label115.TabIndex = 15311
        Me.Label115.Text = "Print Invoice Creation Time"
        'Label114
        Me.Label114.AutoSize = True
        Me.Label114.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label114.Location = New System.Drawing.Point(6, 409)
        Me.Label114.Name = "Label114"
        Me.Label114.Size = New System.Drawing.Size(127, 16)
        Me.Label114.TabIndex = 15309
        Me.Label114.Text = "Print Optional Fields"
        'Label113
        Me.Label113.AutoSize = True
        Me.Label113.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label113.Location = New System.Drawing.Point(6, 386)
        Me.Label113.Name = "Label113"
        Me.Label113.Size = New System.Drawing.Size(140, 16)
        Me.Label113.TabIndex = 15307
        Me.Label113.Text = "Print Transport Details"
        'Label111
        Me.Label111.AutoSize = True
        Me.Label111.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label111.Location = New System.Drawing.Point(15, 340)
        Me.Label111.Name = "Label111"
        Me.Label111.Size = New System.Drawing.Size(108, 16)
        Me.Label111.TabIndex = 15295
        Me.Label111.Text = "Company Desc2"
        'Label110
        Me.Label110.AutoSize = True
        Me.Label110.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label110.Location = New System.Drawing.Point(15, 316)
        Me.Label110.Name = "Label110"
        Me.Label110.Size = New System.Drawing.Size(108, 16)
        Me.Label110.TabIndex = 15292
        Me.Label110.Text = "Company Desc1"
        'Label109
        Me.Label109.AutoSize = True
        Me.Label109.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label109.Location = New System.Drawing.Point(15, 292)
        Me.Label109.Name = "Label109"
        Me.Label109.Size = New System.Drawing.Size(105, 16)
        Me.Label109.TabIndex = 15289
        Me.Label109.Text = "Statutory Details"
        'Label108
        Me.Label108.AutoSize = True
        Me.Label108.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label108.Location = New System.Drawing.Point(15, 268)
        Me.Label108.Name = "Label108"
        Me.Label108.Size = New System.Drawing.Size(112, 16)
        Me.Label108.TabIndex = 15286
        Me.Label108.Text = "Mobile and Email"
        'Label107
        Me.Label107.AutoSize = True
        Me.Label107.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label107.Location = New System.Drawing.Point(15, 244)
        Me.Label107.Name = "Label107"
        Me.Label107.Size = New System.Drawing.Size(66, 16)
        Me.Label107.TabIndex = 15283
        Me.Label107.Text = "Address2"
        'Label106
        Me.Label106.AutoSize = True
        Me.Label106.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label106.Location = New System.Drawing.Point(15, 220)
        Me.Label106.Name = "Label106"
        Me.Label106.Size = New System.Drawing.Size(66, 16)
        Me.Label106.TabIndex = 15280
        Me.Label106.Text = "Address1"
        'cmdFontStyle3
        Me.cmdFontStyle3.Location = New System.Drawing.Point(990, 217)
        Me.cmdFontStyle3.Name = "cmdFontStyle3"
        Me.cmdFontStyle3.Size = New System.Drawing.Size(74, 23)
        Me.cmdFontStyle3.TabIndex = 25
        Me.cmdFontStyle3.Text = "Font Style"
        Me.cmdFontStyle3.UseVisualStyleBackColor = True
        'Label104
        Me.Label104.AutoSize = True
        Me.Label104.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label104.Location = New System.Drawing.Point(234, 155)
        Me.Label104.Name = "Label104"
        Me.Label104.Size = New System.Drawing.Size(122, 16)
        Me.Label104.TabIndex = 15274
        Me.Label104.Text = "No. of Lines to Skip"
        'Label103
        Me.Label103.AutoSize = True
        Me.Label103.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label103.Location = New System.Drawing.Point(9, 155)
        Me.Label103.Name = "Label103"
        Me.Label103.Size = New System.Drawing.Size(123, 16)
        Me.Label103.TabIndex = 15273
        Me.Label103.Text = "Pre Printed Header"
        'Label98
        Me.Label98.AutoSize = True
        Me.Label98.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label98.ForeColor = System.Drawing.Color.Crimson
        Me.Label98.Location = New System.Drawing.Point(1034, 126)
        Me.Label98.Name = "Label98"
        Me.Label98.Size = New System.Drawing.Size(32, 16)
        Me.Label98.TabIndex = 15268
        Me.Label98.Text = "inch"
        Me.Label98.Visible = False
        'Label99
        Me.Label99.AutoSize = True
        Me.Label99.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label99.Location = New System.Drawing.Point(928, 127)
        Me.Label99.Name = "Label99"
        Me.Label99.Size = New System.Drawing.Size(42, 16)
        Me.Label99.TabIndex = 15267
        Me.Label99.Text = "Width"
        Me.Label99.Visible = False
        'Label100
        Me.Label100.AutoSize = True
        Me.Label100.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label100.ForeColor = System.Drawing.Color.Crimson
        Me.Label100.Location = New System.Drawing.Point(891, 127)
        Me.Label100.Name = "Label100"
        Me.Label100.Size = New System.Drawing.Size(32, 16)
        Me.Label100.TabIndex = 15266
        Me.Label100.Text = "inch"
        Me.Label100.Visible = False
        'Label101
        Me.Label101.AutoSize = True
        Me.Label101.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label101.Location = New System.Drawing.Point(778, 127)
        Me.Label101.Name = "Label101"
        Me.Label101.Size = New System.Drawing.Size(47, 16)
        Me.Label101.TabIndex = 15265
        Me.Label101.Text = "Height"
        Me.Label101.Visible = False
        'Label93
        Me.Label93.AutoSize = True
        Me.Label93.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label93.ForeColor = System.Drawing.Color.Crimson
        Me.Label93.Location = New System.Drawing.Point(1034, 100)
        Me.Label93.Name = "Label93"
        Me.Label93.Size = New System.Drawing.Size(32, 16)
        Me.Label93.TabIndex = 15259
        Me.Label93.Text = "inch"
        Me.Label93.Visible = False
        'Label94
        Me.Label94.AutoSize = True
        Me.Label94.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label94.Location = New System.Drawing.Point(926, 101)
        Me.Label94.Name = "Label94"
        Me.Label94.Size = New System.Drawing.Size(42, 16)
        Me.Label94.TabIndex = 15258
        Me.Label94.Text = "Width"
        Me.Label94.Visible = False
        'Label95
        Me.Label95.AutoSize = True
        Me.Label95.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label95.ForeColor = System.Drawing.Color.Crimson
        Me.Label95.Location = New System.Drawing.Point(891, 101)
        Me.Label95.Name = "Label95"
        Me.Label95.Size = New System.Drawing.Size(32, 16)
        Me.Label95.TabIndex = 15257
        Me.Label95.Text = "inch"
        Me.Label95.Visible = False
        'Label96
        Me.Label96.AutoSize = True
        Me.Label96.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label96.Location = New System.Drawing.Point(777, 101)
        Me.Label96.Name = "Label96"
        Me.Label96.Size = New System.Drawing.Size(47, 16)
        Me.Label96.TabIndex = 15256
        Me.Label96.Text = "Height"
        Me.Label96.Visible = False
        'Label92
        Me.Label92.AutoSize = True
        Me.Label92.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label92.Location = New System.Drawing.Point(9, 128)
        Me.Label92.Name = "Label92"
        Me.Label92.Size = New System.Drawing.Size(192, 16)
        Me.Label92.TabIndex = 15094
        Me.Label92.Text = "Print Logo on Right Left Column"
        'Label91
        Me.Label91.AutoSize = True
        Me.Label91.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label91.Location = New System.Drawing.Point(9, 102)
        Me.Label91.Name = "Label91"
        Me.Label91.Size = New System.Drawing.Size(186, 16)
        Me.Label91.TabIndex = 15092
        Me.Label91.Text = "Print Logo on Top Left Column"
        'Label3
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(741, 54)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(150, 16)
        Me.Label3.TabIndex = 15090
        Me.Label3.Text = "Print Invoice Copy Type"
        'Label2
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(14, 64)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(69, 16)
        Me.Label2.TabIndex = 15089
        Me.Label2.Text = "and Value"
        'Label1
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(12, 47)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(54, 16)
        Me.Label1.TabIndex = 15088
        Me.Label1.Text = "Caption"
        'KpGroup4
        Me.KpGroup4.Location = New System.Drawing.Point(418, 28)
        Me.KpGroup4.Name = "KpGroup4"
        Me.KpGroup4.Size = New System.Drawing.Size(313, 71)
        Me.KpGroup4.TabIndex = 300000
        Me.KpGroup4.TabStop = False
        Me.KpGroup4.TextControl = "Value On Top Invoice Heading"
        'KpGroup3
        Me.KpGroup3.Location = New System.Drawing.Point(733, 28)
        Me.KpGroup3.Name = "KpGroup3"
        Me.KpGroup3.Size = New System.Drawing.Size(270, 70)
        Me.KpGroup3.TabIndex = 2
        Me.KpGroup3.TabStop = False
        Me.KpGroup3.TextControl = "Value On Top Right Column"
        'KpGroup2
        Me.KpGroup2.Location = New System.Drawing.Point(6, 28)
        Me.KpGroup2.Name = "KpGroup2"
        Me.KpGroup2.Size = New System.Drawing.Size(414, 71)
        Me.KpGroup2.TabIndex = 1
        Me.KpGroup2.TabStop = False
        Me.KpGroup2.TextControl = "Value On Top Left Column "
        'KpGroup5
        Me.KpGroup5.Location = New System.Drawing.Point(7, 176)
        Me.KpGroup5.Name = "KpGroup5"
        Me.KpGroup5.Size = New System.Drawing.Size(1067, 197)
        Me.KpGroup5.TabIndex = 15276
        Me.KpGroup5.TabStop = False
        Me.KpGroup5.TextControl = "Invoice Header Information"
        'KpGroup1
        Me.KpGroup1.Location = New System.Drawing.Point(1, -1)
        Me.KpGroup1.Name = "KpGroup1"
        Me.KpGroup1.Size = New System.Drawing.Size(1087, 383)
        Me.KpGroup1.TabIndex = 1000
        Me.KpGroup1.TabStop = False
        Me.KpGroup1.TextControl = "Invoice Header"
        'TabPage2
        Me.TabPage2.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.TabPage2.Controls.Add(Me.lblS29)
        Me.TabPage2.Controls.Add(Me.txtWastageQty)
        Me.TabPage2.Controls.Add(Me.txtWastageQtyChr)
        Me.TabPage2.Controls.Add(Me.Label7)
        Me.TabPage2.Controls.Add(Me.Label8)
        Me.TabPage2.Controls.Add(Me.Label5)
        Me.TabPage2.Controls.Add(Me.KpTextBox10)
        Me.TabPage2.Controls.Add(Me.KpTextBox9)
        Me.TabPage2.Controls.Add(Me.Label4)
        Me.TabPage2.Controls.Add(Me.RadioButton2)
        Me.TabPage2.Controls.Add(Me.RadioButton1)
        Me.TabPage2.Controls.Add(Me.Label127)
        Me.TabPage2.Controls.Add(Me.Button4)
        Me.TabPage2.Controls.Add(Me.Button1)
        Me.TabPage2.Controls.Add(Me.Button10)
        Me.TabPage2.Controls.Add(Me.Button12)
        Me.TabPage2.Controls.Add(Me.cmdFontStyle9)
        Me.TabPage2.Controls.Add(Me.lblS38)
        Me.TabPage2.Controls.Add(Me.lblS37)
        Me.TabPage2.Controls.Add(Me.lblS19)
        Me.TabPage2.Controls.Add(Me.lblS36)
        Me.TabPage2.Controls.Add(Me.lblS35)
        Me.TabPage2.Controls.Add(Me.lblS32)
        Me.TabPage2.Controls.Add(Me.lblS31)
        Me.TabPage2.Controls.Add(Me.lblS34)
        Me.TabPage2.Controls.Add(Me.lblS33)
        Me.TabPage2.Controls.Add(Me.Label60)
        Me.TabPage2.Controls.Add(Me.Label59)
        Me.TabPage2.Controls.Add(Me.lblS41)
        Me.TabPage2.Controls.Add(Me.Label57)
        Me.TabPage2.Controls.Add(Me.Label56)
        Me.TabPage2.Controls.Add(Me.Label55)
        Me.TabPage2.Controls.Add(Me.Label54)
        Me.TabPage2.Controls.Add(Me.Label53)
        Me.TabPage2.Controls.Add(Me.lblS40)
        Me.TabPage2.Controls.Add(Me.Label51)
        Me.TabPage2.Controls.Add(Me.Label50)
        Me.TabPage2.Controls.Add(Me.Label49)
        Me.TabPage2.Controls.Add(Me.lblTotalWidth)
        Me.TabPage2.Controls.Add(Me.Label44)
        Me.TabPage2.Controls.Add(Me.Label45)
        Me.TabPage2.Controls.Add(Me.Label43)
        Me.TabPage2.Controls.Add(Me.lblS30)
        Me.TabPage2.Controls.Add(Me.lblS10)
        Me.TabPage2.Controls.Add(Me.Label32)
        Me.TabPage2.Controls.Add(Me.Label31)
        Me.TabPage2.Controls.Add(Me.lblS20)
        Me.TabPage2.Controls.Add(Me.lblS21)
        Me.TabPage2.Controls.Add(Me.lblS22)
        Me.TabPage2.Controls.Add(Me.lblS23)
        Me.TabPage2.Controls.Add(Me.lblS24)
        Me.TabPage2.Controls.Add(Me.lblS25)
        Me.TabPage2.Controls.Add(Me.lblS26)
        Me.TabPage2.Controls.Add(Me.lblS27)
        Me.TabPage2.Controls.Add(Me.lblS28)
        Me.TabPage2.Controls.Add(Me.lblS11)
        Me.TabPage2.Controls.Add(Me.lblS2)
        Me.TabPage2.Controls.Add(Me.lblS12)
        Me.TabPage2.Controls.Add(Me.lblS3)
        Me.TabPage2.Controls.Add(Me.lblS13)
        Me.TabPage2.Controls.Add(Me.lblS4)
        Me.TabPage2.Controls.Add(Me.lblS14)
        Me.TabPage2.Controls.Add(Me.lblS5)
        Me.TabPage2.Controls.Add(Me.lblS15)
        Me.TabPage2.Controls.Add(Me.lblS6)
        Me.TabPage2.Controls.Add(Me.lblS16)
        Me.TabPage2.Controls.Add(Me.lblS7)
        Me.TabPage2.Controls.Add(Me.lblS17)
        Me.TabPage2.Controls.Add(Me.lblS8)
        Me.TabPage2.Controls.Add(Me.lblS18)
        Me.TabPage2.Controls.Add(Me.lblS9)
        Me.TabPage2.Controls.Add(Me.lblS1)
        Me.TabPage2.Controls.Add(Me.txtItmAddFld)
        Me.TabPage2.Controls.Add(Me.txtTaxSummary)
        Me.TabPage2.Controls.Add(Me.txtPrintSummary)
        Me.TabPage2.Controls.Add(Me.txtItmBatchWise)
        Me.TabPage2.Controls.Add(Me.txtWaterMark)
        Me.TabPage2.Controls.Add(Me.txtPrintWaterMarkup)
        Me.TabPage2.Controls.Add(Me.txtSerialNoWise)
        Me.TabPage2.Controls.Add(Me.txtBillSunSubTotal)
        Me.TabPage2.Controls.Add(Me.txtParameterWise)
        Me.TabPage2.Controls.Add(Me.txtItmDescription)
        Me.TabPage2.Controls.Add(Me.txtZeroAmtBSundry)
        Me.TabPage2.Controls.Add(Me.txtZeroAmtItems)
        Me.TabPage2.Controls.Add(Me.txtProcessMC)
        Me.TabPage2.Controls.Add(Me.txtProcessMCChr)
        Me.TabPage2.Controls.Add(Me.txtWastageUnit)
        Me.TabPage2.Controls.Add(Me.txtWastageUnitChr)
        Me.TabPage2.Controls.Add(Me.txtBin)
        Me.TabPage2.Controls.Add(Me.txtBinChr)
        Me.TabPage2.Controls.Add(Me.txtMC)
        Me.TabPage2.Controls.Add(Me.txtMCChr)
        Me.TabPage2.Controls.Add(Me.txtProcessAlias)
        Me.TabPage2.Controls.Add(Me.txtProcessAliasChr)
        Me.TabPage2.Controls.Add(Me.txtProcessName)
        Me.TabPage2.Controls.Add(Me.txtProcessNameChr)
        Me.TabPage2.Controls.Add(Me.txtType)
        Me.TabPage2.Controls.Add(Me.txtTypeChr)
        Me.TabPage2.Controls.Add(Me.txtWorkArea)
        Me.TabPage2.Controls.Add(Me.txtWorkAreaChr)
        Me.TabPage2.Controls.Add(Me.txtAmount)
        Me.TabPage2.Controls.Add(Me.txtAmtChr)
        Me.TabPage2.Controls.Add(Me.txtOptionalFld2)
        Me.TabPage2.Controls.Add(Me.txtItmOpt2Chr)
        Me.TabPage2.Controls.Add(Me.txtNetPrice)
        Me.TabPage2.Controls.Add(Me.txtNetPriceChr)
        Me.TabPage2.Controls.Add(Me.txtItemConFactor2)
        Me.TabPage2.Controls.Add(Me.txtItmConFac2Chr)
        Me.TabPage2.Controls.Add(Me.txtItmMrp)
        Me.TabPage2.Controls.Add(Me.txtItmMRPChr)
        Me.TabPage2.Controls.Add(Me.txtListPrice)
        Me.TabPage2.Controls.Add(Me.txtItmListPricechr)
        Me.TabPage2.Controls.Add(Me.txtDiscPer)
        Me.TabPage2.Controls.Add(Me.txtItmDisPerChr)
        Me.TabPage2.Controls.Add(Me.txtDisAmt)
        Me.TabPage2.Controls.Add(Me.txtItmDisAmtChr)
        Me.TabPage2.Controls.Add(Me.txtTotalDisaamt)
        Me.TabPage2.Controls.Add(Me.txtTotalDisAmtChr)
        Me.TabPage2.Controls.Add(Me.txtMarkupPer)
        Me.TabPage2.Controls.Add(Me.txtMarkupChr)
        Me.TabPage2.Controls.Add(Me.txtMarkupAmt)
        Me.TabPage2.Controls.Add(Me.txtMarkupAmtChr)
        Me.TabPage2.Controls.Add(Me.txtTotalMarkupAmt)
        Me.TabPage2.Controls.Add(Me.txtTotalMarkupChr)
        Me.TabPage2.Controls.Add(Me.txtItemQty)
        Me.TabPage2.Controls.Add(Me.txtItmQtyChr)
        Me.TabPage2.Controls.Add(Me.txtItmPrintName)
        Me.TabPage2.Controls.Add(Me.txtPrintName)
        Me.TabPage2.Controls.Add(Me.txtItemUnit)
        Me.TabPage2.Controls.Add(Me.txtItmUnitChr)
        Me.TabPage2.Controls.Add(Me.txtItemName)
        Me.TabPage2.Controls.Add(Me.txtItmNameChr)
        Me.TabPage2.Controls.Add(Me.txtItemAltQty)
        Me.TabPage2.Controls.Add(Me.txtAltQtyChr)
        Me.TabPage2.Controls.Add(Me.txtItemAlias)
        Me.TabPage2.Controls.Add(Me.txtItmAliasChr)
        Me.TabPage2.Controls.Add(Me.txtItemAltUnit)
        Me.TabPage2.Controls.Add(Me.txtAltUnitChr)
        Me.TabPage2.Controls.Add(Me.txtItemHSNCode)
        Me.TabPage2.Controls.Add(Me.txtItmHSNChr)
        Me.TabPage2.Controls.Add(Me.txtItemAltQtyPrice)
        Me.TabPage2.Controls.Add(Me.txtAltQtyPriceChr)
        Me.TabPage2.Controls.Add(Me.txtSubCommCode)
        Me.TabPage2.Controls.Add(Me.txtSubCommChr)
        Me.TabPage2.Controls.Add(Me.txtItemSubQty)
        Me.TabPage2.Controls.Add(Me.txtItmSubChr)
        Me.TabPage2.Controls.Add(Me.txtItemTaxRate)
        Me.TabPage2.Controls.Add(Me.txtItmTaxRateChr)
        Me.TabPage2.Controls.Add(Me.txtItemSubUnit)
        Me.TabPage2.Controls.Add(Me.txtItmSubUnitChr)
        Me.TabPage2.Controls.Add(Me.txtItemAddField)
        Me.TabPage2.Controls.Add(Me.txtItmAddfldchr)
        Me.TabPage2.Controls.Add(Me.txtItemConFactor1)
        Me.TabPage2.Controls.Add(Me.txtItmConFac1Chr)
        Me.TabPage2.Controls.Add(Me.txtOptionalFld1)
        Me.TabPage2.Controls.Add(Me.txtItmOpt1Chr)
        Me.TabPage2.Controls.Add(Me.txtSrnoCaption)
        Me.TabPage2.Controls.Add(Me.txtSrno)
        Me.TabPage2.Controls.Add(Me.KpGroup12)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(1132, 550)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Invoice Body"
        'lblS29
        Me.lblS29.AutoSize = True
        Me.lblS29.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblS29.Location = New System.Drawing.Point(747, 201)
        Me.lblS29.Name = "lblS29"
        Me.lblS29.Size = New System.Drawing.Size(86, 16)
        Me.lblS29.TabIndex = 15282
        Me.lblS29.Text = "Wastage Qty"
        'txtWastageQty
        Me.txtWastageQty.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtWastageQty.Location = New System.Drawing.Point(935, 198)
        Me.txtWastageQty.Name = "txtWastageQty"
        Me.txtWastageQty.Size = New System.Drawing.Size(162, 22)
        Me.txtWastageQty.TabIndex = 15281
        Me.txtWastageQty.TextAlign = TextAlign.TextAlignLeft
        Me.txtWastageQty.TextControl = ""
        Me.txtWastageQty.TextDecimalLen = 2
        Me.txtWastageQty.TextListLocked = TextListLocked.LockFalse
        Me.txtWastageQty.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtWastageQty.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtWastageQty.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.txtWastageQty.TextLoadType = TextLoadType.ProperCase
        Me.txtWastageQty.TextLocked = TextLocked.LockFalse
        Me.txtWastageQty.TextMaxLength = 0
        Me.txtWastageQty.TextPasswordChar = Nothing
        Me.txtWastageQty.Visible = False
        'txtWastageQtyChr
        Me.txtWastageQtyChr.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtWastageQtyChr.Location = New System.Drawing.Point(858, 198)
        Me.txtWastageQtyChr.Name = "txtWastageQtyChr"
        Me.txtWastageQtyChr.Size = New System.Drawing.Size(36, 24)
        Me.txtWastageQtyChr.TabIndex = 15280
        Me.txtWastageQtyChr.TextAlign = TextAlign.TextAlignLeft
        Me.txtWastageQtyChr.TextControl = "0"
        Me.txtWastageQtyChr.TextDecimalLen = 2
        Me.txtWastageQtyChr.TextListLocked = TextListLocked.LockFalse
        Me.txtWastageQtyChr.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtWastageQtyChr.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtWastageQtyChr.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.txtWastageQtyChr.TextLoadType = TextLoadType.NumbericOnly
        Me.txtWastageQtyChr.TextLocked = TextLocked.LockFalse
        Me.txtWastageQtyChr.TextMaxLength = 2
        Me.txtWastageQtyChr.TextPasswordChar = Nothing
        'Label7
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(815, 33)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(104, 16)
        Me.Label7.TabIndex = 15279
        Me.Label7.Text = "No. of Character"
        'Label8
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(965, 33)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(54, 16)
        Me.Label8.TabIndex = 15278
        Me.Label8.Text = "Caption"
        'Label5
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(467, 428)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(183, 16)
        Me.Label5.TabIndex = 15277
        Me.Label5.Text = "Print Non-Impact Bill Sundries"
        'KpTextBox10
        Me.KpTextBox10.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.KpTextBox10.Location = New System.Drawing.Point(651, 425)
        Me.KpTextBox10.Name = "KpTextBox10"
        Me.KpTextBox10.Size = New System.Drawing.Size(23, 23)
        Me.KpTextBox10.TabIndex = 99
        Me.KpTextBox10.TextAlign = TextAlign.TextAlignLeft
        Me.KpTextBox10.TextControl = "N"
        Me.KpTextBox10.TextDecimalLen = 2
        Me.KpTextBox10.TextListLocked = TextListLocked.LockFalse
        Me.KpTextBox10.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.KpTextBox10.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.KpTextBox10.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.KpTextBox10.TextLoadType = TextLoadType.YesNo
        Me.KpTextBox10.TextLocked = TextLocked.LockFalse
        Me.KpTextBox10.TextMaxLength = 0
        Me.KpTextBox10.TextPasswordChar = Nothing
        'KpTextBox9
        Me.KpTextBox9.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.KpTextBox9.Location = New System.Drawing.Point(931, 480)
        Me.KpTextBox9.Name = "KpTextBox9"
        Me.KpTextBox9.Size = New System.Drawing.Size(23, 23)
        Me.KpTextBox9.TabIndex = 102
        Me.KpTextBox9.TextAlign = TextAlign.TextAlignLeft
        Me.KpTextBox9.TextControl = "N"
        Me.KpTextBox9.TextDecimalLen = 2
        Me.KpTextBox9.TextListLocked = TextListLocked.LockFalse
        Me.KpTextBox9.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.KpTextBox9.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.KpTextBox9.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.KpTextBox9.TextLoadType = TextLoadType.YesNo
        Me.KpTextBox9.TextLocked = TextLocked.LockFalse
        Me.KpTextBox9.TextMaxLength = 0
        Me.KpTextBox9.TextPasswordChar = Nothing
        'Label4
        Me.Label4.AutoSize = True
    End Sub
End Class
