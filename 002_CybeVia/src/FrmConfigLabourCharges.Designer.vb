Partial Class FrmConfigLabourCharges
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmConfigLabourCharges))
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.Tab1List = New System.Windows.Forms.ListView()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.lblLastSave1 = New System.Windows.Forms.Label()
        Me.cmdTab1Down = New System.Windows.Forms.Button()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.lblMainPrice1 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.lblLastSave2 = New System.Windows.Forms.Label()
        Me.cmdTab2Down = New System.Windows.Forms.Button()
        Me.Button12 = New System.Windows.Forms.Button()
        Me.Button13 = New System.Windows.Forms.Button()
        Me.lblMainPrice2 = New System.Windows.Forms.Label()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.Label37 = New System.Windows.Forms.Label()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.cmdTab3Down = New System.Windows.Forms.Button()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.TabPage4 = New System.Windows.Forms.TabPage()
        Me.Label38 = New System.Windows.Forms.Label()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.cmdTab4Down = New System.Windows.Forms.Button()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.TabPage5 = New System.Windows.Forms.TabPage()
        Me.Label39 = New System.Windows.Forms.Label()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.cmdTab5Down = New System.Windows.Forms.Button()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.TabPage6 = New System.Windows.Forms.TabPage()
        Me.Label40 = New System.Windows.Forms.Label()
        Me.Label36 = New System.Windows.Forms.Label()
        Me.cmdTab6Down = New System.Windows.Forms.Button()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.cmdQuit = New System.Windows.Forms.Button()
        Me.txtTab1Date = New CybeVia.KPTextBox()
        Me.txtTab1Process = New CybeVia.KPListBox()
        Me.txtTab1Worker = New CybeVia.KPListBox()
        Me.txtTab1Item = New CybeVia.KPListBox()
        Me.txtTab1Price = New CybeVia.KPTextBox()
        Me.txtTab1ApplicableOn = New CybeVia.KPListDefault()
        Me.txtTab2Date = New CybeVia.KPTextBox()
        Me.txtTab2Process = New CybeVia.KPListBox()
        Me.txtTab2Worker = New CybeVia.KPListBox()
        Me.txtTab2ItemGrp = New CybeVia.KPListBox()
        Me.txtTab2Price = New CybeVia.KPTextBox()
        Me.txtTab2ApplicableOn = New CybeVia.KPListDefault()
        Me.txtTab3Date = New CybeVia.KPTextBox()
        Me.txtTab3Item = New CybeVia.KPListBox()
        Me.txtTab3Process = New CybeVia.KPListBox()
        Me.txtTab3Price = New CybeVia.KPTextBox()
        Me.txtTab3ApplicableOn = New CybeVia.KPListDefault()
        Me.txtTab4Date = New CybeVia.KPTextBox()
        Me.txtTab4ItemGrp = New CybeVia.KPListBox()
        Me.txtTab4Process = New CybeVia.KPListBox()
        Me.txtTab4Price = New CybeVia.KPTextBox()
        Me.txtTab4ApplicableOn = New CybeVia.KPListDefault()
        Me.txtTab5Date = New CybeVia.KPTextBox()
        Me.txtTab5Worker = New CybeVia.KPListBox()
        Me.txtTab5Process = New CybeVia.KPListBox()
        Me.txtTab5Price = New CybeVia.KPTextBox()
        Me.txtTab6Date = New CybeVia.KPTextBox()
        Me.txtTab6WorkerGrp = New CybeVia.KPListBox()
        Me.txtTab6Process = New CybeVia.KPListBox()
        Me.txtTab6Price = New CybeVia.KPTextBox()
        Me.KpBackScreen1 = New CybeVia.KPBackScreen()
        Me.Tab2List = New System.Windows.Forms.ListView()
        Me.Tab3List = New System.Windows.Forms.ListView()
        Me.Tab4List = New System.Windows.Forms.ListView()
        Me.Tab5List = New System.Windows.Forms.ListView()
        Me.Tab6List = New System.Windows.Forms.ListView()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        Me.TabPage4.SuspendLayout()
        Me.TabPage5.SuspendLayout()
        Me.TabPage6.SuspendLayout()
        Me.SuspendLayout()
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.TabPage3)
        Me.TabControl1.Controls.Add(Me.TabPage4)
        Me.TabControl1.Controls.Add(Me.TabPage5)
        Me.TabControl1.Controls.Add(Me.TabPage6)
        Me.TabControl1.Location = New System.Drawing.Point(0, 24)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(1135, 567)
        Me.TabControl1.TabIndex = 15202
        Me.TabControl1.TabStop = False
        '
        'TabPage1
        '
        Me.TabPage1.BackColor = System.Drawing.SystemColors.ControlLight
        Me.TabPage1.Controls.Add(Me.txtTab1Date)
        Me.TabPage1.Controls.Add(Me.txtTab1Process)
        Me.TabPage1.Controls.Add(Me.txtTab1Worker)
        Me.TabPage1.Controls.Add(Me.txtTab1Item)
        Me.TabPage1.Controls.Add(Me.txtTab1Price)
        Me.TabPage1.Controls.Add(Me.txtTab1ApplicableOn)
        Me.TabPage1.Controls.Add(Me.Tab1List)
        Me.TabPage1.Controls.Add(Me.Label31)
        Me.TabPage1.Controls.Add(Me.Label8)
        Me.TabPage1.Controls.Add(Me.Label3)
        Me.TabPage1.Controls.Add(Me.lblLastSave1)
        Me.TabPage1.Controls.Add(Me.cmdTab1Down)
        Me.TabPage1.Controls.Add(Me.Label30)
        Me.TabPage1.Controls.Add(Me.Button2)
        Me.TabPage1.Controls.Add(Me.lblMainPrice1)
        Me.TabPage1.Controls.Add(Me.Label7)
        Me.TabPage1.Controls.Add(Me.Label6)
        Me.TabPage1.Controls.Add(Me.Label2)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(1127, 541)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Worker Wise/ Item Wise / Process Wise"
        '
        'Tab1List
        '
        Me.Tab1List.BackColor = System.Drawing.Color.White
        Me.Tab1List.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Tab1List.Font = New System.Drawing.Font("Verdana", 12.0!)
        Me.Tab1List.ForeColor = System.Drawing.Color.Black
        Me.Tab1List.FullRowSelect = True
        Me.Tab1List.GridLines = True
        Me.Tab1List.Location = New System.Drawing.Point(8, 113)
        Me.Tab1List.Name = "Tab1List"
        Me.Tab1List.Size = New System.Drawing.Size(1105, 371)
        Me.Tab1List.TabIndex = 15398
        Me.Tab1List.UseCompatibleStateImageBehavior = False
        Me.Tab1List.View = System.Windows.Forms.View.Details
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label31.ForeColor = System.Drawing.Color.Fuchsia
        Me.Label31.Location = New System.Drawing.Point(12, 77)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(16, 16)
        Me.Label31.TabIndex = 15397
        Me.Label31.Text = "--"
        '
        'Label8
        '
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(140, 46)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(247, 16)
        Me.Label8.TabIndex = 15396
        Me.Label8.Text = "--"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(411, 43)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(93, 16)
        Me.Label3.TabIndex = 15395
        Me.Label3.Text = "Applicable On"
        '
        'lblLastSave1
        '
        Me.lblLastSave1.AutoSize = True
        Me.lblLastSave1.BackColor = System.Drawing.Color.Transparent
        Me.lblLastSave1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLastSave1.ForeColor = System.Drawing.Color.Magenta
        Me.lblLastSave1.Location = New System.Drawing.Point(9, 496)
        Me.lblLastSave1.Name = "lblLastSave1"
        Me.lblLastSave1.Size = New System.Drawing.Size(76, 16)
        Me.lblLastSave1.TabIndex = 15392
        Me.lblLastSave1.Text = "(Last Save)"
        Me.lblLastSave1.Visible = False
        '
        'cmdTab1Down
        '
        Me.cmdTab1Down.Image = CType(resources.GetObject("cmdTab1Down.Image"), System.Drawing.Image)
        Me.cmdTab1Down.Location = New System.Drawing.Point(1066, 43)
        Me.cmdTab1Down.Name = "cmdTab1Down"
        Me.cmdTab1Down.Size = New System.Drawing.Size(44, 50)
        Me.cmdTab1Down.TabIndex = 6
        Me.cmdTab1Down.UseVisualStyleBackColor = True
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label30.Location = New System.Drawing.Point(144, 18)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(58, 16)
        Me.Label30.TabIndex = 15277
        Me.Label30.Text = "Process"
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(1017, 493)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(93, 23)
        Me.Button2.TabIndex = 16
        Me.Button2.Text = "Next =>>"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'lblMainPrice1
        '
        Me.lblMainPrice1.AutoSize = True
        Me.lblMainPrice1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMainPrice1.Location = New System.Drawing.Point(8, 46)
        Me.lblMainPrice1.Name = "lblMainPrice1"
        Me.lblMainPrice1.Size = New System.Drawing.Size(39, 16)
        Me.lblMainPrice1.TabIndex = 15265
        Me.lblMainPrice1.Text = "Price"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(9, 18)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(37, 16)
        Me.Label7.TabIndex = 15261
        Me.Label7.Text = "Date"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(794, 18)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(40, 16)
        Me.Label6.TabIndex = 15259
        Me.Label6.Text = "Items"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(464, 18)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(52, 16)
        Me.Label2.TabIndex = 15239
        Me.Label2.Text = "Worker"
        '
        'TabPage2
        '
        Me.TabPage2.BackColor = System.Drawing.SystemColors.ControlLight
        Me.TabPage2.Controls.Add(Me.txtTab2Date)
        Me.TabPage2.Controls.Add(Me.txtTab2Process)
        Me.TabPage2.Controls.Add(Me.txtTab2Worker)
        Me.TabPage2.Controls.Add(Me.txtTab2ItemGrp)
        Me.TabPage2.Controls.Add(Me.txtTab2Price)
        Me.TabPage2.Controls.Add(Me.txtTab2ApplicableOn)
        Me.TabPage2.Controls.Add(Me.Tab2List)
        Me.TabPage2.Controls.Add(Me.Label32)
        Me.TabPage2.Controls.Add(Me.Label5)
        Me.TabPage2.Controls.Add(Me.Label4)
        Me.TabPage2.Controls.Add(Me.lblLastSave2)
        Me.TabPage2.Controls.Add(Me.cmdTab2Down)
        Me.TabPage2.Controls.Add(Me.Button12)
        Me.TabPage2.Controls.Add(Me.Button13)
        Me.TabPage2.Controls.Add(Me.lblMainPrice2)
        Me.TabPage2.Controls.Add(Me.Label27)
        Me.TabPage2.Controls.Add(Me.Label28)
        Me.TabPage2.Controls.Add(Me.Label1)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(1127, 541)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Worker Wise/ Item Grp Wise / Process Wise"
        '
        'Label32
        '
        Me.Label32.AutoSize = True
        Me.Label32.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label32.ForeColor = System.Drawing.Color.Fuchsia
        Me.Label32.Location = New System.Drawing.Point(14, 79)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(16, 16)
        Me.Label32.TabIndex = 15398
        Me.Label32.Text = "--"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(149, 45)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(93, 16)
        Me.Label5.TabIndex = 15397
        Me.Label5.Text = "Applicable On"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(144, 18)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(58, 16)
        Me.Label4.TabIndex = 15394
        Me.Label4.Text = "Process"
        '
        'lblLastSave2
        '
        Me.lblLastSave2.AutoSize = True
        Me.lblLastSave2.BackColor = System.Drawing.Color.Transparent
        Me.lblLastSave2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLastSave2.ForeColor = System.Drawing.Color.Magenta
        Me.lblLastSave2.Location = New System.Drawing.Point(8, 481)
        Me.lblLastSave2.Name = "lblLastSave2"
        Me.lblLastSave2.Size = New System.Drawing.Size(76, 16)
        Me.lblLastSave2.TabIndex = 15392
        Me.lblLastSave2.Text = "(Last Save)"
        Me.lblLastSave2.Visible = False
        '
        'cmdTab2Down
        '
        Me.cmdTab2Down.Image = CType(resources.GetObject("cmdTab2Down.Image"), System.Drawing.Image)
        Me.cmdTab2Down.Location = New System.Drawing.Point(1071, 45)
        Me.cmdTab2Down.Name = "cmdTab2Down"
        Me.cmdTab2Down.Size = New System.Drawing.Size(44, 50)
        Me.cmdTab2Down.TabIndex = 6
        Me.cmdTab2Down.UseVisualStyleBackColor = True
        '
        'Button12
        '
        Me.Button12.Location = New System.Drawing.Point(9, 512)
        Me.Button12.Name = "Button12"
        Me.Button12.Size = New System.Drawing.Size(93, 23)
        Me.Button12.TabIndex = 15311
        Me.Button12.Text = "<<= Back"
        Me.Button12.UseVisualStyleBackColor = True
        '
        'Button13
        '
        Me.Button13.Location = New System.Drawing.Point(963, 512)
        Me.Button13.Name = "Button13"
        Me.Button13.Size = New System.Drawing.Size(93, 23)
        Me.Button13.TabIndex = 8
        Me.Button13.Text = "Next =>>"
        Me.Button13.UseVisualStyleBackColor = True
        '
        'lblMainPrice2
        '
        Me.lblMainPrice2.AutoSize = True
        Me.lblMainPrice2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMainPrice2.Location = New System.Drawing.Point(7, 45)
        Me.lblMainPrice2.Name = "lblMainPrice2"
        Me.lblMainPrice2.Size = New System.Drawing.Size(39, 16)
        Me.lblMainPrice2.TabIndex = 15297
        Me.lblMainPrice2.Text = "Price"
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label27.Location = New System.Drawing.Point(9, 18)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(37, 16)
        Me.Label27.TabIndex = 15293
        Me.Label27.Text = "Date"
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label28.Location = New System.Drawing.Point(793, 18)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(73, 16)
        Me.Label28.TabIndex = 15291
        Me.Label28.Text = "Item Group"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(464, 18)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(52, 16)
        Me.Label1.TabIndex = 15241
        Me.Label1.Text = "Worker"
        '
        'TabPage3
        '
        Me.TabPage3.BackColor = System.Drawing.SystemColors.ControlLight
        Me.TabPage3.Controls.Add(Me.txtTab3Date)
        Me.TabPage3.Controls.Add(Me.txtTab3Item)
        Me.TabPage3.Controls.Add(Me.txtTab3Process)
        Me.TabPage3.Controls.Add(Me.txtTab3Price)
        Me.TabPage3.Controls.Add(Me.txtTab3ApplicableOn)
        Me.TabPage3.Controls.Add(Me.Tab3List)
        Me.TabPage3.Controls.Add(Me.Label37)
        Me.TabPage3.Controls.Add(Me.Label33)
        Me.TabPage3.Controls.Add(Me.Label13)
        Me.TabPage3.Controls.Add(Me.Label14)
        Me.TabPage3.Controls.Add(Me.cmdTab3Down)
        Me.TabPage3.Controls.Add(Me.Label15)
        Me.TabPage3.Controls.Add(Me.Label16)
        Me.TabPage3.Controls.Add(Me.Label17)
        Me.TabPage3.Controls.Add(Me.Label9)
        Me.TabPage3.Location = New System.Drawing.Point(4, 22)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Size = New System.Drawing.Size(1127, 541)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "Item Wise / Process Wise"
        '
        'Label37
        '
        Me.Label37.AutoSize = True
        Me.Label37.BackColor = System.Drawing.Color.Transparent
        Me.Label37.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label37.ForeColor = System.Drawing.Color.Magenta
        Me.Label37.Location = New System.Drawing.Point(14, 485)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(76, 16)
        Me.Label37.TabIndex = 15409
        Me.Label37.Text = "(Last Save)"
        Me.Label37.Visible = False
        '
        'Label33
        '
        Me.Label33.AutoSize = True
        Me.Label33.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label33.ForeColor = System.Drawing.Color.Fuchsia
        Me.Label33.Location = New System.Drawing.Point(14, 69)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(16, 16)
        Me.Label33.TabIndex = 15408
        Me.Label33.Text = "--"
        '
        'Label13
        '
        Me.Label13.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.Location = New System.Drawing.Point(141, 47)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(247, 16)
        Me.Label13.TabIndex = 15407
        Me.Label13.Text = "--"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.Location = New System.Drawing.Point(415, 46)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(93, 16)
        Me.Label14.TabIndex = 15406
        Me.Label14.Text = "Applicable On"
        '
        'cmdTab3Down
        '
        Me.cmdTab3Down.Image = CType(resources.GetObject("cmdTab3Down.Image"), System.Drawing.Image)
        Me.cmdTab3Down.Location = New System.Drawing.Point(820, 15)
        Me.cmdTab3Down.Name = "cmdTab3Down"
        Me.cmdTab3Down.Size = New System.Drawing.Size(44, 50)
        Me.cmdTab3Down.TabIndex = 5
        Me.cmdTab3Down.UseVisualStyleBackColor = True
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.Location = New System.Drawing.Point(453, 18)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(58, 16)
        Me.Label15.TabIndex = 15405
        Me.Label15.Text = "Process"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.Location = New System.Drawing.Point(8, 47)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(39, 16)
        Me.Label16.TabIndex = 15404
        Me.Label16.Text = "Price"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label17.Location = New System.Drawing.Point(141, 18)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(40, 16)
        Me.Label17.TabIndex = 15403
        Me.Label17.Text = "Items"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(8, 17)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(37, 16)
        Me.Label9.TabIndex = 15263
        Me.Label9.Text = "Date"
        '
        'TabPage4
        '
        Me.TabPage4.BackColor = System.Drawing.SystemColors.ControlLight
        Me.TabPage4.Controls.Add(Me.txtTab4Date)
        Me.TabPage4.Controls.Add(Me.txtTab4ItemGrp)
        Me.TabPage4.Controls.Add(Me.txtTab4Process)
        Me.TabPage4.Controls.Add(Me.txtTab4Price)
        Me.TabPage4.Controls.Add(Me.txtTab4ApplicableOn)
        Me.TabPage4.Controls.Add(Me.Tab4List)
        Me.TabPage4.Controls.Add(Me.Label38)
        Me.TabPage4.Controls.Add(Me.Label34)
        Me.TabPage4.Controls.Add(Me.Label18)
        Me.TabPage4.Controls.Add(Me.Label19)
        Me.TabPage4.Controls.Add(Me.cmdTab4Down)
        Me.TabPage4.Controls.Add(Me.Label20)
        Me.TabPage4.Controls.Add(Me.Label21)
        Me.TabPage4.Controls.Add(Me.Label10)
        Me.TabPage4.Location = New System.Drawing.Point(4, 22)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Size = New System.Drawing.Size(1127, 541)
        Me.TabPage4.TabIndex = 3
        Me.TabPage4.Text = "Item Group Wise / Process Wise"
        '
        'Label38
        '
        Me.Label38.AutoSize = True
        Me.Label38.BackColor = System.Drawing.Color.Transparent
        Me.Label38.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label38.ForeColor = System.Drawing.Color.Magenta
        Me.Label38.Location = New System.Drawing.Point(11, 481)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(76, 16)
        Me.Label38.TabIndex = 15410
        Me.Label38.Text = "(Last Save)"
        Me.Label38.Visible = False
        '
        'Label34
        '
        Me.Label34.AutoSize = True
        Me.Label34.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label34.ForeColor = System.Drawing.Color.Fuchsia
        Me.Label34.Location = New System.Drawing.Point(11, 67)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(16, 16)
        Me.Label34.TabIndex = 15408
        Me.Label34.Text = "--"
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label18.Location = New System.Drawing.Point(147, 45)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(93, 16)
        Me.Label18.TabIndex = 15407
        Me.Label18.Text = "Applicable On"
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label19.Location = New System.Drawing.Point(486, 18)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(58, 16)
        Me.Label19.TabIndex = 15406
        Me.Label19.Text = "Process"
        '
        'cmdTab4Down
        '
        Me.cmdTab4Down.Image = CType(resources.GetObject("cmdTab4Down.Image"), System.Drawing.Image)
        Me.cmdTab4Down.Location = New System.Drawing.Point(891, 11)
        Me.cmdTab4Down.Name = "cmdTab4Down"
        Me.cmdTab4Down.Size = New System.Drawing.Size(44, 50)
        Me.cmdTab4Down.TabIndex = 5
        Me.cmdTab4Down.UseVisualStyleBackColor = True
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label20.Location = New System.Drawing.Point(5, 45)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(39, 16)
        Me.Label20.TabIndex = 15405
        Me.Label20.Text = "Price"
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label21.Location = New System.Drawing.Point(141, 18)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(73, 16)
        Me.Label21.TabIndex = 15404
        Me.Label21.Text = "Item Group"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(8, 20)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(37, 16)
        Me.Label10.TabIndex = 15263
        Me.Label10.Text = "Date"
        '
        'TabPage5
        '
        Me.TabPage5.BackColor = System.Drawing.SystemColors.ControlLight
        Me.TabPage5.Controls.Add(Me.txtTab5Date)
        Me.TabPage5.Controls.Add(Me.txtTab5Worker)
        Me.TabPage5.Controls.Add(Me.txtTab5Process)
        Me.TabPage5.Controls.Add(Me.txtTab5Price)
        Me.TabPage5.Controls.Add(Me.Tab5List)
        Me.TabPage5.Controls.Add(Me.Label39)
        Me.TabPage5.Controls.Add(Me.Label35)
        Me.TabPage5.Controls.Add(Me.cmdTab5Down)
        Me.TabPage5.Controls.Add(Me.Label22)
        Me.TabPage5.Controls.Add(Me.Label23)
        Me.TabPage5.Controls.Add(Me.Label24)
        Me.TabPage5.Controls.Add(Me.Label11)
        Me.TabPage5.Location = New System.Drawing.Point(4, 22)
        Me.TabPage5.Name = "TabPage5"
        Me.TabPage5.Size = New System.Drawing.Size(1127, 541)
        Me.TabPage5.TabIndex = 4
        Me.TabPage5.Text = "Worker Wise / Process Wise"
        '
        'Label39
        '
        Me.Label39.AutoSize = True
        Me.Label39.BackColor = System.Drawing.Color.Transparent
        Me.Label39.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label39.ForeColor = System.Drawing.Color.Magenta
        Me.Label39.Location = New System.Drawing.Point(11, 473)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(76, 16)
        Me.Label39.TabIndex = 15411
        Me.Label39.Text = "(Last Save)"
        Me.Label39.Visible = False
        '
        'Label35
        '
        Me.Label35.AutoSize = True
        Me.Label35.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label35.ForeColor = System.Drawing.Color.Fuchsia
        Me.Label35.Location = New System.Drawing.Point(11, 41)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(16, 16)
        Me.Label35.TabIndex = 15398
        Me.Label35.Text = "--"
        '
        'cmdTab5Down
        '
        Me.cmdTab5Down.Image = CType(resources.GetObject("cmdTab5Down.Image"), System.Drawing.Image)
        Me.cmdTab5Down.Location = New System.Drawing.Point(978, 3)
        Me.cmdTab5Down.Name = "cmdTab5Down"
        Me.cmdTab5Down.Size = New System.Drawing.Size(44, 50)
        Me.cmdTab5Down.TabIndex = 4
        Me.cmdTab5Down.UseVisualStyleBackColor = True
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label22.Location = New System.Drawing.Point(473, 18)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(58, 16)
        Me.Label22.TabIndex = 15283
        Me.Label22.Text = "Process"
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label23.Location = New System.Drawing.Point(802, 18)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(39, 16)
        Me.Label23.TabIndex = 15282
        Me.Label23.Text = "Price"
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label24.Location = New System.Drawing.Point(147, 18)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(52, 16)
        Me.Label24.TabIndex = 15281
        Me.Label24.Text = "Worker"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(8, 18)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(37, 16)
        Me.Label11.TabIndex = 15263
        Me.Label11.Text = "Date"
        '
        'TabPage6
        '
        Me.TabPage6.BackColor = System.Drawing.SystemColors.ControlLight
        Me.TabPage6.Controls.Add(Me.txtTab6Date)
        Me.TabPage6.Controls.Add(Me.txtTab6WorkerGrp)
        Me.TabPage6.Controls.Add(Me.txtTab6Process)
        Me.TabPage6.Controls.Add(Me.txtTab6Price)
        Me.TabPage6.Controls.Add(Me.Tab6List)
        Me.TabPage6.Controls.Add(Me.Label40)
        Me.TabPage6.Controls.Add(Me.Label36)
        Me.TabPage6.Controls.Add(Me.cmdTab6Down)
        Me.TabPage6.Controls.Add(Me.Label25)
        Me.TabPage6.Controls.Add(Me.Label26)
        Me.TabPage6.Controls.Add(Me.Label29)
        Me.TabPage6.Controls.Add(Me.Label12)
        Me.TabPage6.Location = New System.Drawing.Point(4, 22)
        Me.TabPage6.Name = "TabPage6"
        Me.TabPage6.Size = New System.Drawing.Size(1127, 541)
        Me.TabPage6.TabIndex = 5
        Me.TabPage6.Text = "Worker Group Wise/Process Wise"
        '
        'Label40
        '
        Me.Label40.AutoSize = True
        Me.Label40.BackColor = System.Drawing.Color.Transparent
        Me.Label40.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label40.ForeColor = System.Drawing.Color.Magenta
        Me.Label40.Location = New System.Drawing.Point(13, 464)
        Me.Label40.Name = "Label40"
        Me.Label40.Size = New System.Drawing.Size(76, 16)
        Me.Label40.TabIndex = 15412
        Me.Label40.Text = "(Last Save)"
        Me.Label40.Visible = False
        '
        'Label36
        '
        Me.Label36.AutoSize = True
        Me.Label36.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label36.ForeColor = System.Drawing.Color.Fuchsia
        Me.Label36.Location = New System.Drawing.Point(13, 42)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(16, 16)
        Me.Label36.TabIndex = 15398
        Me.Label36.Text = "--"
        '
        'cmdTab6Down
        '
        Me.cmdTab6Down.Image = CType(resources.GetObject("cmdTab6Down.Image"), System.Drawing.Image)
        Me.cmdTab6Down.Location = New System.Drawing.Point(981, 6)
        Me.cmdTab6Down.Name = "cmdTab6Down"
        Me.cmdTab6Down.Size = New System.Drawing.Size(44, 50)
        Me.cmdTab6Down.TabIndex = 4
        Me.cmdTab6Down.UseVisualStyleBackColor = True
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label25.Location = New System.Drawing.Point(476, 18)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(58, 16)
        Me.Label25.TabIndex = 15293
        Me.Label25.Text = "Process"
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label26.Location = New System.Drawing.Point(803, 18)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(39, 16)
        Me.Label26.TabIndex = 15292
        Me.Label26.Text = "Price"
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label29.Location = New System.Drawing.Point(152, 18)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(52, 16)
        Me.Label29.TabIndex = 15291
        Me.Label29.Text = "Worker"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.Location = New System.Drawing.Point(7, 18)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(37, 16)
        Me.Label12.TabIndex = 15263
        Me.Label12.Text = "Date"
        '
        'cmdQuit
        '
        Me.cmdQuit.Location = New System.Drawing.Point(1035, 597)
        Me.cmdQuit.Name = "cmdQuit"
        Me.cmdQuit.Size = New System.Drawing.Size(94, 25)
        Me.cmdQuit.TabIndex = 15204
        Me.cmdQuit.Text = "Quit"
        Me.cmdQuit.UseVisualStyleBackColor = True
        '
        'txtTab1Date
        '
        Me.txtTab1Date.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtTab1Date.Location = New System.Drawing.Point(52, 15)
        Me.txtTab1Date.Name = "txtTab1Date"
        Me.txtTab1Date.Size = New System.Drawing.Size(84, 22)
        Me.txtTab1Date.TabIndex = 0
        Me.txtTab1Date.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtTab1Date.TextControl = "03-06-2019"
        Me.txtTab1Date.TextDecimalLen = 2
        Me.txtTab1Date.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtTab1Date.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtTab1Date.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtTab1Date.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtTab1Date.TextLoadType = CybeVia.TextLoadType.DateDDMMText
        Me.txtTab1Date.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtTab1Date.TextMaxLength = 0
        Me.txtTab1Date.TextPasswordChar = Nothing
        '
        'txtTab1Process
        '
        Me.txtTab1Process.BlockMasterType_CodeAllocate = 0
        Me.txtTab1Process.ListBinMC_CodeAllocate = CType(201, Long)
        Me.txtTab1Process.ListLoadType = CybeVia.ListLoadType.ProcessMaster
        Me.txtTab1Process.ListParameterGrpCode_CodeAllocate = CType(-1, Long)
        Me.txtTab1Process.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.txtTab1Process.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.txtTab1Process.Location = New System.Drawing.Point(198, 15)
        Me.txtTab1Process.Name = "txtTab1Process"
        Me.txtTab1Process.Size = New System.Drawing.Size(260, 22)
        Me.txtTab1Process.TabIndex = 1
        Me.txtTab1Process.TextControl = ""
        Me.txtTab1Process.TextGridListName = ""
        Me.txtTab1Process.TextListBefore = ""
        Me.txtTab1Process.TextListHeight = 114
        Me.txtTab1Process.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtTab1Process.TextListValid = CybeVia.TextListValid.ValidTrue
        '
        'txtTab1Worker
        '
        Me.txtTab1Worker.BlockMasterType_CodeAllocate = 0
        Me.txtTab1Worker.ListBinMC_CodeAllocate = CType(201, Long)
        Me.txtTab1Worker.ListLoadType = CybeVia.ListLoadType.Worker
        Me.txtTab1Worker.ListParameterGrpCode_CodeAllocate = CType(-1, Long)
        Me.txtTab1Worker.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.txtTab1Worker.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.txtTab1Worker.Location = New System.Drawing.Point(522, 15)
        Me.txtTab1Worker.Name = "txtTab1Worker"
        Me.txtTab1Worker.Size = New System.Drawing.Size(260, 22)
        Me.txtTab1Worker.TabIndex = 2
        Me.txtTab1Worker.TextControl = ""
        Me.txtTab1Worker.TextGridListName = ""
        Me.txtTab1Worker.TextListBefore = ""
        Me.txtTab1Worker.TextListHeight = 114
        Me.txtTab1Worker.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtTab1Worker.TextListValid = CybeVia.TextListValid.ValidTrue
        '
        'txtTab1Item
        '
        Me.txtTab1Item.BlockMasterType_CodeAllocate = 0
        Me.txtTab1Item.ListBinMC_CodeAllocate = CType(201, Long)
        Me.txtTab1Item.ListLoadType = CybeVia.ListLoadType.Item
        Me.txtTab1Item.ListParameterGrpCode_CodeAllocate = CType(-1, Long)
        Me.txtTab1Item.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.txtTab1Item.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.txtTab1Item.Location = New System.Drawing.Point(838, 15)
        Me.txtTab1Item.Name = "txtTab1Item"
        Me.txtTab1Item.Size = New System.Drawing.Size(260, 22)
        Me.txtTab1Item.TabIndex = 3
        Me.txtTab1Item.TextControl = ""
        Me.txtTab1Item.TextGridListName = ""
        Me.txtTab1Item.TextListBefore = ""
        Me.txtTab1Item.TextListHeight = 114
        Me.txtTab1Item.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtTab1Item.TextListValid = CybeVia.TextListValid.ValidTrue
        '
        'txtTab1Price
        '
        Me.txtTab1Price.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtTab1Price.Location = New System.Drawing.Point(52, 43)
        Me.txtTab1Price.Name = "txtTab1Price"
        Me.txtTab1Price.Size = New System.Drawing.Size(85, 22)
        Me.txtTab1Price.TabIndex = 4
        Me.txtTab1Price.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtTab1Price.TextControl = "0.00"
        Me.txtTab1Price.TextDecimalLen = 2
        Me.txtTab1Price.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtTab1Price.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtTab1Price.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtTab1Price.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtTab1Price.TextLoadType = CybeVia.TextLoadType.NumbericDeci
        Me.txtTab1Price.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtTab1Price.TextMaxLength = 0
        Me.txtTab1Price.TextPasswordChar = Nothing
        '
        'txtTab1ApplicableOn
        '
        Me.txtTab1ApplicableOn.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTab1ApplicableOn.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.txtTab1ApplicableOn.Location = New System.Drawing.Point(508, 40)
        Me.txtTab1ApplicableOn.Name = "txtTab1ApplicableOn"
        Me.txtTab1ApplicableOn.Size = New System.Drawing.Size(116, 23)
        Me.txtTab1ApplicableOn.TabIndex = 5
        Me.txtTab1ApplicableOn.TextControl = "Main Unit"
        Me.txtTab1ApplicableOn.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.txtTab1ApplicableOn.TextListHeight = 114
        '
        'txtTab2Date
        '
        Me.txtTab2Date.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtTab2Date.Location = New System.Drawing.Point(52, 15)
        Me.txtTab2Date.Name = "txtTab2Date"
        Me.txtTab2Date.Size = New System.Drawing.Size(93, 22)
        Me.txtTab2Date.TabIndex = 0
        Me.txtTab2Date.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtTab2Date.TextControl = "03-06-2019"
        Me.txtTab2Date.TextDecimalLen = 2
        Me.txtTab2Date.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtTab2Date.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtTab2Date.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtTab2Date.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtTab2Date.TextLoadType = CybeVia.TextLoadType.DateText
        Me.txtTab2Date.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtTab2Date.TextMaxLength = 0
        Me.txtTab2Date.TextPasswordChar = Nothing
        '
        'txtTab2Process
        '
        Me.txtTab2Process.BlockMasterType_CodeAllocate = 0
        Me.txtTab2Process.ListBinMC_CodeAllocate = CType(201, Long)
        Me.txtTab2Process.ListLoadType = CybeVia.ListLoadType.ProcessMaster
        Me.txtTab2Process.ListParameterGrpCode_CodeAllocate = CType(-1, Long)
        Me.txtTab2Process.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.txtTab2Process.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.txtTab2Process.Location = New System.Drawing.Point(198, 15)
        Me.txtTab2Process.Name = "txtTab2Process"
        Me.txtTab2Process.Size = New System.Drawing.Size(255, 22)
        Me.txtTab2Process.TabIndex = 1
        Me.txtTab2Process.TextControl = ""
        Me.txtTab2Process.TextGridListName = ""
        Me.txtTab2Process.TextListBefore = ""
        Me.txtTab2Process.TextListHeight = 114
        Me.txtTab2Process.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtTab2Process.TextListValid = CybeVia.TextListValid.ValidTrue
        '
        'txtTab2Worker
        '
        Me.txtTab2Worker.BlockMasterType_CodeAllocate = 0
        Me.txtTab2Worker.ListBinMC_CodeAllocate = CType(201, Long)
        Me.txtTab2Worker.ListLoadType = CybeVia.ListLoadType.Worker
        Me.txtTab2Worker.ListParameterGrpCode_CodeAllocate = CType(-1, Long)
        Me.txtTab2Worker.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.txtTab2Worker.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.txtTab2Worker.Location = New System.Drawing.Point(520, 15)
        Me.txtTab2Worker.Name = "txtTab2Worker"
        Me.txtTab2Worker.Size = New System.Drawing.Size(260, 22)
        Me.txtTab2Worker.TabIndex = 2
        Me.txtTab2Worker.TextControl = ""
        Me.txtTab2Worker.TextGridListName = ""
        Me.txtTab2Worker.TextListBefore = ""
        Me.txtTab2Worker.TextListHeight = 114
        Me.txtTab2Worker.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtTab2Worker.TextListValid = CybeVia.TextListValid.ValidTrue
        '
        'txtTab2ItemGrp
        '
        Me.txtTab2ItemGrp.BlockMasterType_CodeAllocate = 0
        Me.txtTab2ItemGrp.ListBinMC_CodeAllocate = CType(201, Long)
        Me.txtTab2ItemGrp.ListLoadType = CybeVia.ListLoadType.ItemGrp
        Me.txtTab2ItemGrp.ListParameterGrpCode_CodeAllocate = CType(-1, Long)
        Me.txtTab2ItemGrp.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.txtTab2ItemGrp.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.txtTab2ItemGrp.Location = New System.Drawing.Point(870, 15)
        Me.txtTab2ItemGrp.Name = "txtTab2ItemGrp"
        Me.txtTab2ItemGrp.Size = New System.Drawing.Size(260, 22)
        Me.txtTab2ItemGrp.TabIndex = 3
        Me.txtTab2ItemGrp.TextControl = ""
        Me.txtTab2ItemGrp.TextGridListName = ""
        Me.txtTab2ItemGrp.TextListBefore = ""
        Me.txtTab2ItemGrp.TextListHeight = 114
        Me.txtTab2ItemGrp.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtTab2ItemGrp.TextListValid = CybeVia.TextListValid.ValidTrue
        '
        'txtTab2Price
        '
        Me.txtTab2Price.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtTab2Price.Location = New System.Drawing.Point(53, 42)
        Me.txtTab2Price.Name = "txtTab2Price"
        Me.txtTab2Price.Size = New System.Drawing.Size(92, 22)
        Me.txtTab2Price.TabIndex = 4
        Me.txtTab2Price.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtTab2Price.TextControl = "0.00"
        Me.txtTab2Price.TextDecimalLen = 2
        Me.txtTab2Price.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtTab2Price.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtTab2Price.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtTab2Price.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtTab2Price.TextLoadType = CybeVia.TextLoadType.NumbericDeci
        Me.txtTab2Price.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtTab2Price.TextMaxLength = 0
        Me.txtTab2Price.TextPasswordChar = Nothing
        '
        'txtTab2ApplicableOn
        '
        Me.txtTab2ApplicableOn.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTab2ApplicableOn.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.txtTab2ApplicableOn.Location = New System.Drawing.Point(246, 42)
        Me.txtTab2ApplicableOn.Name = "txtTab2ApplicableOn"
        Me.txtTab2ApplicableOn.Size = New System.Drawing.Size(116, 23)
        Me.txtTab2ApplicableOn.TabIndex = 5
        Me.txtTab2ApplicableOn.TextControl = "Main Unit"
        Me.txtTab2ApplicableOn.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.txtTab2ApplicableOn.TextListHeight = 114
        '
        'txtTab3Date
        '
        Me.txtTab3Date.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtTab3Date.Location = New System.Drawing.Point(51, 15)
        Me.txtTab3Date.Name = "txtTab3Date"
        Me.txtTab3Date.Size = New System.Drawing.Size(84, 22)
        Me.txtTab3Date.TabIndex = 0
        Me.txtTab3Date.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtTab3Date.TextControl = "03-06-2019"
        Me.txtTab3Date.TextDecimalLen = 2
        Me.txtTab3Date.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtTab3Date.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtTab3Date.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtTab3Date.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtTab3Date.TextLoadType = CybeVia.TextLoadType.DateDDMMText
        Me.txtTab3Date.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtTab3Date.TextMaxLength = 0
        Me.txtTab3Date.TextPasswordChar = Nothing
        '
        'txtTab3Item
        '
        Me.txtTab3Item.BlockMasterType_CodeAllocate = 0
        Me.txtTab3Item.ListBinMC_CodeAllocate = CType(201, Long)
        Me.txtTab3Item.ListLoadType = CybeVia.ListLoadType.Item
        Me.txtTab3Item.ListParameterGrpCode_CodeAllocate = CType(-1, Long)
        Me.txtTab3Item.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.txtTab3Item.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.txtTab3Item.Location = New System.Drawing.Point(184, 15)
        Me.txtTab3Item.Name = "txtTab3Item"
        Me.txtTab3Item.Size = New System.Drawing.Size(260, 22)
        Me.txtTab3Item.TabIndex = 1
        Me.txtTab3Item.TextControl = ""
        Me.txtTab3Item.TextGridListName = ""
        Me.txtTab3Item.TextListBefore = ""
        Me.txtTab3Item.TextListHeight = 114
        Me.txtTab3Item.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtTab3Item.TextListValid = CybeVia.TextListValid.ValidTrue
        '
        'txtTab3Process
        '
        Me.txtTab3Process.BlockMasterType_CodeAllocate = 0
        Me.txtTab3Process.ListBinMC_CodeAllocate = CType(201, Long)
        Me.txtTab3Process.ListLoadType = CybeVia.ListLoadType.ProcessMaster
        Me.txtTab3Process.ListParameterGrpCode_CodeAllocate = CType(-1, Long)
        Me.txtTab3Process.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.txtTab3Process.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.txtTab3Process.Location = New System.Drawing.Point(514, 15)
        Me.txtTab3Process.Name = "txtTab3Process"
        Me.txtTab3Process.Size = New System.Drawing.Size(260, 22)
        Me.txtTab3Process.TabIndex = 2
        Me.txtTab3Process.TextControl = ""
        Me.txtTab3Process.TextGridListName = ""
        Me.txtTab3Process.TextListBefore = ""
        Me.txtTab3Process.TextListHeight = 114
        Me.txtTab3Process.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtTab3Process.TextListValid = CybeVia.TextListValid.ValidTrue
        '
        'txtTab3Price
        '
        Me.txtTab3Price.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtTab3Price.Location = New System.Drawing.Point(52, 44)
        Me.txtTab3Price.Name = "txtTab3Price"
        Me.txtTab3Price.Size = New System.Drawing.Size(85, 22)
        Me.txtTab3Price.TabIndex = 3
        Me.txtTab3Price.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtTab3Price.TextControl = "0.00"
        Me.txtTab3Price.TextDecimalLen = 2
        Me.txtTab3Price.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtTab3Price.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtTab3Price.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtTab3Price.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtTab3Price.TextLoadType = CybeVia.TextLoadType.NumbericDeci
        Me.txtTab3Price.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtTab3Price.TextMaxLength = 0
        Me.txtTab3Price.TextPasswordChar = Nothing
        '
        'txtTab3ApplicableOn
        '
        Me.txtTab3ApplicableOn.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTab3ApplicableOn.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.txtTab3ApplicableOn.Location = New System.Drawing.Point(512, 43)
        Me.txtTab3ApplicableOn.Name = "txtTab3ApplicableOn"
        Me.txtTab3ApplicableOn.Size = New System.Drawing.Size(116, 23)
        Me.txtTab3ApplicableOn.TabIndex = 4
        Me.txtTab3ApplicableOn.TextControl = "Main Unit"
        Me.txtTab3ApplicableOn.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.txtTab3ApplicableOn.TextListHeight = 114
        '
        'txtTab4Date
        '
        Me.txtTab4Date.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtTab4Date.Location = New System.Drawing.Point(51, 15)
        Me.txtTab4Date.Name = "txtTab4Date"
        Me.txtTab4Date.Size = New System.Drawing.Size(84, 22)
        Me.txtTab4Date.TabIndex = 0
        Me.txtTab4Date.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtTab4Date.TextControl = "03-06-2019"
        Me.txtTab4Date.TextDecimalLen = 2
        Me.txtTab4Date.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtTab4Date.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtTab4Date.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtTab4Date.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtTab4Date.TextLoadType = CybeVia.TextLoadType.DateDDMMText
        Me.txtTab4Date.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtTab4Date.TextMaxLength = 0
        Me.txtTab4Date.TextPasswordChar = Nothing
        '
        'txtTab4ItemGrp
        '
        Me.txtTab4ItemGrp.BlockMasterType_CodeAllocate = 0
        Me.txtTab4ItemGrp.ListBinMC_CodeAllocate = CType(201, Long)
        Me.txtTab4ItemGrp.ListLoadType = CybeVia.ListLoadType.ItemGrp
        Me.txtTab4ItemGrp.ListParameterGrpCode_CodeAllocate = CType(-1, Long)
        Me.txtTab4ItemGrp.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.txtTab4ItemGrp.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.txtTab4ItemGrp.Location = New System.Drawing.Point(219, 15)
        Me.txtTab4ItemGrp.Name = "txtTab4ItemGrp"
        Me.txtTab4ItemGrp.Size = New System.Drawing.Size(260, 22)
        Me.txtTab4ItemGrp.TabIndex = 1
        Me.txtTab4ItemGrp.TextControl = ""
        Me.txtTab4ItemGrp.TextGridListName = ""
        Me.txtTab4ItemGrp.TextListBefore = ""
        Me.txtTab4ItemGrp.TextListHeight = 114
        Me.txtTab4ItemGrp.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtTab4ItemGrp.TextListValid = CybeVia.TextListValid.ValidTrue
        '
        'txtTab4Process
        '
        Me.txtTab4Process.BlockMasterType_CodeAllocate = 0
        Me.txtTab4Process.ListBinMC_CodeAllocate = CType(201, Long)
        Me.txtTab4Process.ListLoadType = CybeVia.ListLoadType.ProcessMaster
        Me.txtTab4Process.ListParameterGrpCode_CodeAllocate = CType(-1, Long)
        Me.txtTab4Process.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.txtTab4Process.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.txtTab4Process.Location = New System.Drawing.Point(547, 15)
        Me.txtTab4Process.Name = "txtTab4Process"
        Me.txtTab4Process.Size = New System.Drawing.Size(255, 22)
        Me.txtTab4Process.TabIndex = 2
        Me.txtTab4Process.TextControl = ""
        Me.txtTab4Process.TextGridListName = ""
        Me.txtTab4Process.TextListBefore = ""
        Me.txtTab4Process.TextListHeight = 114
        Me.txtTab4Process.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtTab4Process.TextListValid = CybeVia.TextListValid.ValidTrue
        '
        'txtTab4Price
        '
        Me.txtTab4Price.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtTab4Price.Location = New System.Drawing.Point(51, 42)
        Me.txtTab4Price.Name = "txtTab4Price"
        Me.txtTab4Price.Size = New System.Drawing.Size(92, 22)
        Me.txtTab4Price.TabIndex = 3
        Me.txtTab4Price.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtTab4Price.TextControl = "0.00"
        Me.txtTab4Price.TextDecimalLen = 2
        Me.txtTab4Price.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtTab4Price.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtTab4Price.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtTab4Price.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtTab4Price.TextLoadType = CybeVia.TextLoadType.NumbericDeci
        Me.txtTab4Price.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtTab4Price.TextMaxLength = 0
        Me.txtTab4Price.TextPasswordChar = Nothing
        '
        'txtTab4ApplicableOn
        '
        Me.txtTab4ApplicableOn.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTab4ApplicableOn.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.txtTab4ApplicableOn.Location = New System.Drawing.Point(244, 42)
        Me.txtTab4ApplicableOn.Name = "txtTab4ApplicableOn"
        Me.txtTab4ApplicableOn.Size = New System.Drawing.Size(116, 23)
        Me.txtTab4ApplicableOn.TabIndex = 4
        Me.txtTab4ApplicableOn.TextControl = "Main Unit"
        Me.txtTab4ApplicableOn.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.txtTab4ApplicableOn.TextListHeight = 114
        '
        'txtTab5Date
        '
        Me.txtTab5Date.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtTab5Date.Location = New System.Drawing.Point(51, 15)
        Me.txtTab5Date.Name = "txtTab5Date"
        Me.txtTab5Date.Size = New System.Drawing.Size(84, 22)
        Me.txtTab5Date.TabIndex = 0
        Me.txtTab5Date.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtTab5Date.TextControl = "03-06-2019"
        Me.txtTab5Date.TextDecimalLen = 2
        Me.txtTab5Date.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtTab5Date.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtTab5Date.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtTab5Date.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtTab5Date.TextLoadType = CybeVia.TextLoadType.DateDDMMText
        Me.txtTab5Date.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtTab5Date.TextMaxLength = 0
        Me.txtTab5Date.TextPasswordChar = Nothing
        '
        'txtTab5Worker
        '
        Me.txtTab5Worker.BlockMasterType_CodeAllocate = 0
        Me.txtTab5Worker.ListBinMC_CodeAllocate = CType(201, Long)
        Me.txtTab5Worker.ListLoadType = CybeVia.ListLoadType.Worker
        Me.txtTab5Worker.ListParameterGrpCode_CodeAllocate = CType(-1, Long)
        Me.txtTab5Worker.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.txtTab5Worker.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.txtTab5Worker.Location = New System.Drawing.Point(201, 15)
        Me.txtTab5Worker.Name = "txtTab5Worker"
        Me.txtTab5Worker.Size = New System.Drawing.Size(260, 22)
        Me.txtTab5Worker.TabIndex = 1
        Me.txtTab5Worker.TextControl = ""
        Me.txtTab5Worker.TextGridListName = ""
        Me.txtTab5Worker.TextListBefore = ""
        Me.txtTab5Worker.TextListHeight = 114
        Me.txtTab5Worker.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtTab5Worker.TextListValid = CybeVia.TextListValid.ValidTrue
        '
        'txtTab5Process
        '
        Me.txtTab5Process.BlockMasterType_CodeAllocate = 0
        Me.txtTab5Process.ListBinMC_CodeAllocate = CType(201, Long)
        Me.txtTab5Process.ListLoadType = CybeVia.ListLoadType.ProcessMaster
        Me.txtTab5Process.ListParameterGrpCode_CodeAllocate = CType(-1, Long)
        Me.txtTab5Process.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.txtTab5Process.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.txtTab5Process.Location = New System.Drawing.Point(534, 15)
        Me.txtTab5Process.Name = "txtTab5Process"
        Me.txtTab5Process.Size = New System.Drawing.Size(260, 22)
        Me.txtTab5Process.TabIndex = 2
        Me.txtTab5Process.TextControl = ""
        Me.txtTab5Process.TextGridListName = ""
        Me.txtTab5Process.TextListBefore = ""
        Me.txtTab5Process.TextListHeight = 114
        Me.txtTab5Process.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtTab5Process.TextListValid = CybeVia.TextListValid.ValidTrue
        '
        'txtTab5Price
        '
        Me.txtTab5Price.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtTab5Price.Location = New System.Drawing.Point(846, 15)
        Me.txtTab5Price.Name = "txtTab5Price"
        Me.txtTab5Price.Size = New System.Drawing.Size(85, 22)
        Me.txtTab5Price.TabIndex = 3
        Me.txtTab5Price.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtTab5Price.TextControl = "0.00"
        Me.txtTab5Price.TextDecimalLen = 2
        Me.txtTab5Price.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtTab5Price.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtTab5Price.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtTab5Price.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtTab5Price.TextLoadType = CybeVia.TextLoadType.NumbericDeci
        Me.txtTab5Price.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtTab5Price.TextMaxLength = 0
        Me.txtTab5Price.TextPasswordChar = Nothing
        '
        'txtTab6Date
        '
        Me.txtTab6Date.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtTab6Date.Location = New System.Drawing.Point(51, 15)
        Me.txtTab6Date.Name = "txtTab6Date"
        Me.txtTab6Date.Size = New System.Drawing.Size(84, 22)
        Me.txtTab6Date.TabIndex = 0
        Me.txtTab6Date.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtTab6Date.TextControl = "03-06-2019"
        Me.txtTab6Date.TextDecimalLen = 2
        Me.txtTab6Date.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtTab6Date.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtTab6Date.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtTab6Date.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtTab6Date.TextLoadType = CybeVia.TextLoadType.DateDDMMText
        Me.txtTab6Date.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtTab6Date.TextMaxLength = 0
        Me.txtTab6Date.TextPasswordChar = Nothing
        '
        'txtTab6WorkerGrp
        '
        Me.txtTab6WorkerGrp.BlockMasterType_CodeAllocate = 0
        Me.txtTab6WorkerGrp.ListBinMC_CodeAllocate = CType(201, Long)
        Me.txtTab6WorkerGrp.ListLoadType = CybeVia.ListLoadType.WorkerGroup
        Me.txtTab6WorkerGrp.ListParameterGrpCode_CodeAllocate = CType(-1, Long)
        Me.txtTab6WorkerGrp.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.txtTab6WorkerGrp.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.txtTab6WorkerGrp.Location = New System.Drawing.Point(209, 15)
        Me.txtTab6WorkerGrp.Name = "txtTab6WorkerGrp"
        Me.txtTab6WorkerGrp.Size = New System.Drawing.Size(260, 22)
        Me.txtTab6WorkerGrp.TabIndex = 1
        Me.txtTab6WorkerGrp.TextControl = ""
        Me.txtTab6WorkerGrp.TextGridListName = ""
        Me.txtTab6WorkerGrp.TextListBefore = ""
        Me.txtTab6WorkerGrp.TextListHeight = 114
        Me.txtTab6WorkerGrp.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtTab6WorkerGrp.TextListValid = CybeVia.TextListValid.ValidTrue
        '
        'txtTab6Process
        '
        Me.txtTab6Process.BlockMasterType_CodeAllocate = 0
        Me.txtTab6Process.ListBinMC_CodeAllocate = CType(201, Long)
        Me.txtTab6Process.ListLoadType = CybeVia.ListLoadType.ProcessMaster
        Me.txtTab6Process.ListParameterGrpCode_CodeAllocate = CType(-1, Long)
        Me.txtTab6Process.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.txtTab6Process.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.txtTab6Process.Location = New System.Drawing.Point(537, 15)
        Me.txtTab6Process.Name = "txtTab6Process"
        Me.txtTab6Process.Size = New System.Drawing.Size(260, 22)
        Me.txtTab6Process.TabIndex = 2
        Me.txtTab6Process.TextControl = ""
        Me.txtTab6Process.TextGridListName = ""
        Me.txtTab6Process.TextListBefore = ""
        Me.txtTab6Process.TextListHeight = 114
        Me.txtTab6Process.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtTab6Process.TextListValid = CybeVia.TextListValid.ValidTrue
        '
        'txtTab6Price
        '
        Me.txtTab6Price.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtTab6Price.Location = New System.Drawing.Point(847, 15)
        Me.txtTab6Price.Name = "txtTab6Price"
        Me.txtTab6Price.Size = New System.Drawing.Size(85, 22)
        Me.txtTab6Price.TabIndex = 3
        Me.txtTab6Price.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtTab6Price.TextControl = "0.00"
        Me.txtTab6Price.TextDecimalLen = 2
        Me.txtTab6Price.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtTab6Price.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtTab6Price.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtTab6Price.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtTab6Price.TextLoadType = CybeVia.TextLoadType.NumbericDeci
        Me.txtTab6Price.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtTab6Price.TextMaxLength = 0
        Me.txtTab6Price.TextPasswordChar = Nothing
        '
        'KpBackScreen1
        '
        Me.KpBackScreen1.BackColor = System.Drawing.Color.Silver
        Me.KpBackScreen1.Location = New System.Drawing.Point(0, 0)
        Me.KpBackScreen1.Name = "KpBackScreen1"
        Me.KpBackScreen1.Size = New System.Drawing.Size(1280, 658)
        Me.KpBackScreen1.TabIndex = 15201
        Me.KpBackScreen1.TabStop = False
        '
        'Tab2List
        '
        Me.Tab2List.BackColor = System.Drawing.Color.White
        Me.Tab2List.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Tab2List.Font = New System.Drawing.Font("Verdana", 12.0!)
        Me.Tab2List.ForeColor = System.Drawing.Color.Black
        Me.Tab2List.FullRowSelect = True
        Me.Tab2List.GridLines = True
        Me.Tab2List.Location = New System.Drawing.Point(11, 105)
        Me.Tab2List.Name = "Tab2List"
        Me.Tab2List.Size = New System.Drawing.Size(1105, 371)
        Me.Tab2List.TabIndex = 15399
        Me.Tab2List.UseCompatibleStateImageBehavior = False
        Me.Tab2List.View = System.Windows.Forms.View.Details
        '
        'Tab3List
        '
        Me.Tab3List.BackColor = System.Drawing.Color.White
        Me.Tab3List.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Tab3List.Font = New System.Drawing.Font("Verdana", 12.0!)
        Me.Tab3List.ForeColor = System.Drawing.Color.Black
        Me.Tab3List.FullRowSelect = True
        Me.Tab3List.GridLines = True
        Me.Tab3List.Location = New System.Drawing.Point(11, 91)
        Me.Tab3List.Name = "Tab3List"
        Me.Tab3List.Size = New System.Drawing.Size(1105, 371)
        Me.Tab3List.TabIndex = 15410
        Me.Tab3List.UseCompatibleStateImageBehavior = False
        Me.Tab3List.View = System.Windows.Forms.View.Details
        '
        'Tab4List
        '
        Me.Tab4List.BackColor = System.Drawing.Color.White
        Me.Tab4List.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Tab4List.Font = New System.Drawing.Font("Verdana", 12.0!)
        Me.Tab4List.ForeColor = System.Drawing.Color.Black
        Me.Tab4List.FullRowSelect = True
        Me.Tab4List.GridLines = True
        Me.Tab4List.Location = New System.Drawing.Point(11, 85)
        Me.Tab4List.Name = "Tab4List"
        Me.Tab4List.Size = New System.Drawing.Size(1105, 371)
        Me.Tab4List.TabIndex = 15411
        Me.Tab4List.UseCompatibleStateImageBehavior = False
        Me.Tab4List.View = System.Windows.Forms.View.Details
        '
        'Tab5List
        '
        Me.Tab5List.BackColor = System.Drawing.Color.White
        Me.Tab5List.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Tab5List.Font = New System.Drawing.Font("Verdana", 12.0!)
        Me.Tab5List.ForeColor = System.Drawing.Color.Black
        Me.Tab5List.FullRowSelect = True
        Me.Tab5List.GridLines = True
        Me.Tab5List.Location = New System.Drawing.Point(11, 62)
        Me.Tab5List.Name = "Tab5List"
        Me.Tab5List.Size = New System.Drawing.Size(1105, 371)
        Me.Tab5List.TabIndex = 15412
        Me.Tab5List.UseCompatibleStateImageBehavior = False
        Me.Tab5List.View = System.Windows.Forms.View.Details
        '
        'Tab6List
        '
        Me.Tab6List.BackColor = System.Drawing.Color.White
        Me.Tab6List.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Tab6List.Font = New System.Drawing.Font("Verdana", 12.0!)
        Me.Tab6List.ForeColor = System.Drawing.Color.Black
        Me.Tab6List.FullRowSelect = True
        Me.Tab6List.GridLines = True
        Me.Tab6List.Location = New System.Drawing.Point(11, 66)
        Me.Tab6List.Name = "Tab6List"
        Me.Tab6List.Size = New System.Drawing.Size(1105, 371)
        Me.Tab6List.TabIndex = 15413
        Me.Tab6List.UseCompatibleStateImageBehavior = False
        Me.Tab6List.View = System.Windows.Forms.View.Details
        '
        'FrmConfigLabourCharges
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1274, 741)
        Me.Controls.Add(Me.cmdQuit)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.KpBackScreen1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.KeyPreview = True
        Me.Name = "FrmConfigLabourCharges"
        Me.ShowInTaskbar = False
        Me.Text = "FrmConfigLabourCharges"
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage2.PerformLayout()
        Me.TabPage3.ResumeLayout(False)
        Me.TabPage3.PerformLayout()
        Me.TabPage4.ResumeLayout(False)
        Me.TabPage4.PerformLayout()
        Me.TabPage5.ResumeLayout(False)
        Me.TabPage5.PerformLayout()
        Me.TabPage6.ResumeLayout(False)
        Me.TabPage6.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

End Class
