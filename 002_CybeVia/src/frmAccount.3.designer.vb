Partial Class frmAccount
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart3()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAccount))
        lblOp11.Size = New System.Drawing.Size(75, 16)
        lblOp11.TabIndex = 15184
        lblOp11.Text = "Optional 11"
        lblOp11.Visible = False
        '
        'lblOp10
        '
        Me.lblOp10.AutoSize = True
        lblOp10.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        lblOp10.Location = New System.Drawing.Point(12, 237)
        lblOp10.Name = "lblOp10"
        lblOp10.Size = New System.Drawing.Size(75, 16)
        lblOp10.TabIndex = 15182
        lblOp10.Text = "Optional 10"
        lblOp10.Visible = False
        '
        'lblOp9
        '
        Me.lblOp9.AutoSize = True
        lblOp9.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        lblOp9.Location = New System.Drawing.Point(12, 212)
        lblOp9.Name = "lblOp9"
        lblOp9.Size = New System.Drawing.Size(68, 16)
        lblOp9.TabIndex = 15180
        lblOp9.Text = "Optional 9"
        lblOp9.Visible = False
        '
        'lblOp8
        '
        Me.lblOp8.AutoSize = True
        lblOp8.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        lblOp8.Location = New System.Drawing.Point(12, 187)
        lblOp8.Name = "lblOp8"
        lblOp8.Size = New System.Drawing.Size(68, 16)
        lblOp8.TabIndex = 15178
        lblOp8.Text = "Optional 8"
        lblOp8.Visible = False
        '
        'lblOp7
        '
        Me.lblOp7.AutoSize = True
        lblOp7.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        lblOp7.Location = New System.Drawing.Point(12, 162)
        lblOp7.Name = "lblOp7"
        lblOp7.Size = New System.Drawing.Size(68, 16)
        lblOp7.TabIndex = 15176
        lblOp7.Text = "Optional 7"
        lblOp7.Visible = False
        '
        'lblOp6
        '
        Me.lblOp6.AutoSize = True
        lblOp6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        lblOp6.Location = New System.Drawing.Point(12, 137)
        lblOp6.Name = "lblOp6"
        lblOp6.Size = New System.Drawing.Size(68, 16)
        lblOp6.TabIndex = 15174
        lblOp6.Text = "Optional 6"
        lblOp6.Visible = False
        '
        'lblOp5
        '
        Me.lblOp5.AutoSize = True
        lblOp5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        lblOp5.Location = New System.Drawing.Point(12, 112)
        lblOp5.Name = "lblOp5"
        lblOp5.Size = New System.Drawing.Size(68, 16)
        lblOp5.TabIndex = 15172
        lblOp5.Text = "Optional 5"
        lblOp5.Visible = False
        '
        'lblOp4
        '
        Me.lblOp4.AutoSize = True
        lblOp4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        lblOp4.Location = New System.Drawing.Point(12, 87)
        lblOp4.Name = "lblOp4"
        lblOp4.Size = New System.Drawing.Size(68, 16)
        lblOp4.TabIndex = 15170
        lblOp4.Text = "Optional 4"
        lblOp4.Visible = False
        '
        'lblOp3
        '
        Me.lblOp3.AutoSize = True
        lblOp3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        lblOp3.Location = New System.Drawing.Point(12, 62)
        lblOp3.Name = "lblOp3"
        lblOp3.Size = New System.Drawing.Size(68, 16)
        lblOp3.TabIndex = 15168
        lblOp3.Text = "Optional 3"
        lblOp3.Visible = False
        '
        'lblOp2
        '
        Me.lblOp2.AutoSize = True
        lblOp2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        lblOp2.Location = New System.Drawing.Point(12, 37)
        lblOp2.Name = "lblOp2"
        lblOp2.Size = New System.Drawing.Size(68, 16)
        lblOp2.TabIndex = 15166
        lblOp2.Text = "Optional 2"
        lblOp2.Visible = False
        '
        'lblOp1
        '
        Me.lblOp1.AutoSize = True
        lblOp1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        lblOp1.Location = New System.Drawing.Point(12, 12)
        lblOp1.Name = "lblOp1"
        lblOp1.Size = New System.Drawing.Size(68, 16)
        lblOp1.TabIndex = 15164
        lblOp1.Text = "Optional 1"
        lblOp1.Visible = False
        '
        'TabContact
        '
        TabContact.BackColor = System.Drawing.SystemColors.Control
        TabContact.Controls.Add(Me.txtContact)
        TabContact.Controls.Add(Me.lblConnectContact)
        TabContact.Controls.Add(Me.Button1)
        TabContact.Controls.Add(Me.Button4)
        TabContact.Controls.Add(Me.KpGridContact)
        TabContact.Controls.Add(Me.txtSpcContact)
        TabContact.Location = New System.Drawing.Point(4, 22)
        TabContact.Name = "TabContact"
        TabContact.Size = New System.Drawing.Size(985, 396)
        TabContact.TabIndex = 8
        TabContact.Text = "List of Contact"
        '
        'lblConnectContact
        '
        Me.lblConnectContact.AutoSize = True
        lblConnectContact.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        lblConnectContact.Location = New System.Drawing.Point(12, 4)
        lblConnectContact.Name = "lblConnectContact"
        lblConnectContact.Size = New System.Drawing.Size(130, 16)
        lblConnectContact.TabIndex = 15369
        lblConnectContact.Text = "Connect with Contact"
        '
        'Button1
        '
        Button1.Location = New System.Drawing.Point(10, 367)
        Button1.Name = "Button1"
        Button1.Size = New System.Drawing.Size(93, 23)
        Button1.TabIndex = 1
        Button1.Text = "<<= F1 - Back"
        Button1.UseVisualStyleBackColor = True
        '
        'Button4
        '
        Button4.Location = New System.Drawing.Point(886, 367)
        Button4.Name = "Button4"
        Button4.Size = New System.Drawing.Size(93, 23)
        Button4.TabIndex = 4
        Button4.Text = "Next - F2 =>>"
        Button4.UseVisualStyleBackColor = True
        '
        'TabAccImage
        '
        TabAccImage.BackColor = System.Drawing.SystemColors.Control
        TabAccImage.Controls.Add(Me.cmdBrowse)
        TabAccImage.Controls.Add(Me.Button14)
        TabAccImage.Controls.Add(Me.Button15)
        TabAccImage.Controls.Add(Me.AccImage)
        TabAccImage.Location = New System.Drawing.Point(4, 22)
        TabAccImage.Name = "TabAccImage"
        TabAccImage.Padding = New System.Windows.Forms.Padding(3)
        TabAccImage.Size = New System.Drawing.Size(985, 396)
        TabAccImage.TabIndex = 7
        TabAccImage.Text = "Account Image"
        '
        'cmdBrowse
        '
        cmdBrowse.Enabled = False
        cmdBrowse.Location = New System.Drawing.Point(281, 329)
        cmdBrowse.Name = "cmdBrowse"
        cmdBrowse.Size = New System.Drawing.Size(383, 23)
        cmdBrowse.TabIndex = 15178
        cmdBrowse.Text = "Browse"
        cmdBrowse.UseVisualStyleBackColor = True
        '
        'Button14
        '
        Button14.Location = New System.Drawing.Point(10, 367)
        Button14.Name = "Button14"
        Button14.Size = New System.Drawing.Size(93, 23)
        Button14.TabIndex = 130
        Button14.Text = "<<= F1 - Back"
        Button14.UseVisualStyleBackColor = True
        '
        'Button15
        '
        Button15.Location = New System.Drawing.Point(886, 367)
        Button15.Name = "Button15"
        Button15.Size = New System.Drawing.Size(93, 23)
        Button15.TabIndex = 131
        Button15.Text = "Next - F2 =>>"
        Button15.UseVisualStyleBackColor = True
        '
        'AccImage
        '
        AccImage.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        AccImage.Enabled = False
        AccImage.ErrorImage = CType(resources.GetObject("AccImage.ErrorImage"), System.Drawing.Image)
        AccImage.Image = CType(resources.GetObject("AccImage.Image"), System.Drawing.Image)
        AccImage.Location = New System.Drawing.Point(281, 6)
        AccImage.Name = "AccImage"
        AccImage.Size = New System.Drawing.Size(383, 317)
        AccImage.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        AccImage.TabIndex = 15095
        AccImage.TabStop = False
        '
        'TabCategory
        '
        TabCategory.BackColor = System.Drawing.SystemColors.Control
        TabCategory.Controls.Add(Me.txtAccCategory)
        TabCategory.Controls.Add(Me.Button16)
        TabCategory.Controls.Add(Me.Button17)
        TabCategory.Controls.Add(Me.lblCat1)
        TabCategory.Controls.Add(Me.lblCat2)
        TabCategory.Controls.Add(Me.txtCategory2)
        TabCategory.Controls.Add(Me.KpGridW1)
        TabCategory.Controls.Add(Me.txtCategory1)
        TabCategory.Location = New System.Drawing.Point(4, 22)
        TabCategory.Name = "TabCategory"
        TabCategory.Size = New System.Drawing.Size(985, 396)
        TabCategory.TabIndex = 9
        TabCategory.Text = "Categories"
        '
        'Button16
        '
        Button16.Location = New System.Drawing.Point(10, 367)
        Button16.Name = "Button16"
        Button16.Size = New System.Drawing.Size(93, 23)
        Button16.TabIndex = 133
        Button16.Text = "<<= F1 - Back"
        Button16.UseVisualStyleBackColor = True
        '
        'Button17
        '
        Button17.Location = New System.Drawing.Point(886, 367)
        Button17.Name = "Button17"
        Button17.Size = New System.Drawing.Size(93, 23)
        Button17.TabIndex = 132
        Button17.Text = "Next - F2 =>>"
        Button17.UseVisualStyleBackColor = True
        '
        'lblCat1
        '
        Me.lblCat1.AutoSize = True
        lblCat1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        lblCat1.Location = New System.Drawing.Point(529, 75)
        lblCat1.Name = "lblCat1"
        lblCat1.Size = New System.Drawing.Size(73, 16)
        lblCat1.TabIndex = 15132
        lblCat1.Text = "Catogery 1"
        lblCat1.Visible = False
        '
        'lblCat2
        '
        Me.lblCat2.AutoSize = True
        lblCat2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        lblCat2.Location = New System.Drawing.Point(752, 76)
        lblCat2.Name = "lblCat2"
        lblCat2.Size = New System.Drawing.Size(73, 16)
        lblCat2.TabIndex = 15136
        lblCat2.Text = "Catogery 2"
        lblCat2.Visible = False
        '
        'lblMultiCurr
        '
        Me.lblMultiCurr.AutoSize = True
        lblMultiCurr.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        lblMultiCurr.Location = New System.Drawing.Point(468, 73)
        lblMultiCurr.Name = "lblMultiCurr"
        lblMultiCurr.Size = New System.Drawing.Size(91, 16)
        lblMultiCurr.TabIndex = 15144
        lblMultiCurr.Text = "Multi Currency"
        '
        'lblBillByBill
        '
        Me.lblBillByBill.AutoSize = True
        lblBillByBill.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        lblBillByBill.Location = New System.Drawing.Point(468, 47)
        lblBillByBill.Name = "lblBillByBill"
        lblBillByBill.Size = New System.Drawing.Size(111, 16)
        lblBillByBill.TabIndex = 15138
        lblBillByBill.Text = "Bill By Bill Details"
        '
        'lblCrDPur
        '
        Me.lblCrDPur.AutoSize = True
        lblCrDPur.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        lblCrDPur.Location = New System.Drawing.Point(881, 49)
        lblCrDPur.Name = "lblCrDPur"
        lblCrDPur.Size = New System.Drawing.Size(138, 16)
        lblCrDPur.TabIndex = 15136
        lblCrDPur.Text = "Purchase Credit Days"
        '
        'lblCrDsale
        '
        Me.lblCrDsale.AutoSize = True
        lblCrDsale.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        lblCrDsale.Location = New System.Drawing.Point(722, 48)
        lblCrDsale.Name = "lblCrDsale"
        lblCrDsale.Size = New System.Drawing.Size(109, 16)
        lblCrDsale.TabIndex = 15135
        lblCrDsale.Text = "Sale Credit Days"
        '
        'lblPrvDrCr
        '
        Me.lblPrvDrCr.AutoSize = True
        lblPrvDrCr.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        lblPrvDrCr.Location = New System.Drawing.Point(808, 149)
        lblPrvDrCr.Name = "lblPrvDrCr"
        lblPrvDrCr.Size = New System.Drawing.Size(39, 16)
        lblPrvDrCr.TabIndex = 15129
        lblPrvDrCr.Text = "Dr/Cr"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Label9.Location = New System.Drawing.Point(808, 123)
        Label9.Name = "Label9"
        Label9.Size = New System.Drawing.Size(39, 16)
        Label9.TabIndex = 15128
        Label9.Text = "Dr/Cr"
        '
        'lblPrvBal
        '
        Me.lblPrvBal.AutoSize = True
        lblPrvBal.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        lblPrvBal.Location = New System.Drawing.Point(468, 147)
        lblPrvBal.Name = "lblPrvBal"
        lblPrvBal.Size = New System.Drawing.Size(81, 16)
        lblPrvBal.TabIndex = 15127
        lblPrvBal.Text = "Prev. Yr Bal."
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Label6.Location = New System.Drawing.Point(468, 123)
        Label6.Name = "Label6"
        Label6.Size = New System.Drawing.Size(55, 16)
        Label6.TabIndex = 15126
        Label6.Text = "Op. Bal."
        '
        'Label103
        '
        Me.Label103.AutoSize = True
        Label103.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Label103.Location = New System.Drawing.Point(760, 123)
        Label103.Name = "Label103"
        Label103.Size = New System.Drawing.Size(28, 16)
        Label103.TabIndex = 15138
        Label103.Text = "Rs."
        '
        'Label104
        '
        Me.Label104.AutoSize = True
        Label104.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Label104.Location = New System.Drawing.Point(760, 149)
        Label104.Name = "Label104"
        Label104.Size = New System.Drawing.Size(28, 16)
        Label104.TabIndex = 15139
        Label104.Text = "Rs."
        '
        'lblTaxType
        '
        Me.lblTaxType.AutoSize = True
        lblTaxType.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        lblTaxType.Location = New System.Drawing.Point(27, 150)
        lblTaxType.Name = "lblTaxType"
        lblTaxType.Size = New System.Drawing.Size(66, 16)
        lblTaxType.TabIndex = 15242
        lblTaxType.Text = "Tax Type"
        lblTaxType.Visible = False
        '
        'LblCheckListDetail
        '
        Me.LblCheckListDetail.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblCheckListDetail.ForeColor = System.Drawing.Color.DarkCyan
        LblCheckListDetail.Location = New System.Drawing.Point(394, 606)
        LblCheckListDetail.Name = "LblCheckListDetail"
        LblCheckListDetail.Size = New System.Drawing.Size(407, 16)
        LblCheckListDetail.TabIndex = 15243
        LblCheckListDetail.Text = "(--------------------)"
        LblCheckListDetail.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        LblCheckListDetail.Visible = False
        '
        'Label54
        '
        Label54.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Label54.ForeColor = System.Drawing.SystemColors.HotTrack
        Label54.Location = New System.Drawing.Point(910, 98)
        Label54.Name = "Label54"
        Label54.Size = New System.Drawing.Size(174, 16)
        Label54.TabIndex = 15245
        Label54.Text = "--"
        Label54.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label55
        '
        Label55.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Label55.ForeColor = System.Drawing.SystemColors.HotTrack
        Label55.Location = New System.Drawing.Point(910, 123)
        Label55.Name = "Label55"
        Label55.Size = New System.Drawing.Size(174, 16)
        Label55.TabIndex = 15246
        Label55.Text = "--"
        Label55.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label57
        '
        Label57.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Label57.ForeColor = System.Drawing.SystemColors.HotTrack
        Label57.Location = New System.Drawing.Point(910, 149)
        Label57.Name = "Label57"
        Label57.Size = New System.Drawing.Size(174, 16)
        Label57.TabIndex = 15248
        Label57.Text = "--"
        Label57.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label58
        '
        Label58.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.2!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Label58.ForeColor = System.Drawing.SystemColors.HotTrack
        Label58.Location = New System.Drawing.Point(16, 606)
        Label58.Name = "Label58"
        Label58.Size = New System.Drawing.Size(361, 16)
        Label58.TabIndex = 15249
        Label58.Text = "--"
        Label58.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtGrpName
        '
        txtGrpName.BlockMasterType_CodeAllocate = CType(0, Long)
        txtGrpName.ListBinMC_CodeAllocate = CType(201, Long)
        txtGrpName.ListLoadType = CybeVia.ListLoadType.AccountGrp
        txtGrpName.ListParameterGrpCode_CodeAllocate = CType(-1, Long)
        txtGrpName.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        txtGrpName.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        txtGrpName.Location = New System.Drawing.Point(107, 120)
        txtGrpName.Margin = New System.Windows.Forms.Padding(4)
        txtGrpName.Name = "txtGrpName"
        txtGrpName.Size = New System.Drawing.Size(356, 24)
        txtGrpName.TabIndex = 3
        txtGrpName.TextControl = ""
        txtGrpName.TextGridListName = ""
        txtGrpName.TextListBefore = ""
        txtGrpName.TextListHeight = 114
        txtGrpName.TextListLocked = CybeVia.TextListLocked.LockFalse
        txtGrpName.TextListValid = CybeVia.TextListValid.ValidTrue
        '
        'txtTaxType
        '
        txtTaxType.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        txtTaxType.ListLoadType = CybeVia.ListLoadType.AccDealerType
        txtTaxType.Location = New System.Drawing.Point(107, 147)
        txtTaxType.Name = "txtTaxType"
        txtTaxType.Size = New System.Drawing.Size(208, 27)
        txtTaxType.TabIndex = 4
        txtTaxType.TextControl = ""
        txtTaxType.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        txtTaxType.TextListHeight = 114
        txtTaxType.Visible = False
        '
        'txtPrvDrCr
        '
        txtPrvDrCr.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        txtPrvDrCr.Enabled = False
        txtPrvDrCr.Location = New System.Drawing.Point(855, 147)
        txtPrvDrCr.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        txtPrvDrCr.Name = "txtPrvDrCr"
        txtPrvDrCr.Size = New System.Drawing.Size(52, 26)
        txtPrvDrCr.TabIndex = 14
        txtPrvDrCr.TextAlign = CybeVia.TextAlign.TextAlignLeft
        txtPrvDrCr.TextControl = "D"
        txtPrvDrCr.TextDecimalLen = 2
        txtPrvDrCr.TextListLocked = CybeVia.TextListLocked.LockFalse
        txtPrvDrCr.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        txtPrvDrCr.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        txtPrvDrCr.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        txtPrvDrCr.TextLoadType = CybeVia.TextLoadType.DrCr
        txtPrvDrCr.TextLocked = CybeVia.TextLocked.LockFalse
        txtPrvDrCr.TextMaxLength = 0
        txtPrvDrCr.TextPasswordChar = Nothing
        '
        'txtOpDrCr
        '
        txtOpDrCr.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        txtOpDrCr.Location = New System.Drawing.Point(855, 120)
        txtOpDrCr.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        txtOpDrCr.Name = "txtOpDrCr"
        txtOpDrCr.Size = New System.Drawing.Size(52, 29)
        txtOpDrCr.TabIndex = 12
        txtOpDrCr.TextAlign = CybeVia.TextAlign.TextAlignLeft
        txtOpDrCr.TextControl = "D"
        txtOpDrCr.TextDecimalLen = 2
        txtOpDrCr.TextListLocked = CybeVia.TextListLocked.LockFalse
        txtOpDrCr.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        txtOpDrCr.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        txtOpDrCr.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        txtOpDrCr.TextLoadType = CybeVia.TextLoadType.DrCr
        txtOpDrCr.TextLocked = CybeVia.TextLocked.LockFalse
        txtOpDrCr.TextMaxLength = 0
        txtOpDrCr.TextPasswordChar = Nothing
        '
        'txtPrvYrBal
        '
        txtPrvYrBal.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        txtPrvYrBal.Enabled = False
        txtPrvYrBal.Location = New System.Drawing.Point(631, 147)
        txtPrvYrBal.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        txtPrvYrBal.Name = "txtPrvYrBal"
        txtPrvYrBal.Size = New System.Drawing.Size(123, 23)
        txtPrvYrBal.TabIndex = 13
        txtPrvYrBal.TextAlign = CybeVia.TextAlign.TextAlignLeft
        txtPrvYrBal.TextControl = "0.00"
        txtPrvYrBal.TextDecimalLen = 2
        txtPrvYrBal.TextListLocked = CybeVia.TextListLocked.LockFalse
        txtPrvYrBal.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        txtPrvYrBal.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        txtPrvYrBal.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericCurrency
        txtPrvYrBal.TextLoadType = CybeVia.TextLoadType.NumbericDeci
        txtPrvYrBal.TextLocked = CybeVia.TextLocked.LockFalse
        txtPrvYrBal.TextMaxLength = 0
        txtPrvYrBal.TextPasswordChar = Nothing
        '
        'txtOpnBal
        '
        txtOpnBal.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        txtOpnBal.Location = New System.Drawing.Point(631, 120)
        txtOpnBal.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        txtOpnBal.Name = "txtOpnBal"
        txtOpnBal.Size = New System.Drawing.Size(123, 22)
        txtOpnBal.TabIndex = 11
        txtOpnBal.TextAlign = CybeVia.TextAlign.TextAlignLeft
        txtOpnBal.TextControl = "0.00"
        txtOpnBal.TextDecimalLen = 2
        txtOpnBal.TextListLocked = CybeVia.TextListLocked.LockFalse
        txtOpnBal.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        txtOpnBal.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        txtOpnBal.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericCurrency
        txtOpnBal.TextLoadType = CybeVia.TextLoadType.NumbericDeci
        txtOpnBal.TextLocked = CybeVia.TextLocked.LockFalse
        txtOpnBal.TextMaxLength = 0
        txtOpnBal.TextPasswordChar = Nothing
        '
        'txtDateofAnniversary
        '
        txtDateofAnniversary.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        txtDateofAnniversary.Location = New System.Drawing.Point(290, 320)
        txtDateofAnniversary.Margin = New System.Windows.Forms.Padding(4)
        txtDateofAnniversary.Name = "txtDateofAnniversary"
        txtDateofAnniversary.Size = New System.Drawing.Size(138, 33)
        txtDateofAnniversary.TabIndex = 48
        txtDateofAnniversary.TextAlign = CybeVia.TextAlign.TextAlignLeft
        txtDateofAnniversary.TextControl = "04-01-2018"
        txtDateofAnniversary.TextDecimalLen = 2
        txtDateofAnniversary.TextListLocked = CybeVia.TextListLocked.LockFalse
        txtDateofAnniversary.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateAnyYear
        txtDateofAnniversary.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        txtDateofAnniversary.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        txtDateofAnniversary.TextLoadType = CybeVia.TextLoadType.DateText
        txtDateofAnniversary.TextLocked = CybeVia.TextLocked.LockFalse
        txtDateofAnniversary.TextMaxLength = 0
        txtDateofAnniversary.TextPasswordChar = Nothing
        txtDateofAnniversary.Visible = False
        '
        'txtTransport
        '
        txtTransport.BlockMasterType_CodeAllocate = CType(0, Long)
        txtTransport.ListBinMC_CodeAllocate = CType(201, Long)
        txtTransport.ListLoadType = CybeVia.ListLoadType.Transport
        txtTransport.ListParameterGrpCode_CodeAllocate = CType(-1, Long)
        txtTransport.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        txtTransport.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        txtTransport.Location = New System.Drawing.Point(101, 250)
        txtTransport.Margin = New System.Windows.Forms.Padding(2, 5, 2, 5)
        txtTransport.Name = "txtTransport"
        txtTransport.Size = New System.Drawing.Size(170, 25)
        txtTransport.TabIndex = 40
        txtTransport.TextControl = "None"
        txtTransport.TextGridListName = ""
        txtTransport.TextListBefore = ""
        txtTransport.TextListHeight = 114
        txtTransport.TextListLocked = CybeVia.TextListLocked.LockFalse
        txtTransport.TextListValid = CybeVia.TextListValid.ValidTrue
        '
        'txtDate
        '
        txtDate.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        txtDate.Location = New System.Drawing.Point(290, 295)
        txtDate.Margin = New System.Windows.Forms.Padding(4)
        txtDate.Name = "txtDate"
        txtDate.Size = New System.Drawing.Size(138, 25)
        txtDate.TabIndex = 46
        txtDate.TextAlign = CybeVia.TextAlign.TextAlignLeft
        txtDate.TextControl = "04-01-2018"
        txtDate.TextDecimalLen = 2
        txtDate.TextListLocked = CybeVia.TextListLocked.LockFalse
        txtDate.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateAnyYear
        txtDate.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        txtDate.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        txtDate.TextLoadType = CybeVia.TextLoadType.DateText
        txtDate.TextLocked = CybeVia.TextLocked.LockFalse
        txtDate.TextMaxLength = 0
        txtDate.TextPasswordChar = Nothing
        txtDate.Visible = False
        '
        'txtMode
        '
        txtMode.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        txtMode.ListLoadType = CybeVia.ListLoadType.AccDealerType
        txtMode.Location = New System.Drawing.Point(858, 250)
        txtMode.Name = "txtMode"
        txtMode.Size = New System.Drawing.Size(124, 27)
        txtMode.TabIndex = 44
        txtMode.TextControl = "Road"
        txtMode.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        txtMode.TextListHeight = 114
        '
        'txtSpcDateOfAnniversery
        '
        txtSpcDateOfAnniversery.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        txtSpcDateOfAnniversery.Location = New System.Drawing.Point(226, 320)
        txtSpcDateOfAnniversery.Margin = New System.Windows.Forms.Padding(4)
        txtSpcDateOfAnniversery.Name = "txtSpcDateOfAnniversery"
        txtSpcDateOfAnniversery.Size = New System.Drawing.Size(26, 29)
        txtSpcDateOfAnniversery.TabIndex = 47
        txtSpcDateOfAnniversery.TextAlign = CybeVia.TextAlign.TextAlignLeft
        txtSpcDateOfAnniversery.TextControl = "N"
        txtSpcDateOfAnniversery.TextDecimalLen = 1
        txtSpcDateOfAnniversery.TextListLocked = CybeVia.TextListLocked.LockFalse
        txtSpcDateOfAnniversery.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        txtSpcDateOfAnniversery.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        txtSpcDateOfAnniversery.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        txtSpcDateOfAnniversery.TextLoadType = CybeVia.TextLoadType.YesNo
        txtSpcDateOfAnniversery.TextLocked = CybeVia.TextLocked.LockFalse
        txtSpcDateOfAnniversery.TextMaxLength = 50
        txtSpcDateOfAnniversery.TextPasswordChar = Nothing
        '
        'txtDistance
        '
        txtDistance.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        txtDistance.Location = New System.Drawing.Point(780, 250)
        txtDistance.Margin = New System.Windows.Forms.Padding(2)
        txtDistance.Name = "txtDistance"
        txtDistance.Size = New System.Drawing.Size(36, 29)
        txtDistance.TabIndex = 43
        txtDistance.TextAlign = CybeVia.TextAlign.TextAlignLeft
        txtDistance.TextControl = ""
        txtDistance.TextDecimalLen = 2
        txtDistance.TextListLocked = CybeVia.TextListLocked.LockFalse
        txtDistance.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        txtDistance.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        txtDistance.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        txtDistance.TextLoadType = CybeVia.TextLoadType.NormalCase
        txtDistance.TextLocked = CybeVia.TextLocked.LockFalse
        txtDistance.TextMaxLength = 0
        txtDistance.TextPasswordChar = Nothing
        '
        'txtSpcDateOfBirth
        '
        txtSpcDateOfBirth.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        txtSpcDateOfBirth.Location = New System.Drawing.Point(226, 295)
        txtSpcDateOfBirth.Margin = New System.Windows.Forms.Padding(4)
        txtSpcDateOfBirth.Name = "txtSpcDateOfBirth"
        txtSpcDateOfBirth.Size = New System.Drawing.Size(26, 29)
        txtSpcDateOfBirth.TabIndex = 45
        txtSpcDateOfBirth.TextAlign = CybeVia.TextAlign.TextAlignLeft
        txtSpcDateOfBirth.TextControl = "N"
        txtSpcDateOfBirth.TextDecimalLen = 1
        txtSpcDateOfBirth.TextListLocked = CybeVia.TextListLocked.LockFalse
        txtSpcDateOfBirth.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        txtSpcDateOfBirth.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        txtSpcDateOfBirth.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        txtSpcDateOfBirth.TextLoadType = CybeVia.TextLoadType.YesNo
        txtSpcDateOfBirth.TextLocked = CybeVia.TextLocked.LockFalse
        txtSpcDateOfBirth.TextMaxLength = 50
        txtSpcDateOfBirth.TextPasswordChar = Nothing
        '
        'txtPinCode
        '
        txtPinCode.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        txtPinCode.Location = New System.Drawing.Point(620, 250)
        txtPinCode.Margin = New System.Windows.Forms.Padding(2)
        txtPinCode.Name = "txtPinCode"
        txtPinCode.Size = New System.Drawing.Size(100, 25)
        txtPinCode.TabIndex = 42
        txtPinCode.TextAlign = CybeVia.TextAlign.TextAlignLeft
        txtPinCode.TextControl = ""
        txtPinCode.TextDecimalLen = 2
        txtPinCode.TextListLocked = CybeVia.TextListLocked.LockFalse
        txtPinCode.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        txtPinCode.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        txtPinCode.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        txtPinCode.TextLoadType = CybeVia.TextLoadType.NormalCase
        txtPinCode.TextLocked = CybeVia.TextLocked.LockFalse
        txtPinCode.TextMaxLength = 0
        txtPinCode.TextPasswordChar = Nothing
        '
        'txtAltAddCity
        '
        txtAltAddCity.BlockMasterType_CodeAllocate = CType(0, Long)
        txtAltAddCity.ListBinMC_CodeAllocate = CType(201, Long)
        txtAltAddCity.ListLoadType = CybeVia.ListLoadType.City
        txtAltAddCity.ListParameterGrpCode_CodeAllocate = CType(-1, Long)
        txtAltAddCity.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        txtAltAddCity.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        txtAltAddCity.Location = New System.Drawing.Point(549, 110)
        txtAltAddCity.Margin = New System.Windows.Forms.Padding(2, 6, 2, 6)
        txtAltAddCity.Name = "txtAltAddCity"
        txtAltAddCity.Size = New System.Drawing.Size(145, 25)
        txtAltAddCity.TabIndex = 31
        txtAltAddCity.TextControl = "Default City"
        txtAltAddCity.TextGridListName = ""
        txtAltAddCity.TextListBefore = ""
        txtAltAddCity.TextListHeight = 114
        txtAltAddCity.TextListLocked = CybeVia.TextListLocked.LockFalse
        txtAltAddCity.TextListValid = CybeVia.TextListValid.ValidTrue
        '
        'txtAddCity
        '
        txtAddCity.BlockMasterType_CodeAllocate = CType(0, Long)
        txtAddCity.ListBinMC_CodeAllocate = CType(201, Long)
        txtAddCity.ListLoadType = CybeVia.ListLoadType.City
        txtAddCity.ListParameterGrpCode_CodeAllocate = CType(-1, Long)
        txtAddCity.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        txtAddCity.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        txtAddCity.Location = New System.Drawing.Point(117, 110)
        txtAddCity.Margin = New System.Windows.Forms.Padding(2, 5, 2, 5)
        txtAddCity.Name = "txtAddCity"
        txtAddCity.Size = New System.Drawing.Size(146, 25)
        txtAddCity.TabIndex = 18
        txtAddCity.TextControl = "Default City"
        txtAddCity.TextGridListName = ""
        txtAddCity.TextListBefore = ""
        txtAddCity.TextListHeight = 114
        txtAddCity.TextListLocked = CybeVia.TextListLocked.LockFalse
        txtAddCity.TextListValid = CybeVia.TextListValid.ValidTrue
        '
        'txtState
        '
        txtState.BlockMasterType_CodeAllocate = CType(0, Long)
        txtState.ListBinMC_CodeAllocate = CType(201, Long)
        txtState.ListLoadType = CybeVia.ListLoadType.State
        txtState.ListParameterGrpCode_CodeAllocate = CType(-1, Long)
        txtState.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        txtState.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        txtState.Location = New System.Drawing.Point(317, 110)
        txtState.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        txtState.Name = "txtState"
        txtState.Size = New System.Drawing.Size(132, 22)
        txtState.TabIndex = 19
        txtState.TextControl = "Delhi"
        txtState.TextGridListName = ""
        txtState.TextListBefore = ""
        txtState.TextListHeight = 114
        txtState.TextListLocked = CybeVia.TextListLocked.LockFalse
        txtState.TextListValid = CybeVia.TextListValid.ValidTrue
        '
        'txtAltCountry
        '
        txtAltCountry.BlockMasterType_CodeAllocate = CType(0, Long)
        txtAltCountry.ListBinMC_CodeAllocate = CType(201, Long)
        txtAltCountry.ListLoadType = CybeVia.ListLoadType.Country
        txtAltCountry.ListParameterGrpCode_CodeAllocate = CType(-1, Long)
        txtAltCountry.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        txtAltCountry.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        txtAltCountry.Location = New System.Drawing.Point(549, 135)
        txtAltCountry.Margin = New System.Windows.Forms.Padding(2, 5, 2, 5)
        txtAltCountry.Name = "txtAltCountry"
        txtAltCountry.Size = New System.Drawing.Size(145, 22)
        txtAltCountry.TabIndex = 33
        txtAltCountry.TextControl = "India"
        txtAltCountry.TextGridListName = ""
        txtAltCountry.TextListBefore = ""
        txtAltCountry.TextListHeight = 114
        txtAltCountry.TextListLocked = CybeVia.TextListLocked.LockFalse
        txtAltCountry.TextListValid = CybeVia.TextListValid.ValidTrue
        '
        'txtAltState
        '
        txtAltState.BlockMasterType_CodeAllocate = CType(0, Long)
        txtAltState.ListBinMC_CodeAllocate = CType(201, Long)
        txtAltState.ListLoadType = CybeVia.ListLoadType.State
        txtAltState.ListParameterGrpCode_CodeAllocate = CType(-1, Long)
        txtAltState.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        txtAltState.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        txtAltState.Location = New System.Drawing.Point(752, 110)
        txtAltState.Margin = New System.Windows.Forms.Padding(2, 5, 2, 5)
        txtAltState.Name = "txtAltState"
        txtAltState.Size = New System.Drawing.Size(131, 22)
        txtAltState.TabIndex = 32
        txtAltState.TextControl = "Delhi"
        txtAltState.TextGridListName = ""
        txtAltState.TextListBefore = ""
        txtAltState.TextListHeight = 114
        txtAltState.TextListLocked = CybeVia.TextListLocked.LockFalse
        txtAltState.TextListValid = CybeVia.TextListValid.ValidTrue
        '
        'txtAltEmail
        '
        txtAltEmail.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        txtAltEmail.Location = New System.Drawing.Point(549, 185)
        txtAltEmail.Margin = New System.Windows.Forms.Padding(2, 5, 2, 5)
        txtAltEmail.Name = "txtAltEmail"
        txtAltEmail.Size = New System.Drawing.Size(335, 25)
        txtAltEmail.TabIndex = 37
        txtAltEmail.TextAlign = CybeVia.TextAlign.TextAlignLeft
        txtAltEmail.TextControl = ""
        txtAltEmail.TextDecimalLen = 2
        txtAltEmail.TextListLocked = CybeVia.TextListLocked.LockFalse
        txtAltEmail.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        txtAltEmail.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        txtAltEmail.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        txtAltEmail.TextLoadType = CybeVia.TextLoadType.LowerCase
        txtAltEmail.TextLocked = CybeVia.TextLocked.LockFalse
        txtAltEmail.TextMaxLength = 80
        txtAltEmail.TextPasswordChar = Nothing
        '
        'txtAltWebSite
        '
        txtAltWebSite.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        txtAltWebSite.Location = New System.Drawing.Point(754, 210)
        txtAltWebSite.Margin = New System.Windows.Forms.Padding(5)
        txtAltWebSite.Name = "txtAltWebSite"
        txtAltWebSite.Size = New System.Drawing.Size(132, 25)
        txtAltWebSite.TabIndex = 39
        txtAltWebSite.TextAlign = CybeVia.TextAlign.TextAlignLeft
        txtAltWebSite.TextControl = ""
        txtAltWebSite.TextDecimalLen = 2
        txtAltWebSite.TextListLocked = CybeVia.TextListLocked.LockFalse
        txtAltWebSite.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        txtAltWebSite.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        txtAltWebSite.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        txtAltWebSite.TextLoadType = CybeVia.TextLoadType.LowerCase
        txtAltWebSite.TextLocked = CybeVia.TextLocked.LockFalse
        txtAltWebSite.TextMaxLength = 40
        txtAltWebSite.TextPasswordChar = Nothing
        '
        'txtStation
        '
        txtStation.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        txtStation.Location = New System.Drawing.Point(400, 250)
        txtStation.Margin = New System.Windows.Forms.Padding(4)
        txtStation.Name = "txtStation"
        txtStation.Size = New System.Drawing.Size(151, 25)
        txtStation.TabIndex = 41
        txtStation.TextAlign = CybeVia.TextAlign.TextAlignLeft
        txtStation.TextControl = ""
        txtStation.TextDecimalLen = 2
        txtStation.TextListLocked = CybeVia.TextListLocked.LockFalse
        txtStation.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        txtStation.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        txtStation.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        txtStation.TextLoadType = CybeVia.TextLoadType.ProperCase
        txtStation.TextLocked = CybeVia.TextLocked.LockFalse
        txtStation.TextMaxLength = 25
        txtStation.TextPasswordChar = Nothing
        '
        'txtCountry
        '
        txtCountry.BlockMasterType_CodeAllocate = CType(0, Long)
        txtCountry.ListBinMC_CodeAllocate = CType(201, Long)
        txtCountry.ListLoadType = CybeVia.ListLoadType.Country
        txtCountry.ListParameterGrpCode_CodeAllocate = CType(-1, Long)
        txtCountry.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        txtCountry.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        txtCountry.Location = New System.Drawing.Point(117, 135)
        txtCountry.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        txtCountry.Name = "txtCountry"
        txtCountry.Size = New System.Drawing.Size(146, 22)
        txtCountry.TabIndex = 20
        txtCountry.TextControl = "India"
        txtCountry.TextGridListName = ""
        txtCountry.TextListBefore = ""
        txtCountry.TextListHeight = 114
        txtCountry.TextListLocked = CybeVia.TextListLocked.LockFalse
        txtCountry.TextListValid = CybeVia.TextListValid.ValidTrue
        '
        'txtTeleNo
        '
        txtTeleNo.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        txtTeleNo.Location = New System.Drawing.Point(317, 135)
        txtTeleNo.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        txtTeleNo.Name = "txtTeleNo"
        txtTeleNo.Size = New System.Drawing.Size(134, 22)
        txtTeleNo.TabIndex = 21
        txtTeleNo.TextAlign = CybeVia.TextAlign.TextAlignLeft
        txtTeleNo.TextControl = ""
        txtTeleNo.TextDecimalLen = 2
        txtTeleNo.TextListLocked = CybeVia.TextListLocked.LockFalse
        txtTeleNo.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        txtTeleNo.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        txtTeleNo.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        txtTeleNo.TextLoadType = CybeVia.TextLoadType.ProperCase
        txtTeleNo.TextLocked = CybeVia.TextLocked.LockFalse
        txtTeleNo.TextMaxLength = 50
        txtTeleNo.TextPasswordChar = Nothing
        '
        'txtContactPerson
        '
        txtContactPerson.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        txtContactPerson.Location = New System.Drawing.Point(117, 160)
        txtContactPerson.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        txtContactPerson.Name = "txtContactPerson"
        txtContactPerson.Size = New System.Drawing.Size(146, 22)
        txtContactPerson.TabIndex = 22
        txtContactPerson.TextAlign = CybeVia.TextAlign.TextAlignLeft
        txtContactPerson.TextControl = ""
        txtContactPerson.TextDecimalLen = 2
        txtContactPerson.TextListLocked = CybeVia.TextListLocked.LockFalse
        txtContactPerson.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        txtContactPerson.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        txtContactPerson.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        txtContactPerson.TextLoadType = CybeVia.TextLoadType.ProperCase
        txtContactPerson.TextLocked = CybeVia.TextLocked.LockFalse
        txtContactPerson.TextMaxLength = 50
        txtContactPerson.TextPasswordChar = Nothing
        '
        'txtMob1
        '
        txtMob1.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        txtMob1.Location = New System.Drawing.Point(317, 160)
        txtMob1.Margin = New System.Windows.Forms.Padding(4)
        txtMob1.Name = "txtMob1"
        txtMob1.Size = New System.Drawing.Size(134, 22)
        txtMob1.TabIndex = 23
        txtMob1.TextAlign = CybeVia.TextAlign.TextAlignLeft
        txtMob1.TextControl = ""
        txtMob1.TextDecimalLen = 2
        txtMob1.TextListLocked = CybeVia.TextListLocked.LockFalse
        txtMob1.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        txtMob1.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        txtMob1.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        txtMob1.TextLoadType = CybeVia.TextLoadType.NormalCase
        txtMob1.TextLocked = CybeVia.TextLocked.LockFalse
        txtMob1.TextMaxLength = 50
        txtMob1.TextPasswordChar = Nothing
        '
        'txtEmail
        '
        txtEmail.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        txtEmail.Location = New System.Drawing.Point(117, 185)
        txtEmail.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        txtEmail.Name = "txtEmail"
        txtEmail.Size = New System.Drawing.Size(333, 22)
        txtEmail.TabIndex = 24
        txtEmail.TextAlign = CybeVia.TextAlign.TextAlignLeft
        txtEmail.TextControl = ""
        txtEmail.TextDecimalLen = 2
        txtEmail.TextListLocked = CybeVia.TextListLocked.LockFalse
        txtEmail.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        txtEmail.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        txtEmail.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        txtEmail.TextLoadType = CybeVia.TextLoadType.LowerCase
        txtEmail.TextLocked = CybeVia.TextLocked.LockFalse
        txtEmail.TextMaxLength = 80
        txtEmail.TextPasswordChar = Nothing
        '
        'txtWhatsappNo
        '
        txtWhatsappNo.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        txtWhatsappNo.Location = New System.Drawing.Point(117, 210)
        txtWhatsappNo.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        txtWhatsappNo.Name = "txtWhatsappNo"
        txtWhatsappNo.Size = New System.Drawing.Size(146, 22)
        txtWhatsappNo.TabIndex = 25
        txtWhatsappNo.TextAlign = CybeVia.TextAlign.TextAlignLeft
        txtWhatsappNo.TextControl = ""
        txtWhatsappNo.TextDecimalLen = 2
        txtWhatsappNo.TextListLocked = CybeVia.TextListLocked.LockFalse
        txtWhatsappNo.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        txtWhatsappNo.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        txtWhatsappNo.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        txtWhatsappNo.TextLoadType = CybeVia.TextLoadType.NormalCase
        txtWhatsappNo.TextLocked = CybeVia.TextLocked.LockFalse
        txtWhatsappNo.TextMaxLength = 40
        txtWhatsappNo.TextPasswordChar = Nothing
        '
        'txtWebSite
        '
        txtWebSite.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        txtWebSite.Location = New System.Drawing.Point(317, 210)
        txtWebSite.Margin = New System.Windows.Forms.Padding(4)
        txtWebSite.Name = "txtWebSite"
        txtWebSite.Size = New System.Drawing.Size(134, 22)
        txtWebSite.TabIndex = 26
        txtWebSite.TextAlign = CybeVia.TextAlign.TextAlignLeft
        txtWebSite.TextControl = ""
        txtWebSite.TextDecimalLen = 2
        txtWebSite.TextListLocked = CybeVia.TextListLocked.LockFalse
        txtWebSite.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        txtWebSite.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        txtWebSite.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        txtWebSite.TextLoadType = CybeVia.TextLoadType.LowerCase
        txtWebSite.TextLocked = CybeVia.TextLocked.LockFalse
        txtWebSite.TextMaxLength = 40
        txtWebSite.TextPasswordChar = Nothing
        '
        'txtAltWhatsappNo
        '
        txtAltWhatsappNo.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        txtAltWhatsappNo.Location = New System.Drawing.Point(549, 210)
        txtAltWhatsappNo.Margin = New System.Windows.Forms.Padding(2, 5, 2, 5)
        txtAltWhatsappNo.Name = "txtAltWhatsappNo"
        txtAltWhatsappNo.Size = New System.Drawing.Size(145, 25)
        txtAltWhatsappNo.TabIndex = 38
        txtAltWhatsappNo.TextAlign = CybeVia.TextAlign.TextAlignLeft
        txtAltWhatsappNo.TextControl = ""
        txtAltWhatsappNo.TextDecimalLen = 2
        txtAltWhatsappNo.TextListLocked = CybeVia.TextListLocked.LockFalse
        txtAltWhatsappNo.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        txtAltWhatsappNo.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        txtAltWhatsappNo.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        txtAltWhatsappNo.TextLoadType = CybeVia.TextLoadType.NormalCase
        txtAltWhatsappNo.TextLocked = CybeVia.TextLocked.LockFalse
        txtAltWhatsappNo.TextMaxLength = 40
        txtAltWhatsappNo.TextPasswordChar = Nothing
        '
        'txtMob2
        '
        txtMob2.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        txtMob2.Location = New System.Drawing.Point(752, 160)
        txtMob2.Margin = New System.Windows.Forms.Padding(5)
        txtMob2.Name = "txtMob2"
        txtMob2.Size = New System.Drawing.Size(133, 25)
        txtMob2.TabIndex = 36
        txtMob2.TextAlign = CybeVia.TextAlign.TextAlignLeft
        txtMob2.TextControl = ""
        txtMob2.TextDecimalLen = 2
        txtMob2.TextListLocked = CybeVia.TextListLocked.LockFalse
        txtMob2.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        txtMob2.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        txtMob2.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        txtMob2.TextLoadType = CybeVia.TextLoadType.NormalCase
        txtMob2.TextLocked = CybeVia.TextLocked.LockFalse
        txtMob2.TextMaxLength = 50
        txtMob2.TextPasswordChar = Nothing
        '
        'txtAltContactPerson
        '
        txtAltContactPerson.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        txtAltContactPerson.Location = New System.Drawing.Point(549, 160)
        txtAltContactPerson.Margin = New System.Windows.Forms.Padding(2, 5, 2, 5)
        txtAltContactPerson.Name = "txtAltContactPerson"
        txtAltContactPerson.Size = New System.Drawing.Size(145, 25)
        txtAltContactPerson.TabIndex = 35
        txtAltContactPerson.TextAlign = CybeVia.TextAlign.TextAlignLeft
        txtAltContactPerson.TextControl = ""
        txtAltContactPerson.TextDecimalLen = 2
    End Sub

End Class
