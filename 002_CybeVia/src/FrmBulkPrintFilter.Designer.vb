Partial Class FrmBulkPrintFilter
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.cmdPrint = New System.Windows.Forms.Button
        Me.cmdQuit = New System.Windows.Forms.Button
        Me.ListBox2 = New System.Windows.Forms.ListBox
        Me.ListBox1 = New System.Windows.Forms.ListBox
        Me.LB25 = New System.Windows.Forms.Label
        Me.LB24 = New System.Windows.Forms.Label
        Me.LB23 = New System.Windows.Forms.Label
        Me.LB22 = New System.Windows.Forms.Label
        Me.LB21 = New System.Windows.Forms.Label
        Me.LB10 = New System.Windows.Forms.Label
        Me.LB20 = New System.Windows.Forms.Label
        Me.LB19 = New System.Windows.Forms.Label
        Me.LB18 = New System.Windows.Forms.Label
        Me.LB17 = New System.Windows.Forms.Label
        Me.LB16 = New System.Windows.Forms.Label
        Me.LB15 = New System.Windows.Forms.Label
        Me.LB14 = New System.Windows.Forms.Label
        Me.LB13 = New System.Windows.Forms.Label
        Me.LB12 = New System.Windows.Forms.Label
        Me.LB11 = New System.Windows.Forms.Label
        Me.LB9 = New System.Windows.Forms.Label
        Me.LB8 = New System.Windows.Forms.Label
        Me.LB7 = New System.Windows.Forms.Label
        Me.LB6 = New System.Windows.Forms.Label
        Me.LB5 = New System.Windows.Forms.Label
        Me.LB4 = New System.Windows.Forms.Label
        Me.LB3 = New System.Windows.Forms.Label
        Me.LB2 = New System.Windows.Forms.Label
        Me.LB1 = New System.Windows.Forms.Label
        Me.CmdPreview = New System.Windows.Forms.Button
        Me.LB30 = New System.Windows.Forms.Label
        Me.LB40 = New System.Windows.Forms.Label
        Me.LB39 = New System.Windows.Forms.Label
        Me.LB38 = New System.Windows.Forms.Label
        Me.LB37 = New System.Windows.Forms.Label
        Me.LB36 = New System.Windows.Forms.Label
        Me.LB35 = New System.Windows.Forms.Label
        Me.LB34 = New System.Windows.Forms.Label
        Me.LB33 = New System.Windows.Forms.Label
        Me.LB32 = New System.Windows.Forms.Label
        Me.LB31 = New System.Windows.Forms.Label
        Me.LB29 = New System.Windows.Forms.Label
        Me.LB28 = New System.Windows.Forms.Label
        Me.LB27 = New System.Windows.Forms.Label
        Me.LB26 = New System.Windows.Forms.Label
        Me.CmdExport = New System.Windows.Forms.Button
        Me.CmdRALBETO = New System.Windows.Forms.Button
        Me.CmdEmail = New System.Windows.Forms.Button
        Me.LM40 = New CybeVia.KPListBox
        Me.LM39 = New CybeVia.KPListBox
        Me.LM38 = New CybeVia.KPListBox
        Me.LM37 = New CybeVia.KPListBox
        Me.LM36 = New CybeVia.KPListBox
        Me.LM35 = New CybeVia.KPListBox
        Me.LM34 = New CybeVia.KPListBox
        Me.LM33 = New CybeVia.KPListBox
        Me.LM32 = New CybeVia.KPListBox
        Me.LM31 = New CybeVia.KPListBox
        Me.LM30 = New CybeVia.KPListBox
        Me.LM29 = New CybeVia.KPListBox
        Me.LM28 = New CybeVia.KPListBox
        Me.LM27 = New CybeVia.KPListBox
        Me.LM26 = New CybeVia.KPListBox
        Me.LD40 = New CybeVia.KPListDefault
        Me.LD39 = New CybeVia.KPListDefault
        Me.LD38 = New CybeVia.KPListDefault
        Me.LD37 = New CybeVia.KPListDefault
        Me.LD36 = New CybeVia.KPListDefault
        Me.LD35 = New CybeVia.KPListDefault
        Me.LD34 = New CybeVia.KPListDefault
        Me.LD33 = New CybeVia.KPListDefault
        Me.LD32 = New CybeVia.KPListDefault
        Me.LD31 = New CybeVia.KPListDefault
        Me.LD30 = New CybeVia.KPListDefault
        Me.LD29 = New CybeVia.KPListDefault
        Me.LD28 = New CybeVia.KPListDefault
        Me.LD27 = New CybeVia.KPListDefault
        Me.LD26 = New CybeVia.KPListDefault
        Me.OT38 = New CybeVia.KPTextBox
        Me.OT39 = New CybeVia.KPTextBox
        Me.OT40 = New CybeVia.KPTextBox
        Me.OT36 = New CybeVia.KPTextBox
        Me.OT37 = New CybeVia.KPTextBox
        Me.OT33 = New CybeVia.KPTextBox
        Me.OT34 = New CybeVia.KPTextBox
        Me.OT35 = New CybeVia.KPTextBox
        Me.OT27 = New CybeVia.KPTextBox
        Me.OT28 = New CybeVia.KPTextBox
        Me.OT29 = New CybeVia.KPTextBox
        Me.OT30 = New CybeVia.KPTextBox
        Me.OT31 = New CybeVia.KPTextBox
        Me.OT32 = New CybeVia.KPTextBox
        Me.OT26 = New CybeVia.KPTextBox
        Me.OT23 = New CybeVia.KPTextBox
        Me.OT24 = New CybeVia.KPTextBox
        Me.OT25 = New CybeVia.KPTextBox
        Me.OT21 = New CybeVia.KPTextBox
        Me.OT22 = New CybeVia.KPTextBox
        Me.OT18 = New CybeVia.KPTextBox
        Me.OT19 = New CybeVia.KPTextBox
        Me.OT20 = New CybeVia.KPTextBox
        Me.OT16 = New CybeVia.KPTextBox
        Me.OT17 = New CybeVia.KPTextBox
        Me.OT13 = New CybeVia.KPTextBox
        Me.OT14 = New CybeVia.KPTextBox
        Me.OT15 = New CybeVia.KPTextBox
        Me.OT7 = New CybeVia.KPTextBox
        Me.OT8 = New CybeVia.KPTextBox
        Me.OT9 = New CybeVia.KPTextBox
        Me.OT10 = New CybeVia.KPTextBox
        Me.OT11 = New CybeVia.KPTextBox
        Me.OT12 = New CybeVia.KPTextBox
        Me.OT4 = New CybeVia.KPTextBox
        Me.OT5 = New CybeVia.KPTextBox
        Me.OT6 = New CybeVia.KPTextBox
        Me.OT3 = New CybeVia.KPTextBox
        Me.OT2 = New CybeVia.KPTextBox
        Me.OT1 = New CybeVia.KPTextBox
        Me.LD25 = New CybeVia.KPListDefault
        Me.LD23 = New CybeVia.KPListDefault
        Me.LD21 = New CybeVia.KPListDefault
        Me.LD24 = New CybeVia.KPListDefault
        Me.LD22 = New CybeVia.KPListDefault
        Me.LD20 = New CybeVia.KPListDefault
        Me.LD19 = New CybeVia.KPListDefault
        Me.LD18 = New CybeVia.KPListDefault
        Me.LD17 = New CybeVia.KPListDefault
        Me.LD16 = New CybeVia.KPListDefault
        Me.LD15 = New CybeVia.KPListDefault
        Me.LD14 = New CybeVia.KPListDefault
        Me.LD13 = New CybeVia.KPListDefault
        Me.LD12 = New CybeVia.KPListDefault
        Me.LD11 = New CybeVia.KPListDefault
        Me.LD10 = New CybeVia.KPListDefault
        Me.LD9 = New CybeVia.KPListDefault
        Me.LD8 = New CybeVia.KPListDefault
        Me.LD7 = New CybeVia.KPListDefault
        Me.LD6 = New CybeVia.KPListDefault
        Me.LD5 = New CybeVia.KPListDefault
        Me.LD4 = New CybeVia.KPListDefault
        Me.LD3 = New CybeVia.KPListDefault
        Me.LD2 = New CybeVia.KPListDefault
        Me.LD1 = New CybeVia.KPListDefault
        Me.LM25 = New CybeVia.KPListBox
        Me.LM23 = New CybeVia.KPListBox
        Me.LM21 = New CybeVia.KPListBox
        Me.LM24 = New CybeVia.KPListBox
        Me.LM22 = New CybeVia.KPListBox
        Me.LM20 = New CybeVia.KPListBox
        Me.LM19 = New CybeVia.KPListBox
        Me.LM18 = New CybeVia.KPListBox
        Me.LM17 = New CybeVia.KPListBox
        Me.LM16 = New CybeVia.KPListBox
        Me.LM15 = New CybeVia.KPListBox
        Me.LM14 = New CybeVia.KPListBox
        Me.LM13 = New CybeVia.KPListBox
        Me.LM12 = New CybeVia.KPListBox
        Me.LM11 = New CybeVia.KPListBox
        Me.LM10 = New CybeVia.KPListBox
        Me.LM9 = New CybeVia.KPListBox
        Me.LM8 = New CybeVia.KPListBox
        Me.LM7 = New CybeVia.KPListBox
        Me.LM6 = New CybeVia.KPListBox
        Me.LM5 = New CybeVia.KPListBox
        Me.LM4 = New CybeVia.KPListBox
        Me.LM3 = New CybeVia.KPListBox
        Me.LM2 = New CybeVia.KPListBox
        Me.LM1 = New CybeVia.KPListBox
        Me.KpGroup1 = New CybeVia.KPGroup
        Me.KpBackScreen1 = New CybeVia.KPBackScreen
        Me.SuspendLayout()
        '
        'cmdPrint
        '
        Me.cmdPrint.BackColor = System.Drawing.Color.FromArgb(CType(CType(129, Byte), Integer), CType(CType(209, Byte), Integer), CType(CType(212, Byte), Integer))
        Me.cmdPrint.Location = New System.Drawing.Point(81, 325)
        Me.cmdPrint.Name = "cmdPrint"
        Me.cmdPrint.Size = New System.Drawing.Size(70, 23)
        Me.cmdPrint.TabIndex = 15335
        Me.cmdPrint.Text = "Print"
        Me.cmdPrint.UseVisualStyleBackColor = False
        '
        'cmdQuit
        '
        Me.cmdQuit.BackColor = System.Drawing.Color.FromArgb(CType(CType(129, Byte), Integer), CType(CType(209, Byte), Integer), CType(CType(212, Byte), Integer))
        Me.cmdQuit.Location = New System.Drawing.Point(456, 325)
        Me.cmdQuit.Name = "cmdQuit"
        Me.cmdQuit.Size = New System.Drawing.Size(70, 23)
        Me.cmdQuit.TabIndex = 15336
        Me.cmdQuit.Text = "Cancel"
        Me.cmdQuit.UseVisualStyleBackColor = False
        '
        'ListBox2
        '
        Me.ListBox2.FormattingEnabled = True
        Me.ListBox2.Location = New System.Drawing.Point(555, 27)
        Me.ListBox2.Name = "ListBox2"
        Me.ListBox2.Size = New System.Drawing.Size(57, 108)
        Me.ListBox2.TabIndex = 15338
        Me.ListBox2.Visible = False
        '
        'ListBox1
        '
        Me.ListBox1.FormattingEnabled = True
        Me.ListBox1.Location = New System.Drawing.Point(618, 26)
        Me.ListBox1.Name = "ListBox1"
        Me.ListBox1.Size = New System.Drawing.Size(60, 108)
        Me.ListBox1.TabIndex = 15337
        Me.ListBox1.Visible = False
        '
        'LB25
        '
        Me.LB25.AutoSize = True
        Me.LB25.Location = New System.Drawing.Point(699, 239)
        Me.LB25.Name = "LB25"
        Me.LB25.Size = New System.Drawing.Size(32, 13)
        Me.LB25.TabIndex = 15363
        Me.LB25.Text = "LB25"
        Me.LB25.Visible = False
        '
        'LB24
        '
        Me.LB24.AutoSize = True
        Me.LB24.Location = New System.Drawing.Point(664, 239)
        Me.LB24.Name = "LB24"
        Me.LB24.Size = New System.Drawing.Size(32, 13)
        Me.LB24.TabIndex = 15362
        Me.LB24.Text = "LB24"
        Me.LB24.Visible = False
        '
        'LB23
        '
        Me.LB23.AutoSize = True
        Me.LB23.Location = New System.Drawing.Point(630, 239)
        Me.LB23.Name = "LB23"
        Me.LB23.Size = New System.Drawing.Size(32, 13)
        Me.LB23.TabIndex = 15361
        Me.LB23.Text = "LB23"
        Me.LB23.Visible = False
        '
        'LB22
        '
        Me.LB22.AutoSize = True
        Me.LB22.Location = New System.Drawing.Point(596, 239)
        Me.LB22.Name = "LB22"
        Me.LB22.Size = New System.Drawing.Size(32, 13)
        Me.LB22.TabIndex = 15360
        Me.LB22.Text = "LB22"
        Me.LB22.Visible = False
        '
        'LB21
        '
        Me.LB21.AutoSize = True
        Me.LB21.Location = New System.Drawing.Point(562, 239)
        Me.LB21.Name = "LB21"
        Me.LB21.Size = New System.Drawing.Size(32, 13)
        Me.LB21.TabIndex = 15359
        Me.LB21.Text = "LB21"
        Me.LB21.Visible = False
        '
        'LB10
        '
        Me.LB10.AutoSize = True
        Me.LB10.Location = New System.Drawing.Point(854, 196)
        Me.LB10.Name = "LB10"
        Me.LB10.Size = New System.Drawing.Size(32, 13)
        Me.LB10.TabIndex = 15358
        Me.LB10.Text = "LB10"
        Me.LB10.Visible = False
        '
        'LB20
        '
        Me.LB20.AutoSize = True
        Me.LB20.Location = New System.Drawing.Point(877, 217)
        Me.LB20.Name = "LB20"
        Me.LB20.Size = New System.Drawing.Size(32, 13)
        Me.LB20.TabIndex = 15357
        Me.LB20.Text = "LB20"
        Me.LB20.Visible = False
        '
        'LB19
        '
        Me.LB19.AutoSize = True
        Me.LB19.Location = New System.Drawing.Point(841, 217)
        Me.LB19.Name = "LB19"
        Me.LB19.Size = New System.Drawing.Size(32, 13)
        Me.LB19.TabIndex = 15356
        Me.LB19.Text = "LB19"
        Me.LB19.Visible = False
        '
        'LB18
        '
        Me.LB18.AutoSize = True
        Me.LB18.Location = New System.Drawing.Point(806, 217)
        Me.LB18.Name = "LB18"
        Me.LB18.Size = New System.Drawing.Size(32, 13)
        Me.LB18.TabIndex = 15355
        Me.LB18.Text = "LB18"
        Me.LB18.Visible = False
        '
        'LB17
        '
        Me.LB17.AutoSize = True
        Me.LB17.Location = New System.Drawing.Point(772, 217)
        Me.LB17.Name = "LB17"
        Me.LB17.Size = New System.Drawing.Size(32, 13)
        Me.LB17.TabIndex = 15354
        Me.LB17.Text = "LB17"
        Me.LB17.Visible = False
        '
        'LB16
        '
        Me.LB16.AutoSize = True
        Me.LB16.Location = New System.Drawing.Point(738, 217)
        Me.LB16.Name = "LB16"
        Me.LB16.Size = New System.Drawing.Size(32, 13)
        Me.LB16.TabIndex = 15353
        Me.LB16.Text = "LB16"
        Me.LB16.Visible = False
        '
        'LB15
        '
        Me.LB15.AutoSize = True
        Me.LB15.Location = New System.Drawing.Point(700, 217)
        Me.LB15.Name = "LB15"
        Me.LB15.Size = New System.Drawing.Size(32, 13)
        Me.LB15.TabIndex = 15352
        Me.LB15.Text = "LB15"
        Me.LB15.Visible = False
        '
        'LB14
        '
        Me.LB14.AutoSize = True
        Me.LB14.Location = New System.Drawing.Point(664, 217)
        Me.LB14.Name = "LB14"
        Me.LB14.Size = New System.Drawing.Size(32, 13)
        Me.LB14.TabIndex = 15351
        Me.LB14.Text = "LB14"
        Me.LB14.Visible = False
        '
        'LB13
        '
        Me.LB13.AutoSize = True
        Me.LB13.Location = New System.Drawing.Point(630, 217)
        Me.LB13.Name = "LB13"
        Me.LB13.Size = New System.Drawing.Size(32, 13)
        Me.LB13.TabIndex = 15350
        Me.LB13.Text = "LB13"
        Me.LB13.Visible = False
        '
        'LB12
        '
        Me.LB12.AutoSize = True
        Me.LB12.Location = New System.Drawing.Point(596, 217)
        Me.LB12.Name = "LB12"
        Me.LB12.Size = New System.Drawing.Size(32, 13)
        Me.LB12.TabIndex = 15349
        Me.LB12.Text = "LB12"
        Me.LB12.Visible = False
        '
        'LB11
        '
        Me.LB11.AutoSize = True
        Me.LB11.Location = New System.Drawing.Point(562, 217)
        Me.LB11.Name = "LB11"
        Me.LB11.Size = New System.Drawing.Size(32, 13)
        Me.LB11.TabIndex = 15348
        Me.LB11.Text = "LB11"
        Me.LB11.Visible = False
        '
        'LB9
        '
        Me.LB9.AutoSize = True
        Me.LB9.Location = New System.Drawing.Point(822, 198)
        Me.LB9.Name = "LB9"
        Me.LB9.Size = New System.Drawing.Size(26, 13)
        Me.LB9.TabIndex = 15347
        Me.LB9.Text = "LB9"
        Me.LB9.Visible = False
        '
        'LB8
        '
        Me.LB8.AutoSize = True
        Me.LB8.Location = New System.Drawing.Point(790, 198)
        Me.LB8.Name = "LB8"
        Me.LB8.Size = New System.Drawing.Size(26, 13)
        Me.LB8.TabIndex = 15346
        Me.LB8.Text = "LB8"
        Me.LB8.Visible = False
        '
        'LB7
        '
        Me.LB7.AutoSize = True
        Me.LB7.Location = New System.Drawing.Point(758, 198)
        Me.LB7.Name = "LB7"
        Me.LB7.Size = New System.Drawing.Size(26, 13)
        Me.LB7.TabIndex = 15345
        Me.LB7.Text = "LB7"
        Me.LB7.Visible = False
        '
        'LB6
        '
        Me.LB6.AutoSize = True
        Me.LB6.Location = New System.Drawing.Point(724, 198)
        Me.LB6.Name = "LB6"
        Me.LB6.Size = New System.Drawing.Size(26, 13)
        Me.LB6.TabIndex = 15344
        Me.LB6.Text = "LB6"
        Me.LB6.Visible = False
        '
        'LB5
        '
        Me.LB5.AutoSize = True
        Me.LB5.Location = New System.Drawing.Point(692, 198)
        Me.LB5.Name = "LB5"
        Me.LB5.Size = New System.Drawing.Size(26, 13)
        Me.LB5.TabIndex = 15343
        Me.LB5.Text = "LB5"
        Me.LB5.Visible = False
        '
        'LB4
        '
        Me.LB4.AutoSize = True
        Me.LB4.Location = New System.Drawing.Point(660, 198)
        Me.LB4.Name = "LB4"
        Me.LB4.Size = New System.Drawing.Size(26, 13)
        Me.LB4.TabIndex = 15342
        Me.LB4.Text = "LB4"
        Me.LB4.Visible = False
        '
        'LB3
        '
        Me.LB3.AutoSize = True
        Me.LB3.Location = New System.Drawing.Point(628, 198)
        Me.LB3.Name = "LB3"
        Me.LB3.Size = New System.Drawing.Size(26, 13)
        Me.LB3.TabIndex = 15341
        Me.LB3.Text = "LB3"
        Me.LB3.Visible = False
        '
        'LB2
        '
        Me.LB2.AutoSize = True
        Me.LB2.Location = New System.Drawing.Point(596, 198)
        Me.LB2.Name = "LB2"
        Me.LB2.Size = New System.Drawing.Size(26, 13)
        Me.LB2.TabIndex = 15340
        Me.LB2.Text = "LB2"
        Me.LB2.Visible = False
        '
        'LB1
        '
        Me.LB1.AutoSize = True
        Me.LB1.Location = New System.Drawing.Point(562, 198)
        Me.LB1.Name = "LB1"
        Me.LB1.Size = New System.Drawing.Size(26, 13)
        Me.LB1.TabIndex = 15339
        Me.LB1.Text = "LB1"
        Me.LB1.Visible = False
        '
        'CmdPreview
        '
        Me.CmdPreview.BackColor = System.Drawing.Color.FromArgb(CType(CType(129, Byte), Integer), CType(CType(209, Byte), Integer), CType(CType(212, Byte), Integer))
        Me.CmdPreview.Location = New System.Drawing.Point(156, 325)
        Me.CmdPreview.Name = "CmdPreview"
        Me.CmdPreview.Size = New System.Drawing.Size(70, 23)
        Me.CmdPreview.TabIndex = 15439
        Me.CmdPreview.Text = "Preview"
        Me.CmdPreview.UseVisualStyleBackColor = False
        '
        'LB30
        '
        Me.LB30.AutoSize = True
        Me.LB30.Location = New System.Drawing.Point(869, 237)
        Me.LB30.Name = "LB30"
        Me.LB30.Size = New System.Drawing.Size(32, 13)
        Me.LB30.TabIndex = 15499
        Me.LB30.Text = "LB30"
        Me.LB30.Visible = False
        '
        'LB40
        '
        Me.LB40.AutoSize = True
        Me.LB40.Location = New System.Drawing.Point(892, 258)
        Me.LB40.Name = "LB40"
        Me.LB40.Size = New System.Drawing.Size(32, 13)
        Me.LB40.TabIndex = 15498
        Me.LB40.Text = "LB40"
        Me.LB40.Visible = False
        '
        'LB39
        '
        Me.LB39.AutoSize = True
        Me.LB39.Location = New System.Drawing.Point(856, 258)
        Me.LB39.Name = "LB39"
        Me.LB39.Size = New System.Drawing.Size(32, 13)
        Me.LB39.TabIndex = 15497
        Me.LB39.Text = "LB39"
        Me.LB39.Visible = False
        '
        'LB38
        '
        Me.LB38.AutoSize = True
        Me.LB38.Location = New System.Drawing.Point(821, 258)
        Me.LB38.Name = "LB38"
        Me.LB38.Size = New System.Drawing.Size(32, 13)
        Me.LB38.TabIndex = 15496
        Me.LB38.Text = "LB38"
        Me.LB38.Visible = False
        '
        'LB37
        '
        Me.LB37.AutoSize = True
        Me.LB37.Location = New System.Drawing.Point(787, 258)
        Me.LB37.Name = "LB37"
        Me.LB37.Size = New System.Drawing.Size(32, 13)
        Me.LB37.TabIndex = 15495
        Me.LB37.Text = "LB37"
        Me.LB37.Visible = False
        '
        'LB36
        '
        Me.LB36.AutoSize = True
        Me.LB36.Location = New System.Drawing.Point(753, 258)
        Me.LB36.Name = "LB36"
        Me.LB36.Size = New System.Drawing.Size(32, 13)
        Me.LB36.TabIndex = 15494
        Me.LB36.Text = "LB36"
        Me.LB36.Visible = False
        '
        'LB35
        '
        Me.LB35.AutoSize = True
        Me.LB35.Location = New System.Drawing.Point(715, 258)
        Me.LB35.Name = "LB35"
        Me.LB35.Size = New System.Drawing.Size(32, 13)
        Me.LB35.TabIndex = 15493
        Me.LB35.Text = "LB35"
        Me.LB35.Visible = False
        '
        'LB34
        '
        Me.LB34.AutoSize = True
        Me.LB34.Location = New System.Drawing.Point(679, 258)
        Me.LB34.Name = "LB34"
        Me.LB34.Size = New System.Drawing.Size(32, 13)
        Me.LB34.TabIndex = 15492
        Me.LB34.Text = "LB34"
        Me.LB34.Visible = False
        '
        'LB33
        '
        Me.LB33.AutoSize = True
        Me.LB33.Location = New System.Drawing.Point(645, 258)
        Me.LB33.Name = "LB33"
        Me.LB33.Size = New System.Drawing.Size(32, 13)
        Me.LB33.TabIndex = 15491
        Me.LB33.Text = "LB33"
        Me.LB33.Visible = False
        '
        'LB32
        '
        Me.LB32.AutoSize = True
        Me.LB32.Location = New System.Drawing.Point(611, 258)
        Me.LB32.Name = "LB32"
        Me.LB32.Size = New System.Drawing.Size(32, 13)
        Me.LB32.TabIndex = 15490
        Me.LB32.Text = "LB32"
        Me.LB32.Visible = False
        '
        'LB31
        '
        Me.LB31.AutoSize = True
        Me.LB31.Location = New System.Drawing.Point(577, 258)
        Me.LB31.Name = "LB31"
        Me.LB31.Size = New System.Drawing.Size(32, 13)
        Me.LB31.TabIndex = 15489
        Me.LB31.Text = "LB31"
        Me.LB31.Visible = False
        '
        'LB29
        '
        Me.LB29.AutoSize = True
        Me.LB29.Location = New System.Drawing.Point(837, 239)
        Me.LB29.Name = "LB29"
        Me.LB29.Size = New System.Drawing.Size(32, 13)
        Me.LB29.TabIndex = 15488
        Me.LB29.Text = "LB29"
        Me.LB29.Visible = False
        '
        'LB28
        '
        Me.LB28.AutoSize = True
        Me.LB28.Location = New System.Drawing.Point(805, 239)
        Me.LB28.Name = "LB28"
        Me.LB28.Size = New System.Drawing.Size(32, 13)
        Me.LB28.TabIndex = 15487
        Me.LB28.Text = "LB28"
        Me.LB28.Visible = False
        '
        'LB27
        '
        Me.LB27.AutoSize = True
        Me.LB27.Location = New System.Drawing.Point(773, 239)
        Me.LB27.Name = "LB27"
        Me.LB27.Size = New System.Drawing.Size(32, 13)
        Me.LB27.TabIndex = 15486
        Me.LB27.Text = "LB27"
        Me.LB27.Visible = False
        '
        'LB26
        '
        Me.LB26.AutoSize = True
        Me.LB26.Location = New System.Drawing.Point(739, 239)
        Me.LB26.Name = "LB26"
        Me.LB26.Size = New System.Drawing.Size(32, 13)
        Me.LB26.TabIndex = 15485
        Me.LB26.Text = "LB26"
        Me.LB26.Visible = False
        '
        'CmdExport
        '
        Me.CmdExport.BackColor = System.Drawing.Color.FromArgb(CType(CType(129, Byte), Integer), CType(CType(209, Byte), Integer), CType(CType(212, Byte), Integer))
        Me.CmdExport.Location = New System.Drawing.Point(231, 325)
        Me.CmdExport.Name = "CmdExport"
        Me.CmdExport.Size = New System.Drawing.Size(70, 23)
        Me.CmdExport.TabIndex = 15500
        Me.CmdExport.Text = "Export"
        Me.CmdExport.UseVisualStyleBackColor = False
        '
        'CmdRALBETO
        '
        Me.CmdRALBETO.BackColor = System.Drawing.Color.FromArgb(CType(CType(129, Byte), Integer), CType(CType(209, Byte), Integer), CType(CType(212, Byte), Integer))
        Me.CmdRALBETO.Location = New System.Drawing.Point(306, 325)
        Me.CmdRALBETO.Name = "CmdRALBETO"
        Me.CmdRALBETO.Size = New System.Drawing.Size(70, 23)
        Me.CmdRALBETO.TabIndex = 15501
        Me.CmdRALBETO.Text = "RALBETO"
        Me.CmdRALBETO.UseVisualStyleBackColor = False
        '
        'CmdEmail
        '
        Me.CmdEmail.BackColor = System.Drawing.Color.FromArgb(CType(CType(129, Byte), Integer), CType(CType(209, Byte), Integer), CType(CType(212, Byte), Integer))
        Me.CmdEmail.Location = New System.Drawing.Point(381, 325)
        Me.CmdEmail.Name = "CmdEmail"
        Me.CmdEmail.Size = New System.Drawing.Size(70, 23)
        Me.CmdEmail.TabIndex = 15502
        Me.CmdEmail.Text = "Email"
        Me.CmdEmail.UseVisualStyleBackColor = False
        '
        'LM40
        '
        Me.LM40.BlockMasterType_CodeAllocate = CType(0, Long)
        Me.LM40.ListBinMC_CodeAllocate = CType(201, Long)
        Me.LM40.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.LM40.ListParameterGrpCode_CodeAllocate = CType(-1, Long)
        Me.LM40.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.LM40.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.LM40.Location = New System.Drawing.Point(1056, 576)
        Me.LM40.Name = "LM40"
        Me.LM40.Size = New System.Drawing.Size(60, 22)
        Me.LM40.TabIndex = 15484
        Me.LM40.TextControl = "LM40"
        Me.LM40.TextGridListName = ""
        Me.LM40.TextListBefore = ""
        Me.LM40.TextListHeight = 114
        Me.LM40.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.LM40.TextListValid = CybeVia.TextListValid.ValidTrue
        Me.LM40.Visible = False
        '
        'LM39
        '
        Me.LM39.BlockMasterType_CodeAllocate = CType(0, Long)
        Me.LM39.ListBinMC_CodeAllocate = CType(201, Long)
        Me.LM39.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.LM39.ListParameterGrpCode_CodeAllocate = CType(-1, Long)
        Me.LM39.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.LM39.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.LM39.Location = New System.Drawing.Point(990, 576)
        Me.LM39.Name = "LM39"
        Me.LM39.Size = New System.Drawing.Size(60, 22)
        Me.LM39.TabIndex = 15483
        Me.LM39.TextControl = "LM39"
        Me.LM39.TextGridListName = ""
        Me.LM39.TextListBefore = ""
        Me.LM39.TextListHeight = 114
        Me.LM39.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.LM39.TextListValid = CybeVia.TextListValid.ValidTrue
        Me.LM39.Visible = False
        '
        'LM38
        '
        Me.LM38.BlockMasterType_CodeAllocate = CType(0, Long)
        Me.LM38.ListBinMC_CodeAllocate = CType(201, Long)
        Me.LM38.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.LM38.ListParameterGrpCode_CodeAllocate = CType(-1, Long)
        Me.LM38.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.LM38.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.LM38.Location = New System.Drawing.Point(924, 576)
        Me.LM38.Name = "LM38"
        Me.LM38.Size = New System.Drawing.Size(60, 22)
        Me.LM38.TabIndex = 15482
        Me.LM38.TextControl = "LM38"
        Me.LM38.TextGridListName = ""
        Me.LM38.TextListBefore = ""
        Me.LM38.TextListHeight = 114
        Me.LM38.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.LM38.TextListValid = CybeVia.TextListValid.ValidTrue
        Me.LM38.Visible = False
        '
        'LM37
        '
        Me.LM37.BlockMasterType_CodeAllocate = CType(0, Long)
        Me.LM37.ListBinMC_CodeAllocate = CType(201, Long)
        Me.LM37.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.LM37.ListParameterGrpCode_CodeAllocate = CType(-1, Long)
        Me.LM37.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.LM37.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.LM37.Location = New System.Drawing.Point(858, 576)
        Me.LM37.Name = "LM37"
        Me.LM37.Size = New System.Drawing.Size(60, 22)
        Me.LM37.TabIndex = 15481
        Me.LM37.TextControl = "LM37"
        Me.LM37.TextGridListName = ""
        Me.LM37.TextListBefore = ""
        Me.LM37.TextListHeight = 114
        Me.LM37.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.LM37.TextListValid = CybeVia.TextListValid.ValidTrue
        Me.LM37.Visible = False
        '
        'LM36
        '
        Me.LM36.BlockMasterType_CodeAllocate = CType(0, Long)
        Me.LM36.ListBinMC_CodeAllocate = CType(201, Long)
        Me.LM36.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.LM36.ListParameterGrpCode_CodeAllocate = CType(-1, Long)
        Me.LM36.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.LM36.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.LM36.Location = New System.Drawing.Point(793, 576)
        Me.LM36.Name = "LM36"
        Me.LM36.Size = New System.Drawing.Size(60, 22)
        Me.LM36.TabIndex = 15480
        Me.LM36.TextControl = "LM36"
        Me.LM36.TextGridListName = ""
        Me.LM36.TextListBefore = ""
        Me.LM36.TextListHeight = 114
        Me.LM36.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.LM36.TextListValid = CybeVia.TextListValid.ValidTrue
        Me.LM36.Visible = False
        '
        'LM35
        '
        Me.LM35.BlockMasterType_CodeAllocate = CType(0, Long)
        Me.LM35.ListBinMC_CodeAllocate = CType(201, Long)
        Me.LM35.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.LM35.ListParameterGrpCode_CodeAllocate = CType(-1, Long)
        Me.LM35.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.LM35.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.LM35.Location = New System.Drawing.Point(1056, 548)
        Me.LM35.Name = "LM35"
        Me.LM35.Size = New System.Drawing.Size(60, 22)
        Me.LM35.TabIndex = 15479
        Me.LM35.TextControl = "LM35"
        Me.LM35.TextGridListName = ""
        Me.LM35.TextListBefore = ""
        Me.LM35.TextListHeight = 114
        Me.LM35.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.LM35.TextListValid = CybeVia.TextListValid.ValidTrue
        Me.LM35.Visible = False
        '
        'LM34
        '
        Me.LM34.BlockMasterType_CodeAllocate = CType(0, Long)
        Me.LM34.ListBinMC_CodeAllocate = CType(201, Long)
        Me.LM34.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.LM34.ListParameterGrpCode_CodeAllocate = CType(-1, Long)
        Me.LM34.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.LM34.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.LM34.Location = New System.Drawing.Point(990, 548)
        Me.LM34.Name = "LM34"
        Me.LM34.Size = New System.Drawing.Size(60, 22)
        Me.LM34.TabIndex = 15478
        Me.LM34.TextControl = "LM34"
        Me.LM34.TextGridListName = ""
        Me.LM34.TextListBefore = ""
        Me.LM34.TextListHeight = 114
        Me.LM34.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.LM34.TextListValid = CybeVia.TextListValid.ValidTrue
        Me.LM34.Visible = False
        '
        'LM33
        '
        Me.LM33.BlockMasterType_CodeAllocate = CType(0, Long)
        Me.LM33.ListBinMC_CodeAllocate = CType(201, Long)
        Me.LM33.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.LM33.ListParameterGrpCode_CodeAllocate = CType(-1, Long)
        Me.LM33.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.LM33.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.LM33.Location = New System.Drawing.Point(924, 548)
        Me.LM33.Name = "LM33"
        Me.LM33.Size = New System.Drawing.Size(60, 22)
        Me.LM33.TabIndex = 15477
        Me.LM33.TextControl = "LM33"
        Me.LM33.TextGridListName = ""
        Me.LM33.TextListBefore = ""
        Me.LM33.TextListHeight = 114
        Me.LM33.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.LM33.TextListValid = CybeVia.TextListValid.ValidTrue
        Me.LM33.Visible = False
        '
        'LM32
        '
        Me.LM32.BlockMasterType_CodeAllocate = CType(0, Long)
        Me.LM32.ListBinMC_CodeAllocate = CType(201, Long)
        Me.LM32.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.LM32.ListParameterGrpCode_CodeAllocate = CType(-1, Long)
        Me.LM32.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.LM32.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.LM32.Location = New System.Drawing.Point(858, 548)
        Me.LM32.Name = "LM32"
        Me.LM32.Size = New System.Drawing.Size(60, 22)
        Me.LM32.TabIndex = 15476
        Me.LM32.TextControl = "LM32"
        Me.LM32.TextGridListName = ""
        Me.LM32.TextListBefore = ""
        Me.LM32.TextListHeight = 114
        Me.LM32.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.LM32.TextListValid = CybeVia.TextListValid.ValidTrue
        Me.LM32.Visible = False
        '
        'LM31
        '
        Me.LM31.BlockMasterType_CodeAllocate = CType(0, Long)
        Me.LM31.ListBinMC_CodeAllocate = CType(201, Long)
        Me.LM31.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.LM31.ListParameterGrpCode_CodeAllocate = CType(-1, Long)
        Me.LM31.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.LM31.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.LM31.Location = New System.Drawing.Point(793, 548)
        Me.LM31.Name = "LM31"
        Me.LM31.Size = New System.Drawing.Size(60, 22)
        Me.LM31.TabIndex = 15475
        Me.LM31.TextControl = "LM31"
        Me.LM31.TextGridListName = ""
        Me.LM31.TextListBefore = ""
        Me.LM31.TextListHeight = 114
        Me.LM31.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.LM31.TextListValid = CybeVia.TextListValid.ValidTrue
        Me.LM31.Visible = False
        '
        'LM30
        '
        Me.LM30.BlockMasterType_CodeAllocate = CType(0, Long)
        Me.LM30.ListBinMC_CodeAllocate = CType(201, Long)
        Me.LM30.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.LM30.ListParameterGrpCode_CodeAllocate = CType(-1, Long)
        Me.LM30.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.LM30.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.LM30.Location = New System.Drawing.Point(1056, 520)
        Me.LM30.Name = "LM30"
        Me.LM30.Size = New System.Drawing.Size(60, 22)
        Me.LM30.TabIndex = 15474
        Me.LM30.TextControl = "LM30"
        Me.LM30.TextGridListName = ""
        Me.LM30.TextListBefore = ""
        Me.LM30.TextListHeight = 114
        Me.LM30.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.LM30.TextListValid = CybeVia.TextListValid.ValidTrue
        Me.LM30.Visible = False
        '
        'LM29
        '
        Me.LM29.BlockMasterType_CodeAllocate = CType(0, Long)
        Me.LM29.ListBinMC_CodeAllocate = CType(201, Long)
        Me.LM29.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.LM29.ListParameterGrpCode_CodeAllocate = CType(-1, Long)
        Me.LM29.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.LM29.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.LM29.Location = New System.Drawing.Point(990, 520)
        Me.LM29.Name = "LM29"
        Me.LM29.Size = New System.Drawing.Size(60, 22)
        Me.LM29.TabIndex = 15473
        Me.LM29.TextControl = "LM29"
        Me.LM29.TextGridListName = ""
        Me.LM29.TextListBefore = ""
        Me.LM29.TextListHeight = 114
        Me.LM29.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.LM29.TextListValid = CybeVia.TextListValid.ValidTrue
        Me.LM29.Visible = False
        '
        'LM28
        '
        Me.LM28.BlockMasterType_CodeAllocate = CType(0, Long)
        Me.LM28.ListBinMC_CodeAllocate = CType(201, Long)
        Me.LM28.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.LM28.ListParameterGrpCode_CodeAllocate = CType(-1, Long)
        Me.LM28.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.LM28.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.LM28.Location = New System.Drawing.Point(924, 520)
        Me.LM28.Name = "LM28"
        Me.LM28.Size = New System.Drawing.Size(60, 22)
        Me.LM28.TabIndex = 15472
        Me.LM28.TextControl = "LM28"
        Me.LM28.TextGridListName = ""
        Me.LM28.TextListBefore = ""
        Me.LM28.TextListHeight = 114
        Me.LM28.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.LM28.TextListValid = CybeVia.TextListValid.ValidTrue
        Me.LM28.Visible = False
        '
        'LM27
        '
        Me.LM27.BlockMasterType_CodeAllocate = CType(0, Long)
        Me.LM27.ListBinMC_CodeAllocate = CType(201, Long)
        Me.LM27.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.LM27.ListParameterGrpCode_CodeAllocate = CType(-1, Long)
        Me.LM27.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.LM27.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.LM27.Location = New System.Drawing.Point(858, 520)
        Me.LM27.Name = "LM27"
        Me.LM27.Size = New System.Drawing.Size(60, 22)
        Me.LM27.TabIndex = 15471
        Me.LM27.TextControl = "LM27"
        Me.LM27.TextGridListName = ""
        Me.LM27.TextListBefore = ""
        Me.LM27.TextListHeight = 114
        Me.LM27.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.LM27.TextListValid = CybeVia.TextListValid.ValidTrue
        Me.LM27.Visible = False
        '
        'LM26
        '
        Me.LM26.BlockMasterType_CodeAllocate = CType(0, Long)
        Me.LM26.ListBinMC_CodeAllocate = CType(201, Long)
        Me.LM26.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.LM26.ListParameterGrpCode_CodeAllocate = CType(-1, Long)
        Me.LM26.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.LM26.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.LM26.Location = New System.Drawing.Point(793, 520)
        Me.LM26.Name = "LM26"
        Me.LM26.Size = New System.Drawing.Size(60, 22)
        Me.LM26.TabIndex = 15470
        Me.LM26.TextControl = "LM26"
        Me.LM26.TextGridListName = ""
        Me.LM26.TextListBefore = ""
        Me.LM26.TextListHeight = 114
        Me.LM26.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.LM26.TextListValid = CybeVia.TextListValid.ValidTrue
        Me.LM26.Visible = False
        '
        'LD40
        '
        Me.LD40.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LD40.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.LD40.Location = New System.Drawing.Point(572, 548)
        Me.LD40.Name = "LD40"
        Me.LD40.Size = New System.Drawing.Size(60, 22)
        Me.LD40.TabIndex = 15469
        Me.LD40.TextControl = "LD40"
        Me.LD40.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.LD40.TextListHeight = 114
        Me.LD40.Visible = False
        '
        'LD39
        '
        Me.LD39.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LD39.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.LD39.Location = New System.Drawing.Point(502, 548)
        Me.LD39.Name = "LD39"
        Me.LD39.Size = New System.Drawing.Size(60, 22)
        Me.LD39.TabIndex = 15468
        Me.LD39.TextControl = "LD39"
        Me.LD39.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.LD39.TextListHeight = 114
        Me.LD39.Visible = False
        '
        'LD38
        '
        Me.LD38.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LD38.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.LD38.Location = New System.Drawing.Point(432, 548)
        Me.LD38.Name = "LD38"
        Me.LD38.Size = New System.Drawing.Size(60, 22)
        Me.LD38.TabIndex = 15467
        Me.LD38.TextControl = "LD38"
        Me.LD38.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.LD38.TextListHeight = 114
        Me.LD38.Visible = False
        '
        'LD37
        '
        Me.LD37.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LD37.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.LD37.Location = New System.Drawing.Point(364, 548)
        Me.LD37.Name = "LD37"
        Me.LD37.Size = New System.Drawing.Size(60, 22)
        Me.LD37.TabIndex = 15466
        Me.LD37.TextControl = "LD37"
        Me.LD37.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.LD37.TextListHeight = 114
        Me.LD37.Visible = False
        '
        'LD36
        '
        Me.LD36.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LD36.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.LD36.Location = New System.Drawing.Point(712, 520)
        Me.LD36.Name = "LD36"
        Me.LD36.Size = New System.Drawing.Size(60, 22)
        Me.LD36.TabIndex = 15465
        Me.LD36.TextControl = "LD36"
        Me.LD36.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.LD36.TextListHeight = 114
        Me.LD36.Visible = False
        '
        'LD35
        '
        Me.LD35.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LD35.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.LD35.Location = New System.Drawing.Point(642, 520)
        Me.LD35.Name = "LD35"
        Me.LD35.Size = New System.Drawing.Size(60, 22)
        Me.LD35.TabIndex = 15464
        Me.LD35.TextControl = "LD35"
        Me.LD35.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.LD35.TextListHeight = 114
        Me.LD35.Visible = False
        '
        'LD34
        '
        Me.LD34.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LD34.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.LD34.Location = New System.Drawing.Point(572, 520)
        Me.LD34.Name = "LD34"
        Me.LD34.Size = New System.Drawing.Size(60, 22)
        Me.LD34.TabIndex = 15463
        Me.LD34.TextControl = "LD34"
        Me.LD34.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.LD34.TextListHeight = 114
        Me.LD34.Visible = False
        '
        'LD33
        '
        Me.LD33.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LD33.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.LD33.Location = New System.Drawing.Point(502, 520)
        Me.LD33.Name = "LD33"
        Me.LD33.Size = New System.Drawing.Size(60, 22)
        Me.LD33.TabIndex = 15462
        Me.LD33.TextControl = "LD33"
        Me.LD33.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.LD33.TextListHeight = 114
        Me.LD33.Visible = False
        '
        'LD32
        '
        Me.LD32.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LD32.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.LD32.Location = New System.Drawing.Point(432, 520)
        Me.LD32.Name = "LD32"
        Me.LD32.Size = New System.Drawing.Size(60, 22)
        Me.LD32.TabIndex = 15461
        Me.LD32.TextControl = "LD32"
        Me.LD32.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.LD32.TextListHeight = 114
        Me.LD32.Visible = False
        '
        'LD31
        '
        Me.LD31.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LD31.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.LD31.Location = New System.Drawing.Point(364, 520)
        Me.LD31.Name = "LD31"
        Me.LD31.Size = New System.Drawing.Size(60, 22)
        Me.LD31.TabIndex = 15460
        Me.LD31.TextControl = "LD31"
        Me.LD31.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.LD31.TextListHeight = 114
        Me.LD31.Visible = False
        '
        'LD30
        '
        Me.LD30.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LD30.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.LD30.Location = New System.Drawing.Point(712, 492)
        Me.LD30.Name = "LD30"
        Me.LD30.Size = New System.Drawing.Size(60, 22)
        Me.LD30.TabIndex = 15459
        Me.LD30.TextControl = "LD30"
        Me.LD30.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.LD30.TextListHeight = 114
        Me.LD30.Visible = False
        '
        'LD29
        '
        Me.LD29.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LD29.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.LD29.Location = New System.Drawing.Point(642, 492)
        Me.LD29.Name = "LD29"
        Me.LD29.Size = New System.Drawing.Size(60, 22)
        Me.LD29.TabIndex = 15458
        Me.LD29.TextControl = "LD29"
        Me.LD29.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.LD29.TextListHeight = 114
        Me.LD29.Visible = False
        '
        'LD28
        '
        Me.LD28.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LD28.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.LD28.Location = New System.Drawing.Point(572, 492)
        Me.LD28.Name = "LD28"
        Me.LD28.Size = New System.Drawing.Size(60, 22)
        Me.LD28.TabIndex = 15457
        Me.LD28.TextControl = "LD28"
        Me.LD28.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.LD28.TextListHeight = 114
        Me.LD28.Visible = False
        '
        'LD27
        '
        Me.LD27.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LD27.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.LD27.Location = New System.Drawing.Point(502, 492)
        Me.LD27.Name = "LD27"
        Me.LD27.Size = New System.Drawing.Size(60, 22)
        Me.LD27.TabIndex = 15456
        Me.LD27.TextControl = "LD27"
        Me.LD27.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.LD27.TextListHeight = 114
        Me.LD27.Visible = False
        '
        'LD26
        '
        Me.LD26.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LD26.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.LD26.Location = New System.Drawing.Point(432, 492)
        Me.LD26.Name = "LD26"
        Me.LD26.Size = New System.Drawing.Size(60, 22)
        Me.LD26.TabIndex = 15455
        Me.LD26.TextControl = "LD26"
        Me.LD26.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.LD26.TextListHeight = 114
        Me.LD26.Visible = False
        '
        'OT38
        '
        Me.OT38.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.OT38.Location = New System.Drawing.Point(150, 570)
        Me.OT38.Name = "OT38"
        Me.OT38.Size = New System.Drawing.Size(60, 22)
        Me.OT38.TabIndex = 15454
        Me.OT38.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.OT38.TextControl = "OT38"
        Me.OT38.TextDecimalLen = 2
        Me.OT38.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.OT38.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.OT38.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.OT38.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.OT38.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.OT38.TextLocked = CybeVia.TextLocked.LockFalse
        Me.OT38.TextMaxLength = 0
        Me.OT38.TextPasswordChar = Nothing
        Me.OT38.Visible = False
        '
        'OT39
        '
        Me.OT39.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.OT39.Location = New System.Drawing.Point(220, 570)
        Me.OT39.Name = "OT39"
        Me.OT39.Size = New System.Drawing.Size(60, 22)
        Me.OT39.TabIndex = 15453
        Me.OT39.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.OT39.TextControl = "OT39"
        Me.OT39.TextDecimalLen = 2
        Me.OT39.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.OT39.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.OT39.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.OT39.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.OT39.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.OT39.TextLocked = CybeVia.TextLocked.LockFalse
        Me.OT39.TextMaxLength = 0
        Me.OT39.TextPasswordChar = Nothing
        Me.OT39.Visible = False
        '
        'OT40
        '
        Me.OT40.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.OT40.Location = New System.Drawing.Point(290, 570)
        Me.OT40.Name = "OT40"
        Me.OT40.Size = New System.Drawing.Size(60, 22)
        Me.OT40.TabIndex = 15452
        Me.OT40.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.OT40.TextControl = "OT40"
        Me.OT40.TextDecimalLen = 2
        Me.OT40.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.OT40.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.OT40.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.OT40.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.OT40.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.OT40.TextLocked = CybeVia.TextLocked.LockFalse
        Me.OT40.TextMaxLength = 0
        Me.OT40.TextPasswordChar = Nothing
        Me.OT40.Visible = False
        '
        'OT36
        '
        Me.OT36.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.OT36.Location = New System.Drawing.Point(12, 570)
        Me.OT36.Name = "OT36"
        Me.OT36.Size = New System.Drawing.Size(60, 22)
        Me.OT36.TabIndex = 15451
        Me.OT36.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.OT36.TextControl = "OT36"
        Me.OT36.TextDecimalLen = 2
        Me.OT36.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.OT36.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.OT36.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.OT36.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.OT36.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.OT36.TextLocked = CybeVia.TextLocked.LockFalse
        Me.OT36.TextMaxLength = 0
        Me.OT36.TextPasswordChar = Nothing
        Me.OT36.Visible = False
        '
        'OT37
        '
        Me.OT37.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.OT37.Location = New System.Drawing.Point(80, 570)
        Me.OT37.Name = "OT37"
        Me.OT37.Size = New System.Drawing.Size(60, 22)
        Me.OT37.TabIndex = 15450
        Me.OT37.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.OT37.TextControl = "OT37"
        Me.OT37.TextDecimalLen = 2
        Me.OT37.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.OT37.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.OT37.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.OT37.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.OT37.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.OT37.TextLocked = CybeVia.TextLocked.LockFalse
        Me.OT37.TextMaxLength = 0
        Me.OT37.TextPasswordChar = Nothing
        Me.OT37.Visible = False
        '
        'OT33
        '
        Me.OT33.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.OT33.Location = New System.Drawing.Point(150, 543)
        Me.OT33.Name = "OT33"
        Me.OT33.Size = New System.Drawing.Size(60, 22)
        Me.OT33.TabIndex = 15449
        Me.OT33.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.OT33.TextControl = "OT33"
        Me.OT33.TextDecimalLen = 2
        Me.OT33.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.OT33.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.OT33.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.OT33.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.OT33.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.OT33.TextLocked = CybeVia.TextLocked.LockFalse
        Me.OT33.TextMaxLength = 0
        Me.OT33.TextPasswordChar = Nothing
        Me.OT33.Visible = False
        '
        'OT34
        '
        Me.OT34.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.OT34.Location = New System.Drawing.Point(220, 543)
        Me.OT34.Name = "OT34"
        Me.OT34.Size = New System.Drawing.Size(60, 22)
        Me.OT34.TabIndex = 15448
        Me.OT34.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.OT34.TextControl = "OT34"
        Me.OT34.TextDecimalLen = 2
        Me.OT34.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.OT34.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.OT34.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.OT34.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.OT34.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.OT34.TextLocked = CybeVia.TextLocked.LockFalse
        Me.OT34.TextMaxLength = 0
        Me.OT34.TextPasswordChar = Nothing
        Me.OT34.Visible = False
        '
        'OT35
        '
        Me.OT35.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.OT35.Location = New System.Drawing.Point(290, 543)
        Me.OT35.Name = "OT35"
        Me.OT35.Size = New System.Drawing.Size(60, 22)
        Me.OT35.TabIndex = 15447
        Me.OT35.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.OT35.TextControl = "OT35"
        Me.OT35.TextDecimalLen = 2
        Me.OT35.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.OT35.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.OT35.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.OT35.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.OT35.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.OT35.TextLocked = CybeVia.TextLocked.LockFalse
        Me.OT35.TextMaxLength = 0
        Me.OT35.TextPasswordChar = Nothing
        Me.OT35.Visible = False
        '
        'OT27
        '
        Me.OT27.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.OT27.Location = New System.Drawing.Point(80, 516)
        Me.OT27.Name = "OT27"
        Me.OT27.Size = New System.Drawing.Size(60, 22)
        Me.OT27.TabIndex = 15446
        Me.OT27.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.OT27.TextControl = "OT27"
        Me.OT27.TextDecimalLen = 2
        Me.OT27.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.OT27.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.OT27.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.OT27.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.OT27.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.OT27.TextLocked = CybeVia.TextLocked.LockFalse
        Me.OT27.TextMaxLength = 0
        Me.OT27.TextPasswordChar = Nothing
        Me.OT27.Visible = False
        '
        'OT28
        '
        Me.OT28.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.OT28.Location = New System.Drawing.Point(150, 516)
        Me.OT28.Name = "OT28"
        Me.OT28.Size = New System.Drawing.Size(60, 22)
        Me.OT28.TabIndex = 15445
        Me.OT28.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.OT28.TextControl = "OT28"
        Me.OT28.TextDecimalLen = 2
        Me.OT28.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.OT28.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.OT28.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.OT28.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.OT28.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.OT28.TextLocked = CybeVia.TextLocked.LockFalse
        Me.OT28.TextMaxLength = 0
        Me.OT28.TextPasswordChar = Nothing
        Me.OT28.Visible = False
        '
        'OT29
        '
        Me.OT29.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.OT29.Location = New System.Drawing.Point(220, 516)
        Me.OT29.Name = "OT29"
        Me.OT29.Size = New System.Drawing.Size(60, 22)
        Me.OT29.TabIndex = 15444
        Me.OT29.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.OT29.TextControl = "OT29"
        Me.OT29.TextDecimalLen = 2
        Me.OT29.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.OT29.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.OT29.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.OT29.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.OT29.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.OT29.TextLocked = CybeVia.TextLocked.LockFalse
        Me.OT29.TextMaxLength = 0
        Me.OT29.TextPasswordChar = Nothing
        Me.OT29.Visible = False
        '
        'OT30
        '
        Me.OT30.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.OT30.Location = New System.Drawing.Point(290, 516)
        Me.OT30.Name = "OT30"
        Me.OT30.Size = New System.Drawing.Size(60, 22)
        Me.OT30.TabIndex = 15443
        Me.OT30.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.OT30.TextControl = "OT30"
        Me.OT30.TextDecimalLen = 2
        Me.OT30.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.OT30.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.OT30.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.OT30.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.OT30.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.OT30.TextLocked = CybeVia.TextLocked.LockFalse
        Me.OT30.TextMaxLength = 0
        Me.OT30.TextPasswordChar = Nothing
        Me.OT30.Visible = False
        '
        'OT31
        '
        Me.OT31.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.OT31.Location = New System.Drawing.Point(12, 543)
        Me.OT31.Name = "OT31"
        Me.OT31.Size = New System.Drawing.Size(60, 22)
        Me.OT31.TabIndex = 15442
        Me.OT31.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.OT31.TextControl = "OT31"
        Me.OT31.TextDecimalLen = 2
        Me.OT31.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.OT31.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.OT31.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.OT31.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.OT31.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.OT31.TextLocked = CybeVia.TextLocked.LockFalse
        Me.OT31.TextMaxLength = 0
        Me.OT31.TextPasswordChar = Nothing
        Me.OT31.Visible = False
        '
        'OT32
        '
        Me.OT32.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.OT32.Location = New System.Drawing.Point(80, 543)
        Me.OT32.Name = "OT32"
        Me.OT32.Size = New System.Drawing.Size(60, 22)
        Me.OT32.TabIndex = 15441
        Me.OT32.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.OT32.TextControl = "OT32"
        Me.OT32.TextDecimalLen = 2
        Me.OT32.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.OT32.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.OT32.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.OT32.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.OT32.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.OT32.TextLocked = CybeVia.TextLocked.LockFalse
        Me.OT32.TextMaxLength = 0
        Me.OT32.TextPasswordChar = Nothing
        Me.OT32.Visible = False
        '
        'OT26
        '
        Me.OT26.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.OT26.Location = New System.Drawing.Point(12, 516)
        Me.OT26.Name = "OT26"
        Me.OT26.Size = New System.Drawing.Size(60, 22)
        Me.OT26.TabIndex = 15440
        Me.OT26.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.OT26.TextControl = "OT26"
        Me.OT26.TextDecimalLen = 2
        Me.OT26.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.OT26.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.OT26.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.OT26.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.OT26.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.OT26.TextLocked = CybeVia.TextLocked.LockFalse
        Me.OT26.TextMaxLength = 0
        Me.OT26.TextPasswordChar = Nothing
        Me.OT26.Visible = False
        '
        'OT23
        '
        Me.OT23.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.OT23.Location = New System.Drawing.Point(150, 488)
        Me.OT23.Name = "OT23"
        Me.OT23.Size = New System.Drawing.Size(60, 22)
        Me.OT23.TabIndex = 15438
        Me.OT23.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.OT23.TextControl = "OT23"
        Me.OT23.TextDecimalLen = 2
        Me.OT23.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.OT23.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.OT23.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.OT23.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.OT23.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.OT23.TextLocked = CybeVia.TextLocked.LockFalse
        Me.OT23.TextMaxLength = 0
        Me.OT23.TextPasswordChar = Nothing
        Me.OT23.Visible = False
        '
        'OT24
        '
        Me.OT24.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.OT24.Location = New System.Drawing.Point(220, 488)
        Me.OT24.Name = "OT24"
        Me.OT24.Size = New System.Drawing.Size(60, 22)
        Me.OT24.TabIndex = 15437
        Me.OT24.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.OT24.TextControl = "OT24"
        Me.OT24.TextDecimalLen = 2
        Me.OT24.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.OT24.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.OT24.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.OT24.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.OT24.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.OT24.TextLocked = CybeVia.TextLocked.LockFalse
        Me.OT24.TextMaxLength = 0
        Me.OT24.TextPasswordChar = Nothing
        Me.OT24.Visible = False
        '
        'OT25
        '
        Me.OT25.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.OT25.Location = New System.Drawing.Point(290, 488)
        Me.OT25.Name = "OT25"
        Me.OT25.Size = New System.Drawing.Size(60, 22)
        Me.OT25.TabIndex = 15436
        Me.OT25.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.OT25.TextControl = "OT25"
        Me.OT25.TextDecimalLen = 2
        Me.OT25.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.OT25.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.OT25.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.OT25.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.OT25.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.OT25.TextLocked = CybeVia.TextLocked.LockFalse
        Me.OT25.TextMaxLength = 0
        Me.OT25.TextPasswordChar = Nothing
        Me.OT25.Visible = False
        '
        'OT21
        '
        Me.OT21.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.OT21.Location = New System.Drawing.Point(12, 488)
        Me.OT21.Name = "OT21"
        Me.OT21.Size = New System.Drawing.Size(60, 22)
        Me.OT21.TabIndex = 15435
        Me.OT21.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.OT21.TextControl = "OT21"
        Me.OT21.TextDecimalLen = 2
        Me.OT21.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.OT21.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.OT21.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.OT21.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.OT21.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.OT21.TextLocked = CybeVia.TextLocked.LockFalse
        Me.OT21.TextMaxLength = 0
        Me.OT21.TextPasswordChar = Nothing
        Me.OT21.Visible = False
        '
        'OT22
        '
        Me.OT22.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.OT22.Location = New System.Drawing.Point(80, 488)
        Me.OT22.Name = "OT22"
        Me.OT22.Size = New System.Drawing.Size(60, 22)
        Me.OT22.TabIndex = 15434
        Me.OT22.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.OT22.TextControl = "OT22"
        Me.OT22.TextDecimalLen = 2
        Me.OT22.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.OT22.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.OT22.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.OT22.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.OT22.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.OT22.TextLocked = CybeVia.TextLocked.LockFalse
        Me.OT22.TextMaxLength = 0
        Me.OT22.TextPasswordChar = Nothing
        Me.OT22.Visible = False
        '
        'OT18
        '
        Me.OT18.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.OT18.Location = New System.Drawing.Point(150, 461)
        Me.OT18.Name = "OT18"
        Me.OT18.Size = New System.Drawing.Size(60, 22)
        Me.OT18.TabIndex = 15433
        Me.OT18.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.OT18.TextControl = "OT18"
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
        Me.OT19.Location = New System.Drawing.Point(220, 461)
        Me.OT19.Name = "OT19"
        Me.OT19.Size = New System.Drawing.Size(60, 22)
        Me.OT19.TabIndex = 15432
        Me.OT19.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.OT19.TextControl = "OT19"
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
        Me.OT20.Location = New System.Drawing.Point(290, 461)
        Me.OT20.Name = "OT20"
        Me.OT20.Size = New System.Drawing.Size(60, 22)
        Me.OT20.TabIndex = 15431
        Me.OT20.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.OT20.TextControl = "OT20"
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
        Me.OT16.Location = New System.Drawing.Point(12, 461)
        Me.OT16.Name = "OT16"
        Me.OT16.Size = New System.Drawing.Size(60, 22)
        Me.OT16.TabIndex = 15430
        Me.OT16.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.OT16.TextControl = "OT16"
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
        Me.OT17.Location = New System.Drawing.Point(80, 461)
        Me.OT17.Name = "OT17"
        Me.OT17.Size = New System.Drawing.Size(60, 22)
        Me.OT17.TabIndex = 15429
        Me.OT17.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.OT17.TextControl = "OT17"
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
        Me.OT13.Location = New System.Drawing.Point(150, 434)
        Me.OT13.Name = "OT13"
        Me.OT13.Size = New System.Drawing.Size(60, 22)
        Me.OT13.TabIndex = 15428
        Me.OT13.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.OT13.TextControl = "OT13"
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
        Me.OT14.Location = New System.Drawing.Point(220, 434)
        Me.OT14.Name = "OT14"
        Me.OT14.Size = New System.Drawing.Size(60, 22)
        Me.OT14.TabIndex = 15427
        Me.OT14.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.OT14.TextControl = "OT14"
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
        Me.OT15.Location = New System.Drawing.Point(290, 434)
        Me.OT15.Name = "OT15"
        Me.OT15.Size = New System.Drawing.Size(60, 22)
        Me.OT15.TabIndex = 15426
        Me.OT15.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.OT15.TextControl = "OT15"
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
        Me.OT7.Location = New System.Drawing.Point(80, 407)
        Me.OT7.Name = "OT7"
        Me.OT7.Size = New System.Drawing.Size(60, 22)
        Me.OT7.TabIndex = 15425
        Me.OT7.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.OT7.TextControl = "OT7"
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
        Me.OT8.Location = New System.Drawing.Point(150, 407)
        Me.OT8.Name = "OT8"
        Me.OT8.Size = New System.Drawing.Size(60, 22)
        Me.OT8.TabIndex = 15424
        Me.OT8.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.OT8.TextControl = "OT8"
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
        Me.OT9.Location = New System.Drawing.Point(220, 407)
        Me.OT9.Name = "OT9"
        Me.OT9.Size = New System.Drawing.Size(60, 22)
        Me.OT9.TabIndex = 15423
        Me.OT9.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.OT9.TextControl = "OT9"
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
        Me.OT10.Location = New System.Drawing.Point(290, 407)
        Me.OT10.Name = "OT10"
        Me.OT10.Size = New System.Drawing.Size(60, 22)
        Me.OT10.TabIndex = 15422
        Me.OT10.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.OT10.TextControl = "OT10"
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
        Me.OT11.Location = New System.Drawing.Point(12, 434)
        Me.OT11.Name = "OT11"
        Me.OT11.Size = New System.Drawing.Size(60, 22)
        Me.OT11.TabIndex = 15421
        Me.OT11.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.OT11.TextControl = "OT11"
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
        Me.OT12.Location = New System.Drawing.Point(80, 434)
        Me.OT12.Name = "OT12"
        Me.OT12.Size = New System.Drawing.Size(60, 22)
        Me.OT12.TabIndex = 15420
        Me.OT12.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.OT12.TextControl = "OT12"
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
        Me.OT4.Location = New System.Drawing.Point(220, 380)
        Me.OT4.Name = "OT4"
        Me.OT4.Size = New System.Drawing.Size(60, 22)
        Me.OT4.TabIndex = 15419
        Me.OT4.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.OT4.TextControl = "OT4"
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
        Me.OT5.Location = New System.Drawing.Point(290, 380)
        Me.OT5.Name = "OT5"
        Me.OT5.Size = New System.Drawing.Size(60, 22)
        Me.OT5.TabIndex = 15418
        Me.OT5.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.OT5.TextControl = "OT5"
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
        Me.OT6.Location = New System.Drawing.Point(12, 407)
        Me.OT6.Name = "OT6"
        Me.OT6.Size = New System.Drawing.Size(60, 22)
        Me.OT6.TabIndex = 15417
        Me.OT6.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.OT6.TextControl = "OT6"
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
        Me.OT3.Location = New System.Drawing.Point(150, 380)
        Me.OT3.Name = "OT3"
        Me.OT3.Size = New System.Drawing.Size(60, 22)
        Me.OT3.TabIndex = 15416
        Me.OT3.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.OT3.TextControl = "OT3"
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
        Me.OT2.Location = New System.Drawing.Point(80, 380)
        Me.OT2.Name = "OT2"
        Me.OT2.Size = New System.Drawing.Size(60, 22)
        Me.OT2.TabIndex = 15415
        Me.OT2.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.OT2.TextControl = "OT2"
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
        Me.OT1.Location = New System.Drawing.Point(12, 380)
        Me.OT1.Name = "OT1"
        Me.OT1.Size = New System.Drawing.Size(60, 22)
        Me.OT1.TabIndex = 15414
        Me.OT1.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.OT1.TextControl = "OT1"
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
        'LD25
        '
        Me.LD25.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LD25.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.LD25.Location = New System.Drawing.Point(364, 492)
        Me.LD25.Name = "LD25"
        Me.LD25.Size = New System.Drawing.Size(60, 22)
        Me.LD25.TabIndex = 15413
        Me.LD25.TextControl = "LD25"
        Me.LD25.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.LD25.TextListHeight = 114
        Me.LD25.Visible = False
        '
        'LD23
        '
        Me.LD23.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LD23.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.LD23.Location = New System.Drawing.Point(642, 464)
        Me.LD23.Name = "LD23"
        Me.LD23.Size = New System.Drawing.Size(60, 22)
        Me.LD23.TabIndex = 15412
        Me.LD23.TextControl = "LD23"
        Me.LD23.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.LD23.TextListHeight = 114
        Me.LD23.Visible = False
        '
        'LD21
        '
        Me.LD21.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LD21.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.LD21.Location = New System.Drawing.Point(502, 464)
        Me.LD21.Name = "LD21"
        Me.LD21.Size = New System.Drawing.Size(60, 22)
        Me.LD21.TabIndex = 15411
        Me.LD21.TextControl = "LD21"
        Me.LD21.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.LD21.TextListHeight = 114
        Me.LD21.Visible = False
        '
        'LD24
        '
        Me.LD24.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LD24.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.LD24.Location = New System.Drawing.Point(712, 464)
        Me.LD24.Name = "LD24"
        Me.LD24.Size = New System.Drawing.Size(60, 22)
        Me.LD24.TabIndex = 15410
        Me.LD24.TextControl = "LD24"
        Me.LD24.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.LD24.TextListHeight = 114
        Me.LD24.Visible = False
        '
        'LD22
        '
        Me.LD22.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LD22.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.LD22.Location = New System.Drawing.Point(572, 464)
        Me.LD22.Name = "LD22"
        Me.LD22.Size = New System.Drawing.Size(60, 22)
        Me.LD22.TabIndex = 15409
        Me.LD22.TextControl = "LD22"
        Me.LD22.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.LD22.TextListHeight = 114
        Me.LD22.Visible = False
        '
        'LD20
        '
        Me.LD20.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LD20.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.LD20.Location = New System.Drawing.Point(432, 464)
        Me.LD20.Name = "LD20"
        Me.LD20.Size = New System.Drawing.Size(60, 22)
        Me.LD20.TabIndex = 15408
        Me.LD20.TextControl = "LD20"
        Me.LD20.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.LD20.TextListHeight = 114
        Me.LD20.Visible = False
        '
        'LD19
        '
        Me.LD19.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LD19.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.LD19.Location = New System.Drawing.Point(364, 464)
        Me.LD19.Name = "LD19"
        Me.LD19.Size = New System.Drawing.Size(60, 22)
        Me.LD19.TabIndex = 15407
        Me.LD19.TextControl = "LD19"
        Me.LD19.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.LD19.TextListHeight = 114
        Me.LD19.Visible = False
        '
        'LD18
        '
        Me.LD18.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LD18.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.LD18.Location = New System.Drawing.Point(712, 436)
        Me.LD18.Name = "LD18"
        Me.LD18.Size = New System.Drawing.Size(60, 22)
        Me.LD18.TabIndex = 15406
        Me.LD18.TextControl = "LD18"
        Me.LD18.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.LD18.TextListHeight = 114
        Me.LD18.Visible = False
        '
        'LD17
        '
        Me.LD17.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LD17.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.LD17.Location = New System.Drawing.Point(642, 436)
        Me.LD17.Name = "LD17"
        Me.LD17.Size = New System.Drawing.Size(60, 22)
        Me.LD17.TabIndex = 15405
        Me.LD17.TextControl = "LD17"
        Me.LD17.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.LD17.TextListHeight = 114
        Me.LD17.Visible = False
        '
        'LD16
        '
        Me.LD16.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LD16.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.LD16.Location = New System.Drawing.Point(572, 436)
        Me.LD16.Name = "LD16"
        Me.LD16.Size = New System.Drawing.Size(60, 22)
        Me.LD16.TabIndex = 15404
        Me.LD16.TextControl = "LD16"
        Me.LD16.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.LD16.TextListHeight = 114
        Me.LD16.Visible = False
        '
        'LD15
        '
        Me.LD15.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LD15.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.LD15.Location = New System.Drawing.Point(502, 436)
        Me.LD15.Name = "LD15"
        Me.LD15.Size = New System.Drawing.Size(60, 22)
        Me.LD15.TabIndex = 15403
        Me.LD15.TextControl = "LD15"
        Me.LD15.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.LD15.TextListHeight = 114
        Me.LD15.Visible = False
        '
        'LD14
        '
        Me.LD14.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LD14.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.LD14.Location = New System.Drawing.Point(432, 436)
        Me.LD14.Name = "LD14"
        Me.LD14.Size = New System.Drawing.Size(60, 22)
        Me.LD14.TabIndex = 15402
        Me.LD14.TextControl = "LD14"
        Me.LD14.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.LD14.TextListHeight = 114
        Me.LD14.Visible = False
        '
        'LD13
        '
        Me.LD13.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LD13.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.LD13.Location = New System.Drawing.Point(364, 436)
        Me.LD13.Name = "LD13"
        Me.LD13.Size = New System.Drawing.Size(60, 22)
        Me.LD13.TabIndex = 15401
        Me.LD13.TextControl = "LD13"
        Me.LD13.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.LD13.TextListHeight = 114
        Me.LD13.Visible = False
        '
        'LD12
        '
        Me.LD12.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LD12.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.LD12.Location = New System.Drawing.Point(712, 408)
        Me.LD12.Name = "LD12"
        Me.LD12.Size = New System.Drawing.Size(60, 22)
        Me.LD12.TabIndex = 15400
        Me.LD12.TextControl = "LD12"
        Me.LD12.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.LD12.TextListHeight = 114
        Me.LD12.Visible = False
        '
        'LD11
        '
        Me.LD11.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LD11.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.LD11.Location = New System.Drawing.Point(642, 408)
        Me.LD11.Name = "LD11"
        Me.LD11.Size = New System.Drawing.Size(60, 22)
        Me.LD11.TabIndex = 15399
        Me.LD11.TextControl = "LD11"
        Me.LD11.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.LD11.TextListHeight = 114
        Me.LD11.Visible = False
        '
        'LD10
        '
        Me.LD10.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LD10.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.LD10.Location = New System.Drawing.Point(572, 408)
        Me.LD10.Name = "LD10"
        Me.LD10.Size = New System.Drawing.Size(60, 22)
        Me.LD10.TabIndex = 15398
        Me.LD10.TextControl = "LD10"
        Me.LD10.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.LD10.TextListHeight = 114
        Me.LD10.Visible = False
        '
        'LD9
        '
        Me.LD9.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LD9.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.LD9.Location = New System.Drawing.Point(502, 408)
        Me.LD9.Name = "LD9"
        Me.LD9.Size = New System.Drawing.Size(60, 22)
        Me.LD9.TabIndex = 15397
        Me.LD9.TextControl = "LD9"
        Me.LD9.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.LD9.TextListHeight = 114
        Me.LD9.Visible = False
        '
        'LD8
        '
        Me.LD8.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LD8.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.LD8.Location = New System.Drawing.Point(432, 408)
        Me.LD8.Name = "LD8"
        Me.LD8.Size = New System.Drawing.Size(60, 22)
        Me.LD8.TabIndex = 15396
        Me.LD8.TextControl = "LD8"
        Me.LD8.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.LD8.TextListHeight = 114
        Me.LD8.Visible = False
        '
        'LD7
        '
        Me.LD7.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LD7.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.LD7.Location = New System.Drawing.Point(364, 408)
        Me.LD7.Name = "LD7"
        Me.LD7.Size = New System.Drawing.Size(60, 22)
        Me.LD7.TabIndex = 15395
        Me.LD7.TextControl = "LD7"
        Me.LD7.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.LD7.TextListHeight = 114
        Me.LD7.Visible = False
        '
        'LD6
        '
        Me.LD6.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LD6.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.LD6.Location = New System.Drawing.Point(712, 380)
        Me.LD6.Name = "LD6"
        Me.LD6.Size = New System.Drawing.Size(60, 22)
        Me.LD6.TabIndex = 15394
        Me.LD6.TextControl = "LD6"
        Me.LD6.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.LD6.TextListHeight = 114
        Me.LD6.Visible = False
        '
        'LD5
        '
        Me.LD5.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LD5.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.LD5.Location = New System.Drawing.Point(642, 380)
        Me.LD5.Name = "LD5"
        Me.LD5.Size = New System.Drawing.Size(60, 22)
        Me.LD5.TabIndex = 15393
        Me.LD5.TextControl = "LD5"
        Me.LD5.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.LD5.TextListHeight = 114
        Me.LD5.Visible = False
        '
        'LD4
        '
        Me.LD4.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LD4.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.LD4.Location = New System.Drawing.Point(572, 380)
        Me.LD4.Name = "LD4"
        Me.LD4.Size = New System.Drawing.Size(60, 22)
        Me.LD4.TabIndex = 15392
        Me.LD4.TextControl = "LD4"
        Me.LD4.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.LD4.TextListHeight = 114
        Me.LD4.Visible = False
        '
        'LD3
        '
        Me.LD3.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LD3.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.LD3.Location = New System.Drawing.Point(502, 380)
        Me.LD3.Name = "LD3"
        Me.LD3.Size = New System.Drawing.Size(60, 22)
        Me.LD3.TabIndex = 15391
        Me.LD3.TextControl = "LD3"
        Me.LD3.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.LD3.TextListHeight = 114
        Me.LD3.Visible = False
        '
        'LD2
        '
        Me.LD2.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LD2.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.LD2.Location = New System.Drawing.Point(432, 380)
        Me.LD2.Name = "LD2"
        Me.LD2.Size = New System.Drawing.Size(60, 22)
        Me.LD2.TabIndex = 15390
        Me.LD2.TextControl = "LD2"
        Me.LD2.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.LD2.TextListHeight = 114
        Me.LD2.Visible = False
        '
        'LD1
        '
        Me.LD1.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LD1.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.LD1.Location = New System.Drawing.Point(364, 380)
        Me.LD1.Name = "LD1"
        Me.LD1.Size = New System.Drawing.Size(60, 22)
        Me.LD1.TabIndex = 15389
        Me.LD1.TextControl = "LD1"
        Me.LD1.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.LD1.TextListHeight = 114
        Me.LD1.Visible = False
        '
        'LM25
        '
        Me.LM25.BlockMasterType_CodeAllocate = CType(0, Long)
        Me.LM25.ListBinMC_CodeAllocate = CType(201, Long)
        Me.LM25.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.LM25.ListParameterGrpCode_CodeAllocate = CType(-1, Long)
        Me.LM25.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.LM25.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.LM25.Location = New System.Drawing.Point(1056, 492)
        Me.LM25.Name = "LM25"
        Me.LM25.Size = New System.Drawing.Size(60, 22)
        Me.LM25.TabIndex = 15388
        Me.LM25.TextControl = "LM25"
        Me.LM25.TextGridListName = ""
        Me.LM25.TextListBefore = ""
        Me.LM25.TextListHeight = 114
        Me.LM25.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.LM25.TextListValid = CybeVia.TextListValid.ValidTrue
        Me.LM25.Visible = False
        '
        'LM23
        '
        Me.LM23.BlockMasterType_CodeAllocate = CType(0, Long)
        Me.LM23.ListBinMC_CodeAllocate = CType(201, Long)
        Me.LM23.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.LM23.ListParameterGrpCode_CodeAllocate = CType(-1, Long)
        Me.LM23.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.LM23.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.LM23.Location = New System.Drawing.Point(990, 492)
        Me.LM23.Name = "LM23"
        Me.LM23.Size = New System.Drawing.Size(60, 22)
        Me.LM23.TabIndex = 15387
        Me.LM23.TextControl = "LM23"
        Me.LM23.TextGridListName = ""
        Me.LM23.TextListBefore = ""
        Me.LM23.TextListHeight = 114
        Me.LM23.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.LM23.TextListValid = CybeVia.TextListValid.ValidTrue
        Me.LM23.Visible = False
        '
        'LM21
        '
        Me.LM21.BlockMasterType_CodeAllocate = CType(0, Long)
        Me.LM21.ListBinMC_CodeAllocate = CType(201, Long)
        Me.LM21.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.LM21.ListParameterGrpCode_CodeAllocate = CType(-1, Long)
        Me.LM21.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.LM21.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.LM21.Location = New System.Drawing.Point(793, 492)
        Me.LM21.Name = "LM21"
        Me.LM21.Size = New System.Drawing.Size(60, 22)
        Me.LM21.TabIndex = 15386
        Me.LM21.TextControl = "LM21"
        Me.LM21.TextGridListName = ""
        Me.LM21.TextListBefore = ""
        Me.LM21.TextListHeight = 114
        Me.LM21.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.LM21.TextListValid = CybeVia.TextListValid.ValidTrue
        Me.LM21.Visible = False
        '
        'LM24
        '
        Me.LM24.BlockMasterType_CodeAllocate = CType(0, Long)
        Me.LM24.ListBinMC_CodeAllocate = CType(201, Long)
        Me.LM24.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.LM24.ListParameterGrpCode_CodeAllocate = CType(-1, Long)
        Me.LM24.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.LM24.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.LM24.Location = New System.Drawing.Point(924, 492)
        Me.LM24.Name = "LM24"
        Me.LM24.Size = New System.Drawing.Size(60, 22)
        Me.LM24.TabIndex = 15385
        Me.LM24.TextControl = "LM24"
        Me.LM24.TextGridListName = ""
        Me.LM24.TextListBefore = ""
        Me.LM24.TextListHeight = 114
        Me.LM24.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.LM24.TextListValid = CybeVia.TextListValid.ValidTrue
        Me.LM24.Visible = False
        '
        'LM22
        '
        Me.LM22.BlockMasterType_CodeAllocate = CType(0, Long)
        Me.LM22.ListBinMC_CodeAllocate = CType(201, Long)
        Me.LM22.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.LM22.ListParameterGrpCode_CodeAllocate = CType(-1, Long)
        Me.LM22.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.LM22.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.LM22.Location = New System.Drawing.Point(858, 492)
        Me.LM22.Name = "LM22"
        Me.LM22.Size = New System.Drawing.Size(60, 22)
        Me.LM22.TabIndex = 15384
        Me.LM22.TextControl = "LM22"
        Me.LM22.TextGridListName = ""
        Me.LM22.TextListBefore = ""
        Me.LM22.TextListHeight = 114
        Me.LM22.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.LM22.TextListValid = CybeVia.TextListValid.ValidTrue
        Me.LM22.Visible = False
        '
        'LM20
        '
        Me.LM20.BlockMasterType_CodeAllocate = CType(0, Long)
        Me.LM20.ListBinMC_CodeAllocate = CType(201, Long)
        Me.LM20.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.LM20.ListParameterGrpCode_CodeAllocate = CType(-1, Long)
        Me.LM20.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.LM20.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.LM20.Location = New System.Drawing.Point(1056, 464)
        Me.LM20.Name = "LM20"
        Me.LM20.Size = New System.Drawing.Size(60, 22)
        Me.LM20.TabIndex = 15383
        Me.LM20.TextControl = "LM20"
        Me.LM20.TextGridListName = ""
        Me.LM20.TextListBefore = ""
        Me.LM20.TextListHeight = 114
        Me.LM20.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.LM20.TextListValid = CybeVia.TextListValid.ValidTrue
        Me.LM20.Visible = False
        '
        'LM19
        '
        Me.LM19.BlockMasterType_CodeAllocate = CType(0, Long)
        Me.LM19.ListBinMC_CodeAllocate = CType(201, Long)
        Me.LM19.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.LM19.ListParameterGrpCode_CodeAllocate = CType(-1, Long)
        Me.LM19.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.LM19.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.LM19.Location = New System.Drawing.Point(990, 464)
        Me.LM19.Name = "LM19"
        Me.LM19.Size = New System.Drawing.Size(60, 22)
        Me.LM19.TabIndex = 15382
        Me.LM19.TextControl = "LM19"
        Me.LM19.TextGridListName = ""
        Me.LM19.TextListBefore = ""
        Me.LM19.TextListHeight = 114
        Me.LM19.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.LM19.TextListValid = CybeVia.TextListValid.ValidTrue
        Me.LM19.Visible = False
        '
        'LM18
        '
        Me.LM18.BlockMasterType_CodeAllocate = CType(0, Long)
        Me.LM18.ListBinMC_CodeAllocate = CType(201, Long)
        Me.LM18.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.LM18.ListParameterGrpCode_CodeAllocate = CType(-1, Long)
        Me.LM18.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.LM18.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.LM18.Location = New System.Drawing.Point(924, 464)
        Me.LM18.Name = "LM18"
        Me.LM18.Size = New System.Drawing.Size(60, 22)
        Me.LM18.TabIndex = 15381
        Me.LM18.TextControl = "LM18"
        Me.LM18.TextGridListName = ""
        Me.LM18.TextListBefore = ""
        Me.LM18.TextListHeight = 114
        Me.LM18.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.LM18.TextListValid = CybeVia.TextListValid.ValidTrue
        Me.LM18.Visible = False
        '
        'LM17
        '
        Me.LM17.BlockMasterType_CodeAllocate = CType(0, Long)
        Me.LM17.ListBinMC_CodeAllocate = CType(201, Long)
        Me.LM17.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.LM17.ListParameterGrpCode_CodeAllocate = CType(-1, Long)
        Me.LM17.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.LM17.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.LM17.Location = New System.Drawing.Point(858, 464)
        Me.LM17.Name = "LM17"
        Me.LM17.Size = New System.Drawing.Size(60, 22)
        Me.LM17.TabIndex = 15380
        Me.LM17.TextControl = "LM17"
        Me.LM17.TextGridListName = ""
        Me.LM17.TextListBefore = ""
        Me.LM17.TextListHeight = 114
        Me.LM17.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.LM17.TextListValid = CybeVia.TextListValid.ValidTrue
        Me.LM17.Visible = False
        '
        'LM16
        '
        Me.LM16.BlockMasterType_CodeAllocate = CType(0, Long)
        Me.LM16.ListBinMC_CodeAllocate = CType(201, Long)
        Me.LM16.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.LM16.ListParameterGrpCode_CodeAllocate = CType(-1, Long)
        Me.LM16.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.LM16.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.LM16.Location = New System.Drawing.Point(793, 464)
        Me.LM16.Name = "LM16"
        Me.LM16.Size = New System.Drawing.Size(60, 22)
        Me.LM16.TabIndex = 15379
        Me.LM16.TextControl = "LM16"
        Me.LM16.TextGridListName = ""
        Me.LM16.TextListBefore = ""
        Me.LM16.TextListHeight = 114
        Me.LM16.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.LM16.TextListValid = CybeVia.TextListValid.ValidTrue
        Me.LM16.Visible = False
        '
        'LM15
        '
        Me.LM15.BlockMasterType_CodeAllocate = CType(0, Long)
        Me.LM15.ListBinMC_CodeAllocate = CType(201, Long)
        Me.LM15.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.LM15.ListParameterGrpCode_CodeAllocate = CType(-1, Long)
        Me.LM15.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.LM15.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.LM15.Location = New System.Drawing.Point(1056, 436)
        Me.LM15.Name = "LM15"
        Me.LM15.Size = New System.Drawing.Size(60, 22)
        Me.LM15.TabIndex = 15378
        Me.LM15.TextControl = "LM15"
        Me.LM15.TextGridListName = ""
        Me.LM15.TextListBefore = ""
        Me.LM15.TextListHeight = 114
        Me.LM15.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.LM15.TextListValid = CybeVia.TextListValid.ValidTrue
        Me.LM15.Visible = False
        '
        'LM14
        '
        Me.LM14.BlockMasterType_CodeAllocate = CType(0, Long)
        Me.LM14.ListBinMC_CodeAllocate = CType(201, Long)
        Me.LM14.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.LM14.ListParameterGrpCode_CodeAllocate = CType(-1, Long)
        Me.LM14.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.LM14.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.LM14.Location = New System.Drawing.Point(990, 436)
        Me.LM14.Name = "LM14"
        Me.LM14.Size = New System.Drawing.Size(60, 22)
        Me.LM14.TabIndex = 15377
        Me.LM14.TextControl = "LM14"
        Me.LM14.TextGridListName = ""
        Me.LM14.TextListBefore = ""
        Me.LM14.TextListHeight = 114
        Me.LM14.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.LM14.TextListValid = CybeVia.TextListValid.ValidTrue
        Me.LM14.Visible = False
        '
        'LM13
        '
        Me.LM13.BlockMasterType_CodeAllocate = CType(0, Long)
        Me.LM13.ListBinMC_CodeAllocate = CType(201, Long)
        Me.LM13.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.LM13.ListParameterGrpCode_CodeAllocate = CType(-1, Long)
        Me.LM13.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.LM13.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.LM13.Location = New System.Drawing.Point(924, 436)
        Me.LM13.Name = "LM13"
        Me.LM13.Size = New System.Drawing.Size(60, 22)
        Me.LM13.TabIndex = 15376
        Me.LM13.TextControl = "LM13"
        Me.LM13.TextGridListName = ""
        Me.LM13.TextListBefore = ""
        Me.LM13.TextListHeight = 114
        Me.LM13.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.LM13.TextListValid = CybeVia.TextListValid.ValidTrue
        Me.LM13.Visible = False
        '
        'LM12
        '
        Me.LM12.BlockMasterType_CodeAllocate = CType(0, Long)
        Me.LM12.ListBinMC_CodeAllocate = CType(201, Long)
        Me.LM12.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.LM12.ListParameterGrpCode_CodeAllocate = CType(-1, Long)
        Me.LM12.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.LM12.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.LM12.Location = New System.Drawing.Point(858, 436)
        Me.LM12.Name = "LM12"
        Me.LM12.Size = New System.Drawing.Size(60, 22)
        Me.LM12.TabIndex = 15375
        Me.LM12.TextControl = "LM12"
        Me.LM12.TextGridListName = ""
        Me.LM12.TextListBefore = ""
        Me.LM12.TextListHeight = 114
        Me.LM12.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.LM12.TextListValid = CybeVia.TextListValid.ValidTrue
        Me.LM12.Visible = False
        '
        'LM11
        '
        Me.LM11.BlockMasterType_CodeAllocate = CType(0, Long)
        Me.LM11.ListBinMC_CodeAllocate = CType(201, Long)
        Me.LM11.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.LM11.ListParameterGrpCode_CodeAllocate = CType(-1, Long)
        Me.LM11.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.LM11.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.LM11.Location = New System.Drawing.Point(793, 436)
        Me.LM11.Name = "LM11"
        Me.LM11.Size = New System.Drawing.Size(60, 22)
        Me.LM11.TabIndex = 15374
        Me.LM11.TextControl = "LM11"
        Me.LM11.TextGridListName = ""
        Me.LM11.TextListBefore = ""
        Me.LM11.TextListHeight = 114
        Me.LM11.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.LM11.TextListValid = CybeVia.TextListValid.ValidTrue
        Me.LM11.Visible = False
        '
        'LM10
        '
        Me.LM10.BlockMasterType_CodeAllocate = CType(0, Long)
        Me.LM10.ListBinMC_CodeAllocate = CType(201, Long)
        Me.LM10.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.LM10.ListParameterGrpCode_CodeAllocate = CType(-1, Long)
        Me.LM10.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.LM10.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.LM10.Location = New System.Drawing.Point(1056, 408)
        Me.LM10.Name = "LM10"
        Me.LM10.Size = New System.Drawing.Size(60, 22)
        Me.LM10.TabIndex = 15373
        Me.LM10.TextControl = "LM10"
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
        Me.LM9.Location = New System.Drawing.Point(990, 408)
        Me.LM9.Name = "LM9"
        Me.LM9.Size = New System.Drawing.Size(60, 22)
        Me.LM9.TabIndex = 15372
        Me.LM9.TextControl = "LM9"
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
        Me.LM8.Location = New System.Drawing.Point(924, 408)
        Me.LM8.Name = "LM8"
        Me.LM8.Size = New System.Drawing.Size(60, 22)
        Me.LM8.TabIndex = 15371
        Me.LM8.TextControl = "LM8"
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
        Me.LM7.Location = New System.Drawing.Point(858, 408)
        Me.LM7.Name = "LM7"
        Me.LM7.Size = New System.Drawing.Size(60, 22)
        Me.LM7.TabIndex = 15370
        Me.LM7.TextControl = "LM7"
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
        Me.LM6.Location = New System.Drawing.Point(793, 408)
        Me.LM6.Name = "LM6"
        Me.LM6.Size = New System.Drawing.Size(60, 22)
        Me.LM6.TabIndex = 15369
        Me.LM6.TextControl = "LM6"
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
        Me.LM5.Location = New System.Drawing.Point(1056, 380)
        Me.LM5.Name = "LM5"
        Me.LM5.Size = New System.Drawing.Size(60, 22)
        Me.LM5.TabIndex = 15368
        Me.LM5.TextControl = "LM5"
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
        Me.LM4.Location = New System.Drawing.Point(990, 380)
        Me.LM4.Name = "LM4"
        Me.LM4.Size = New System.Drawing.Size(60, 22)
        Me.LM4.TabIndex = 15367
        Me.LM4.TextControl = "LM4"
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
        Me.LM3.Location = New System.Drawing.Point(924, 380)
        Me.LM3.Name = "LM3"
        Me.LM3.Size = New System.Drawing.Size(60, 22)
        Me.LM3.TabIndex = 15366
        Me.LM3.TextControl = "LM3"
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
        Me.LM2.Location = New System.Drawing.Point(858, 380)
        Me.LM2.Name = "LM2"
        Me.LM2.Size = New System.Drawing.Size(60, 22)
        Me.LM2.TabIndex = 15365
        Me.LM2.TextControl = "LM2"
        Me.LM2.TextGridListName = ""
        Me.LM2.TextListBefore = ""
        Me.LM2.TextListHeight = 114
        Me.LM2.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.LM2.TextListValid = CybeVia.TextListValid.ValidTrue
        Me.LM2.Visible = False
        '
        'LM1
        '
        Me.LM1.BlockMasterType_CodeAllocate = CType(0, Long)
        Me.LM1.ListBinMC_CodeAllocate = CType(201, Long)
        Me.LM1.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.LM1.ListParameterGrpCode_CodeAllocate = CType(-1, Long)
        Me.LM1.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.LM1.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.LM1.Location = New System.Drawing.Point(793, 380)
        Me.LM1.Name = "LM1"
        Me.LM1.Size = New System.Drawing.Size(60, 22)
        Me.LM1.TabIndex = 15364
        Me.LM1.TextControl = "LM1"
        Me.LM1.TextGridListName = ""
        Me.LM1.TextListBefore = ""
        Me.LM1.TextListHeight = 114
        Me.LM1.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.LM1.TextListValid = CybeVia.TextListValid.ValidTrue
        Me.LM1.Visible = False
        '
        'KpGroup1
        '
        Me.KpGroup1.Location = New System.Drawing.Point(1, 26)
        Me.KpGroup1.Name = "KpGroup1"
        Me.KpGroup1.Size = New System.Drawing.Size(621, 332)
        Me.KpGroup1.TabIndex = 15334
        Me.KpGroup1.TextControl = ""
        '
        'KpBackScreen1
        '
        Me.KpBackScreen1.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(210, Byte), Integer))
        Me.KpBackScreen1.Location = New System.Drawing.Point(0, 0)
        Me.KpBackScreen1.Name = "KpBackScreen1"
        Me.KpBackScreen1.Size = New System.Drawing.Size(1280, 658)
        Me.KpBackScreen1.TabIndex = 15333
        Me.KpBackScreen1.TabStop = False
        '
        'FrmBulkPrintFilter
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1161, 720)
        Me.Controls.Add(Me.CmdEmail)
        Me.Controls.Add(Me.CmdRALBETO)
        Me.Controls.Add(Me.CmdExport)
        Me.Controls.Add(Me.LB30)
        Me.Controls.Add(Me.LB40)
        Me.Controls.Add(Me.LB39)
        Me.Controls.Add(Me.LB38)
        Me.Controls.Add(Me.LB37)
        Me.Controls.Add(Me.LB36)
        Me.Controls.Add(Me.LB35)
        Me.Controls.Add(Me.LB34)
        Me.Controls.Add(Me.LB33)
        Me.Controls.Add(Me.LB32)
        Me.Controls.Add(Me.LB31)
        Me.Controls.Add(Me.LB29)
        Me.Controls.Add(Me.LB28)
        Me.Controls.Add(Me.LB27)
        Me.Controls.Add(Me.LB26)
        Me.Controls.Add(Me.LM40)
        Me.Controls.Add(Me.LM39)
        Me.Controls.Add(Me.LM38)
        Me.Controls.Add(Me.LM37)
        Me.Controls.Add(Me.LM36)
        Me.Controls.Add(Me.LM35)
        Me.Controls.Add(Me.LM34)
        Me.Controls.Add(Me.LM33)
        Me.Controls.Add(Me.LM32)
        Me.Controls.Add(Me.LM31)
        Me.Controls.Add(Me.LM30)
        Me.Controls.Add(Me.LM29)
        Me.Controls.Add(Me.LM28)
        Me.Controls.Add(Me.LM27)
        Me.Controls.Add(Me.LM26)
        Me.Controls.Add(Me.LD40)
        Me.Controls.Add(Me.LD39)
        Me.Controls.Add(Me.LD38)
        Me.Controls.Add(Me.LD37)
        Me.Controls.Add(Me.LD36)
        Me.Controls.Add(Me.LD35)
        Me.Controls.Add(Me.LD34)
        Me.Controls.Add(Me.LD33)
        Me.Controls.Add(Me.LD32)
        Me.Controls.Add(Me.LD31)
        Me.Controls.Add(Me.LD30)
        Me.Controls.Add(Me.LD29)
        Me.Controls.Add(Me.LD28)
        Me.Controls.Add(Me.LD27)
        Me.Controls.Add(Me.LD26)
        Me.Controls.Add(Me.OT38)
        Me.Controls.Add(Me.OT39)
        Me.Controls.Add(Me.OT40)
        Me.Controls.Add(Me.OT36)
        Me.Controls.Add(Me.OT37)
        Me.Controls.Add(Me.OT33)
        Me.Controls.Add(Me.OT34)
        Me.Controls.Add(Me.OT35)
        Me.Controls.Add(Me.OT27)
        Me.Controls.Add(Me.OT28)
        Me.Controls.Add(Me.OT29)
        Me.Controls.Add(Me.OT30)
        Me.Controls.Add(Me.OT31)
        Me.Controls.Add(Me.OT32)
        Me.Controls.Add(Me.OT26)
        Me.Controls.Add(Me.CmdPreview)
        Me.Controls.Add(Me.OT23)
        Me.Controls.Add(Me.OT24)
        Me.Controls.Add(Me.OT25)
        Me.Controls.Add(Me.OT21)
        Me.Controls.Add(Me.OT22)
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
        Me.Controls.Add(Me.LD25)
        Me.Controls.Add(Me.LD23)
        Me.Controls.Add(Me.LD21)
        Me.Controls.Add(Me.LD24)
        Me.Controls.Add(Me.LD22)
        Me.Controls.Add(Me.LD20)
        Me.Controls.Add(Me.LD19)
        Me.Controls.Add(Me.LD18)
        Me.Controls.Add(Me.LD17)
        Me.Controls.Add(Me.LD16)
        Me.Controls.Add(Me.LD15)
        Me.Controls.Add(Me.LD14)
        Me.Controls.Add(Me.LD13)
        Me.Controls.Add(Me.LD12)
        Me.Controls.Add(Me.LD11)
        Me.Controls.Add(Me.LD10)
        Me.Controls.Add(Me.LD9)
        Me.Controls.Add(Me.LD8)
        Me.Controls.Add(Me.LD7)
        Me.Controls.Add(Me.LD6)
        Me.Controls.Add(Me.LD5)
        Me.Controls.Add(Me.LD4)
        Me.Controls.Add(Me.LD3)
        Me.Controls.Add(Me.LD2)
        Me.Controls.Add(Me.LD1)
        Me.Controls.Add(Me.LM25)
        Me.Controls.Add(Me.LM23)
        Me.Controls.Add(Me.LM21)
        Me.Controls.Add(Me.LM24)
        Me.Controls.Add(Me.LM22)
        Me.Controls.Add(Me.LM20)
        Me.Controls.Add(Me.LM19)
        Me.Controls.Add(Me.LM18)
        Me.Controls.Add(Me.LM17)
        Me.Controls.Add(Me.LM16)
        Me.Controls.Add(Me.LM15)
        Me.Controls.Add(Me.LM14)
        Me.Controls.Add(Me.LM13)
        Me.Controls.Add(Me.LM12)
        Me.Controls.Add(Me.LM11)
        Me.Controls.Add(Me.LM10)
        Me.Controls.Add(Me.LM9)
        Me.Controls.Add(Me.LM8)
        Me.Controls.Add(Me.LM7)
        Me.Controls.Add(Me.LM6)
        Me.Controls.Add(Me.LM5)
        Me.Controls.Add(Me.LM4)
        Me.Controls.Add(Me.LM3)
        Me.Controls.Add(Me.LM2)
        Me.Controls.Add(Me.LM1)
        Me.Controls.Add(Me.LB25)
        Me.Controls.Add(Me.LB24)
        Me.Controls.Add(Me.LB23)
        Me.Controls.Add(Me.LB22)
        Me.Controls.Add(Me.LB21)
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
        Me.Controls.Add(Me.ListBox2)
        Me.Controls.Add(Me.ListBox1)
        Me.Controls.Add(Me.cmdPrint)
        Me.Controls.Add(Me.cmdQuit)
        Me.Controls.Add(Me.KpGroup1)
        Me.Controls.Add(Me.KpBackScreen1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.KeyPreview = True
        Me.Name = "FrmBulkPrintFilter"
        Me.ShowInTaskbar = False
        Me.Text = "FrmBulkPrintFilter"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
