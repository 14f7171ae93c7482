Partial Class frmAccContactCreate
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lblBottom = New System.Windows.Forms.Label()
        Me.PictureBottom = New System.Windows.Forms.PictureBox()
        Me.lblTitle = New System.Windows.Forms.Label()
        Me.lblClose = New System.Windows.Forms.Label()
        Me.lblp = New System.Windows.Forms.PictureBox()
        Me.ListBox2 = New System.Windows.Forms.ListBox()
        Me.cmdSave = New System.Windows.Forms.Button()
        Me.LB10 = New System.Windows.Forms.Label()
        Me.LB20 = New System.Windows.Forms.Label()
        Me.LB19 = New System.Windows.Forms.Label()
        Me.LB18 = New System.Windows.Forms.Label()
        Me.LB17 = New System.Windows.Forms.Label()
        Me.LB16 = New System.Windows.Forms.Label()
        Me.LB15 = New System.Windows.Forms.Label()
        Me.LB14 = New System.Windows.Forms.Label()
        Me.LB13 = New System.Windows.Forms.Label()
        Me.LB12 = New System.Windows.Forms.Label()
        Me.LB11 = New System.Windows.Forms.Label()
        Me.LB9 = New System.Windows.Forms.Label()
        Me.LB8 = New System.Windows.Forms.Label()
        Me.LB7 = New System.Windows.Forms.Label()
        Me.LB6 = New System.Windows.Forms.Label()
        Me.LB5 = New System.Windows.Forms.Label()
        Me.LB4 = New System.Windows.Forms.Label()
        Me.LB3 = New System.Windows.Forms.Label()
        Me.LB2 = New System.Windows.Forms.Label()
        Me.LB1 = New System.Windows.Forms.Label()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.DT20 = New CybeVia.KPDate()
        Me.DT19 = New CybeVia.KPDate()
        Me.DT18 = New CybeVia.KPDate()
        Me.DT17 = New CybeVia.KPDate()
        Me.DT16 = New CybeVia.KPDate()
        Me.DT15 = New CybeVia.KPDate()
        Me.DT14 = New CybeVia.KPDate()
        Me.DT13 = New CybeVia.KPDate()
        Me.DT12 = New CybeVia.KPDate()
        Me.DT11 = New CybeVia.KPDate()
        Me.DT10 = New CybeVia.KPDate()
        Me.DT9 = New CybeVia.KPDate()
        Me.DT8 = New CybeVia.KPDate()
        Me.DT7 = New CybeVia.KPDate()
        Me.DT6 = New CybeVia.KPDate()
        Me.DT5 = New CybeVia.KPDate()
        Me.DT4 = New CybeVia.KPDate()
        Me.DT3 = New CybeVia.KPDate()
        Me.DT2 = New CybeVia.KPDate()
        Me.DT1 = New CybeVia.KPDate()
        Me.txtSearchKey = New CybeVia.KPListBox()
        Me.LM11 = New CybeVia.KPListBox()
        Me.LM12 = New CybeVia.KPListBox()
        Me.LM13 = New CybeVia.KPListBox()
        Me.LM14 = New CybeVia.KPListBox()
        Me.LM15 = New CybeVia.KPListBox()
        Me.LM16 = New CybeVia.KPListBox()
        Me.LM17 = New CybeVia.KPListBox()
        Me.LM18 = New CybeVia.KPListBox()
        Me.LM19 = New CybeVia.KPListBox()
        Me.LM20 = New CybeVia.KPListBox()
        Me.LM1 = New CybeVia.KPListBox()
        Me.LM10 = New CybeVia.KPListBox()
        Me.LM9 = New CybeVia.KPListBox()
        Me.LM8 = New CybeVia.KPListBox()
        Me.LM7 = New CybeVia.KPListBox()
        Me.LM6 = New CybeVia.KPListBox()
        Me.LM5 = New CybeVia.KPListBox()
        Me.LM4 = New CybeVia.KPListBox()
        Me.LM3 = New CybeVia.KPListBox()
        Me.LM2 = New CybeVia.KPListBox()
        Me.OT18 = New CybeVia.KPTextBox()
        Me.OT19 = New CybeVia.KPTextBox()
        Me.OT20 = New CybeVia.KPTextBox()
        Me.OT16 = New CybeVia.KPTextBox()
        Me.OT17 = New CybeVia.KPTextBox()
        Me.OT13 = New CybeVia.KPTextBox()
        Me.OT14 = New CybeVia.KPTextBox()
        Me.OT15 = New CybeVia.KPTextBox()
        Me.OT7 = New CybeVia.KPTextBox()
        Me.OT8 = New CybeVia.KPTextBox()
        Me.OT9 = New CybeVia.KPTextBox()
        Me.OT10 = New CybeVia.KPTextBox()
        Me.OT11 = New CybeVia.KPTextBox()
        Me.OT12 = New CybeVia.KPTextBox()
        Me.OT4 = New CybeVia.KPTextBox()
        Me.OT5 = New CybeVia.KPTextBox()
        Me.OT6 = New CybeVia.KPTextBox()
        Me.OT3 = New CybeVia.KPTextBox()
        Me.OT2 = New CybeVia.KPTextBox()
        Me.OT1 = New CybeVia.KPTextBox()
        CType(Me.PictureBottom, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblp, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblBottom
        '
        Me.lblBottom.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.lblBottom.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBottom.ForeColor = System.Drawing.Color.White
        Me.lblBottom.Location = New System.Drawing.Point(18, 368)
        Me.lblBottom.Name = "lblBottom"
        Me.lblBottom.Size = New System.Drawing.Size(494, 19)
        Me.lblBottom.TabIndex = 15426
        Me.lblBottom.Text = "Esc==> Quit     F2==> Save"
        Me.lblBottom.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'PictureBottom
        '
        Me.PictureBottom.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.PictureBottom.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBottom.Location = New System.Drawing.Point(0, 366)
        Me.PictureBottom.Name = "PictureBottom"
        Me.PictureBottom.Size = New System.Drawing.Size(515, 21)
        Me.PictureBottom.TabIndex = 15425
        Me.PictureBottom.TabStop = False
        '
        'lblTitle
        '
        Me.lblTitle.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.lblTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitle.ForeColor = System.Drawing.Color.White
        Me.lblTitle.Location = New System.Drawing.Point(12, 2)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(476, 17)
        Me.lblTitle.TabIndex = 15424
        Me.lblTitle.Text = "Account Creation"
        Me.lblTitle.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblClose
        '
        Me.lblClose.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblClose.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblClose.Location = New System.Drawing.Point(494, 2)
        Me.lblClose.Name = "lblClose"
        Me.lblClose.Size = New System.Drawing.Size(18, 18)
        Me.lblClose.TabIndex = 15423
        Me.lblClose.Text = "X"
        Me.lblClose.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblp
        '
        Me.lblp.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.lblp.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblp.Location = New System.Drawing.Point(0, 0)
        Me.lblp.Name = "lblp"
        Me.lblp.Size = New System.Drawing.Size(514, 21)
        Me.lblp.TabIndex = 15422
        Me.lblp.TabStop = False
        '
        'ListBox2
        '
        Me.ListBox2.FormattingEnabled = True
        Me.ListBox2.Location = New System.Drawing.Point(21, 266)
        Me.ListBox2.Name = "ListBox2"
        Me.ListBox2.Size = New System.Drawing.Size(57, 108)
        Me.ListBox2.TabIndex = 15421
        Me.ListBox2.Visible = False
        '
        'cmdSave
        '
        Me.cmdSave.Location = New System.Drawing.Point(226, 309)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(93, 23)
        Me.cmdSave.TabIndex = 15400
        Me.cmdSave.Text = "Ok"
        Me.cmdSave.UseVisualStyleBackColor = True
        '
        'LB10
        '
        Me.LB10.AutoSize = True
        Me.LB10.Location = New System.Drawing.Point(467, 268)
        Me.LB10.Name = "LB10"
        Me.LB10.Size = New System.Drawing.Size(32, 13)
        Me.LB10.TabIndex = 15399
        Me.LB10.Text = "LB10"
        Me.LB10.Visible = False
        '
        'LB20
        '
        Me.LB20.AutoSize = True
        Me.LB20.Location = New System.Drawing.Point(471, 298)
        Me.LB20.Name = "LB20"
        Me.LB20.Size = New System.Drawing.Size(32, 13)
        Me.LB20.TabIndex = 15398
        Me.LB20.Text = "LB20"
        Me.LB20.Visible = False
        '
        'LB19
        '
        Me.LB19.AutoSize = True
        Me.LB19.Location = New System.Drawing.Point(439, 298)
        Me.LB19.Name = "LB19"
        Me.LB19.Size = New System.Drawing.Size(32, 13)
        Me.LB19.TabIndex = 15397
        Me.LB19.Text = "LB19"
        Me.LB19.Visible = False
        '
        'LB18
        '
        Me.LB18.AutoSize = True
        Me.LB18.Location = New System.Drawing.Point(407, 298)
        Me.LB18.Name = "LB18"
        Me.LB18.Size = New System.Drawing.Size(32, 13)
        Me.LB18.TabIndex = 15396
        Me.LB18.Text = "LB18"
        Me.LB18.Visible = False
        '
        'LB17
        '
        Me.LB17.AutoSize = True
        Me.LB17.Location = New System.Drawing.Point(375, 298)
        Me.LB17.Name = "LB17"
        Me.LB17.Size = New System.Drawing.Size(32, 13)
        Me.LB17.TabIndex = 15395
        Me.LB17.Text = "LB17"
        Me.LB17.Visible = False
        '
        'LB16
        '
        Me.LB16.AutoSize = True
        Me.LB16.Location = New System.Drawing.Point(341, 298)
        Me.LB16.Name = "LB16"
        Me.LB16.Size = New System.Drawing.Size(32, 13)
        Me.LB16.TabIndex = 15394
        Me.LB16.Text = "LB16"
        Me.LB16.Visible = False
        '
        'LB15
        '
        Me.LB15.AutoSize = True
        Me.LB15.Location = New System.Drawing.Point(471, 281)
        Me.LB15.Name = "LB15"
        Me.LB15.Size = New System.Drawing.Size(32, 13)
        Me.LB15.TabIndex = 15393
        Me.LB15.Text = "LB15"
        Me.LB15.Visible = False
        '
        'LB14
        '
        Me.LB14.AutoSize = True
        Me.LB14.Location = New System.Drawing.Point(439, 281)
        Me.LB14.Name = "LB14"
        Me.LB14.Size = New System.Drawing.Size(32, 13)
        Me.LB14.TabIndex = 15392
        Me.LB14.Text = "LB14"
        Me.LB14.Visible = False
        '
        'LB13
        '
        Me.LB13.AutoSize = True
        Me.LB13.Location = New System.Drawing.Point(407, 281)
        Me.LB13.Name = "LB13"
        Me.LB13.Size = New System.Drawing.Size(32, 13)
        Me.LB13.TabIndex = 15391
        Me.LB13.Text = "LB13"
        Me.LB13.Visible = False
        '
        'LB12
        '
        Me.LB12.AutoSize = True
        Me.LB12.Location = New System.Drawing.Point(375, 281)
        Me.LB12.Name = "LB12"
        Me.LB12.Size = New System.Drawing.Size(32, 13)
        Me.LB12.TabIndex = 15390
        Me.LB12.Text = "LB12"
        Me.LB12.Visible = False
        '
        'LB11
        '
        Me.LB11.AutoSize = True
        Me.LB11.Location = New System.Drawing.Point(341, 281)
        Me.LB11.Name = "LB11"
        Me.LB11.Size = New System.Drawing.Size(32, 13)
        Me.LB11.TabIndex = 15389
        Me.LB11.Text = "LB11"
        Me.LB11.Visible = False
        '
        'LB9
        '
        Me.LB9.AutoSize = True
        Me.LB9.Location = New System.Drawing.Point(439, 266)
        Me.LB9.Name = "LB9"
        Me.LB9.Size = New System.Drawing.Size(26, 13)
        Me.LB9.TabIndex = 15388
        Me.LB9.Text = "LB9"
        Me.LB9.Visible = False
        '
        'LB8
        '
        Me.LB8.AutoSize = True
        Me.LB8.Location = New System.Drawing.Point(407, 266)
        Me.LB8.Name = "LB8"
        Me.LB8.Size = New System.Drawing.Size(26, 13)
        Me.LB8.TabIndex = 15387
        Me.LB8.Text = "LB8"
        Me.LB8.Visible = False
        '
        'LB7
        '
        Me.LB7.AutoSize = True
        Me.LB7.Location = New System.Drawing.Point(375, 266)
        Me.LB7.Name = "LB7"
        Me.LB7.Size = New System.Drawing.Size(26, 13)
        Me.LB7.TabIndex = 15386
        Me.LB7.Text = "LB7"
        Me.LB7.Visible = False
        '
        'LB6
        '
        Me.LB6.AutoSize = True
        Me.LB6.Location = New System.Drawing.Point(341, 266)
        Me.LB6.Name = "LB6"
        Me.LB6.Size = New System.Drawing.Size(26, 13)
        Me.LB6.TabIndex = 15385
        Me.LB6.Text = "LB6"
        Me.LB6.Visible = False
        '
        'LB5
        '
        Me.LB5.AutoSize = True
        Me.LB5.Location = New System.Drawing.Point(471, 253)
        Me.LB5.Name = "LB5"
        Me.LB5.Size = New System.Drawing.Size(26, 13)
        Me.LB5.TabIndex = 15384
        Me.LB5.Text = "LB5"
        Me.LB5.Visible = False
        '
        'LB4
        '
        Me.LB4.AutoSize = True
        Me.LB4.Location = New System.Drawing.Point(439, 253)
        Me.LB4.Name = "LB4"
        Me.LB4.Size = New System.Drawing.Size(26, 13)
        Me.LB4.TabIndex = 15383
        Me.LB4.Text = "LB4"
        Me.LB4.Visible = False
        '
        'LB3
        '
        Me.LB3.AutoSize = True
        Me.LB3.Location = New System.Drawing.Point(407, 253)
        Me.LB3.Name = "LB3"
        Me.LB3.Size = New System.Drawing.Size(26, 13)
        Me.LB3.TabIndex = 15382
        Me.LB3.Text = "LB3"
        Me.LB3.Visible = False
        '
        'LB2
        '
        Me.LB2.AutoSize = True
        Me.LB2.Location = New System.Drawing.Point(375, 253)
        Me.LB2.Name = "LB2"
        Me.LB2.Size = New System.Drawing.Size(26, 13)
        Me.LB2.TabIndex = 15381
        Me.LB2.Text = "LB2"
        Me.LB2.Visible = False
        '
        'LB1
        '
        Me.LB1.AutoSize = True
        Me.LB1.Location = New System.Drawing.Point(341, 253)
        Me.LB1.Name = "LB1"
        Me.LB1.Size = New System.Drawing.Size(26, 13)
        Me.LB1.TabIndex = 15380
        Me.LB1.Text = "LB1"
        Me.LB1.Visible = False
        '
        'PictureBox1
        '
        Me.PictureBox1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PictureBox1.Location = New System.Drawing.Point(0, 0)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(515, 388)
        Me.PictureBox1.TabIndex = 15379
        Me.PictureBox1.TabStop = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(15, 40)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(77, 16)
        Me.Label1.TabIndex = 15427
        Me.Label1.Text = "Key Search"
        '
        'DT20
        '
        Me.DT20.KPDateLoadType = CybeVia.KPDateLoadType.DateText
        Me.DT20.Location = New System.Drawing.Point(226, 88)
        Me.DT20.Name = "DT20"
        Me.DT20.NepaliDateFY_Start = New Date(2076, 12, 1, 0, 0, 0, 0)
        Me.DT20.NepaliDay = CType(19, Long)
        Me.DT20.NepaliMonth = CType(12, Long)
        Me.DT20.NepaliYear = CType(2076, Long)
        Me.DT20.RomanDateText = "01-04-2020"
        Me.DT20.RomanDay = CType(1, Long)
        Me.DT20.RomanMonth = CType(4, Long)
        Me.DT20.RomanYear = CType(2020, Long)
        Me.DT20.Size = New System.Drawing.Size(101, 23)
        Me.DT20.TabIndex = 15447
        Me.DT20.TextAlign = CybeVia.KPDateAlign.TextAlignLeft
        Me.DT20.TextControl = "01-04-2020"
        Me.DT20.TextDateBefore = New Date(2020, 4, 1, 0, 0, 0, 0)
        Me.DT20.TextDateDemo = New Date(2023, 2, 17, 13, 43, 52, 128)
        Me.DT20.TextDateEnd = New Date(2099, 4, 1, 0, 0, 0, 0)
        Me.DT20.TextDateStart = New Date(1947, 8, 15, 0, 0, 0, 0)
        Me.DT20.TextDateStyle = CybeVia.KPDateStyle.Roman
        Me.DT20.TextLoadDateFormat = CybeVia.KPDateFormat.DateDDMMYYYY
        Me.DT20.TextLoadDateType = CybeVia.KPDateType.DateAnyYear
        Me.DT20.TextLocked = CybeVia.KPDateLocked.LockFalse
        '
        'DT19
        '
        Me.DT19.KPDateLoadType = CybeVia.KPDateLoadType.DateText
        Me.DT19.Location = New System.Drawing.Point(202, 88)
        Me.DT19.Name = "DT19"
        Me.DT19.NepaliDateFY_Start = New Date(2076, 12, 1, 0, 0, 0, 0)
        Me.DT19.NepaliDay = CType(19, Long)
        Me.DT19.NepaliMonth = CType(12, Long)
        Me.DT19.NepaliYear = CType(2076, Long)
        Me.DT19.RomanDateText = "01-04-2020"
        Me.DT19.RomanDay = CType(1, Long)
        Me.DT19.RomanMonth = CType(4, Long)
        Me.DT19.RomanYear = CType(2020, Long)
        Me.DT19.Size = New System.Drawing.Size(101, 23)
        Me.DT19.TabIndex = 15446
        Me.DT19.TextAlign = CybeVia.KPDateAlign.TextAlignLeft
        Me.DT19.TextControl = "01-04-2020"
        Me.DT19.TextDateBefore = New Date(2020, 4, 1, 0, 0, 0, 0)
        Me.DT19.TextDateDemo = New Date(2023, 2, 17, 13, 43, 52, 128)
        Me.DT19.TextDateEnd = New Date(2099, 4, 1, 0, 0, 0, 0)
        Me.DT19.TextDateStart = New Date(1947, 8, 15, 0, 0, 0, 0)
        Me.DT19.TextDateStyle = CybeVia.KPDateStyle.Roman
        Me.DT19.TextLoadDateFormat = CybeVia.KPDateFormat.DateDDMMYYYY
        Me.DT19.TextLoadDateType = CybeVia.KPDateType.DateFinYear
        Me.DT19.TextLocked = CybeVia.KPDateLocked.LockFalse
        '
        'DT18
        '
        Me.DT18.KPDateLoadType = CybeVia.KPDateLoadType.DateText
        Me.DT18.Location = New System.Drawing.Point(178, 88)
        Me.DT18.Name = "DT18"
        Me.DT18.NepaliDateFY_Start = New Date(2076, 12, 1, 0, 0, 0, 0)
        Me.DT18.NepaliDay = CType(19, Long)
        Me.DT18.NepaliMonth = CType(12, Long)
        Me.DT18.NepaliYear = CType(2076, Long)
        Me.DT18.RomanDateText = "01-04-2020"
        Me.DT18.RomanDay = CType(1, Long)
        Me.DT18.RomanMonth = CType(4, Long)
        Me.DT18.RomanYear = CType(2020, Long)
        Me.DT18.Size = New System.Drawing.Size(101, 23)
        Me.DT18.TabIndex = 15445
        Me.DT18.TextAlign = CybeVia.KPDateAlign.TextAlignLeft
        Me.DT18.TextControl = "01-04-2020"
        Me.DT18.TextDateBefore = New Date(2020, 4, 1, 0, 0, 0, 0)
        Me.DT18.TextDateDemo = New Date(2023, 2, 17, 13, 43, 52, 128)
        Me.DT18.TextDateEnd = New Date(2099, 4, 1, 0, 0, 0, 0)
        Me.DT18.TextDateStart = New Date(1947, 8, 15, 0, 0, 0, 0)
        Me.DT18.TextDateStyle = CybeVia.KPDateStyle.Roman
        Me.DT18.TextLoadDateFormat = CybeVia.KPDateFormat.DateDDMMYYYY
        Me.DT18.TextLoadDateType = CybeVia.KPDateType.DateFinYear
        Me.DT18.TextLocked = CybeVia.KPDateLocked.LockFalse
        '
        'DT17
        '
        Me.DT17.KPDateLoadType = CybeVia.KPDateLoadType.DateText
        Me.DT17.Location = New System.Drawing.Point(162, 88)
        Me.DT17.Name = "DT17"
        Me.DT17.NepaliDateFY_Start = New Date(2076, 12, 1, 0, 0, 0, 0)
        Me.DT17.NepaliDay = CType(19, Long)
        Me.DT17.NepaliMonth = CType(12, Long)
        Me.DT17.NepaliYear = CType(2076, Long)
        Me.DT17.RomanDateText = "01-04-2020"
        Me.DT17.RomanDay = CType(1, Long)
        Me.DT17.RomanMonth = CType(4, Long)
        Me.DT17.RomanYear = CType(2020, Long)
        Me.DT17.Size = New System.Drawing.Size(101, 23)
        Me.DT17.TabIndex = 15444
        Me.DT17.TextAlign = CybeVia.KPDateAlign.TextAlignLeft
        Me.DT17.TextControl = "01-04-2020"
        Me.DT17.TextDateBefore = New Date(2020, 4, 1, 0, 0, 0, 0)
        Me.DT17.TextDateDemo = New Date(2023, 2, 17, 13, 43, 52, 128)
        Me.DT17.TextDateEnd = New Date(2099, 4, 1, 0, 0, 0, 0)
        Me.DT17.TextDateStart = New Date(1947, 8, 15, 0, 0, 0, 0)
        Me.DT17.TextDateStyle = CybeVia.KPDateStyle.Roman
        Me.DT17.TextLoadDateFormat = CybeVia.KPDateFormat.DateDDMMYYYY
        Me.DT17.TextLoadDateType = CybeVia.KPDateType.DateFinYear
        Me.DT17.TextLocked = CybeVia.KPDateLocked.LockFalse
        '
        'DT16
        '
        Me.DT16.KPDateLoadType = CybeVia.KPDateLoadType.DateText
        Me.DT16.Location = New System.Drawing.Point(142, 88)
        Me.DT16.Name = "DT16"
        Me.DT16.NepaliDateFY_Start = New Date(2076, 12, 1, 0, 0, 0, 0)
        Me.DT16.NepaliDay = CType(19, Long)
        Me.DT16.NepaliMonth = CType(12, Long)
        Me.DT16.NepaliYear = CType(2076, Long)
        Me.DT16.RomanDateText = "01-04-2020"
        Me.DT16.RomanDay = CType(1, Long)
        Me.DT16.RomanMonth = CType(4, Long)
        Me.DT16.RomanYear = CType(2020, Long)
        Me.DT16.Size = New System.Drawing.Size(101, 23)
        Me.DT16.TabIndex = 15443
        Me.DT16.TextAlign = CybeVia.KPDateAlign.TextAlignLeft
        Me.DT16.TextControl = "01-04-2020"
        Me.DT16.TextDateBefore = New Date(2020, 4, 1, 0, 0, 0, 0)
        Me.DT16.TextDateDemo = New Date(2023, 2, 17, 13, 43, 52, 128)
        Me.DT16.TextDateEnd = New Date(2099, 4, 1, 0, 0, 0, 0)
        Me.DT16.TextDateStart = New Date(1947, 8, 15, 0, 0, 0, 0)
        Me.DT16.TextDateStyle = CybeVia.KPDateStyle.Roman
        Me.DT16.TextLoadDateFormat = CybeVia.KPDateFormat.DateDDMMYYYY
        Me.DT16.TextLoadDateType = CybeVia.KPDateType.DateFinYear
        Me.DT16.TextLocked = CybeVia.KPDateLocked.LockFalse
        '
        'DT15
        '
        Me.DT15.KPDateLoadType = CybeVia.KPDateLoadType.DateText
        Me.DT15.Location = New System.Drawing.Point(119, 88)
        Me.DT15.Name = "DT15"
        Me.DT15.NepaliDateFY_Start = New Date(2076, 12, 1, 0, 0, 0, 0)
        Me.DT15.NepaliDay = CType(19, Long)
        Me.DT15.NepaliMonth = CType(12, Long)
        Me.DT15.NepaliYear = CType(2076, Long)
        Me.DT15.RomanDateText = "01-04-2020"
        Me.DT15.RomanDay = CType(1, Long)
        Me.DT15.RomanMonth = CType(4, Long)
        Me.DT15.RomanYear = CType(2020, Long)
        Me.DT15.Size = New System.Drawing.Size(101, 23)
        Me.DT15.TabIndex = 15442
        Me.DT15.TextAlign = CybeVia.KPDateAlign.TextAlignLeft
        Me.DT15.TextControl = "01-04-2020"
        Me.DT15.TextDateBefore = New Date(2020, 4, 1, 0, 0, 0, 0)
        Me.DT15.TextDateDemo = New Date(2023, 2, 17, 13, 43, 52, 128)
        Me.DT15.TextDateEnd = New Date(2099, 4, 1, 0, 0, 0, 0)
        Me.DT15.TextDateStart = New Date(1947, 8, 15, 0, 0, 0, 0)
        Me.DT15.TextDateStyle = CybeVia.KPDateStyle.Roman
        Me.DT15.TextLoadDateFormat = CybeVia.KPDateFormat.DateDDMMYYYY
        Me.DT15.TextLoadDateType = CybeVia.KPDateType.DateFinYear
        Me.DT15.TextLocked = CybeVia.KPDateLocked.LockFalse
        '
        'DT14
        '
        Me.DT14.KPDateLoadType = CybeVia.KPDateLoadType.DateText
        Me.DT14.Location = New System.Drawing.Point(95, 88)
        Me.DT14.Name = "DT14"
        Me.DT14.NepaliDateFY_Start = New Date(2076, 12, 1, 0, 0, 0, 0)
        Me.DT14.NepaliDay = CType(19, Long)
        Me.DT14.NepaliMonth = CType(12, Long)
        Me.DT14.NepaliYear = CType(2076, Long)
        Me.DT14.RomanDateText = "01-04-2020"
        Me.DT14.RomanDay = CType(1, Long)
        Me.DT14.RomanMonth = CType(4, Long)
        Me.DT14.RomanYear = CType(2020, Long)
        Me.DT14.Size = New System.Drawing.Size(101, 23)
        Me.DT14.TabIndex = 15441
        Me.DT14.TextAlign = CybeVia.KPDateAlign.TextAlignLeft
        Me.DT14.TextControl = "01-04-2020"
        Me.DT14.TextDateBefore = New Date(2020, 4, 1, 0, 0, 0, 0)
        Me.DT14.TextDateDemo = New Date(2023, 2, 17, 13, 43, 52, 128)
        Me.DT14.TextDateEnd = New Date(2099, 4, 1, 0, 0, 0, 0)
        Me.DT14.TextDateStart = New Date(1947, 8, 15, 0, 0, 0, 0)
        Me.DT14.TextDateStyle = CybeVia.KPDateStyle.Roman
        Me.DT14.TextLoadDateFormat = CybeVia.KPDateFormat.DateDDMMYYYY
        Me.DT14.TextLoadDateType = CybeVia.KPDateType.DateFinYear
        Me.DT14.TextLocked = CybeVia.KPDateLocked.LockFalse
        '
        'DT13
        '
        Me.DT13.KPDateLoadType = CybeVia.KPDateLoadType.DateText
        Me.DT13.Location = New System.Drawing.Point(71, 88)
        Me.DT13.Name = "DT13"
        Me.DT13.NepaliDateFY_Start = New Date(2076, 12, 1, 0, 0, 0, 0)
        Me.DT13.NepaliDay = CType(19, Long)
        Me.DT13.NepaliMonth = CType(12, Long)
        Me.DT13.NepaliYear = CType(2076, Long)
        Me.DT13.RomanDateText = "01-04-2020"
        Me.DT13.RomanDay = CType(1, Long)
        Me.DT13.RomanMonth = CType(4, Long)
        Me.DT13.RomanYear = CType(2020, Long)
        Me.DT13.Size = New System.Drawing.Size(101, 23)
        Me.DT13.TabIndex = 15440
        Me.DT13.TextAlign = CybeVia.KPDateAlign.TextAlignLeft
        Me.DT13.TextControl = "01-04-2020"
        Me.DT13.TextDateBefore = New Date(2020, 4, 1, 0, 0, 0, 0)
        Me.DT13.TextDateDemo = New Date(2023, 2, 17, 13, 43, 52, 128)
        Me.DT13.TextDateEnd = New Date(2099, 4, 1, 0, 0, 0, 0)
        Me.DT13.TextDateStart = New Date(1947, 8, 15, 0, 0, 0, 0)
        Me.DT13.TextDateStyle = CybeVia.KPDateStyle.Roman
        Me.DT13.TextLoadDateFormat = CybeVia.KPDateFormat.DateDDMMYYYY
        Me.DT13.TextLoadDateType = CybeVia.KPDateType.DateFinYear
        Me.DT13.TextLocked = CybeVia.KPDateLocked.LockFalse
        '
        'DT12
        '
        Me.DT12.KPDateLoadType = CybeVia.KPDateLoadType.DateText
        Me.DT12.Location = New System.Drawing.Point(55, 88)
        Me.DT12.Name = "DT12"
        Me.DT12.NepaliDateFY_Start = New Date(2076, 12, 1, 0, 0, 0, 0)
        Me.DT12.NepaliDay = CType(19, Long)
        Me.DT12.NepaliMonth = CType(12, Long)
        Me.DT12.NepaliYear = CType(2076, Long)
        Me.DT12.RomanDateText = "01-04-2020"
        Me.DT12.RomanDay = CType(1, Long)
        Me.DT12.RomanMonth = CType(4, Long)
        Me.DT12.RomanYear = CType(2020, Long)
        Me.DT12.Size = New System.Drawing.Size(101, 23)
        Me.DT12.TabIndex = 15439
        Me.DT12.TextAlign = CybeVia.KPDateAlign.TextAlignLeft
        Me.DT12.TextControl = "01-04-2020"
        Me.DT12.TextDateBefore = New Date(2020, 4, 1, 0, 0, 0, 0)
        Me.DT12.TextDateDemo = New Date(2023, 2, 17, 13, 43, 52, 128)
        Me.DT12.TextDateEnd = New Date(2099, 4, 1, 0, 0, 0, 0)
        Me.DT12.TextDateStart = New Date(1947, 8, 15, 0, 0, 0, 0)
        Me.DT12.TextDateStyle = CybeVia.KPDateStyle.Roman
        Me.DT12.TextLoadDateFormat = CybeVia.KPDateFormat.DateDDMMYYYY
        Me.DT12.TextLoadDateType = CybeVia.KPDateType.DateFinYear
        Me.DT12.TextLocked = CybeVia.KPDateLocked.LockFalse
        '
        'DT11
        '
        Me.DT11.KPDateLoadType = CybeVia.KPDateLoadType.DateText
        Me.DT11.Location = New System.Drawing.Point(35, 88)
        Me.DT11.Name = "DT11"
        Me.DT11.NepaliDateFY_Start = New Date(2076, 12, 1, 0, 0, 0, 0)
        Me.DT11.NepaliDay = CType(19, Long)
        Me.DT11.NepaliMonth = CType(12, Long)
        Me.DT11.NepaliYear = CType(2076, Long)
        Me.DT11.RomanDateText = "01-04-2020"
        Me.DT11.RomanDay = CType(1, Long)
        Me.DT11.RomanMonth = CType(4, Long)
        Me.DT11.RomanYear = CType(2020, Long)
        Me.DT11.Size = New System.Drawing.Size(101, 23)
        Me.DT11.TabIndex = 15438
        Me.DT11.TextAlign = CybeVia.KPDateAlign.TextAlignLeft
        Me.DT11.TextControl = "01-04-2020"
        Me.DT11.TextDateBefore = New Date(2020, 4, 1, 0, 0, 0, 0)
        Me.DT11.TextDateDemo = New Date(2023, 2, 17, 13, 43, 52, 128)
        Me.DT11.TextDateEnd = New Date(2099, 4, 1, 0, 0, 0, 0)
        Me.DT11.TextDateStart = New Date(1947, 8, 15, 0, 0, 0, 0)
        Me.DT11.TextDateStyle = CybeVia.KPDateStyle.Roman
        Me.DT11.TextLoadDateFormat = CybeVia.KPDateFormat.DateDDMMYYYY
        Me.DT11.TextLoadDateType = CybeVia.KPDateType.DateFinYear
        Me.DT11.TextLocked = CybeVia.KPDateLocked.LockFalse
        '
        'DT10
        '
        Me.DT10.KPDateLoadType = CybeVia.KPDateLoadType.DateText
        Me.DT10.Location = New System.Drawing.Point(226, 70)
        Me.DT10.Name = "DT10"
        Me.DT10.NepaliDateFY_Start = New Date(2076, 12, 1, 0, 0, 0, 0)
        Me.DT10.NepaliDay = CType(19, Long)
        Me.DT10.NepaliMonth = CType(12, Long)
        Me.DT10.NepaliYear = CType(2076, Long)
        Me.DT10.RomanDateText = "01-04-2020"
        Me.DT10.RomanDay = CType(1, Long)
        Me.DT10.RomanMonth = CType(4, Long)
        Me.DT10.RomanYear = CType(2020, Long)
        Me.DT10.Size = New System.Drawing.Size(101, 23)
        Me.DT10.TabIndex = 15437
        Me.DT10.TextAlign = CybeVia.KPDateAlign.TextAlignLeft
        Me.DT10.TextControl = "01-04-2020"
        Me.DT10.TextDateBefore = New Date(2020, 4, 1, 0, 0, 0, 0)
        Me.DT10.TextDateDemo = New Date(2023, 2, 17, 13, 43, 52, 128)
        Me.DT10.TextDateEnd = New Date(2099, 4, 1, 0, 0, 0, 0)
        Me.DT10.TextDateStart = New Date(1947, 8, 15, 0, 0, 0, 0)
        Me.DT10.TextDateStyle = CybeVia.KPDateStyle.Roman
        Me.DT10.TextLoadDateFormat = CybeVia.KPDateFormat.DateDDMMYYYY
        Me.DT10.TextLoadDateType = CybeVia.KPDateType.DateFinYear
        Me.DT10.TextLocked = CybeVia.KPDateLocked.LockFalse
        '
        'DT9
        '
        Me.DT9.KPDateLoadType = CybeVia.KPDateLoadType.DateText
        Me.DT9.Location = New System.Drawing.Point(202, 70)
        Me.DT9.Name = "DT9"
        Me.DT9.NepaliDateFY_Start = New Date(2076, 12, 1, 0, 0, 0, 0)
        Me.DT9.NepaliDay = CType(19, Long)
        Me.DT9.NepaliMonth = CType(12, Long)
        Me.DT9.NepaliYear = CType(2076, Long)
        Me.DT9.RomanDateText = "01-04-2020"
        Me.DT9.RomanDay = CType(1, Long)
        Me.DT9.RomanMonth = CType(4, Long)
        Me.DT9.RomanYear = CType(2020, Long)
        Me.DT9.Size = New System.Drawing.Size(101, 23)
        Me.DT9.TabIndex = 15436
        Me.DT9.TextAlign = CybeVia.KPDateAlign.TextAlignLeft
        Me.DT9.TextControl = "01-04-2020"
        Me.DT9.TextDateBefore = New Date(2020, 4, 1, 0, 0, 0, 0)
        Me.DT9.TextDateDemo = New Date(2023, 2, 17, 13, 43, 52, 128)
        Me.DT9.TextDateEnd = New Date(2099, 4, 1, 0, 0, 0, 0)
        Me.DT9.TextDateStart = New Date(1947, 8, 15, 0, 0, 0, 0)
        Me.DT9.TextDateStyle = CybeVia.KPDateStyle.Roman
        Me.DT9.TextLoadDateFormat = CybeVia.KPDateFormat.DateDDMMYYYY
        Me.DT9.TextLoadDateType = CybeVia.KPDateType.DateFinYear
        Me.DT9.TextLocked = CybeVia.KPDateLocked.LockFalse
        '
        'DT8
        '
        Me.DT8.KPDateLoadType = CybeVia.KPDateLoadType.DateText
        Me.DT8.Location = New System.Drawing.Point(178, 70)
        Me.DT8.Name = "DT8"
        Me.DT8.NepaliDateFY_Start = New Date(2076, 12, 1, 0, 0, 0, 0)
        Me.DT8.NepaliDay = CType(19, Long)
        Me.DT8.NepaliMonth = CType(12, Long)
        Me.DT8.NepaliYear = CType(2076, Long)
        Me.DT8.RomanDateText = "01-04-2020"
        Me.DT8.RomanDay = CType(1, Long)
        Me.DT8.RomanMonth = CType(4, Long)
        Me.DT8.RomanYear = CType(2020, Long)
        Me.DT8.Size = New System.Drawing.Size(101, 23)
        Me.DT8.TabIndex = 15435
        Me.DT8.TextAlign = CybeVia.KPDateAlign.TextAlignLeft
        Me.DT8.TextControl = "01-04-2020"
        Me.DT8.TextDateBefore = New Date(2020, 4, 1, 0, 0, 0, 0)
        Me.DT8.TextDateDemo = New Date(2023, 2, 17, 13, 43, 52, 128)
        Me.DT8.TextDateEnd = New Date(2099, 4, 1, 0, 0, 0, 0)
        Me.DT8.TextDateStart = New Date(1947, 8, 15, 0, 0, 0, 0)
        Me.DT8.TextDateStyle = CybeVia.KPDateStyle.Roman
        Me.DT8.TextLoadDateFormat = CybeVia.KPDateFormat.DateDDMMYYYY
        Me.DT8.TextLoadDateType = CybeVia.KPDateType.DateFinYear
        Me.DT8.TextLocked = CybeVia.KPDateLocked.LockFalse
        '
        'DT7
        '
        Me.DT7.KPDateLoadType = CybeVia.KPDateLoadType.DateText
        Me.DT7.Location = New System.Drawing.Point(162, 70)
        Me.DT7.Name = "DT7"
        Me.DT7.NepaliDateFY_Start = New Date(2076, 12, 1, 0, 0, 0, 0)
        Me.DT7.NepaliDay = CType(19, Long)
        Me.DT7.NepaliMonth = CType(12, Long)
        Me.DT7.NepaliYear = CType(2076, Long)
        Me.DT7.RomanDateText = "01-04-2020"
        Me.DT7.RomanDay = CType(1, Long)
        Me.DT7.RomanMonth = CType(4, Long)
        Me.DT7.RomanYear = CType(2020, Long)
        Me.DT7.Size = New System.Drawing.Size(101, 23)
        Me.DT7.TabIndex = 15434
        Me.DT7.TextAlign = CybeVia.KPDateAlign.TextAlignLeft
        Me.DT7.TextControl = "01-04-2020"
        Me.DT7.TextDateBefore = New Date(2020, 4, 1, 0, 0, 0, 0)
        Me.DT7.TextDateDemo = New Date(2023, 2, 17, 13, 43, 52, 128)
        Me.DT7.TextDateEnd = New Date(2099, 4, 1, 0, 0, 0, 0)
        Me.DT7.TextDateStart = New Date(1947, 8, 15, 0, 0, 0, 0)
        Me.DT7.TextDateStyle = CybeVia.KPDateStyle.Roman
        Me.DT7.TextLoadDateFormat = CybeVia.KPDateFormat.DateDDMMYYYY
        Me.DT7.TextLoadDateType = CybeVia.KPDateType.DateFinYear
        Me.DT7.TextLocked = CybeVia.KPDateLocked.LockFalse
        '
        'DT6
        '
        Me.DT6.KPDateLoadType = CybeVia.KPDateLoadType.DateText
        Me.DT6.Location = New System.Drawing.Point(142, 70)
        Me.DT6.Name = "DT6"
        Me.DT6.NepaliDateFY_Start = New Date(2076, 12, 1, 0, 0, 0, 0)
        Me.DT6.NepaliDay = CType(19, Long)
        Me.DT6.NepaliMonth = CType(12, Long)
        Me.DT6.NepaliYear = CType(2076, Long)
        Me.DT6.RomanDateText = "01-04-2020"
        Me.DT6.RomanDay = CType(1, Long)
        Me.DT6.RomanMonth = CType(4, Long)
        Me.DT6.RomanYear = CType(2020, Long)
        Me.DT6.Size = New System.Drawing.Size(101, 23)
        Me.DT6.TabIndex = 15433
        Me.DT6.TextAlign = CybeVia.KPDateAlign.TextAlignLeft
        Me.DT6.TextControl = "01-04-2020"
        Me.DT6.TextDateBefore = New Date(2020, 4, 1, 0, 0, 0, 0)
        Me.DT6.TextDateDemo = New Date(2023, 2, 17, 13, 43, 52, 128)
        Me.DT6.TextDateEnd = New Date(2099, 4, 1, 0, 0, 0, 0)
        Me.DT6.TextDateStart = New Date(1947, 8, 15, 0, 0, 0, 0)
        Me.DT6.TextDateStyle = CybeVia.KPDateStyle.Roman
        Me.DT6.TextLoadDateFormat = CybeVia.KPDateFormat.DateDDMMYYYY
        Me.DT6.TextLoadDateType = CybeVia.KPDateType.DateFinYear
        Me.DT6.TextLocked = CybeVia.KPDateLocked.LockFalse
        '
        'DT5
        '
        Me.DT5.KPDateLoadType = CybeVia.KPDateLoadType.DateText
        Me.DT5.Location = New System.Drawing.Point(119, 70)
        Me.DT5.Name = "DT5"
        Me.DT5.NepaliDateFY_Start = New Date(2076, 12, 1, 0, 0, 0, 0)
        Me.DT5.NepaliDay = CType(19, Long)
        Me.DT5.NepaliMonth = CType(12, Long)
        Me.DT5.NepaliYear = CType(2076, Long)
        Me.DT5.RomanDateText = "01-04-2020"
        Me.DT5.RomanDay = CType(1, Long)
        Me.DT5.RomanMonth = CType(4, Long)
        Me.DT5.RomanYear = CType(2020, Long)
        Me.DT5.Size = New System.Drawing.Size(101, 23)
        Me.DT5.TabIndex = 15432
        Me.DT5.TextAlign = CybeVia.KPDateAlign.TextAlignLeft
        Me.DT5.TextControl = "01-04-2020"
        Me.DT5.TextDateBefore = New Date(2020, 4, 1, 0, 0, 0, 0)
        Me.DT5.TextDateDemo = New Date(2023, 2, 17, 13, 43, 52, 128)
        Me.DT5.TextDateEnd = New Date(2099, 4, 1, 0, 0, 0, 0)
        Me.DT5.TextDateStart = New Date(1947, 8, 15, 0, 0, 0, 0)
        Me.DT5.TextDateStyle = CybeVia.KPDateStyle.Roman
        Me.DT5.TextLoadDateFormat = CybeVia.KPDateFormat.DateDDMMYYYY
        Me.DT5.TextLoadDateType = CybeVia.KPDateType.DateFinYear
        Me.DT5.TextLocked = CybeVia.KPDateLocked.LockFalse
        '
        'DT4
        '
        Me.DT4.KPDateLoadType = CybeVia.KPDateLoadType.DateText
        Me.DT4.Location = New System.Drawing.Point(95, 70)
        Me.DT4.Name = "DT4"
        Me.DT4.NepaliDateFY_Start = New Date(2076, 12, 1, 0, 0, 0, 0)
        Me.DT4.NepaliDay = CType(19, Long)
        Me.DT4.NepaliMonth = CType(12, Long)
        Me.DT4.NepaliYear = CType(2076, Long)
        Me.DT4.RomanDateText = "01-04-2020"
        Me.DT4.RomanDay = CType(1, Long)
        Me.DT4.RomanMonth = CType(4, Long)
        Me.DT4.RomanYear = CType(2020, Long)
        Me.DT4.Size = New System.Drawing.Size(101, 23)
        Me.DT4.TabIndex = 15431
        Me.DT4.TextAlign = CybeVia.KPDateAlign.TextAlignLeft
        Me.DT4.TextControl = "01-04-2020"
        Me.DT4.TextDateBefore = New Date(2020, 4, 1, 0, 0, 0, 0)
        Me.DT4.TextDateDemo = New Date(2023, 2, 17, 13, 43, 52, 128)
        Me.DT4.TextDateEnd = New Date(2099, 4, 1, 0, 0, 0, 0)
        Me.DT4.TextDateStart = New Date(1947, 8, 15, 0, 0, 0, 0)
        Me.DT4.TextDateStyle = CybeVia.KPDateStyle.Roman
        Me.DT4.TextLoadDateFormat = CybeVia.KPDateFormat.DateDDMMYYYY
        Me.DT4.TextLoadDateType = CybeVia.KPDateType.DateFinYear
        Me.DT4.TextLocked = CybeVia.KPDateLocked.LockFalse
        '
        'DT3
        '
        Me.DT3.KPDateLoadType = CybeVia.KPDateLoadType.DateText
        Me.DT3.Location = New System.Drawing.Point(71, 70)
        Me.DT3.Name = "DT3"
        Me.DT3.NepaliDateFY_Start = New Date(2076, 12, 1, 0, 0, 0, 0)
        Me.DT3.NepaliDay = CType(19, Long)
        Me.DT3.NepaliMonth = CType(12, Long)
        Me.DT3.NepaliYear = CType(2076, Long)
        Me.DT3.RomanDateText = "01-04-2020"
        Me.DT3.RomanDay = CType(1, Long)
        Me.DT3.RomanMonth = CType(4, Long)
        Me.DT3.RomanYear = CType(2020, Long)
        Me.DT3.Size = New System.Drawing.Size(101, 23)
        Me.DT3.TabIndex = 15430
        Me.DT3.TextAlign = CybeVia.KPDateAlign.TextAlignLeft
        Me.DT3.TextControl = "01-04-2020"
        Me.DT3.TextDateBefore = New Date(2020, 4, 1, 0, 0, 0, 0)
        Me.DT3.TextDateDemo = New Date(2023, 2, 17, 13, 43, 52, 128)
        Me.DT3.TextDateEnd = New Date(2099, 4, 1, 0, 0, 0, 0)
        Me.DT3.TextDateStart = New Date(1947, 8, 15, 0, 0, 0, 0)
        Me.DT3.TextDateStyle = CybeVia.KPDateStyle.Roman
        Me.DT3.TextLoadDateFormat = CybeVia.KPDateFormat.DateDDMMYYYY
        Me.DT3.TextLoadDateType = CybeVia.KPDateType.DateFinYear
        Me.DT3.TextLocked = CybeVia.KPDateLocked.LockFalse
        '
        'DT2
        '
        Me.DT2.KPDateLoadType = CybeVia.KPDateLoadType.DateText
        Me.DT2.Location = New System.Drawing.Point(55, 70)
        Me.DT2.Name = "DT2"
        Me.DT2.NepaliDateFY_Start = New Date(2076, 12, 1, 0, 0, 0, 0)
        Me.DT2.NepaliDay = CType(19, Long)
        Me.DT2.NepaliMonth = CType(12, Long)
        Me.DT2.NepaliYear = CType(2076, Long)
        Me.DT2.RomanDateText = "01-04-2020"
        Me.DT2.RomanDay = CType(1, Long)
        Me.DT2.RomanMonth = CType(4, Long)
        Me.DT2.RomanYear = CType(2020, Long)
        Me.DT2.Size = New System.Drawing.Size(101, 23)
        Me.DT2.TabIndex = 15429
        Me.DT2.TextAlign = CybeVia.KPDateAlign.TextAlignLeft
        Me.DT2.TextControl = "01-04-2020"
        Me.DT2.TextDateBefore = New Date(2020, 4, 1, 0, 0, 0, 0)
        Me.DT2.TextDateDemo = New Date(2023, 2, 17, 13, 43, 52, 128)
        Me.DT2.TextDateEnd = New Date(2099, 4, 1, 0, 0, 0, 0)
        Me.DT2.TextDateStart = New Date(1947, 8, 15, 0, 0, 0, 0)
        Me.DT2.TextDateStyle = CybeVia.KPDateStyle.Roman
        Me.DT2.TextLoadDateFormat = CybeVia.KPDateFormat.DateDDMMYYYY
        Me.DT2.TextLoadDateType = CybeVia.KPDateType.DateFinYear
        Me.DT2.TextLocked = CybeVia.KPDateLocked.LockFalse
        '
        'DT1
        '
        Me.DT1.KPDateLoadType = CybeVia.KPDateLoadType.DateText
        Me.DT1.Location = New System.Drawing.Point(35, 70)
        Me.DT1.Name = "DT1"
        Me.DT1.NepaliDateFY_Start = New Date(2076, 12, 1, 0, 0, 0, 0)
        Me.DT1.NepaliDay = CType(19, Long)
        Me.DT1.NepaliMonth = CType(12, Long)
        Me.DT1.NepaliYear = CType(2076, Long)
        Me.DT1.RomanDateText = "01-04-2020"
        Me.DT1.RomanDay = CType(1, Long)
        Me.DT1.RomanMonth = CType(4, Long)
        Me.DT1.RomanYear = CType(2020, Long)
        Me.DT1.Size = New System.Drawing.Size(101, 23)
        Me.DT1.TabIndex = 15428
        Me.DT1.TextAlign = CybeVia.KPDateAlign.TextAlignLeft
        Me.DT1.TextControl = "01-04-2020"
        Me.DT1.TextDateBefore = New Date(2020, 4, 1, 0, 0, 0, 0)
        Me.DT1.TextDateDemo = New Date(2023, 2, 17, 13, 43, 52, 128)
        Me.DT1.TextDateEnd = New Date(2099, 4, 1, 0, 0, 0, 0)
        Me.DT1.TextDateStart = New Date(1947, 8, 15, 0, 0, 0, 0)
        Me.DT1.TextDateStyle = CybeVia.KPDateStyle.Roman
        Me.DT1.TextLoadDateFormat = CybeVia.KPDateFormat.DateDDMMYYYY
        Me.DT1.TextLoadDateType = CybeVia.KPDateType.DateFinYear
        Me.DT1.TextLocked = CybeVia.KPDateLocked.LockFalse
        '
        'txtSearchKey
        '
        Me.txtSearchKey.BlockMasterType_CodeAllocate = CType(0, Long)
        Me.txtSearchKey.ListBinMC_CodeAllocate = CType(201, Long)
        Me.txtSearchKey.ListLoadType = CybeVia.ListLoadType.AccountSearchKey
        Me.txtSearchKey.ListParameterGrpCode_CodeAllocate = CType(-1, Long)
        Me.txtSearchKey.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.txtSearchKey.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.txtSearchKey.Location = New System.Drawing.Point(250, 40)
        Me.txtSearchKey.Name = "txtSearchKey"
        Me.txtSearchKey.Size = New System.Drawing.Size(253, 24)
        Me.txtSearchKey.TabIndex = 0
        Me.txtSearchKey.TextControl = ""
        Me.txtSearchKey.TextGridListName = ""
        Me.txtSearchKey.TextListBefore = ""
        Me.txtSearchKey.TextListHeight = 114
        Me.txtSearchKey.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtSearchKey.TextListValid = CybeVia.TextListValid.ValidTrue
        '
        'LM11
        '
        Me.LM11.BlockMasterType_CodeAllocate = CType(0, Long)
        Me.LM11.ListBinMC_CodeAllocate = CType(201, Long)
        Me.LM11.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.LM11.ListParameterGrpCode_CodeAllocate = CType(-1, Long)
        Me.LM11.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.LM11.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.LM11.Location = New System.Drawing.Point(119, 126)
        Me.LM11.Name = "LM11"
        Me.LM11.Size = New System.Drawing.Size(26, 21)
        Me.LM11.TabIndex = 15369
        Me.LM11.TextControl = ""
        Me.LM11.TextGridListName = ""
        Me.LM11.TextListBefore = ""
        Me.LM11.TextListHeight = 114
        Me.LM11.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.LM11.TextListValid = CybeVia.TextListValid.ValidTrue
        Me.LM11.Visible = False
        '
        'LM12
        '
        Me.LM12.BlockMasterType_CodeAllocate = CType(0, Long)
        Me.LM12.ListBinMC_CodeAllocate = CType(201, Long)
        Me.LM12.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.LM12.ListParameterGrpCode_CodeAllocate = CType(-1, Long)
        Me.LM12.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.LM12.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.LM12.Location = New System.Drawing.Point(119, 153)
        Me.LM12.Name = "LM12"
        Me.LM12.Size = New System.Drawing.Size(26, 21)
        Me.LM12.TabIndex = 15370
        Me.LM12.TextControl = ""
        Me.LM12.TextGridListName = ""
        Me.LM12.TextListBefore = ""
        Me.LM12.TextListHeight = 114
        Me.LM12.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.LM12.TextListValid = CybeVia.TextListValid.ValidTrue
        Me.LM12.Visible = False
        '
        'LM13
        '
        Me.LM13.BlockMasterType_CodeAllocate = CType(0, Long)
        Me.LM13.ListBinMC_CodeAllocate = CType(201, Long)
        Me.LM13.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.LM13.ListParameterGrpCode_CodeAllocate = CType(-1, Long)
        Me.LM13.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.LM13.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.LM13.Location = New System.Drawing.Point(119, 180)
        Me.LM13.Name = "LM13"
        Me.LM13.Size = New System.Drawing.Size(26, 21)
        Me.LM13.TabIndex = 15371
        Me.LM13.TextControl = ""
        Me.LM13.TextGridListName = ""
        Me.LM13.TextListBefore = ""
        Me.LM13.TextListHeight = 114
        Me.LM13.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.LM13.TextListValid = CybeVia.TextListValid.ValidTrue
        Me.LM13.Visible = False
        '
        'LM14
        '
        Me.LM14.BlockMasterType_CodeAllocate = CType(0, Long)
        Me.LM14.ListBinMC_CodeAllocate = CType(201, Long)
        Me.LM14.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.LM14.ListParameterGrpCode_CodeAllocate = CType(-1, Long)
        Me.LM14.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.LM14.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.LM14.Location = New System.Drawing.Point(119, 207)
        Me.LM14.Name = "LM14"
        Me.LM14.Size = New System.Drawing.Size(26, 21)
        Me.LM14.TabIndex = 15372
        Me.LM14.TextControl = ""
        Me.LM14.TextGridListName = ""
        Me.LM14.TextListBefore = ""
        Me.LM14.TextListHeight = 114
        Me.LM14.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.LM14.TextListValid = CybeVia.TextListValid.ValidTrue
        Me.LM14.Visible = False
        '
        'LM15
        '
        Me.LM15.BlockMasterType_CodeAllocate = CType(0, Long)
        Me.LM15.ListBinMC_CodeAllocate = CType(201, Long)
        Me.LM15.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.LM15.ListParameterGrpCode_CodeAllocate = CType(-1, Long)
        Me.LM15.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.LM15.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.LM15.Location = New System.Drawing.Point(119, 234)
        Me.LM15.Name = "LM15"
        Me.LM15.Size = New System.Drawing.Size(26, 21)
        Me.LM15.TabIndex = 15373
        Me.LM15.TextControl = ""
        Me.LM15.TextGridListName = ""
        Me.LM15.TextListBefore = ""
        Me.LM15.TextListHeight = 114
        Me.LM15.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.LM15.TextListValid = CybeVia.TextListValid.ValidTrue
        Me.LM15.Visible = False
        '
        'LM16
        '
        Me.LM16.BlockMasterType_CodeAllocate = CType(0, Long)
        Me.LM16.ListBinMC_CodeAllocate = CType(201, Long)
        Me.LM16.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.LM16.ListParameterGrpCode_CodeAllocate = CType(-1, Long)
        Me.LM16.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.LM16.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.LM16.Location = New System.Drawing.Point(161, 126)
        Me.LM16.Name = "LM16"
        Me.LM16.Size = New System.Drawing.Size(26, 21)
        Me.LM16.TabIndex = 15374
        Me.LM16.TextControl = ""
        Me.LM16.TextGridListName = ""
        Me.LM16.TextListBefore = ""
        Me.LM16.TextListHeight = 114
        Me.LM16.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.LM16.TextListValid = CybeVia.TextListValid.ValidTrue
        Me.LM16.Visible = False
        '
        'LM17
        '
        Me.LM17.BlockMasterType_CodeAllocate = CType(0, Long)
        Me.LM17.ListBinMC_CodeAllocate = CType(201, Long)
        Me.LM17.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.LM17.ListParameterGrpCode_CodeAllocate = CType(-1, Long)
        Me.LM17.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.LM17.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.LM17.Location = New System.Drawing.Point(161, 153)
        Me.LM17.Name = "LM17"
        Me.LM17.Size = New System.Drawing.Size(26, 21)
        Me.LM17.TabIndex = 15375
        Me.LM17.TextControl = ""
        Me.LM17.TextGridListName = ""
        Me.LM17.TextListBefore = ""
        Me.LM17.TextListHeight = 114
        Me.LM17.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.LM17.TextListValid = CybeVia.TextListValid.ValidTrue
        Me.LM17.Visible = False
        '
        'LM18
        '
        Me.LM18.BlockMasterType_CodeAllocate = CType(0, Long)
        Me.LM18.ListBinMC_CodeAllocate = CType(201, Long)
        Me.LM18.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.LM18.ListParameterGrpCode_CodeAllocate = CType(-1, Long)
        Me.LM18.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.LM18.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.LM18.Location = New System.Drawing.Point(161, 180)
        Me.LM18.Name = "LM18"
        Me.LM18.Size = New System.Drawing.Size(26, 21)
        Me.LM18.TabIndex = 15376
        Me.LM18.TextControl = ""
        Me.LM18.TextGridListName = ""
        Me.LM18.TextListBefore = ""
        Me.LM18.TextListHeight = 114
        Me.LM18.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.LM18.TextListValid = CybeVia.TextListValid.ValidTrue
        Me.LM18.Visible = False
        '
        'LM19
        '
        Me.LM19.BlockMasterType_CodeAllocate = CType(0, Long)
        Me.LM19.ListBinMC_CodeAllocate = CType(201, Long)
        Me.LM19.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.LM19.ListParameterGrpCode_CodeAllocate = CType(-1, Long)
        Me.LM19.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.LM19.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.LM19.Location = New System.Drawing.Point(161, 207)
        Me.LM19.Name = "LM19"
        Me.LM19.Size = New System.Drawing.Size(26, 21)
        Me.LM19.TabIndex = 15377
        Me.LM19.TextControl = ""
        Me.LM19.TextGridListName = ""
        Me.LM19.TextListBefore = ""
        Me.LM19.TextListHeight = 114
        Me.LM19.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.LM19.TextListValid = CybeVia.TextListValid.ValidTrue
        Me.LM19.Visible = False
        '
        'LM20
        '
        Me.LM20.BlockMasterType_CodeAllocate = CType(0, Long)
        Me.LM20.ListBinMC_CodeAllocate = CType(201, Long)
        Me.LM20.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.LM20.ListParameterGrpCode_CodeAllocate = CType(-1, Long)
        Me.LM20.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.LM20.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.LM20.Location = New System.Drawing.Point(161, 234)
        Me.LM20.Name = "LM20"
        Me.LM20.Size = New System.Drawing.Size(26, 21)
        Me.LM20.TabIndex = 15378
        Me.LM20.TextControl = ""
        Me.LM20.TextGridListName = ""
        Me.LM20.TextListBefore = ""
        Me.LM20.TextListHeight = 114
        Me.LM20.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.LM20.TextListValid = CybeVia.TextListValid.ValidTrue
        Me.LM20.Visible = False
        '
        'LM1
        '
        Me.LM1.BlockMasterType_CodeAllocate = CType(0, Long)
        Me.LM1.ListBinMC_CodeAllocate = CType(201, Long)
        Me.LM1.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.LM1.ListParameterGrpCode_CodeAllocate = CType(-1, Long)
        Me.LM1.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.LM1.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.LM1.Location = New System.Drawing.Point(226, 126)
        Me.LM1.Name = "LM1"
        Me.LM1.Size = New System.Drawing.Size(26, 21)
        Me.LM1.TabIndex = 15359
        Me.LM1.TextControl = ""
        Me.LM1.TextGridListName = ""
        Me.LM1.TextListBefore = ""
        Me.LM1.TextListHeight = 114
        Me.LM1.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.LM1.TextListValid = CybeVia.TextListValid.ValidTrue
        Me.LM1.Visible = False
        '
        'LM10
        '
        Me.LM10.BlockMasterType_CodeAllocate = CType(0, Long)
        Me.LM10.ListBinMC_CodeAllocate = CType(201, Long)
        Me.LM10.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.LM10.ListParameterGrpCode_CodeAllocate = CType(-1, Long)
        Me.LM10.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.LM10.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.LM10.Location = New System.Drawing.Point(268, 234)
        Me.LM10.Name = "LM10"
        Me.LM10.Size = New System.Drawing.Size(26, 21)
        Me.LM10.TabIndex = 15368
        Me.LM10.TextControl = ""
        Me.LM10.TextGridListName = ""
        Me.LM10.TextListBefore = ""
        Me.LM10.TextListHeight = 114
        Me.LM10.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.LM10.TextListValid = CybeVia.TextListValid.ValidTrue
        Me.LM10.Visible = False
        '
        'LM9
        '
        Me.LM9.BlockMasterType_CodeAllocate = CType(0, Long)
        Me.LM9.ListBinMC_CodeAllocate = CType(201, Long)
        Me.LM9.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.LM9.ListParameterGrpCode_CodeAllocate = CType(-1, Long)
        Me.LM9.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.LM9.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.LM9.Location = New System.Drawing.Point(268, 207)
        Me.LM9.Name = "LM9"
        Me.LM9.Size = New System.Drawing.Size(26, 21)
        Me.LM9.TabIndex = 15367
        Me.LM9.TextControl = ""
        Me.LM9.TextGridListName = ""
        Me.LM9.TextListBefore = ""
        Me.LM9.TextListHeight = 114
        Me.LM9.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.LM9.TextListValid = CybeVia.TextListValid.ValidTrue
        Me.LM9.Visible = False
        '
        'LM8
        '
        Me.LM8.BlockMasterType_CodeAllocate = CType(0, Long)
        Me.LM8.ListBinMC_CodeAllocate = CType(201, Long)
        Me.LM8.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.LM8.ListParameterGrpCode_CodeAllocate = CType(-1, Long)
        Me.LM8.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.LM8.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.LM8.Location = New System.Drawing.Point(268, 180)
        Me.LM8.Name = "LM8"
        Me.LM8.Size = New System.Drawing.Size(26, 21)
        Me.LM8.TabIndex = 15366
        Me.LM8.TextControl = ""
        Me.LM8.TextGridListName = ""
        Me.LM8.TextListBefore = ""
        Me.LM8.TextListHeight = 114
        Me.LM8.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.LM8.TextListValid = CybeVia.TextListValid.ValidTrue
        Me.LM8.Visible = False
        '
        'LM7
        '
        Me.LM7.BlockMasterType_CodeAllocate = CType(0, Long)
        Me.LM7.ListBinMC_CodeAllocate = CType(201, Long)
        Me.LM7.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.LM7.ListParameterGrpCode_CodeAllocate = CType(-1, Long)
        Me.LM7.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.LM7.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.LM7.Location = New System.Drawing.Point(268, 153)
        Me.LM7.Name = "LM7"
        Me.LM7.Size = New System.Drawing.Size(26, 21)
        Me.LM7.TabIndex = 15365
        Me.LM7.TextControl = ""
        Me.LM7.TextGridListName = ""
        Me.LM7.TextListBefore = ""
        Me.LM7.TextListHeight = 114
        Me.LM7.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.LM7.TextListValid = CybeVia.TextListValid.ValidTrue
        Me.LM7.Visible = False
        '
        'LM6
        '
        Me.LM6.BlockMasterType_CodeAllocate = CType(0, Long)
        Me.LM6.ListBinMC_CodeAllocate = CType(201, Long)
        Me.LM6.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.LM6.ListParameterGrpCode_CodeAllocate = CType(-1, Long)
        Me.LM6.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.LM6.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.LM6.Location = New System.Drawing.Point(268, 126)
        Me.LM6.Name = "LM6"
        Me.LM6.Size = New System.Drawing.Size(26, 21)
        Me.LM6.TabIndex = 15364
        Me.LM6.TextControl = ""
        Me.LM6.TextGridListName = ""
        Me.LM6.TextListBefore = ""
        Me.LM6.TextListHeight = 114
        Me.LM6.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.LM6.TextListValid = CybeVia.TextListValid.ValidTrue
        Me.LM6.Visible = False
        '
        'LM5
        '
        Me.LM5.BlockMasterType_CodeAllocate = CType(0, Long)
        Me.LM5.ListBinMC_CodeAllocate = CType(201, Long)
        Me.LM5.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.LM5.ListParameterGrpCode_CodeAllocate = CType(-1, Long)
        Me.LM5.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.LM5.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.LM5.Location = New System.Drawing.Point(226, 234)
        Me.LM5.Name = "LM5"
        Me.LM5.Size = New System.Drawing.Size(26, 21)
        Me.LM5.TabIndex = 15363
        Me.LM5.TextControl = ""
        Me.LM5.TextGridListName = ""
        Me.LM5.TextListBefore = ""
        Me.LM5.TextListHeight = 114
        Me.LM5.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.LM5.TextListValid = CybeVia.TextListValid.ValidTrue
        Me.LM5.Visible = False
        '
        'LM4
        '
        Me.LM4.BlockMasterType_CodeAllocate = CType(0, Long)
        Me.LM4.ListBinMC_CodeAllocate = CType(201, Long)
        Me.LM4.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.LM4.ListParameterGrpCode_CodeAllocate = CType(-1, Long)
        Me.LM4.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.LM4.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.LM4.Location = New System.Drawing.Point(226, 207)
        Me.LM4.Name = "LM4"
        Me.LM4.Size = New System.Drawing.Size(26, 21)
        Me.LM4.TabIndex = 15362
        Me.LM4.TextControl = ""
        Me.LM4.TextGridListName = ""
        Me.LM4.TextListBefore = ""
        Me.LM4.TextListHeight = 114
        Me.LM4.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.LM4.TextListValid = CybeVia.TextListValid.ValidTrue
        Me.LM4.Visible = False
        '
        'LM3
        '
        Me.LM3.BlockMasterType_CodeAllocate = CType(0, Long)
        Me.LM3.ListBinMC_CodeAllocate = CType(201, Long)
        Me.LM3.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.LM3.ListParameterGrpCode_CodeAllocate = CType(-1, Long)
        Me.LM3.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.LM3.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.LM3.Location = New System.Drawing.Point(226, 180)
        Me.LM3.Name = "LM3"
        Me.LM3.Size = New System.Drawing.Size(26, 21)
        Me.LM3.TabIndex = 15361
        Me.LM3.TextControl = ""
        Me.LM3.TextGridListName = ""
        Me.LM3.TextListBefore = ""
        Me.LM3.TextListHeight = 114
        Me.LM3.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.LM3.TextListValid = CybeVia.TextListValid.ValidTrue
        Me.LM3.Visible = False
        '
        'LM2
        '
        Me.LM2.BlockMasterType_CodeAllocate = CType(0, Long)
        Me.LM2.ListBinMC_CodeAllocate = CType(201, Long)
        Me.LM2.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.LM2.ListParameterGrpCode_CodeAllocate = CType(-1, Long)
        Me.LM2.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.LM2.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.LM2.Location = New System.Drawing.Point(226, 153)
        Me.LM2.Name = "LM2"
        Me.LM2.Size = New System.Drawing.Size(26, 21)
        Me.LM2.TabIndex = 15360
        Me.LM2.TextControl = ""
        Me.LM2.TextGridListName = ""
        Me.LM2.TextListBefore = ""
        Me.LM2.TextListHeight = 114
        Me.LM2.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.LM2.TextListValid = CybeVia.TextListValid.ValidTrue
        Me.LM2.Visible = False
        '
        'OT18
        '
        Me.OT18.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.OT18.Location = New System.Drawing.Point(405, 212)
        Me.OT18.Name = "OT18"
        Me.OT18.Size = New System.Drawing.Size(35, 26)
        Me.OT18.TabIndex = 15420
        Me.OT18.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.OT18.TextControl = "8"
        Me.OT18.TextDecimalLen = 2
        Me.OT18.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.OT18.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.OT18.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.OT18.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.OT18.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.OT18.TextLocked = CybeVia.TextLocked.LockFalse
        Me.OT18.TextMaxLength = 0
        Me.OT18.TextPasswordChar = Nothing
        Me.OT18.Visible = False
        '
        'OT19
        '
        Me.OT19.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.OT19.Location = New System.Drawing.Point(436, 209)
        Me.OT19.Name = "OT19"
        Me.OT19.Size = New System.Drawing.Size(35, 29)
        Me.OT19.TabIndex = 15419
        Me.OT19.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.OT19.TextControl = "9"
        Me.OT19.TextDecimalLen = 2
        Me.OT19.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.OT19.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.OT19.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.OT19.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.OT19.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.OT19.TextLocked = CybeVia.TextLocked.LockFalse
        Me.OT19.TextMaxLength = 0
        Me.OT19.TextPasswordChar = Nothing
        Me.OT19.Visible = False
        '
        'OT20
        '
        Me.OT20.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.OT20.Location = New System.Drawing.Point(465, 212)
        Me.OT20.Name = "OT20"
        Me.OT20.Size = New System.Drawing.Size(35, 29)
        Me.OT20.TabIndex = 15418
        Me.OT20.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.OT20.TextControl = "10"
        Me.OT20.TextDecimalLen = 2
        Me.OT20.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.OT20.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.OT20.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.OT20.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.OT20.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.OT20.TextLocked = CybeVia.TextLocked.LockFalse
        Me.OT20.TextMaxLength = 0
        Me.OT20.TextPasswordChar = Nothing
        Me.OT20.Visible = False
        '
        'OT16
        '
        Me.OT16.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.OT16.Location = New System.Drawing.Point(341, 212)
        Me.OT16.Name = "OT16"
        Me.OT16.Size = New System.Drawing.Size(35, 26)
        Me.OT16.TabIndex = 15417
        Me.OT16.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.OT16.TextControl = "11"
        Me.OT16.TextDecimalLen = 2
        Me.OT16.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.OT16.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.OT16.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.OT16.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.OT16.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.OT16.TextLocked = CybeVia.TextLocked.LockFalse
        Me.OT16.TextMaxLength = 0
        Me.OT16.TextPasswordChar = Nothing
        Me.OT16.Visible = False
        '
        'OT17
        '
        Me.OT17.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.OT17.Location = New System.Drawing.Point(375, 212)
        Me.OT17.Name = "OT17"
        Me.OT17.Size = New System.Drawing.Size(35, 29)
        Me.OT17.TabIndex = 15416
        Me.OT17.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.OT17.TextControl = "12"
        Me.OT17.TextDecimalLen = 2
        Me.OT17.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.OT17.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.OT17.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.OT17.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.OT17.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.OT17.TextLocked = CybeVia.TextLocked.LockFalse
        Me.OT17.TextMaxLength = 0
        Me.OT17.TextPasswordChar = Nothing
        Me.OT17.Visible = False
        '
        'OT13
        '
        Me.OT13.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.OT13.Location = New System.Drawing.Point(405, 189)
        Me.OT13.Name = "OT13"
        Me.OT13.Size = New System.Drawing.Size(35, 26)
        Me.OT13.TabIndex = 15415
        Me.OT13.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.OT13.TextControl = "8"
        Me.OT13.TextDecimalLen = 2
        Me.OT13.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.OT13.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.OT13.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.OT13.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.OT13.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.OT13.TextLocked = CybeVia.TextLocked.LockFalse
        Me.OT13.TextMaxLength = 0
        Me.OT13.TextPasswordChar = Nothing
        Me.OT13.Visible = False
        '
        'OT14
        '
        Me.OT14.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.OT14.Location = New System.Drawing.Point(436, 186)
        Me.OT14.Name = "OT14"
        Me.OT14.Size = New System.Drawing.Size(35, 29)
        Me.OT14.TabIndex = 15414
        Me.OT14.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.OT14.TextControl = "9"
        Me.OT14.TextDecimalLen = 2
        Me.OT14.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.OT14.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.OT14.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.OT14.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.OT14.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.OT14.TextLocked = CybeVia.TextLocked.LockFalse
        Me.OT14.TextMaxLength = 0
        Me.OT14.TextPasswordChar = Nothing
        Me.OT14.Visible = False
        '
        'OT15
        '
        Me.OT15.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.OT15.Location = New System.Drawing.Point(465, 189)
        Me.OT15.Name = "OT15"
        Me.OT15.Size = New System.Drawing.Size(35, 29)
        Me.OT15.TabIndex = 15413
        Me.OT15.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.OT15.TextControl = "10"
        Me.OT15.TextDecimalLen = 2
        Me.OT15.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.OT15.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.OT15.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.OT15.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.OT15.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.OT15.TextLocked = CybeVia.TextLocked.LockFalse
        Me.OT15.TextMaxLength = 0
        Me.OT15.TextPasswordChar = Nothing
        Me.OT15.Visible = False
        '
        'OT7
        '
        Me.OT7.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.OT7.Location = New System.Drawing.Point(375, 164)
        Me.OT7.Name = "OT7"
        Me.OT7.Size = New System.Drawing.Size(35, 29)
        Me.OT7.TabIndex = 15412
        Me.OT7.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.OT7.TextControl = "7"
        Me.OT7.TextDecimalLen = 2
        Me.OT7.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.OT7.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.OT7.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.OT7.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.OT7.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.OT7.TextLocked = CybeVia.TextLocked.LockFalse
        Me.OT7.TextMaxLength = 0
        Me.OT7.TextPasswordChar = Nothing
        Me.OT7.Visible = False
        '
        'OT8
        '
        Me.OT8.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.OT8.Location = New System.Drawing.Point(405, 164)
        Me.OT8.Name = "OT8"
        Me.OT8.Size = New System.Drawing.Size(35, 26)
        Me.OT8.TabIndex = 15411
        Me.OT8.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.OT8.TextControl = "8"
        Me.OT8.TextDecimalLen = 2
        Me.OT8.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.OT8.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.OT8.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.OT8.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.OT8.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.OT8.TextLocked = CybeVia.TextLocked.LockFalse
        Me.OT8.TextMaxLength = 0
        Me.OT8.TextPasswordChar = Nothing
        Me.OT8.Visible = False
        '
        'OT9
        '
        Me.OT9.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.OT9.Location = New System.Drawing.Point(436, 161)
        Me.OT9.Name = "OT9"
        Me.OT9.Size = New System.Drawing.Size(35, 29)
        Me.OT9.TabIndex = 15410
        Me.OT9.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.OT9.TextControl = "9"
        Me.OT9.TextDecimalLen = 2
        Me.OT9.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.OT9.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.OT9.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.OT9.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.OT9.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.OT9.TextLocked = CybeVia.TextLocked.LockFalse
        Me.OT9.TextMaxLength = 0
        Me.OT9.TextPasswordChar = Nothing
        Me.OT9.Visible = False
        '
        'OT10
        '
        Me.OT10.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.OT10.Location = New System.Drawing.Point(465, 164)
        Me.OT10.Name = "OT10"
        Me.OT10.Size = New System.Drawing.Size(35, 29)
        Me.OT10.TabIndex = 15409
        Me.OT10.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.OT10.TextControl = "10"
        Me.OT10.TextDecimalLen = 2
        Me.OT10.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.OT10.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.OT10.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.OT10.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.OT10.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.OT10.TextLocked = CybeVia.TextLocked.LockFalse
        Me.OT10.TextMaxLength = 0
        Me.OT10.TextPasswordChar = Nothing
        Me.OT10.Visible = False
        '
        'OT11
        '
        Me.OT11.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.OT11.Location = New System.Drawing.Point(341, 189)
        Me.OT11.Name = "OT11"
        Me.OT11.Size = New System.Drawing.Size(35, 26)
        Me.OT11.TabIndex = 15408
        Me.OT11.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.OT11.TextControl = "11"
        Me.OT11.TextDecimalLen = 2
        Me.OT11.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.OT11.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.OT11.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.OT11.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.OT11.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.OT11.TextLocked = CybeVia.TextLocked.LockFalse
        Me.OT11.TextMaxLength = 0
        Me.OT11.TextPasswordChar = Nothing
        Me.OT11.Visible = False
        '
        'OT12
        '
        Me.OT12.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.OT12.Location = New System.Drawing.Point(375, 189)
        Me.OT12.Name = "OT12"
        Me.OT12.Size = New System.Drawing.Size(35, 29)
        Me.OT12.TabIndex = 15407
        Me.OT12.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.OT12.TextControl = "12"
        Me.OT12.TextDecimalLen = 2
        Me.OT12.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.OT12.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.OT12.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.OT12.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.OT12.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.OT12.TextLocked = CybeVia.TextLocked.LockFalse
        Me.OT12.TextMaxLength = 0
        Me.OT12.TextPasswordChar = Nothing
        Me.OT12.Visible = False
        '
        'OT4
        '
        Me.OT4.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.OT4.Location = New System.Drawing.Point(436, 141)
        Me.OT4.Name = "OT4"
        Me.OT4.Size = New System.Drawing.Size(35, 29)
        Me.OT4.TabIndex = 15406
        Me.OT4.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.OT4.TextControl = "4"
        Me.OT4.TextDecimalLen = 2
        Me.OT4.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.OT4.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.OT4.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.OT4.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.OT4.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.OT4.TextLocked = CybeVia.TextLocked.LockFalse
        Me.OT4.TextMaxLength = 0
        Me.OT4.TextPasswordChar = Nothing
        Me.OT4.Visible = False
        '
        'OT5
        '
        Me.OT5.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.OT5.Location = New System.Drawing.Point(464, 141)
        Me.OT5.Name = "OT5"
        Me.OT5.Size = New System.Drawing.Size(35, 26)
        Me.OT5.TabIndex = 15405
        Me.OT5.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.OT5.TextControl = "5"
        Me.OT5.TextDecimalLen = 2
        Me.OT5.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.OT5.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.OT5.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.OT5.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.OT5.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.OT5.TextLocked = CybeVia.TextLocked.LockFalse
        Me.OT5.TextMaxLength = 0
        Me.OT5.TextPasswordChar = Nothing
        Me.OT5.Visible = False
        '
        'OT6
        '
        Me.OT6.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.OT6.Location = New System.Drawing.Point(341, 164)
        Me.OT6.Name = "OT6"
        Me.OT6.Size = New System.Drawing.Size(35, 29)
        Me.OT6.TabIndex = 15404
        Me.OT6.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.OT6.TextControl = "6"
        Me.OT6.TextDecimalLen = 2
        Me.OT6.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.OT6.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.OT6.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.OT6.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.OT6.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.OT6.TextLocked = CybeVia.TextLocked.LockFalse
        Me.OT6.TextMaxLength = 0
        Me.OT6.TextPasswordChar = Nothing
        Me.OT6.Visible = False
        '
        'OT3
        '
        Me.OT3.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.OT3.Location = New System.Drawing.Point(405, 141)
        Me.OT3.Name = "OT3"
        Me.OT3.Size = New System.Drawing.Size(35, 29)
        Me.OT3.TabIndex = 15403
        Me.OT3.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.OT3.TextControl = "3"
        Me.OT3.TextDecimalLen = 2
        Me.OT3.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.OT3.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.OT3.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.OT3.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.OT3.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.OT3.TextLocked = CybeVia.TextLocked.LockFalse
        Me.OT3.TextMaxLength = 0
        Me.OT3.TextPasswordChar = Nothing
        Me.OT3.Visible = False
        '
        'OT2
        '
        Me.OT2.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.OT2.Location = New System.Drawing.Point(375, 141)
        Me.OT2.Name = "OT2"
        Me.OT2.Size = New System.Drawing.Size(35, 26)
        Me.OT2.TabIndex = 15402
        Me.OT2.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.OT2.TextControl = "2"
        Me.OT2.TextDecimalLen = 2
        Me.OT2.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.OT2.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.OT2.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.OT2.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.OT2.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.OT2.TextLocked = CybeVia.TextLocked.LockFalse
        Me.OT2.TextMaxLength = 0
        Me.OT2.TextPasswordChar = Nothing
        Me.OT2.Visible = False
        '
        'OT1
        '
        Me.OT1.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.OT1.Location = New System.Drawing.Point(338, 141)
        Me.OT1.Name = "OT1"
        Me.OT1.Size = New System.Drawing.Size(35, 29)
        Me.OT1.TabIndex = 15401
        Me.OT1.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.OT1.TextControl = ""
        Me.OT1.TextDecimalLen = 2
        Me.OT1.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.OT1.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.OT1.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.OT1.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.OT1.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.OT1.TextLocked = CybeVia.TextLocked.LockFalse
        Me.OT1.TextMaxLength = 0
        Me.OT1.TextPasswordChar = Nothing
        Me.OT1.Visible = False
        '
        'frmAccContactCreate
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(515, 388)
        Me.Controls.Add(Me.DT20)
        Me.Controls.Add(Me.DT19)
        Me.Controls.Add(Me.DT18)
        Me.Controls.Add(Me.DT17)
        Me.Controls.Add(Me.DT16)
        Me.Controls.Add(Me.DT15)
        Me.Controls.Add(Me.DT14)
        Me.Controls.Add(Me.DT13)
        Me.Controls.Add(Me.DT12)
        Me.Controls.Add(Me.DT11)
        Me.Controls.Add(Me.DT10)
        Me.Controls.Add(Me.DT9)
        Me.Controls.Add(Me.DT8)
        Me.Controls.Add(Me.DT7)
        Me.Controls.Add(Me.DT6)
        Me.Controls.Add(Me.DT5)
        Me.Controls.Add(Me.DT4)
        Me.Controls.Add(Me.DT3)
        Me.Controls.Add(Me.DT2)
        Me.Controls.Add(Me.DT1)
        Me.Controls.Add(Me.txtSearchKey)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.lblBottom)
        Me.Controls.Add(Me.PictureBottom)
        Me.Controls.Add(Me.lblTitle)
        Me.Controls.Add(Me.lblClose)
        Me.Controls.Add(Me.lblp)
        Me.Controls.Add(Me.ListBox2)
        Me.Controls.Add(Me.LM11)
        Me.Controls.Add(Me.LM12)
        Me.Controls.Add(Me.LM13)
        Me.Controls.Add(Me.LM14)
        Me.Controls.Add(Me.LM15)
        Me.Controls.Add(Me.LM16)
        Me.Controls.Add(Me.LM17)
        Me.Controls.Add(Me.LM18)
        Me.Controls.Add(Me.LM19)
        Me.Controls.Add(Me.LM20)
        Me.Controls.Add(Me.LM1)
        Me.Controls.Add(Me.LM10)
        Me.Controls.Add(Me.LM9)
        Me.Controls.Add(Me.LM8)
        Me.Controls.Add(Me.LM7)
        Me.Controls.Add(Me.LM6)
        Me.Controls.Add(Me.LM5)
        Me.Controls.Add(Me.LM4)
        Me.Controls.Add(Me.LM3)
        Me.Controls.Add(Me.LM2)
        Me.Controls.Add(Me.OT18)
        Me.Controls.Add(Me.OT19)
        Me.Controls.Add(Me.OT20)
        Me.Controls.Add(Me.OT16)
        Me.Controls.Add(Me.OT17)
        Me.Controls.Add(Me.OT13)
        Me.Controls.Add(Me.OT14)
        Me.Controls.Add(Me.OT15)
        Me.Controls.Add(Me.OT7)
        Me.Controls.Add(Me.OT8)
        Me.Controls.Add(Me.OT9)
        Me.Controls.Add(Me.OT10)
        Me.Controls.Add(Me.OT11)
        Me.Controls.Add(Me.OT12)
        Me.Controls.Add(Me.OT4)
        Me.Controls.Add(Me.OT5)
        Me.Controls.Add(Me.OT6)
        Me.Controls.Add(Me.OT3)
        Me.Controls.Add(Me.OT2)
        Me.Controls.Add(Me.OT1)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.LB10)
        Me.Controls.Add(Me.LB20)
        Me.Controls.Add(Me.LB19)
        Me.Controls.Add(Me.LB18)
        Me.Controls.Add(Me.LB17)
        Me.Controls.Add(Me.LB16)
        Me.Controls.Add(Me.LB15)
        Me.Controls.Add(Me.LB14)
        Me.Controls.Add(Me.LB13)
        Me.Controls.Add(Me.LB12)
        Me.Controls.Add(Me.LB11)
        Me.Controls.Add(Me.LB9)
        Me.Controls.Add(Me.LB8)
        Me.Controls.Add(Me.LB7)
        Me.Controls.Add(Me.LB6)
        Me.Controls.Add(Me.LB5)
        Me.Controls.Add(Me.LB4)
        Me.Controls.Add(Me.LB3)
        Me.Controls.Add(Me.LB2)
        Me.Controls.Add(Me.LB1)
        Me.Controls.Add(Me.PictureBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.[None]
        Me.KeyPreview = True
        Me.Name = "frmAccContactCreate"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "frmAccContactCreate"
        CType(Me.PictureBottom, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblp, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
