Partial Class frmItemParamColmner
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.cmdQuit = New System.Windows.Forms.Button()
        Me.lblOpnStk = New System.Windows.Forms.Label()
        Me.lblItem = New System.Windows.Forms.Label()
        Me.lblp = New System.Windows.Forms.PictureBox()
        Me.PictureBottom = New System.Windows.Forms.PictureBox()
        Me.cmdSave = New System.Windows.Forms.Button()
        Me.lblBottom = New System.Windows.Forms.Label()
        Me.lblTitle = New System.Windows.Forms.Label()
        Me.lblClose = New System.Windows.Forms.Label()
        Me.KpGridW1 = New KPGridW()
        Me.txtDate = New KPText()
        Me.txtName = New KPTextBox()
        Me.txtLotNarration = New KPTextBox()
        Me.txtDate2 = New KPTextBox()
        Me.ListSupplier = New KPListBox()
        Me.txtParaOpen = New KPTextBox()
        Me.txtParaPredifine = New KPListBox()
        Me.txtNumber = New KPTextBox()
        Me.lblAmount = New System.Windows.Forms.Label()
        Me.lblSubQty = New System.Windows.Forms.Label()
        Me.lblAltQty = New System.Windows.Forms.Label()
        Me.lblMainQty = New System.Windows.Forms.Label()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblp, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBottom, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'PictureBox1
        '
        Me.PictureBox1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PictureBox1.Location = New System.Drawing.Point(0, 0)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(933, 382)
        Me.PictureBox1.TabIndex = 15408
        Me.PictureBox1.TabStop = False
        '
        'cmdQuit
        '
        Me.cmdQuit.Location = New System.Drawing.Point(459, 334)
        Me.cmdQuit.Name = "cmdQuit"
        Me.cmdQuit.Size = New System.Drawing.Size(94, 25)
        Me.cmdQuit.TabIndex = 15410
        Me.cmdQuit.Text = "Quit"
        Me.cmdQuit.UseVisualStyleBackColor = True
        '
        'lblOpnStk
        '
        Me.lblOpnStk.BackColor = System.Drawing.SystemColors.Control
        Me.lblOpnStk.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOpnStk.ForeColor = System.Drawing.Color.Purple
        Me.lblOpnStk.Location = New System.Drawing.Point(5, 49)
        Me.lblOpnStk.Name = "lblOpnStk"
        Me.lblOpnStk.Size = New System.Drawing.Size(915, 22)
        Me.lblOpnStk.TabIndex = 15473
        Me.lblOpnStk.Text = "Main Qty : 500"
        Me.lblOpnStk.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblItem
        '
        Me.lblItem.BackColor = System.Drawing.SystemColors.Control
        Me.lblItem.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblItem.ForeColor = System.Drawing.Color.Purple
        Me.lblItem.Location = New System.Drawing.Point(4, 25)
        Me.lblItem.Name = "lblItem"
        Me.lblItem.Size = New System.Drawing.Size(917, 22)
        Me.lblItem.TabIndex = 15472
        Me.lblItem.Text = "Item : Abc ; MC : Main Store"
        Me.lblItem.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblp
        '
        Me.lblp.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.lblp.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblp.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblp.Location = New System.Drawing.Point(0, 0)
        Me.lblp.Name = "lblp"
        Me.lblp.Size = New System.Drawing.Size(933, 21)
        Me.lblp.TabIndex = 15474
        Me.lblp.TabStop = False
        '
        'PictureBottom
        '
        Me.PictureBottom.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.PictureBottom.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.PictureBottom.Location = New System.Drawing.Point(0, 361)
        Me.PictureBottom.Name = "PictureBottom"
        Me.PictureBottom.Size = New System.Drawing.Size(933, 21)
        Me.PictureBottom.TabIndex = 15475
        Me.PictureBottom.TabStop = False
        '
        'cmdSave
        '
        Me.cmdSave.Location = New System.Drawing.Point(360, 336)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(93, 23)
        Me.cmdSave.TabIndex = 15478
        Me.cmdSave.Text = "OK"
        Me.cmdSave.UseVisualStyleBackColor = True
        '
        'lblBottom
        '
        Me.lblBottom.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.lblBottom.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBottom.ForeColor = System.Drawing.Color.White
        Me.lblBottom.Location = New System.Drawing.Point(3, 362)
        Me.lblBottom.Name = "lblBottom"
        Me.lblBottom.Size = New System.Drawing.Size(923, 19)
        Me.lblBottom.TabIndex = 15479
        Me.lblBottom.Text = "Esc==> Quit     F2==> Save"
        Me.lblBottom.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblTitle
        '
        Me.lblTitle.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.lblTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitle.ForeColor = System.Drawing.Color.White
        Me.lblTitle.Location = New System.Drawing.Point(3, 2)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(899, 18)
        Me.lblTitle.TabIndex = 15480
        Me.lblTitle.Text = "Parameter Configuration"
        Me.lblTitle.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblClose
        '
        Me.lblClose.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblClose.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblClose.Location = New System.Drawing.Point(891, 2)
        Me.lblClose.Name = "lblClose"
        Me.lblClose.Size = New System.Drawing.Size(18, 18)
        Me.lblClose.TabIndex = 15481
        Me.lblClose.Text = "X"
        Me.lblClose.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'KpGridW1
        '
        Me.KpGridW1.BackColor = System.Drawing.Color.Transparent
        Me.KpGridW1.Location = New System.Drawing.Point(15, 78)
        Me.KpGridW1.Name = "KpGridW1"
        Me.KpGridW1.Size = New System.Drawing.Size(906, 239)
        Me.KpGridW1.TabIndex = 15409
        '
        'txtDate
        '
        Me.txtDate.Location = New System.Drawing.Point(509, 114)
        Me.txtDate.Name = "txtDate"
        Me.txtDate.Size = New System.Drawing.Size(141, 24)
        Me.txtDate.TabIndex = 15509
        Me.txtDate.TextAlign = TextEAlign.TextAlignLeft
        Me.txtDate.TextControl = "01-04-2020"
        Me.txtDate.TextDateBefore = New Date(2020, 4, 1, 0, 0, 0, 0)
        Me.txtDate.TextDateDemo = New Date(2021, 4, 10, 11, 59, 1, 364)
        Me.txtDate.TextDateEnd = New Date(2099, 4, 1, 0, 0, 0, 0)
        Me.txtDate.TextDateStart = New Date(1947, 8, 15, 0, 0, 0, 0)
        Me.txtDate.TextDrCrBefore = "D"
        Me.txtDate.TextEDecimalLen = 2
        Me.txtDate.TextELoadNumericType = TextELoadNumericType.NumericQty
        Me.txtDate.TextELoadType = TextELoadType.DateText
        Me.txtDate.TextLoadDateFormat = TextELoadDateFormat.DateDDMMYYYY
        Me.txtDate.TextLoadDateType = TextELoadDateType.DateAnyYear
        Me.txtDate.TextLocked = TextELocked.LockFalse
        Me.txtDate.TextYesNoBefore = "Y"
        Me.txtDate.Visible = False
        '
        'txtName
        '
        Me.txtName.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtName.Location = New System.Drawing.Point(251, 116)
        Me.txtName.Name = "txtName"
        Me.txtName.Size = New System.Drawing.Size(143, 22)
        Me.txtName.TabIndex = 15508
        Me.txtName.TextAlign = TextAlign.TextAlignLeft
        Me.txtName.TextControl = ""
        Me.txtName.TextDecimalLen = 2
        Me.txtName.TextFromGrid = TextFromGrid.GridText
        Me.txtName.TextListLocked = TextListLocked.LockFalse
        Me.txtName.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtName.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtName.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.txtName.TextLoadType = TextLoadType.ProperCase
        Me.txtName.TextLocked = TextLocked.LockFalse
        Me.txtName.TextMaxLength = 40
        Me.txtName.TextPasswordChar = Nothing
        Me.txtName.Visible = False
        '
        'txtLotNarration
        '
        Me.txtLotNarration.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtLotNarration.Location = New System.Drawing.Point(539, 188)
        Me.txtLotNarration.Name = "txtLotNarration"
        Me.txtLotNarration.Size = New System.Drawing.Size(143, 22)
        Me.txtLotNarration.TabIndex = 15507
        Me.txtLotNarration.TextAlign = TextAlign.TextAlignLeft
        Me.txtLotNarration.TextControl = ""
        Me.txtLotNarration.TextDecimalLen = 2
        Me.txtLotNarration.TextFromGrid = TextFromGrid.GridText
        Me.txtLotNarration.TextListLocked = TextListLocked.LockFalse
        Me.txtLotNarration.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtLotNarration.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtLotNarration.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.txtLotNarration.TextLoadType = TextLoadType.ProperCase
        Me.txtLotNarration.TextLocked = TextLocked.LockFalse
        Me.txtLotNarration.TextMaxLength = 0
        Me.txtLotNarration.TextPasswordChar = Nothing
        Me.txtLotNarration.Visible = False
        '
        'txtDate2
        '
        Me.txtDate2.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtDate2.Location = New System.Drawing.Point(270, 144)
        Me.txtDate2.Name = "txtDate2"
        Me.txtDate2.Size = New System.Drawing.Size(153, 22)
        Me.txtDate2.TabIndex = 15506
        Me.txtDate2.TextAlign = TextAlign.TextAlignLeft
        Me.txtDate2.TextControl = "22-07-2019"
        Me.txtDate2.TextDecimalLen = 2
        Me.txtDate2.TextFromGrid = TextFromGrid.GridText
        Me.txtDate2.TextListLocked = TextListLocked.LockFalse
        Me.txtDate2.TextLoadDateFinYear = TextLoadDateFinYear.DateAnyYear
        Me.txtDate2.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtDate2.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.txtDate2.TextLoadType = TextLoadType.DateText
        Me.txtDate2.TextLocked = TextLocked.LockFalse
        Me.txtDate2.TextMaxLength = 20
        Me.txtDate2.TextPasswordChar = Nothing
        Me.txtDate2.Visible = False
        '
        'ListSupplier
        '
        Me.ListSupplier.BlockMasterType_CodeAllocate = CType(0, Long)
        Me.ListSupplier.ListBinMC_CodeAllocate = CType(201, Long)
        Me.ListSupplier.ListLoadType = ListLoadType.AccountSalePurchase
        Me.ListSupplier.ListParameterGrpCode_CodeAllocate = CType(-1, Long)
        Me.ListSupplier.ListTextCategoryType = TextCategoryType.Category1
        Me.ListSupplier.ListTextSeriesType = TextSeriesType.AllSeries
        Me.ListSupplier.Location = New System.Drawing.Point(314, 245)
        Me.ListSupplier.Name = "ListSupplier"
        Me.ListSupplier.Size = New System.Drawing.Size(153, 23)
        Me.ListSupplier.TabIndex = 15505
        Me.ListSupplier.TextControl = ""
        Me.ListSupplier.TextGridListName = ""
        Me.ListSupplier.TextListBefore = ""
        Me.ListSupplier.TextListHeight = 114
        Me.ListSupplier.TextListLocked = TextListLocked.LockFalse
        Me.ListSupplier.TextListValid = TextListValid.ValidTrue
        Me.ListSupplier.Visible = False
        '
        'txtParaOpen
        '
        Me.txtParaOpen.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtParaOpen.Location = New System.Drawing.Point(330, 188)
        Me.txtParaOpen.Name = "txtParaOpen"
        Me.txtParaOpen.Size = New System.Drawing.Size(143, 22)
        Me.txtParaOpen.TabIndex = 15502
        Me.txtParaOpen.TextAlign = TextAlign.TextAlignLeft
        Me.txtParaOpen.TextControl = ""
        Me.txtParaOpen.TextDecimalLen = 2
        Me.txtParaOpen.TextFromGrid = TextFromGrid.GridText
        Me.txtParaOpen.TextListLocked = TextListLocked.LockFalse
        Me.txtParaOpen.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtParaOpen.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtParaOpen.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.txtParaOpen.TextLoadType = TextLoadType.ProperCase
        Me.txtParaOpen.TextLocked = TextLocked.LockFalse
        Me.txtParaOpen.TextMaxLength = 0
        Me.txtParaOpen.TextPasswordChar = Nothing
        Me.txtParaOpen.Visible = False
        '
        'txtParaPredifine
        '
        Me.txtParaPredifine.BlockMasterType_CodeAllocate = CType(0, Long)
        Me.txtParaPredifine.ListBinMC_CodeAllocate = CType(201, Long)
        Me.txtParaPredifine.ListLoadType = ListLoadType.AccCategory
        Me.txtParaPredifine.ListParameterGrpCode_CodeAllocate = CType(-1, Long)
        Me.txtParaPredifine.ListTextCategoryType = TextCategoryType.Category1
        Me.txtParaPredifine.ListTextSeriesType = TextSeriesType.AllSeries
        Me.txtParaPredifine.Location = New System.Drawing.Point(473, 229)
        Me.txtParaPredifine.Name = "txtParaPredifine"
        Me.txtParaPredifine.Size = New System.Drawing.Size(209, 24)
        Me.txtParaPredifine.TabIndex = 15503
        Me.txtParaPredifine.TextControl = ""
        Me.txtParaPredifine.TextGridListName = ""
        Me.txtParaPredifine.TextListBefore = ""
        Me.txtParaPredifine.TextListHeight = 114
        Me.txtParaPredifine.TextListLocked = TextListLocked.LockFalse
        Me.txtParaPredifine.TextListValid = TextListValid.ValidTrue
        Me.txtParaPredifine.Visible = False
        '
        'txtNumber
        '
        Me.txtNumber.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtNumber.Location = New System.Drawing.Point(463, 153)
        Me.txtNumber.Name = "txtNumber"
        Me.txtNumber.Size = New System.Drawing.Size(143, 22)
        Me.txtNumber.TabIndex = 15504
        Me.txtNumber.TextAlign = TextAlign.TextAlignLeft
        Me.txtNumber.TextControl = ""
        Me.txtNumber.TextDecimalLen = 2
        Me.txtNumber.TextFromGrid = TextFromGrid.GridText
        Me.txtNumber.TextListLocked = TextListLocked.LockFalse
        Me.txtNumber.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtNumber.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtNumber.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.txtNumber.TextLoadType = TextLoadType.NumbericDeci
        Me.txtNumber.TextLocked = TextLocked.LockFalse
        Me.txtNumber.TextMaxLength = 0
        Me.txtNumber.TextPasswordChar = Nothing
        Me.txtNumber.Visible = False
        '
        'lblAmount
        '
        Me.lblAmount.BackColor = System.Drawing.SystemColors.Control
        Me.lblAmount.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAmount.Location = New System.Drawing.Point(801, 320)
        Me.lblAmount.Name = "lblAmount"
        Me.lblAmount.Size = New System.Drawing.Size(36, 16)
        Me.lblAmount.TabIndex = 15513
        Me.lblAmount.Text = "0.00"
        Me.lblAmount.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblSubQty
        '
        Me.lblSubQty.BackColor = System.Drawing.SystemColors.Control
        Me.lblSubQty.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSubQty.Location = New System.Drawing.Point(729, 321)
        Me.lblSubQty.Name = "lblSubQty"
        Me.lblSubQty.Size = New System.Drawing.Size(36, 16)
        Me.lblSubQty.TabIndex = 15512
        Me.lblSubQty.Text = "0.00"
        Me.lblSubQty.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblAltQty
        '
        Me.lblAltQty.BackColor = System.Drawing.SystemColors.Control
        Me.lblAltQty.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAltQty.Location = New System.Drawing.Point(655, 320)
        Me.lblAltQty.Name = "lblAltQty"
        Me.lblAltQty.Size = New System.Drawing.Size(36, 16)
        Me.lblAltQty.TabIndex = 15511
        Me.lblAltQty.Text = "0.00"
        Me.lblAltQty.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblMainQty
        '
        Me.lblMainQty.BackColor = System.Drawing.SystemColors.Control
        Me.lblMainQty.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMainQty.Location = New System.Drawing.Point(586, 320)
        Me.lblMainQty.Name = "lblMainQty"
        Me.lblMainQty.Size = New System.Drawing.Size(36, 16)
        Me.lblMainQty.TabIndex = 15510
        Me.lblMainQty.Text = "0.00"
        Me.lblMainQty.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'frmItemParamColmner
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(933, 382)
        Me.Controls.Add(Me.lblAmount)
        Me.Controls.Add(Me.lblSubQty)
        Me.Controls.Add(Me.lblAltQty)
        Me.Controls.Add(Me.lblMainQty)
        Me.Controls.Add(Me.txtDate)
        Me.Controls.Add(Me.txtName)
        Me.Controls.Add(Me.txtLotNarration)
        Me.Controls.Add(Me.txtDate2)
        Me.Controls.Add(Me.ListSupplier)
        Me.Controls.Add(Me.txtParaOpen)
        Me.Controls.Add(Me.txtParaPredifine)
        Me.Controls.Add(Me.txtNumber)
        Me.Controls.Add(Me.lblClose)
        Me.Controls.Add(Me.lblTitle)
        Me.Controls.Add(Me.lblBottom)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.PictureBottom)
        Me.Controls.Add(Me.lblp)
        Me.Controls.Add(Me.lblOpnStk)
        Me.Controls.Add(Me.lblItem)
        Me.Controls.Add(Me.cmdQuit)
        Me.Controls.Add(Me.KpGridW1)
        Me.Controls.Add(Me.PictureBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.KeyPreview = True
        Me.Name = "frmItemParamColmner"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "frmItemParamColmner"
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblp, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBottom, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents KpGridW1 As KPGridW
    Friend WithEvents cmdQuit As System.Windows.Forms.Button
    Friend WithEvents lblOpnStk As System.Windows.Forms.Label
    Friend WithEvents lblItem As System.Windows.Forms.Label
    Friend WithEvents lblp As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBottom As System.Windows.Forms.PictureBox
    Friend WithEvents cmdSave As System.Windows.Forms.Button
    Friend WithEvents lblBottom As System.Windows.Forms.Label
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents lblClose As System.Windows.Forms.Label
    Friend WithEvents txtDate As KPText
End Class
