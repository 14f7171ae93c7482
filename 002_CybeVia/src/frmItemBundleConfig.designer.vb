Partial Class frmItemBundleConfig
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.lblp = New System.Windows.Forms.PictureBox()
        Me.lblTitle = New System.Windows.Forms.Label()
        Me.lblClose = New System.Windows.Forms.Label()
        Me.txtRemarks = New CybeVia.KPTextBox()
        Me.lblRemarks = New System.Windows.Forms.Label()
        Me.txtSalePrice3 = New CybeVia.KPTextBox()
        Me.lblSalePrice3 = New System.Windows.Forms.Label()
        Me.txtSalePrice2 = New CybeVia.KPTextBox()
        Me.lblSalePrice2 = New System.Windows.Forms.Label()
        Me.txtMRP = New CybeVia.KPTextBox()
        Me.txtSalePrice1 = New CybeVia.KPTextBox()
        Me.lblMrp = New System.Windows.Forms.Label()
        Me.lblSalePrice1 = New System.Windows.Forms.Label()
        Me.lblOpnStk = New System.Windows.Forms.Label()
        Me.lblItem = New System.Windows.Forms.Label()
        Me.lblGrdAmount = New System.Windows.Forms.Label()
        Me.txtNarration = New CybeVia.KPTextBox()
        Me.lblAmount = New System.Windows.Forms.Label()
        Me.ListMaster = New CybeVia.KPListBox()
        Me.txtUnit = New CybeVia.KPListBox()
        Me.txtNumber = New CybeVia.KPTextBox()
        Me.cmdSave = New System.Windows.Forms.Button()
        Me.lblSubQty = New System.Windows.Forms.Label()
        Me.lblAltQty = New System.Windows.Forms.Label()
        Me.lblMainQty = New System.Windows.Forms.Label()
        Me.KpGridW1 = New CybeVia.KPGridW()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblp, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'PictureBox1
        '
        Me.PictureBox1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PictureBox1.Location = New System.Drawing.Point(0, 0)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(1019, 404)
        Me.PictureBox1.TabIndex = 15389
        Me.PictureBox1.TabStop = False
        '
        'lblp
        '
        Me.lblp.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.lblp.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblp.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblp.Location = New System.Drawing.Point(0, 0)
        Me.lblp.Name = "lblp"
        Me.lblp.Size = New System.Drawing.Size(1019, 21)
        Me.lblp.TabIndex = 15402
        Me.lblp.TabStop = False
        '
        'lblTitle
        '
        Me.lblTitle.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.lblTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitle.ForeColor = System.Drawing.Color.White
        Me.lblTitle.Location = New System.Drawing.Point(3, 1)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(811, 18)
        Me.lblTitle.TabIndex = 15403
        Me.lblTitle.Text = "Item Wise Bundle Config"
        Me.lblTitle.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblClose
        '
        Me.lblClose.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblClose.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblClose.Location = New System.Drawing.Point(977, 2)
        Me.lblClose.Name = "lblClose"
        Me.lblClose.Size = New System.Drawing.Size(18, 18)
        Me.lblClose.TabIndex = 15404
        Me.lblClose.Text = "X"
        Me.lblClose.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtRemarks
        '
        Me.txtRemarks.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtRemarks.Location = New System.Drawing.Point(806, 88)
        Me.txtRemarks.Name = "txtRemarks"
        Me.txtRemarks.Size = New System.Drawing.Size(165, 22)
        Me.txtRemarks.TabIndex = 15513
        Me.txtRemarks.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtRemarks.TextControl = ""
        Me.txtRemarks.TextDecimalLen = 2
        Me.txtRemarks.TextFromGrid = CybeVia.TextFromGrid.NormalText
        Me.txtRemarks.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtRemarks.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtRemarks.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtRemarks.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtRemarks.TextLoadType = CybeVia.TextLoadType.NormalCase
        Me.txtRemarks.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtRemarks.TextMaxLength = 0
        Me.txtRemarks.TextPasswordChar = Nothing
        '
        'lblRemarks
        '
        Me.lblRemarks.AutoSize = True
        Me.lblRemarks.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRemarks.Location = New System.Drawing.Point(744, 91)
        Me.lblRemarks.Name = "lblRemarks"
        Me.lblRemarks.Size = New System.Drawing.Size(63, 16)
        Me.lblRemarks.TabIndex = 15520
        Me.lblRemarks.Text = "Remarks"
        '
        'txtSalePrice3
        '
        Me.txtSalePrice3.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtSalePrice3.Location = New System.Drawing.Point(634, 88)
        Me.txtSalePrice3.Name = "txtSalePrice3"
        Me.txtSalePrice3.Size = New System.Drawing.Size(94, 22)
        Me.txtSalePrice3.TabIndex = 15512
        Me.txtSalePrice3.TextAlign = CybeVia.TextAlign.TextAlignRight
        Me.txtSalePrice3.TextControl = "0.00"
        Me.txtSalePrice3.TextDecimalLen = 2
        Me.txtSalePrice3.TextFromGrid = CybeVia.TextFromGrid.NormalText
        Me.txtSalePrice3.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtSalePrice3.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtSalePrice3.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtSalePrice3.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtSalePrice3.TextLoadType = CybeVia.TextLoadType.NumbericDeci
        Me.txtSalePrice3.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtSalePrice3.TextMaxLength = 0
        Me.txtSalePrice3.TextPasswordChar = Nothing
        '
        'lblSalePrice3
        '
        Me.lblSalePrice3.AutoSize = True
        Me.lblSalePrice3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSalePrice3.Location = New System.Drawing.Point(551, 91)
        Me.lblSalePrice3.Name = "lblSalePrice3"
        Me.lblSalePrice3.Size = New System.Drawing.Size(77, 16)
        Me.lblSalePrice3.TabIndex = 15519
        Me.lblSalePrice3.Text = "Sales Price"
        '
        'txtSalePrice2
        '
        Me.txtSalePrice2.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtSalePrice2.Location = New System.Drawing.Point(430, 89)
        Me.txtSalePrice2.Name = "txtSalePrice2"
        Me.txtSalePrice2.Size = New System.Drawing.Size(94, 22)
        Me.txtSalePrice2.TabIndex = 15511
        Me.txtSalePrice2.TextAlign = CybeVia.TextAlign.TextAlignRight
        Me.txtSalePrice2.TextControl = "0.00"
        Me.txtSalePrice2.TextDecimalLen = 2
        Me.txtSalePrice2.TextFromGrid = CybeVia.TextFromGrid.NormalText
        Me.txtSalePrice2.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtSalePrice2.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtSalePrice2.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtSalePrice2.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtSalePrice2.TextLoadType = CybeVia.TextLoadType.NumbericDeci
        Me.txtSalePrice2.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtSalePrice2.TextMaxLength = 0
        Me.txtSalePrice2.TextPasswordChar = Nothing
        '
        'lblSalePrice2
        '
        Me.lblSalePrice2.AutoSize = True
        Me.lblSalePrice2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSalePrice2.Location = New System.Drawing.Point(347, 91)
        Me.lblSalePrice2.Name = "lblSalePrice2"
        Me.lblSalePrice2.Size = New System.Drawing.Size(77, 16)
        Me.lblSalePrice2.TabIndex = 15518
        Me.lblSalePrice2.Text = "Sales Price"
        '
        'txtMRP
        '
        Me.txtMRP.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtMRP.Location = New System.Drawing.Point(54, 88)
        Me.txtMRP.Name = "txtMRP"
        Me.txtMRP.Size = New System.Drawing.Size(94, 22)
        Me.txtMRP.TabIndex = 15509
        Me.txtMRP.TextAlign = CybeVia.TextAlign.TextAlignRight
        Me.txtMRP.TextControl = "0.00"
        Me.txtMRP.TextDecimalLen = 2
        Me.txtMRP.TextFromGrid = CybeVia.TextFromGrid.NormalText
        Me.txtMRP.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtMRP.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtMRP.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtMRP.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtMRP.TextLoadType = CybeVia.TextLoadType.NumbericDeci
        Me.txtMRP.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtMRP.TextMaxLength = 0
        Me.txtMRP.TextPasswordChar = Nothing
        '
        'txtSalePrice1
        '
        Me.txtSalePrice1.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtSalePrice1.Location = New System.Drawing.Point(240, 88)
        Me.txtSalePrice1.Name = "txtSalePrice1"
        Me.txtSalePrice1.Size = New System.Drawing.Size(94, 22)
        Me.txtSalePrice1.TabIndex = 15510
        Me.txtSalePrice1.TextAlign = CybeVia.TextAlign.TextAlignRight
        Me.txtSalePrice1.TextControl = "0.00"
        Me.txtSalePrice1.TextDecimalLen = 2
        Me.txtSalePrice1.TextFromGrid = CybeVia.TextFromGrid.NormalText
        Me.txtSalePrice1.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtSalePrice1.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtSalePrice1.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtSalePrice1.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtSalePrice1.TextLoadType = CybeVia.TextLoadType.NumbericDeci
        Me.txtSalePrice1.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtSalePrice1.TextMaxLength = 0
        Me.txtSalePrice1.TextPasswordChar = Nothing
        '
        'lblMrp
        '
        Me.lblMrp.AutoSize = True
        Me.lblMrp.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMrp.Location = New System.Drawing.Point(10, 91)
        Me.lblMrp.Name = "lblMrp"
        Me.lblMrp.Size = New System.Drawing.Size(38, 16)
        Me.lblMrp.TabIndex = 15517
        Me.lblMrp.Text = "MRP"
        '
        'lblSalePrice1
        '
        Me.lblSalePrice1.AutoSize = True
        Me.lblSalePrice1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSalePrice1.Location = New System.Drawing.Point(157, 91)
        Me.lblSalePrice1.Name = "lblSalePrice1"
        Me.lblSalePrice1.Size = New System.Drawing.Size(77, 16)
        Me.lblSalePrice1.TabIndex = 15516
        Me.lblSalePrice1.Text = "Sales Price"
        '
        'lblOpnStk
        '
        Me.lblOpnStk.BackColor = System.Drawing.SystemColors.Control
        Me.lblOpnStk.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOpnStk.ForeColor = System.Drawing.Color.Purple
        Me.lblOpnStk.Location = New System.Drawing.Point(33, 48)
        Me.lblOpnStk.Name = "lblOpnStk"
        Me.lblOpnStk.Size = New System.Drawing.Size(941, 22)
        Me.lblOpnStk.TabIndex = 15515
        Me.lblOpnStk.Text = "Main Qty : 500"
        Me.lblOpnStk.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblItem
        '
        Me.lblItem.BackColor = System.Drawing.SystemColors.Control
        Me.lblItem.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblItem.ForeColor = System.Drawing.Color.Purple
        Me.lblItem.Location = New System.Drawing.Point(32, 24)
        Me.lblItem.Name = "lblItem"
        Me.lblItem.Size = New System.Drawing.Size(943, 22)
        Me.lblItem.TabIndex = 15514
        Me.lblItem.Text = "Item : Abc ; MC : Main Store"
        Me.lblItem.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblGrdAmount
        '
        Me.lblGrdAmount.BackColor = System.Drawing.SystemColors.Control
        Me.lblGrdAmount.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblGrdAmount.Location = New System.Drawing.Point(832, 330)
        Me.lblGrdAmount.Name = "lblGrdAmount"
        Me.lblGrdAmount.Size = New System.Drawing.Size(36, 16)
        Me.lblGrdAmount.TabIndex = 15531
        Me.lblGrdAmount.Text = "0.00"
        Me.lblGrdAmount.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtNarration
        '
        Me.txtNarration.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtNarration.Location = New System.Drawing.Point(624, 169)
        Me.txtNarration.Name = "txtNarration"
        Me.txtNarration.Size = New System.Drawing.Size(143, 22)
        Me.txtNarration.TabIndex = 15530
        Me.txtNarration.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtNarration.TextControl = ""
        Me.txtNarration.TextDecimalLen = 2
        Me.txtNarration.TextFromGrid = CybeVia.TextFromGrid.GridText
        Me.txtNarration.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtNarration.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtNarration.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtNarration.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtNarration.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtNarration.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtNarration.TextMaxLength = 0
        Me.txtNarration.TextPasswordChar = Nothing
        Me.txtNarration.Visible = False
        '
        'lblAmount
        '
        Me.lblAmount.BackColor = System.Drawing.SystemColors.Control
        Me.lblAmount.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAmount.Location = New System.Drawing.Point(773, 330)
        Me.lblAmount.Name = "lblAmount"
        Me.lblAmount.Size = New System.Drawing.Size(36, 16)
        Me.lblAmount.TabIndex = 15529
        Me.lblAmount.Text = "0.00"
        Me.lblAmount.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'ListMaster
        '
        Me.ListMaster.BlockMasterType_CodeAllocate = 0
        Me.ListMaster.ListBinMC_CodeAllocate = 201
        Me.ListMaster.ListLoadType = CybeVia.ListLoadType.ItemBundle
        Me.ListMaster.ListParameterGrpCode_CodeAllocate = -1
        Me.ListMaster.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.ListMaster.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.ListMaster.Location = New System.Drawing.Point(189, 155)
        Me.ListMaster.Name = "ListMaster"
        Me.ListMaster.Size = New System.Drawing.Size(153, 23)
        Me.ListMaster.TabIndex = 15528
        Me.ListMaster.TextControl = ""
        Me.ListMaster.TextGridListName = ""
        Me.ListMaster.TextListBefore = ""
        Me.ListMaster.TextListHeight = 114
        Me.ListMaster.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.ListMaster.TextListValid = CybeVia.TextListValid.ValidTrue
        Me.ListMaster.Visible = False
        '
        'txtUnit
        '
        Me.txtUnit.BlockMasterType_CodeAllocate = 0
        Me.txtUnit.ListBinMC_CodeAllocate = 201
        Me.txtUnit.ListLoadType = CybeVia.ListLoadType.Unit
        Me.txtUnit.ListParameterGrpCode_CodeAllocate = -1
        Me.txtUnit.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.txtUnit.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.txtUnit.Location = New System.Drawing.Point(379, 197)
        Me.txtUnit.Name = "txtUnit"
        Me.txtUnit.Size = New System.Drawing.Size(209, 24)
        Me.txtUnit.TabIndex = 15521
        Me.txtUnit.TextControl = ""
        Me.txtUnit.TextGridListName = ""
        Me.txtUnit.TextListBefore = ""
        Me.txtUnit.TextListHeight = 114
        Me.txtUnit.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtUnit.TextListValid = CybeVia.TextListValid.ValidTrue
        Me.txtUnit.Visible = False
        '
        'txtNumber
        '
        Me.txtNumber.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtNumber.Location = New System.Drawing.Point(377, 169)
        Me.txtNumber.Name = "txtNumber"
        Me.txtNumber.Size = New System.Drawing.Size(143, 22)
        Me.txtNumber.TabIndex = 15522
        Me.txtNumber.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtNumber.TextControl = ""
        Me.txtNumber.TextDecimalLen = 2
        Me.txtNumber.TextFromGrid = CybeVia.TextFromGrid.GridText
        Me.txtNumber.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtNumber.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtNumber.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtNumber.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtNumber.TextLoadType = CybeVia.TextLoadType.NumbericDeci
        Me.txtNumber.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtNumber.TextMaxLength = 0
        Me.txtNumber.TextPasswordChar = Nothing
        Me.txtNumber.Visible = False
        '
        'cmdSave
        '
        Me.cmdSave.Location = New System.Drawing.Point(407, 362)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(75, 23)
        Me.cmdSave.TabIndex = 15524
        Me.cmdSave.Text = "OK"
        Me.cmdSave.UseVisualStyleBackColor = True
        '
        'lblSubQty
        '
        Me.lblSubQty.BackColor = System.Drawing.SystemColors.Control
        Me.lblSubQty.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSubQty.Location = New System.Drawing.Point(695, 330)
        Me.lblSubQty.Name = "lblSubQty"
        Me.lblSubQty.Size = New System.Drawing.Size(36, 16)
        Me.lblSubQty.TabIndex = 15527
        Me.lblSubQty.Text = "0.00"
        Me.lblSubQty.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblAltQty
        '
        Me.lblAltQty.BackColor = System.Drawing.SystemColors.Control
        Me.lblAltQty.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAltQty.Location = New System.Drawing.Point(621, 329)
        Me.lblAltQty.Name = "lblAltQty"
        Me.lblAltQty.Size = New System.Drawing.Size(36, 16)
        Me.lblAltQty.TabIndex = 15526
        Me.lblAltQty.Text = "0.00"
        Me.lblAltQty.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblMainQty
        '
        Me.lblMainQty.BackColor = System.Drawing.SystemColors.Control
        Me.lblMainQty.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMainQty.Location = New System.Drawing.Point(552, 329)
        Me.lblMainQty.Name = "lblMainQty"
        Me.lblMainQty.Size = New System.Drawing.Size(36, 16)
        Me.lblMainQty.TabIndex = 15525
        Me.lblMainQty.Text = "0.00"
        Me.lblMainQty.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'KpGridW1
        '
        Me.KpGridW1.BackColor = System.Drawing.Color.Transparent
        Me.KpGridW1.Location = New System.Drawing.Point(12, 120)
        Me.KpGridW1.Name = "KpGridW1"
        Me.KpGridW1.Size = New System.Drawing.Size(996, 194)
        Me.KpGridW1.TabIndex = 15523
        '
        'frmItemBundleConfig
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1019, 404)
        Me.Controls.Add(Me.lblGrdAmount)
        Me.Controls.Add(Me.txtNarration)
        Me.Controls.Add(Me.lblAmount)
        Me.Controls.Add(Me.ListMaster)
        Me.Controls.Add(Me.txtUnit)
        Me.Controls.Add(Me.txtNumber)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.lblSubQty)
        Me.Controls.Add(Me.lblAltQty)
        Me.Controls.Add(Me.lblMainQty)
        Me.Controls.Add(Me.KpGridW1)
        Me.Controls.Add(Me.txtRemarks)
        Me.Controls.Add(Me.lblRemarks)
        Me.Controls.Add(Me.txtSalePrice3)
        Me.Controls.Add(Me.lblSalePrice3)
        Me.Controls.Add(Me.txtSalePrice2)
        Me.Controls.Add(Me.lblSalePrice2)
        Me.Controls.Add(Me.txtMRP)
        Me.Controls.Add(Me.txtSalePrice1)
        Me.Controls.Add(Me.lblMrp)
        Me.Controls.Add(Me.lblSalePrice1)
        Me.Controls.Add(Me.lblOpnStk)
        Me.Controls.Add(Me.lblItem)
        Me.Controls.Add(Me.lblClose)
        Me.Controls.Add(Me.lblTitle)
        Me.Controls.Add(Me.lblp)
        Me.Controls.Add(Me.PictureBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.KeyPreview = True
        Me.Name = "frmItemBundleConfig"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "frmItemBundleConfig"
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblp, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents lblp As System.Windows.Forms.PictureBox
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents lblClose As System.Windows.Forms.Label
    Friend WithEvents txtRemarks As KPTextBox
    Friend WithEvents lblRemarks As Label
    Friend WithEvents txtSalePrice3 As KPTextBox
End Class
