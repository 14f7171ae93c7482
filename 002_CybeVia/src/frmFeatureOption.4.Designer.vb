Partial Class frmFeatureOption
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
   Private Sub InitializeComponentPart4()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmFeatureOption))
        txtEnableMastEndofList.TextFromGrid = TextFromGrid.NormalText
        txtEnableMastEndofList.TextListLocked = TextListLocked.LockFalse
        txtEnableMastEndofList.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        txtEnableMastEndofList.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        txtEnableMastEndofList.TextLoadNumericType = TextLoadNumericType.NumericQty
        txtEnableMastEndofList.TextLoadType = TextLoadType.YesNo
        txtEnableMastEndofList.TextLocked = TextLocked.LockFalse
        txtEnableMastEndofList.TextMaxLength = 0
        txtEnableMastEndofList.TextPasswordChar = Nothing
        txtEnableChangeVchCaption.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtEnableChangeVchCaption.Location = New System.Drawing.Point(388, 296)
        Me.txtEnableChangeVchCaption.Margin = New System.Windows.Forms.Padding(4)
        Me.txtEnableChangeVchCaption.Name = "txtEnableChangeVchCaption"
        Me.txtEnableChangeVchCaption.Size = New System.Drawing.Size(22, 22)
        Me.txtEnableChangeVchCaption.TabIndex = 12
        Me.txtEnableChangeVchCaption.TextAlign = TextAlign.TextAlignLeft
        Me.txtEnableChangeVchCaption.TextControl = "N"
        Me.txtEnableChangeVchCaption.TextDecimalLen = 2
        Me.txtEnableChangeVchCaption.TextFromGrid = TextFromGrid.NormalText
        Me.txtEnableChangeVchCaption.TextListLocked = TextListLocked.LockFalse
        Me.txtEnableChangeVchCaption.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtEnableChangeVchCaption.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtEnableChangeVchCaption.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.txtEnableChangeVchCaption.TextLoadType = TextLoadType.YesNo
        Me.txtEnableChangeVchCaption.TextLocked = TextLocked.LockFalse
        Me.txtEnableChangeVchCaption.TextMaxLength = 0
        Me.txtEnableChangeVchCaption.TextPasswordChar = Nothing
        txtUserDetailVchMast.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtUserDetailVchMast.Location = New System.Drawing.Point(388, 32)
        Me.txtUserDetailVchMast.Margin = New System.Windows.Forms.Padding(4)
        Me.txtUserDetailVchMast.Name = "txtUserDetailVchMast"
        Me.txtUserDetailVchMast.Size = New System.Drawing.Size(22, 22)
        Me.txtUserDetailVchMast.TabIndex = 2
        Me.txtUserDetailVchMast.TextAlign = TextAlign.TextAlignLeft
        Me.txtUserDetailVchMast.TextControl = "N"
        Me.txtUserDetailVchMast.TextDecimalLen = 2
        Me.txtUserDetailVchMast.TextFromGrid = TextFromGrid.NormalText
        Me.txtUserDetailVchMast.TextListLocked = TextListLocked.LockFalse
        Me.txtUserDetailVchMast.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtUserDetailVchMast.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtUserDetailVchMast.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.txtUserDetailVchMast.TextLoadType = TextLoadType.YesNo
        Me.txtUserDetailVchMast.TextLocked = TextLocked.LockFalse
        Me.txtUserDetailVchMast.TextMaxLength = 0
        Me.txtUserDetailVchMast.TextPasswordChar = Nothing
        Me.txtUserDetailVchMast.Visible = False
        txtEnableBindDataHDD.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtEnableBindDataHDD.Location = New System.Drawing.Point(388, 112)
        Me.txtEnableBindDataHDD.Margin = New System.Windows.Forms.Padding(4)
        Me.txtEnableBindDataHDD.Name = "txtEnableBindDataHDD"
        Me.txtEnableBindDataHDD.Size = New System.Drawing.Size(22, 22)
        Me.txtEnableBindDataHDD.TabIndex = 5
        Me.txtEnableBindDataHDD.TextAlign = TextAlign.TextAlignLeft
        Me.txtEnableBindDataHDD.TextControl = "N"
        Me.txtEnableBindDataHDD.TextDecimalLen = 2
        Me.txtEnableBindDataHDD.TextFromGrid = TextFromGrid.NormalText
        Me.txtEnableBindDataHDD.TextListLocked = TextListLocked.LockFalse
        Me.txtEnableBindDataHDD.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtEnableBindDataHDD.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtEnableBindDataHDD.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.txtEnableBindDataHDD.TextLoadType = TextLoadType.YesNo
        Me.txtEnableBindDataHDD.TextLocked = TextLocked.LockFalse
        Me.txtEnableBindDataHDD.TextMaxLength = 0
        Me.txtEnableBindDataHDD.TextPasswordChar = Nothing
        txtEnableVchAudit.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtEnableVchAudit.Location = New System.Drawing.Point(388, 138)
        Me.txtEnableVchAudit.Margin = New System.Windows.Forms.Padding(4)
        Me.txtEnableVchAudit.Name = "txtEnableVchAudit"
        Me.txtEnableVchAudit.Size = New System.Drawing.Size(22, 22)
        Me.txtEnableVchAudit.TabIndex = 6
        Me.txtEnableVchAudit.TextAlign = TextAlign.TextAlignLeft
        Me.txtEnableVchAudit.TextControl = "N"
        Me.txtEnableVchAudit.TextDecimalLen = 2
        Me.txtEnableVchAudit.TextFromGrid = TextFromGrid.NormalText
        Me.txtEnableVchAudit.TextListLocked = TextListLocked.LockFalse
        Me.txtEnableVchAudit.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtEnableVchAudit.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtEnableVchAudit.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.txtEnableVchAudit.TextLoadType = TextLoadType.YesNo
        Me.txtEnableVchAudit.TextLocked = TextLocked.LockFalse
        Me.txtEnableVchAudit.TextMaxLength = 0
        Me.txtEnableVchAudit.TextPasswordChar = Nothing
        txtEnableShowVchAudit.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtEnableShowVchAudit.Location = New System.Drawing.Point(388, 165)
        Me.txtEnableShowVchAudit.Margin = New System.Windows.Forms.Padding(4)
        Me.txtEnableShowVchAudit.Name = "txtEnableShowVchAudit"
        Me.txtEnableShowVchAudit.Size = New System.Drawing.Size(22, 22)
        Me.txtEnableShowVchAudit.TabIndex = 7
        Me.txtEnableShowVchAudit.TextAlign = TextAlign.TextAlignLeft
        Me.txtEnableShowVchAudit.TextControl = "N"
        Me.txtEnableShowVchAudit.TextDecimalLen = 2
        Me.txtEnableShowVchAudit.TextFromGrid = TextFromGrid.NormalText
        Me.txtEnableShowVchAudit.TextListLocked = TextListLocked.LockFalse
        Me.txtEnableShowVchAudit.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtEnableShowVchAudit.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtEnableShowVchAudit.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.txtEnableShowVchAudit.TextLoadType = TextLoadType.YesNo
        Me.txtEnableShowVchAudit.TextLocked = TextLocked.LockFalse
        Me.txtEnableShowVchAudit.TextMaxLength = 0
        Me.txtEnableShowVchAudit.TextPasswordChar = Nothing
        Me.txtEnableShowVchAudit.Visible = False
        txtEnableThoughtDay.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtEnableThoughtDay.Location = New System.Drawing.Point(388, 191)
        Me.txtEnableThoughtDay.Margin = New System.Windows.Forms.Padding(4)
        Me.txtEnableThoughtDay.Name = "txtEnableThoughtDay"
        Me.txtEnableThoughtDay.Size = New System.Drawing.Size(22, 22)
        Me.txtEnableThoughtDay.TabIndex = 8
        Me.txtEnableThoughtDay.TextAlign = TextAlign.TextAlignLeft
        Me.txtEnableThoughtDay.TextControl = "N"
        Me.txtEnableThoughtDay.TextDecimalLen = 2
        Me.txtEnableThoughtDay.TextFromGrid = TextFromGrid.NormalText
        Me.txtEnableThoughtDay.TextListLocked = TextListLocked.LockFalse
        Me.txtEnableThoughtDay.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtEnableThoughtDay.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtEnableThoughtDay.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.txtEnableThoughtDay.TextLoadType = TextLoadType.YesNo
        Me.txtEnableThoughtDay.TextLocked = TextLocked.LockFalse
        Me.txtEnableThoughtDay.TextMaxLength = 0
        Me.txtEnableThoughtDay.TextPasswordChar = Nothing
        txtEnableUserImageSign.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtEnableUserImageSign.Location = New System.Drawing.Point(388, 217)
        Me.txtEnableUserImageSign.Margin = New System.Windows.Forms.Padding(4)
        Me.txtEnableUserImageSign.Name = "txtEnableUserImageSign"
        Me.txtEnableUserImageSign.Size = New System.Drawing.Size(22, 22)
        Me.txtEnableUserImageSign.TabIndex = 9
        Me.txtEnableUserImageSign.TextAlign = TextAlign.TextAlignLeft
        Me.txtEnableUserImageSign.TextControl = "N"
        Me.txtEnableUserImageSign.TextDecimalLen = 2
        Me.txtEnableUserImageSign.TextFromGrid = TextFromGrid.NormalText
        Me.txtEnableUserImageSign.TextListLocked = TextListLocked.LockFalse
        Me.txtEnableUserImageSign.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtEnableUserImageSign.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtEnableUserImageSign.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.txtEnableUserImageSign.TextLoadType = TextLoadType.YesNo
        Me.txtEnableUserImageSign.TextLocked = TextLocked.LockFalse
        Me.txtEnableUserImageSign.TextMaxLength = 0
        Me.txtEnableUserImageSign.TextPasswordChar = Nothing
        txtEnableTrackingNo.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtEnableTrackingNo.Location = New System.Drawing.Point(388, 243)
        Me.txtEnableTrackingNo.Margin = New System.Windows.Forms.Padding(4)
        Me.txtEnableTrackingNo.Name = "txtEnableTrackingNo"
        Me.txtEnableTrackingNo.Size = New System.Drawing.Size(22, 22)
        Me.txtEnableTrackingNo.TabIndex = 10
        Me.txtEnableTrackingNo.TextAlign = TextAlign.TextAlignLeft
        Me.txtEnableTrackingNo.TextControl = "N"
        Me.txtEnableTrackingNo.TextDecimalLen = 2
        Me.txtEnableTrackingNo.TextFromGrid = TextFromGrid.NormalText
        Me.txtEnableTrackingNo.TextListLocked = TextListLocked.LockFalse
        Me.txtEnableTrackingNo.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtEnableTrackingNo.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtEnableTrackingNo.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.txtEnableTrackingNo.TextLoadType = TextLoadType.YesNo
        Me.txtEnableTrackingNo.TextLocked = TextLocked.LockFalse
        Me.txtEnableTrackingNo.TextMaxLength = 0
        Me.txtEnableTrackingNo.TextPasswordChar = Nothing
        txtEnablePrintSaleDupCopy.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtEnablePrintSaleDupCopy.Location = New System.Drawing.Point(388, 323)
        Me.txtEnablePrintSaleDupCopy.Margin = New System.Windows.Forms.Padding(4)
        Me.txtEnablePrintSaleDupCopy.Name = "txtEnablePrintSaleDupCopy"
        Me.txtEnablePrintSaleDupCopy.Size = New System.Drawing.Size(22, 22)
        Me.txtEnablePrintSaleDupCopy.TabIndex = 13
        Me.txtEnablePrintSaleDupCopy.TextAlign = TextAlign.TextAlignLeft
        Me.txtEnablePrintSaleDupCopy.TextControl = "N"
        Me.txtEnablePrintSaleDupCopy.TextDecimalLen = 2
        Me.txtEnablePrintSaleDupCopy.TextFromGrid = TextFromGrid.NormalText
        Me.txtEnablePrintSaleDupCopy.TextListLocked = TextListLocked.LockFalse
        Me.txtEnablePrintSaleDupCopy.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtEnablePrintSaleDupCopy.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtEnablePrintSaleDupCopy.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.txtEnablePrintSaleDupCopy.TextLoadType = TextLoadType.YesNo
        Me.txtEnablePrintSaleDupCopy.TextLocked = TextLocked.LockFalse
        Me.txtEnablePrintSaleDupCopy.TextMaxLength = 0
        Me.txtEnablePrintSaleDupCopy.TextPasswordChar = Nothing
        txtEnableDataAuditTrial.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtEnableDataAuditTrial.Location = New System.Drawing.Point(388, 7)
        Me.txtEnableDataAuditTrial.Margin = New System.Windows.Forms.Padding(4)
        Me.txtEnableDataAuditTrial.Name = "txtEnableDataAuditTrial"
        Me.txtEnableDataAuditTrial.Size = New System.Drawing.Size(22, 22)
        Me.txtEnableDataAuditTrial.TabIndex = 1
        Me.txtEnableDataAuditTrial.TextAlign = TextAlign.TextAlignLeft
        Me.txtEnableDataAuditTrial.TextControl = "N"
        Me.txtEnableDataAuditTrial.TextDecimalLen = 2
        Me.txtEnableDataAuditTrial.TextFromGrid = TextFromGrid.NormalText
        Me.txtEnableDataAuditTrial.TextListLocked = TextListLocked.LockFalse
        Me.txtEnableDataAuditTrial.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtEnableDataAuditTrial.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtEnableDataAuditTrial.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.txtEnableDataAuditTrial.TextLoadType = TextLoadType.YesNo
        Me.txtEnableDataAuditTrial.TextLocked = TextLocked.LockFalse
        Me.txtEnableDataAuditTrial.TextMaxLength = 0
        Me.txtEnableDataAuditTrial.TextPasswordChar = Nothing
        Me.TabDefault.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.TabDefault.Controls.Add(Me.Label197)
        Me.TabDefault.Controls.Add(Me.Label187)
        Me.TabDefault.Controls.Add(Me.BGImage)
        Me.TabDefault.Controls.Add(Me.Button23)
        Me.TabDefault.Controls.Add(Me.Label182)
        Me.TabDefault.Controls.Add(Me.AccImage)
        Me.TabDefault.Controls.Add(Me.cmdBrowse)
        Me.TabDefault.Controls.Add(Me.Label118)
        Me.TabDefault.Controls.Add(Me.Label98)
        Me.TabDefault.Controls.Add(Me.Label95)
        Me.TabDefault.Controls.Add(Me.Label96)
        Me.TabDefault.Controls.Add(Me.Label97)
        Me.TabDefault.Controls.Add(Me.Label94)
        Me.TabDefault.Controls.Add(Me.Label93)
        Me.TabDefault.Controls.Add(Me.Label92)
        Me.TabDefault.Controls.Add(Me.Label91)
        Me.TabDefault.Controls.Add(Me.lblState)
        Me.TabDefault.Controls.Add(Me.lblCountry)
        Me.TabDefault.Controls.Add(Me.Label85)
        Me.TabDefault.Controls.Add(Me.lblCurChar)
        Me.TabDefault.Controls.Add(Me.Label86)
        Me.TabDefault.Controls.Add(Me.Label87)
        Me.TabDefault.Controls.Add(Me.Label88)
        Me.TabDefault.Controls.Add(Me.Label89)
        Me.TabDefault.Controls.Add(Me.Label90)
        Me.TabDefault.Controls.Add(Me.Button8)
        Me.TabDefault.Controls.Add(Me.Button9)
        Me.TabDefault.Controls.Add(Me.txtIRDNorm)
        Me.TabDefault.Controls.Add(Me.txtCurrDecPlace)
        Me.TabDefault.Controls.Add(Me.txtCompanyBGLogo)
        Me.TabDefault.Controls.Add(Me.txtEnableBGLogo)
        Me.TabDefault.Controls.Add(Me.txtDateFormat)
        Me.TabDefault.Controls.Add(Me.txtDateSeparator)
        Me.TabDefault.Controls.Add(Me.txtSymbol)
        Me.TabDefault.Controls.Add(Me.txtCurrency)
        Me.TabDefault.Controls.Add(Me.txtSubCurrency)
        Me.TabDefault.Controls.Add(Me.txtFontcur)
        Me.TabDefault.Controls.Add(Me.txtCurChar)
        Me.TabDefault.Controls.Add(Me.txtCurrFormat)
        Me.TabDefault.Controls.Add(Me.txtSkipCurrencySeprator)
        Me.TabDefault.Controls.Add(Me.txtTimeFormat)
        Me.TabDefault.Controls.Add(Me.txtCountry)
        Me.TabDefault.Controls.Add(Me.txtState)
        Me.TabDefault.Controls.Add(Me.txtCompanyLogo)
        Me.TabDefault.Controls.Add(Me.txtEnableCompLogo)
        Me.TabDefault.Controls.Add(Me.txtEnableLogoReports)
        Me.TabDefault.Location = New System.Drawing.Point(4, 22)
        Me.TabDefault.Name = "TabDefault"
        Me.TabDefault.Padding = New System.Windows.Forms.Padding(3)
        Me.TabDefault.Size = New System.Drawing.Size(1103, 557)
        Me.TabDefault.TabIndex = 2
        Me.TabDefault.Text = "Regional Setting"
        '
        'Label197
        '
        Me.Label197.AutoSize = True
        Me.Label197.Enabled = False
        Me.Label197.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label197.Location = New System.Drawing.Point(18, 472)
        Me.Label197.Name = "Label197"
        Me.Label197.Size = New System.Drawing.Size(79, 16)
        Me.Label197.TabIndex = 15250
        Me.Label197.Text = "IRD/Normal"
        '
        'Label187
        '
        Me.Label187.AutoSize = True
        Me.Label187.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label187.Location = New System.Drawing.Point(18, 250)
        Me.Label187.Name = "Label187"
        Me.Label187.Size = New System.Drawing.Size(159, 16)
        Me.Label187.TabIndex = 15248
        Me.Label187.Text = "Currency Decimal Places"
        '
        'BGImage
        '
        Me.BGImage.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.BGImage.Enabled = False
        Me.BGImage.ErrorImage = CType(resources.GetObject("BGImage.ErrorImage"), System.Drawing.Image)
        Me.BGImage.Image = CType(resources.GetObject("BGImage.Image"), System.Drawing.Image)
        Me.BGImage.Location = New System.Drawing.Point(833, 416)
        Me.BGImage.Name = "BGImage"
        Me.BGImage.Size = New System.Drawing.Size(155, 74)
        Me.BGImage.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.BGImage.TabIndex = 15243
        Me.BGImage.TabStop = False
        Me.BGImage.Visible = False
        '
        'Button23
        '
        Me.Button23.Location = New System.Drawing.Point(339, 440)
        Me.Button23.Name = "Button23"
        Me.Button23.Size = New System.Drawing.Size(92, 23)
        Me.Button23.TabIndex = 15244
        Me.Button23.Text = "Browse"
        Me.Button23.UseVisualStyleBackColor = True
        Me.Button23.Visible = False
        '
        'Label182
        '
        Me.Label182.AutoSize = True
        Me.Label182.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label182.Location = New System.Drawing.Point(18, 442)
        Me.Label182.Name = "Label182"
        Me.Label182.Size = New System.Drawing.Size(229, 16)
        Me.Label182.TabIndex = 15245
        Me.Label182.Text = "Specify Company Back Ground Logo"
        '
        'AccImage
        '
        Me.AccImage.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.AccImage.Enabled = False
        Me.AccImage.ErrorImage = CType(resources.GetObject("AccImage.ErrorImage"), System.Drawing.Image)
        Me.AccImage.Image = CType(resources.GetObject("AccImage.Image"), System.Drawing.Image)
        Me.AccImage.Location = New System.Drawing.Point(833, 336)
        Me.AccImage.Name = "AccImage"
        Me.AccImage.Size = New System.Drawing.Size(155, 74)
        Me.AccImage.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.AccImage.TabIndex = 15236
        Me.AccImage.TabStop = False
        Me.AccImage.Visible = False
        '
        'cmdBrowse
        '
        Me.cmdBrowse.Location = New System.Drawing.Point(339, 360)
        Me.cmdBrowse.Name = "cmdBrowse"
        Me.cmdBrowse.Size = New System.Drawing.Size(92, 23)
        Me.cmdBrowse.TabIndex = 15237
        Me.cmdBrowse.Text = "Browse"
        Me.cmdBrowse.UseVisualStyleBackColor = True
        Me.cmdBrowse.Visible = False
        '
        'Label118
        '
        Me.Label118.AutoSize = True
        Me.Label118.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label118.Location = New System.Drawing.Point(18, 394)
        Me.Label118.Name = "Label118"
        Me.Label118.Size = New System.Drawing.Size(210, 16)
        Me.Label118.TabIndex = 15241
        Me.Label118.Text = "Print Company Logo in all Reports"
        '
        'Label98
        '
        Me.Label98.AutoSize = True
        Me.Label98.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label98.Location = New System.Drawing.Point(18, 362)
        Me.Label98.Name = "Label98"
        Me.Label98.Size = New System.Drawing.Size(148, 16)
        Me.Label98.TabIndex = 15238
        Me.Label98.Text = "Specify Company Logo"
        '
        'Label95
        '
        Me.Label95.AutoSize = True
        Me.Label95.Font = New System.Drawing.Font("Rupee Foradian", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label95.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label95.Location = New System.Drawing.Point(424, 121)
        Me.Label95.Name = "Label95"
        Me.Label95.Size = New System.Drawing.Size(105, 13)
        Me.Label95.TabIndex = 15235
        Me.Label95.Text = "(Paisa, Cent etc.)"
        '
        'Label96
        '
        Me.Label96.AutoSize = True
        Me.Label96.Font = New System.Drawing.Font("Rupee Foradian", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label96.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label96.Location = New System.Drawing.Point(424, 96)
        Me.Label96.Name = "Label96"
        Me.Label96.Size = New System.Drawing.Size(123, 13)
        Me.Label96.TabIndex = 15234
        Me.Label96.Text = "(Rupees, Dollar etc.)"
        '
        'Label97
        '
        Me.Label97.AutoSize = True
        Me.Label97.Font = New System.Drawing.Font("Rupee Foradian", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label97.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label97.Location = New System.Drawing.Point(424, 69)
        Me.Label97.Name = "Label97"
        Me.Label97.Size = New System.Drawing.Size(77, 13)
        Me.Label97.TabIndex = 15233
        Me.Label97.Text = "(Rs. , $ etc.)"
        '
        'Label94
        '
        Me.Label94.AutoSize = True
        Me.Label94.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label94.Location = New System.Drawing.Point(18, 279)
        Me.Label94.Name = "Label94"
        Me.Label94.Size = New System.Drawing.Size(84, 16)
        Me.Label94.TabIndex = 15232
        Me.Label94.Text = "Time Format"
        '
        'Label93
        '
        Me.Label93.AutoSize = True
        Me.Label93.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label93.Location = New System.Drawing.Point(18, 225)
        Me.Label93.Name = "Label93"
        Me.Label93.Size = New System.Drawing.Size(291, 16)
        Me.Label93.TabIndex = 15231
        Me.Label93.Text = "Skip Currency Separator in Numbers Formatting"
        '
        'Label92
        '
        Me.Label92.AutoSize = True
        Me.Label92.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label92.Location = New System.Drawing.Point(18, 35)
        Me.Label92.Name = "Label92"
        Me.Label92.Size = New System.Drawing.Size(100, 16)
        Me.Label92.TabIndex = 15230
        Me.Label92.Text = "Date Separator"
        '
        'Label91
        '
        Me.Label91.AutoSize = True
        Me.Label91.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label91.Location = New System.Drawing.Point(18, 9)
        Me.Label91.Name = "Label91"
        Me.Label91.Size = New System.Drawing.Size(82, 16)
        Me.Label91.TabIndex = 15229
        Me.Label91.Text = "Date Format"
        '
        'lblState
        '
        Me.lblState.AutoSize = True
        Me.lblState.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblState.Location = New System.Drawing.Point(18, 326)
        Me.lblState.Name = "lblState"
        Me.lblState.Size = New System.Drawing.Size(39, 16)
        Me.lblState.TabIndex = 15228
        Me.lblState.Text = "State"
        '
        'lblCountry
        '
        Me.lblCountry.AutoSize = True
        Me.lblCountry.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCountry.Location = New System.Drawing.Point(18, 301)
        Me.lblCountry.Name = "lblCountry"
        Me.lblCountry.Size = New System.Drawing.Size(53, 16)
        Me.lblCountry.TabIndex = 15227
        Me.lblCountry.Text = "Country"
        '
        'Label85
        '
        Me.Label85.AutoSize = True
        Me.Label85.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label85.Location = New System.Drawing.Point(18, 198)
        Me.Label85.Name = "Label85"
        Me.Label85.Size = New System.Drawing.Size(109, 16)
        Me.Label85.TabIndex = 15224
        Me.Label85.Text = "Format Currency "
        '
        'lblCurChar
        '
        Me.lblCurChar.AutoSize = True
        Me.lblCurChar.Font = New System.Drawing.Font("Rupee Foradian", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCurChar.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblCurChar.Location = New System.Drawing.Point(425, 172)
        Me.lblCurChar.Name = "lblCurChar"
        Me.lblCurChar.Size = New System.Drawing.Size(14, 15)
        Me.lblCurChar.TabIndex = 15223
        Me.lblCurChar.Text = "`"
        '
        'Label86
        '
        Me.Label86.AutoSize = True
        Me.Label86.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label86.Location = New System.Drawing.Point(18, 171)
        Me.Label86.Name = "Label86"
        Me.Label86.Size = New System.Drawing.Size(92, 16)
        Me.Label86.TabIndex = 15222
        Me.Label86.Text = "Currency Char"
        '
        'Label87
        '
        Me.Label87.AutoSize = True
        Me.Label87.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label87.Location = New System.Drawing.Point(18, 145)
        Me.Label87.Name = "Label87"
        Me.Label87.Size = New System.Drawing.Size(90, 16)
        Me.Label87.TabIndex = 15221
        Me.Label87.Text = "Currency Font"
        '
        'Label88
        '
        Me.Label88.AutoSize = True
        Me.Label88.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label88.Location = New System.Drawing.Point(18, 119)
        Me.Label88.Name = "Label88"
        Me.Label88.Size = New System.Drawing.Size(126, 16)
        Me.Label88.TabIndex = 15220
        Me.Label88.Text = "Currency Sub-String"
        '
        'Label89
        '
        Me.Label89.AutoSize = True
        Me.Label89.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label89.Location = New System.Drawing.Point(18, 93)
        Me.Label89.Name = "Label89"
        Me.Label89.Size = New System.Drawing.Size(98, 16)
        Me.Label89.TabIndex = 15219
        Me.Label89.Text = "Currency String"
        '
        'Label90
        '
        Me.Label90.AutoSize = True
        Me.Label90.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label90.Location = New System.Drawing.Point(18, 67)
        Me.Label90.Name = "Label90"
        Me.Label90.Size = New System.Drawing.Size(110, 16)
        Me.Label90.TabIndex = 15218
        Me.Label90.Text = "Currency Symbol"
        '
        'Button8
        '
        Me.Button8.Location = New System.Drawing.Point(1004, 528)
        Me.Button8.Name = "Button8"
        Me.Button8.Size = New System.Drawing.Size(93, 23)
        Me.Button8.TabIndex = 17
        Me.Button8.Text = "Next - F2 =>>"
        Me.Button8.UseVisualStyleBackColor = True
        '
        'Button9
        '
        Me.Button9.Location = New System.Drawing.Point(6, 528)
        Me.Button9.Name = "Button9"
        Me.Button9.Size = New System.Drawing.Size(93, 23)
        Me.Button9.TabIndex = 0
        Me.Button9.Text = "<<= F1 - Back"
        Me.Button9.UseVisualStyleBackColor = True
        '
        'txtIRDNorm
        '
        Me.txtIRDNorm.Enabled = False
        Me.txtIRDNorm.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtIRDNorm.ListLoadType = ListLoadType.AccDealerType
        Me.txtIRDNorm.Location = New System.Drawing.Point(314, 469)
        Me.txtIRDNorm.Name = "txtIRDNorm"
        Me.txtIRDNorm.Size = New System.Drawing.Size(124, 23)
        Me.txtIRDNorm.TabIndex = 15249
        Me.txtIRDNorm.TextControl = "Normal"
        Me.txtIRDNorm.TextListDefLocke = KPListDefault.TextListDefLock.LockFalse
        Me.txtIRDNorm.TextListHeight = 114
        '
        'txtCurrDecPlace
        '
        Me.txtCurrDecPlace.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtCurrDecPlace.Location = New System.Drawing.Point(316, 247)
        Me.txtCurrDecPlace.Margin = New System.Windows.Forms.Padding(4)
        Me.txtCurrDecPlace.Name = "txtCurrDecPlace"
        Me.txtCurrDecPlace.Size = New System.Drawing.Size(22, 22)
        Me.txtCurrDecPlace.TabIndex = 10
        Me.txtCurrDecPlace.TextAlign = TextAlign.TextAlignLeft
        Me.txtCurrDecPlace.TextControl = "2"
        Me.txtCurrDecPlace.TextDecimalLen = 2
        Me.txtCurrDecPlace.TextFromGrid = TextFromGrid.NormalText
        Me.txtCurrDecPlace.TextListLocked = TextListLocked.LockFalse
        Me.txtCurrDecPlace.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtCurrDecPlace.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtCurrDecPlace.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.txtCurrDecPlace.TextLoadType = TextLoadType.NumbericOnly
        Me.txtCurrDecPlace.TextLocked = TextLocked.LockFalse
        Me.txtCurrDecPlace.TextMaxLength = 0
        Me.txtCurrDecPlace.TextPasswordChar = Nothing
        '
        'txtCompanyBGLogo
        '
        Me.txtCompanyBGLogo.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtCompanyBGLogo.Location = New System.Drawing.Point(437, 440)
        Me.txtCompanyBGLogo.Margin = New System.Windows.Forms.Padding(4)
        Me.txtCompanyBGLogo.Name = "txtCompanyBGLogo"
        Me.txtCompanyBGLogo.Size = New System.Drawing.Size(390, 22)
        Me.txtCompanyBGLogo.TabIndex = 15246
        Me.txtCompanyBGLogo.TextAlign = TextAlign.TextAlignLeft
        Me.txtCompanyBGLogo.TextControl = "-"
        Me.txtCompanyBGLogo.TextDecimalLen = 2
        Me.txtCompanyBGLogo.TextFromGrid = TextFromGrid.NormalText
        Me.txtCompanyBGLogo.TextListLocked = TextListLocked.LockFalse
        Me.txtCompanyBGLogo.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtCompanyBGLogo.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtCompanyBGLogo.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.txtCompanyBGLogo.TextLoadType = TextLoadType.ProperCase
        Me.txtCompanyBGLogo.TextLocked = TextLocked.LockFalse
        Me.txtCompanyBGLogo.TextMaxLength = 49
        Me.txtCompanyBGLogo.TextPasswordChar = Nothing
        Me.txtCompanyBGLogo.Visible = False
        '
        'txtEnableBGLogo
        '
        Me.txtEnableBGLogo.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtEnableBGLogo.Location = New System.Drawing.Point(314, 440)
        Me.txtEnableBGLogo.Margin = New System.Windows.Forms.Padding(4)
        Me.txtEnableBGLogo.Name = "txtEnableBGLogo"
        Me.txtEnableBGLogo.Size = New System.Drawing.Size(22, 22)
        Me.txtEnableBGLogo.TabIndex = 16
        Me.txtEnableBGLogo.TextAlign = TextAlign.TextAlignLeft
        Me.txtEnableBGLogo.TextControl = "N"
        Me.txtEnableBGLogo.TextDecimalLen = 2
        Me.txtEnableBGLogo.TextFromGrid = TextFromGrid.NormalText
        Me.txtEnableBGLogo.TextListLocked = TextListLocked.LockFalse
        Me.txtEnableBGLogo.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtEnableBGLogo.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtEnableBGLogo.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.txtEnableBGLogo.TextLoadType = TextLoadType.YesNo
        Me.txtEnableBGLogo.TextLocked = TextLocked.LockFalse
        Me.txtEnableBGLogo.TextMaxLength = 0
        Me.txtEnableBGLogo.TextPasswordChar = Nothing
        '
        'txtDateFormat
        '
        Me.txtDateFormat.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDateFormat.ListLoadType = ListLoadType.AccCategory
        Me.txtDateFormat.Location = New System.Drawing.Point(315, 6)
        Me.txtDateFormat.Name = "txtDateFormat"
        Me.txtDateFormat.Size = New System.Drawing.Size(143, 22)
        Me.txtDateFormat.TabIndex = 1
        Me.txtDateFormat.TextControl = ""
        Me.txtDateFormat.TextListDefLocke = KPListDefault.TextListDefLock.LockFalse
        Me.txtDateFormat.TextListHeight = 114
        '
        'txtDateSeparator
        '
        Me.txtDateSeparator.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDateSeparator.ListLoadType = ListLoadType.AccCategory
        Me.txtDateSeparator.Location = New System.Drawing.Point(315, 33)
        Me.txtDateSeparator.Name = "txtDateSeparator"
        Me.txtDateSeparator.Size = New System.Drawing.Size(41, 22)
        Me.txtDateSeparator.TabIndex = 2
        Me.txtDateSeparator.TextControl = ""
        Me.txtDateSeparator.TextListDefLocke = KPListDefault.TextListDefLock.LockFalse
        Me.txtDateSeparator.TextListHeight = 114
        '
        'txtSymbol
        '
        Me.txtSymbol.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtSymbol.Location = New System.Drawing.Point(315, 64)
        Me.txtSymbol.Margin = New System.Windows.Forms.Padding(4)
        Me.txtSymbol.Name = "txtSymbol"
        Me.txtSymbol.Size = New System.Drawing.Size(108, 22)
        Me.txtSymbol.TabIndex = 3
        Me.txtSymbol.TextAlign = TextAlign.TextAlignLeft
        Me.txtSymbol.TextControl = "Rs."
        Me.txtSymbol.TextDecimalLen = 2
        Me.txtSymbol.TextFromGrid = TextFromGrid.NormalText
        Me.txtSymbol.TextListLocked = TextListLocked.LockFalse
        Me.txtSymbol.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtSymbol.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtSymbol.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.txtSymbol.TextLoadType = TextLoadType.ProperCase
        Me.txtSymbol.TextLocked = TextLocked.LockFalse
        Me.txtSymbol.TextMaxLength = 0
        Me.txtSymbol.TextPasswordChar = Nothing
        '
        'txtCurrency
        '
        Me.txtCurrency.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtCurrency.Location = New System.Drawing.Point(315, 90)
        Me.txtCurrency.Margin = New System.Windows.Forms.Padding(4)
        Me.txtCurrency.Name = "txtCurrency"
        Me.txtCurrency.Size = New System.Drawing.Size(108, 22)
        Me.txtCurrency.TabIndex = 4
        Me.txtCurrency.TextAlign = TextAlign.TextAlignLeft
        Me.txtCurrency.TextControl = "Rupees"
        Me.txtCurrency.TextDecimalLen = 2
        Me.txtCurrency.TextFromGrid = TextFromGrid.NormalText
        Me.txtCurrency.TextListLocked = TextListLocked.LockFalse
        Me.txtCurrency.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtCurrency.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtCurrency.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.txtCurrency.TextLoadType = TextLoadType.ProperCase
        Me.txtCurrency.TextLocked = TextLocked.LockFalse
        Me.txtCurrency.TextMaxLength = 0
        Me.txtCurrency.TextPasswordChar = Nothing
        '
        'txtSubCurrency
        '
        Me.txtSubCurrency.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtSubCurrency.Location = New System.Drawing.Point(315, 116)
        Me.txtSubCurrency.Margin = New System.Windows.Forms.Padding(4)
        Me.txtSubCurrency.Name = "txtSubCurrency"
        Me.txtSubCurrency.Size = New System.Drawing.Size(108, 22)
        Me.txtSubCurrency.TabIndex = 5
        Me.txtSubCurrency.TextAlign = TextAlign.TextAlignLeft
        Me.txtSubCurrency.TextControl = "Paisa"
        Me.txtSubCurrency.TextDecimalLen = 2
        Me.txtSubCurrency.TextFromGrid = TextFromGrid.NormalText
        Me.txtSubCurrency.TextListLocked = TextListLocked.LockFalse
        Me.txtSubCurrency.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtSubCurrency.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtSubCurrency.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.txtSubCurrency.TextLoadType = TextLoadType.ProperCase
        Me.txtSubCurrency.TextLocked = TextLocked.LockFalse
        Me.txtSubCurrency.TextMaxLength = 0
        Me.txtSubCurrency.TextPasswordChar = Nothing
        '
        'txtFontcur
        '
        Me.txtFontcur.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtFontcur.Location = New System.Drawing.Point(315, 142)
        Me.txtFontcur.Margin = New System.Windows.Forms.Padding(4)
        Me.txtFontcur.Name = "txtFontcur"
        Me.txtFontcur.Size = New System.Drawing.Size(221, 22)
        Me.txtFontcur.TabIndex = 6
        Me.txtFontcur.TextAlign = TextAlign.TextAlignLeft
        Me.txtFontcur.TextControl = "Rupee Foradian"
        Me.txtFontcur.TextDecimalLen = 2
        Me.txtFontcur.TextFromGrid = TextFromGrid.NormalText
        Me.txtFontcur.TextListLocked = TextListLocked.LockFalse
        Me.txtFontcur.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtFontcur.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtFontcur.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.txtFontcur.TextLoadType = TextLoadType.ProperCase
        Me.txtFontcur.TextLocked = TextLocked.LockFalse
        Me.txtFontcur.TextMaxLength = 0
        Me.txtFontcur.TextPasswordChar = Nothing
        '
        'txtCurChar
        '
        Me.txtCurChar.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtCurChar.Location = New System.Drawing.Point(315, 168)
        Me.txtCurChar.Margin = New System.Windows.Forms.Padding(4)
        Me.txtCurChar.Name = "txtCurChar"
        Me.txtCurChar.Size = New System.Drawing.Size(108, 22)
        Me.txtCurChar.TabIndex = 7
        Me.txtCurChar.TextAlign = TextAlign.TextAlignLeft
        Me.txtCurChar.TextControl = "`"
        Me.txtCurChar.TextDecimalLen = 2
        Me.txtCurChar.TextFromGrid = TextFromGrid.NormalText
        Me.txtCurChar.TextListLocked = TextListLocked.LockFalse
        Me.txtCurChar.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtCurChar.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtCurChar.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.txtCurChar.TextLoadType = TextLoadType.ProperCase
        Me.txtCurChar.TextLocked = TextLocked.LockFalse
        Me.txtCurChar.TextMaxLength = 1
        Me.txtCurChar.TextPasswordChar = Nothing
        '
        'txtCurrFormat
        '
        Me.txtCurrFormat.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCurrFormat.ListLoadType = ListLoadType.AccDealerType
        Me.txtCurrFormat.Location = New System.Drawing.Point(315, 195)
        Me.txtCurrFormat.Name = "txtCurrFormat"
        Me.txtCurrFormat.Size = New System.Drawing.Size(221, 22)
        Me.txtCurrFormat.TabIndex = 8
        Me.txtCurrFormat.TextControl = "99,99,99,99,99,99,999.99"
        Me.txtCurrFormat.TextListDefLocke = KPListDefault.TextListDefLock.LockFalse
        Me.txtCurrFormat.TextListHeight = 114
        '
        'txtSkipCurrencySeprator
        '
        Me.txtSkipCurrencySeprator.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtSkipCurrencySeprator.Location = New System.Drawing.Point(315, 221)
        Me.txtSkipCurrencySeprator.Margin = New System.Windows.Forms.Padding(4)
        Me.txtSkipCurrencySeprator.Name = "txtSkipCurrencySeprator"
        Me.txtSkipCurrencySeprator.Size = New System.Drawing.Size(23, 26)
        Me.txtSkipCurrencySeprator.TabIndex = 9
        Me.txtSkipCurrencySeprator.TextAlign = TextAlign.TextAlignLeft
        Me.txtSkipCurrencySeprator.TextControl = "N"
        Me.txtSkipCurrencySeprator.TextDecimalLen = 2
        Me.txtSkipCurrencySeprator.TextFromGrid = TextFromGrid.NormalText
        Me.txtSkipCurrencySeprator.TextListLocked = TextListLocked.LockFalse
        Me.txtSkipCurrencySeprator.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtSkipCurrencySeprator.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtSkipCurrencySeprator.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.txtSkipCurrencySeprator.TextLoadType = TextLoadType.YesNo
        Me.txtSkipCurrencySeprator.TextLocked = TextLocked.LockFalse
        Me.txtSkipCurrencySeprator.TextMaxLength = 0
        Me.txtSkipCurrencySeprator.TextPasswordChar = Nothing
        '
        'txtTimeFormat
        '
        Me.txtTimeFormat.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTimeFormat.ListLoadType = ListLoadType.AccCategory
        Me.txtTimeFormat.Location = New System.Drawing.Point(315, 274)
        Me.txtTimeFormat.Name = "txtTimeFormat"
        Me.txtTimeFormat.Size = New System.Drawing.Size(143, 22)
        Me.txtTimeFormat.TabIndex = 11
        Me.txtTimeFormat.TextControl = ""
        Me.txtTimeFormat.TextListDefLocke = KPListDefault.TextListDefLock.LockFalse
        Me.txtTimeFormat.TextListHeight = 114
        '
        'txtCountry
        '
        Me.txtCountry.BlockMasterType_CodeAllocate = 0
        Me.txtCountry.ListBinMC_CodeAllocate = 201
        Me.txtCountry.ListLoadType = ListLoadType.CountryCompany
        Me.txtCountry.ListParameterGrpCode_CodeAllocate = -1
        Me.txtCountry.ListTextCategoryType = TextCategoryType.Category1
        Me.txtCountry.ListTextSeriesType = TextSeriesType.AllSeries
        Me.txtCountry.Location = New System.Drawing.Point(315, 298)
        Me.txtCountry.Margin = New System.Windows.Forms.Padding(4)
        Me.txtCountry.Name = "txtCountry"
        Me.txtCountry.Size = New System.Drawing.Size(221, 22)
        Me.txtCountry.TabIndex = 12
        Me.txtCountry.TextControl = "India"
        Me.txtCountry.TextGridListName = ""
        Me.txtCountry.TextListBefore = ""
        Me.txtCountry.TextListHeight = 114
        Me.txtCountry.TextListLocked = TextListLocked.LockTrue
        Me.txtCountry.TextListValid = TextListValid.ValidFalse
        '
        'txtState
        '
        Me.txtState.BlockMasterType_CodeAllocate = 0
        Me.txtState.ListBinMC_CodeAllocate = 201
        Me.txtState.ListLoadType = ListLoadType.StateCompany
        Me.txtState.ListParameterGrpCode_CodeAllocate = -1
        Me.txtState.ListTextCategoryType = TextCategoryType.Category1
        Me.txtState.ListTextSeriesType = TextSeriesType.AllSeries
        Me.txtState.Location = New System.Drawing.Point(315, 323)
        Me.txtState.Margin = New System.Windows.Forms.Padding(4)
        Me.txtState.Name = "txtState"
        Me.txtState.Size = New System.Drawing.Size(221, 22)
        Me.txtState.TabIndex = 13
        Me.txtState.TextControl = "Chandigarh"
        Me.txtState.TextGridListName = ""
        Me.txtState.TextListBefore = ""
        Me.txtState.TextListHeight = 114
        Me.txtState.TextListLocked = TextListLocked.LockFalse
        Me.txtState.TextListValid = TextListValid.ValidTrue
        '
        'txtCompanyLogo
        '
        Me.txtCompanyLogo.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtCompanyLogo.Location = New System.Drawing.Point(437, 360)
        Me.txtCompanyLogo.Margin = New System.Windows.Forms.Padding(4)
        Me.txtCompanyLogo.Name = "txtCompanyLogo"
        Me.txtCompanyLogo.Size = New System.Drawing.Size(390, 22)
        Me.txtCompanyLogo.TabIndex = 15239
        Me.txtCompanyLogo.TextAlign = TextAlign.TextAlignLeft
        Me.txtCompanyLogo.TextControl = "-"
        Me.txtCompanyLogo.TextDecimalLen = 2
        Me.txtCompanyLogo.TextFromGrid = TextFromGrid.NormalText
        Me.txtCompanyLogo.TextListLocked = TextListLocked.LockFalse
        Me.txtCompanyLogo.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtCompanyLogo.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtCompanyLogo.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.txtCompanyLogo.TextLoadType = TextLoadType.ProperCase
        Me.txtCompanyLogo.TextLocked = TextLocked.LockFalse
        Me.txtCompanyLogo.TextMaxLength = 49
        Me.txtCompanyLogo.TextPasswordChar = Nothing
        Me.txtCompanyLogo.Visible = False
        '
        'txtEnableCompLogo
        '
        Me.txtEnableCompLogo.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtEnableCompLogo.Location = New System.Drawing.Point(314, 360)
        Me.txtEnableCompLogo.Margin = New System.Windows.Forms.Padding(4)
        Me.txtEnableCompLogo.Name = "txtEnableCompLogo"
        Me.txtEnableCompLogo.Size = New System.Drawing.Size(22, 22)
        Me.txtEnableCompLogo.TabIndex = 14
        Me.txtEnableCompLogo.TextAlign = TextAlign.TextAlignLeft
        Me.txtEnableCompLogo.TextControl = "N"
        Me.txtEnableCompLogo.TextDecimalLen = 2
        Me.txtEnableCompLogo.TextFromGrid = TextFromGrid.NormalText
        Me.txtEnableCompLogo.TextListLocked = TextListLocked.LockFalse
        Me.txtEnableCompLogo.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtEnableCompLogo.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtEnableCompLogo.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.txtEnableCompLogo.TextLoadType = TextLoadType.YesNo
        Me.txtEnableCompLogo.TextLocked = TextLocked.LockFalse
        Me.txtEnableCompLogo.TextMaxLength = 0
        Me.txtEnableCompLogo.TextPasswordChar = Nothing
        '
        'txtEnableLogoReports
        '
        Me.txtEnableLogoReports.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtEnableLogoReports.Location = New System.Drawing.Point(314, 390)
        Me.txtEnableLogoReports.Margin = New System.Windows.Forms.Padding(4)
        Me.txtEnableLogoReports.Name = "txtEnableLogoReports"
        Me.txtEnableLogoReports.Size = New System.Drawing.Size(23, 26)
        Me.txtEnableLogoReports.TabIndex = 15
        Me.txtEnableLogoReports.TextAlign = TextAlign.TextAlignLeft
        Me.txtEnableLogoReports.TextControl = "N"
        Me.txtEnableLogoReports.TextDecimalLen = 2
        Me.txtEnableLogoReports.TextFromGrid = TextFromGrid.NormalText
        Me.txtEnableLogoReports.TextListLocked = TextListLocked.LockFalse
        Me.txtEnableLogoReports.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtEnableLogoReports.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtEnableLogoReports.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.txtEnableLogoReports.TextLoadType = TextLoadType.YesNo
        Me.txtEnableLogoReports.TextLocked = TextLocked.LockFalse
        Me.txtEnableLogoReports.TextMaxLength = 0
        Me.txtEnableLogoReports.TextPasswordChar = Nothing
        '
        'TabInventory
        '
        Me.TabInventory.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.TabInventory.Controls.Add(Me.TabControl2)
        Me.TabInventory.Location = New System.Drawing.Point(4, 22)
        Me.TabInventory.Name = "TabInventory"
        Me.TabInventory.Padding = New System.Windows.Forms.Padding(3)
        Me.TabInventory.Size = New System.Drawing.Size(1103, 557)
        Me.TabInventory.TabIndex = 1
        Me.TabInventory.Text = "Inventory Features"
        '
        'TabControl2
        '
        Me.TabControl2.Controls.Add(Me.TabPage1)
        Me.TabControl2.Controls.Add(Me.TabPage3)
        Me.TabControl2.Controls.Add(Me.TabPage4)
        Me.TabControl2.Location = New System.Drawing.Point(6, 3)
        Me.TabControl2.Name = "TabControl2"
        Me.TabControl2.SelectedIndex = 0
        Me.TabControl2.Size = New System.Drawing.Size(1092, 549)
        Me.TabControl2.TabIndex = 15189
        '
        'TabPage1
        '
        Me.TabPage1.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.TabPage1.Controls.Add(Me.txtEnableSkipItmPriceMod)
        Me.TabPage1.Controls.Add(Me.txtItemTrackingNo)
        Me.TabPage1.Controls.Add(Me.txtBaseOn)
        Me.TabPage1.Controls.Add(Me.Label194)
        Me.TabPage1.Controls.Add(Me.Label195)
        Me.TabPage1.Controls.Add(Me.txtEnablePartyWiseItemList)
        Me.TabPage1.Controls.Add(Me.Label193)
        Me.TabPage1.Controls.Add(Me.txtSchemesType)
        Me.TabPage1.Controls.Add(Me.txtEnableSchemes)
        Me.TabPage1.Controls.Add(Me.Label186)
        Me.TabPage1.Controls.Add(Me.txtStkValue)
        Me.TabPage1.Controls.Add(Me.txtStkAccTag)
        Me.TabPage1.Controls.Add(Me.txtSalePurTag)
        Me.TabPage1.Controls.Add(Me.txtItemSizeSelect)
        Me.TabPage1.Controls.Add(Me.Label14)
        Me.TabPage1.Controls.Add(Me.txtEnableMaintanMCWiseStock)
        Me.TabPage1.Controls.Add(Me.txtEnableAccPureInv)
        Me.TabPage1.Controls.Add(Me.txtEnableItemCat)
        Me.TabPage1.Controls.Add(Me.txtEnableMaintainDrugLic)
        Me.TabPage1.Controls.Add(Me.cmdCalSalePurcPrice)
        Me.TabPage1.Controls.Add(Me.Label25)
        Me.TabPage1.Controls.Add(Me.txtEnableCalSaleFromPurchPrice)
        Me.TabPage1.Controls.Add(Me.CmdBin)
        Me.TabPage1.Controls.Add(Me.Label114)
        Me.TabPage1.Controls.Add(Me.txtEnableBin)
        Me.TabPage1.Controls.Add(Me.cmdItemAutoAlias)
        Me.TabPage1.Controls.Add(Me.EnableItmAlias)
        Me.TabPage1.Controls.Add(Me.Label111)
        Me.TabPage1.Controls.Add(Me.txtEnableBatchWise)
        Me.TabPage1.Controls.Add(Me.Label84)
        Me.TabPage1.Controls.Add(Me.txtShowNumberPurchase)
        Me.TabPage1.Controls.Add(Me.txtShowNumberSale)
        Me.TabPage1.Controls.Add(Me.Label43)
        Me.TabPage1.Controls.Add(Me.Button1)
        Me.TabPage1.Controls.Add(Me.Button3)
        Me.TabPage1.Controls.Add(Me.cmdAccPureInv)
        Me.TabPage1.Controls.Add(Me.cmdMultiGodown)
        Me.TabPage1.Controls.Add(Me.txtEnableMultiGodown)
        Me.TabPage1.Controls.Add(Me.Label63)
    End Sub

End Class
