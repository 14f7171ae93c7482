Partial Class frmVchSerialNoDetails
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmVchSerialNoDetails))
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.lblTitle = New System.Windows.Forms.Label
        Me.lblClose = New System.Windows.Forms.Label
        Me.lblp = New System.Windows.Forms.PictureBox
        Me.lblBottom = New System.Windows.Forms.Label
        Me.PictureBottom = New System.Windows.Forms.PictureBox
        Me.lblItem = New System.Windows.Forms.Label
        Me.lblOpnStk = New System.Windows.Forms.Label
        Me.cmdSave = New System.Windows.Forms.Button
        Me.cmdQuit = New System.Windows.Forms.Button
        Me.cmdGenNumber = New System.Windows.Forms.Button
        Me.lblAmount = New System.Windows.Forms.Label
        Me.lblSubQty = New System.Windows.Forms.Label
        Me.lblAltQty = New System.Windows.Forms.Label
        Me.lblMainQty = New System.Windows.Forms.Label
        Me.ListSupplier = New CybeVia.KPListBox
        Me.txtDesc = New CybeVia.KPTextBox
        Me.txtDescList = New CybeVia.KPListBox
        Me.txtSrNo = New CybeVia.KPTextBox
        Me.txtNumber = New CybeVia.KPTextBox
        Me.KpGridW1 = New CybeVia.KPGridW
        Me.ItemImage = New System.Windows.Forms.PictureBox
        Me.txtWarrantyMonth = New CybeVia.KPTextBox
        Me.lblWarranty = New System.Windows.Forms.Label
        Me.lblWarMonth = New System.Windows.Forms.Label
        Me.txtDateB = New CybeVia.KPText
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblp, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBottom, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemImage, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'PictureBox1
        '
        Me.PictureBox1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PictureBox1.Location = New System.Drawing.Point(0, 0)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(773, 415)
        Me.PictureBox1.TabIndex = 15406
        Me.PictureBox1.TabStop = False
        '
        'lblTitle
        '
        Me.lblTitle.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.lblTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitle.ForeColor = System.Drawing.Color.White
        Me.lblTitle.Location = New System.Drawing.Point(3, 2)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(325, 18)
        Me.lblTitle.TabIndex = 15411
        Me.lblTitle.Text = "Serial Number Configuration"
        Me.lblTitle.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblClose
        '
        Me.lblClose.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblClose.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblClose.Location = New System.Drawing.Point(334, 2)
        Me.lblClose.Name = "lblClose"
        Me.lblClose.Size = New System.Drawing.Size(18, 18)
        Me.lblClose.TabIndex = 15410
        Me.lblClose.Text = "X"
        Me.lblClose.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblp
        '
        Me.lblp.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.lblp.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblp.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblp.Location = New System.Drawing.Point(0, 0)
        Me.lblp.Name = "lblp"
        Me.lblp.Size = New System.Drawing.Size(773, 21)
        Me.lblp.TabIndex = 15409
        Me.lblp.TabStop = False
        '
        'lblBottom
        '
        Me.lblBottom.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.lblBottom.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBottom.ForeColor = System.Drawing.Color.White
        Me.lblBottom.Location = New System.Drawing.Point(3, 394)
        Me.lblBottom.Name = "lblBottom"
        Me.lblBottom.Size = New System.Drawing.Size(767, 19)
        Me.lblBottom.TabIndex = 15413
        Me.lblBottom.Text = "Alt-G ==> Generate number Esc==> Quit     F2==> Save"
        Me.lblBottom.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'PictureBottom
        '
        Me.PictureBottom.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.PictureBottom.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.PictureBottom.Location = New System.Drawing.Point(0, 394)
        Me.PictureBottom.Name = "PictureBottom"
        Me.PictureBottom.Size = New System.Drawing.Size(773, 21)
        Me.PictureBottom.TabIndex = 15412
        Me.PictureBottom.TabStop = False
        '
        'lblItem
        '
        Me.lblItem.BackColor = System.Drawing.SystemColors.Control
        Me.lblItem.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblItem.ForeColor = System.Drawing.Color.Purple
        Me.lblItem.Location = New System.Drawing.Point(2, 25)
        Me.lblItem.Name = "lblItem"
        Me.lblItem.Size = New System.Drawing.Size(768, 22)
        Me.lblItem.TabIndex = 15414
        Me.lblItem.Text = "Item : Abc ; MC : Main Store"
        Me.lblItem.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblOpnStk
        '
        Me.lblOpnStk.BackColor = System.Drawing.SystemColors.Control
        Me.lblOpnStk.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOpnStk.ForeColor = System.Drawing.Color.Purple
        Me.lblOpnStk.Location = New System.Drawing.Point(3, 49)
        Me.lblOpnStk.Name = "lblOpnStk"
        Me.lblOpnStk.Size = New System.Drawing.Size(766, 22)
        Me.lblOpnStk.TabIndex = 15415
        Me.lblOpnStk.Text = "Main Qty : 500"
        Me.lblOpnStk.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cmdSave
        '
        Me.cmdSave.Location = New System.Drawing.Point(185, 361)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(67, 23)
        Me.cmdSave.TabIndex = 2
        Me.cmdSave.Text = "Save"
        Me.cmdSave.UseVisualStyleBackColor = True
        '
        'cmdQuit
        '
        Me.cmdQuit.Location = New System.Drawing.Point(258, 361)
        Me.cmdQuit.Name = "cmdQuit"
        Me.cmdQuit.Size = New System.Drawing.Size(70, 23)
        Me.cmdQuit.TabIndex = 3
        Me.cmdQuit.Text = "Quit"
        Me.cmdQuit.UseVisualStyleBackColor = True
        '
        'cmdGenNumber
        '
        Me.cmdGenNumber.Location = New System.Drawing.Point(8, 361)
        Me.cmdGenNumber.Name = "cmdGenNumber"
        Me.cmdGenNumber.Size = New System.Drawing.Size(171, 23)
        Me.cmdGenNumber.TabIndex = 4
        Me.cmdGenNumber.Text = "Generate Continuous Number"
        Me.cmdGenNumber.UseVisualStyleBackColor = True
        '
        'lblAmount
        '
        Me.lblAmount.BackColor = System.Drawing.SystemColors.Control
        Me.lblAmount.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAmount.Location = New System.Drawing.Point(592, 301)
        Me.lblAmount.Name = "lblAmount"
        Me.lblAmount.Size = New System.Drawing.Size(36, 16)
        Me.lblAmount.TabIndex = 15470
        Me.lblAmount.Text = "0.00"
        Me.lblAmount.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblAmount.Visible = False
        '
        'lblSubQty
        '
        Me.lblSubQty.BackColor = System.Drawing.SystemColors.Control
        Me.lblSubQty.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSubQty.Location = New System.Drawing.Point(520, 302)
        Me.lblSubQty.Name = "lblSubQty"
        Me.lblSubQty.Size = New System.Drawing.Size(36, 16)
        Me.lblSubQty.TabIndex = 15469
        Me.lblSubQty.Text = "0.00"
        Me.lblSubQty.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblSubQty.Visible = False
        '
        'lblAltQty
        '
        Me.lblAltQty.BackColor = System.Drawing.SystemColors.Control
        Me.lblAltQty.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAltQty.Location = New System.Drawing.Point(446, 301)
        Me.lblAltQty.Name = "lblAltQty"
        Me.lblAltQty.Size = New System.Drawing.Size(36, 16)
        Me.lblAltQty.TabIndex = 15468
        Me.lblAltQty.Text = "0.00"
        Me.lblAltQty.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblAltQty.Visible = False
        '
        'lblMainQty
        '
        Me.lblMainQty.BackColor = System.Drawing.SystemColors.Control
        Me.lblMainQty.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMainQty.Location = New System.Drawing.Point(377, 301)
        Me.lblMainQty.Name = "lblMainQty"
        Me.lblMainQty.Size = New System.Drawing.Size(36, 16)
        Me.lblMainQty.TabIndex = 15467
        Me.lblMainQty.Text = "0.00"
        Me.lblMainQty.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblMainQty.Visible = False
        '
        'ListSupplier
        '
        Me.ListSupplier.BlockMasterType_CodeAllocate = 0
        Me.ListSupplier.ListBinMC_CodeAllocate = CType(201, Long)
        Me.ListSupplier.ListLoadType = CybeVia.ListLoadType.AccountSalePurchase
        Me.ListSupplier.ListParameterGrpCode_CodeAllocate = CType(-1, Long)
        Me.ListSupplier.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.ListSupplier.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.ListSupplier.Location = New System.Drawing.Point(175, 209)
        Me.ListSupplier.Name = "ListSupplier"
        Me.ListSupplier.Size = New System.Drawing.Size(153, 23)
        Me.ListSupplier.TabIndex = 0
        Me.ListSupplier.TextControl = ""
        Me.ListSupplier.TextGridListName = ""
        Me.ListSupplier.TextListBefore = ""
        Me.ListSupplier.TextListHeight = 114
        Me.ListSupplier.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.ListSupplier.TextListValid = CybeVia.TextListValid.ValidTrue
        Me.ListSupplier.Visible = False
        '
        'txtDesc
        '
        Me.txtDesc.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtDesc.Location = New System.Drawing.Point(534, 139)
        Me.txtDesc.Name = "txtDesc"
        Me.txtDesc.Size = New System.Drawing.Size(143, 22)
        Me.txtDesc.TabIndex = 0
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
        Me.txtDesc.TextMaxLength = 40
        Me.txtDesc.TextPasswordChar = Nothing
        Me.txtDesc.Visible = False
        '
        'txtDescList
        '
        Me.txtDescList.BlockMasterType_CodeAllocate = 0
        Me.txtDescList.ListBinMC_CodeAllocate = CType(201, Long)
        Me.txtDescList.ListLoadType = CybeVia.ListLoadType.BatchDescription_1
        Me.txtDescList.ListParameterGrpCode_CodeAllocate = CType(-1, Long)
        Me.txtDescList.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.txtDescList.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.txtDescList.Location = New System.Drawing.Point(534, 167)
        Me.txtDescList.Name = "txtDescList"
        Me.txtDescList.Size = New System.Drawing.Size(143, 24)
        Me.txtDescList.TabIndex = 0
        Me.txtDescList.TextControl = ""
        Me.txtDescList.TextGridListName = ""
        Me.txtDescList.TextListBefore = ""
        Me.txtDescList.TextListHeight = 114
        Me.txtDescList.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtDescList.TextListValid = CybeVia.TextListValid.ValidTrue
        Me.txtDescList.Visible = False
        '
        'txtSrNo
        '
        Me.txtSrNo.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtSrNo.Location = New System.Drawing.Point(270, 154)
        Me.txtSrNo.Name = "txtSrNo"
        Me.txtSrNo.Size = New System.Drawing.Size(143, 22)
        Me.txtSrNo.TabIndex = 0
        Me.txtSrNo.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtSrNo.TextControl = ""
        Me.txtSrNo.TextDecimalLen = 2
        Me.txtSrNo.TextFromGrid = CybeVia.TextFromGrid.GridText
        Me.txtSrNo.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtSrNo.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtSrNo.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtSrNo.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtSrNo.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtSrNo.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtSrNo.TextMaxLength = 40
        Me.txtSrNo.TextPasswordChar = Nothing
        Me.txtSrNo.Visible = False
        '
        'txtNumber
        '
        Me.txtNumber.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtNumber.Location = New System.Drawing.Point(349, 113)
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
        Me.txtNumber.TextMaxLength = 20
        Me.txtNumber.TextPasswordChar = Nothing
        Me.txtNumber.Visible = False
        '
        'KpGridW1
        '
        Me.KpGridW1.BackColor = System.Drawing.Color.Transparent
        Me.KpGridW1.Location = New System.Drawing.Point(8, 77)
        Me.KpGridW1.Name = "KpGridW1"
        Me.KpGridW1.Size = New System.Drawing.Size(753, 221)
        Me.KpGridW1.TabIndex = 0
        '
        'ItemImage
        '
        Me.ItemImage.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ItemImage.ErrorImage = CType(resources.GetObject("ItemImage.ErrorImage"), System.Drawing.Image)
        Me.ItemImage.Image = My.Resources.Resources.Itm_Image
        Me.ItemImage.Location = New System.Drawing.Point(12, 301)
        Me.ItemImage.Name = "ItemImage"
        Me.ItemImage.Size = New System.Drawing.Size(60, 60)
        Me.ItemImage.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.ItemImage.TabIndex = 15477
        Me.ItemImage.TabStop = False
        '
        'txtWarrantyMonth
        '
        Me.txtWarrantyMonth.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtWarrantyMonth.Location = New System.Drawing.Point(185, 333)
        Me.txtWarrantyMonth.Name = "txtWarrantyMonth"
        Me.txtWarrantyMonth.Size = New System.Drawing.Size(34, 22)
        Me.txtWarrantyMonth.TabIndex = 1
        Me.txtWarrantyMonth.TextAlign = CybeVia.TextAlign.TextAlignRight
        Me.txtWarrantyMonth.TextControl = "1"
        Me.txtWarrantyMonth.TextDecimalLen = 0
        Me.txtWarrantyMonth.TextFromGrid = CybeVia.TextFromGrid.NormalText
        Me.txtWarrantyMonth.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtWarrantyMonth.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtWarrantyMonth.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtWarrantyMonth.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtWarrantyMonth.TextLoadType = CybeVia.TextLoadType.NumbericOnly
        Me.txtWarrantyMonth.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtWarrantyMonth.TextMaxLength = 20
        Me.txtWarrantyMonth.TextPasswordChar = Nothing
        '
        'lblWarranty
        '
        Me.lblWarranty.AutoSize = True
        Me.lblWarranty.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblWarranty.Location = New System.Drawing.Point(78, 333)
        Me.lblWarranty.Name = "lblWarranty"
        Me.lblWarranty.Size = New System.Drawing.Size(101, 16)
        Me.lblWarranty.TabIndex = 15479
        Me.lblWarranty.Text = "Warranty Month"
        '
        'lblWarMonth
        '
        Me.lblWarMonth.AutoSize = True
        Me.lblWarMonth.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblWarMonth.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblWarMonth.Location = New System.Drawing.Point(239, 333)
        Me.lblWarMonth.Name = "lblWarMonth"
        Me.lblWarMonth.Size = New System.Drawing.Size(80, 16)
        Me.lblWarMonth.TabIndex = 15483
        Me.lblWarMonth.Text = "(01-04-2021)"
        '
        'txtDateB
        '
        Me.txtDateB.Location = New System.Drawing.Point(336, 195)
        Me.txtDateB.Name = "txtDateB"
        Me.txtDateB.Size = New System.Drawing.Size(101, 25)
        Me.txtDateB.TabIndex = 15555
        Me.txtDateB.TextAlign = CybeVia.TextEAlign.TextAlignLeft
        Me.txtDateB.TextControl = "01-Apr-2021"
        Me.txtDateB.TextDateBefore = New Date(2020, 4, 1, 0, 0, 0, 0)
        Me.txtDateB.TextDateDemo = New Date(2021, 2, 5, 13, 36, 13, 56)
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
        'frmVchSerialNoDetails
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(773, 415)
        Me.Controls.Add(Me.txtDateB)
        Me.Controls.Add(Me.lblWarMonth)
        Me.Controls.Add(Me.lblWarranty)
        Me.Controls.Add(Me.txtWarrantyMonth)
        Me.Controls.Add(Me.ItemImage)
        Me.Controls.Add(Me.lblAmount)
        Me.Controls.Add(Me.lblSubQty)
        Me.Controls.Add(Me.lblAltQty)
        Me.Controls.Add(Me.lblMainQty)
        Me.Controls.Add(Me.ListSupplier)
        Me.Controls.Add(Me.txtDesc)
        Me.Controls.Add(Me.txtDescList)
        Me.Controls.Add(Me.txtSrNo)
        Me.Controls.Add(Me.txtNumber)
        Me.Controls.Add(Me.cmdGenNumber)
        Me.Controls.Add(Me.cmdQuit)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.KpGridW1)
        Me.Controls.Add(Me.lblOpnStk)
        Me.Controls.Add(Me.lblItem)
        Me.Controls.Add(Me.lblBottom)
        Me.Controls.Add(Me.PictureBottom)
        Me.Controls.Add(Me.lblTitle)
        Me.Controls.Add(Me.lblClose)
        Me.Controls.Add(Me.lblp)
        Me.Controls.Add(Me.PictureBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.KeyPreview = True
        Me.Name = "frmVchSerialNoDetails"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "frmVchSerialNoDetails"
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblp, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBottom, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemImage, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents KpGridW1 As CybeVia.KPGridW
    Friend WithEvents cmdSave As System.Windows.Forms.Button
    Friend WithEvents cmdQuit As System.Windows.Forms.Button
    Friend WithEvents cmdGenNumber As System.Windows.Forms.Button
    Friend WithEvents txtNumber As CybeVia.KPTextBox
    Friend WithEvents txtSrNo As CybeVia.KPTextBox
    Friend WithEvents txtDesc As CybeVia.KPTextBox
    Friend WithEvents ListSupplier As CybeVia.KPListBox
    Friend WithEvents txtDescList As CybeVia.KPListBox
    Friend WithEvents lblAmount As System.Windows.Forms.Label
    Friend WithEvents lblSubQty As System.Windows.Forms.Label
    Friend WithEvents lblAltQty As System.Windows.Forms.Label
    Friend WithEvents lblMainQty As System.Windows.Forms.Label
    Friend WithEvents ItemImage As System.Windows.Forms.PictureBox
    Friend WithEvents txtWarrantyMonth As CybeVia.KPTextBox
    Friend WithEvents lblWarranty As System.Windows.Forms.Label
    Friend WithEvents lblWarMonth As System.Windows.Forms.Label
    Friend WithEvents txtDateB As CybeVia.KPText
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents lblClose As System.Windows.Forms.Label
    Friend WithEvents lblp As System.Windows.Forms.PictureBox
    Friend WithEvents lblBottom As System.Windows.Forms.Label
    Friend WithEvents PictureBottom As System.Windows.Forms.PictureBox
    Friend WithEvents lblItem As System.Windows.Forms.Label
    Friend WithEvents lblOpnStk As System.Windows.Forms.Label
End Class
