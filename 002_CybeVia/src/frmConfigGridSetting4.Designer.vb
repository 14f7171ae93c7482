Partial Class frmConfigGridSetting4
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmConfigGridSetting4))
        Me.Button7 = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Button6 = New System.Windows.Forms.Button()
        Me.Button5 = New System.Windows.Forms.Button()
        Me.ListBox2 = New System.Windows.Forms.ListBox()
        Me.ListBox1 = New System.Windows.Forms.ListBox()
        Me.txtSearch = New System.Windows.Forms.TextBox()
        Me.Button4 = New System.Windows.Forms.Button()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lblGrd = New System.Windows.Forms.Label()
        Me.lblGridWidth = New System.Windows.Forms.Label()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.cmdDown = New System.Windows.Forms.Button()
        Me.cmdUp = New System.Windows.Forms.Button()
        Me.cmdSave = New System.Windows.Forms.Button()
        Me.cmdQuit = New System.Windows.Forms.Button()
        Me.lblTitle = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.txtShowRowBSunGrid = New CybeVia.KPTextBox()
        Me.txtShowRowInGrid = New CybeVia.KPTextBox()
        Me.txtColHeaderHeight = New CybeVia.KPTextBox()
        Me.ListPriceOn = New CybeVia.KPListDefault()
        Me.KpGridV2 = New CybeVia.KPGridV()
        Me.KpGridV1 = New CybeVia.KPGridV()
        Me.KpGroup1 = New CybeVia.KPGroup()
        Me.KpBackScreen1 = New CybeVia.KPBackScreen()
        Me.SuspendLayout()
        '
        'Button7
        '
        Me.Button7.Location = New System.Drawing.Point(580, 218)
        Me.Button7.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Button7.Name = "Button7"
        Me.Button7.Size = New System.Drawing.Size(73, 28)
        Me.Button7.TabIndex = 15275
        Me.Button7.Text = "Button7"
        Me.Button7.UseVisualStyleBackColor = True
        Me.Button7.Visible = False
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label2.Location = New System.Drawing.Point(324, 190)
        Me.Label2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(313, 31)
        Me.Label2.TabIndex = 15274
        Me.Label2.Text = "( Default Grid Column Header Height  :  23 )"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label3.Location = New System.Drawing.Point(55, 192)
        Me.Label3.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(229, 25)
        Me.Label3.TabIndex = 15272
        Me.Label3.Text = "Column Headers Height : "
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Button6
        '
        Me.Button6.Location = New System.Drawing.Point(580, 618)
        Me.Button6.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Button6.Name = "Button6"
        Me.Button6.Size = New System.Drawing.Size(80, 28)
        Me.Button6.TabIndex = 15271
        Me.Button6.Text = "Button6"
        Me.Button6.UseVisualStyleBackColor = True
        Me.Button6.Visible = False
        '
        'Button5
        '
        Me.Button5.Location = New System.Drawing.Point(716, 726)
        Me.Button5.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(100, 28)
        Me.Button5.TabIndex = 15270
        Me.Button5.Text = "Button5"
        Me.Button5.UseVisualStyleBackColor = True
        Me.Button5.Visible = False
        '
        'ListBox2
        '
        Me.ListBox2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ListBox2.FormattingEnabled = True
        Me.ListBox2.ItemHeight = 20
        Me.ListBox2.Location = New System.Drawing.Point(251, 254)
        Me.ListBox2.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.ListBox2.Name = "ListBox2"
        Me.ListBox2.Size = New System.Drawing.Size(320, 444)
        Me.ListBox2.TabIndex = 15269
        Me.ListBox2.Visible = False
        '
        'ListBox1
        '
        Me.ListBox1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ListBox1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ListBox1.FormattingEnabled = True
        Me.ListBox1.ItemHeight = 20
        Me.ListBox1.Location = New System.Drawing.Point(59, 254)
        Me.ListBox1.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.ListBox1.Name = "ListBox1"
        Me.ListBox1.Size = New System.Drawing.Size(513, 442)
        Me.ListBox1.TabIndex = 15268
        '
        'txtSearch
        '
        Me.txtSearch.BackColor = System.Drawing.Color.Silver
        Me.txtSearch.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSearch.Location = New System.Drawing.Point(59, 220)
        Me.txtSearch.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.txtSearch.Name = "txtSearch"
        Me.txtSearch.Size = New System.Drawing.Size(512, 24)
        Me.txtSearch.TabIndex = 15267
        '
        'Button4
        '
        Me.Button4.Image = CType(resources.GetObject("Button4.Image"), System.Drawing.Image)
        Me.Button4.Location = New System.Drawing.Point(580, 484)
        Me.Button4.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(80, 74)
        Me.Button4.TabIndex = 15266
        Me.Button4.UseVisualStyleBackColor = True
        '
        'Button3
        '
        Me.Button3.Image = CType(resources.GetObject("Button3.Image"), System.Drawing.Image)
        Me.Button3.Location = New System.Drawing.Point(580, 311)
        Me.Button3.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(80, 74)
        Me.Button3.TabIndex = 15265
        Me.Button3.UseVisualStyleBackColor = True
        '
        'TextBox1
        '
        Me.TextBox1.Location = New System.Drawing.Point(439, 731)
        Me.TextBox1.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(116, 22)
        Me.TextBox1.TabIndex = 15263
        Me.TextBox1.Visible = False
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label1.Location = New System.Drawing.Point(675, 727)
        Me.Label1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(391, 31)
        Me.Label1.TabIndex = 15261
        Me.Label1.Text = "( Maximum Grid width can not be more than 1035 )"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblGrd
        '
        Me.lblGrd.BackColor = System.Drawing.Color.Transparent
        Me.lblGrd.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblGrd.ForeColor = System.Drawing.Color.Black
        Me.lblGrd.Location = New System.Drawing.Point(944, 695)
        Me.lblGrd.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblGrd.Name = "lblGrd"
        Me.lblGrd.Size = New System.Drawing.Size(121, 31)
        Me.lblGrd.TabIndex = 15260
        Me.lblGrd.Text = "0"
        Me.lblGrd.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblGridWidth
        '
        Me.lblGridWidth.BackColor = System.Drawing.Color.Transparent
        Me.lblGridWidth.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblGridWidth.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblGridWidth.Location = New System.Drawing.Point(680, 697)
        Me.lblGridWidth.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblGridWidth.Name = "lblGridWidth"
        Me.lblGridWidth.Size = New System.Drawing.Size(121, 31)
        Me.lblGridWidth.TabIndex = 15259
        Me.lblGridWidth.Text = "Grid Width : "
        Me.lblGridWidth.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(1433, 592)
        Me.Button2.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(115, 54)
        Me.Button2.TabIndex = 15254
        Me.Button2.Text = "Reset Default"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(580, 254)
        Me.Button1.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(73, 31)
        Me.Button1.TabIndex = 15258
        Me.Button1.Text = "Button1"
        Me.Button1.UseVisualStyleBackColor = True
        Me.Button1.Visible = False
        '
        'cmdDown
        '
        Me.cmdDown.Image = CType(resources.GetObject("cmdDown.Image"), System.Drawing.Image)
        Me.cmdDown.Location = New System.Drawing.Point(1445, 484)
        Me.cmdDown.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.cmdDown.Name = "cmdDown"
        Me.cmdDown.Size = New System.Drawing.Size(80, 74)
        Me.cmdDown.TabIndex = 15253
        Me.cmdDown.UseVisualStyleBackColor = True
        '
        'cmdUp
        '
        Me.cmdUp.Image = CType(resources.GetObject("cmdUp.Image"), System.Drawing.Image)
        Me.cmdUp.Location = New System.Drawing.Point(1445, 311)
        Me.cmdUp.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.cmdUp.Name = "cmdUp"
        Me.cmdUp.Size = New System.Drawing.Size(80, 74)
        Me.cmdUp.TabIndex = 15252
        Me.cmdUp.UseVisualStyleBackColor = True
        '
        'cmdSave
        '
        Me.cmdSave.Location = New System.Drawing.Point(1168, 729)
        Me.cmdSave.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(124, 28)
        Me.cmdSave.TabIndex = 15250
        Me.cmdSave.Text = "Save"
        Me.cmdSave.UseVisualStyleBackColor = True
        '
        'cmdQuit
        '
        Me.cmdQuit.Location = New System.Drawing.Point(1300, 726)
        Me.cmdQuit.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.cmdQuit.Name = "cmdQuit"
        Me.cmdQuit.Size = New System.Drawing.Size(125, 31)
        Me.cmdQuit.TabIndex = 15251
        Me.cmdQuit.Text = "Quit"
        Me.cmdQuit.UseVisualStyleBackColor = True
        '
        'lblTitle
        '
        Me.lblTitle.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitle.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblTitle.Location = New System.Drawing.Point(55, 49)
        Me.lblTitle.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(1111, 31)
        Me.lblTitle.TabIndex = 15256
        Me.lblTitle.Text = "Grid Setting"
        Me.lblTitle.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label4.Location = New System.Drawing.Point(1073, 193)
        Me.Label4.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(335, 17)
        Me.Label4.TabIndex = 15278
        Me.Label4.Text = "( Default Grid Rows  :  10     Minimum Grid Rows  : 3 )"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label5.Location = New System.Drawing.Point(675, 196)
        Me.Label5.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(240, 18)
        Me.Label5.TabIndex = 15276
        Me.Label5.Text = "No. of Rows  Show in Item Grid"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label6.Location = New System.Drawing.Point(1073, 224)
        Me.Label6.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(335, 17)
        Me.Label6.TabIndex = 15281
        Me.Label6.Text = "( Default Grid Rows  :  5       Minimum Grid Rows  : 3 )"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.BackColor = System.Drawing.Color.Transparent
        Me.Label7.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label7.Location = New System.Drawing.Point(675, 226)
        Me.Label7.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(283, 18)
        Me.Label7.TabIndex = 15279
        Me.Label7.Text = "No. of Rows Show in Bill Sundry Grid"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtShowRowBSunGrid
        '
        Me.txtShowRowBSunGrid.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtShowRowBSunGrid.Location = New System.Drawing.Point(1020, 226)
        Me.txtShowRowBSunGrid.Margin = New System.Windows.Forms.Padding(5)
        Me.txtShowRowBSunGrid.Name = "txtShowRowBSunGrid"
        Me.txtShowRowBSunGrid.Size = New System.Drawing.Size(45, 27)
        Me.txtShowRowBSunGrid.TabIndex = 15280
        Me.txtShowRowBSunGrid.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtShowRowBSunGrid.TextControl = "5"
        Me.txtShowRowBSunGrid.TextDecimalLen = 2
        Me.txtShowRowBSunGrid.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtShowRowBSunGrid.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtShowRowBSunGrid.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtShowRowBSunGrid.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtShowRowBSunGrid.TextLoadType = CybeVia.TextLoadType.NumbericOnly
        Me.txtShowRowBSunGrid.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtShowRowBSunGrid.TextMaxLength = 0
        Me.txtShowRowBSunGrid.TextPasswordChar = Nothing
        '
        'txtShowRowInGrid
        '
        Me.txtShowRowInGrid.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtShowRowInGrid.Location = New System.Drawing.Point(1020, 196)
        Me.txtShowRowInGrid.Margin = New System.Windows.Forms.Padding(5)
        Me.txtShowRowInGrid.Name = "txtShowRowInGrid"
        Me.txtShowRowInGrid.Size = New System.Drawing.Size(45, 27)
        Me.txtShowRowInGrid.TabIndex = 15277
        Me.txtShowRowInGrid.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtShowRowInGrid.TextControl = "10"
        Me.txtShowRowInGrid.TextDecimalLen = 2
        Me.txtShowRowInGrid.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtShowRowInGrid.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtShowRowInGrid.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtShowRowInGrid.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtShowRowInGrid.TextLoadType = CybeVia.TextLoadType.NumbericOnly
        Me.txtShowRowInGrid.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtShowRowInGrid.TextMaxLength = 0
        Me.txtShowRowInGrid.TextPasswordChar = Nothing
        '
        'txtColHeaderHeight
        '
        Me.txtColHeaderHeight.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtColHeaderHeight.Location = New System.Drawing.Point(271, 192)
        Me.txtColHeaderHeight.Margin = New System.Windows.Forms.Padding(5)
        Me.txtColHeaderHeight.Name = "txtColHeaderHeight"
        Me.txtColHeaderHeight.Size = New System.Drawing.Size(45, 27)
        Me.txtColHeaderHeight.TabIndex = 15273
        Me.txtColHeaderHeight.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtColHeaderHeight.TextControl = "23"
        Me.txtColHeaderHeight.TextDecimalLen = 2
        Me.txtColHeaderHeight.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtColHeaderHeight.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtColHeaderHeight.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtColHeaderHeight.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtColHeaderHeight.TextLoadType = CybeVia.TextLoadType.NumbericOnly
        Me.txtColHeaderHeight.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtColHeaderHeight.TextMaxLength = 0
        Me.txtColHeaderHeight.TextPasswordChar = Nothing
        '
        'ListPriceOn
        '
        Me.ListPriceOn.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ListPriceOn.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.ListPriceOn.Location = New System.Drawing.Point(1088, 311)
        Me.ListPriceOn.Margin = New System.Windows.Forms.Padding(4)
        Me.ListPriceOn.Name = "ListPriceOn"
        Me.ListPriceOn.Size = New System.Drawing.Size(204, 32)
        Me.ListPriceOn.TabIndex = 15264
        Me.ListPriceOn.TextControl = ""
        Me.ListPriceOn.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.ListPriceOn.TextListHeight = 114
        Me.ListPriceOn.Visible = False
        '
        'KpGridV2
        '
        Me.KpGridV2.BackColor = System.Drawing.Color.Transparent
        Me.KpGridV2.Location = New System.Drawing.Point(679, 258)
        Me.KpGridV2.Margin = New System.Windows.Forms.Padding(5)
        Me.KpGridV2.Name = "KpGridV2"
        Me.KpGridV2.Size = New System.Drawing.Size(578, 441)
        Me.KpGridV2.TabIndex = 15249
        '
        'KpGridV1
        '
        Me.KpGridV1.BackColor = System.Drawing.Color.Transparent
        Me.KpGridV1.Location = New System.Drawing.Point(57, 75)
        Me.KpGridV1.Margin = New System.Windows.Forms.Padding(5)
        Me.KpGridV1.Name = "KpGridV1"
        Me.KpGridV1.Size = New System.Drawing.Size(1053, 113)
        Me.KpGridV1.TabIndex = 15255
        '
        'KpGroup1
        '
        Me.KpGroup1.Location = New System.Drawing.Point(32, 38)
        Me.KpGroup1.Margin = New System.Windows.Forms.Padding(5)
        Me.KpGroup1.Name = "KpGroup1"
        Me.KpGroup1.Size = New System.Drawing.Size(1536, 743)
        Me.KpGroup1.TabIndex = 15257
        Me.KpGroup1.TextControl = ""
        '
        'KpBackScreen1
        '
        Me.KpBackScreen1.BackColor = System.Drawing.Color.Silver
        Me.KpBackScreen1.Location = New System.Drawing.Point(3, -1)
        Me.KpBackScreen1.Margin = New System.Windows.Forms.Padding(5)
        Me.KpBackScreen1.Name = "KpBackScreen1"
        Me.KpBackScreen1.Size = New System.Drawing.Size(1280, 658)
        Me.KpBackScreen1.TabIndex = 15262
        Me.KpBackScreen1.TabStop = False
        '
        'frmConfigGridSetting4
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1593, 838)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.txtShowRowBSunGrid)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.txtShowRowInGrid)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Button7)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.txtColHeaderHeight)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Button6)
        Me.Controls.Add(Me.Button5)
        Me.Controls.Add(Me.ListBox2)
        Me.Controls.Add(Me.ListBox1)
        Me.Controls.Add(Me.txtSearch)
        Me.Controls.Add(Me.Button4)
        Me.Controls.Add(Me.Button3)
        Me.Controls.Add(Me.ListPriceOn)
        Me.Controls.Add(Me.TextBox1)
        Me.Controls.Add(Me.KpGridV2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.lblGrd)
        Me.Controls.Add(Me.lblGridWidth)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.KpGridV1)
        Me.Controls.Add(Me.cmdDown)
        Me.Controls.Add(Me.cmdUp)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.cmdQuit)
        Me.Controls.Add(Me.lblTitle)
        Me.Controls.Add(Me.KpGroup1)
        Me.Controls.Add(Me.KpBackScreen1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.KeyPreview = True
        Me.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Name = "frmConfigGridSetting4"
        Me.ShowInTaskbar = False
        Me.Text = "frmConfigGridSetting4"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
