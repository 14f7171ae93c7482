Partial Class frmItemPurchBatch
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
        Me.lblAmount = New System.Windows.Forms.Label()
        Me.lblSubQty = New System.Windows.Forms.Label()
        Me.lblAltQty = New System.Windows.Forms.Label()
        Me.lblMainQty = New System.Windows.Forms.Label()
        Me.cmdSave = New System.Windows.Forms.Button()
        Me.RefList = New System.Windows.Forms.ListBox()
        Me.txtRefList = New System.Windows.Forms.TextBox()
        Me.ListMethod = New CybeVia.KPListDefault()
        Me.txtDescList = New CybeVia.KPListBox()
        Me.txtDesc = New CybeVia.KPTextBox()
        Me.ListManufac = New CybeVia.KPListBox()
        Me.ListSupplier = New CybeVia.KPListBox()
        Me.txtDate = New CybeVia.KPTextBox()
        Me.txtName = New CybeVia.KPTextBox()
        Me.txtNumber = New CybeVia.KPTextBox()
        Me.KpGridW1 = New CybeVia.KPGridW()
        Me.lblLastMRP = New System.Windows.Forms.Label()
        Me.txtDateB = New CybeVia.KPText()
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
        Me.PictureBox1.Size = New System.Drawing.Size(901, 426)
        Me.PictureBox1.TabIndex = 15387
        Me.PictureBox1.TabStop = False
        '
        'lblClose
        '
        Me.lblClose.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblClose.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblClose.Location = New System.Drawing.Point(872, 1)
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
        Me.lblTitle.Location = New System.Drawing.Point(24, 0)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(511, 18)
        Me.lblTitle.TabIndex = 15402
        Me.lblTitle.Text = "Item Batch Purchase Details"
        Me.lblTitle.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblp
        '
        Me.lblp.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.lblp.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblp.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblp.Location = New System.Drawing.Point(0, 0)
        Me.lblp.Name = "lblp"
        Me.lblp.Size = New System.Drawing.Size(901, 21)
        Me.lblp.TabIndex = 15401
        Me.lblp.TabStop = False
        '
        'lblOpnStk
        '
        Me.lblOpnStk.BackColor = System.Drawing.SystemColors.Control
        Me.lblOpnStk.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOpnStk.ForeColor = System.Drawing.Color.Purple
        Me.lblOpnStk.Location = New System.Drawing.Point(36, 48)
        Me.lblOpnStk.Name = "lblOpnStk"
        Me.lblOpnStk.Size = New System.Drawing.Size(766, 22)
        Me.lblOpnStk.TabIndex = 15419
        Me.lblOpnStk.Text = "Main Qty : 500"
        Me.lblOpnStk.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblItem
        '
        Me.lblItem.BackColor = System.Drawing.SystemColors.Control
        Me.lblItem.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblItem.ForeColor = System.Drawing.Color.Purple
        Me.lblItem.Location = New System.Drawing.Point(35, 24)
        Me.lblItem.Name = "lblItem"
        Me.lblItem.Size = New System.Drawing.Size(768, 22)
        Me.lblItem.TabIndex = 15418
        Me.lblItem.Text = "Item : Abc ; MC : Main Store"
        Me.lblItem.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblAmount
        '
        Me.lblAmount.BackColor = System.Drawing.SystemColors.Control
        Me.lblAmount.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAmount.Location = New System.Drawing.Point(696, 319)
        Me.lblAmount.Name = "lblAmount"
        Me.lblAmount.Size = New System.Drawing.Size(36, 16)
        Me.lblAmount.TabIndex = 15434
        Me.lblAmount.Text = "0.00"
        Me.lblAmount.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblAmount.Visible = False
        '
        'lblSubQty
        '
        Me.lblSubQty.BackColor = System.Drawing.SystemColors.Control
        Me.lblSubQty.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSubQty.Location = New System.Drawing.Point(595, 319)
        Me.lblSubQty.Name = "lblSubQty"
        Me.lblSubQty.Size = New System.Drawing.Size(36, 16)
        Me.lblSubQty.TabIndex = 15433
        Me.lblSubQty.Text = "0.00"
        Me.lblSubQty.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblAltQty
        '
        Me.lblAltQty.BackColor = System.Drawing.SystemColors.Control
        Me.lblAltQty.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAltQty.Location = New System.Drawing.Point(521, 318)
        Me.lblAltQty.Name = "lblAltQty"
        Me.lblAltQty.Size = New System.Drawing.Size(36, 16)
        Me.lblAltQty.TabIndex = 15432
        Me.lblAltQty.Text = "0.00"
        Me.lblAltQty.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblMainQty
        '
        Me.lblMainQty.BackColor = System.Drawing.SystemColors.Control
        Me.lblMainQty.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMainQty.Location = New System.Drawing.Point(452, 318)
        Me.lblMainQty.Name = "lblMainQty"
        Me.lblMainQty.Size = New System.Drawing.Size(36, 16)
        Me.lblMainQty.TabIndex = 15431
        Me.lblMainQty.Text = "0.00"
        Me.lblMainQty.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cmdSave
        '
        Me.cmdSave.Location = New System.Drawing.Point(419, 366)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(75, 23)
        Me.cmdSave.TabIndex = 15430
        Me.cmdSave.Text = "OK"
        Me.cmdSave.UseVisualStyleBackColor = True
        '
        'RefList
        '
        Me.RefList.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RefList.FormattingEnabled = True
        Me.RefList.ItemHeight = 16
        Me.RefList.Location = New System.Drawing.Point(27, 183)
        Me.RefList.Name = "RefList"
        Me.RefList.Size = New System.Drawing.Size(145, 84)
        Me.RefList.TabIndex = 15437
        Me.RefList.Visible = False
        '
        'txtRefList
        '
        Me.txtRefList.BackColor = System.Drawing.Color.Silver
        Me.txtRefList.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtRefList.Location = New System.Drawing.Point(27, 162)
        Me.txtRefList.Name = "txtRefList"
        Me.txtRefList.Size = New System.Drawing.Size(145, 21)
        Me.txtRefList.TabIndex = 15436
        Me.txtRefList.Visible = False
        '
        'ListMethod
        '
        Me.ListMethod.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ListMethod.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.ListMethod.Location = New System.Drawing.Point(79, 106)
        Me.ListMethod.Name = "ListMethod"
        Me.ListMethod.Size = New System.Drawing.Size(209, 26)
        Me.ListMethod.TabIndex = 15435
        Me.ListMethod.TextControl = ""
        Me.ListMethod.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.ListMethod.TextListHeight = 114
        Me.ListMethod.Visible = False
        '
        'txtDescList
        '
        Me.txtDescList.BlockMasterType_CodeAllocate = CType(0, Long)
        Me.txtDescList.ListBinMC_CodeAllocate = CType(201, Long)
        Me.txtDescList.ListLoadType = CybeVia.ListLoadType.BatchDescription_1
        Me.txtDescList.ListParameterGrpCode_CodeAllocate = CType(-1, Long)
        Me.txtDescList.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.txtDescList.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.txtDescList.Location = New System.Drawing.Point(178, 181)
        Me.txtDescList.Name = "txtDescList"
        Me.txtDescList.Size = New System.Drawing.Size(143, 24)
        Me.txtDescList.TabIndex = 15422
        Me.txtDescList.TextControl = ""
        Me.txtDescList.TextGridListName = ""
        Me.txtDescList.TextListBefore = ""
        Me.txtDescList.TextListHeight = 114
        Me.txtDescList.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtDescList.TextListValid = CybeVia.TextListValid.ValidTrue
        Me.txtDescList.Visible = False
        '
        'txtDesc
        '
        Me.txtDesc.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtDesc.Location = New System.Drawing.Point(178, 211)
        Me.txtDesc.Name = "txtDesc"
        Me.txtDesc.Size = New System.Drawing.Size(143, 22)
        Me.txtDesc.TabIndex = 15423
        Me.txtDesc.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtDesc.TextControl = ""
        Me.txtDesc.TextDecimalLen = 2
        Me.txtDesc.TextFromGrid = CybeVia.TextFromGrid.GridText
        Me.txtDesc.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtDesc.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtDesc.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtDesc.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtDesc.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtDesc.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtDesc.TextMaxLength = 0
        Me.txtDesc.TextPasswordChar = Nothing
        '
        'ListManufac
        '
        Me.ListManufac.BlockMasterType_CodeAllocate = CType(0, Long)
        Me.ListManufac.ListBinMC_CodeAllocate = CType(201, Long)
        Me.ListManufac.ListLoadType = CybeVia.ListLoadType.AccountSalePurchase
        Me.ListManufac.ListParameterGrpCode_CodeAllocate = CType(-1, Long)
        Me.ListManufac.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.ListManufac.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.ListManufac.Location = New System.Drawing.Point(455, 135)
        Me.ListManufac.Name = "ListManufac"
        Me.ListManufac.Size = New System.Drawing.Size(153, 23)
        Me.ListManufac.TabIndex = 15424
        Me.ListManufac.TextControl = ""
        Me.ListManufac.TextGridListName = ""
        Me.ListManufac.TextListBefore = ""
        Me.ListManufac.TextListHeight = 114
        Me.ListManufac.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.ListManufac.TextListValid = CybeVia.TextListValid.ValidTrue
        Me.ListManufac.Visible = False
        '
        'ListSupplier
        '
        Me.ListSupplier.BlockMasterType_CodeAllocate = CType(0, Long)
        Me.ListSupplier.ListBinMC_CodeAllocate = CType(201, Long)
        Me.ListSupplier.ListLoadType = CybeVia.ListLoadType.AccountSalePurchase
        Me.ListSupplier.ListParameterGrpCode_CodeAllocate = CType(-1, Long)
        Me.ListSupplier.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.ListSupplier.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.ListSupplier.Location = New System.Drawing.Point(288, 135)
        Me.ListSupplier.Name = "ListSupplier"
        Me.ListSupplier.Size = New System.Drawing.Size(153, 23)
        Me.ListSupplier.TabIndex = 15425
        Me.ListSupplier.TextControl = ""
        Me.ListSupplier.TextGridListName = ""
        Me.ListSupplier.TextListBefore = ""
        Me.ListSupplier.TextListHeight = 114
        Me.ListSupplier.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.ListSupplier.TextListValid = CybeVia.TextListValid.ValidTrue
        Me.ListSupplier.Visible = False
        '
        'txtDate
        '
        Me.txtDate.DateGreaterFYear = CybeVia.DateGreaterFYear.DateNotAllow
        Me.txtDate.Location = New System.Drawing.Point(456, 263)
        Me.txtDate.Name = "txtDate"
        Me.txtDate.Size = New System.Drawing.Size(143, 22)
        Me.txtDate.TabIndex = 15426
        Me.txtDate.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtDate.TextControl = "01-04-2020"
        Me.txtDate.TextDecimalLen = 2
        Me.txtDate.TextFromGrid = CybeVia.TextFromGrid.GridText
        Me.txtDate.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtDate.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateAnyYear
        Me.txtDate.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtDate.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtDate.TextLoadType = CybeVia.TextLoadType.DateDDMMText
        Me.txtDate.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtDate.TextMaxLength = 0
        Me.txtDate.TextPasswordChar = Nothing
        Me.txtDate.Visible = False
        '
        'txtName
        '
        Me.txtName.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtName.Location = New System.Drawing.Point(351, 224)
        Me.txtName.Name = "txtName"
        Me.txtName.Size = New System.Drawing.Size(143, 22)
        Me.txtName.TabIndex = 15427
        Me.txtName.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtName.TextControl = ""
        Me.txtName.TextDecimalLen = 2
        Me.txtName.TextFromGrid = CybeVia.TextFromGrid.GridText
        Me.txtName.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtName.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtName.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtName.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtName.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtName.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtName.TextMaxLength = 40
        Me.txtName.TextPasswordChar = Nothing
        Me.txtName.Visible = False
        '
        'txtNumber
        '
        Me.txtNumber.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtNumber.Location = New System.Drawing.Point(397, 183)
        Me.txtNumber.Name = "txtNumber"
        Me.txtNumber.Size = New System.Drawing.Size(143, 22)
        Me.txtNumber.TabIndex = 15428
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
        Me.KpGridW1.Location = New System.Drawing.Point(0, 73)
        Me.KpGridW1.Name = "KpGridW1"
        Me.KpGridW1.Size = New System.Drawing.Size(876, 242)
        Me.KpGridW1.TabIndex = 15429
        '
        'lblLastMRP
        '
        Me.lblLastMRP.AutoSize = True
        Me.lblLastMRP.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLastMRP.Location = New System.Drawing.Point(12, 401)
        Me.lblLastMRP.Name = "lblLastMRP"
        Me.lblLastMRP.Size = New System.Drawing.Size(71, 16)
        Me.lblLastMRP.TabIndex = 15438
        Me.lblLastMRP.Text = "MRP : 0.00"
        '
        'txtDateB
        '
        Me.txtDateB.Location = New System.Drawing.Point(614, 224)
        Me.txtDateB.Name = "txtDateB"
        Me.txtDateB.Size = New System.Drawing.Size(141, 24)
        Me.txtDateB.TabIndex = 15439
        Me.txtDateB.TextAlign = CybeVia.TextEAlign.TextAlignLeft
        Me.txtDateB.TextControl = "01-04-2020"
        Me.txtDateB.TextDateBefore = New Date(2020, 4, 1, 0, 0, 0, 0)
        Me.txtDateB.TextDateDemo = New Date(2022, 4, 25, 11, 24, 0, 546)
        Me.txtDateB.TextDateEnd = New Date(2099, 4, 1, 0, 0, 0, 0)
        Me.txtDateB.TextDateStart = New Date(1947, 8, 15, 0, 0, 0, 0)
        Me.txtDateB.TextDrCrBefore = "D"
        Me.txtDateB.TextEDecimalLen = 2
        Me.txtDateB.TextELoadNumericType = CybeVia.TextELoadNumericType.NumericQty
        Me.txtDateB.TextELoadType = CybeVia.TextELoadType.DateText
        Me.txtDateB.TextLoadDateFormat = CybeVia.TextELoadDateFormat.DateDDMMYYYY
        Me.txtDateB.TextLoadDateType = CybeVia.TextELoadDateType.DateAnyYear
        Me.txtDateB.TextLocked = CybeVia.TextELocked.LockFalse
        Me.txtDateB.TextYesNoBefore = "Y"
        Me.txtDateB.Visible = False
        '
        'frmItemPurchBatch
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(901, 426)
        Me.Controls.Add(Me.txtDateB)
        Me.Controls.Add(Me.lblLastMRP)
        Me.Controls.Add(Me.RefList)
        Me.Controls.Add(Me.txtRefList)
        Me.Controls.Add(Me.ListMethod)
        Me.Controls.Add(Me.txtDescList)
        Me.Controls.Add(Me.txtDesc)
        Me.Controls.Add(Me.ListManufac)
        Me.Controls.Add(Me.ListSupplier)
        Me.Controls.Add(Me.lblAmount)
        Me.Controls.Add(Me.lblSubQty)
        Me.Controls.Add(Me.lblAltQty)
        Me.Controls.Add(Me.lblMainQty)
        Me.Controls.Add(Me.txtDate)
        Me.Controls.Add(Me.txtName)
        Me.Controls.Add(Me.txtNumber)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.KpGridW1)
        Me.Controls.Add(Me.lblOpnStk)
        Me.Controls.Add(Me.lblItem)
        Me.Controls.Add(Me.lblClose)
        Me.Controls.Add(Me.lblTitle)
        Me.Controls.Add(Me.lblp)
        Me.Controls.Add(Me.PictureBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.KeyPreview = True
        Me.Name = "frmItemPurchBatch"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "frmItemPurchBatch"
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblp, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents lblClose As System.Windows.Forms.Label
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents lblp As System.Windows.Forms.PictureBox
    Friend WithEvents lblOpnStk As System.Windows.Forms.Label
    Friend WithEvents lblItem As System.Windows.Forms.Label
    Friend WithEvents txtDescList As CybeVia.KPListBox
    Friend WithEvents txtDesc As CybeVia.KPTextBox
    Friend WithEvents ListManufac As CybeVia.KPListBox
    Friend WithEvents ListSupplier As CybeVia.KPListBox

End Class
