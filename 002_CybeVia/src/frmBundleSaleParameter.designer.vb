Partial Class frmBundleSaleParameter
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmBundleSaleParameter))
        Me.lblOpnStk = New System.Windows.Forms.Label()
        Me.lblItem = New System.Windows.Forms.Label()
        Me.cmdQuit = New System.Windows.Forms.Button()
        Me.cmdSave = New System.Windows.Forms.Button()
        Me.lblTitle = New System.Windows.Forms.Label()
        Me.lblClose = New System.Windows.Forms.Label()
        Me.lblBottom = New System.Windows.Forms.Label()
        Me.PictureBottom = New System.Windows.Forms.PictureBox()
        Me.lblp = New System.Windows.Forms.PictureBox()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.lblGrdAmt = New System.Windows.Forms.Label()
        Me.lblAmount = New System.Windows.Forms.Label()
        Me.lblSubQty = New System.Windows.Forms.Label()
        Me.lblAltQty = New System.Windows.Forms.Label()
        Me.lblMainQty = New System.Windows.Forms.Label()
        Me.RefList = New System.Windows.Forms.ListBox()
        Me.txtRefList = New System.Windows.Forms.TextBox()
        Me.RefListBCN = New System.Windows.Forms.ListBox()
        Me.txtRefListBCN = New System.Windows.Forms.TextBox()
        Me.ItemImage = New System.Windows.Forms.PictureBox()
        Me.RefListBatch = New System.Windows.Forms.ListBox()
        Me.txtRefListBatch = New System.Windows.Forms.TextBox()
        Me.cmdDropDown = New System.Windows.Forms.Button()
        Me.txtLotNarration = New CybeVia.KPTextBox()
        Me.txtDate = New CybeVia.KPTextBox()
        Me.ListSupplier = New CybeVia.KPListBox()
        Me.txtParaOpen = New CybeVia.KPTextBox()
        Me.txtParaPredifine = New CybeVia.KPListBox()
        Me.txtNumber = New CybeVia.KPTextBox()
        Me.KpGridW1 = New CybeVia.KPGridW()
        CType(Me.PictureBottom, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblp, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemImage, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        'lblOpnStk
        Me.lblOpnStk.BackColor = System.Drawing.SystemColors.Control
        Me.lblOpnStk.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOpnStk.ForeColor = System.Drawing.Color.Purple
        Me.lblOpnStk.Location = New System.Drawing.Point(11, 48)
        Me.lblOpnStk.Name = "lblOpnStk"
        Me.lblOpnStk.Size = New System.Drawing.Size(766, 22)
        Me.lblOpnStk.TabIndex = 15490
        Me.lblOpnStk.Text = "Main Qty : 500"
        Me.lblOpnStk.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        'lblItem
        Me.lblItem.BackColor = System.Drawing.SystemColors.Control
        Me.lblItem.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblItem.ForeColor = System.Drawing.Color.Purple
        Me.lblItem.Location = New System.Drawing.Point(10, 24)
        Me.lblItem.Name = "lblItem"
        Me.lblItem.Size = New System.Drawing.Size(768, 22)
        Me.lblItem.TabIndex = 15489
        Me.lblItem.Text = "Item : Abc ; MC : Main Store"
        Me.lblItem.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        'cmdQuit
        Me.cmdQuit.Location = New System.Drawing.Point(386, 346)
        Me.cmdQuit.Name = "cmdQuit"
        Me.cmdQuit.Size = New System.Drawing.Size(93, 23)
        Me.cmdQuit.TabIndex = 15482
        Me.cmdQuit.Text = "Quit"
        Me.cmdQuit.UseVisualStyleBackColor = True
        'cmdSave
        Me.cmdSave.Location = New System.Drawing.Point(288, 346)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(93, 23)
        Me.cmdSave.TabIndex = 15481
        Me.cmdSave.Text = "OK"
        Me.cmdSave.UseVisualStyleBackColor = True
        'lblTitle
        Me.lblTitle.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.lblTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitle.ForeColor = System.Drawing.Color.White
        Me.lblTitle.Location = New System.Drawing.Point(11, 2)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(740, 18)
        Me.lblTitle.TabIndex = 15488
        Me.lblTitle.Text = "Parameter Configuration"
        Me.lblTitle.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        'lblClose
        Me.lblClose.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblClose.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblClose.Location = New System.Drawing.Point(774, 1)
        Me.lblClose.Name = "lblClose"
        Me.lblClose.Size = New System.Drawing.Size(18, 18)
        Me.lblClose.TabIndex = 15487
        Me.lblClose.Text = "X"
        Me.lblClose.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        'lblBottom
        Me.lblBottom.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.lblBottom.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBottom.ForeColor = System.Drawing.Color.White
        Me.lblBottom.Location = New System.Drawing.Point(16, 381)
        Me.lblBottom.Name = "lblBottom"
        Me.lblBottom.Size = New System.Drawing.Size(767, 19)
        Me.lblBottom.TabIndex = 15485
        Me.lblBottom.Text = "Esc==> Quit     F2==> Save    [F5 ==> Disable/Enable Dropdown]"
        Me.lblBottom.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        'PictureBottom
        Me.PictureBottom.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.PictureBottom.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.PictureBottom.Location = New System.Drawing.Point(0, 379)
        Me.PictureBottom.Name = "PictureBottom"
        Me.PictureBottom.Size = New System.Drawing.Size(799, 21)
        Me.PictureBottom.TabIndex = 15486
        Me.PictureBottom.TabStop = False
        'lblp
        Me.lblp.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.lblp.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblp.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblp.Location = New System.Drawing.Point(0, 0)
        Me.lblp.Name = "lblp"
        Me.lblp.Size = New System.Drawing.Size(799, 21)
        Me.lblp.TabIndex = 15484
        Me.lblp.TabStop = False
        'PictureBox1
        Me.PictureBox1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PictureBox1.Location = New System.Drawing.Point(0, 0)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(799, 400)
        Me.PictureBox1.TabIndex = 15483
        Me.PictureBox1.TabStop = False
        'lblGrdAmt
        Me.lblGrdAmt.BackColor = System.Drawing.SystemColors.Control
        Me.lblGrdAmt.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblGrdAmt.Location = New System.Drawing.Point(709, 308)
        Me.lblGrdAmt.Name = "lblGrdAmt"
        Me.lblGrdAmt.Size = New System.Drawing.Size(36, 16)
        Me.lblGrdAmt.TabIndex = 15502
        Me.lblGrdAmt.Text = "0.00"
        Me.lblGrdAmt.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        'lblAmount
        Me.lblAmount.BackColor = System.Drawing.SystemColors.Control
        Me.lblAmount.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAmount.Location = New System.Drawing.Point(643, 307)
        Me.lblAmount.Name = "lblAmount"
        Me.lblAmount.Size = New System.Drawing.Size(36, 16)
        Me.lblAmount.TabIndex = 15501
        Me.lblAmount.Text = "0.00"
        Me.lblAmount.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        'lblSubQty
        Me.lblSubQty.BackColor = System.Drawing.SystemColors.Control
        Me.lblSubQty.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSubQty.Location = New System.Drawing.Point(571, 308)
        Me.lblSubQty.Name = "lblSubQty"
        Me.lblSubQty.Size = New System.Drawing.Size(36, 16)
        Me.lblSubQty.TabIndex = 15500
        Me.lblSubQty.Text = "0.00"
        Me.lblSubQty.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        'lblAltQty
        Me.lblAltQty.BackColor = System.Drawing.SystemColors.Control
        Me.lblAltQty.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAltQty.Location = New System.Drawing.Point(497, 307)
        Me.lblAltQty.Name = "lblAltQty"
        Me.lblAltQty.Size = New System.Drawing.Size(36, 16)
        Me.lblAltQty.TabIndex = 15499
        Me.lblAltQty.Text = "0.00"
        Me.lblAltQty.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        'lblMainQty
        Me.lblMainQty.BackColor = System.Drawing.SystemColors.Control
        Me.lblMainQty.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMainQty.Location = New System.Drawing.Point(428, 307)
        Me.lblMainQty.Name = "lblMainQty"
        Me.lblMainQty.Size = New System.Drawing.Size(36, 16)
        Me.lblMainQty.TabIndex = 15498
        Me.lblMainQty.Text = "0.00"
        Me.lblMainQty.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        'RefList
        Me.RefList.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RefList.FormattingEnabled = True
        Me.RefList.ItemHeight = 16
        Me.RefList.Location = New System.Drawing.Point(73, 189)
        Me.RefList.Name = "RefList"
        Me.RefList.Size = New System.Drawing.Size(145, 84)
        Me.RefList.TabIndex = 15504
        Me.RefList.Visible = False
        'txtRefList
        Me.txtRefList.BackColor = System.Drawing.Color.Silver
        Me.txtRefList.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtRefList.Location = New System.Drawing.Point(73, 168)
        Me.txtRefList.Name = "txtRefList"
        Me.txtRefList.Size = New System.Drawing.Size(145, 21)
        Me.txtRefList.TabIndex = 15503
        Me.txtRefList.Visible = False
        'RefListBCN
        Me.RefListBCN.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RefListBCN.FormattingEnabled = True
        Me.RefListBCN.ItemHeight = 16
        Me.RefListBCN.Location = New System.Drawing.Point(600, 130)
        Me.RefListBCN.Name = "RefListBCN"
        Me.RefListBCN.Size = New System.Drawing.Size(145, 84)
        Me.RefListBCN.TabIndex = 15506
        Me.RefListBCN.Visible = False
        'txtRefListBCN
        Me.txtRefListBCN.BackColor = System.Drawing.Color.Silver
        Me.txtRefListBCN.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtRefListBCN.Location = New System.Drawing.Point(600, 109)
        Me.txtRefListBCN.Name = "txtRefListBCN"
        Me.txtRefListBCN.Size = New System.Drawing.Size(145, 21)
        Me.txtRefListBCN.TabIndex = 15505
        Me.txtRefListBCN.Visible = False
        'ItemImage
        Me.ItemImage.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ItemImage.ErrorImage = CType(resources.GetObject("ItemImage.ErrorImage"), System.Drawing.Image)
        Me.ItemImage.Image = My.Resources.Resources.Itm_Image
        Me.ItemImage.Location = New System.Drawing.Point(12, 309)
        Me.ItemImage.Name = "ItemImage"
        Me.ItemImage.Size = New System.Drawing.Size(60, 60)
        Me.ItemImage.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.ItemImage.TabIndex = 15507
        Me.ItemImage.TabStop = False
        'RefListBatch
        Me.RefListBatch.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RefListBatch.FormattingEnabled = True
        Me.RefListBatch.ItemHeight = 14
        Me.RefListBatch.Location = New System.Drawing.Point(73, 103)
        Me.RefListBatch.Name = "RefListBatch"
        Me.RefListBatch.Size = New System.Drawing.Size(145, 74)
        Me.RefListBatch.TabIndex = 15509
        Me.RefListBatch.Visible = False
        'txtRefListBatch
        Me.txtRefListBatch.BackColor = System.Drawing.Color.Silver
        Me.txtRefListBatch.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtRefListBatch.Location = New System.Drawing.Point(73, 82)
        Me.txtRefListBatch.Name = "txtRefListBatch"
        Me.txtRefListBatch.Size = New System.Drawing.Size(145, 21)
        Me.txtRefListBatch.TabIndex = 15508
        Me.txtRefListBatch.Visible = False
        'cmdDropDown
        Me.cmdDropDown.Location = New System.Drawing.Point(485, 346)
        Me.cmdDropDown.Name = "cmdDropDown"
        Me.cmdDropDown.Size = New System.Drawing.Size(122, 23)
        Me.cmdDropDown.TabIndex = 15510
        Me.cmdDropDown.Text = "Disable Dropdown"
        Me.cmdDropDown.UseVisualStyleBackColor = True
        'txtLotNarration
        Me.txtLotNarration.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtLotNarration.Location = New System.Drawing.Point(497, 177)
        Me.txtLotNarration.Name = "txtLotNarration"
        Me.txtLotNarration.Size = New System.Drawing.Size(143, 22)
        Me.txtLotNarration.TabIndex = 15497
        Me.txtLotNarration.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtLotNarration.TextControl = ""
        Me.txtLotNarration.TextDecimalLen = 2
        Me.txtLotNarration.TextFromGrid = CybeVia.TextFromGrid.GridText
        Me.txtLotNarration.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtLotNarration.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtLotNarration.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtLotNarration.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtLotNarration.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtLotNarration.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtLotNarration.TextMaxLength = 0
        Me.txtLotNarration.TextPasswordChar = Nothing
        Me.txtLotNarration.Visible = False
        'txtDate
        Me.txtDate.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtDate.Location = New System.Drawing.Point(228, 133)
        Me.txtDate.Name = "txtDate"
        Me.txtDate.Size = New System.Drawing.Size(153, 22)
        Me.txtDate.TabIndex = 15496
        Me.txtDate.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtDate.TextControl = "22-07-2019"
        Me.txtDate.TextDecimalLen = 2
        Me.txtDate.TextFromGrid = CybeVia.TextFromGrid.GridText
        Me.txtDate.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtDate.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateAnyYear
        Me.txtDate.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtDate.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtDate.TextLoadType = CybeVia.TextLoadType.DateText
        Me.txtDate.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtDate.TextMaxLength = 20
        Me.txtDate.TextPasswordChar = Nothing
        Me.txtDate.Visible = False
        'ListSupplier
        Me.ListSupplier.BlockMasterType_CodeAllocate = CType(0, Long)
        Me.ListSupplier.ListBinMC_CodeAllocate = CType(201, Long)
        Me.ListSupplier.ListLoadType = CybeVia.ListLoadType.AccountSalePurchase
        Me.ListSupplier.ListParameterGrpCode_CodeAllocate = CType(-1, Long)
        Me.ListSupplier.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.ListSupplier.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.ListSupplier.Location = New System.Drawing.Point(272, 234)
        Me.ListSupplier.Name = "ListSupplier"
        Me.ListSupplier.Size = New System.Drawing.Size(153, 23)
        Me.ListSupplier.TabIndex = 15495
        Me.ListSupplier.TextControl = ""
        Me.ListSupplier.TextGridListName = ""
        Me.ListSupplier.TextListBefore = ""
        Me.ListSupplier.TextListHeight = 114
        Me.ListSupplier.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.ListSupplier.TextListValid = CybeVia.TextListValid.ValidTrue
        Me.ListSupplier.Visible = False
        'txtParaOpen
        Me.txtParaOpen.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtParaOpen.Location = New System.Drawing.Point(326, 177)
        Me.txtParaOpen.Name = "txtParaOpen"
        Me.txtParaOpen.Size = New System.Drawing.Size(143, 22)
        Me.txtParaOpen.TabIndex = 15480
        Me.txtParaOpen.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtParaOpen.TextControl = ""
        Me.txtParaOpen.TextDecimalLen = 2
        Me.txtParaOpen.TextFromGrid = CybeVia.TextFromGrid.GridText
        Me.txtParaOpen.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtParaOpen.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtParaOpen.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtParaOpen.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtParaOpen.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtParaOpen.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtParaOpen.TextMaxLength = 0
        Me.txtParaOpen.TextPasswordChar = Nothing
        Me.txtParaOpen.Visible = False
        'txtParaPredifine
        Me.txtParaPredifine.BlockMasterType_CodeAllocate = CType(0, Long)
        Me.txtParaPredifine.ListBinMC_CodeAllocate = CType(201, Long)
        Me.txtParaPredifine.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.txtParaPredifine.ListParameterGrpCode_CodeAllocate = CType(-1, Long)
        Me.txtParaPredifine.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.txtParaPredifine.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.txtParaPredifine.Location = New System.Drawing.Point(431, 218)
        Me.txtParaPredifine.Name = "txtParaPredifine"
        Me.txtParaPredifine.Size = New System.Drawing.Size(209, 24)
        Me.txtParaPredifine.TabIndex = 15477
        Me.txtParaPredifine.TextControl = ""
        Me.txtParaPredifine.TextGridListName = ""
        Me.txtParaPredifine.TextListBefore = ""
        Me.txtParaPredifine.TextListHeight = 114
        Me.txtParaPredifine.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtParaPredifine.TextListValid = CybeVia.TextListValid.ValidTrue
        Me.txtParaPredifine.Visible = False
        'txtNumber
        Me.txtNumber.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtNumber.Location = New System.Drawing.Point(421, 142)
        Me.txtNumber.Name = "txtNumber"
        Me.txtNumber.Size = New System.Drawing.Size(143, 22)
        Me.txtNumber.TabIndex = 15479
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
        'KpGridW1
        Me.KpGridW1.BackColor = System.Drawing.Color.Transparent
        Me.KpGridW1.Location = New System.Drawing.Point(13, 82)
        Me.KpGridW1.Name = "KpGridW1"
        Me.KpGridW1.Size = New System.Drawing.Size(760, 221)
        Me.KpGridW1.TabIndex = 15478
        'frmBundleSaleParameter
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(799, 400)
        Me.Controls.Add(Me.cmdDropDown)
        Me.Controls.Add(Me.RefListBatch)
        Me.Controls.Add(Me.txtRefListBatch)
        Me.Controls.Add(Me.ItemImage)
        Me.Controls.Add(Me.RefListBCN)
        Me.Controls.Add(Me.txtRefListBCN)
        Me.Controls.Add(Me.RefList)
        Me.Controls.Add(Me.txtRefList)
        Me.Controls.Add(Me.lblGrdAmt)
        Me.Controls.Add(Me.lblAmount)
        Me.Controls.Add(Me.lblSubQty)
        Me.Controls.Add(Me.lblAltQty)
        Me.Controls.Add(Me.lblMainQty)
        Me.Controls.Add(Me.txtLotNarration)
        Me.Controls.Add(Me.txtDate)
        Me.Controls.Add(Me.ListSupplier)
        Me.Controls.Add(Me.lblOpnStk)
        Me.Controls.Add(Me.lblItem)
        Me.Controls.Add(Me.txtParaOpen)
        Me.Controls.Add(Me.txtParaPredifine)
        Me.Controls.Add(Me.txtNumber)
        Me.Controls.Add(Me.KpGridW1)
        Me.Controls.Add(Me.cmdQuit)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.lblTitle)
        Me.Controls.Add(Me.lblClose)
        Me.Controls.Add(Me.lblBottom)
        Me.Controls.Add(Me.PictureBottom)
        Me.Controls.Add(Me.lblp)
        Me.Controls.Add(Me.PictureBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.KeyPreview = True
        Me.Name = "frmBundleSaleParameter"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "frmItemSaleParameter"
        CType(Me.PictureBottom, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblp, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemImage, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
