Partial Class frmParameter
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.lblBottom = New System.Windows.Forms.Label()
        Me.PictureBottom = New System.Windows.Forms.PictureBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.lblTitle = New System.Windows.Forms.Label()
        Me.lblp = New System.Windows.Forms.PictureBox()
        Me.cmdSave = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.RBP1 = New System.Windows.Forms.RadioButton()
        Me.RBP2 = New System.Windows.Forms.RadioButton()
        Me.RBP3 = New System.Windows.Forms.RadioButton()
        Me.RBP4 = New System.Windows.Forms.RadioButton()
        Me.RBP5 = New System.Windows.Forms.RadioButton()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.RBImage5 = New System.Windows.Forms.RadioButton()
        Me.RBImage4 = New System.Windows.Forms.RadioButton()
        Me.RBImage3 = New System.Windows.Forms.RadioButton()
        Me.RBImage2 = New System.Windows.Forms.RadioButton()
        Me.RBImage1 = New System.Windows.Forms.RadioButton()
        Dim pnlImage As New System.Windows.Forms.Panel()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.txtImagePath = New CybeVia.KPTextBox()
        Me.txtEnableImage = New CybeVia.KPTextBox()
        Me.txtEnableHSN = New CybeVia.KPTextBox()
        Me.txtPredefine1 = New CybeVia.KPListBox()
        Me.txtPredefine2 = New CybeVia.KPListBox()
        Me.txtPredefine3 = New CybeVia.KPListBox()
        Me.txtPredefine4 = New CybeVia.KPListBox()
        Me.txtPredefine5 = New CybeVia.KPListBox()
        Me.txtEntryType1 = New CybeVia.KPListDefault()
        Me.txtEntryType2 = New CybeVia.KPListDefault()
        Me.txtEntryType3 = New CybeVia.KPListDefault()
        Me.txtEntryType4 = New CybeVia.KPListDefault()
        Me.txtEntryType5 = New CybeVia.KPListDefault()
        Me.txtMaxChar5 = New CybeVia.KPTextBox()
        Me.txtMaxChar4 = New CybeVia.KPTextBox()
        Me.txtMaxChar3 = New CybeVia.KPTextBox()
        Me.txtMaxChar2 = New CybeVia.KPTextBox()
        Me.txtMaxChar1 = New CybeVia.KPTextBox()
        Me.txtParameter5 = New CybeVia.KPTextBox()
        Me.txtParameter4 = New CybeVia.KPTextBox()
        Me.txtParameter3 = New CybeVia.KPTextBox()
        Me.txtParameter2 = New CybeVia.KPTextBox()
        Me.txtParameter1 = New CybeVia.KPTextBox()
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
        Me.PictureBox1.Size = New System.Drawing.Size(900, 392)
        Me.PictureBox1.TabIndex = 15385
        Me.PictureBox1.TabStop = False
        '
        'lblBottom
        '
        Me.lblBottom.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.lblBottom.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBottom.ForeColor = System.Drawing.Color.White
        Me.lblBottom.Location = New System.Drawing.Point(6, 372)
        Me.lblBottom.Name = "lblBottom"
        Me.lblBottom.Size = New System.Drawing.Size(891, 19)
        Me.lblBottom.TabIndex = 15395
        Me.lblBottom.Text = "Esc==> Quit     F2==> Save   F3==>Create Predefined Parameters"
        Me.lblBottom.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'PictureBottom
        '
        Me.PictureBottom.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.PictureBottom.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.PictureBottom.Location = New System.Drawing.Point(0, 371)
        Me.PictureBottom.Name = "PictureBottom"
        Me.PictureBottom.Size = New System.Drawing.Size(900, 21)
        Me.PictureBottom.TabIndex = 15394
        Me.PictureBottom.TabStop = False
        '
        'Label4
        '
        Me.Label4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(879, 1)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(18, 18)
        Me.Label4.TabIndex = 15396
        Me.Label4.Text = "X"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblTitle
        '
        Me.lblTitle.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.lblTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitle.ForeColor = System.Drawing.Color.White
        Me.lblTitle.Location = New System.Drawing.Point(2, 2)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(873, 17)
        Me.lblTitle.TabIndex = 15398
        Me.lblTitle.Text = "Number Of Parameter"
        Me.lblTitle.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblp
        '
        Me.lblp.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.lblp.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblp.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblp.Location = New System.Drawing.Point(0, 0)
        Me.lblp.Name = "lblp"
        Me.lblp.Size = New System.Drawing.Size(900, 21)
        Me.lblp.TabIndex = 15397
        Me.lblp.TabStop = False
        '
        'cmdSave
        '
        Me.cmdSave.Location = New System.Drawing.Point(405, 342)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(93, 23)
        Me.cmdSave.TabIndex = 33
        Me.cmdSave.Text = "OK"
        Me.cmdSave.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(177, 26)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(52, 18)
        Me.Label2.TabIndex = 15400
        Me.Label2.Text = "Name"
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(278, 26)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(103, 43)
        Me.Label1.TabIndex = 15401
        Me.Label1.Text = "Parameter Char."
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(378, 28)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(88, 18)
        Me.Label3.TabIndex = 15402
        Me.Label3.Text = "Entry Type"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(660, 26)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(143, 18)
        Me.Label5.TabIndex = 15403
        Me.Label5.Text = "Predefined Values"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(5, 144)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(81, 16)
        Me.Label6.TabIndex = 15404
        Me.Label6.Text = "Parameter 1"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(5, 171)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(81, 16)
        Me.Label7.TabIndex = 15405
        Me.Label7.Text = "Parameter 2"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(6, 198)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(81, 16)
        Me.Label8.TabIndex = 15406
        Me.Label8.Text = "Parameter 3"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(6, 225)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(81, 16)
        Me.Label9.TabIndex = 15407
        Me.Label9.Text = "Parameter 4"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(6, 251)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(81, 16)
        Me.Label10.TabIndex = 15408
        Me.Label10.Text = "Parameter 5"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(298, 120)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(61, 16)
        Me.Label11.TabIndex = 15429
        Me.Label11.Text = "(Max. 40)"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.Location = New System.Drawing.Point(6, 64)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(183, 16)
        Me.Label12.TabIndex = 15430
        Me.Label12.Text = "Enable Parameter Wise HSN"
        '
        'RBP1
        '
        Me.RBP1.AutoSize = True
        Me.RBP1.Location = New System.Drawing.Point(503, 143)
        Me.RBP1.Name = "RBP1"
        Me.RBP1.Size = New System.Drawing.Size(48, 17)
        Me.RBP1.TabIndex = 6
        Me.RBP1.TabStop = True
        Me.RBP1.Text = "HSN"
        Me.RBP1.UseVisualStyleBackColor = True
        '
        'RBP2
        '
        Me.RBP2.AutoSize = True
        Me.RBP2.Location = New System.Drawing.Point(503, 170)
        Me.RBP2.Name = "RBP2"
        Me.RBP2.Size = New System.Drawing.Size(48, 17)
        Me.RBP2.TabIndex = 12
        Me.RBP2.TabStop = True
        Me.RBP2.Text = "HSN"
        Me.RBP2.UseVisualStyleBackColor = True
        '
        'RBP3
        '
        Me.RBP3.AutoSize = True
        Me.RBP3.Location = New System.Drawing.Point(503, 196)
        Me.RBP3.Name = "RBP3"
        Me.RBP3.Size = New System.Drawing.Size(48, 17)
        Me.RBP3.TabIndex = 18
        Me.RBP3.TabStop = True
        Me.RBP3.Text = "HSN"
        Me.RBP3.UseVisualStyleBackColor = True
        '
        'RBP4
        '
        Me.RBP4.AutoSize = True
        Me.RBP4.Location = New System.Drawing.Point(503, 224)
        Me.RBP4.Name = "RBP4"
        Me.RBP4.Size = New System.Drawing.Size(48, 17)
        Me.RBP4.TabIndex = 24
        Me.RBP4.TabStop = True
        Me.RBP4.Text = "HSN"
        Me.RBP4.UseVisualStyleBackColor = True
        '
        'RBP5
        '
        Me.RBP5.AutoSize = True
        Me.RBP5.Location = New System.Drawing.Point(503, 250)
        Me.RBP5.Name = "RBP5"
        Me.RBP5.Size = New System.Drawing.Size(48, 17)
        Me.RBP5.TabIndex = 30
        Me.RBP5.TabStop = True
        Me.RBP5.Text = "HSN"
        Me.RBP5.UseVisualStyleBackColor = True
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.Location = New System.Drawing.Point(503, 26)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(43, 18)
        Me.Label13.TabIndex = 15437
        Me.Label13.Text = "HSN"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.Location = New System.Drawing.Point(564, 26)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(53, 18)
        Me.Label14.TabIndex = 15438
        Me.Label14.Text = "Image"
        '
        'RBImage5
        '
        Me.RBImage5.AutoSize = True
        Me.RBImage5.Location = New System.Drawing.Point(0, 107)
        Me.RBImage5.Name = "RBImage5"
        Me.RBImage5.Size = New System.Drawing.Size(54, 17)
        Me.RBImage5.TabIndex = 31
        Me.RBImage5.TabStop = True
        Me.RBImage5.Text = "Image"
        Me.RBImage5.UseVisualStyleBackColor = True
        '
        'RBImage4
        '
        Me.RBImage4.AutoSize = True
        Me.RBImage4.Location = New System.Drawing.Point(0, 81)
        Me.RBImage4.Name = "RBImage4"
        Me.RBImage4.Size = New System.Drawing.Size(54, 17)
        Me.RBImage4.TabIndex = 25
        Me.RBImage4.TabStop = True
        Me.RBImage4.Text = "Image"
        Me.RBImage4.UseVisualStyleBackColor = True
        '
        'RBImage3
        '
        Me.RBImage3.AutoSize = True
        Me.RBImage3.Location = New System.Drawing.Point(0, 53)
        Me.RBImage3.Name = "RBImage3"
        Me.RBImage3.Size = New System.Drawing.Size(54, 17)
        Me.RBImage3.TabIndex = 19
        Me.RBImage3.TabStop = True
        Me.RBImage3.Text = "Image"
        Me.RBImage3.UseVisualStyleBackColor = True
        '
        'RBImage2
        '
        Me.RBImage2.AutoSize = True
        Me.RBImage2.Location = New System.Drawing.Point(0, 27)
        Me.RBImage2.Name = "RBImage2"
        Me.RBImage2.Size = New System.Drawing.Size(54, 17)
        Me.RBImage2.TabIndex = 13
        Me.RBImage2.TabStop = True
        Me.RBImage2.Text = "Image"
        Me.RBImage2.UseVisualStyleBackColor = True
        '
        'RBImage1
        '
        Me.RBImage1.AutoSize = True
        Me.RBImage1.Location = New System.Drawing.Point(0, 0)
        Me.RBImage1.Name = "RBImage1"
        Me.RBImage1.Size = New System.Drawing.Size(54, 17)
        Me.RBImage1.TabIndex = 7
        Me.RBImage1.TabStop = True
        Me.RBImage1.Text = "Image"
        Me.RBImage1.UseVisualStyleBackColor = True
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label23.Location = New System.Drawing.Point(7, 91)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(192, 16)
        Me.Label23.TabIndex = 15461
        Me.Label23.Text = "Enable Parameter Wise Image"
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(552, 87)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(93, 23)
        Me.Button2.TabIndex = 15460
        Me.Button2.Text = "Path"
        Me.Button2.UseVisualStyleBackColor = True
        Me.Button2.Visible = False
        '
        'txtImagePath
        '
        Me.txtImagePath.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtImagePath.Location = New System.Drawing.Point(225, 88)
        Me.txtImagePath.Margin = New System.Windows.Forms.Padding(4)
        Me.txtImagePath.Name = "txtImagePath"
        Me.txtImagePath.Size = New System.Drawing.Size(313, 22)
        Me.txtImagePath.TabIndex = 2
        Me.txtImagePath.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtImagePath.TextControl = ""
        Me.txtImagePath.TextDecimalLen = 2
        Me.txtImagePath.TextFromGrid = CybeVia.TextFromGrid.NormalText
        Me.txtImagePath.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtImagePath.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtImagePath.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtImagePath.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtImagePath.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtImagePath.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtImagePath.TextMaxLength = 0
        Me.txtImagePath.TextPasswordChar = Nothing
        Me.txtImagePath.Visible = False
        '
        'txtEnableImage
        '
        Me.txtEnableImage.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtEnableImage.Location = New System.Drawing.Point(201, 88)
        Me.txtEnableImage.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.txtEnableImage.Name = "txtEnableImage"
        Me.txtEnableImage.Size = New System.Drawing.Size(22, 22)
        Me.txtEnableImage.TabIndex = 1
        Me.txtEnableImage.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtEnableImage.TextControl = "N"
        Me.txtEnableImage.TextDecimalLen = 2
        Me.txtEnableImage.TextFromGrid = CybeVia.TextFromGrid.NormalText
        Me.txtEnableImage.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtEnableImage.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtEnableImage.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtEnableImage.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtEnableImage.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtEnableImage.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtEnableImage.TextMaxLength = 0
        Me.txtEnableImage.TextPasswordChar = Nothing
        '
        'txtEnableHSN
        '
        Me.txtEnableHSN.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtEnableHSN.Location = New System.Drawing.Point(201, 62)
        Me.txtEnableHSN.Margin = New System.Windows.Forms.Padding(4)
        Me.txtEnableHSN.Name = "txtEnableHSN"
        Me.txtEnableHSN.Size = New System.Drawing.Size(22, 22)
        Me.txtEnableHSN.TabIndex = 0
        Me.txtEnableHSN.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtEnableHSN.TextControl = "N"
        Me.txtEnableHSN.TextDecimalLen = 2
        Me.txtEnableHSN.TextFromGrid = CybeVia.TextFromGrid.NormalText
        Me.txtEnableHSN.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtEnableHSN.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtEnableHSN.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtEnableHSN.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtEnableHSN.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtEnableHSN.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtEnableHSN.TextMaxLength = 0
        Me.txtEnableHSN.TextPasswordChar = Nothing
        '
        'txtPredefine1
        '
        Me.txtPredefine1.BlockMasterType_CodeAllocate = 0
        Me.txtPredefine1.ListBinMC_CodeAllocate = CType(201, Long)
        Me.txtPredefine1.ListLoadType = CybeVia.ListLoadType.Parameter1
        Me.txtPredefine1.ListParameterGrpCode_CodeAllocate = CType(-1, Long)
        Me.txtPredefine1.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.txtPredefine1.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.txtPredefine1.Location = New System.Drawing.Point(630, 139)
        Me.txtPredefine1.Name = "txtPredefine1"
        Me.txtPredefine1.Size = New System.Drawing.Size(227, 24)
        Me.txtPredefine1.TabIndex = 8
        Me.txtPredefine1.TextControl = ""
        Me.txtPredefine1.TextGridListName = ""
        Me.txtPredefine1.TextListBefore = ""
        Me.txtPredefine1.TextListHeight = 114
        Me.txtPredefine1.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtPredefine1.TextListValid = CybeVia.TextListValid.ValidTrue
        Me.txtPredefine1.Visible = False
        '
        'txtPredefine2
        '
        Me.txtPredefine2.BlockMasterType_CodeAllocate = 0
        Me.txtPredefine2.ListBinMC_CodeAllocate = CType(201, Long)
        Me.txtPredefine2.ListLoadType = CybeVia.ListLoadType.Parameter2
        Me.txtPredefine2.ListParameterGrpCode_CodeAllocate = CType(-1, Long)
        Me.txtPredefine2.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.txtPredefine2.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.txtPredefine2.Location = New System.Drawing.Point(630, 166)
        Me.txtPredefine2.Name = "txtPredefine2"
        Me.txtPredefine2.Size = New System.Drawing.Size(227, 24)
        Me.txtPredefine2.TabIndex = 14
        Me.txtPredefine2.TextControl = ""
        Me.txtPredefine2.TextGridListName = ""
        Me.txtPredefine2.TextListBefore = ""
        Me.txtPredefine2.TextListHeight = 114
        Me.txtPredefine2.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtPredefine2.TextListValid = CybeVia.TextListValid.ValidTrue
        Me.txtPredefine2.Visible = False
        '
        'txtPredefine3
        '
        Me.txtPredefine3.BlockMasterType_CodeAllocate = 0
        Me.txtPredefine3.ListBinMC_CodeAllocate = CType(201, Long)
        Me.txtPredefine3.ListLoadType = CybeVia.ListLoadType.Parameter3
        Me.txtPredefine3.ListParameterGrpCode_CodeAllocate = CType(-1, Long)
        Me.txtPredefine3.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.txtPredefine3.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.txtPredefine3.Location = New System.Drawing.Point(630, 193)
        Me.txtPredefine3.Name = "txtPredefine3"
        Me.txtPredefine3.Size = New System.Drawing.Size(227, 24)
        Me.txtPredefine3.TabIndex = 20
        Me.txtPredefine3.TextControl = ""
        Me.txtPredefine3.TextGridListName = ""
        Me.txtPredefine3.TextListBefore = ""
        Me.txtPredefine3.TextListHeight = 114
        Me.txtPredefine3.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtPredefine3.TextListValid = CybeVia.TextListValid.ValidTrue
        Me.txtPredefine3.Visible = False
        '
        'txtPredefine4
        '
        Me.txtPredefine4.BlockMasterType_CodeAllocate = 0
        Me.txtPredefine4.ListBinMC_CodeAllocate = CType(201, Long)
        Me.txtPredefine4.ListLoadType = CybeVia.ListLoadType.Parameter4
        Me.txtPredefine4.ListParameterGrpCode_CodeAllocate = CType(-1, Long)
        Me.txtPredefine4.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.txtPredefine4.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.txtPredefine4.Location = New System.Drawing.Point(630, 220)
        Me.txtPredefine4.Name = "txtPredefine4"
        Me.txtPredefine4.Size = New System.Drawing.Size(227, 24)
        Me.txtPredefine4.TabIndex = 26
        Me.txtPredefine4.TextControl = ""
        Me.txtPredefine4.TextGridListName = ""
        Me.txtPredefine4.TextListBefore = ""
        Me.txtPredefine4.TextListHeight = 114
        Me.txtPredefine4.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtPredefine4.TextListValid = CybeVia.TextListValid.ValidTrue
        Me.txtPredefine4.Visible = False
        '
        'txtPredefine5
        '
        Me.txtPredefine5.BlockMasterType_CodeAllocate = 0
        Me.txtPredefine5.ListBinMC_CodeAllocate = CType(201, Long)
        Me.txtPredefine5.ListLoadType = CybeVia.ListLoadType.Parameter5
        Me.txtPredefine5.ListParameterGrpCode_CodeAllocate = CType(-1, Long)
        Me.txtPredefine5.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.txtPredefine5.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.txtPredefine5.Location = New System.Drawing.Point(630, 248)
        Me.txtPredefine5.Name = "txtPredefine5"
        Me.txtPredefine5.Size = New System.Drawing.Size(227, 24)
        Me.txtPredefine5.TabIndex = 32
        Me.txtPredefine5.TextControl = ""
        Me.txtPredefine5.TextGridListName = ""
        Me.txtPredefine5.TextListBefore = ""
        Me.txtPredefine5.TextListHeight = 114
        Me.txtPredefine5.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtPredefine5.TextListValid = CybeVia.TextListValid.ValidTrue
        Me.txtPredefine5.Visible = False
        '
        'txtEntryType1
        '
        Me.txtEntryType1.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtEntryType1.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.txtEntryType1.Location = New System.Drawing.Point(365, 141)
        Me.txtEntryType1.Name = "txtEntryType1"
        Me.txtEntryType1.Size = New System.Drawing.Size(120, 22)
        Me.txtEntryType1.TabIndex = 5
        Me.txtEntryType1.TextControl = ""
        Me.txtEntryType1.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.txtEntryType1.TextListHeight = 114
        '
        'txtEntryType2
        '
        Me.txtEntryType2.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtEntryType2.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.txtEntryType2.Location = New System.Drawing.Point(365, 168)
        Me.txtEntryType2.Name = "txtEntryType2"
        Me.txtEntryType2.Size = New System.Drawing.Size(120, 22)
        Me.txtEntryType2.TabIndex = 11
        Me.txtEntryType2.TextControl = ""
        Me.txtEntryType2.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.txtEntryType2.TextListHeight = 114
        Me.txtEntryType2.Visible = False
        '
        'txtEntryType3
        '
        Me.txtEntryType3.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtEntryType3.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.txtEntryType3.Location = New System.Drawing.Point(365, 195)
        Me.txtEntryType3.Name = "txtEntryType3"
        Me.txtEntryType3.Size = New System.Drawing.Size(120, 22)
        Me.txtEntryType3.TabIndex = 17
        Me.txtEntryType3.TextControl = ""
        Me.txtEntryType3.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.txtEntryType3.TextListHeight = 114
        Me.txtEntryType3.Visible = False
        '
        'txtEntryType4
        '
        Me.txtEntryType4.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtEntryType4.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.txtEntryType4.Location = New System.Drawing.Point(365, 222)
        Me.txtEntryType4.Name = "txtEntryType4"
        Me.txtEntryType4.Size = New System.Drawing.Size(120, 22)
        Me.txtEntryType4.TabIndex = 23
        Me.txtEntryType4.TextControl = ""
        Me.txtEntryType4.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.txtEntryType4.TextListHeight = 114
        Me.txtEntryType4.Visible = False
        '
        'txtEntryType5
        '
        Me.txtEntryType5.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtEntryType5.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.txtEntryType5.Location = New System.Drawing.Point(365, 248)
        Me.txtEntryType5.Name = "txtEntryType5"
        Me.txtEntryType5.Size = New System.Drawing.Size(120, 22)
        Me.txtEntryType5.TabIndex = 29
        Me.txtEntryType5.TextControl = ""
        Me.txtEntryType5.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.txtEntryType5.TextListHeight = 114
        Me.txtEntryType5.Visible = False
        '
        'txtMaxChar5
        '
        Me.txtMaxChar5.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtMaxChar5.Location = New System.Drawing.Point(310, 248)
        Me.txtMaxChar5.Name = "txtMaxChar5"
        Me.txtMaxChar5.Size = New System.Drawing.Size(35, 22)
        Me.txtMaxChar5.TabIndex = 28
        Me.txtMaxChar5.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtMaxChar5.TextControl = "10"
        Me.txtMaxChar5.TextDecimalLen = 2
        Me.txtMaxChar5.TextFromGrid = CybeVia.TextFromGrid.NormalText
        Me.txtMaxChar5.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtMaxChar5.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtMaxChar5.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtMaxChar5.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtMaxChar5.TextLoadType = CybeVia.TextLoadType.NumbericOnly
        Me.txtMaxChar5.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtMaxChar5.TextMaxLength = 0
        Me.txtMaxChar5.TextPasswordChar = Nothing
        Me.txtMaxChar5.Visible = False
        '
        'txtMaxChar4
        '
        Me.txtMaxChar4.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtMaxChar4.Location = New System.Drawing.Point(310, 222)
        Me.txtMaxChar4.Name = "txtMaxChar4"
        Me.txtMaxChar4.Size = New System.Drawing.Size(35, 22)
        Me.txtMaxChar4.TabIndex = 22
        Me.txtMaxChar4.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtMaxChar4.TextControl = "10"
        Me.txtMaxChar4.TextDecimalLen = 2
        Me.txtMaxChar4.TextFromGrid = CybeVia.TextFromGrid.NormalText
        Me.txtMaxChar4.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtMaxChar4.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtMaxChar4.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtMaxChar4.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtMaxChar4.TextLoadType = CybeVia.TextLoadType.NumbericOnly
        Me.txtMaxChar4.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtMaxChar4.TextMaxLength = 0
        Me.txtMaxChar4.TextPasswordChar = Nothing
        Me.txtMaxChar4.Visible = False
        '
        'txtMaxChar3
        '
        Me.txtMaxChar3.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtMaxChar3.Location = New System.Drawing.Point(310, 195)
        Me.txtMaxChar3.Name = "txtMaxChar3"
        Me.txtMaxChar3.Size = New System.Drawing.Size(35, 22)
        Me.txtMaxChar3.TabIndex = 16
        Me.txtMaxChar3.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtMaxChar3.TextControl = "10"
        Me.txtMaxChar3.TextDecimalLen = 2
        Me.txtMaxChar3.TextFromGrid = CybeVia.TextFromGrid.NormalText
        Me.txtMaxChar3.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtMaxChar3.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtMaxChar3.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtMaxChar3.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtMaxChar3.TextLoadType = CybeVia.TextLoadType.NumbericOnly
        Me.txtMaxChar3.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtMaxChar3.TextMaxLength = 0
        Me.txtMaxChar3.TextPasswordChar = Nothing
        Me.txtMaxChar3.Visible = False
        '
        'txtMaxChar2
        '
        Me.txtMaxChar2.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtMaxChar2.Location = New System.Drawing.Point(310, 168)
        Me.txtMaxChar2.Name = "txtMaxChar2"
        Me.txtMaxChar2.Size = New System.Drawing.Size(35, 22)
        Me.txtMaxChar2.TabIndex = 10
        Me.txtMaxChar2.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtMaxChar2.TextControl = "10"
        Me.txtMaxChar2.TextDecimalLen = 2
        Me.txtMaxChar2.TextFromGrid = CybeVia.TextFromGrid.NormalText
        Me.txtMaxChar2.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtMaxChar2.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtMaxChar2.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtMaxChar2.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtMaxChar2.TextLoadType = CybeVia.TextLoadType.NumbericOnly
        Me.txtMaxChar2.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtMaxChar2.TextMaxLength = 0
        Me.txtMaxChar2.TextPasswordChar = Nothing
        Me.txtMaxChar2.Visible = False
        '
        'txtMaxChar1
        '
        Me.txtMaxChar1.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtMaxChar1.Location = New System.Drawing.Point(310, 141)
        Me.txtMaxChar1.Name = "txtMaxChar1"
        Me.txtMaxChar1.Size = New System.Drawing.Size(35, 22)
        Me.txtMaxChar1.TabIndex = 4
        Me.txtMaxChar1.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtMaxChar1.TextControl = "10"
        Me.txtMaxChar1.TextDecimalLen = 2
        Me.txtMaxChar1.TextFromGrid = CybeVia.TextFromGrid.NormalText
        Me.txtMaxChar1.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtMaxChar1.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtMaxChar1.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtMaxChar1.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtMaxChar1.TextLoadType = CybeVia.TextLoadType.NumbericOnly
        Me.txtMaxChar1.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtMaxChar1.TextMaxLength = 0
        Me.txtMaxChar1.TextPasswordChar = Nothing
        '
        'txtParameter5
        '
        Me.txtParameter5.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtParameter5.Location = New System.Drawing.Point(104, 248)
        Me.txtParameter5.Name = "txtParameter5"
        Me.txtParameter5.Size = New System.Drawing.Size(197, 22)
        Me.txtParameter5.TabIndex = 27
        Me.txtParameter5.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtParameter5.TextControl = ""
        Me.txtParameter5.TextDecimalLen = 2
        Me.txtParameter5.TextFromGrid = CybeVia.TextFromGrid.NormalText
        Me.txtParameter5.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtParameter5.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtParameter5.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtParameter5.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtParameter5.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtParameter5.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtParameter5.TextMaxLength = 0
        Me.txtParameter5.TextPasswordChar = Nothing
        Me.txtParameter5.Visible = False
        '
        'txtParameter4
        '
        Me.txtParameter4.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtParameter4.Location = New System.Drawing.Point(104, 222)
        Me.txtParameter4.Name = "txtParameter4"
        Me.txtParameter4.Size = New System.Drawing.Size(197, 22)
        Me.txtParameter4.TabIndex = 21
        Me.txtParameter4.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtParameter4.TextControl = ""
        Me.txtParameter4.TextDecimalLen = 2
        Me.txtParameter4.TextFromGrid = CybeVia.TextFromGrid.NormalText
        Me.txtParameter4.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtParameter4.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtParameter4.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtParameter4.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtParameter4.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtParameter4.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtParameter4.TextMaxLength = 0
        Me.txtParameter4.TextPasswordChar = Nothing
        Me.txtParameter4.Visible = False
        '
        'txtParameter3
        '
        Me.txtParameter3.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtParameter3.Location = New System.Drawing.Point(104, 195)
        Me.txtParameter3.Name = "txtParameter3"
        Me.txtParameter3.Size = New System.Drawing.Size(197, 22)
        Me.txtParameter3.TabIndex = 15
        Me.txtParameter3.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtParameter3.TextControl = ""
        Me.txtParameter3.TextDecimalLen = 2
        Me.txtParameter3.TextFromGrid = CybeVia.TextFromGrid.NormalText
        Me.txtParameter3.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtParameter3.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtParameter3.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtParameter3.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtParameter3.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtParameter3.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtParameter3.TextMaxLength = 0
        Me.txtParameter3.TextPasswordChar = Nothing
        Me.txtParameter3.Visible = False
        '
        'txtParameter2
        '
        Me.txtParameter2.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtParameter2.Location = New System.Drawing.Point(103, 168)
        Me.txtParameter2.Name = "txtParameter2"
        Me.txtParameter2.Size = New System.Drawing.Size(197, 22)
        Me.txtParameter2.TabIndex = 9
        Me.txtParameter2.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtParameter2.TextControl = ""
        Me.txtParameter2.TextDecimalLen = 2
        Me.txtParameter2.TextFromGrid = CybeVia.TextFromGrid.NormalText
        Me.txtParameter2.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtParameter2.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtParameter2.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtParameter2.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtParameter2.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtParameter2.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtParameter2.TextMaxLength = 0
        Me.txtParameter2.TextPasswordChar = Nothing
        Me.txtParameter2.Visible = False
        '
        'txtParameter1
        '
        Me.txtParameter1.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtParameter1.Location = New System.Drawing.Point(103, 141)
        Me.txtParameter1.Name = "txtParameter1"
        Me.txtParameter1.Size = New System.Drawing.Size(197, 22)
        Me.txtParameter1.TabIndex = 3
        Me.txtParameter1.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtParameter1.TextControl = ""
        Me.txtParameter1.TextDecimalLen = 2
        Me.txtParameter1.TextFromGrid = CybeVia.TextFromGrid.NormalText
        Me.txtParameter1.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtParameter1.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtParameter1.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtParameter1.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtParameter1.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtParameter1.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtParameter1.TextMaxLength = 0
        Me.txtParameter1.TextPasswordChar = Nothing
        '
        'frmParameter
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(900, 392)
        Me.Controls.Add(Me.txtImagePath)
        Me.Controls.Add(Me.txtEnableImage)
        Me.Controls.Add(Me.Label23)
        Me.Controls.Add(Me.Button2)
        pnlImage.Location = New System.Drawing.Point(564, 143)
        pnlImage.Size = New System.Drawing.Size(54, 124)
        pnlImage.TabIndex = 7
        pnlImage.Controls.Add(Me.RBImage5)
        pnlImage.Controls.Add(Me.RBImage4)
        pnlImage.Controls.Add(Me.RBImage3)
        pnlImage.Controls.Add(Me.RBImage2)
        pnlImage.Controls.Add(Me.RBImage1)
        Me.Controls.Add(pnlImage)
        Me.Controls.Add(Me.Label14)
        Me.Controls.Add(Me.Label13)
        Me.Controls.Add(Me.RBP5)
        Me.Controls.Add(Me.RBP4)
        Me.Controls.Add(Me.RBP3)
        Me.Controls.Add(Me.RBP2)
        Me.Controls.Add(Me.RBP1)
        Me.Controls.Add(Me.txtEnableHSN)
        Me.Controls.Add(Me.Label12)
        Me.Controls.Add(Me.txtPredefine1)
        Me.Controls.Add(Me.txtPredefine2)
        Me.Controls.Add(Me.txtPredefine3)
        Me.Controls.Add(Me.txtPredefine4)
        Me.Controls.Add(Me.txtPredefine5)
        Me.Controls.Add(Me.txtEntryType1)
        Me.Controls.Add(Me.txtEntryType2)
        Me.Controls.Add(Me.txtEntryType3)
        Me.Controls.Add(Me.txtEntryType4)
        Me.Controls.Add(Me.txtEntryType5)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.txtMaxChar5)
        Me.Controls.Add(Me.txtMaxChar4)
        Me.Controls.Add(Me.txtMaxChar3)
        Me.Controls.Add(Me.txtMaxChar2)
        Me.Controls.Add(Me.txtMaxChar1)
        Me.Controls.Add(Me.txtParameter5)
        Me.Controls.Add(Me.txtParameter4)
        Me.Controls.Add(Me.txtParameter3)
        Me.Controls.Add(Me.txtParameter2)
        Me.Controls.Add(Me.txtParameter1)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.lblTitle)
        Me.Controls.Add(Me.lblp)
        Me.Controls.Add(Me.lblBottom)
        Me.Controls.Add(Me.PictureBottom)
        Me.Controls.Add(Me.PictureBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.KeyPreview = True
        Me.Name = "frmParameter"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "frmParameter"
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBottom, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblp, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
