Partial Class frmStandardPrintDesign
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart4()
        '
        'Label49
        '
        Me.Label49.Name = "Label49"
        Me.Label49.Size = New System.Drawing.Size(376, 16)
        Me.Label49.TabIndex = 15210
        Me.Label49.Text = "Note : Total width should be 80/96/136/158 (LandScape Mode)"
        '
        'lblTotalWidth
        '
        Me.lblTotalWidth.AutoSize = True
        Me.lblTotalWidth.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTotalWidth.Location = New System.Drawing.Point(878, 340)
        Me.lblTotalWidth.Name = "lblTotalWidth"
        Me.lblTotalWidth.Size = New System.Drawing.Size(17, 18)
        Me.lblTotalWidth.TabIndex = 15208
        Me.lblTotalWidth.Text = "0"
        '
        'Label46
        '
        Me.Label46.AutoSize = True
        Me.Label46.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label46.Location = New System.Drawing.Point(823, 33)
        Me.Label46.Name = "Label46"
        Me.Label46.Size = New System.Drawing.Size(104, 16)
        Me.Label46.TabIndex = 15207
        Me.Label46.Text = "No. of Character"
        '
        'Label47
        '
        Me.Label47.AutoSize = True
        Me.Label47.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label47.Location = New System.Drawing.Point(978, 33)
        Me.Label47.Name = "Label47"
        Me.Label47.Size = New System.Drawing.Size(54, 16)
        Me.Label47.TabIndex = 15206
        Me.Label47.Text = "Caption"
        '
        'Label44
        '
        Me.Label44.AutoSize = True
        Me.Label44.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label44.Location = New System.Drawing.Point(455, 33)
        Me.Label44.Name = "Label44"
        Me.Label44.Size = New System.Drawing.Size(104, 16)
        Me.Label44.TabIndex = 15205
        Me.Label44.Text = "No. of Character"
        '
        'Label45
        '
        Me.Label45.AutoSize = True
        Me.Label45.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label45.Location = New System.Drawing.Point(605, 33)
        Me.Label45.Name = "Label45"
        Me.Label45.Size = New System.Drawing.Size(54, 16)
        Me.Label45.TabIndex = 15204
        Me.Label45.Text = "Caption"
        '
        'Label43
        '
        Me.Label43.AutoSize = True
        Me.Label43.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label43.Location = New System.Drawing.Point(746, 340)
        Me.Label43.Name = "Label43"
        Me.Label43.Size = New System.Drawing.Size(94, 18)
        Me.Label43.TabIndex = 15203
        Me.Label43.Text = "Total Width"
        '
        'lblS30
        '
        Me.lblS30.AutoSize = True
        Me.lblS30.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblS30.Location = New System.Drawing.Point(367, 397)
        Me.lblS30.Name = "lblS30"
        Me.lblS30.Size = New System.Drawing.Size(53, 16)
        Me.lblS30.TabIndex = 15201
        Me.lblS30.Text = "Amount"
        '
        'lblS10
        '
        Me.lblS10.AutoSize = True
        Me.lblS10.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblS10.Location = New System.Drawing.Point(6, 275)
        Me.lblS10.Name = "lblS10"
        Me.lblS10.Size = New System.Drawing.Size(100, 16)
        Me.lblS10.TabIndex = 15174
        Me.lblS10.Text = "Item Opt. Field2"
        '
        'Label32
        '
        Me.Label32.AutoSize = True
        Me.Label32.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label32.Location = New System.Drawing.Point(84, 33)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(104, 16)
        Me.Label32.TabIndex = 15171
        Me.Label32.Text = "No. of Character"
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label31.Location = New System.Drawing.Point(242, 33)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(54, 16)
        Me.Label31.TabIndex = 15170
        Me.Label31.Text = "Caption"
        '
        'lblS29
        '
        Me.lblS29.AutoSize = True
        Me.lblS29.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblS29.Location = New System.Drawing.Point(367, 371)
        Me.lblS29.Name = "lblS29"
        Me.lblS29.Size = New System.Drawing.Size(122, 16)
        Me.lblS29.TabIndex = 15169
        Me.lblS29.Text = "Amount Before Tax"
        '
        'lblS20
        '
        Me.lblS20.AutoSize = True
        Me.lblS20.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblS20.Location = New System.Drawing.Point(367, 153)
        Me.lblS20.Name = "lblS20"
        Me.lblS20.Size = New System.Drawing.Size(66, 16)
        Me.lblS20.TabIndex = 15166
        Me.lblS20.Text = "Item MRP"
        '
        'lblS21
        '
        Me.lblS21.AutoSize = True
        Me.lblS21.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblS21.Location = New System.Drawing.Point(367, 177)
        Me.lblS21.Name = "lblS21"
        Me.lblS21.Size = New System.Drawing.Size(62, 16)
        Me.lblS21.TabIndex = 15163
        Me.lblS21.Text = "List Price"
        '
        'lblS22
        '
        Me.lblS22.AutoSize = True
        Me.lblS22.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblS22.Location = New System.Drawing.Point(367, 201)
        Me.lblS22.Name = "lblS22"
        Me.lblS22.Size = New System.Drawing.Size(75, 16)
        Me.lblS22.TabIndex = 15160
        Me.lblS22.Text = "Discount %"
        '
        'lblS23
        '
        Me.lblS23.AutoSize = True
        Me.lblS23.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblS23.Location = New System.Drawing.Point(367, 225)
        Me.lblS23.Name = "lblS23"
        Me.lblS23.Size = New System.Drawing.Size(91, 16)
        Me.lblS23.TabIndex = 15157
        Me.lblS23.Text = "Disc. Amt/Unit"
        '
        'lblS24
        '
        Me.lblS24.AutoSize = True
        Me.lblS24.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblS24.Location = New System.Drawing.Point(367, 249)
        Me.lblS24.Name = "lblS24"
        Me.lblS24.Size = New System.Drawing.Size(98, 16)
        Me.lblS24.TabIndex = 15154
        Me.lblS24.Text = "Total Disc Amt."
        '
        'lblS25
        '
        Me.lblS25.AutoSize = True
        Me.lblS25.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblS25.Location = New System.Drawing.Point(367, 272)
        Me.lblS25.Name = "lblS25"
        Me.lblS25.Size = New System.Drawing.Size(68, 16)
        Me.lblS25.TabIndex = 15151
        Me.lblS25.Text = "Markup %"
        '
        'lblS26
        '
        Me.lblS26.AutoSize = True
        Me.lblS26.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblS26.Location = New System.Drawing.Point(367, 297)
        Me.lblS26.Name = "lblS26"
        Me.lblS26.Size = New System.Drawing.Size(106, 16)
        Me.lblS26.TabIndex = 15148
        Me.lblS26.Text = "Markup Amt/Unit"
        '
        'lblS27
        '
        Me.lblS27.AutoSize = True
        Me.lblS27.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblS27.Location = New System.Drawing.Point(367, 321)
        Me.lblS27.Name = "lblS27"
        Me.lblS27.Size = New System.Drawing.Size(116, 16)
        Me.lblS27.TabIndex = 15145
        Me.lblS27.Text = "Total Markup Amt."
        '
        'lblS28
        '
        Me.lblS28.AutoSize = True
        Me.lblS28.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblS28.Location = New System.Drawing.Point(367, 346)
        Me.lblS28.Name = "lblS28"
        Me.lblS28.Size = New System.Drawing.Size(66, 16)
        Me.lblS28.TabIndex = 15142
        Me.lblS28.Text = "Nett Price"
        '
        'lblS11
        '
        Me.lblS11.AutoSize = True
        Me.lblS11.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblS11.Location = New System.Drawing.Point(6, 299)
        Me.lblS11.Name = "lblS11"
        Me.lblS11.Size = New System.Drawing.Size(31, 16)
        Me.lblS11.TabIndex = 15139
        Me.lblS11.Text = "Qty."
        '
        'lblS2
        '
        Me.lblS2.AutoSize = True
        Me.lblS2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblS2.Location = New System.Drawing.Point(6, 83)
        Me.lblS2.Name = "lblS2"
        Me.lblS2.Size = New System.Drawing.Size(102, 16)
        Me.lblS2.TabIndex = 15136
        Me.lblS2.Text = "Item Print Name"
        '
        'lblS12
        '
        Me.lblS12.AutoSize = True
        Me.lblS12.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblS12.Location = New System.Drawing.Point(6, 323)
        Me.lblS12.Name = "lblS12"
        Me.lblS12.Size = New System.Drawing.Size(31, 16)
        Me.lblS12.TabIndex = 15133
        Me.lblS12.Text = "Unit"
        '
        'lblS3
        '
        Me.lblS3.AutoSize = True
        Me.lblS3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblS3.Location = New System.Drawing.Point(6, 107)
        Me.lblS3.Name = "lblS3"
        Me.lblS3.Size = New System.Drawing.Size(73, 16)
        Me.lblS3.TabIndex = 15130
        Me.lblS3.Text = "Item Name"
        '
        'lblS13
        '
        Me.lblS13.AutoSize = True
        Me.lblS13.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblS13.Location = New System.Drawing.Point(6, 347)
        Me.lblS13.Name = "lblS13"
        Me.lblS13.Size = New System.Drawing.Size(52, 16)
        Me.lblS13.TabIndex = 15127
        Me.lblS13.Text = "Alt. Qty."
        '
        'lblS4
        '
        Me.lblS4.AutoSize = True
        Me.lblS4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblS4.Location = New System.Drawing.Point(6, 131)
        Me.lblS4.Name = "lblS4"
        Me.lblS4.Size = New System.Drawing.Size(66, 16)
        Me.lblS4.TabIndex = 15124
        Me.lblS4.Text = "Item Alias"
        '
        'lblS14
        '
        Me.lblS14.AutoSize = True
        Me.lblS14.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblS14.Location = New System.Drawing.Point(6, 372)
        Me.lblS14.Name = "lblS14"
        Me.lblS14.Size = New System.Drawing.Size(52, 16)
        Me.lblS14.TabIndex = 15121
        Me.lblS14.Text = "Alt. Unit"
        '
        'lblS5
        '
        Me.lblS5.AutoSize = True
        Me.lblS5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblS5.Location = New System.Drawing.Point(6, 156)
        Me.lblS5.Name = "lblS5"
        Me.lblS5.Size = New System.Drawing.Size(73, 16)
        Me.lblS5.TabIndex = 15118
        Me.lblS5.Text = "HSN Code"
        '
        'lblS15
        '
        Me.lblS15.AutoSize = True
        Me.lblS15.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblS15.Location = New System.Drawing.Point(6, 400)
        Me.lblS15.Name = "lblS15"
        Me.lblS15.Size = New System.Drawing.Size(83, 16)
        Me.lblS15.TabIndex = 15115
        Me.lblS15.Text = "Alt. Qty Price"
        '
        'lblS6
        '
        Me.lblS6.AutoSize = True
        Me.lblS6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblS6.Location = New System.Drawing.Point(6, 179)
        Me.lblS6.Name = "lblS6"
        Me.lblS6.Size = New System.Drawing.Size(113, 16)
        Me.lblS6.TabIndex = 15112
        Me.lblS6.Text = "Sub Comm. Code"
        '
        'lblS16
        '
        Me.lblS16.AutoSize = True
        Me.lblS16.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblS16.Location = New System.Drawing.Point(367, 57)
        Me.lblS16.Name = "lblS16"
        Me.lblS16.Size = New System.Drawing.Size(58, 16)
        Me.lblS16.TabIndex = 15109
        Me.lblS16.Text = "Sub Qty."
        '
        'lblS7
        '
        Me.lblS7.AutoSize = True
        Me.lblS7.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblS7.Location = New System.Drawing.Point(6, 203)
        Me.lblS7.Name = "lblS7"
        Me.lblS7.Size = New System.Drawing.Size(91, 16)
        Me.lblS7.TabIndex = 15106
        Me.lblS7.Text = "Item Tax Rate"
        '
        'lblS17
        '
        Me.lblS17.AutoSize = True
        Me.lblS17.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblS17.Location = New System.Drawing.Point(367, 81)
        Me.lblS17.Name = "lblS17"
        Me.lblS17.Size = New System.Drawing.Size(58, 16)
        Me.lblS17.TabIndex = 15103
        Me.lblS17.Text = "Sub Unit"
        '
        'lblS8
        '
        Me.lblS8.AutoSize = True
        Me.lblS8.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblS8.Location = New System.Drawing.Point(6, 227)
        Me.lblS8.Name = "lblS8"
        Me.lblS8.Size = New System.Drawing.Size(101, 16)
        Me.lblS8.TabIndex = 15100
        Me.lblS8.Text = "Additional Field"
        '
        'lblS18
        '
        Me.lblS18.AutoSize = True
        Me.lblS18.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblS18.Location = New System.Drawing.Point(367, 104)
        Me.lblS18.Name = "lblS18"
        Me.lblS18.Size = New System.Drawing.Size(124, 16)
        Me.lblS18.TabIndex = 15097
        Me.lblS18.Text = "Conversion Factor1"
        '
        'lblS9
        '
        Me.lblS9.AutoSize = True
        Me.lblS9.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblS9.Location = New System.Drawing.Point(6, 251)
        Me.lblS9.Name = "lblS9"
        Me.lblS9.Size = New System.Drawing.Size(100, 16)
        Me.lblS9.TabIndex = 15094
        Me.lblS9.Text = "Item Opt. Field1"
        '
        'lblS1
        '
        Me.lblS1.AutoSize = True
        Me.lblS1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblS1.Location = New System.Drawing.Point(6, 59)
        Me.lblS1.Name = "lblS1"
        Me.lblS1.Size = New System.Drawing.Size(48, 16)
        Me.lblS1.TabIndex = 15091
        Me.lblS1.Text = "Sr. No."
        '
        'KpTextBox10
        '
        Me.KpTextBox10.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.KpTextBox10.Location = New System.Drawing.Point(651, 430)
        Me.KpTextBox10.Name = "KpTextBox10"
        Me.KpTextBox10.Size = New System.Drawing.Size(23, 23)
        Me.KpTextBox10.TabIndex = 99
        Me.KpTextBox10.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.KpTextBox10.TextControl = "N"
        Me.KpTextBox10.TextDecimalLen = 2
        Me.KpTextBox10.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.KpTextBox10.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.KpTextBox10.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.KpTextBox10.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.KpTextBox10.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.KpTextBox10.TextLocked = CybeVia.TextLocked.LockFalse
        Me.KpTextBox10.TextMaxLength = 0
        Me.KpTextBox10.TextPasswordChar = Nothing
        '
        'KpTextBox9
        '
        Me.KpTextBox9.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.KpTextBox9.Location = New System.Drawing.Point(651, 477)
        Me.KpTextBox9.Name = "KpTextBox9"
        Me.KpTextBox9.Size = New System.Drawing.Size(23, 23)
        Me.KpTextBox9.TabIndex = 100
        Me.KpTextBox9.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.KpTextBox9.TextControl = "N"
        Me.KpTextBox9.TextDecimalLen = 2
        Me.KpTextBox9.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.KpTextBox9.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.KpTextBox9.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.KpTextBox9.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.KpTextBox9.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.KpTextBox9.TextLocked = CybeVia.TextLocked.LockFalse
        Me.KpTextBox9.TextMaxLength = 0
        Me.KpTextBox9.TextPasswordChar = Nothing
        '
        'CheckBoxGSTColumns
        '
        Me.CheckBoxGSTColumns.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.CheckBoxGSTColumns.Location = New System.Drawing.Point(1074, 366)
        Me.CheckBoxGSTColumns.Name = "CheckBoxGSTColumns"
        Me.CheckBoxGSTColumns.Size = New System.Drawing.Size(23, 22)
        Me.CheckBoxGSTColumns.TabIndex = 86
        Me.CheckBoxGSTColumns.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.CheckBoxGSTColumns.TextControl = "N"
        Me.CheckBoxGSTColumns.TextDecimalLen = 2
        Me.CheckBoxGSTColumns.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.CheckBoxGSTColumns.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.CheckBoxGSTColumns.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.CheckBoxGSTColumns.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.CheckBoxGSTColumns.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.CheckBoxGSTColumns.TextLocked = CybeVia.TextLocked.LockFalse
        Me.CheckBoxGSTColumns.TextMaxLength = 0
        Me.CheckBoxGSTColumns.TextPasswordChar = Nothing
        '
        'txtItmAddFld
        '
        Me.txtItmAddFld.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtItmAddFld.Location = New System.Drawing.Point(200, 430)
        Me.txtItmAddFld.Name = "txtItmAddFld"
        Me.txtItmAddFld.Size = New System.Drawing.Size(23, 23)
        Me.txtItmAddFld.TabIndex = 87
        Me.txtItmAddFld.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtItmAddFld.TextControl = "N"
        Me.txtItmAddFld.TextDecimalLen = 2
        Me.txtItmAddFld.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtItmAddFld.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtItmAddFld.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtItmAddFld.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtItmAddFld.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtItmAddFld.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtItmAddFld.TextMaxLength = 0
        Me.txtItmAddFld.TextPasswordChar = Nothing
        '
        'txtTaxSummary
        '
        Me.txtTaxSummary.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtTaxSummary.Location = New System.Drawing.Point(426, 453)
        Me.txtTaxSummary.Name = "txtTaxSummary"
        Me.txtTaxSummary.Size = New System.Drawing.Size(23, 22)
        Me.txtTaxSummary.TabIndex = 93
        Me.txtTaxSummary.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtTaxSummary.TextControl = "N"
        Me.txtTaxSummary.TextDecimalLen = 2
        Me.txtTaxSummary.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtTaxSummary.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtTaxSummary.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtTaxSummary.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtTaxSummary.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtTaxSummary.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtTaxSummary.TextMaxLength = 0
        Me.txtTaxSummary.TextPasswordChar = Nothing
        '
        'txtItmBatchWise
        '
        Me.txtItmBatchWise.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtItmBatchWise.Location = New System.Drawing.Point(200, 453)
        Me.txtItmBatchWise.Name = "txtItmBatchWise"
        Me.txtItmBatchWise.Size = New System.Drawing.Size(23, 22)
        Me.txtItmBatchWise.TabIndex = 89
        Me.txtItmBatchWise.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtItmBatchWise.TextControl = "N"
        Me.txtItmBatchWise.TextDecimalLen = 2
        Me.txtItmBatchWise.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtItmBatchWise.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtItmBatchWise.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtItmBatchWise.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtItmBatchWise.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtItmBatchWise.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtItmBatchWise.TextMaxLength = 0
        Me.txtItmBatchWise.TextPasswordChar = Nothing
        '
        'txtWaterMark
        '
        Me.txtWaterMark.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtWaterMark.Location = New System.Drawing.Point(426, 500)
        Me.txtWaterMark.Name = "txtWaterMark"
        Me.txtWaterMark.Size = New System.Drawing.Size(23, 23)
        Me.txtWaterMark.TabIndex = 96
        Me.txtWaterMark.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtWaterMark.TextControl = "N"
        Me.txtWaterMark.TextDecimalLen = 2
        Me.txtWaterMark.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtWaterMark.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtWaterMark.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtWaterMark.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtWaterMark.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtWaterMark.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtWaterMark.TextMaxLength = 0
        Me.txtWaterMark.TextPasswordChar = Nothing
        '
        'txtPrintWaterMarkup
        '
        Me.txtPrintWaterMarkup.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtPrintWaterMarkup.Location = New System.Drawing.Point(688, 500)
        Me.txtPrintWaterMarkup.Name = "txtPrintWaterMarkup"
        Me.txtPrintWaterMarkup.Size = New System.Drawing.Size(224, 24)
        Me.txtPrintWaterMarkup.TabIndex = 98
        Me.txtPrintWaterMarkup.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtPrintWaterMarkup.TextControl = ""
        Me.txtPrintWaterMarkup.TextDecimalLen = 2
        Me.txtPrintWaterMarkup.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtPrintWaterMarkup.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtPrintWaterMarkup.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtPrintWaterMarkup.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtPrintWaterMarkup.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtPrintWaterMarkup.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtPrintWaterMarkup.TextMaxLength = 0
        Me.txtPrintWaterMarkup.TextPasswordChar = Nothing
        Me.txtPrintWaterMarkup.Visible = False
        '
        'txtSerialNoWise
        '
        Me.txtSerialNoWise.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtSerialNoWise.Location = New System.Drawing.Point(200, 477)
        Me.txtSerialNoWise.Name = "txtSerialNoWise"
        Me.txtSerialNoWise.Size = New System.Drawing.Size(23, 22)
        Me.txtSerialNoWise.TabIndex = 90
        Me.txtSerialNoWise.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtSerialNoWise.TextControl = "N"
        Me.txtSerialNoWise.TextDecimalLen = 2
        Me.txtSerialNoWise.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtSerialNoWise.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtSerialNoWise.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtSerialNoWise.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtSerialNoWise.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtSerialNoWise.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtSerialNoWise.TextMaxLength = 0
        Me.txtSerialNoWise.TextPasswordChar = Nothing
        '
        'txtBillSunSubTotal
        '
        Me.txtBillSunSubTotal.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtBillSunSubTotal.Location = New System.Drawing.Point(426, 477)
        Me.txtBillSunSubTotal.Name = "txtBillSunSubTotal"
        Me.txtBillSunSubTotal.Size = New System.Drawing.Size(23, 23)
        Me.txtBillSunSubTotal.TabIndex = 95
        Me.txtBillSunSubTotal.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtBillSunSubTotal.TextControl = "N"
        Me.txtBillSunSubTotal.TextDecimalLen = 2
        Me.txtBillSunSubTotal.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtBillSunSubTotal.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtBillSunSubTotal.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtBillSunSubTotal.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtBillSunSubTotal.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtBillSunSubTotal.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtBillSunSubTotal.TextMaxLength = 0
        Me.txtBillSunSubTotal.TextPasswordChar = Nothing
        '
        'txtParameterWise
        '
        Me.txtParameterWise.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtParameterWise.Location = New System.Drawing.Point(200, 500)
        Me.txtParameterWise.Name = "txtParameterWise"
        Me.txtParameterWise.Size = New System.Drawing.Size(23, 23)
        Me.txtParameterWise.TabIndex = 91
        Me.txtParameterWise.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtParameterWise.TextControl = "N"
        Me.txtParameterWise.TextDecimalLen = 2
        Me.txtParameterWise.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtParameterWise.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtParameterWise.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtParameterWise.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtParameterWise.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtParameterWise.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtParameterWise.TextMaxLength = 0
        Me.txtParameterWise.TextPasswordChar = Nothing
        '
        'txtItmDescription
        '
        Me.txtItmDescription.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtItmDescription.Location = New System.Drawing.Point(918, 430)
        Me.txtItmDescription.Name = "txtItmDescription"
        Me.txtItmDescription.Size = New System.Drawing.Size(23, 22)
        Me.txtItmDescription.TabIndex = 102
        Me.txtItmDescription.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtItmDescription.TextControl = "N"
        Me.txtItmDescription.TextDecimalLen = 2
        Me.txtItmDescription.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtItmDescription.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtItmDescription.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtItmDescription.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtItmDescription.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtItmDescription.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtItmDescription.TextMaxLength = 0
        Me.txtItmDescription.TextPasswordChar = Nothing
        '
        'txtZeroAmtBSundry
        '
        Me.txtZeroAmtBSundry.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtZeroAmtBSundry.Location = New System.Drawing.Point(426, 430)
        Me.txtZeroAmtBSundry.Name = "txtZeroAmtBSundry"
        Me.txtZeroAmtBSundry.Size = New System.Drawing.Size(23, 23)
        Me.txtZeroAmtBSundry.TabIndex = 92
        Me.txtZeroAmtBSundry.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtZeroAmtBSundry.TextControl = "N"
        Me.txtZeroAmtBSundry.TextDecimalLen = 2
        Me.txtZeroAmtBSundry.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtZeroAmtBSundry.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtZeroAmtBSundry.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtZeroAmtBSundry.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtZeroAmtBSundry.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtZeroAmtBSundry.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtZeroAmtBSundry.TextMaxLength = 0
        Me.txtZeroAmtBSundry.TextPasswordChar = Nothing
        '
        'txtZeroAmtItems
        '
        Me.txtZeroAmtItems.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtZeroAmtItems.Location = New System.Drawing.Point(918, 453)
        Me.txtZeroAmtItems.Name = "txtZeroAmtItems"
        Me.txtZeroAmtItems.Size = New System.Drawing.Size(23, 23)
        Me.txtZeroAmtItems.TabIndex = 103
        Me.txtZeroAmtItems.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtZeroAmtItems.TextControl = "N"
        Me.txtZeroAmtItems.TextDecimalLen = 2
        Me.txtZeroAmtItems.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtZeroAmtItems.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtZeroAmtItems.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtZeroAmtItems.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtZeroAmtItems.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtZeroAmtItems.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtZeroAmtItems.TextMaxLength = 0
        Me.txtZeroAmtItems.TextPasswordChar = Nothing
        '
        'txtCessAmt
        '
        Me.txtCessAmt.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtCessAmt.Location = New System.Drawing.Point(935, 286)
        Me.txtCessAmt.Name = "txtCessAmt"
        Me.txtCessAmt.Size = New System.Drawing.Size(162, 22)
        Me.txtCessAmt.TabIndex = 85
        Me.txtCessAmt.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtCessAmt.TextControl = ""
        Me.txtCessAmt.TextDecimalLen = 2
        Me.txtCessAmt.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtCessAmt.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtCessAmt.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtCessAmt.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtCessAmt.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtCessAmt.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtCessAmt.TextMaxLength = 30
        Me.txtCessAmt.TextPasswordChar = Nothing
        Me.txtCessAmt.Visible = False
        '
        'txtCessAmtChr
        '
        Me.txtCessAmtChr.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtCessAmtChr.Location = New System.Drawing.Point(858, 286)
        Me.txtCessAmtChr.Name = "txtCessAmtChr"
        Me.txtCessAmtChr.Size = New System.Drawing.Size(36, 24)
        Me.txtCessAmtChr.TabIndex = 84
        Me.txtCessAmtChr.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtCessAmtChr.TextControl = "0"
        Me.txtCessAmtChr.TextDecimalLen = 2
        Me.txtCessAmtChr.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtCessAmtChr.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtCessAmtChr.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtCessAmtChr.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtCessAmtChr.TextLoadType = CybeVia.TextLoadType.NumbericOnly
        Me.txtCessAmtChr.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtCessAmtChr.TextMaxLength = 2
        Me.txtCessAmtChr.TextPasswordChar = Nothing
        '
        'txtCessPer
        '
        Me.txtCessPer.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtCessPer.Location = New System.Drawing.Point(935, 260)
        Me.txtCessPer.Name = "txtCessPer"
        Me.txtCessPer.Size = New System.Drawing.Size(162, 22)
        Me.txtCessPer.TabIndex = 83
        Me.txtCessPer.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtCessPer.TextControl = ""
        Me.txtCessPer.TextDecimalLen = 2
        Me.txtCessPer.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtCessPer.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtCessPer.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtCessPer.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtCessPer.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtCessPer.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtCessPer.TextMaxLength = 30
        Me.txtCessPer.TextPasswordChar = Nothing
        Me.txtCessPer.Visible = False
        '
        'txtCessPerChr
        '
        Me.txtCessPerChr.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtCessPerChr.Location = New System.Drawing.Point(858, 260)
        Me.txtCessPerChr.Name = "txtCessPerChr"
        Me.txtCessPerChr.Size = New System.Drawing.Size(36, 24)
        Me.txtCessPerChr.TabIndex = 82
        Me.txtCessPerChr.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtCessPerChr.TextControl = "0"
        Me.txtCessPerChr.TextDecimalLen = 2
        Me.txtCessPerChr.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtCessPerChr.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtCessPerChr.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtCessPerChr.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtCessPerChr.TextLoadType = CybeVia.TextLoadType.NumbericOnly
        Me.txtCessPerChr.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtCessPerChr.TextMaxLength = 2
        Me.txtCessPerChr.TextPasswordChar = Nothing
        '
        'KpGroup6
        '
        Me.KpGroup6.Location = New System.Drawing.Point(742, 244)
        Me.KpGroup6.Name = "KpGroup6"
        Me.KpGroup6.Size = New System.Drawing.Size(366, 70)
        Me.KpGroup6.TabIndex = 15261
        Me.KpGroup6.TextControl = "Cess"
        '
        'txtIGSTAmt
        '
        Me.txtIGSTAmt.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtIGSTAmt.Location = New System.Drawing.Point(935, 219)
        Me.txtIGSTAmt.Name = "txtIGSTAmt"
        Me.txtIGSTAmt.Size = New System.Drawing.Size(162, 22)
        Me.txtIGSTAmt.TabIndex = 81
        Me.txtIGSTAmt.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtIGSTAmt.TextControl = "IGST Amount"
        Me.txtIGSTAmt.TextDecimalLen = 2
        Me.txtIGSTAmt.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtIGSTAmt.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtIGSTAmt.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtIGSTAmt.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtIGSTAmt.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtIGSTAmt.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtIGSTAmt.TextMaxLength = 30
        Me.txtIGSTAmt.TextPasswordChar = Nothing
        '
        'txtIGSTAmtChr
        '
        Me.txtIGSTAmtChr.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtIGSTAmtChr.Location = New System.Drawing.Point(858, 219)
        Me.txtIGSTAmtChr.Name = "txtIGSTAmtChr"
        Me.txtIGSTAmtChr.Size = New System.Drawing.Size(36, 24)
        Me.txtIGSTAmtChr.TabIndex = 80
        Me.txtIGSTAmtChr.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtIGSTAmtChr.TextControl = "10"
        Me.txtIGSTAmtChr.TextDecimalLen = 2
        Me.txtIGSTAmtChr.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtIGSTAmtChr.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtIGSTAmtChr.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtIGSTAmtChr.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtIGSTAmtChr.TextLoadType = CybeVia.TextLoadType.NumbericOnly
        Me.txtIGSTAmtChr.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtIGSTAmtChr.TextMaxLength = 2
        Me.txtIGSTAmtChr.TextPasswordChar = Nothing
        '
        'txtIGSTPer
        '
        Me.txtIGSTPer.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtIGSTPer.Location = New System.Drawing.Point(935, 193)
        Me.txtIGSTPer.Name = "txtIGSTPer"
        Me.txtIGSTPer.Size = New System.Drawing.Size(162, 22)
        Me.txtIGSTPer.TabIndex = 79
        Me.txtIGSTPer.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtIGSTPer.TextControl = "IGST %"
        Me.txtIGSTPer.TextDecimalLen = 2
        Me.txtIGSTPer.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtIGSTPer.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtIGSTPer.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtIGSTPer.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtIGSTPer.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtIGSTPer.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtIGSTPer.TextMaxLength = 30
        Me.txtIGSTPer.TextPasswordChar = Nothing
        '
        'txtIGSTPerChr
        '
        Me.txtIGSTPerChr.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtIGSTPerChr.Location = New System.Drawing.Point(858, 193)
        Me.txtIGSTPerChr.Name = "txtIGSTPerChr"
        Me.txtIGSTPerChr.Size = New System.Drawing.Size(36, 24)
        Me.txtIGSTPerChr.TabIndex = 78
        Me.txtIGSTPerChr.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtIGSTPerChr.TextControl = "8"
        Me.txtIGSTPerChr.TextDecimalLen = 2
        Me.txtIGSTPerChr.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtIGSTPerChr.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtIGSTPerChr.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtIGSTPerChr.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtIGSTPerChr.TextLoadType = CybeVia.TextLoadType.NumbericOnly
        Me.txtIGSTPerChr.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtIGSTPerChr.TextMaxLength = 2
        Me.txtIGSTPerChr.TextPasswordChar = Nothing
        '
        'txtCGSTAmt
        '
        Me.txtCGSTAmt.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtCGSTAmt.Location = New System.Drawing.Point(935, 100)
        Me.txtCGSTAmt.Name = "txtCGSTAmt"
        Me.txtCGSTAmt.Size = New System.Drawing.Size(162, 22)
        Me.txtCGSTAmt.TabIndex = 73
        Me.txtCGSTAmt.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtCGSTAmt.TextControl = "CGST Amount"
        Me.txtCGSTAmt.TextDecimalLen = 2
        Me.txtCGSTAmt.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtCGSTAmt.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtCGSTAmt.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtCGSTAmt.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtCGSTAmt.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtCGSTAmt.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtCGSTAmt.TextMaxLength = 30
        Me.txtCGSTAmt.TextPasswordChar = Nothing
        '
        'txtCGSTAmtChr
        '
        Me.txtCGSTAmtChr.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtCGSTAmtChr.Location = New System.Drawing.Point(858, 100)
        Me.txtCGSTAmtChr.Name = "txtCGSTAmtChr"
        Me.txtCGSTAmtChr.Size = New System.Drawing.Size(36, 24)
        Me.txtCGSTAmtChr.TabIndex = 72
        Me.txtCGSTAmtChr.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtCGSTAmtChr.TextControl = "10"
        Me.txtCGSTAmtChr.TextDecimalLen = 2
        Me.txtCGSTAmtChr.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtCGSTAmtChr.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtCGSTAmtChr.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtCGSTAmtChr.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtCGSTAmtChr.TextLoadType = CybeVia.TextLoadType.NumbericOnly
        Me.txtCGSTAmtChr.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtCGSTAmtChr.TextMaxLength = 2
        Me.txtCGSTAmtChr.TextPasswordChar = Nothing
        '
        'txtCGSTPer
        '
        Me.txtCGSTPer.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtCGSTPer.Location = New System.Drawing.Point(935, 74)
        Me.txtCGSTPer.Name = "txtCGSTPer"
        Me.txtCGSTPer.Size = New System.Drawing.Size(162, 22)
        Me.txtCGSTPer.TabIndex = 71
        Me.txtCGSTPer.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtCGSTPer.TextControl = "CGST %"
        Me.txtCGSTPer.TextDecimalLen = 2
        Me.txtCGSTPer.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtCGSTPer.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtCGSTPer.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtCGSTPer.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtCGSTPer.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtCGSTPer.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtCGSTPer.TextMaxLength = 30
        Me.txtCGSTPer.TextPasswordChar = Nothing
        '
        'txtCGSTPerChr
        '
        Me.txtCGSTPerChr.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtCGSTPerChr.Location = New System.Drawing.Point(858, 74)
        Me.txtCGSTPerChr.Name = "txtCGSTPerChr"
        Me.txtCGSTPerChr.Size = New System.Drawing.Size(36, 24)
        Me.txtCGSTPerChr.TabIndex = 70
        Me.txtCGSTPerChr.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtCGSTPerChr.TextControl = "8"
        Me.txtCGSTPerChr.TextDecimalLen = 2
        Me.txtCGSTPerChr.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtCGSTPerChr.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtCGSTPerChr.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtCGSTPerChr.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtCGSTPerChr.TextLoadType = CybeVia.TextLoadType.NumbericOnly
        Me.txtCGSTPerChr.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtCGSTPerChr.TextMaxLength = 2
        Me.txtCGSTPerChr.TextPasswordChar = Nothing
        '
        'txtSGSTAmt
        '
        Me.txtSGSTAmt.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtSGSTAmt.Location = New System.Drawing.Point(936, 150)
        Me.txtSGSTAmt.Name = "txtSGSTAmt"
        Me.txtSGSTAmt.Size = New System.Drawing.Size(162, 22)
        Me.txtSGSTAmt.TabIndex = 77
        Me.txtSGSTAmt.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtSGSTAmt.TextControl = "SGST Amount"
        Me.txtSGSTAmt.TextDecimalLen = 2
        Me.txtSGSTAmt.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtSGSTAmt.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtSGSTAmt.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtSGSTAmt.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtSGSTAmt.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtSGSTAmt.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtSGSTAmt.TextMaxLength = 30
        Me.txtSGSTAmt.TextPasswordChar = Nothing
        '
        'txtSGSTAmtChr
        '
        Me.txtSGSTAmtChr.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtSGSTAmtChr.Location = New System.Drawing.Point(858, 150)
        Me.txtSGSTAmtChr.Name = "txtSGSTAmtChr"
        Me.txtSGSTAmtChr.Size = New System.Drawing.Size(36, 24)
        Me.txtSGSTAmtChr.TabIndex = 76
        Me.txtSGSTAmtChr.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtSGSTAmtChr.TextControl = "10"
        Me.txtSGSTAmtChr.TextDecimalLen = 2
        Me.txtSGSTAmtChr.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtSGSTAmtChr.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtSGSTAmtChr.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtSGSTAmtChr.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtSGSTAmtChr.TextLoadType = CybeVia.TextLoadType.NumbericOnly
        Me.txtSGSTAmtChr.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtSGSTAmtChr.TextMaxLength = 2
        Me.txtSGSTAmtChr.TextPasswordChar = Nothing
        '
        'txtSGSTPer
        '
        Me.txtSGSTPer.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtSGSTPer.Location = New System.Drawing.Point(935, 125)
        Me.txtSGSTPer.Name = "txtSGSTPer"
        Me.txtSGSTPer.Size = New System.Drawing.Size(162, 22)
        Me.txtSGSTPer.TabIndex = 75
        Me.txtSGSTPer.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtSGSTPer.TextControl = "SGST %"
        Me.txtSGSTPer.TextDecimalLen = 2
        Me.txtSGSTPer.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtSGSTPer.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtSGSTPer.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtSGSTPer.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtSGSTPer.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtSGSTPer.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtSGSTPer.TextMaxLength = 30
        Me.txtSGSTPer.TextPasswordChar = Nothing
        '
        'txtSGSTPerChr
        '
        Me.txtSGSTPerChr.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtSGSTPerChr.Location = New System.Drawing.Point(858, 125)
        Me.txtSGSTPerChr.Name = "txtSGSTPerChr"
        Me.txtSGSTPerChr.Size = New System.Drawing.Size(36, 24)
        Me.txtSGSTPerChr.TabIndex = 74
        Me.txtSGSTPerChr.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtSGSTPerChr.TextControl = "8"
        Me.txtSGSTPerChr.TextDecimalLen = 2
        Me.txtSGSTPerChr.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtSGSTPerChr.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtSGSTPerChr.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtSGSTPerChr.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtSGSTPerChr.TextLoadType = CybeVia.TextLoadType.NumbericOnly
        Me.txtSGSTPerChr.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtSGSTPerChr.TextMaxLength = 2
        Me.txtSGSTPerChr.TextPasswordChar = Nothing
        '
        'KpGroup19
        '
        Me.KpGroup19.Location = New System.Drawing.Point(742, 176)
        Me.KpGroup19.Name = "KpGroup19"
        Me.KpGroup19.Size = New System.Drawing.Size(366, 71)
        Me.KpGroup19.TabIndex = 15237
        Me.KpGroup19.TextControl = "IGST"
        '
        'KpGroup18
        '
        Me.KpGroup18.Location = New System.Drawing.Point(742, 56)
        Me.KpGroup18.Name = "KpGroup18"
        Me.KpGroup18.Size = New System.Drawing.Size(366, 123)
        Me.KpGroup18.TabIndex = 15236
        Me.KpGroup18.TextControl = "LGST"
        '
        'KpGroup17
        '
        Me.KpGroup17.Location = New System.Drawing.Point(734, 41)
        Me.KpGroup17.Name = "KpGroup17"
        Me.KpGroup17.Size = New System.Drawing.Size(385, 277)
        Me.KpGroup17.TabIndex = 15235
        Me.KpGroup17.TextControl = "Tax "
        '
        'txtAmount
        '
        Me.txtAmount.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtAmount.Location = New System.Drawing.Point(557, 394)
        Me.txtAmount.Name = "txtAmount"
        Me.txtAmount.Size = New System.Drawing.Size(162, 22)
        Me.txtAmount.TabIndex = 69
        Me.txtAmount.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtAmount.TextControl = "Amount"
        Me.txtAmount.TextDecimalLen = 2
        Me.txtAmount.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtAmount.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtAmount.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtAmount.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtAmount.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtAmount.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtAmount.TextMaxLength = 30
        Me.txtAmount.TextPasswordChar = Nothing
        '
        'txtAmtChr
        '
        Me.txtAmtChr.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtAmtChr.Location = New System.Drawing.Point(495, 394)
        Me.txtAmtChr.Name = "txtAmtChr"
        Me.txtAmtChr.Size = New System.Drawing.Size(36, 24)
        Me.txtAmtChr.TabIndex = 68
        Me.txtAmtChr.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtAmtChr.TextControl = "14"
        Me.txtAmtChr.TextDecimalLen = 2
        Me.txtAmtChr.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtAmtChr.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtAmtChr.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtAmtChr.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtAmtChr.TextLoadType = CybeVia.TextLoadType.NumbericOnly
        Me.txtAmtChr.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtAmtChr.TextMaxLength = 2
        Me.txtAmtChr.TextPasswordChar = Nothing
        '
        'txtAmtBefTax
        '
        Me.txtAmtBefTax.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtAmtBefTax.Location = New System.Drawing.Point(557, 368)
        Me.txtAmtBefTax.Name = "txtAmtBefTax"
        Me.txtAmtBefTax.Size = New System.Drawing.Size(162, 22)
        Me.txtAmtBefTax.TabIndex = 67
        Me.txtAmtBefTax.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtAmtBefTax.TextControl = ""
        Me.txtAmtBefTax.TextDecimalLen = 2
        Me.txtAmtBefTax.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtAmtBefTax.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtAmtBefTax.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtAmtBefTax.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtAmtBefTax.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtAmtBefTax.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtAmtBefTax.TextMaxLength = 30
        Me.txtAmtBefTax.TextPasswordChar = Nothing
        Me.txtAmtBefTax.Visible = False
        '
        'txtAmtBefTaxChr
        '
        Me.txtAmtBefTaxChr.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtAmtBefTaxChr.Location = New System.Drawing.Point(495, 368)
        Me.txtAmtBefTaxChr.Name = "txtAmtBefTaxChr"
        Me.txtAmtBefTaxChr.Size = New System.Drawing.Size(36, 24)
        Me.txtAmtBefTaxChr.TabIndex = 66
        Me.txtAmtBefTaxChr.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtAmtBefTaxChr.TextControl = "0"
        Me.txtAmtBefTaxChr.TextDecimalLen = 2
        Me.txtAmtBefTaxChr.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtAmtBefTaxChr.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtAmtBefTaxChr.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtAmtBefTaxChr.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtAmtBefTaxChr.TextLoadType = CybeVia.TextLoadType.NumbericOnly
        Me.txtAmtBefTaxChr.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtAmtBefTaxChr.TextMaxLength = 2
        Me.txtAmtBefTaxChr.TextPasswordChar = Nothing
        '
        'txtOptionalFld2
        '
        Me.txtOptionalFld2.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtOptionalFld2.Location = New System.Drawing.Point(190, 272)
        Me.txtOptionalFld2.Name = "txtOptionalFld2"
        Me.txtOptionalFld2.Size = New System.Drawing.Size(162, 22)
    End Sub

End Class
