Partial Class FrmBarCodeDesigner
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmBarCodeDesigner))
        Me.ColorDialog1 = New System.Windows.Forms.ColorDialog()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.KpListDefault1 = New CybeVia.KPListDefault()
        Me.KpListBox6 = New CybeVia.KPListDefault()
        Me.KpListBox7 = New CybeVia.KPListDefault()
        Me.KpListDefault2 = New CybeVia.KPListDefault()
        Me.KpTextBox1 = New CybeVia.KPTextBox()
        Me.KpListDefault3 = New CybeVia.KPListDefault()
        Me.KpListDefault4 = New CybeVia.KPListDefault()
        Me.KpTextBox6 = New CybeVia.KPTextBox()
        Me.KpTextBox9 = New CybeVia.KPTextBox()
        Me.KpTextBox8 = New CybeVia.KPTextBox()
        Me.KpTextBox7 = New CybeVia.KPTextBox()
        Me.KpTextBox5 = New CybeVia.KPTextBox()
        Me.KpTextBox4 = New CybeVia.KPTextBox()
        Me.KpTextBox3 = New CybeVia.KPTextBox()
        Me.KpTextBox10 = New CybeVia.KPTextBox()
        Me.CmdNext1 = New System.Windows.Forms.Button()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.Button10 = New System.Windows.Forms.Button()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.RadioButton2 = New System.Windows.Forms.RadioButton()
        Me.RadioButton1 = New System.Windows.Forms.RadioButton()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.TabPage4 = New System.Windows.Forms.TabPage()
        Me.BarcodeConfig = New System.Windows.Forms.GroupBox()
        Me.txtFontName = New CybeVia.KPListDefault()
        Me.txtFontStyle = New CybeVia.KPListDefault()
        Me.PickBackColor = New System.Windows.Forms.Button()
        Me.CmdBackColor = New System.Windows.Forms.PictureBox()
        Me.lblBackColor = New System.Windows.Forms.Label()
        Me.cmdColors = New System.Windows.Forms.PictureBox()
        Me.pickcolor = New System.Windows.Forms.Button()
        Me.txtFontSize = New CybeVia.KPTextBox()
        Me.lblFontSize = New System.Windows.Forms.Label()
        Me.txtUndrline = New CybeVia.KPTextBox()
        Me.txtStrike = New CybeVia.KPTextBox()
        Me.lblUnderLine = New System.Windows.Forms.Label()
        Me.lblStrikeout = New System.Windows.Forms.Label()
        Me.lblFontStyle = New System.Windows.Forms.Label()
        Me.lblFontName = New System.Windows.Forms.Label()
        Me.lblForeColor = New System.Windows.Forms.Label()
        Me.KpListBox3 = New CybeVia.KPListDefault()
        Me.KpListBox4 = New CybeVia.KPListDefault()
        Me.lblCompositeStruct = New System.Windows.Forms.Label()
        Me.lblBarcodeType = New System.Windows.Forms.Label()
        Me.lblBarLabelOnly = New System.Windows.Forms.Label()
        Me.KpTextBox2 = New CybeVia.KPTextBox()
        Me.txtBarCaption = New CybeVia.KPTextBox()
        Me.txtBrWidth = New CybeVia.KPTextBox()
        Me.lblbarcapt = New System.Windows.Forms.Label()
        Me.lblbarwidth = New System.Windows.Forms.Label()
        Me.BtnPrev2 = New System.Windows.Forms.Button()
        Me.BtnNext2 = New System.Windows.Forms.Button()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.cmdDataField = New System.Windows.Forms.Button()
        Me.CmdPlainText = New System.Windows.Forms.Button()
        Me.Button4 = New System.Windows.Forms.Button()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.KpListBox1 = New CybeVia.KPListDefault()
        Me.KpListBox2 = New CybeVia.KPListDefault()
        Me.KpListBox5 = New CybeVia.KPListDefault()
        Me.TxtPlaceMent = New CybeVia.KPListDefault()
        Me.txtAlignment = New CybeVia.KPListDefault()
        Me.Button13 = New System.Windows.Forms.Button()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.Button12 = New System.Windows.Forms.Button()
        Me.lbl_FontName = New System.Windows.Forms.Label()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.Button11 = New System.Windows.Forms.Button()
        Me.KpTextBox11 = New CybeVia.KPTextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lblCoding = New System.Windows.Forms.Label()
        Me.cmdbarcodecoding = New System.Windows.Forms.Button()
        Me.txtBarcodeCoding = New CybeVia.KPTextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtRotation = New CybeVia.KPTextBox()
        Me.TxtTop = New CybeVia.KPTextBox()
        Me.TxtHeigt = New CybeVia.KPTextBox()
        Me.txtDrawBox = New CybeVia.KPTextBox()
        Me.Button8 = New System.Windows.Forms.Button()
        Me.lblBarcodeFont = New System.Windows.Forms.Label()
        Me.txtMaxChar = New CybeVia.KPTextBox()
        Me.txtAngel = New CybeVia.KPListDefault()
        Me.txtValue = New CybeVia.KPTextBox()
        Me.txtBCaption = New CybeVia.KPTextBox()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.lblAlignment = New System.Windows.Forms.Label()
        Me.lblPlacement = New System.Windows.Forms.Label()
        Me.txtMaxdec = New CybeVia.KPTextBox()
        Me.txtWidth = New CybeVia.KPTextBox()
        Me.txtLeft = New CybeVia.KPTextBox()
        Me.txtImg = New CybeVia.KPTextBox()
        Me.lblmaxdec = New System.Windows.Forms.Label()
        Me.lblmx = New System.Windows.Forms.Label()
        Me.lblDrawBox = New System.Windows.Forms.Label()
        Me.lblWidth = New System.Windows.Forms.Label()
        Me.lblHeight = New System.Windows.Forms.Label()
        Me.lblLeft = New System.Windows.Forms.Label()
        Me.lblTop = New System.Windows.Forms.Label()
        Me.lblAngel = New System.Windows.Forms.Label()
        Me.lblappRotation = New System.Windows.Forms.Label()
        Me.lblimgpath = New System.Windows.Forms.Label()
        Me.lblCaption = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.lblType = New System.Windows.Forms.Label()
        Me.lblSize = New System.Windows.Forms.Label()
        Me.BtnImage = New System.Windows.Forms.Button()
        Me.BtnDataMatrix = New System.Windows.Forms.Button()
        Me.BtnPDF = New System.Windows.Forms.Button()
        Me.BtnQrCode = New System.Windows.Forms.Button()
        Me.LblTit = New System.Windows.Forms.Label()
        Me.BtnLinear = New System.Windows.Forms.Button()
        Me.PictureBox4 = New System.Windows.Forms.PictureBox()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.Button9 = New System.Windows.Forms.Button()
        Me.Button7 = New System.Windows.Forms.Button()
        Me.CmdLinear = New System.Windows.Forms.Button()
        Me.CmdQR = New System.Windows.Forms.Button()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.CmdImage = New System.Windows.Forms.Button()
        Me.TabPage5 = New System.Windows.Forms.TabPage()
        Me.lblZoom = New System.Windows.Forms.Label()
        Me.lblActual = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.CmdbarcodeActualView = New System.Windows.Forms.PictureBox()
        Me.Button6 = New System.Windows.Forms.Button()
        Me.Button5 = New System.Windows.Forms.Button()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.CmdBarCodePreview = New System.Windows.Forms.PictureBox()
        Me.PictureBox3 = New System.Windows.Forms.PictureBox()
        Me.BtnPrev3 = New System.Windows.Forms.Button()
        Me.KpBackScreen1 = New CybeVia.KPBackScreen()
        Me.GroupBox6 = New System.Windows.Forms.GroupBox()
        Me.CmdClearbarcode = New System.Windows.Forms.Button()
        Me.TabControl1.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage4.SuspendLayout()
        Me.BarcodeConfig.SuspendLayout()
        CType(Me.CmdBackColor, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdColors, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox5.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.TabPage5.SuspendLayout()
        Me.Panel1.SuspendLayout()
        CType(Me.CmdbarcodeActualView, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CmdBarCodePreview, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox6.SuspendLayout()
        Me.SuspendLayout()
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.DefaultExt = "jpg"
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage3)
        Me.TabControl1.Controls.Add(Me.TabPage4)
        Me.TabControl1.Controls.Add(Me.TabPage5)
        Me.TabControl1.Location = New System.Drawing.Point(10, 25)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(1020, 610)
        Me.TabControl1.TabIndex = 100
        '
        'TabPage3
        '
        Me.TabPage3.BackColor = System.Drawing.Color.White
        Me.TabPage3.Controls.Add(Me.PictureBox2)
        Me.TabPage3.Controls.Add(Me.KpListDefault1)
        Me.TabPage3.Controls.Add(Me.KpListBox6)
        Me.TabPage3.Controls.Add(Me.KpListBox7)
        Me.TabPage3.Controls.Add(Me.KpListDefault2)
        Me.TabPage3.Controls.Add(Me.KpTextBox1)
        Me.TabPage3.Controls.Add(Me.KpListDefault3)
        Me.TabPage3.Controls.Add(Me.KpListDefault4)
        Me.TabPage3.Controls.Add(Me.KpTextBox6)
        Me.TabPage3.Controls.Add(Me.KpTextBox9)
        Me.TabPage3.Controls.Add(Me.KpTextBox8)
        Me.TabPage3.Controls.Add(Me.KpTextBox7)
        Me.TabPage3.Controls.Add(Me.KpTextBox5)
        Me.TabPage3.Controls.Add(Me.KpTextBox4)
        Me.TabPage3.Controls.Add(Me.KpTextBox3)
        Me.TabPage3.Controls.Add(Me.KpTextBox10)
        Me.TabPage3.Controls.Add(Me.CmdNext1)
        Me.TabPage3.Controls.Add(Me.Label21)
        Me.TabPage3.Controls.Add(Me.Label20)
        Me.TabPage3.Controls.Add(Me.Button10)
        Me.TabPage3.Controls.Add(Me.Label16)
        Me.TabPage3.Controls.Add(Me.Label17)
        Me.TabPage3.Controls.Add(Me.Label18)
        Me.TabPage3.Controls.Add(Me.Label19)
        Me.TabPage3.Controls.Add(Me.Label15)
        Me.TabPage3.Controls.Add(Me.Label11)
        Me.TabPage3.Controls.Add(Me.Label10)
        Me.TabPage3.Controls.Add(Me.Label9)
        Me.TabPage3.Controls.Add(Me.Label8)
        Me.TabPage3.Controls.Add(Me.Label12)
        Me.TabPage3.Controls.Add(Me.Label13)
        Me.TabPage3.Controls.Add(Me.Label14)
        Me.TabPage3.Controls.Add(Me.Label7)
        Me.TabPage3.Controls.Add(Me.Label22)
        Me.TabPage3.Controls.Add(Me.Label23)
        Me.TabPage3.Controls.Add(Me.Label24)
        Me.TabPage3.Controls.Add(Me.Label25)
        Me.TabPage3.Controls.Add(Me.RadioButton2)
        Me.TabPage3.Controls.Add(Me.RadioButton1)
        Me.TabPage3.Controls.Add(Me.Label6)
        Me.TabPage3.Location = New System.Drawing.Point(4, 22)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage3.Size = New System.Drawing.Size(1012, 584)
        Me.TabPage3.TabIndex = 0
        Me.TabPage3.Text = "Configuration"
        '
        'PictureBox2
        '
        Me.PictureBox2.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.PictureBox2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox2.Location = New System.Drawing.Point(107, 404)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(46, 15)
        Me.PictureBox2.TabIndex = 97
        Me.PictureBox2.TabStop = False
        Me.PictureBox2.Visible = False
        '
        'KpListDefault1
        '
        Me.KpListDefault1.BackColor = System.Drawing.Color.White
        Me.KpListDefault1.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.KpListDefault1.ListLoadType = CybeVia.ListLoadType.AccDealerType
        Me.KpListDefault1.Location = New System.Drawing.Point(266, 77)
        Me.KpListDefault1.Name = "KpListDefault1"
        Me.KpListDefault1.Size = New System.Drawing.Size(490, 27)
        Me.KpListDefault1.TabIndex = 0
        Me.KpListDefault1.TextControl = ""
        Me.KpListDefault1.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.KpListDefault1.TextListHeight = 114
        '
        'KpListBox6
        '
        Me.KpListBox6.BackColor = System.Drawing.Color.White
        Me.KpListBox6.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.KpListBox6.ListLoadType = CybeVia.ListLoadType.AccDealerType
        Me.KpListBox6.Location = New System.Drawing.Point(266, 106)
        Me.KpListBox6.Name = "KpListBox6"
        Me.KpListBox6.Size = New System.Drawing.Size(490, 22)
        Me.KpListBox6.TabIndex = 1
        Me.KpListBox6.TextControl = "Custom"
        Me.KpListBox6.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.KpListBox6.TextListHeight = 114
        '
        'KpListBox7
        '
        Me.KpListBox7.BackColor = System.Drawing.Color.White
        Me.KpListBox7.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.KpListBox7.ListLoadType = CybeVia.ListLoadType.AccDealerType
        Me.KpListBox7.Location = New System.Drawing.Point(266, 134)
        Me.KpListBox7.Name = "KpListBox7"
        Me.KpListBox7.Size = New System.Drawing.Size(490, 22)
        Me.KpListBox7.TabIndex = 2
        Me.KpListBox7.TextControl = ""
        Me.KpListBox7.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.KpListBox7.TextListHeight = 114
        Me.KpListBox7.Visible = False
        '
        'KpListDefault2
        '
        Me.KpListDefault2.BackColor = System.Drawing.Color.White
        Me.KpListDefault2.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.KpListDefault2.ListLoadType = CybeVia.ListLoadType.AccDealerType
        Me.KpListDefault2.Location = New System.Drawing.Point(266, 162)
        Me.KpListDefault2.Name = "KpListDefault2"
        Me.KpListDefault2.Size = New System.Drawing.Size(490, 22)
        Me.KpListDefault2.TabIndex = 3
        Me.KpListDefault2.TextControl = ""
        Me.KpListDefault2.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.KpListDefault2.TextListHeight = 114
        '
        'KpTextBox1
        '
        Me.KpTextBox1.BackColor = System.Drawing.Color.White
        Me.KpTextBox1.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.KpTextBox1.Location = New System.Drawing.Point(268, 221)
        Me.KpTextBox1.Name = "KpTextBox1"
        Me.KpTextBox1.Size = New System.Drawing.Size(42, 25)
        Me.KpTextBox1.TabIndex = 5
        Me.KpTextBox1.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.KpTextBox1.TextControl = "N"
        Me.KpTextBox1.TextDecimalLen = 2
        Me.KpTextBox1.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.KpTextBox1.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.KpTextBox1.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.KpTextBox1.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.KpTextBox1.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.KpTextBox1.TextLocked = CybeVia.TextLocked.LockFalse
        Me.KpTextBox1.TextMaxLength = 0
        Me.KpTextBox1.TextPasswordChar = Nothing
        '
        'KpListDefault3
        '
        Me.KpListDefault3.BackColor = System.Drawing.Color.White
        Me.KpListDefault3.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.KpListDefault3.ListLoadType = CybeVia.ListLoadType.AccDealerType
        Me.KpListDefault3.Location = New System.Drawing.Point(266, 248)
        Me.KpListDefault3.Name = "KpListDefault3"
        Me.KpListDefault3.Size = New System.Drawing.Size(490, 22)
        Me.KpListDefault3.TabIndex = 6
        Me.KpListDefault3.TextControl = ""
        Me.KpListDefault3.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.KpListDefault3.TextListHeight = 114
        Me.KpListDefault3.Visible = False
        '
        'KpListDefault4
        '
        Me.KpListDefault4.BackColor = System.Drawing.Color.White
        Me.KpListDefault4.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.KpListDefault4.ListLoadType = CybeVia.ListLoadType.AccDealerType
        Me.KpListDefault4.Location = New System.Drawing.Point(266, 276)
        Me.KpListDefault4.Name = "KpListDefault4"
        Me.KpListDefault4.Size = New System.Drawing.Size(490, 22)
        Me.KpListDefault4.TabIndex = 7
        Me.KpListDefault4.TextControl = "Cut Sheet"
        Me.KpListDefault4.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.KpListDefault4.TextListHeight = 114
        '
        'KpTextBox6
        '
        Me.KpTextBox6.BackColor = System.Drawing.Color.White
        Me.KpTextBox6.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.KpTextBox6.Location = New System.Drawing.Point(266, 434)
        Me.KpTextBox6.Name = "KpTextBox6"
        Me.KpTextBox6.Size = New System.Drawing.Size(110, 26)
        Me.KpTextBox6.TabIndex = 12
        Me.KpTextBox6.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.KpTextBox6.TextControl = "25.400"
        Me.KpTextBox6.TextDecimalLen = 2
        Me.KpTextBox6.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.KpTextBox6.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.KpTextBox6.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.KpTextBox6.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.KpTextBox6.TextLoadType = CybeVia.TextLoadType.NumbericDeci
        Me.KpTextBox6.TextLocked = CybeVia.TextLocked.LockFalse
        Me.KpTextBox6.TextMaxLength = 0
        Me.KpTextBox6.TextPasswordChar = Nothing
        '
        'KpTextBox9
        '
        Me.KpTextBox9.BackColor = System.Drawing.Color.White
        Me.KpTextBox9.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.KpTextBox9.Location = New System.Drawing.Point(268, 512)
        Me.KpTextBox9.Name = "KpTextBox9"
        Me.KpTextBox9.Size = New System.Drawing.Size(110, 26)
        Me.KpTextBox9.TabIndex = 15
        Me.KpTextBox9.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.KpTextBox9.TextControl = "0.000"
        Me.KpTextBox9.TextDecimalLen = 2
        Me.KpTextBox9.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.KpTextBox9.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.KpTextBox9.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.KpTextBox9.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.KpTextBox9.TextLoadType = CybeVia.TextLoadType.NumbericDeci
        Me.KpTextBox9.TextLocked = CybeVia.TextLocked.LockFalse
        Me.KpTextBox9.TextMaxLength = 0
        Me.KpTextBox9.TextPasswordChar = Nothing
        '
        'KpTextBox8
        '
        Me.KpTextBox8.BackColor = System.Drawing.Color.White
        Me.KpTextBox8.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.KpTextBox8.Location = New System.Drawing.Point(268, 486)
        Me.KpTextBox8.Name = "KpTextBox8"
        Me.KpTextBox8.Size = New System.Drawing.Size(110, 26)
        Me.KpTextBox8.TabIndex = 14
        Me.KpTextBox8.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.KpTextBox8.TextControl = "0.000"
        Me.KpTextBox8.TextDecimalLen = 2
        Me.KpTextBox8.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.KpTextBox8.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.KpTextBox8.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.KpTextBox8.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.KpTextBox8.TextLoadType = CybeVia.TextLoadType.NumbericDeci
        Me.KpTextBox8.TextLocked = CybeVia.TextLocked.LockFalse
        Me.KpTextBox8.TextMaxLength = 0
        Me.KpTextBox8.TextPasswordChar = Nothing
        '
        'KpTextBox7
        '
        Me.KpTextBox7.BackColor = System.Drawing.Color.White
        Me.KpTextBox7.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.KpTextBox7.Location = New System.Drawing.Point(268, 460)
        Me.KpTextBox7.Name = "KpTextBox7"
        Me.KpTextBox7.Size = New System.Drawing.Size(110, 26)
        Me.KpTextBox7.TabIndex = 13
        Me.KpTextBox7.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.KpTextBox7.TextControl = "50.800"
        Me.KpTextBox7.TextDecimalLen = 2
        Me.KpTextBox7.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.KpTextBox7.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.KpTextBox7.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.KpTextBox7.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.KpTextBox7.TextLoadType = CybeVia.TextLoadType.NumbericDeci
        Me.KpTextBox7.TextLocked = CybeVia.TextLocked.LockFalse
        Me.KpTextBox7.TextMaxLength = 0
        Me.KpTextBox7.TextPasswordChar = Nothing
        '
        'KpTextBox5
        '
        Me.KpTextBox5.BackColor = System.Drawing.Color.White
        Me.KpTextBox5.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.KpTextBox5.Location = New System.Drawing.Point(266, 380)
        Me.KpTextBox5.Name = "KpTextBox5"
        Me.KpTextBox5.Size = New System.Drawing.Size(110, 26)
        Me.KpTextBox5.TabIndex = 11
        Me.KpTextBox5.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.KpTextBox5.TextControl = "0.000"
        Me.KpTextBox5.TextDecimalLen = 2
        Me.KpTextBox5.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.KpTextBox5.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.KpTextBox5.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.KpTextBox5.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.KpTextBox5.TextLoadType = CybeVia.TextLoadType.NumbericDeci
        Me.KpTextBox5.TextLocked = CybeVia.TextLocked.LockFalse
        Me.KpTextBox5.TextMaxLength = 0
        Me.KpTextBox5.TextPasswordChar = Nothing
        '
        'KpTextBox4
        '
        Me.KpTextBox4.BackColor = System.Drawing.Color.White
        Me.KpTextBox4.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.KpTextBox4.Location = New System.Drawing.Point(266, 354)
        Me.KpTextBox4.Name = "KpTextBox4"
        Me.KpTextBox4.Size = New System.Drawing.Size(110, 26)
        Me.KpTextBox4.TabIndex = 10
        Me.KpTextBox4.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.KpTextBox4.TextControl = "12.700"
        Me.KpTextBox4.TextDecimalLen = 2
        Me.KpTextBox4.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.KpTextBox4.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.KpTextBox4.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.KpTextBox4.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.KpTextBox4.TextLoadType = CybeVia.TextLoadType.NumbericDeci
        Me.KpTextBox4.TextLocked = CybeVia.TextLocked.LockFalse
        Me.KpTextBox4.TextMaxLength = 0
        Me.KpTextBox4.TextPasswordChar = Nothing
        '
        'KpTextBox3
        '
        Me.KpTextBox3.BackColor = System.Drawing.Color.White
        Me.KpTextBox3.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.KpTextBox3.Location = New System.Drawing.Point(266, 329)
        Me.KpTextBox3.Name = "KpTextBox3"
        Me.KpTextBox3.Size = New System.Drawing.Size(110, 26)
        Me.KpTextBox3.TabIndex = 9
        Me.KpTextBox3.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.KpTextBox3.TextControl = "4"
        Me.KpTextBox3.TextDecimalLen = 2
        Me.KpTextBox3.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.KpTextBox3.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.KpTextBox3.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.KpTextBox3.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.KpTextBox3.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.KpTextBox3.TextLocked = CybeVia.TextLocked.LockFalse
        Me.KpTextBox3.TextMaxLength = 0
        Me.KpTextBox3.TextPasswordChar = Nothing
        '
        'KpTextBox10
        '
        Me.KpTextBox10.BackColor = System.Drawing.Color.White
        Me.KpTextBox10.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.KpTextBox10.Location = New System.Drawing.Point(266, 303)
        Me.KpTextBox10.Name = "KpTextBox10"
        Me.KpTextBox10.Size = New System.Drawing.Size(110, 26)
        Me.KpTextBox10.TabIndex = 8
        Me.KpTextBox10.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.KpTextBox10.TextControl = "4"
        Me.KpTextBox10.TextDecimalLen = 2
        Me.KpTextBox10.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.KpTextBox10.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.KpTextBox10.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.KpTextBox10.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.KpTextBox10.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.KpTextBox10.TextLocked = CybeVia.TextLocked.LockFalse
        Me.KpTextBox10.TextMaxLength = 0
        Me.KpTextBox10.TextPasswordChar = Nothing
        '
        'CmdNext1
        '
        Me.CmdNext1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CmdNext1.Location = New System.Drawing.Point(907, 543)
        Me.CmdNext1.Name = "CmdNext1"
        Me.CmdNext1.Size = New System.Drawing.Size(75, 25)
        Me.CmdNext1.TabIndex = 15
        Me.CmdNext1.Text = "Next"
        Me.CmdNext1.UseVisualStyleBackColor = True
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.BackColor = System.Drawing.Color.Transparent
        Me.Label21.Enabled = False
        Me.Label21.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label21.Location = New System.Drawing.Point(15, 131)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(179, 16)
        Me.Label21.TabIndex = 69
        Me.Label21.Text = "Select Sheet For Printing"
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.BackColor = System.Drawing.Color.Transparent
        Me.Label20.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label20.Location = New System.Drawing.Point(15, 106)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(136, 16)
        Me.Label20.TabIndex = 68
        Me.Label20.Text = "Select Sheet Type"
        '
        'Button10
        '
        Me.Button10.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button10.Location = New System.Drawing.Point(766, 109)
        Me.Button10.Name = "Button10"
        Me.Button10.Size = New System.Drawing.Size(82, 67)
        Me.Button10.TabIndex = 48
        Me.Button10.Text = "Configure Structure"
        Me.Button10.UseVisualStyleBackColor = True
        Me.Button10.Visible = False
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.BackColor = System.Drawing.Color.Transparent
        Me.Label16.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.Location = New System.Drawing.Point(15, 510)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(170, 16)
        Me.Label16.TabIndex = 67
        Me.Label16.Text = "Vertical Gap B/w labels"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.BackColor = System.Drawing.Color.Transparent
        Me.Label17.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label17.Location = New System.Drawing.Point(15, 484)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(187, 16)
        Me.Label17.TabIndex = 66
        Me.Label17.Text = "Horizontal Gap B/w labels"
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.BackColor = System.Drawing.Color.Transparent
        Me.Label18.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label18.Location = New System.Drawing.Point(15, 458)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(90, 16)
        Me.Label18.TabIndex = 65
        Me.Label18.Text = "Label Width"
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.BackColor = System.Drawing.Color.Transparent
        Me.Label19.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label19.Location = New System.Drawing.Point(15, 432)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(96, 16)
        Me.Label19.TabIndex = 64
        Me.Label19.Text = "Label Height"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.BackColor = System.Drawing.Color.Transparent
        Me.Label15.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.ForeColor = System.Drawing.Color.Purple
        Me.Label15.Location = New System.Drawing.Point(15, 404)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(85, 15)
        Me.Label15.TabIndex = 63
        Me.Label15.Text = "Label Settings"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.BackColor = System.Drawing.Color.Transparent
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(15, 378)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(135, 16)
        Me.Label11.TabIndex = 62
        Me.Label11.Text = "Left Margin (Page)"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.BackColor = System.Drawing.Color.Transparent
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(15, 352)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(138, 16)
        Me.Label10.TabIndex = 61
        Me.Label10.Text = "Top Margin (Page)"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.BackColor = System.Drawing.Color.Transparent
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(16, 326)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(179, 16)
        Me.Label9.TabIndex = 60
        Me.Label9.Text = "No. of Rows in One page"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.BackColor = System.Drawing.Color.Transparent
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(12, 300)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(182, 16)
        Me.Label8.TabIndex = 59
        Me.Label8.Text = "No. of Labels in One Row"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.BackColor = System.Drawing.Color.Transparent
        Me.Label12.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.Location = New System.Drawing.Point(12, 273)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(138, 16)
        Me.Label12.TabIndex = 58
        Me.Label12.Text = "Select Paper Type"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.BackColor = System.Drawing.Color.Transparent
        Me.Label13.Enabled = False
        Me.Label13.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.Location = New System.Drawing.Point(15, 246)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(99, 16)
        Me.Label13.TabIndex = 57
        Me.Label13.Text = "Printer Driver"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.BackColor = System.Drawing.Color.Transparent
        Me.Label14.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.Location = New System.Drawing.Point(15, 220)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(175, 16)
        Me.Label14.TabIndex = 56
        Me.Label14.Text = "Set Printer Configuration"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.BackColor = System.Drawing.Color.Transparent
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.ForeColor = System.Drawing.Color.Purple
        Me.Label7.Location = New System.Drawing.Point(15, 194)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(79, 15)
        Me.Label7.TabIndex = 55
        Me.Label7.Text = "Print Settings"
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.BackColor = System.Drawing.Color.Transparent
        Me.Label22.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label22.Location = New System.Drawing.Point(16, 159)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(222, 16)
        Me.Label22.TabIndex = 54
        Me.Label22.Text = "Select Scale Mode For Printing"
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.BackColor = System.Drawing.Color.Transparent
        Me.Label23.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label23.Location = New System.Drawing.Point(15, 77)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(95, 16)
        Me.Label23.TabIndex = 53
        Me.Label23.Text = "Labels Type"
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.BackColor = System.Drawing.Color.Transparent
        Me.Label24.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label24.ForeColor = System.Drawing.Color.Purple
        Me.Label24.Location = New System.Drawing.Point(19, 23)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(112, 15)
        Me.Label24.TabIndex = 52
        Me.Label24.Text = "Select Format Type"
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.BackColor = System.Drawing.Color.Transparent
        Me.Label25.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label25.Location = New System.Drawing.Point(15, 50)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(183, 16)
        Me.Label25.TabIndex = 51
        Me.Label25.Text = "Pick Barcode Value  from"
        '
        'RadioButton2
        '
        Me.RadioButton2.AutoSize = True
        Me.RadioButton2.BackColor = System.Drawing.Color.Transparent
        Me.RadioButton2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RadioButton2.Location = New System.Drawing.Point(481, 48)
        Me.RadioButton2.Name = "RadioButton2"
        Me.RadioButton2.Size = New System.Drawing.Size(108, 20)
        Me.RadioButton2.TabIndex = 96
        Me.RadioButton2.Text = "Excel Sheet"
        Me.RadioButton2.UseVisualStyleBackColor = False
        '
        'RadioButton1
        '
        Me.RadioButton1.AutoSize = True
        Me.RadioButton1.BackColor = System.Drawing.Color.Transparent
        Me.RadioButton1.Checked = True
        Me.RadioButton1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RadioButton1.Location = New System.Drawing.Point(266, 48)
        Me.RadioButton1.Name = "RadioButton1"
        Me.RadioButton1.Size = New System.Drawing.Size(105, 20)
        Me.RadioButton1.TabIndex = 19
        Me.RadioButton1.TabStop = True
        Me.RadioButton1.Text = "Dollar Data"
        Me.RadioButton1.UseVisualStyleBackColor = False
        '
        'Label6
        '
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(18, 3)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(741, 20)
        Me.Label6.TabIndex = 25
        Me.Label6.Text = "Bar-Code Configuration"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'TabPage4
        '
        Me.TabPage4.BackColor = System.Drawing.Color.White
        Me.TabPage4.Controls.Add(Me.BarcodeConfig)
        Me.TabPage4.Controls.Add(Me.BtnPrev2)
        Me.TabPage4.Controls.Add(Me.BtnNext2)
        Me.TabPage4.Controls.Add(Me.Button4)
        Me.TabPage4.Controls.Add(Me.Button2)
        Me.TabPage4.Controls.Add(Me.Button1)
        Me.TabPage4.Controls.Add(Me.GroupBox1)
        Me.TabPage4.Controls.Add(Me.lblSize)
        Me.TabPage4.Controls.Add(Me.BtnImage)
        Me.TabPage4.Controls.Add(Me.BtnDataMatrix)
        Me.TabPage4.Controls.Add(Me.BtnPDF)
        Me.TabPage4.Controls.Add(Me.BtnQrCode)
        Me.TabPage4.Controls.Add(Me.LblTit)
        Me.TabPage4.Controls.Add(Me.BtnLinear)
        Me.TabPage4.Controls.Add(Me.PictureBox4)
        Me.TabPage4.Controls.Add(Me.PictureBox1)
        Me.TabPage4.Controls.Add(Me.GroupBox5)
        Me.TabPage4.Location = New System.Drawing.Point(4, 22)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage4.Size = New System.Drawing.Size(1012, 584)
        Me.TabPage4.TabIndex = 1
        Me.TabPage4.Text = "Designer"
        '
        'BarcodeConfig
        '
        Me.BarcodeConfig.Controls.Add(Me.txtFontName)
        Me.BarcodeConfig.Controls.Add(Me.txtFontStyle)
        Me.BarcodeConfig.Controls.Add(Me.PickBackColor)
        Me.BarcodeConfig.Controls.Add(Me.CmdBackColor)
        Me.BarcodeConfig.Controls.Add(Me.lblBackColor)
        Me.BarcodeConfig.Controls.Add(Me.cmdColors)
        Me.BarcodeConfig.Controls.Add(Me.pickcolor)
        Me.BarcodeConfig.Controls.Add(Me.txtFontSize)
        Me.BarcodeConfig.Controls.Add(Me.lblFontSize)
        Me.BarcodeConfig.Controls.Add(Me.txtUndrline)
        Me.BarcodeConfig.Controls.Add(Me.txtStrike)
        Me.BarcodeConfig.Controls.Add(Me.lblUnderLine)
        Me.BarcodeConfig.Controls.Add(Me.lblStrikeout)
        Me.BarcodeConfig.Controls.Add(Me.lblFontStyle)
        Me.BarcodeConfig.Controls.Add(Me.lblFontName)
        Me.BarcodeConfig.Controls.Add(Me.lblForeColor)
        Me.BarcodeConfig.Controls.Add(Me.KpListBox3)
        Me.BarcodeConfig.Controls.Add(Me.KpListBox4)
        Me.BarcodeConfig.Controls.Add(Me.lblCompositeStruct)
        Me.BarcodeConfig.Controls.Add(Me.lblBarcodeType)
        Me.BarcodeConfig.Controls.Add(Me.lblBarLabelOnly)
        Me.BarcodeConfig.Controls.Add(Me.KpTextBox2)
        Me.BarcodeConfig.Controls.Add(Me.txtBarCaption)
        Me.BarcodeConfig.Controls.Add(Me.txtBrWidth)
        Me.BarcodeConfig.Controls.Add(Me.lblbarcapt)
        Me.BarcodeConfig.Controls.Add(Me.lblbarwidth)
        Me.BarcodeConfig.Location = New System.Drawing.Point(576, 101)
        Me.BarcodeConfig.Name = "BarcodeConfig"
        Me.BarcodeConfig.Size = New System.Drawing.Size(319, 256)
        Me.BarcodeConfig.TabIndex = 69
        Me.BarcodeConfig.TabStop = False
        Me.BarcodeConfig.Text = "GroupBox5"
        Me.BarcodeConfig.Visible = False
        '
        'txtFontName
        '
        Me.txtFontName.BackColor = System.Drawing.Color.White
        Me.txtFontName.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFontName.ListLoadType = CybeVia.ListLoadType.AccDealerType
        Me.txtFontName.Location = New System.Drawing.Point(90, 16)
        Me.txtFontName.Name = "txtFontName"
        Me.txtFontName.Size = New System.Drawing.Size(90, 26)
        Me.txtFontName.TabIndex = 74
        Me.txtFontName.TextControl = ""
        Me.txtFontName.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.txtFontName.TextListHeight = 114
        '
        'txtFontStyle
        '
        Me.txtFontStyle.BackColor = System.Drawing.Color.White
        Me.txtFontStyle.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFontStyle.ListLoadType = CybeVia.ListLoadType.AccDealerType
        Me.txtFontStyle.Location = New System.Drawing.Point(90, 44)
        Me.txtFontStyle.Name = "txtFontStyle"
        Me.txtFontStyle.Size = New System.Drawing.Size(90, 26)
        Me.txtFontStyle.TabIndex = 76
        Me.txtFontStyle.TextControl = ""
        Me.txtFontStyle.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.txtFontStyle.TextListHeight = 114
        '
        'PickBackColor
        '
        Me.PickBackColor.BackColor = System.Drawing.SystemColors.Control
        Me.PickBackColor.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PickBackColor.Location = New System.Drawing.Point(124, 105)
        Me.PickBackColor.Name = "PickBackColor"
        Me.PickBackColor.Size = New System.Drawing.Size(34, 26)
        Me.PickBackColor.TabIndex = 78
        Me.PickBackColor.Text = "..."
        Me.PickBackColor.TextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.PickBackColor.UseVisualStyleBackColor = False
        '
        'CmdBackColor
        '
        Me.CmdBackColor.BackColor = System.Drawing.SystemColors.Control
        Me.CmdBackColor.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.CmdBackColor.Location = New System.Drawing.Point(78, 109)
        Me.CmdBackColor.Name = "CmdBackColor"
        Me.CmdBackColor.Size = New System.Drawing.Size(40, 22)
        Me.CmdBackColor.TabIndex = 88
        Me.CmdBackColor.TabStop = False
        '
        'lblBackColor
        '
        Me.lblBackColor.AutoSize = True
        Me.lblBackColor.BackColor = System.Drawing.Color.Transparent
        Me.lblBackColor.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBackColor.Location = New System.Drawing.Point(6, 111)
        Me.lblBackColor.Name = "lblBackColor"
        Me.lblBackColor.Size = New System.Drawing.Size(66, 15)
        Me.lblBackColor.TabIndex = 87
        Me.lblBackColor.Text = "Back Color"
        '
        'cmdColors
        '
        Me.cmdColors.BackColor = System.Drawing.Color.Black
        Me.cmdColors.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.cmdColors.Location = New System.Drawing.Point(209, 103)
        Me.cmdColors.Name = "cmdColors"
        Me.cmdColors.Size = New System.Drawing.Size(40, 22)
        Me.cmdColors.TabIndex = 86
        Me.cmdColors.TabStop = False
        '
        'pickcolor
        '
        Me.pickcolor.BackColor = System.Drawing.SystemColors.Control
        Me.pickcolor.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.pickcolor.Location = New System.Drawing.Point(257, 101)
        Me.pickcolor.Name = "pickcolor"
        Me.pickcolor.Size = New System.Drawing.Size(34, 25)
        Me.pickcolor.TabIndex = 80
        Me.pickcolor.Text = "..."
        Me.pickcolor.TextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.pickcolor.UseVisualStyleBackColor = False
        '
        'txtFontSize
        '
        Me.txtFontSize.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtFontSize.Location = New System.Drawing.Point(197, 66)
        Me.txtFontSize.Name = "txtFontSize"
        Me.txtFontSize.Size = New System.Drawing.Size(38, 22)
        Me.txtFontSize.TabIndex = 77
        Me.txtFontSize.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtFontSize.TextControl = "11"
        Me.txtFontSize.TextDecimalLen = 2
        Me.txtFontSize.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtFontSize.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtFontSize.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtFontSize.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtFontSize.TextLoadType = CybeVia.TextLoadType.NumbericOnly
        Me.txtFontSize.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtFontSize.TextMaxLength = 0
        Me.txtFontSize.TextPasswordChar = Nothing
        '
        'lblFontSize
        '
        Me.lblFontSize.AutoSize = True
        Me.lblFontSize.BackColor = System.Drawing.Color.Transparent
        Me.lblFontSize.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFontSize.Location = New System.Drawing.Point(130, 68)
        Me.lblFontSize.Name = "lblFontSize"
        Me.lblFontSize.Size = New System.Drawing.Size(59, 15)
        Me.lblFontSize.TabIndex = 85
        Me.lblFontSize.Text = "Font-Size"
        '
        'txtUndrline
        '
        Me.txtUndrline.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtUndrline.Location = New System.Drawing.Point(89, 65)
        Me.txtUndrline.Name = "txtUndrline"
        Me.txtUndrline.Size = New System.Drawing.Size(26, 22)
        Me.txtUndrline.TabIndex = 73
        Me.txtUndrline.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtUndrline.TextControl = "N"
        Me.txtUndrline.TextDecimalLen = 2
        Me.txtUndrline.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtUndrline.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtUndrline.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtUndrline.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtUndrline.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtUndrline.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtUndrline.TextMaxLength = 0
        Me.txtUndrline.TextPasswordChar = Nothing
        '
        'txtStrike
        '
        Me.txtStrike.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtStrike.Location = New System.Drawing.Point(91, 85)
        Me.txtStrike.Name = "txtStrike"
        Me.txtStrike.Size = New System.Drawing.Size(38, 22)
        Me.txtStrike.TabIndex = 75
        Me.txtStrike.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtStrike.TextControl = "N"
        Me.txtStrike.TextDecimalLen = 2
        Me.txtStrike.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtStrike.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtStrike.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtStrike.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtStrike.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtStrike.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtStrike.TextMaxLength = 0
        Me.txtStrike.TextPasswordChar = Nothing
        '
        'lblUnderLine
        '
        Me.lblUnderLine.AutoSize = True
        Me.lblUnderLine.BackColor = System.Drawing.Color.Transparent
        Me.lblUnderLine.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblUnderLine.Location = New System.Drawing.Point(23, 68)
        Me.lblUnderLine.Name = "lblUnderLine"
        Me.lblUnderLine.Size = New System.Drawing.Size(61, 15)
        Me.lblUnderLine.TabIndex = 84
        Me.lblUnderLine.Text = "Underline"
        '
        'lblStrikeout
        '
        Me.lblStrikeout.AutoSize = True
        Me.lblStrikeout.BackColor = System.Drawing.Color.Transparent
        Me.lblStrikeout.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblStrikeout.Location = New System.Drawing.Point(24, 87)
        Me.lblStrikeout.Name = "lblStrikeout"
        Me.lblStrikeout.Size = New System.Drawing.Size(60, 15)
        Me.lblStrikeout.TabIndex = 83
        Me.lblStrikeout.Text = "Strike Out"
        '
        'lblFontStyle
        '
        Me.lblFontStyle.AutoSize = True
        Me.lblFontStyle.BackColor = System.Drawing.Color.Transparent
        Me.lblFontStyle.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFontStyle.Location = New System.Drawing.Point(15, 44)
        Me.lblFontStyle.Name = "lblFontStyle"
        Me.lblFontStyle.Size = New System.Drawing.Size(61, 15)
        Me.lblFontStyle.TabIndex = 82
        Me.lblFontStyle.Text = "Font-Style"
        '
        'lblFontName
        '
        Me.lblFontName.AutoSize = True
        Me.lblFontName.BackColor = System.Drawing.Color.Transparent
        Me.lblFontName.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFontName.Location = New System.Drawing.Point(15, 16)
        Me.lblFontName.Name = "lblFontName"
        Me.lblFontName.Size = New System.Drawing.Size(69, 15)
        Me.lblFontName.TabIndex = 81
        Me.lblFontName.Text = "Font-Name"
        '
        'lblForeColor
        '
        Me.lblForeColor.AutoSize = True
        Me.lblForeColor.BackColor = System.Drawing.Color.Transparent
        Me.lblForeColor.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblForeColor.Location = New System.Drawing.Point(164, 105)
        Me.lblForeColor.Name = "lblForeColor"
        Me.lblForeColor.Size = New System.Drawing.Size(32, 15)
        Me.lblForeColor.TabIndex = 79
        Me.lblForeColor.Text = "Fore"
        '
        'KpListBox3
        '
        Me.KpListBox3.BackColor = System.Drawing.Color.White
        Me.KpListBox3.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.KpListBox3.ListLoadType = CybeVia.ListLoadType.AccDealerType
        Me.KpListBox3.Location = New System.Drawing.Point(113, 203)
        Me.KpListBox3.Name = "KpListBox3"
        Me.KpListBox3.Size = New System.Drawing.Size(90, 26)
        Me.KpListBox3.TabIndex = 67
        Me.KpListBox3.TextControl = ""
        Me.KpListBox3.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.KpListBox3.TextListHeight = 114
        Me.KpListBox3.Visible = False
        '
        'KpListBox4
        '
        Me.KpListBox4.BackColor = System.Drawing.Color.White
        Me.KpListBox4.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.KpListBox4.ListLoadType = CybeVia.ListLoadType.AccDealerType
        Me.KpListBox4.Location = New System.Drawing.Point(91, 168)
        Me.KpListBox4.Name = "KpListBox4"
        Me.KpListBox4.Size = New System.Drawing.Size(225, 26)
        Me.KpListBox4.TabIndex = 69
        Me.KpListBox4.TextControl = ""
        Me.KpListBox4.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.KpListBox4.TextListHeight = 114
        Me.KpListBox4.Visible = False
        '
        'lblCompositeStruct
        '
        Me.lblCompositeStruct.AutoSize = True
        Me.lblCompositeStruct.BackColor = System.Drawing.Color.Transparent
        Me.lblCompositeStruct.Enabled = False
        Me.lblCompositeStruct.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCompositeStruct.Location = New System.Drawing.Point(6, 173)
        Me.lblCompositeStruct.Name = "lblCompositeStruct"
        Me.lblCompositeStruct.Size = New System.Drawing.Size(56, 15)
        Me.lblCompositeStruct.TabIndex = 72
        Me.lblCompositeStruct.Text = "Structure"
        '
        'lblBarcodeType
        '
        Me.lblBarcodeType.AutoSize = True
        Me.lblBarcodeType.BackColor = System.Drawing.Color.Transparent
        Me.lblBarcodeType.Enabled = False
        Me.lblBarcodeType.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBarcodeType.Location = New System.Drawing.Point(24, 207)
        Me.lblBarcodeType.Name = "lblBarcodeType"
        Me.lblBarcodeType.Size = New System.Drawing.Size(82, 15)
        Me.lblBarcodeType.TabIndex = 71
        Me.lblBarcodeType.Text = "Barcode Type"
        '
        'lblBarLabelOnly
        '
        Me.lblBarLabelOnly.AutoSize = True
        Me.lblBarLabelOnly.BackColor = System.Drawing.Color.Transparent
        Me.lblBarLabelOnly.Enabled = False
        Me.lblBarLabelOnly.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBarLabelOnly.Location = New System.Drawing.Point(6, 229)
        Me.lblBarLabelOnly.Name = "lblBarLabelOnly"
        Me.lblBarLabelOnly.Size = New System.Drawing.Size(65, 15)
        Me.lblBarLabelOnly.TabIndex = 70
        Me.lblBarLabelOnly.Text = "Skip Label"
        '
        'KpTextBox2
        '
        Me.KpTextBox2.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.KpTextBox2.Location = New System.Drawing.Point(73, 227)
        Me.KpTextBox2.Name = "KpTextBox2"
        Me.KpTextBox2.Size = New System.Drawing.Size(38, 22)
        Me.KpTextBox2.TabIndex = 68
        Me.KpTextBox2.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.KpTextBox2.TextControl = "N"
        Me.KpTextBox2.TextDecimalLen = 2
        Me.KpTextBox2.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.KpTextBox2.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.KpTextBox2.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.KpTextBox2.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.KpTextBox2.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.KpTextBox2.TextLocked = CybeVia.TextLocked.LockFalse
        Me.KpTextBox2.TextMaxLength = 0
        Me.KpTextBox2.TextPasswordChar = Nothing
        Me.KpTextBox2.Visible = False
        '
        'txtBarCaption
        '
        Me.txtBarCaption.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtBarCaption.Location = New System.Drawing.Point(250, 140)
        Me.txtBarCaption.Name = "txtBarCaption"
        Me.txtBarCaption.Size = New System.Drawing.Size(38, 22)
        Me.txtBarCaption.TabIndex = 24
        Me.txtBarCaption.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtBarCaption.TextControl = "N"
        Me.txtBarCaption.TextDecimalLen = 2
        Me.txtBarCaption.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtBarCaption.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtBarCaption.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtBarCaption.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtBarCaption.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtBarCaption.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtBarCaption.TextMaxLength = 0
        Me.txtBarCaption.TextPasswordChar = Nothing
        Me.txtBarCaption.Visible = False
        '
        'txtBrWidth
        '
        Me.txtBrWidth.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtBrWidth.Location = New System.Drawing.Point(88, 140)
        Me.txtBrWidth.Name = "txtBrWidth"
        Me.txtBrWidth.Size = New System.Drawing.Size(90, 22)
        Me.txtBrWidth.TabIndex = 23
        Me.txtBrWidth.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtBrWidth.TextControl = ""
        Me.txtBrWidth.TextDecimalLen = 2
        Me.txtBrWidth.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtBrWidth.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtBrWidth.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtBrWidth.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtBrWidth.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtBrWidth.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtBrWidth.TextMaxLength = 0
        Me.txtBrWidth.TextPasswordChar = Nothing
        Me.txtBrWidth.Visible = False
        '
        'lblbarcapt
        '
        Me.lblbarcapt.AutoSize = True
        Me.lblbarcapt.BackColor = System.Drawing.Color.Transparent
        Me.lblbarcapt.Enabled = False
        Me.lblbarcapt.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblbarcapt.Location = New System.Drawing.Point(184, 140)
        Me.lblbarcapt.Name = "lblbarcapt"
        Me.lblbarcapt.Size = New System.Drawing.Size(49, 15)
        Me.lblbarcapt.TabIndex = 26
        Me.lblbarcapt.Text = "Caption"
        '
        'lblbarwidth
        '
        Me.lblbarwidth.AutoSize = True
        Me.lblbarwidth.BackColor = System.Drawing.Color.Transparent
        Me.lblbarwidth.Enabled = False
        Me.lblbarwidth.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblbarwidth.Location = New System.Drawing.Point(24, 143)
        Me.lblbarwidth.Name = "lblbarwidth"
        Me.lblbarwidth.Size = New System.Drawing.Size(60, 15)
        Me.lblbarwidth.TabIndex = 25
        Me.lblbarwidth.Text = "Bar Width"
        '
        'BtnPrev2
        '
        Me.BtnPrev2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtnPrev2.Location = New System.Drawing.Point(367, 549)
        Me.BtnPrev2.Name = "BtnPrev2"
        Me.BtnPrev2.Size = New System.Drawing.Size(75, 25)
        Me.BtnPrev2.TabIndex = 68
        Me.BtnPrev2.Text = "Prev."
        Me.BtnPrev2.UseVisualStyleBackColor = True
        '
        'BtnNext2
        '
        Me.BtnNext2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtnNext2.Location = New System.Drawing.Point(912, 547)
        Me.BtnNext2.Name = "BtnNext2"
        Me.BtnNext2.Size = New System.Drawing.Size(75, 25)
        Me.BtnNext2.TabIndex = 67
        Me.BtnNext2.Text = "Next"
        Me.BtnNext2.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox2.Controls.Add(Me.cmdDataField)
        Me.GroupBox2.Controls.Add(Me.CmdPlainText)
        Me.GroupBox2.Location = New System.Drawing.Point(9, 15)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(214, 47)
        Me.GroupBox2.TabIndex = 62
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Text Label"
        '
        'cmdDataField
        '
        Me.cmdDataField.Location = New System.Drawing.Point(6, 14)
        Me.cmdDataField.Name = "cmdDataField"
        Me.cmdDataField.Size = New System.Drawing.Size(100, 25)
        Me.cmdDataField.TabIndex = 58
        Me.cmdDataField.Text = "Data Field"
        Me.cmdDataField.UseVisualStyleBackColor = True
        '
        'CmdPlainText
        '
        Me.CmdPlainText.Location = New System.Drawing.Point(110, 14)
        Me.CmdPlainText.Name = "CmdPlainText"
        Me.CmdPlainText.Size = New System.Drawing.Size(100, 25)
        Me.CmdPlainText.TabIndex = 59
        Me.CmdPlainText.Text = "Plain Text"
        Me.CmdPlainText.UseVisualStyleBackColor = True
        '
        'Button4
        '
        Me.Button4.BackColor = System.Drawing.Color.White
        Me.Button4.FlatAppearance.BorderColor = System.Drawing.Color.Black
        Me.Button4.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button4.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button4.Location = New System.Drawing.Point(400, 105)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(116, 31)
        Me.Button4.TabIndex = 55
        Me.Button4.Text = "Clear All"
        Me.Button4.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.Button4.UseVisualStyleBackColor = False
        Me.Button4.Visible = False
        '
        'Button2
        '
        Me.Button2.BackColor = System.Drawing.Color.White
        Me.Button2.FlatAppearance.BorderColor = System.Drawing.Color.Black
        Me.Button2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button2.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button2.Location = New System.Drawing.Point(400, 138)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(116, 31)
        Me.Button2.TabIndex = 54
        Me.Button2.Text = "Set Default"
        Me.Button2.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.Button2.UseVisualStyleBackColor = False
        Me.Button2.Visible = False
        '
        'Button1
        '
        Me.Button1.BackColor = System.Drawing.Color.White
        Me.Button1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.Button1.FlatAppearance.BorderColor = System.Drawing.Color.Black
        Me.Button1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button1.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button1.Location = New System.Drawing.Point(400, 68)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(97, 31)
        Me.Button1.TabIndex = 53
        Me.Button1.Text = "Add labels"
        Me.Button1.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.Button1.UseVisualStyleBackColor = False
        Me.Button1.Visible = False
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox1.Controls.Add(Me.KpListBox1)
        Me.GroupBox1.Controls.Add(Me.KpListBox2)
        Me.GroupBox1.Controls.Add(Me.KpListBox5)
        Me.GroupBox1.Controls.Add(Me.TxtPlaceMent)
        Me.GroupBox1.Controls.Add(Me.txtAlignment)
        Me.GroupBox1.Controls.Add(Me.Button13)
        Me.GroupBox1.Controls.Add(Me.Label27)
        Me.GroupBox1.Controls.Add(Me.Button12)
        Me.GroupBox1.Controls.Add(Me.lbl_FontName)
        Me.GroupBox1.Controls.Add(Me.Label26)
        Me.GroupBox1.Controls.Add(Me.Button11)
        Me.GroupBox1.Controls.Add(Me.KpTextBox11)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.lblCoding)
        Me.GroupBox1.Controls.Add(Me.cmdbarcodecoding)
        Me.GroupBox1.Controls.Add(Me.txtBarcodeCoding)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.txtRotation)
        Me.GroupBox1.Controls.Add(Me.TxtTop)
        Me.GroupBox1.Controls.Add(Me.TxtHeigt)
        Me.GroupBox1.Controls.Add(Me.txtDrawBox)
        Me.GroupBox1.Controls.Add(Me.Button8)
        Me.GroupBox1.Controls.Add(Me.lblBarcodeFont)
        Me.GroupBox1.Controls.Add(Me.txtMaxChar)
        Me.GroupBox1.Controls.Add(Me.txtAngel)
        Me.GroupBox1.Controls.Add(Me.txtValue)
        Me.GroupBox1.Controls.Add(Me.txtBCaption)
        Me.GroupBox1.Controls.Add(Me.Button3)
        Me.GroupBox1.Controls.Add(Me.lblAlignment)
        Me.GroupBox1.Controls.Add(Me.lblPlacement)
        Me.GroupBox1.Controls.Add(Me.txtMaxdec)
        Me.GroupBox1.Controls.Add(Me.txtWidth)
        Me.GroupBox1.Controls.Add(Me.txtLeft)
        Me.GroupBox1.Controls.Add(Me.txtImg)
        Me.GroupBox1.Controls.Add(Me.lblmaxdec)
        Me.GroupBox1.Controls.Add(Me.lblmx)
        Me.GroupBox1.Controls.Add(Me.lblDrawBox)
        Me.GroupBox1.Controls.Add(Me.lblWidth)
        Me.GroupBox1.Controls.Add(Me.lblHeight)
        Me.GroupBox1.Controls.Add(Me.lblLeft)
        Me.GroupBox1.Controls.Add(Me.lblTop)
        Me.GroupBox1.Controls.Add(Me.lblAngel)
        Me.GroupBox1.Controls.Add(Me.lblappRotation)
        Me.GroupBox1.Controls.Add(Me.lblimgpath)
        Me.GroupBox1.Controls.Add(Me.lblCaption)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.lblType)
        Me.GroupBox1.Enabled = False
        Me.GroupBox1.Location = New System.Drawing.Point(10, 122)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(342, 450)
        Me.GroupBox1.TabIndex = 49
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Properties"
        '
        'KpListBox1
        '
        Me.KpListBox1.BackColor = System.Drawing.Color.White
        Me.KpListBox1.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.KpListBox1.ListLoadType = CybeVia.ListLoadType.AccDealerType
        Me.KpListBox1.Location = New System.Drawing.Point(110, 19)
        Me.KpListBox1.Name = "KpListBox1"
        Me.KpListBox1.Size = New System.Drawing.Size(224, 26)
        Me.KpListBox1.TabIndex = 2
        Me.KpListBox1.TextControl = ""
        Me.KpListBox1.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.KpListBox1.TextListHeight = 114
        '
        'KpListBox2
        '
        Me.KpListBox2.BackColor = System.Drawing.Color.White
        Me.KpListBox2.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.KpListBox2.ListLoadType = CybeVia.ListLoadType.AccDealerType
        Me.KpListBox2.Location = New System.Drawing.Point(110, 51)
        Me.KpListBox2.Name = "KpListBox2"
        Me.KpListBox2.Size = New System.Drawing.Size(224, 27)
        Me.KpListBox2.TabIndex = 3
        Me.KpListBox2.TextControl = ""
        Me.KpListBox2.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.KpListBox2.TextListHeight = 114
        '
        'KpListBox5
        '
        Me.KpListBox5.BackColor = System.Drawing.Color.White
        Me.KpListBox5.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.KpListBox5.ListLoadType = CybeVia.ListLoadType.AccDealerType
        Me.KpListBox5.Location = New System.Drawing.Point(111, 154)
        Me.KpListBox5.Name = "KpListBox5"
        Me.KpListBox5.Size = New System.Drawing.Size(225, 26)
        Me.KpListBox5.TabIndex = 10
        Me.KpListBox5.TextControl = ""
        Me.KpListBox5.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.KpListBox5.TextListHeight = 114
        Me.KpListBox5.Visible = False
        '
        'TxtPlaceMent
        '
        Me.TxtPlaceMent.BackColor = System.Drawing.Color.White
        Me.TxtPlaceMent.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtPlaceMent.ListLoadType = CybeVia.ListLoadType.AccDealerType
        Me.TxtPlaceMent.Location = New System.Drawing.Point(110, 270)
        Me.TxtPlaceMent.Name = "TxtPlaceMent"
        Me.TxtPlaceMent.Size = New System.Drawing.Size(224, 26)
        Me.TxtPlaceMent.TabIndex = 20
        Me.TxtPlaceMent.TextControl = ""
        Me.TxtPlaceMent.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.TxtPlaceMent.TextListHeight = 114
        '
        'txtAlignment
        '
        Me.txtAlignment.BackColor = System.Drawing.Color.White
        Me.txtAlignment.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAlignment.ListLoadType = CybeVia.ListLoadType.AccDealerType
        Me.txtAlignment.Location = New System.Drawing.Point(110, 298)
        Me.txtAlignment.Name = "txtAlignment"
        Me.txtAlignment.Size = New System.Drawing.Size(224, 26)
        Me.txtAlignment.TabIndex = 21
        Me.txtAlignment.TextControl = ""
        Me.txtAlignment.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.txtAlignment.TextListHeight = 114
        '
        'Button13
        '
        Me.Button13.BackColor = System.Drawing.SystemColors.Control
        Me.Button13.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button13.Location = New System.Drawing.Point(272, 358)
        Me.Button13.Name = "Button13"
        Me.Button13.Size = New System.Drawing.Size(59, 25)
        Me.Button13.TabIndex = 32
        Me.Button13.Text = "Config."
        Me.Button13.TextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.Button13.UseVisualStyleBackColor = False
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.BackColor = System.Drawing.Color.Transparent
        Me.Label27.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label27.Location = New System.Drawing.Point(207, 363)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(53, 15)
        Me.Label27.TabIndex = 79
        Me.Label27.Text = "Barcode"
        '
        'Button12
        '
        Me.Button12.BackColor = System.Drawing.SystemColors.Control
        Me.Button12.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button12.Location = New System.Drawing.Point(275, 414)
        Me.Button12.Name = "Button12"
        Me.Button12.Size = New System.Drawing.Size(59, 25)
        Me.Button12.TabIndex = 36
        Me.Button12.Text = "Config."
        Me.Button12.TextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.Button12.UseVisualStyleBackColor = False
        '
        'lbl_FontName
        '
        Me.lbl_FontName.BackColor = System.Drawing.Color.Transparent
        Me.lbl_FontName.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_FontName.Location = New System.Drawing.Point(109, 414)
        Me.lbl_FontName.Name = "lbl_FontName"
        Me.lbl_FontName.Size = New System.Drawing.Size(160, 19)
        Me.lbl_FontName.TabIndex = 77
        Me.lbl_FontName.Text = "Arial , 5"
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.BackColor = System.Drawing.Color.Transparent
        Me.Label26.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label26.Location = New System.Drawing.Point(8, 414)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(70, 15)
        Me.Label26.TabIndex = 76
        Me.Label26.Text = "Font Family"
        '
        'Button11
        '
        Me.Button11.BackColor = System.Drawing.SystemColors.Control
        Me.Button11.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button11.Location = New System.Drawing.Point(143, 385)
        Me.Button11.Name = "Button11"
        Me.Button11.Size = New System.Drawing.Size(59, 25)
        Me.Button11.TabIndex = 34
        Me.Button11.Text = "Config."
        Me.Button11.TextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.Button11.UseVisualStyleBackColor = False
        Me.Button11.Visible = False
        '
        'KpTextBox11
        '
        Me.KpTextBox11.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.KpTextBox11.Location = New System.Drawing.Point(112, 385)
        Me.KpTextBox11.Name = "KpTextBox11"
        Me.KpTextBox11.Size = New System.Drawing.Size(23, 22)
        Me.KpTextBox11.TabIndex = 33
        Me.KpTextBox11.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.KpTextBox11.TextControl = "N"
        Me.KpTextBox11.TextDecimalLen = 2
        Me.KpTextBox11.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.KpTextBox11.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.KpTextBox11.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.KpTextBox11.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.KpTextBox11.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.KpTextBox11.TextLocked = CybeVia.TextLocked.LockFalse
        Me.KpTextBox11.TextMaxLength = 0
        Me.KpTextBox11.TextPasswordChar = Nothing
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(8, 385)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(85, 15)
        Me.Label1.TabIndex = 75
        Me.Label1.Text = "Apply Formula"
        '
        'lblCoding
        '
        Me.lblCoding.BackColor = System.Drawing.Color.Transparent
        Me.lblCoding.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCoding.ForeColor = System.Drawing.Color.Red
        Me.lblCoding.Location = New System.Drawing.Point(156, 433)
        Me.lblCoding.Name = "lblCoding"
        Me.lblCoding.Size = New System.Drawing.Size(37, 1)
        Me.lblCoding.TabIndex = 72
        Me.lblCoding.Text = "None"
        Me.lblCoding.Visible = False
        '
        'cmdbarcodecoding
        '
        Me.cmdbarcodecoding.BackColor = System.Drawing.SystemColors.Control
        Me.cmdbarcodecoding.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdbarcodecoding.Location = New System.Drawing.Point(142, 356)
        Me.cmdbarcodecoding.Name = "cmdbarcodecoding"
        Me.cmdbarcodecoding.Size = New System.Drawing.Size(59, 25)
        Me.cmdbarcodecoding.TabIndex = 31
        Me.cmdbarcodecoding.Text = "Config."
        Me.cmdbarcodecoding.TextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.cmdbarcodecoding.UseVisualStyleBackColor = False
        Me.cmdbarcodecoding.Visible = False
        '
        'txtBarcodeCoding
        '
        Me.txtBarcodeCoding.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtBarcodeCoding.Location = New System.Drawing.Point(111, 356)
        Me.txtBarcodeCoding.Name = "txtBarcodeCoding"
        Me.txtBarcodeCoding.Size = New System.Drawing.Size(23, 22)
        Me.txtBarcodeCoding.TabIndex = 30
        Me.txtBarcodeCoding.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtBarcodeCoding.TextControl = "N"
        Me.txtBarcodeCoding.TextDecimalLen = 2
        Me.txtBarcodeCoding.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtBarcodeCoding.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtBarcodeCoding.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtBarcodeCoding.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtBarcodeCoding.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtBarcodeCoding.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtBarcodeCoding.TextMaxLength = 0
        Me.txtBarcodeCoding.TextPasswordChar = Nothing
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(7, 356)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(80, 15)
        Me.Label2.TabIndex = 69
        Me.Label2.Text = "Label Coding"
        '
        'txtRotation
        '
        Me.txtRotation.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtRotation.Location = New System.Drawing.Point(112, 186)
        Me.txtRotation.Name = "txtRotation"
        Me.txtRotation.Size = New System.Drawing.Size(55, 22)
        Me.txtRotation.TabIndex = 14
        Me.txtRotation.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtRotation.TextControl = "N"
        Me.txtRotation.TextDecimalLen = 2
        Me.txtRotation.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtRotation.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtRotation.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtRotation.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtRotation.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtRotation.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtRotation.TextMaxLength = 0
        Me.txtRotation.TextPasswordChar = Nothing
        '
        'TxtTop
        '
        Me.TxtTop.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.TxtTop.Location = New System.Drawing.Point(110, 213)
        Me.TxtTop.Name = "TxtTop"
        Me.TxtTop.Size = New System.Drawing.Size(83, 22)
        Me.TxtTop.TabIndex = 16
        Me.TxtTop.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.TxtTop.TextControl = ""
        Me.TxtTop.TextDecimalLen = 2
        Me.TxtTop.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.TxtTop.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.TxtTop.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.TxtTop.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.TxtTop.TextLoadType = CybeVia.TextLoadType.NumbericOnly
        Me.TxtTop.TextLocked = CybeVia.TextLocked.LockFalse
        Me.TxtTop.TextMaxLength = 0
        Me.TxtTop.TextPasswordChar = Nothing
        '
        'TxtHeigt
        '
        Me.TxtHeigt.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.TxtHeigt.Location = New System.Drawing.Point(110, 241)
        Me.TxtHeigt.Name = "TxtHeigt"
        Me.TxtHeigt.Size = New System.Drawing.Size(83, 22)
        Me.TxtHeigt.TabIndex = 18
        Me.TxtHeigt.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.TxtHeigt.TextControl = ""
        Me.TxtHeigt.TextDecimalLen = 2
        Me.TxtHeigt.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.TxtHeigt.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.TxtHeigt.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.TxtHeigt.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.TxtHeigt.TextLoadType = CybeVia.TextLoadType.NumbericOnly
        Me.TxtHeigt.TextLocked = CybeVia.TextLocked.LockFalse
        Me.TxtHeigt.TextMaxLength = 0
        Me.TxtHeigt.TextPasswordChar = Nothing
        '
        'txtDrawBox
        '
        Me.txtDrawBox.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtDrawBox.Location = New System.Drawing.Point(276, 389)
        Me.txtDrawBox.Name = "txtDrawBox"
        Me.txtDrawBox.Size = New System.Drawing.Size(23, 22)
        Me.txtDrawBox.TabIndex = 35
        Me.txtDrawBox.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtDrawBox.TextControl = "N"
        Me.txtDrawBox.TextDecimalLen = 2
        Me.txtDrawBox.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtDrawBox.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtDrawBox.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtDrawBox.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtDrawBox.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtDrawBox.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtDrawBox.TextMaxLength = 0
        Me.txtDrawBox.TextPasswordChar = Nothing
        '
        'Button8
        '
        Me.Button8.BackColor = System.Drawing.SystemColors.Control
        Me.Button8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button8.Location = New System.Drawing.Point(150, 104)
        Me.Button8.Name = "Button8"
        Me.Button8.Size = New System.Drawing.Size(181, 25)
        Me.Button8.TabIndex = 35
        Me.Button8.Text = "Config. Composite Structure"
        Me.Button8.TextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.Button8.UseVisualStyleBackColor = False
        Me.Button8.Visible = False
        '
        'lblBarcodeFont
        '
        Me.lblBarcodeFont.AutoSize = True
        Me.lblBarcodeFont.BackColor = System.Drawing.Color.Transparent
        Me.lblBarcodeFont.Enabled = False
        Me.lblBarcodeFont.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBarcodeFont.Location = New System.Drawing.Point(6, 157)
        Me.lblBarcodeFont.Name = "lblBarcodeFont"
        Me.lblBarcodeFont.Size = New System.Drawing.Size(80, 15)
        Me.lblBarcodeFont.TabIndex = 68
        Me.lblBarcodeFont.Text = "Barcode Font"
        '
        'txtMaxChar
        '
        Me.txtMaxChar.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtMaxChar.Location = New System.Drawing.Point(111, 325)
        Me.txtMaxChar.Name = "txtMaxChar"
        Me.txtMaxChar.Size = New System.Drawing.Size(38, 22)
        Me.txtMaxChar.TabIndex = 28
        Me.txtMaxChar.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtMaxChar.TextControl = ""
        Me.txtMaxChar.TextDecimalLen = 2
        Me.txtMaxChar.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtMaxChar.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtMaxChar.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtMaxChar.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtMaxChar.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtMaxChar.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtMaxChar.TextMaxLength = 0
        Me.txtMaxChar.TextPasswordChar = Nothing
        '
        'txtAngel
        '
        Me.txtAngel.BackColor = System.Drawing.Color.White
        Me.txtAngel.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAngel.ListLoadType = CybeVia.ListLoadType.AccDealerType
        Me.txtAngel.Location = New System.Drawing.Point(253, 186)
        Me.txtAngel.Name = "txtAngel"
        Me.txtAngel.Size = New System.Drawing.Size(83, 26)
        Me.txtAngel.TabIndex = 15
        Me.txtAngel.TextControl = ""
        Me.txtAngel.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.txtAngel.TextListHeight = 114
        '
        'txtValue
        '
        Me.txtValue.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtValue.Location = New System.Drawing.Point(110, 51)
        Me.txtValue.Name = "txtValue"
        Me.txtValue.Size = New System.Drawing.Size(224, 22)
        Me.txtValue.TabIndex = 56
        Me.txtValue.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtValue.TextControl = ""
        Me.txtValue.TextDecimalLen = 2
        Me.txtValue.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtValue.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtValue.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtValue.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtValue.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtValue.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtValue.TextMaxLength = 0
        Me.txtValue.TextPasswordChar = Nothing
        Me.txtValue.Visible = False
        '
        'txtBCaption
        '
        Me.txtBCaption.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtBCaption.Location = New System.Drawing.Point(110, 80)
        Me.txtBCaption.Name = "txtBCaption"
        Me.txtBCaption.Size = New System.Drawing.Size(224, 22)
        Me.txtBCaption.TabIndex = 4
        Me.txtBCaption.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtBCaption.TextControl = ""
        Me.txtBCaption.TextDecimalLen = 2
        Me.txtBCaption.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtBCaption.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtBCaption.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtBCaption.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtBCaption.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtBCaption.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtBCaption.TextMaxLength = 0
        Me.txtBCaption.TextPasswordChar = Nothing
        '
        'Button3
        '
        Me.Button3.BackColor = System.Drawing.SystemColors.Control
        Me.Button3.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button3.Location = New System.Drawing.Point(110, 103)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(34, 25)
        Me.Button3.TabIndex = 5
        Me.Button3.Text = "..."
        Me.Button3.TextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.Button3.UseVisualStyleBackColor = False
        '
        'lblAlignment
        '
        Me.lblAlignment.AutoSize = True
        Me.lblAlignment.BackColor = System.Drawing.Color.Transparent
        Me.lblAlignment.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAlignment.Location = New System.Drawing.Point(5, 302)
        Me.lblAlignment.Name = "lblAlignment"
        Me.lblAlignment.Size = New System.Drawing.Size(69, 15)
        Me.lblAlignment.TabIndex = 55
        Me.lblAlignment.Text = "Alignement"
        '
        'lblPlacement
        '
        Me.lblPlacement.AutoSize = True
        Me.lblPlacement.BackColor = System.Drawing.Color.Transparent
        Me.lblPlacement.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPlacement.Location = New System.Drawing.Point(5, 272)
        Me.lblPlacement.Name = "lblPlacement"
        Me.lblPlacement.Size = New System.Drawing.Size(105, 15)
        Me.lblPlacement.TabIndex = 53
        Me.lblPlacement.Text = "Placement of Text"
        '
        'txtMaxdec
        '
        Me.txtMaxdec.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtMaxdec.Location = New System.Drawing.Point(274, 327)
        Me.txtMaxdec.Name = "txtMaxdec"
        Me.txtMaxdec.Size = New System.Drawing.Size(38, 22)
        Me.txtMaxdec.TabIndex = 29
        Me.txtMaxdec.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtMaxdec.TextControl = ""
        Me.txtMaxdec.TextDecimalLen = 2
        Me.txtMaxdec.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtMaxdec.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtMaxdec.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtMaxdec.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtMaxdec.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtMaxdec.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtMaxdec.TextMaxLength = 0
        Me.txtMaxdec.TextPasswordChar = Nothing
        '
        'txtWidth
        '
        Me.txtWidth.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtWidth.Location = New System.Drawing.Point(251, 241)
        Me.txtWidth.Name = "txtWidth"
        Me.txtWidth.Size = New System.Drawing.Size(83, 22)
        Me.txtWidth.TabIndex = 19
        Me.txtWidth.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtWidth.TextControl = ""
        Me.txtWidth.TextDecimalLen = 2
        Me.txtWidth.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtWidth.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtWidth.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtWidth.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtWidth.TextLoadType = CybeVia.TextLoadType.NumbericOnly
        Me.txtWidth.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtWidth.TextMaxLength = 0
        Me.txtWidth.TextPasswordChar = Nothing
        '
        'txtLeft
        '
        Me.txtLeft.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtLeft.Location = New System.Drawing.Point(251, 213)
        Me.txtLeft.Name = "txtLeft"
        Me.txtLeft.Size = New System.Drawing.Size(83, 22)
        Me.txtLeft.TabIndex = 17
        Me.txtLeft.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtLeft.TextControl = ""
        Me.txtLeft.TextDecimalLen = 2
        Me.txtLeft.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtLeft.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtLeft.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtLeft.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtLeft.TextLoadType = CybeVia.TextLoadType.NumbericOnly
        Me.txtLeft.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtLeft.TextMaxLength = 0
        Me.txtLeft.TextPasswordChar = Nothing
        '
        'txtImg
        '
        Me.txtImg.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtImg.Location = New System.Drawing.Point(5, 130)
        Me.txtImg.Name = "txtImg"
        Me.txtImg.Size = New System.Drawing.Size(329, 22)
        Me.txtImg.TabIndex = 7
        Me.txtImg.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtImg.TextControl = ""
        Me.txtImg.TextDecimalLen = 2
        Me.txtImg.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtImg.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtImg.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtImg.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtImg.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtImg.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtImg.TextMaxLength = 0
        Me.txtImg.TextPasswordChar = Nothing
        '
        'lblmaxdec
        '
        Me.lblmaxdec.AutoSize = True
        Me.lblmaxdec.BackColor = System.Drawing.Color.Transparent
        Me.lblmaxdec.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblmaxdec.Location = New System.Drawing.Point(207, 327)
        Me.lblmaxdec.Name = "lblmaxdec"
        Me.lblmaxdec.Size = New System.Drawing.Size(62, 15)
        Me.lblmaxdec.TabIndex = 36
        Me.lblmaxdec.Text = "Max Deci."
        '
        'lblmx
        '
        Me.lblmx.AutoSize = True
        Me.lblmx.BackColor = System.Drawing.Color.Transparent
        Me.lblmx.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblmx.Location = New System.Drawing.Point(6, 327)
        Me.lblmx.Name = "lblmx"
        Me.lblmx.Size = New System.Drawing.Size(60, 15)
        Me.lblmx.TabIndex = 34
        Me.lblmx.Text = "Max Char"
        '
        'lblDrawBox
        '
        Me.lblDrawBox.AutoSize = True
        Me.lblDrawBox.BackColor = System.Drawing.Color.Transparent
        Me.lblDrawBox.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDrawBox.Location = New System.Drawing.Point(209, 389)
        Me.lblDrawBox.Name = "lblDrawBox"
        Me.lblDrawBox.Size = New System.Drawing.Size(60, 15)
        Me.lblDrawBox.TabIndex = 29
        Me.lblDrawBox.Text = "Draw Box"
        '
        'lblWidth
        '
        Me.lblWidth.AutoSize = True
        Me.lblWidth.BackColor = System.Drawing.Color.Transparent
        Me.lblWidth.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblWidth.Location = New System.Drawing.Point(206, 243)
        Me.lblWidth.Name = "lblWidth"
        Me.lblWidth.Size = New System.Drawing.Size(38, 15)
        Me.lblWidth.TabIndex = 28
        Me.lblWidth.Text = "Width"
        '
        'lblHeight
        '
        Me.lblHeight.AutoSize = True
        Me.lblHeight.BackColor = System.Drawing.Color.Transparent
        Me.lblHeight.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHeight.Location = New System.Drawing.Point(5, 243)
        Me.lblHeight.Name = "lblHeight"
        Me.lblHeight.Size = New System.Drawing.Size(43, 15)
        Me.lblHeight.TabIndex = 27
        Me.lblHeight.Text = "Height"
        '
        'lblLeft
        '
        Me.lblLeft.AutoSize = True
        Me.lblLeft.BackColor = System.Drawing.Color.Transparent
        Me.lblLeft.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLeft.Location = New System.Drawing.Point(206, 213)
        Me.lblLeft.Name = "lblLeft"
        Me.lblLeft.Size = New System.Drawing.Size(27, 15)
        Me.lblLeft.TabIndex = 26
        Me.lblLeft.Text = "Left"
        '
        'lblTop
        '
        Me.lblTop.AutoSize = True
        Me.lblTop.BackColor = System.Drawing.Color.Transparent
        Me.lblTop.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTop.Location = New System.Drawing.Point(5, 216)
        Me.lblTop.Name = "lblTop"
        Me.lblTop.Size = New System.Drawing.Size(28, 15)
        Me.lblTop.TabIndex = 25
        Me.lblTop.Text = "Top"
        '
        'lblAngel
        '
        Me.lblAngel.AutoSize = True
        Me.lblAngel.BackColor = System.Drawing.Color.Transparent
        Me.lblAngel.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAngel.Location = New System.Drawing.Point(208, 186)
        Me.lblAngel.Name = "lblAngel"
        Me.lblAngel.Size = New System.Drawing.Size(38, 15)
        Me.lblAngel.TabIndex = 24
        Me.lblAngel.Text = "Angle"
        '
        'lblappRotation
        '
        Me.lblappRotation.AutoSize = True
        Me.lblappRotation.BackColor = System.Drawing.Color.Transparent
        Me.lblappRotation.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblappRotation.Location = New System.Drawing.Point(7, 189)
        Me.lblappRotation.Name = "lblappRotation"
        Me.lblappRotation.Size = New System.Drawing.Size(81, 15)
        Me.lblappRotation.TabIndex = 23
        Me.lblappRotation.Text = "Aplly Rotation"
        '
        'lblimgpath
        '
        Me.lblimgpath.AutoSize = True
        Me.lblimgpath.BackColor = System.Drawing.Color.Transparent
        Me.lblimgpath.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblimgpath.Location = New System.Drawing.Point(5, 109)
        Me.lblimgpath.Name = "lblimgpath"
        Me.lblimgpath.Size = New System.Drawing.Size(70, 15)
        Me.lblimgpath.TabIndex = 20
        Me.lblimgpath.Text = "Image Path"
        '
        'lblCaption
        '
        Me.lblCaption.AutoSize = True
        Me.lblCaption.BackColor = System.Drawing.Color.Transparent
        Me.lblCaption.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCaption.Location = New System.Drawing.Point(5, 81)
        Me.lblCaption.Name = "lblCaption"
        Me.lblCaption.Size = New System.Drawing.Size(49, 15)
        Me.lblCaption.TabIndex = 19
        Me.lblCaption.Text = "Caption"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(5, 53)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(83, 15)
        Me.Label4.TabIndex = 18
        Me.Label4.Text = "Excel Column"
        '
        'lblType
        '
        Me.lblType.AutoSize = True
        Me.lblType.BackColor = System.Drawing.Color.Transparent
        Me.lblType.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblType.Location = New System.Drawing.Point(6, 24)
        Me.lblType.Name = "lblType"
        Me.lblType.Size = New System.Drawing.Size(33, 15)
        Me.lblType.TabIndex = 17
        Me.lblType.Text = "Type"
        '
        'lblSize
        '
        Me.lblSize.BackColor = System.Drawing.Color.Transparent
        Me.lblSize.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSize.ForeColor = System.Drawing.Color.Fuchsia
        Me.lblSize.Location = New System.Drawing.Point(369, 553)
        Me.lblSize.Name = "lblSize"
        Me.lblSize.Size = New System.Drawing.Size(625, 19)
        Me.lblSize.TabIndex = 46
        Me.lblSize.Text = "( Configurable area is '3' times of actual size )"
        Me.lblSize.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'BtnImage
        '
        Me.BtnImage.AccessibleDescription = ""
        Me.BtnImage.BackColor = System.Drawing.Color.Green
        Me.BtnImage.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtnImage.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BtnImage.Location = New System.Drawing.Point(400, 252)
        Me.BtnImage.Name = "BtnImage"
        Me.BtnImage.Size = New System.Drawing.Size(161, 34)
        Me.BtnImage.TabIndex = 45
        Me.BtnImage.Text = "IMAGE"
        Me.BtnImage.UseVisualStyleBackColor = False
        Me.BtnImage.Visible = False
        '
        'BtnDataMatrix
        '
        Me.BtnDataMatrix.Image = CType(resources.GetObject("BtnDataMatrix.Image"), System.Drawing.Image)
        Me.BtnDataMatrix.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BtnDataMatrix.Location = New System.Drawing.Point(400, 176)
        Me.BtnDataMatrix.Name = "BtnDataMatrix"
        Me.BtnDataMatrix.Size = New System.Drawing.Size(141, 71)
        Me.BtnDataMatrix.TabIndex = 44
        Me.BtnDataMatrix.UseVisualStyleBackColor = True
        Me.BtnDataMatrix.Visible = False
        '
        'BtnPDF
        '
        Me.BtnPDF.Image = CType(resources.GetObject("BtnPDF.Image"), System.Drawing.Image)
        Me.BtnPDF.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BtnPDF.Location = New System.Drawing.Point(399, 372)
        Me.BtnPDF.Name = "BtnPDF"
        Me.BtnPDF.Size = New System.Drawing.Size(198, 34)
        Me.BtnPDF.TabIndex = 43
        Me.BtnPDF.UseVisualStyleBackColor = True
        Me.BtnPDF.Visible = False
        '
        'BtnQrCode
        '
        Me.BtnQrCode.Image = CType(resources.GetObject("BtnQrCode.Image"), System.Drawing.Image)
        Me.BtnQrCode.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BtnQrCode.Location = New System.Drawing.Point(400, 332)
        Me.BtnQrCode.Name = "BtnQrCode"
        Me.BtnQrCode.Size = New System.Drawing.Size(161, 34)
        Me.BtnQrCode.TabIndex = 42
        Me.BtnQrCode.UseVisualStyleBackColor = True
        Me.BtnQrCode.Visible = False
        '
        'LblTit
        '
        Me.LblTit.BackColor = System.Drawing.Color.Transparent
        Me.LblTit.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblTit.ForeColor = System.Drawing.Color.Fuchsia
        Me.LblTit.Location = New System.Drawing.Point(383, 21)
        Me.LblTit.Name = "LblTit"
        Me.LblTit.Size = New System.Drawing.Size(604, 14)
        Me.LblTit.TabIndex = 41
        Me.LblTit.Text = "Title"
        Me.LblTit.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'BtnLinear
        '
        Me.BtnLinear.Image = CType(resources.GetObject("BtnLinear.Image"), System.Drawing.Image)
        Me.BtnLinear.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BtnLinear.Location = New System.Drawing.Point(400, 292)
        Me.BtnLinear.Name = "BtnLinear"
        Me.BtnLinear.Size = New System.Drawing.Size(161, 34)
        Me.BtnLinear.TabIndex = 40
        Me.BtnLinear.UseVisualStyleBackColor = True
        Me.BtnLinear.Visible = False
        '
        'PictureBox4
        '
        Me.PictureBox4.BackColor = System.Drawing.Color.DarkGreen
        Me.PictureBox4.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.PictureBox4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox4.Image = CType(resources.GetObject("PictureBox4.Image"), System.Drawing.Image)
        Me.PictureBox4.InitialImage = CType(resources.GetObject("PictureBox4.InitialImage"), System.Drawing.Image)
        Me.PictureBox4.Location = New System.Drawing.Point(367, 47)
        Me.PictureBox4.Name = "PictureBox4"
        Me.PictureBox4.Size = New System.Drawing.Size(620, 435)
        Me.PictureBox4.TabIndex = 39
        Me.PictureBox4.TabStop = False
        '
        'PictureBox1
        '
        Me.PictureBox1.BackColor = System.Drawing.Color.Transparent
        Me.PictureBox1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox1.Location = New System.Drawing.Point(360, 11)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(640, 577)
        Me.PictureBox1.TabIndex = 20
        Me.PictureBox1.TabStop = False
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.GroupBox6)
        Me.GroupBox5.Controls.Add(Me.GroupBox3)
        Me.GroupBox5.Controls.Add(Me.GroupBox4)
        Me.GroupBox5.Controls.Add(Me.GroupBox2)
        Me.GroupBox5.Location = New System.Drawing.Point(10, 6)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(342, 115)
        Me.GroupBox5.TabIndex = 70
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "Controls"
        '
        'GroupBox3
        '
        Me.GroupBox3.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox3.Controls.Add(Me.Button9)
        Me.GroupBox3.Controls.Add(Me.Button7)
        Me.GroupBox3.Controls.Add(Me.CmdLinear)
        Me.GroupBox3.Controls.Add(Me.CmdQR)
        Me.GroupBox3.Location = New System.Drawing.Point(9, 62)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(213, 47)
        Me.GroupBox3.TabIndex = 64
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Barcode Label"
        '
        'Button9
        '
        Me.Button9.Location = New System.Drawing.Point(278, 14)
        Me.Button9.Name = "Button9"
        Me.Button9.Size = New System.Drawing.Size(44, 25)
        Me.Button9.TabIndex = 65
        Me.Button9.Text = "Data Matrix"
        Me.Button9.UseVisualStyleBackColor = True
        Me.Button9.Visible = False
        '
        'Button7
        '
        Me.Button7.Location = New System.Drawing.Point(247, 14)
        Me.Button7.Name = "Button7"
        Me.Button7.Size = New System.Drawing.Size(27, 25)
        Me.Button7.TabIndex = 64
        Me.Button7.Text = "PDF"
        Me.Button7.UseVisualStyleBackColor = True
        Me.Button7.Visible = False
        '
        'CmdLinear
        '
        Me.CmdLinear.Location = New System.Drawing.Point(110, 14)
        Me.CmdLinear.Name = "CmdLinear"
        Me.CmdLinear.Size = New System.Drawing.Size(100, 25)
        Me.CmdLinear.TabIndex = 63
        Me.CmdLinear.Text = "Linear"
        Me.CmdLinear.UseVisualStyleBackColor = True
        '
        'CmdQR
        '
        Me.CmdQR.Location = New System.Drawing.Point(6, 14)
        Me.CmdQR.Name = "CmdQR"
        Me.CmdQR.Size = New System.Drawing.Size(100, 25)
        Me.CmdQR.TabIndex = 62
        Me.CmdQR.Text = "QR-Code"
        Me.CmdQR.UseVisualStyleBackColor = True
        '
        'GroupBox4
        '
        Me.GroupBox4.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox4.Controls.Add(Me.CmdImage)
        Me.GroupBox4.Location = New System.Drawing.Point(226, 15)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(110, 47)
        Me.GroupBox4.TabIndex = 65
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Image Label"
        '
        'CmdImage
        '
        Me.CmdImage.Location = New System.Drawing.Point(3, 14)
        Me.CmdImage.Name = "CmdImage"
        Me.CmdImage.Size = New System.Drawing.Size(100, 25)
        Me.CmdImage.TabIndex = 59
        Me.CmdImage.Text = "Image"
        Me.CmdImage.UseVisualStyleBackColor = True
        '
        'TabPage5
        '
        Me.TabPage5.BackColor = System.Drawing.Color.White
        Me.TabPage5.Controls.Add(Me.lblZoom)
        Me.TabPage5.Controls.Add(Me.lblActual)
        Me.TabPage5.Controls.Add(Me.Panel1)
        Me.TabPage5.Controls.Add(Me.Button6)
        Me.TabPage5.Controls.Add(Me.Button5)
        Me.TabPage5.Controls.Add(Me.Label3)
        Me.TabPage5.Controls.Add(Me.Label5)
        Me.TabPage5.Controls.Add(Me.CmdBarCodePreview)
        Me.TabPage5.Controls.Add(Me.PictureBox3)
        Me.TabPage5.Controls.Add(Me.BtnPrev3)
        Me.TabPage5.Location = New System.Drawing.Point(4, 22)
        Me.TabPage5.Name = "TabPage5"
        Me.TabPage5.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage5.Size = New System.Drawing.Size(1012, 584)
        Me.TabPage5.TabIndex = 2
        Me.TabPage5.Text = "Preview"
        '
        'lblZoom
        '
        Me.lblZoom.AutoSize = True
        Me.lblZoom.BackColor = System.Drawing.Color.Transparent
        Me.lblZoom.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblZoom.ForeColor = System.Drawing.Color.Purple
        Me.lblZoom.Location = New System.Drawing.Point(532, 18)
        Me.lblZoom.Name = "lblZoom"
        Me.lblZoom.Size = New System.Drawing.Size(184, 16)
        Me.lblZoom.TabIndex = 48
        Me.lblZoom.Text = "Barcode Preview ( 3 X Times)"
        Me.lblZoom.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblActual
        '
        Me.lblActual.AutoSize = True
        Me.lblActual.BackColor = System.Drawing.Color.Transparent
        Me.lblActual.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblActual.ForeColor = System.Drawing.Color.Purple
        Me.lblActual.Location = New System.Drawing.Point(6, 18)
        Me.lblActual.Name = "lblActual"
        Me.lblActual.Size = New System.Drawing.Size(188, 16)
        Me.lblActual.TabIndex = 46
        Me.lblActual.Text = "Barcode Preview (Actual Size)"
        Me.lblActual.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Panel1
        '
        Me.Panel1.AutoScroll = True
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Controls.Add(Me.CmdbarcodeActualView)
        Me.Panel1.Location = New System.Drawing.Point(8, 38)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(521, 499)
        Me.Panel1.TabIndex = 47
        '
        'CmdbarcodeActualView
        '
        Me.CmdbarcodeActualView.Location = New System.Drawing.Point(0, 0)
        Me.CmdbarcodeActualView.Name = "CmdbarcodeActualView"
        Me.CmdbarcodeActualView.Size = New System.Drawing.Size(438, 167)
        Me.CmdbarcodeActualView.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.CmdbarcodeActualView.TabIndex = 44
        Me.CmdbarcodeActualView.TabStop = False
        '
        'Button6
        '
        Me.Button6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button6.Location = New System.Drawing.Point(842, 543)
        Me.Button6.Name = "Button6"
        Me.Button6.Size = New System.Drawing.Size(75, 25)
        Me.Button6.TabIndex = 39
        Me.Button6.Text = "Save"
        Me.Button6.UseVisualStyleBackColor = True
        '
        'Button5
        '
        Me.Button5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button5.Location = New System.Drawing.Point(923, 543)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(75, 25)
        Me.Button5.TabIndex = 40
        Me.Button5.Text = "Quit"
        Me.Button5.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.Purple
        Me.Label3.Location = New System.Drawing.Point(3, 3)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(1250, 15)
        Me.Label3.TabIndex = 46
        Me.Label3.Text = "Title"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.Fuchsia
        Me.Label5.Location = New System.Drawing.Point(357, 547)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(616, 15)
        Me.Label5.TabIndex = 45
        Me.Label5.Text = "Title"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.Label5.Visible = False
        '
        'CmdBarCodePreview
        '
        Me.CmdBarCodePreview.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.CmdBarCodePreview.Location = New System.Drawing.Point(535, 39)
        Me.CmdBarCodePreview.Name = "CmdBarCodePreview"
        Me.CmdBarCodePreview.Size = New System.Drawing.Size(438, 167)
        Me.CmdBarCodePreview.TabIndex = 43
        Me.CmdBarCodePreview.TabStop = False
        '
        'PictureBox3
        '
        Me.PictureBox3.BackColor = System.Drawing.Color.Transparent
        Me.PictureBox3.Location = New System.Drawing.Point(360, 11)
        Me.PictureBox3.Name = "PictureBox3"
        Me.PictureBox3.Size = New System.Drawing.Size(640, 526)
        Me.PictureBox3.TabIndex = 42
        Me.PictureBox3.TabStop = False
        '
        'BtnPrev3
        '
        Me.BtnPrev3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtnPrev3.Location = New System.Drawing.Point(24, 543)
        Me.BtnPrev3.Name = "BtnPrev3"
        Me.BtnPrev3.Size = New System.Drawing.Size(75, 25)
        Me.BtnPrev3.TabIndex = 41
        Me.BtnPrev3.Text = "Prev."
        Me.BtnPrev3.UseVisualStyleBackColor = True
        '
        'KpBackScreen1
        '
        Me.KpBackScreen1.BackColor = System.Drawing.Color.Silver
        Me.KpBackScreen1.Location = New System.Drawing.Point(0, 0)
        Me.KpBackScreen1.Name = "KpBackScreen1"
        Me.KpBackScreen1.Size = New System.Drawing.Size(1280, 658)
        Me.KpBackScreen1.TabIndex = 101
        Me.KpBackScreen1.TabStop = False
        '
        'GroupBox6
        '
        Me.GroupBox6.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox6.Controls.Add(Me.CmdClearbarcode)
        Me.GroupBox6.Location = New System.Drawing.Point(228, 63)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(108, 47)
        Me.GroupBox6.TabIndex = 66
        Me.GroupBox6.TabStop = False
        Me.GroupBox6.Text = "Others"
        '
        'CmdClearbarcode
        '
        Me.CmdClearbarcode.Location = New System.Drawing.Point(3, 16)
        Me.CmdClearbarcode.Name = "CmdClearbarcode"
        Me.CmdClearbarcode.Size = New System.Drawing.Size(100, 25)
        Me.CmdClearbarcode.TabIndex = 68
        Me.CmdClearbarcode.Text = "Clear All"
        Me.CmdClearbarcode.UseVisualStyleBackColor = True
        '
        'FrmBarCodeDesigner
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(1042, 701)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.KpBackScreen1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.KeyPreview = True
        Me.Name = "FrmBarCodeDesigner"
        Me.ShowInTaskbar = False
        Me.Text = "FrmBarCodeDesigner"
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage3.ResumeLayout(False)
        Me.TabPage3.PerformLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage4.ResumeLayout(False)
        Me.BarcodeConfig.ResumeLayout(False)
        Me.BarcodeConfig.PerformLayout()
        CType(Me.CmdBackColor, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdColors, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox4.ResumeLayout(False)
        Me.TabPage5.ResumeLayout(False)
        Me.TabPage5.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.CmdbarcodeActualView, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CmdBarCodePreview, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox6.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
