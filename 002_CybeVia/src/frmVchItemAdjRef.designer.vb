Partial Class frmVchItemAdjRef
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.lblOpnStk = New System.Windows.Forms.Label()
        Me.lblItem = New System.Windows.Forms.Label()
        Me.PictureBottom = New System.Windows.Forms.PictureBox()
        Me.lblp = New System.Windows.Forms.PictureBox()
        Me.lblTitle = New System.Windows.Forms.Label()
        Me.lblClose = New System.Windows.Forms.Label()
        Me.cmdQuit = New System.Windows.Forms.Button()
        Me.cmdSave = New System.Windows.Forms.Button()
        Me.lblBottom = New System.Windows.Forms.Label()
        Me.lblSubQty = New System.Windows.Forms.Label()
        Me.lblAltQty = New System.Windows.Forms.Label()
        Me.lblMainQty = New System.Windows.Forms.Label()
        Me.RefList = New System.Windows.Forms.ListBox()
        Me.txtRefList = New System.Windows.Forms.TextBox()
        Me.txtReference = New KPTextBox()
        Me.txtName = New KPTextBox()
        Me.txtParaOpen = New KPTextBox()
        Me.txtParaPredifine = New KPListBox()
        Me.txtNumber = New KPTextBox()
        Me.txtDate = New KPText()
        Me.KpGridW1 = New KPGridW()
        Me.txtRefFinishGoods = New System.Windows.Forms.TextBox()
        Me.FinishGoodsList = New System.Windows.Forms.ListView()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBottom, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblp, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'PictureBox1
        '
        Me.PictureBox1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PictureBox1.Location = New System.Drawing.Point(0, 0)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(866, 396)
        Me.PictureBox1.TabIndex = 15484
        Me.PictureBox1.TabStop = False
        '
        'lblOpnStk
        '
        Me.lblOpnStk.BackColor = System.Drawing.SystemColors.Control
        Me.lblOpnStk.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOpnStk.ForeColor = System.Drawing.Color.Purple
        Me.lblOpnStk.Location = New System.Drawing.Point(11, 48)
        Me.lblOpnStk.Name = "lblOpnStk"
        Me.lblOpnStk.Size = New System.Drawing.Size(766, 22)
        Me.lblOpnStk.TabIndex = 15494
        Me.lblOpnStk.Text = "Main Qty : 500"
        Me.lblOpnStk.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblItem
        '
        Me.lblItem.BackColor = System.Drawing.SystemColors.Control
        Me.lblItem.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblItem.ForeColor = System.Drawing.Color.Purple
        Me.lblItem.Location = New System.Drawing.Point(10, 24)
        Me.lblItem.Name = "lblItem"
        Me.lblItem.Size = New System.Drawing.Size(768, 22)
        Me.lblItem.TabIndex = 15493
        Me.lblItem.Text = "Item : Abc ; MC : Main Store"
        Me.lblItem.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'PictureBottom
        '
        Me.PictureBottom.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.PictureBottom.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.PictureBottom.Location = New System.Drawing.Point(0, 375)
        Me.PictureBottom.Name = "PictureBottom"
        Me.PictureBottom.Size = New System.Drawing.Size(866, 21)
        Me.PictureBottom.TabIndex = 15492
        Me.PictureBottom.TabStop = False
        '
        'lblp
        '
        Me.lblp.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.lblp.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblp.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblp.Location = New System.Drawing.Point(0, 0)
        Me.lblp.Name = "lblp"
        Me.lblp.Size = New System.Drawing.Size(866, 21)
        Me.lblp.TabIndex = 15491
        Me.lblp.TabStop = False
        '
        'lblTitle
        '
        Me.lblTitle.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.lblTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitle.ForeColor = System.Drawing.Color.White
        Me.lblTitle.Location = New System.Drawing.Point(37, 2)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(740, 18)
        Me.lblTitle.TabIndex = 15496
        Me.lblTitle.Text = "Configure Refrence of Item"
        Me.lblTitle.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblClose
        '
        Me.lblClose.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblClose.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblClose.Location = New System.Drawing.Point(841, 1)
        Me.lblClose.Name = "lblClose"
        Me.lblClose.Size = New System.Drawing.Size(18, 18)
        Me.lblClose.TabIndex = 15495
        Me.lblClose.Text = "X"
        Me.lblClose.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cmdQuit
        '
        Me.cmdQuit.Location = New System.Drawing.Point(426, 347)
        Me.cmdQuit.Name = "cmdQuit"
        Me.cmdQuit.Size = New System.Drawing.Size(93, 23)
        Me.cmdQuit.TabIndex = 2
        Me.cmdQuit.Text = "Quit"
        Me.cmdQuit.UseVisualStyleBackColor = True
        '
        'cmdSave
        '
        Me.cmdSave.Location = New System.Drawing.Point(328, 347)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(93, 23)
        Me.cmdSave.TabIndex = 1
        Me.cmdSave.Text = "OK"
        Me.cmdSave.UseVisualStyleBackColor = True
        '
        'lblBottom
        '
        Me.lblBottom.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.lblBottom.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBottom.ForeColor = System.Drawing.Color.White
        Me.lblBottom.Location = New System.Drawing.Point(37, 376)
        Me.lblBottom.Name = "lblBottom"
        Me.lblBottom.Size = New System.Drawing.Size(767, 19)
        Me.lblBottom.TabIndex = 15499
        Me.lblBottom.Text = "Esc==> Quit     F2==> Save"
        Me.lblBottom.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblSubQty
        '
        Me.lblSubQty.BackColor = System.Drawing.SystemColors.Control
        Me.lblSubQty.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSubQty.Location = New System.Drawing.Point(585, 303)
        Me.lblSubQty.Name = "lblSubQty"
        Me.lblSubQty.Size = New System.Drawing.Size(36, 16)
        Me.lblSubQty.TabIndex = 15503
        Me.lblSubQty.Text = "0.00"
        Me.lblSubQty.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblAltQty
        '
        Me.lblAltQty.BackColor = System.Drawing.SystemColors.Control
        Me.lblAltQty.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAltQty.Location = New System.Drawing.Point(511, 302)
        Me.lblAltQty.Name = "lblAltQty"
        Me.lblAltQty.Size = New System.Drawing.Size(36, 16)
        Me.lblAltQty.TabIndex = 15502
        Me.lblAltQty.Text = "0.00"
        Me.lblAltQty.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblMainQty
        '
        Me.lblMainQty.BackColor = System.Drawing.SystemColors.Control
        Me.lblMainQty.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMainQty.Location = New System.Drawing.Point(442, 302)
        Me.lblMainQty.Name = "lblMainQty"
        Me.lblMainQty.Size = New System.Drawing.Size(36, 16)
        Me.lblMainQty.TabIndex = 15501
        Me.lblMainQty.Text = "0.00"
        Me.lblMainQty.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'RefList
        '
        Me.RefList.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RefList.FormattingEnabled = True
        Me.RefList.ItemHeight = 16
        Me.RefList.Location = New System.Drawing.Point(532, 198)
        Me.RefList.Name = "RefList"
        Me.RefList.Size = New System.Drawing.Size(145, 84)
        Me.RefList.TabIndex = 15510
        Me.RefList.Visible = False
        '
        'txtRefList
        '
        Me.txtRefList.BackColor = System.Drawing.Color.Silver
        Me.txtRefList.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtRefList.Location = New System.Drawing.Point(532, 177)
        Me.txtRefList.Name = "txtRefList"
        Me.txtRefList.Size = New System.Drawing.Size(145, 21)
        Me.txtRefList.TabIndex = 15509
        Me.txtRefList.Visible = False
        '
        'txtReference
        '
        Me.txtReference.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtReference.Location = New System.Drawing.Point(78, 128)
        Me.txtReference.Name = "txtReference"
        Me.txtReference.Size = New System.Drawing.Size(153, 22)
        Me.txtReference.TabIndex = 15511
        Me.txtReference.TextAlign = TextAlign.TextAlignLeft
        Me.txtReference.TextControl = ""
        Me.txtReference.TextDecimalLen = 2
        Me.txtReference.TextFromGrid = TextFromGrid.GridText
        Me.txtReference.TextListLocked = TextListLocked.LockFalse
        Me.txtReference.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtReference.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtReference.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.txtReference.TextLoadType = TextLoadType.NormalCase
        Me.txtReference.TextLocked = TextLocked.LockFalse
        Me.txtReference.TextMaxLength = 20
        Me.txtReference.TextPasswordChar = Nothing
        Me.txtReference.Visible = False
        '
        'txtName
        '
        Me.txtName.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtName.Location = New System.Drawing.Point(278, 128)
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
        'txtParaOpen
        '
        Me.txtParaOpen.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtParaOpen.Location = New System.Drawing.Point(190, 196)
        Me.txtParaOpen.Name = "txtParaOpen"
        Me.txtParaOpen.Size = New System.Drawing.Size(143, 22)
        Me.txtParaOpen.TabIndex = 15506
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
        Me.txtParaPredifine.BlockMasterType_CodeAllocate = 0L
        Me.txtParaPredifine.ListBinMC_CodeAllocate = 201L
        Me.txtParaPredifine.ListLoadType = ListLoadType.AccCategory
        Me.txtParaPredifine.ListParameterGrpCode_CodeAllocate = -1L
        Me.txtParaPredifine.ListTextCategoryType = TextCategoryType.Category1
        Me.txtParaPredifine.ListTextSeriesType = TextSeriesType.AllSeries
        Me.txtParaPredifine.Location = New System.Drawing.Point(295, 237)
        Me.txtParaPredifine.Name = "txtParaPredifine"
        Me.txtParaPredifine.Size = New System.Drawing.Size(209, 24)
        Me.txtParaPredifine.TabIndex = 15507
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
        Me.txtNumber.Location = New System.Drawing.Point(176, 156)
        Me.txtNumber.Name = "txtNumber"
        Me.txtNumber.Size = New System.Drawing.Size(143, 22)
        Me.txtNumber.TabIndex = 15505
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
        'txtDate
        '
        Me.txtDate.Location = New System.Drawing.Point(363, 186)
        Me.txtDate.Name = "txtDate"
        Me.txtDate.Size = New System.Drawing.Size(141, 24)
        Me.txtDate.TabIndex = 15504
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
        'KpGridW1
        '
        Me.KpGridW1.BackColor = System.Drawing.Color.Transparent
        Me.KpGridW1.Location = New System.Drawing.Point(12, 78)
        Me.KpGridW1.Name = "KpGridW1"
        Me.KpGridW1.Size = New System.Drawing.Size(760, 221)
        Me.KpGridW1.TabIndex = 0
        '
        'txtRefFinishGoods
        '
        Me.txtRefFinishGoods.BackColor = System.Drawing.Color.Silver
        Me.txtRefFinishGoods.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtRefFinishGoods.Location = New System.Drawing.Point(427, 111)
        Me.txtRefFinishGoods.Name = "txtRefFinishGoods"
        Me.txtRefFinishGoods.Size = New System.Drawing.Size(214, 21)
        Me.txtRefFinishGoods.TabIndex = 15521
        Me.txtRefFinishGoods.Visible = False
        '
        'FinishGoodsList
        '
        Me.FinishGoodsList.BackColor = System.Drawing.Color.White
        Me.FinishGoodsList.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.FinishGoodsList.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FinishGoodsList.ForeColor = System.Drawing.Color.Black
        Me.FinishGoodsList.FullRowSelect = True
        Me.FinishGoodsList.GridLines = True
        Me.FinishGoodsList.Location = New System.Drawing.Point(436, 128)
        Me.FinishGoodsList.MultiSelect = False
        Me.FinishGoodsList.Name = "FinishGoodsList"
        Me.FinishGoodsList.Size = New System.Drawing.Size(215, 118)
        Me.FinishGoodsList.TabIndex = 15520
        Me.FinishGoodsList.UseCompatibleStateImageBehavior = False
        Me.FinishGoodsList.View = System.Windows.Forms.View.Details
        Me.FinishGoodsList.Visible = False
        '
        'frmVchItemAdjRef
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(866, 396)
        Me.Controls.Add(Me.txtRefFinishGoods)
        Me.Controls.Add(Me.FinishGoodsList)
        Me.Controls.Add(Me.txtReference)
        Me.Controls.Add(Me.RefList)
        Me.Controls.Add(Me.txtRefList)
        Me.Controls.Add(Me.txtName)
        Me.Controls.Add(Me.txtParaOpen)
        Me.Controls.Add(Me.txtParaPredifine)
        Me.Controls.Add(Me.txtNumber)
        Me.Controls.Add(Me.txtDate)
        Me.Controls.Add(Me.lblSubQty)
        Me.Controls.Add(Me.lblAltQty)
        Me.Controls.Add(Me.lblMainQty)
        Me.Controls.Add(Me.KpGridW1)
        Me.Controls.Add(Me.cmdQuit)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.lblBottom)
        Me.Controls.Add(Me.lblTitle)
        Me.Controls.Add(Me.lblClose)
        Me.Controls.Add(Me.lblOpnStk)
        Me.Controls.Add(Me.lblItem)
        Me.Controls.Add(Me.PictureBottom)
        Me.Controls.Add(Me.lblp)
        Me.Controls.Add(Me.PictureBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.KeyPreview = True
        Me.Name = "frmVchItemAdjRef"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "FrmDelevryNoteRef"
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBottom, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblp, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents lblOpnStk As System.Windows.Forms.Label
    Friend WithEvents lblItem As System.Windows.Forms.Label
    Friend WithEvents PictureBottom As System.Windows.Forms.PictureBox
    Friend WithEvents lblp As System.Windows.Forms.PictureBox
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents lblClose As System.Windows.Forms.Label
    Friend WithEvents cmdQuit As System.Windows.Forms.Button
    Friend WithEvents cmdSave As System.Windows.Forms.Button
    Friend WithEvents lblBottom As System.Windows.Forms.Label
    Friend WithEvents lblSubQty As System.Windows.Forms.Label
    Friend WithEvents lblAltQty As System.Windows.Forms.Label
    Friend WithEvents lblMainQty As System.Windows.Forms.Label
End Class
