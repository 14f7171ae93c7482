Partial Class frmConfigBundleSale
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.lblClose = New System.Windows.Forms.Label()
        Me.lblTitle = New System.Windows.Forms.Label()
        Me.lblp = New System.Windows.Forms.PictureBox()
        Me.lblOpnStk = New System.Windows.Forms.Label()
        Me.lblItem = New System.Windows.Forms.Label()
        Me.lblSubQty = New System.Windows.Forms.Label()
        Me.lblAltQty = New System.Windows.Forms.Label()
        Me.lblMainQty = New System.Windows.Forms.Label()
        Me.cmdSave = New System.Windows.Forms.Button()
        Me.lblAmount = New System.Windows.Forms.Label()
        Me.lblStk = New System.Windows.Forms.Label()
        Me.lblMrp = New System.Windows.Forms.Label()
        Me.lblSalePrice1 = New System.Windows.Forms.Label()
        Me.lblSalePrice2 = New System.Windows.Forms.Label()
        Me.lblSalePrice3 = New System.Windows.Forms.Label()
        Me.lblGrdAmount = New System.Windows.Forms.Label()
        Me.lblRemarks = New System.Windows.Forms.Label()
        Me.txtRemarks = New CybeVia.KPTextBox()
        Me.txtNarration = New CybeVia.KPTextBox()
        Me.txtSalePrice3 = New CybeVia.KPTextBox()
        Me.txtSalePrice2 = New CybeVia.KPTextBox()
        Me.txtMRP = New CybeVia.KPTextBox()
        Me.txtSalePrice1 = New CybeVia.KPTextBox()
        Me.ListMaster = New CybeVia.KPListBox()
        Me.txtUnit = New CybeVia.KPListBox()
        Me.txtNumber = New CybeVia.KPTextBox()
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
        Me.PictureBox1.TabIndex = 15388
        Me.PictureBox1.TabStop = False
        '
        'lblClose
        '
        Me.lblClose.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblClose.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblClose.Location = New System.Drawing.Point(1001, 1)
        Me.lblClose.Name = "lblClose"
        Me.lblClose.Size = New System.Drawing.Size(18, 18)
        Me.lblClose.TabIndex = 15403
        Me.lblClose.Text = "X"
        Me.lblClose.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblTitle
        '
        Me.lblTitle.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.lblTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitle.ForeColor = System.Drawing.Color.White
        Me.lblTitle.Location = New System.Drawing.Point(12, 1)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(811, 18)
        Me.lblTitle.TabIndex = 15402
        Me.lblTitle.Text = "Item Wise Bundle Config"
        Me.lblTitle.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblp
        '
        Me.lblp.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.lblp.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblp.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblp.Location = New System.Drawing.Point(0, 0)
        Me.lblp.Name = "lblp"
        Me.lblp.Size = New System.Drawing.Size(1019, 21)
        Me.lblp.TabIndex = 15401
        Me.lblp.TabStop = False
        '
        'lblOpnStk
        '
        Me.lblOpnStk.BackColor = System.Drawing.SystemColors.Control
        Me.lblOpnStk.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOpnStk.ForeColor = System.Drawing.Color.Purple
        Me.lblOpnStk.Location = New System.Drawing.Point(56, 48)
        Me.lblOpnStk.Name = "lblOpnStk"
        Me.lblOpnStk.Size = New System.Drawing.Size(941, 22)
        Me.lblOpnStk.TabIndex = 15421
        Me.lblOpnStk.Text = "Main Qty : 500"
        Me.lblOpnStk.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblItem
        '
        Me.lblItem.BackColor = System.Drawing.SystemColors.Control
        Me.lblItem.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblItem.ForeColor = System.Drawing.Color.Purple
        Me.lblItem.Location = New System.Drawing.Point(55, 24)
        Me.lblItem.Name = "lblItem"
        Me.lblItem.Size = New System.Drawing.Size(943, 22)
        Me.lblItem.TabIndex = 15420
        Me.lblItem.Text = "Item : Abc ; MC : Main Store"
        Me.lblItem.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblSubQty
        '
        Me.lblSubQty.BackColor = System.Drawing.SystemColors.Control
        Me.lblSubQty.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSubQty.Location = New System.Drawing.Point(689, 337)
        Me.lblSubQty.Name = "lblSubQty"
        Me.lblSubQty.Size = New System.Drawing.Size(36, 16)
        Me.lblSubQty.TabIndex = 15436
        Me.lblSubQty.Text = "0.00"
        Me.lblSubQty.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblAltQty
        '
        Me.lblAltQty.BackColor = System.Drawing.SystemColors.Control
        Me.lblAltQty.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAltQty.Location = New System.Drawing.Point(615, 336)
        Me.lblAltQty.Name = "lblAltQty"
        Me.lblAltQty.Size = New System.Drawing.Size(36, 16)
        Me.lblAltQty.TabIndex = 15435
        Me.lblAltQty.Text = "0.00"
        Me.lblAltQty.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblMainQty
        '
        Me.lblMainQty.BackColor = System.Drawing.SystemColors.Control
        Me.lblMainQty.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMainQty.Location = New System.Drawing.Point(546, 336)
        Me.lblMainQty.Name = "lblMainQty"
        Me.lblMainQty.Size = New System.Drawing.Size(36, 16)
        Me.lblMainQty.TabIndex = 15434
        Me.lblMainQty.Text = "0.00"
        Me.lblMainQty.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cmdSave
        '
        Me.cmdSave.Location = New System.Drawing.Point(401, 369)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(75, 23)
        Me.cmdSave.TabIndex = 6
        Me.cmdSave.Text = "OK"
        Me.cmdSave.UseVisualStyleBackColor = True
        '
        'lblAmount
        '
        Me.lblAmount.BackColor = System.Drawing.SystemColors.Control
        Me.lblAmount.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAmount.Location = New System.Drawing.Point(767, 337)
        Me.lblAmount.Name = "lblAmount"
        Me.lblAmount.Size = New System.Drawing.Size(36, 16)
        Me.lblAmount.TabIndex = 15495
        Me.lblAmount.Text = "0.00"
        Me.lblAmount.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblStk
        '
        Me.lblStk.AutoSize = True
        Me.lblStk.BackColor = System.Drawing.Color.Transparent
        Me.lblStk.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblStk.ForeColor = System.Drawing.Color.Magenta
        Me.lblStk.Location = New System.Drawing.Point(1, 327)
        Me.lblStk.Name = "lblStk"
        Me.lblStk.Size = New System.Drawing.Size(138, 16)
        Me.lblStk.TabIndex = 15496
        Me.lblStk.Text = "(Cur. Balance. 0.00 Cr)"
        Me.lblStk.Visible = False
        '
        'lblMrp
        '
        Me.lblMrp.AutoSize = True
        Me.lblMrp.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMrp.Location = New System.Drawing.Point(33, 91)
        Me.lblMrp.Name = "lblMrp"
        Me.lblMrp.Size = New System.Drawing.Size(38, 16)
        Me.lblMrp.TabIndex = 15500
        Me.lblMrp.Text = "MRP"
        '
        'lblSalePrice1
        '
        Me.lblSalePrice1.AutoSize = True
        Me.lblSalePrice1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSalePrice1.Location = New System.Drawing.Point(180, 91)
        Me.lblSalePrice1.Name = "lblSalePrice1"
        Me.lblSalePrice1.Size = New System.Drawing.Size(77, 16)
        Me.lblSalePrice1.TabIndex = 15499
        Me.lblSalePrice1.Text = "Sales Price"
        '
        'lblSalePrice2
        '
        Me.lblSalePrice2.AutoSize = True
        Me.lblSalePrice2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSalePrice2.Location = New System.Drawing.Point(370, 91)
        Me.lblSalePrice2.Name = "lblSalePrice2"
        Me.lblSalePrice2.Size = New System.Drawing.Size(77, 16)
        Me.lblSalePrice2.TabIndex = 15502
        Me.lblSalePrice2.Text = "Sales Price"
        '
        'lblSalePrice3
        '
        Me.lblSalePrice3.AutoSize = True
        Me.lblSalePrice3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSalePrice3.Location = New System.Drawing.Point(574, 91)
        Me.lblSalePrice3.Name = "lblSalePrice3"
        Me.lblSalePrice3.Size = New System.Drawing.Size(77, 16)
        Me.lblSalePrice3.TabIndex = 15504
        Me.lblSalePrice3.Text = "Sales Price"
        '
        'lblGrdAmount
        '
        Me.lblGrdAmount.BackColor = System.Drawing.SystemColors.Control
        Me.lblGrdAmount.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblGrdAmount.Location = New System.Drawing.Point(826, 337)
        Me.lblGrdAmount.Name = "lblGrdAmount"
        Me.lblGrdAmount.Size = New System.Drawing.Size(36, 16)
        Me.lblGrdAmount.TabIndex = 15506
        Me.lblGrdAmount.Text = "0.00"
        Me.lblGrdAmount.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblRemarks
        '
        Me.lblRemarks.AutoSize = True
        Me.lblRemarks.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRemarks.Location = New System.Drawing.Point(767, 91)
        Me.lblRemarks.Name = "lblRemarks"
        Me.lblRemarks.Size = New System.Drawing.Size(63, 16)
        Me.lblRemarks.TabIndex = 15508
        Me.lblRemarks.Text = "Remarks"
        '
        'txtRemarks
        '
        Me.txtRemarks.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtRemarks.Location = New System.Drawing.Point(829, 88)
        Me.txtRemarks.Name = "txtRemarks"
        Me.txtRemarks.Size = New System.Drawing.Size(165, 22)
        Me.txtRemarks.TabIndex = 4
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
        'txtNarration
        '
        Me.txtNarration.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtNarration.Location = New System.Drawing.Point(618, 176)
        Me.txtNarration.Name = "txtNarration"
        Me.txtNarration.Size = New System.Drawing.Size(143, 22)
        Me.txtNarration.TabIndex = 15505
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
        'txtSalePrice3
        '
        Me.txtSalePrice3.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtSalePrice3.Location = New System.Drawing.Point(657, 88)
        Me.txtSalePrice3.Name = "txtSalePrice3"
        Me.txtSalePrice3.Size = New System.Drawing.Size(94, 22)
        Me.txtSalePrice3.TabIndex = 3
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
        'txtSalePrice2
        '
        Me.txtSalePrice2.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtSalePrice2.Location = New System.Drawing.Point(453, 89)
        Me.txtSalePrice2.Name = "txtSalePrice2"
        Me.txtSalePrice2.Size = New System.Drawing.Size(94, 22)
        Me.txtSalePrice2.TabIndex = 2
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
        'txtMRP
        '
        Me.txtMRP.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtMRP.Location = New System.Drawing.Point(77, 88)
        Me.txtMRP.Name = "txtMRP"
        Me.txtMRP.Size = New System.Drawing.Size(94, 22)
        Me.txtMRP.TabIndex = 0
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
        Me.txtSalePrice1.Location = New System.Drawing.Point(263, 88)
        Me.txtSalePrice1.Name = "txtSalePrice1"
        Me.txtSalePrice1.Size = New System.Drawing.Size(94, 22)
        Me.txtSalePrice1.TabIndex = 1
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
        'ListMaster
        '
        Me.ListMaster.BlockMasterType_CodeAllocate = CType(0, Long)
        Me.ListMaster.ListBinMC_CodeAllocate = CType(201, Long)
        Me.ListMaster.ListLoadType = CybeVia.ListLoadType.ItemBundle
        Me.ListMaster.ListParameterGrpCode_CodeAllocate = CType(-1, Long)
        Me.ListMaster.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.ListMaster.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.ListMaster.Location = New System.Drawing.Point(183, 162)
        Me.ListMaster.Name = "ListMaster"
        Me.ListMaster.Size = New System.Drawing.Size(153, 23)
        Me.ListMaster.TabIndex = 15437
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
        Me.txtUnit.BlockMasterType_CodeAllocate = CType(0, Long)
        Me.txtUnit.ListBinMC_CodeAllocate = CType(201, Long)
        Me.txtUnit.ListLoadType = CybeVia.ListLoadType.Unit
        Me.txtUnit.ListParameterGrpCode_CodeAllocate = CType(-1, Long)
        Me.txtUnit.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.txtUnit.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.txtUnit.Location = New System.Drawing.Point(373, 204)
        Me.txtUnit.Name = "txtUnit"
        Me.txtUnit.Size = New System.Drawing.Size(209, 24)
        Me.txtUnit.TabIndex = 0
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
        Me.txtNumber.Location = New System.Drawing.Point(371, 176)
        Me.txtNumber.Name = "txtNumber"
        Me.txtNumber.Size = New System.Drawing.Size(143, 22)
        Me.txtNumber.TabIndex = 0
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
        'KpGridW1
        '
        Me.KpGridW1.BackColor = System.Drawing.Color.Transparent
        Me.KpGridW1.Location = New System.Drawing.Point(6, 127)
        Me.KpGridW1.Name = "KpGridW1"
        Me.KpGridW1.Size = New System.Drawing.Size(996, 194)
        Me.KpGridW1.TabIndex = 5
        '
        'frmConfigBundleSale
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1019, 404)
        Me.Controls.Add(Me.txtRemarks)
        Me.Controls.Add(Me.lblRemarks)
        Me.Controls.Add(Me.lblGrdAmount)
        Me.Controls.Add(Me.txtNarration)
        Me.Controls.Add(Me.txtSalePrice3)
        Me.Controls.Add(Me.lblSalePrice3)
        Me.Controls.Add(Me.txtSalePrice2)
        Me.Controls.Add(Me.lblSalePrice2)
        Me.Controls.Add(Me.txtMRP)
        Me.Controls.Add(Me.txtSalePrice1)
        Me.Controls.Add(Me.lblMrp)
        Me.Controls.Add(Me.lblSalePrice1)
        Me.Controls.Add(Me.lblStk)
        Me.Controls.Add(Me.lblAmount)
        Me.Controls.Add(Me.ListMaster)
        Me.Controls.Add(Me.txtUnit)
        Me.Controls.Add(Me.txtNumber)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.lblSubQty)
        Me.Controls.Add(Me.lblAltQty)
        Me.Controls.Add(Me.lblMainQty)
        Me.Controls.Add(Me.KpGridW1)
        Me.Controls.Add(Me.lblOpnStk)
        Me.Controls.Add(Me.lblItem)
        Me.Controls.Add(Me.lblClose)
        Me.Controls.Add(Me.lblTitle)
        Me.Controls.Add(Me.lblp)
        Me.Controls.Add(Me.PictureBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.KeyPreview = True
        Me.Name = "frmConfigBundleSale"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "frmConfigBundle"
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblp, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
