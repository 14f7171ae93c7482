Partial Class frmMain
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMain))
        Me.lblDateTime = New System.Windows.Forms.Label()
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.ImageList2 = New System.Windows.Forms.ImageList(Me.components)
        Me.lblCompInfo = New System.Windows.Forms.Label()
        Me.lblFormInfo = New System.Windows.Forms.Label()
        Me.lblCompCode = New System.Windows.Forms.Label()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.lblCalculator = New System.Windows.Forms.Label()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.BottomGrp = New System.Windows.Forms.PictureBox()
        Me.lbl_Short28 = New System.Windows.Forms.Label()
        Me.lbl_Short27 = New System.Windows.Forms.Label()
        Me.lbl_Short26 = New System.Windows.Forms.Label()
        Me.lbl_Short21 = New System.Windows.Forms.Label()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.lbl_Short20 = New System.Windows.Forms.Label()
        Me.lbl_Short19 = New System.Windows.Forms.Label()
        Me.lbl_Short18 = New System.Windows.Forms.Label()
        Me.lbl_Short17 = New System.Windows.Forms.Label()
        Me.lbl_Short16 = New System.Windows.Forms.Label()
        Me.lbl_Short15 = New System.Windows.Forms.Label()
        Me.lbl_Short14 = New System.Windows.Forms.Label()
        Me.lbl_Short13 = New System.Windows.Forms.Label()
        Me.lbl_Short12 = New System.Windows.Forms.Label()
        Me.lbl_Short11 = New System.Windows.Forms.Label()
        Me.lbl_Short10 = New System.Windows.Forms.Label()
        Me.lbl_Short9 = New System.Windows.Forms.Label()
        Me.lbl_Short8 = New System.Windows.Forms.Label()
        Me.lbl_Short7 = New System.Windows.Forms.Label()
        Me.lbl_Short6 = New System.Windows.Forms.Label()
        Me.lbl_Short5 = New System.Windows.Forms.Label()
        Me.lbl_Short4 = New System.Windows.Forms.Label()
        Me.lbl_Short3 = New System.Windows.Forms.Label()
        Me.lbl_Short2 = New System.Windows.Forms.Label()
        Me.lbl_Short1 = New System.Windows.Forms.Label()
        Me.lblShortCut = New System.Windows.Forms.Label()
        Me.LeftGrpBox = New System.Windows.Forms.PictureBox()
        Me.lblMaster = New System.Windows.Forms.Label()
        Me.lblReports = New System.Windows.Forms.Label()
        Me.AdminTV = New System.Windows.Forms.TreeView()
        Me.lblTransactions = New System.Windows.Forms.Label()
        Me.DispTV = New System.Windows.Forms.TreeView()
        Me.lblAdminstrator = New System.Windows.Forms.Label()
        Me.lblCompany = New System.Windows.Forms.Label()
        Me.TransTV = New System.Windows.Forms.TreeView()
        Me.MasterTV = New System.Windows.Forms.TreeView()
        Me.CompTV = New System.Windows.Forms.TreeView()
        Me.TopGrpBox = New System.Windows.Forms.PictureBox()
        Me.ScreenBackPic = New System.Windows.Forms.PictureBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lblModelValidupto = New System.Windows.Forms.Label()
        Me.lblRegisterTo = New System.Windows.Forms.Label()
        Me.lblContactPerson = New System.Windows.Forms.Label()
        Me.lblInstallBy = New System.Windows.Forms.Label()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.lblAddons = New System.Windows.Forms.Label()
        Me.AddonsTV = New System.Windows.Forms.TreeView()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.Button4 = New System.Windows.Forms.Button()
        Me.Button5 = New System.Windows.Forms.Button()
        Me.Button6 = New System.Windows.Forms.Button()
        Me.ProgBar = New System.Windows.Forms.ProgressBar()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.TextBox2 = New System.Windows.Forms.TextBox()
        Me.TextBox3 = New System.Windows.Forms.TextBox()
        Me.BulkPrintTV = New System.Windows.Forms.TreeView()
        Me.lblBulkPrint = New System.Windows.Forms.Label()
        Me.lblDollarSrno = New System.Windows.Forms.Label()
        Me.lblCompName = New System.Windows.Forms.Label()
        Me.lblDollarModel = New System.Windows.Forms.Label()
        Me.lblFinanclYr = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.TextBox4 = New System.Windows.Forms.TextBox()
        Me.lbl_Short22 = New System.Windows.Forms.Label()
        Me.lbl_Short23 = New System.Windows.Forms.Label()
        Me.lbl_Short24 = New System.Windows.Forms.Label()
        Me.lbl_Short25 = New System.Windows.Forms.Label()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BottomGrp, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LeftGrpBox, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TopGrpBox, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ScreenBackPic, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblDateTime
        '
        Me.lblDateTime.AutoSize = True
        Me.lblDateTime.BackColor = System.Drawing.Color.FromArgb(CType(CType(155, Byte), Integer), CType(CType(160, Byte), Integer), CType(CType(137, Byte), Integer))
        Me.lblDateTime.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDateTime.ForeColor = System.Drawing.Color.Black
        Me.lblDateTime.Location = New System.Drawing.Point(2, 640)
        Me.lblDateTime.Name = "lblDateTime"
        Me.lblDateTime.Size = New System.Drawing.Size(13, 16)
        Me.lblDateTime.TabIndex = 15211
        Me.lblDateTime.Text = "-"
        Me.lblDateTime.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "Side-Green Arrow1.bmp")
        Me.ImageList1.Images.SetKeyName(1, "Side-Green Arrow.bmp")
        Me.ImageList1.Images.SetKeyName(2, "subnode.gif")
        Me.ImageList1.Images.SetKeyName(3, "Red Ball.bmp")
        Me.ImageList1.Images.SetKeyName(4, "expand.gif")
        Me.ImageList1.Images.SetKeyName(5, "collapse.gif")
        '
        'ImageList2
        '
        Me.ImageList2.ImageStream = CType(resources.GetObject("ImageList2.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList2.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList2.Images.SetKeyName(0, "subnode.gif")
        Me.ImageList2.Images.SetKeyName(1, "blue-circle-removebg-preview(1).png")
        Me.ImageList2.Images.SetKeyName(2, "56820ssdsa4.png")
        Me.ImageList2.Images.SetKeyName(3, "568204-removebg-preview.png")
        Me.ImageList2.Images.SetKeyName(4, "expand.gif")
        '
        'lblCompInfo
        '
        Me.lblCompInfo.BackColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(246, Byte), Integer), CType(CType(247, Byte), Integer))
        Me.lblCompInfo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblCompInfo.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCompInfo.Location = New System.Drawing.Point(155, 687)
        Me.lblCompInfo.Name = "lblCompInfo"
        Me.lblCompInfo.Size = New System.Drawing.Size(325, 24)
        Me.lblCompInfo.TabIndex = 15165
        Me.lblCompInfo.Text = "DOLLAR - Enterprise Resource Planning Software"
        Me.lblCompInfo.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblFormInfo
        '
        Me.lblFormInfo.BackColor = System.Drawing.Color.FromArgb(CType(CType(155, Byte), Integer), CType(CType(160, Byte), Integer), CType(CType(137, Byte), Integer))
        Me.lblFormInfo.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFormInfo.Location = New System.Drawing.Point(7, 642)
        Me.lblFormInfo.Name = "lblFormInfo"
        Me.lblFormInfo.Size = New System.Drawing.Size(1111, 19)
        Me.lblFormInfo.TabIndex = 15166
        Me.lblFormInfo.Text = "-"
        Me.lblFormInfo.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblCompCode
        '
        Me.lblCompCode.BackColor = System.Drawing.Color.Maroon
        Me.lblCompCode.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblCompCode.Font = New System.Drawing.Font("Tahoma", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCompCode.ForeColor = System.Drawing.Color.White
        Me.lblCompCode.Location = New System.Drawing.Point(8, 592)
        Me.lblCompCode.Name = "lblCompCode"
        Me.lblCompCode.Size = New System.Drawing.Size(1113, 20)
        Me.lblCompCode.TabIndex = 15164
        Me.lblCompCode.Text = "Company : A1 (GSTIN : ) COMP0002 ( F.Y.  From 01-04-2018 ) - User : A ; State - De" & _
    "lhi"
        Me.lblCompCode.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblCompCode.Visible = False
        '
        'PictureBox2
        '
        Me.PictureBox2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox2.ErrorImage = My.Resources.Resources.R55
        Me.PictureBox2.Image = My.Resources.Resources.R55
        Me.PictureBox2.Location = New System.Drawing.Point(8, 687)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(148, 48)
        Me.PictureBox2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox2.TabIndex = 15163
        Me.PictureBox2.TabStop = False
        '
        'lblCalculator
        '
        Me.lblCalculator.BackColor = System.Drawing.Color.FromArgb(CType(CType(155, Byte), Integer), CType(CType(160, Byte), Integer), CType(CType(137, Byte), Integer))
        Me.lblCalculator.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblCalculator.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCalculator.ForeColor = System.Drawing.Color.Black
        Me.lblCalculator.Location = New System.Drawing.Point(1127, 640)
        Me.lblCalculator.Name = "lblCalculator"
        Me.lblCalculator.Size = New System.Drawing.Size(140, 21)
        Me.lblCalculator.TabIndex = 15180
        Me.lblCalculator.Text = "F10   Calculator"
        Me.lblCalculator.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'PictureBox1
        '
        Me.PictureBox1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox1.ErrorImage = CType(resources.GetObject("PictureBox1.ErrorImage"), System.Drawing.Image)
        Me.PictureBox1.Image = My.Resources.Resources.R55
        Me.PictureBox1.Location = New System.Drawing.Point(1145, 687)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(137, 48)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox1.TabIndex = 15162
        Me.PictureBox1.TabStop = False
        '
        'BottomGrp
        '
        Me.BottomGrp.BackColor = System.Drawing.Color.FromArgb(CType(CType(155, Byte), Integer), CType(CType(160, Byte), Integer), CType(CType(137, Byte), Integer))
        Me.BottomGrp.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.BottomGrp.Location = New System.Drawing.Point(2, 640)
        Me.BottomGrp.Name = "BottomGrp"
        Me.BottomGrp.Size = New System.Drawing.Size(1162, 21)
        Me.BottomGrp.TabIndex = 15209
        Me.BottomGrp.TabStop = False
        '
        'lbl_Short28
        '
        Me.lbl_Short28.BackColor = System.Drawing.Color.FromArgb(CType(CType(243, Byte), Integer), CType(CType(241, Byte), Integer), CType(CType(204, Byte), Integer))
        Me.lbl_Short28.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lbl_Short28.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Short28.ForeColor = System.Drawing.Color.Black
        Me.lbl_Short28.Location = New System.Drawing.Point(1130, 592)
        Me.lbl_Short28.Name = "lbl_Short28"
        Me.lbl_Short28.Size = New System.Drawing.Size(140, 21)
        Me.lbl_Short28.TabIndex = 15208
        Me.lbl_Short28.Text = "F10   Calculator"
        Me.lbl_Short28.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lbl_Short28.Visible = False
        '
        'lbl_Short27
        '
        Me.lbl_Short27.BackColor = System.Drawing.Color.FromArgb(CType(CType(243, Byte), Integer), CType(CType(241, Byte), Integer), CType(CType(204, Byte), Integer))
        Me.lbl_Short27.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lbl_Short27.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Short27.ForeColor = System.Drawing.Color.Black
        Me.lbl_Short27.Location = New System.Drawing.Point(1130, 571)
        Me.lbl_Short27.Name = "lbl_Short27"
        Me.lbl_Short27.Size = New System.Drawing.Size(140, 21)
        Me.lbl_Short27.TabIndex = 15207
        Me.lbl_Short27.Text = "F10   Calculator"
        Me.lbl_Short27.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lbl_Short27.Visible = False
        '
        'lbl_Short26
        '
        Me.lbl_Short26.BackColor = System.Drawing.Color.FromArgb(CType(CType(243, Byte), Integer), CType(CType(241, Byte), Integer), CType(CType(204, Byte), Integer))
        Me.lbl_Short26.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lbl_Short26.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Short26.ForeColor = System.Drawing.Color.Black
        Me.lbl_Short26.Location = New System.Drawing.Point(1130, 550)
        Me.lbl_Short26.Name = "lbl_Short26"
        Me.lbl_Short26.Size = New System.Drawing.Size(140, 21)
        Me.lbl_Short26.TabIndex = 15206
        Me.lbl_Short26.Text = "F10   Calculator"
        Me.lbl_Short26.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lbl_Short26.Visible = False
        '
        'lbl_Short21
        '
        Me.lbl_Short21.BackColor = System.Drawing.Color.FromArgb(CType(CType(243, Byte), Integer), CType(CType(241, Byte), Integer), CType(CType(204, Byte), Integer))
        Me.lbl_Short21.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lbl_Short21.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Short21.ForeColor = System.Drawing.Color.Black
        Me.lbl_Short21.Location = New System.Drawing.Point(1130, 445)
        Me.lbl_Short21.Name = "lbl_Short21"
        Me.lbl_Short21.Size = New System.Drawing.Size(140, 21)
        Me.lbl_Short21.TabIndex = 15201
        Me.lbl_Short21.Text = "F10   Calculator"
        Me.lbl_Short21.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lbl_Short21.Visible = False
        '
        'Timer1
        '
        Me.Timer1.Interval = 1000
        '
        'lbl_Short20
        '
        Me.lbl_Short20.BackColor = System.Drawing.Color.FromArgb(CType(CType(243, Byte), Integer), CType(CType(241, Byte), Integer), CType(CType(204, Byte), Integer))
        Me.lbl_Short20.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lbl_Short20.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Short20.ForeColor = System.Drawing.Color.Black
        Me.lbl_Short20.Location = New System.Drawing.Point(1130, 424)
        Me.lbl_Short20.Name = "lbl_Short20"
        Me.lbl_Short20.Size = New System.Drawing.Size(140, 21)
        Me.lbl_Short20.TabIndex = 15200
        Me.lbl_Short20.Text = "F10   Calculator"
        Me.lbl_Short20.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lbl_Short20.Visible = False
        '
        'lbl_Short19
        '
        Me.lbl_Short19.BackColor = System.Drawing.Color.FromArgb(CType(CType(243, Byte), Integer), CType(CType(241, Byte), Integer), CType(CType(204, Byte), Integer))
        Me.lbl_Short19.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lbl_Short19.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Short19.ForeColor = System.Drawing.Color.Black
        Me.lbl_Short19.Location = New System.Drawing.Point(1130, 403)
        Me.lbl_Short19.Name = "lbl_Short19"
        Me.lbl_Short19.Size = New System.Drawing.Size(140, 21)
        Me.lbl_Short19.TabIndex = 15199
        Me.lbl_Short19.Text = "F10   Calculator"
        Me.lbl_Short19.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lbl_Short19.Visible = False
        '
        'lbl_Short18
        '
        Me.lbl_Short18.BackColor = System.Drawing.Color.FromArgb(CType(CType(243, Byte), Integer), CType(CType(241, Byte), Integer), CType(CType(204, Byte), Integer))
        Me.lbl_Short18.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lbl_Short18.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Short18.ForeColor = System.Drawing.Color.Black
        Me.lbl_Short18.Location = New System.Drawing.Point(1130, 382)
        Me.lbl_Short18.Name = "lbl_Short18"
        Me.lbl_Short18.Size = New System.Drawing.Size(140, 21)
        Me.lbl_Short18.TabIndex = 15198
        Me.lbl_Short18.Text = "F10   Calculator"
        Me.lbl_Short18.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lbl_Short18.Visible = False
        '
        'lbl_Short17
        '
        Me.lbl_Short17.BackColor = System.Drawing.Color.FromArgb(CType(CType(243, Byte), Integer), CType(CType(241, Byte), Integer), CType(CType(204, Byte), Integer))
        Me.lbl_Short17.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lbl_Short17.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Short17.ForeColor = System.Drawing.Color.Black
        Me.lbl_Short17.Location = New System.Drawing.Point(1130, 361)
        Me.lbl_Short17.Name = "lbl_Short17"
        Me.lbl_Short17.Size = New System.Drawing.Size(140, 21)
        Me.lbl_Short17.TabIndex = 15197
        Me.lbl_Short17.Text = "F10   Calculator"
        Me.lbl_Short17.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lbl_Short17.Visible = False
        '
        'lbl_Short16
        '
        Me.lbl_Short16.BackColor = System.Drawing.Color.FromArgb(CType(CType(243, Byte), Integer), CType(CType(241, Byte), Integer), CType(CType(204, Byte), Integer))
        Me.lbl_Short16.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lbl_Short16.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Short16.ForeColor = System.Drawing.Color.Black
        Me.lbl_Short16.Location = New System.Drawing.Point(1130, 340)
        Me.lbl_Short16.Name = "lbl_Short16"
        Me.lbl_Short16.Size = New System.Drawing.Size(140, 21)
        Me.lbl_Short16.TabIndex = 15196
        Me.lbl_Short16.Text = "F10   Calculator"
        Me.lbl_Short16.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lbl_Short16.Visible = False
        '
        'lbl_Short15
        '
        Me.lbl_Short15.BackColor = System.Drawing.Color.FromArgb(CType(CType(243, Byte), Integer), CType(CType(241, Byte), Integer), CType(CType(204, Byte), Integer))
        Me.lbl_Short15.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lbl_Short15.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Short15.ForeColor = System.Drawing.Color.Black
        Me.lbl_Short15.Location = New System.Drawing.Point(1130, 319)
        Me.lbl_Short15.Name = "lbl_Short15"
        Me.lbl_Short15.Size = New System.Drawing.Size(140, 21)
        Me.lbl_Short15.TabIndex = 15195
        Me.lbl_Short15.Text = "F10   Calculator"
        Me.lbl_Short15.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lbl_Short15.Visible = False
        '
        'lbl_Short14
        '
        Me.lbl_Short14.BackColor = System.Drawing.Color.FromArgb(CType(CType(243, Byte), Integer), CType(CType(241, Byte), Integer), CType(CType(204, Byte), Integer))
        Me.lbl_Short14.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lbl_Short14.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Short14.ForeColor = System.Drawing.Color.Black
        Me.lbl_Short14.Location = New System.Drawing.Point(1130, 298)
        Me.lbl_Short14.Name = "lbl_Short14"
        Me.lbl_Short14.Size = New System.Drawing.Size(140, 21)
        Me.lbl_Short14.TabIndex = 15194
        Me.lbl_Short14.Text = "F10   Calculator"
        Me.lbl_Short14.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lbl_Short14.Visible = False
        '
        'lbl_Short13
        '
        Me.lbl_Short13.BackColor = System.Drawing.Color.FromArgb(CType(CType(243, Byte), Integer), CType(CType(241, Byte), Integer), CType(CType(204, Byte), Integer))
        Me.lbl_Short13.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lbl_Short13.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Short13.ForeColor = System.Drawing.Color.Black
        Me.lbl_Short13.Location = New System.Drawing.Point(1130, 277)
        Me.lbl_Short13.Name = "lbl_Short13"
        Me.lbl_Short13.Size = New System.Drawing.Size(140, 21)
        Me.lbl_Short13.TabIndex = 15193
        Me.lbl_Short13.Text = "F10   Calculator"
        Me.lbl_Short13.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lbl_Short13.Visible = False
        '
        'lbl_Short12
        '
        Me.lbl_Short12.BackColor = System.Drawing.Color.FromArgb(CType(CType(243, Byte), Integer), CType(CType(241, Byte), Integer), CType(CType(204, Byte), Integer))
        Me.lbl_Short12.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lbl_Short12.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Short12.ForeColor = System.Drawing.Color.Black
        Me.lbl_Short12.Location = New System.Drawing.Point(1130, 256)
        Me.lbl_Short12.Name = "lbl_Short12"
        Me.lbl_Short12.Size = New System.Drawing.Size(140, 21)
        Me.lbl_Short12.TabIndex = 15192
        Me.lbl_Short12.Text = "F10   Calculator"
        Me.lbl_Short12.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lbl_Short12.Visible = False
        '
        'lbl_Short11
        '
        Me.lbl_Short11.BackColor = System.Drawing.Color.FromArgb(CType(CType(243, Byte), Integer), CType(CType(241, Byte), Integer), CType(CType(204, Byte), Integer))
        Me.lbl_Short11.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lbl_Short11.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Short11.ForeColor = System.Drawing.Color.Black
        Me.lbl_Short11.Location = New System.Drawing.Point(1130, 235)
        Me.lbl_Short11.Name = "lbl_Short11"
        Me.lbl_Short11.Size = New System.Drawing.Size(140, 21)
        Me.lbl_Short11.TabIndex = 15191
        Me.lbl_Short11.Text = "F10   Calculator"
        Me.lbl_Short11.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lbl_Short11.Visible = False
        '
        'lbl_Short10
        '
        Me.lbl_Short10.BackColor = System.Drawing.Color.FromArgb(CType(CType(243, Byte), Integer), CType(CType(241, Byte), Integer), CType(CType(204, Byte), Integer))
        Me.lbl_Short10.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lbl_Short10.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Short10.ForeColor = System.Drawing.Color.Black
        Me.lbl_Short10.Location = New System.Drawing.Point(1130, 214)
        Me.lbl_Short10.Name = "lbl_Short10"
        Me.lbl_Short10.Size = New System.Drawing.Size(140, 21)
        Me.lbl_Short10.TabIndex = 15190
        Me.lbl_Short10.Text = "F10   Calculator"
        Me.lbl_Short10.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lbl_Short10.Visible = False
        '
        'lbl_Short9
        '
        Me.lbl_Short9.BackColor = System.Drawing.Color.FromArgb(CType(CType(243, Byte), Integer), CType(CType(241, Byte), Integer), CType(CType(204, Byte), Integer))
        Me.lbl_Short9.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lbl_Short9.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Short9.ForeColor = System.Drawing.Color.Black
        Me.lbl_Short9.Location = New System.Drawing.Point(1130, 193)
        Me.lbl_Short9.Name = "lbl_Short9"
        Me.lbl_Short9.Size = New System.Drawing.Size(140, 21)
        Me.lbl_Short9.TabIndex = 15189
        Me.lbl_Short9.Text = "F10   Calculator"
        Me.lbl_Short9.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lbl_Short9.Visible = False
        '
        'lbl_Short8
        '
        Me.lbl_Short8.BackColor = System.Drawing.Color.FromArgb(CType(CType(243, Byte), Integer), CType(CType(241, Byte), Integer), CType(CType(204, Byte), Integer))
        Me.lbl_Short8.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lbl_Short8.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Short8.ForeColor = System.Drawing.Color.Black
        Me.lbl_Short8.Location = New System.Drawing.Point(1130, 172)
        Me.lbl_Short8.Name = "lbl_Short8"
        Me.lbl_Short8.Size = New System.Drawing.Size(140, 21)
        Me.lbl_Short8.TabIndex = 15188
        Me.lbl_Short8.Text = "F10   Calculator"
        Me.lbl_Short8.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lbl_Short8.Visible = False
        '
        'lbl_Short7
        '
        Me.lbl_Short7.BackColor = System.Drawing.Color.FromArgb(CType(CType(243, Byte), Integer), CType(CType(241, Byte), Integer), CType(CType(204, Byte), Integer))
        Me.lbl_Short7.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lbl_Short7.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Short7.ForeColor = System.Drawing.Color.Black
        Me.lbl_Short7.Location = New System.Drawing.Point(1130, 151)
        Me.lbl_Short7.Name = "lbl_Short7"
        Me.lbl_Short7.Size = New System.Drawing.Size(140, 21)
        Me.lbl_Short7.TabIndex = 15187
        Me.lbl_Short7.Text = "F10   Calculator"
        Me.lbl_Short7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lbl_Short7.Visible = False
        '
        'lbl_Short6
        '
        Me.lbl_Short6.BackColor = System.Drawing.Color.FromArgb(CType(CType(243, Byte), Integer), CType(CType(241, Byte), Integer), CType(CType(204, Byte), Integer))
        Me.lbl_Short6.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lbl_Short6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Short6.ForeColor = System.Drawing.Color.Black
        Me.lbl_Short6.Location = New System.Drawing.Point(1130, 130)
        Me.lbl_Short6.Name = "lbl_Short6"
        Me.lbl_Short6.Size = New System.Drawing.Size(140, 21)
        Me.lbl_Short6.TabIndex = 15186
        Me.lbl_Short6.Text = "F10   Calculator"
        Me.lbl_Short6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lbl_Short6.Visible = False
        '
        'lbl_Short5
        '
        Me.lbl_Short5.BackColor = System.Drawing.Color.FromArgb(CType(CType(243, Byte), Integer), CType(CType(241, Byte), Integer), CType(CType(204, Byte), Integer))
        Me.lbl_Short5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lbl_Short5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Short5.ForeColor = System.Drawing.Color.Black
        Me.lbl_Short5.Location = New System.Drawing.Point(1130, 109)
        Me.lbl_Short5.Name = "lbl_Short5"
        Me.lbl_Short5.Size = New System.Drawing.Size(140, 21)
        Me.lbl_Short5.TabIndex = 15185
        Me.lbl_Short5.Text = "F10   Calculator"
        Me.lbl_Short5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lbl_Short5.Visible = False
        '
        'lbl_Short4
        '
        Me.lbl_Short4.BackColor = System.Drawing.Color.FromArgb(CType(CType(243, Byte), Integer), CType(CType(241, Byte), Integer), CType(CType(204, Byte), Integer))
        Me.lbl_Short4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lbl_Short4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Short4.ForeColor = System.Drawing.Color.Black
        Me.lbl_Short4.Location = New System.Drawing.Point(1130, 88)
        Me.lbl_Short4.Name = "lbl_Short4"
        Me.lbl_Short4.Size = New System.Drawing.Size(140, 21)
        Me.lbl_Short4.TabIndex = 15184
        Me.lbl_Short4.Text = "F10   Calculator"
        Me.lbl_Short4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lbl_Short4.Visible = False
        '
        'lbl_Short3
        '
        Me.lbl_Short3.BackColor = System.Drawing.Color.FromArgb(CType(CType(243, Byte), Integer), CType(CType(241, Byte), Integer), CType(CType(204, Byte), Integer))
        Me.lbl_Short3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lbl_Short3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Short3.ForeColor = System.Drawing.Color.Black
        Me.lbl_Short3.Location = New System.Drawing.Point(1130, 67)
        Me.lbl_Short3.Name = "lbl_Short3"
        Me.lbl_Short3.Size = New System.Drawing.Size(140, 21)
        Me.lbl_Short3.TabIndex = 15183
        Me.lbl_Short3.Text = "F10   Calculator"
        Me.lbl_Short3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lbl_Short3.Visible = False
        '
        'lbl_Short2
        '
        Me.lbl_Short2.BackColor = System.Drawing.Color.FromArgb(CType(CType(243, Byte), Integer), CType(CType(241, Byte), Integer), CType(CType(204, Byte), Integer))
        Me.lbl_Short2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lbl_Short2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Short2.ForeColor = System.Drawing.Color.Black
        Me.lbl_Short2.Location = New System.Drawing.Point(1130, 46)
        Me.lbl_Short2.Name = "lbl_Short2"
        Me.lbl_Short2.Size = New System.Drawing.Size(140, 21)
        Me.lbl_Short2.TabIndex = 15182
        Me.lbl_Short2.Text = "F10   Calculator"
        Me.lbl_Short2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lbl_Short2.Visible = False
        '
        'lbl_Short1
        '
        Me.lbl_Short1.BackColor = System.Drawing.Color.FromArgb(CType(CType(243, Byte), Integer), CType(CType(241, Byte), Integer), CType(CType(204, Byte), Integer))
        Me.lbl_Short1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lbl_Short1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Short1.ForeColor = System.Drawing.Color.Black
        Me.lbl_Short1.Location = New System.Drawing.Point(1130, 25)
        Me.lbl_Short1.Name = "lbl_Short1"
        Me.lbl_Short1.Size = New System.Drawing.Size(140, 21)
        Me.lbl_Short1.TabIndex = 15181
        Me.lbl_Short1.Text = "F10   Calculator"
        Me.lbl_Short1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lbl_Short1.Visible = False
        '
        'lblShortCut
        '
        Me.lblShortCut.BackColor = System.Drawing.Color.FromArgb(CType(CType(155, Byte), Integer), CType(CType(160, Byte), Integer), CType(CType(137, Byte), Integer))
        Me.lblShortCut.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblShortCut.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblShortCut.Location = New System.Drawing.Point(1127, 0)
        Me.lblShortCut.Name = "lblShortCut"
        Me.lblShortCut.Size = New System.Drawing.Size(140, 25)
        Me.lblShortCut.TabIndex = 15179
        Me.lblShortCut.Text = "Shortcut Keys"
        Me.lblShortCut.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LeftGrpBox
        '
        Me.LeftGrpBox.BackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.LeftGrpBox.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LeftGrpBox.Location = New System.Drawing.Point(1131, 20)
        Me.LeftGrpBox.Name = "LeftGrpBox"
        Me.LeftGrpBox.Size = New System.Drawing.Size(140, 614)
        Me.LeftGrpBox.TabIndex = 15178
        Me.LeftGrpBox.TabStop = False
        '
        'lblMaster
        '
        Me.lblMaster.AutoSize = True
        Me.lblMaster.BackColor = System.Drawing.Color.FromArgb(CType(CType(155, Byte), Integer), CType(CType(160, Byte), Integer), CType(CType(137, Byte), Integer))
        Me.lblMaster.Enabled = False
        Me.lblMaster.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMaster.ForeColor = System.Drawing.Color.White
        Me.lblMaster.Location = New System.Drawing.Point(86, 3)
        Me.lblMaster.Name = "lblMaster"
        Me.lblMaster.Size = New System.Drawing.Size(58, 20)
        Me.lblMaster.TabIndex = 15172
        Me.lblMaster.Text = "Master"
        '
        'lblReports
        '
        Me.lblReports.AutoSize = True
        Me.lblReports.BackColor = System.Drawing.Color.FromArgb(CType(CType(155, Byte), Integer), CType(CType(160, Byte), Integer), CType(CType(137, Byte), Integer))
        Me.lblReports.Enabled = False
        Me.lblReports.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblReports.ForeColor = System.Drawing.Color.White
        Me.lblReports.Location = New System.Drawing.Point(262, 3)
        Me.lblReports.Name = "lblReports"
        Me.lblReports.Size = New System.Drawing.Size(66, 20)
        Me.lblReports.TabIndex = 15170
        Me.lblReports.Text = "Reports"
        '
        'AdminTV
        '
        Me.AdminTV.BackColor = System.Drawing.Color.FromArgb(CType(CType(189, Byte), Integer), CType(CType(228, Byte), Integer), CType(CType(173, Byte), Integer))
        Me.AdminTV.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.AdminTV.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.AdminTV.ForeColor = System.Drawing.Color.FromArgb(CType(CType(7, Byte), Integer), CType(CType(35, Byte), Integer), CType(CType(108, Byte), Integer))
        Me.AdminTV.ImageIndex = 0
        Me.AdminTV.ImageList = Me.ImageList2
        Me.AdminTV.Indent = 11
        Me.AdminTV.ItemHeight = 18
        Me.AdminTV.LineColor = System.Drawing.Color.FromArgb(CType(CType(226, Byte), Integer), CType(CType(241, Byte), Integer), CType(CType(208, Byte), Integer))
        Me.AdminTV.Location = New System.Drawing.Point(450, 28)
        Me.AdminTV.Name = "AdminTV"
        Me.AdminTV.SelectedImageIndex = 0
        Me.AdminTV.ShowLines = False
        Me.AdminTV.ShowPlusMinus = False
        Me.AdminTV.ShowRootLines = False
        Me.AdminTV.Size = New System.Drawing.Size(361, 266)
        Me.AdminTV.TabIndex = 15173
        Me.AdminTV.Visible = False
        '
        'lblTransactions
        '
        Me.lblTransactions.AutoSize = True
        Me.lblTransactions.BackColor = System.Drawing.Color.FromArgb(CType(CType(155, Byte), Integer), CType(CType(160, Byte), Integer), CType(CType(137, Byte), Integer))
        Me.lblTransactions.Enabled = False
        Me.lblTransactions.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTransactions.ForeColor = System.Drawing.Color.White
        Me.lblTransactions.Location = New System.Drawing.Point(156, 3)
        Me.lblTransactions.Name = "lblTransactions"
        Me.lblTransactions.Size = New System.Drawing.Size(100, 20)
        Me.lblTransactions.TabIndex = 15169
        Me.lblTransactions.Text = "Transactions"
        '
        'DispTV
        '
        Me.DispTV.BackColor = System.Drawing.Color.FromArgb(CType(CType(189, Byte), Integer), CType(CType(228, Byte), Integer), CType(CType(173, Byte), Integer))
        Me.DispTV.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.DispTV.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DispTV.ForeColor = System.Drawing.Color.FromArgb(CType(CType(7, Byte), Integer), CType(CType(35, Byte), Integer), CType(CType(108, Byte), Integer))
        Me.DispTV.ImageIndex = 0
        Me.DispTV.ImageList = Me.ImageList2
        Me.DispTV.Indent = 11
        Me.DispTV.ItemHeight = 18
        Me.DispTV.LineColor = System.Drawing.Color.FromArgb(CType(CType(226, Byte), Integer), CType(CType(241, Byte), Integer), CType(CType(208, Byte), Integer))
        Me.DispTV.Location = New System.Drawing.Point(266, 28)
        Me.DispTV.Name = "DispTV"
        Me.DispTV.SelectedImageIndex = 0
        Me.DispTV.ShowLines = False
        Me.DispTV.ShowPlusMinus = False
        Me.DispTV.ShowRootLines = False
        Me.DispTV.Size = New System.Drawing.Size(361, 266)
        Me.DispTV.TabIndex = 15174
        Me.DispTV.Visible = False
        '
        'lblAdminstrator
        '
        Me.lblAdminstrator.AutoSize = True
        Me.lblAdminstrator.BackColor = System.Drawing.Color.FromArgb(CType(CType(155, Byte), Integer), CType(CType(160, Byte), Integer), CType(CType(137, Byte), Integer))
        Me.lblAdminstrator.Enabled = False
        Me.lblAdminstrator.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAdminstrator.ForeColor = System.Drawing.Color.White
        Me.lblAdminstrator.Location = New System.Drawing.Point(446, 3)
        Me.lblAdminstrator.Name = "lblAdminstrator"
        Me.lblAdminstrator.Size = New System.Drawing.Size(110, 20)
        Me.lblAdminstrator.TabIndex = 15168
        Me.lblAdminstrator.Text = "Administration"
        '
        'lblCompany
        '
        Me.lblCompany.AutoSize = True
        Me.lblCompany.BackColor = System.Drawing.Color.WhiteSmoke
        Me.lblCompany.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCompany.ForeColor = System.Drawing.Color.Black
        Me.lblCompany.Location = New System.Drawing.Point(8, 3)
        Me.lblCompany.Name = "lblCompany"
        Me.lblCompany.Size = New System.Drawing.Size(76, 20)
        Me.lblCompany.TabIndex = 15167
        Me.lblCompany.Text = "Company"
        '
        'TransTV
        '
        Me.TransTV.BackColor = System.Drawing.Color.FromArgb(CType(CType(189, Byte), Integer), CType(CType(228, Byte), Integer), CType(CType(173, Byte), Integer))
        Me.TransTV.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TransTV.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TransTV.ForeColor = System.Drawing.Color.FromArgb(CType(CType(7, Byte), Integer), CType(CType(35, Byte), Integer), CType(CType(108, Byte), Integer))
        Me.TransTV.ImageIndex = 0
        Me.TransTV.ImageList = Me.ImageList2
        Me.TransTV.Indent = 11
        Me.TransTV.ItemHeight = 18
        Me.TransTV.LineColor = System.Drawing.Color.FromArgb(CType(CType(226, Byte), Integer), CType(CType(241, Byte), Integer), CType(CType(208, Byte), Integer))
        Me.TransTV.Location = New System.Drawing.Point(160, 28)
        Me.TransTV.Name = "TransTV"
        Me.TransTV.SelectedImageIndex = 0
        Me.TransTV.ShowLines = False
        Me.TransTV.ShowPlusMinus = False
        Me.TransTV.ShowRootLines = False
        Me.TransTV.Size = New System.Drawing.Size(361, 266)
        Me.TransTV.TabIndex = 15175
        Me.TransTV.Visible = False
        '
        'MasterTV
        '
        Me.MasterTV.BackColor = System.Drawing.Color.FromArgb(CType(CType(189, Byte), Integer), CType(CType(228, Byte), Integer), CType(CType(173, Byte), Integer))
        Me.MasterTV.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.MasterTV.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MasterTV.ForeColor = System.Drawing.Color.FromArgb(CType(CType(7, Byte), Integer), CType(CType(35, Byte), Integer), CType(CType(108, Byte), Integer))
        Me.MasterTV.ImageIndex = 0
        Me.MasterTV.ImageList = Me.ImageList2
        Me.MasterTV.Indent = 11
        Me.MasterTV.ItemHeight = 18
        Me.MasterTV.LineColor = System.Drawing.Color.FromArgb(CType(CType(226, Byte), Integer), CType(CType(241, Byte), Integer), CType(CType(208, Byte), Integer))
        Me.MasterTV.Location = New System.Drawing.Point(90, 28)
        Me.MasterTV.Name = "MasterTV"
        Me.MasterTV.SelectedImageIndex = 0
        Me.MasterTV.ShowLines = False
        Me.MasterTV.ShowPlusMinus = False
        Me.MasterTV.ShowRootLines = False
        Me.MasterTV.Size = New System.Drawing.Size(361, 266)
        Me.MasterTV.TabIndex = 15176
        Me.MasterTV.Visible = False
        '
        'CompTV
        '
        Me.CompTV.BackColor = System.Drawing.Color.FromArgb(CType(CType(189, Byte), Integer), CType(CType(228, Byte), Integer), CType(CType(173, Byte), Integer))
        Me.CompTV.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.CompTV.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CompTV.ForeColor = System.Drawing.Color.FromArgb(CType(CType(7, Byte), Integer), CType(CType(35, Byte), Integer), CType(CType(108, Byte), Integer))
        Me.CompTV.ImageIndex = 2
        Me.CompTV.ImageList = Me.ImageList1
        Me.CompTV.Indent = 5
        Me.CompTV.ItemHeight = 18
        Me.CompTV.LineColor = System.Drawing.Color.FromArgb(CType(CType(226, Byte), Integer), CType(CType(241, Byte), Integer), CType(CType(208, Byte), Integer))
        Me.CompTV.Location = New System.Drawing.Point(6, 28)
        Me.CompTV.Name = "CompTV"
        Me.CompTV.SelectedImageIndex = 2
        Me.CompTV.ShowRootLines = False
        Me.CompTV.Size = New System.Drawing.Size(361, 266)
        Me.CompTV.TabIndex = 15171
        Me.CompTV.Visible = False
        '
        'TopGrpBox
        '
        Me.TopGrpBox.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TopGrpBox.Location = New System.Drawing.Point(2, 0)
        Me.TopGrpBox.Name = "TopGrpBox"
        Me.TopGrpBox.Size = New System.Drawing.Size(1142, 25)
        Me.TopGrpBox.TabIndex = 15177
        Me.TopGrpBox.TabStop = False
        '
        'ScreenBackPic
        '
        Me.ScreenBackPic.BackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.ScreenBackPic.BackgroundImage = My.Resources.Resources.mainfrompic1
        Me.ScreenBackPic.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.ScreenBackPic.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ScreenBackPic.Location = New System.Drawing.Point(2, 26)
        Me.ScreenBackPic.Name = "ScreenBackPic"
        Me.ScreenBackPic.Size = New System.Drawing.Size(1127, 617)
        Me.ScreenBackPic.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.ScreenBackPic.TabIndex = 15212
        Me.ScreenBackPic.TabStop = False
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(246, Byte), Integer), CType(CType(247, Byte), Integer))
        Me.Label1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label1.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(155, 711)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(325, 24)
        Me.Label1.TabIndex = 15213
        Me.Label1.Text = "© Northwind Software Pvt. Ltd.   www.northwind-soft.example"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblModelValidupto
        '
        Me.lblModelValidupto.BackColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(246, Byte), Integer), CType(CType(247, Byte), Integer))
        Me.lblModelValidupto.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblModelValidupto.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblModelValidupto.Location = New System.Drawing.Point(817, 711)
        Me.lblModelValidupto.Name = "lblModelValidupto"
        Me.lblModelValidupto.Size = New System.Drawing.Size(325, 24)
        Me.lblModelValidupto.TabIndex = 15217
        Me.lblModelValidupto.Text = "Model : ;Subscription Valid upto "
        Me.lblModelValidupto.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblRegisterTo
        '
        Me.lblRegisterTo.BackColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(246, Byte), Integer), CType(CType(247, Byte), Integer))
        Me.lblRegisterTo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblRegisterTo.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRegisterTo.Location = New System.Drawing.Point(817, 687)
        Me.lblRegisterTo.Name = "lblRegisterTo"
        Me.lblRegisterTo.Size = New System.Drawing.Size(325, 24)
        Me.lblRegisterTo.TabIndex = 15216
        Me.lblRegisterTo.Text = "Register to : "
        Me.lblRegisterTo.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblContactPerson
        '
        Me.lblContactPerson.BackColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(246, Byte), Integer), CType(CType(247, Byte), Integer))
        Me.lblContactPerson.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblContactPerson.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblContactPerson.Location = New System.Drawing.Point(486, 711)
        Me.lblContactPerson.Name = "lblContactPerson"
        Me.lblContactPerson.Size = New System.Drawing.Size(325, 24)
        Me.lblContactPerson.TabIndex = 15219
        Me.lblContactPerson.Text = "Contact Person : "
        Me.lblContactPerson.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblInstallBy
        '
        Me.lblInstallBy.BackColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(246, Byte), Integer), CType(CType(247, Byte), Integer))
        Me.lblInstallBy.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblInstallBy.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblInstallBy.Location = New System.Drawing.Point(486, 687)
        Me.lblInstallBy.Name = "lblInstallBy"
        Me.lblInstallBy.Size = New System.Drawing.Size(325, 24)
        Me.lblInstallBy.TabIndex = 15218
        Me.lblInstallBy.Text = "Installed By : "
        Me.lblInstallBy.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(716, 362)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(75, 23)
        Me.Button1.TabIndex = 15221
        Me.Button1.Text = "Button1"
        Me.Button1.UseVisualStyleBackColor = True
        Me.Button1.Visible = False
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(627, 115)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(75, 23)
        Me.Button2.TabIndex = 15222
        Me.Button2.Text = "Button2"
        Me.Button2.UseVisualStyleBackColor = True
        Me.Button2.Visible = False
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(872, 174)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(77, 25)
        Me.Label6.TabIndex = 15223
        Me.Label6.Text = "&Label6"
        Me.Label6.Visible = False
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(856, 199)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(77, 25)
        Me.Label7.TabIndex = 15224
        Me.Label7.Text = "La&bel7"
        Me.Label7.Visible = False
        '
        'lblAddons
        '
        Me.lblAddons.AutoSize = True
        Me.lblAddons.BackColor = System.Drawing.Color.FromArgb(CType(CType(155, Byte), Integer), CType(CType(160, Byte), Integer), CType(CType(137, Byte), Integer))
        Me.lblAddons.Enabled = False
        Me.lblAddons.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAddons.ForeColor = System.Drawing.Color.White
        Me.lblAddons.Location = New System.Drawing.Point(565, 3)
        Me.lblAddons.Name = "lblAddons"
        Me.lblAddons.Size = New System.Drawing.Size(64, 20)
        Me.lblAddons.TabIndex = 15225
        Me.lblAddons.Text = "Addons"
        '
        'AddonsTV
        '
        Me.AddonsTV.BackColor = System.Drawing.Color.FromArgb(CType(CType(189, Byte), Integer), CType(CType(228, Byte), Integer), CType(CType(173, Byte), Integer))
        Me.AddonsTV.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.AddonsTV.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.AddonsTV.ForeColor = System.Drawing.Color.FromArgb(CType(CType(7, Byte), Integer), CType(CType(35, Byte), Integer), CType(CType(108, Byte), Integer))
        Me.AddonsTV.ImageIndex = 0
        Me.AddonsTV.ImageList = Me.ImageList2
        Me.AddonsTV.Indent = 11
        Me.AddonsTV.ItemHeight = 18
        Me.AddonsTV.LineColor = System.Drawing.Color.FromArgb(CType(CType(226, Byte), Integer), CType(CType(241, Byte), Integer), CType(CType(208, Byte), Integer))
        Me.AddonsTV.Location = New System.Drawing.Point(569, 28)
        Me.AddonsTV.Name = "AddonsTV"
        Me.AddonsTV.SelectedImageIndex = 0
        Me.AddonsTV.ShowLines = False
        Me.AddonsTV.ShowPlusMinus = False
        Me.AddonsTV.ShowRootLines = False
        Me.AddonsTV.Size = New System.Drawing.Size(361, 266)
        Me.AddonsTV.TabIndex = 15226
        Me.AddonsTV.Visible = False
        '
        'Button3
        '
        Me.Button3.Location = New System.Drawing.Point(817, 334)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(99, 29)
        Me.Button3.TabIndex = 15227
        Me.Button3.Text = "Button3"
        Me.Button3.UseVisualStyleBackColor = True
        Me.Button3.Visible = False
        '
        'TextBox1
        '
        Me.TextBox1.Location = New System.Drawing.Point(256, 362)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(214, 20)
        Me.TextBox1.TabIndex = 15228
        Me.TextBox1.Visible = False
        '
        'Button4
        '
        Me.Button4.Location = New System.Drawing.Point(495, 319)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(75, 23)
        Me.Button4.TabIndex = 15229
        Me.Button4.Text = "Button4"
        Me.Button4.UseVisualStyleBackColor = True
        Me.Button4.Visible = False
        '
        'Button5
        '
        Me.Button5.Location = New System.Drawing.Point(233, 334)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(75, 23)
        Me.Button5.TabIndex = 15230
        Me.Button5.Text = "Button5"
        Me.Button5.UseVisualStyleBackColor = True
        Me.Button5.Visible = False
        '
        'Button6
        '
        Me.Button6.Location = New System.Drawing.Point(495, 348)
        Me.Button6.Name = "Button6"
        Me.Button6.Size = New System.Drawing.Size(75, 23)
        Me.Button6.TabIndex = 15231
        Me.Button6.Text = "Button6"
        Me.Button6.UseVisualStyleBackColor = True
        Me.Button6.Visible = False
        '
        'ProgBar
        '
        Me.ProgBar.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.ProgBar.BackColor = System.Drawing.SystemColors.Control
        Me.ProgBar.ForeColor = System.Drawing.Color.FromArgb(CType(CType(143, Byte), Integer), CType(CType(144, Byte), Integer), CType(CType(146, Byte), Integer))
        Me.ProgBar.Location = New System.Drawing.Point(532, 713)
        Me.ProgBar.MarqueeAnimationSpeed = 10000
        Me.ProgBar.Name = "ProgBar"
        Me.ProgBar.Size = New System.Drawing.Size(500, 15)
        Me.ProgBar.Step = 0
        Me.ProgBar.Style = System.Windows.Forms.ProgressBarStyle.Continuous
        Me.ProgBar.TabIndex = 15232
        Me.ProgBar.Visible = False
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(246, Byte), Integer), CType(CType(247, Byte), Integer))
        Me.Label2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label2.Font = New System.Drawing.Font("Tahoma", 9.75!)
        Me.Label2.ForeColor = System.Drawing.Color.Black
        Me.Label2.Location = New System.Drawing.Point(1142, 687)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(102, 48)
        Me.Label2.TabIndex = 15233
        Me.Label2.Text = "Last Backup on 12-06-2021"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Label2.Visible = False
        '
        'TextBox2
        '
        Me.TextBox2.Location = New System.Drawing.Point(579, 362)
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox2.Size = New System.Drawing.Size(100, 20)
        Me.TextBox2.TabIndex = 15234
        Me.TextBox2.Visible = False
        '
        'TextBox3
        '
        Me.TextBox3.Location = New System.Drawing.Point(602, 334)
        Me.TextBox3.Name = "TextBox3"
        Me.TextBox3.Size = New System.Drawing.Size(100, 20)
        Me.TextBox3.TabIndex = 15235
        Me.TextBox3.Visible = False
        '
        'BulkPrintTV
        '
        Me.BulkPrintTV.BackColor = System.Drawing.Color.FromArgb(CType(CType(189, Byte), Integer), CType(CType(228, Byte), Integer), CType(CType(173, Byte), Integer))
        Me.BulkPrintTV.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.BulkPrintTV.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BulkPrintTV.ForeColor = System.Drawing.Color.FromArgb(CType(CType(7, Byte), Integer), CType(CType(35, Byte), Integer), CType(CType(108, Byte), Integer))
        Me.BulkPrintTV.ImageIndex = 0
        Me.BulkPrintTV.ImageList = Me.ImageList2
        Me.BulkPrintTV.Indent = 11
        Me.BulkPrintTV.ItemHeight = 18
        Me.BulkPrintTV.LineColor = System.Drawing.Color.FromArgb(CType(CType(226, Byte), Integer), CType(CType(241, Byte), Integer), CType(CType(208, Byte), Integer))
        Me.BulkPrintTV.Location = New System.Drawing.Point(344, 28)
        Me.BulkPrintTV.Name = "BulkPrintTV"
        Me.BulkPrintTV.SelectedImageIndex = 0
        Me.BulkPrintTV.ShowLines = False
        Me.BulkPrintTV.ShowPlusMinus = False
        Me.BulkPrintTV.ShowRootLines = False
        Me.BulkPrintTV.Size = New System.Drawing.Size(361, 266)
        Me.BulkPrintTV.TabIndex = 15237
        Me.BulkPrintTV.Visible = False
        '
        'lblBulkPrint
        '
        Me.lblBulkPrint.AutoSize = True
        Me.lblBulkPrint.BackColor = System.Drawing.Color.FromArgb(CType(CType(155, Byte), Integer), CType(CType(160, Byte), Integer), CType(CType(137, Byte), Integer))
        Me.lblBulkPrint.Enabled = False
        Me.lblBulkPrint.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBulkPrint.ForeColor = System.Drawing.Color.White
        Me.lblBulkPrint.Location = New System.Drawing.Point(340, 3)
        Me.lblBulkPrint.Name = "lblBulkPrint"
        Me.lblBulkPrint.Size = New System.Drawing.Size(97, 20)
        Me.lblBulkPrint.TabIndex = 15236
        Me.lblBulkPrint.Text = "Bulk Printing"
        '
        'lblDollarSrno
        '
        Me.lblDollarSrno.BackColor = System.Drawing.Color.Maroon
        Me.lblDollarSrno.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblDollarSrno.Font = New System.Drawing.Font("Tahoma", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDollarSrno.ForeColor = System.Drawing.Color.White
        Me.lblDollarSrno.Location = New System.Drawing.Point(8, 544)
        Me.lblDollarSrno.Name = "lblDollarSrno"
        Me.lblDollarSrno.Size = New System.Drawing.Size(300, 20)
        Me.lblDollarSrno.TabIndex = 15238
        Me.lblDollarSrno.Text = "Dollar SrNo : "
        Me.lblDollarSrno.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblDollarSrno.Visible = False
        '
        'lblCompName
        '
        Me.lblCompName.BackColor = System.Drawing.Color.Maroon
        Me.lblCompName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblCompName.Font = New System.Drawing.Font("Tahoma", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCompName.ForeColor = System.Drawing.Color.White
        Me.lblCompName.Location = New System.Drawing.Point(8, 568)
        Me.lblCompName.Name = "lblCompName"
        Me.lblCompName.Size = New System.Drawing.Size(300, 20)
        Me.lblCompName.TabIndex = 15239
        Me.lblCompName.Text = "Company Name : "
        Me.lblCompName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblCompName.Visible = False
        '
        'lblDollarModel
        '
        Me.lblDollarModel.BackColor = System.Drawing.Color.Maroon
        Me.lblDollarModel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblDollarModel.Font = New System.Drawing.Font("Tahoma", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDollarModel.ForeColor = System.Drawing.Color.White
        Me.lblDollarModel.Location = New System.Drawing.Point(8, 520)
        Me.lblDollarModel.Name = "lblDollarModel"
        Me.lblDollarModel.Size = New System.Drawing.Size(300, 20)
        Me.lblDollarModel.TabIndex = 15240
        Me.lblDollarModel.Text = "Dollar Model : "
        Me.lblDollarModel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblDollarModel.Visible = False
        '
        'lblFinanclYr
        '
        Me.lblFinanclYr.BackColor = System.Drawing.Color.Maroon
        Me.lblFinanclYr.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblFinanclYr.Font = New System.Drawing.Font("Tahoma", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFinanclYr.ForeColor = System.Drawing.Color.White
        Me.lblFinanclYr.Location = New System.Drawing.Point(8, 616)
        Me.lblFinanclYr.Name = "lblFinanclYr"
        Me.lblFinanclYr.Size = New System.Drawing.Size(1113, 20)
        Me.lblFinanclYr.TabIndex = 15241
        Me.lblFinanclYr.Text = "F. Y. : "
        Me.lblFinanclYr.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblFinanclYr.Visible = False
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(844, 30)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(55, 16)
        Me.Label3.TabIndex = 15242
        Me.Label3.Text = "Label3"
        '
        'TextBox4
        '
        Me.TextBox4.Location = New System.Drawing.Point(478, 406)
        Me.TextBox4.Margin = New System.Windows.Forms.Padding(2)
        Me.TextBox4.Multiline = True
        Me.TextBox4.Name = "TextBox4"
        Me.TextBox4.Size = New System.Drawing.Size(332, 20)
        Me.TextBox4.TabIndex = 15243
        Me.TextBox4.Text = resources.GetString("TextBox4.Text")
        Me.TextBox4.Visible = False
        '
        'lbl_Short22
        '
        Me.lbl_Short22.BackColor = System.Drawing.Color.FromArgb(CType(CType(243, Byte), Integer), CType(CType(241, Byte), Integer), CType(CType(204, Byte), Integer))
        Me.lbl_Short22.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lbl_Short22.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Short22.ForeColor = System.Drawing.Color.Black
        Me.lbl_Short22.Location = New System.Drawing.Point(1130, 466)
        Me.lbl_Short22.Name = "lbl_Short22"
        Me.lbl_Short22.Size = New System.Drawing.Size(140, 21)
        Me.lbl_Short22.TabIndex = 15244
        Me.lbl_Short22.Text = "F10   Calculator"
        Me.lbl_Short22.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lbl_Short22.Visible = False
        '
        'lbl_Short23
        '
        Me.lbl_Short23.BackColor = System.Drawing.Color.FromArgb(CType(CType(243, Byte), Integer), CType(CType(241, Byte), Integer), CType(CType(204, Byte), Integer))
        Me.lbl_Short23.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lbl_Short23.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Short23.ForeColor = System.Drawing.Color.Black
        Me.lbl_Short23.Location = New System.Drawing.Point(1130, 487)
        Me.lbl_Short23.Name = "lbl_Short23"
        Me.lbl_Short23.Size = New System.Drawing.Size(140, 21)
        Me.lbl_Short23.TabIndex = 15245
        Me.lbl_Short23.Text = "F10   Calculator"
        Me.lbl_Short23.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lbl_Short23.Visible = False
        '
        'lbl_Short24
        '
        Me.lbl_Short24.BackColor = System.Drawing.Color.FromArgb(CType(CType(243, Byte), Integer), CType(CType(241, Byte), Integer), CType(CType(204, Byte), Integer))
        Me.lbl_Short24.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lbl_Short24.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Short24.ForeColor = System.Drawing.Color.Black
        Me.lbl_Short24.Location = New System.Drawing.Point(1130, 508)
        Me.lbl_Short24.Name = "lbl_Short24"
        Me.lbl_Short24.Size = New System.Drawing.Size(140, 21)
        Me.lbl_Short24.TabIndex = 15246
        Me.lbl_Short24.Text = "F10   Calculator"
        Me.lbl_Short24.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lbl_Short24.Visible = False
        '
        'lbl_Short25
        '
        Me.lbl_Short25.BackColor = System.Drawing.Color.FromArgb(CType(CType(243, Byte), Integer), CType(CType(241, Byte), Integer), CType(CType(204, Byte), Integer))
        Me.lbl_Short25.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lbl_Short25.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Short25.ForeColor = System.Drawing.Color.Black
        Me.lbl_Short25.Location = New System.Drawing.Point(1130, 529)
        Me.lbl_Short25.Name = "lbl_Short25"
        Me.lbl_Short25.Size = New System.Drawing.Size(140, 21)
        Me.lbl_Short25.TabIndex = 15247
        Me.lbl_Short25.Text = "F10   Calculator"
        Me.lbl_Short25.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lbl_Short25.Visible = False
        '
        'frmMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1361, 749)
        Me.Controls.Add(Me.lbl_Short25)
        Me.Controls.Add(Me.lbl_Short24)
        Me.Controls.Add(Me.lbl_Short23)
        Me.Controls.Add(Me.lbl_Short22)
        Me.Controls.Add(Me.TextBox4)
        Me.Controls.Add(Me.AddonsTV)
        Me.Controls.Add(Me.AdminTV)
        Me.Controls.Add(Me.BulkPrintTV)
        Me.Controls.Add(Me.DispTV)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.TransTV)
        Me.Controls.Add(Me.MasterTV)
        Me.Controls.Add(Me.lblFinanclYr)
        Me.Controls.Add(Me.lblDollarModel)
        Me.Controls.Add(Me.lblCompName)
        Me.Controls.Add(Me.lblDollarSrno)
        Me.Controls.Add(Me.lblBulkPrint)
        Me.Controls.Add(Me.TextBox3)
        Me.Controls.Add(Me.TextBox2)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.ProgBar)
        Me.Controls.Add(Me.Button6)
        Me.Controls.Add(Me.Button5)
        Me.Controls.Add(Me.Button4)
        Me.Controls.Add(Me.TextBox1)
        Me.Controls.Add(Me.Button3)
        Me.Controls.Add(Me.lblAddons)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.PictureBox2)
        Me.Controls.Add(Me.lblCompCode)
        Me.Controls.Add(Me.lblContactPerson)
        Me.Controls.Add(Me.lblInstallBy)
        Me.Controls.Add(Me.lblModelValidupto)
        Me.Controls.Add(Me.lblRegisterTo)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.lblDateTime)
        Me.Controls.Add(Me.lblCompInfo)
        Me.Controls.Add(Me.lblFormInfo)
        Me.Controls.Add(Me.lblCalculator)
        Me.Controls.Add(Me.BottomGrp)
        Me.Controls.Add(Me.lbl_Short28)
        Me.Controls.Add(Me.lbl_Short27)
        Me.Controls.Add(Me.lbl_Short26)
        Me.Controls.Add(Me.lbl_Short21)
        Me.Controls.Add(Me.lbl_Short20)
        Me.Controls.Add(Me.lbl_Short19)
        Me.Controls.Add(Me.lbl_Short18)
        Me.Controls.Add(Me.lbl_Short17)
        Me.Controls.Add(Me.lbl_Short16)
        Me.Controls.Add(Me.lbl_Short15)
        Me.Controls.Add(Me.lbl_Short14)
        Me.Controls.Add(Me.lbl_Short13)
        Me.Controls.Add(Me.lbl_Short12)
        Me.Controls.Add(Me.lbl_Short11)
        Me.Controls.Add(Me.lbl_Short10)
        Me.Controls.Add(Me.lbl_Short9)
        Me.Controls.Add(Me.lbl_Short8)
        Me.Controls.Add(Me.lbl_Short7)
        Me.Controls.Add(Me.lbl_Short6)
        Me.Controls.Add(Me.lbl_Short5)
        Me.Controls.Add(Me.lbl_Short4)
        Me.Controls.Add(Me.lbl_Short3)
        Me.Controls.Add(Me.lbl_Short2)
        Me.Controls.Add(Me.lbl_Short1)
        Me.Controls.Add(Me.lblShortCut)
        Me.Controls.Add(Me.lblMaster)
        Me.Controls.Add(Me.lblReports)
        Me.Controls.Add(Me.lblTransactions)
        Me.Controls.Add(Me.lblAdminstrator)
        Me.Controls.Add(Me.lblCompany)
        Me.Controls.Add(Me.CompTV)
        Me.Controls.Add(Me.TopGrpBox)
        Me.Controls.Add(Me.LeftGrpBox)
        Me.Controls.Add(Me.ScreenBackPic)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Name = "frmMain"
        Me.Text = "CybeVia"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BottomGrp, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LeftGrpBox, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TopGrpBox, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ScreenBackPic, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
