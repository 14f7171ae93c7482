Partial Class frmReportLst
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.Lbl_Footer3 = New System.Windows.Forms.Label()
        Me.CheckBox9 = New System.Windows.Forms.CheckBox()
        Me.CheckBox7 = New System.Windows.Forms.CheckBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.lblOp = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.CheckBox8 = New System.Windows.Forms.CheckBox()
        Me.Lbl_Footer1 = New System.Windows.Forms.Label()
        Me.Lbl_Header4 = New System.Windows.Forms.Label()
        Me.Lbl_Header2 = New System.Windows.Forms.Label()
        Me.GrpFilterOptions = New System.Windows.Forms.GroupBox()
        Me.Button7 = New System.Windows.Forms.Button()
        Me.lblFormula = New System.Windows.Forms.Label()
        Me.lblF = New System.Windows.Forms.Label()
        Me.lblProcesing = New System.Windows.Forms.Label()
        Me.RadioButton2 = New System.Windows.Forms.RadioButton()
        Me.RadioButton1 = New System.Windows.Forms.RadioButton()
        Me.KpListDefault4 = New CybeVia.KPListDefault()
        Me.KpListDefault5 = New CybeVia.KPListDefault()
        Me.KpListDefault6 = New CybeVia.KPListDefault()
        Me.KpTextBox2 = New CybeVia.KPTextBox()
        Me.KpTextBox3 = New CybeVia.KPTextBox()
        Me.Button6 = New System.Windows.Forms.Button()
        Me.Button5 = New System.Windows.Forms.Button()
        Me.Button4 = New System.Windows.Forms.Button()
        Me.GrpSummarize = New System.Windows.Forms.GroupBox()
        Me.RadioButton4 = New System.Windows.Forms.RadioButton()
        Me.RadioButton3 = New System.Windows.Forms.RadioButton()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.KpListDefault7 = New CybeVia.KPListDefault()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.CheckBox4 = New System.Windows.Forms.CheckBox()
        Me.CheckBox3 = New System.Windows.Forms.CheckBox()
        Me.KpListDefault3 = New CybeVia.KPListDefault()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.GrpSearchOptions = New System.Windows.Forms.GroupBox()
        Me.KpListDefault1 = New CybeVia.KPListDefault()
        Me.Btn_Quit = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.KpTextBox1 = New CybeVia.KPTextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.KpListDefault2 = New CybeVia.KPListDefault()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.GrpExportExcel = New System.Windows.Forms.GroupBox()
        Me.Button9 = New System.Windows.Forms.Button()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Button10 = New System.Windows.Forms.Button()
        Me.KpListDefault9 = New CybeVia.KPListDefault()
        Me.Lbl_Footer4 = New System.Windows.Forms.Label()
        Me.Lbl_Footer2 = New System.Windows.Forms.Label()
        Me.Lbl_Header5 = New System.Windows.Forms.Label()
        Me.Lbl_Header3 = New System.Windows.Forms.Label()
        Me.Lbl_Totals40 = New System.Windows.Forms.Label()
        Me.Lbl_Totals39 = New System.Windows.Forms.Label()
        Me.Lbl_Totals38 = New System.Windows.Forms.Label()
        Me.Lbl_Totals37 = New System.Windows.Forms.Label()
        Me.Lbl_Totals36 = New System.Windows.Forms.Label()
        Me.Lbl_Totals35 = New System.Windows.Forms.Label()
        Me.Lbl_Totals34 = New System.Windows.Forms.Label()
        Me.Lbl_Totals33 = New System.Windows.Forms.Label()
        Me.Lbl_Totals32 = New System.Windows.Forms.Label()
        Me.Lbl_Totals31 = New System.Windows.Forms.Label()
        Me.Lbl_Totals30 = New System.Windows.Forms.Label()
        Me.Lbl_Totals29 = New System.Windows.Forms.Label()
        Me.Lbl_Totals28 = New System.Windows.Forms.Label()
        Me.Lbl_Totals27 = New System.Windows.Forms.Label()
        Me.Lbl_Totals26 = New System.Windows.Forms.Label()
        Me.Lbl_Totals25 = New System.Windows.Forms.Label()
        Me.Lbl_Totals24 = New System.Windows.Forms.Label()
        Me.Lbl_Totals23 = New System.Windows.Forms.Label()
        Me.Lbl_Totals22 = New System.Windows.Forms.Label()
        Me.Lbl_Totals21 = New System.Windows.Forms.Label()
        Me.Lbl_Totals20 = New System.Windows.Forms.Label()
        Me.Lbl_Totals19 = New System.Windows.Forms.Label()
        Me.Lbl_Totals18 = New System.Windows.Forms.Label()
        Me.Lbl_Totals17 = New System.Windows.Forms.Label()
        Me.Lbl_Totals16 = New System.Windows.Forms.Label()
        Me.Lbl_Totals15 = New System.Windows.Forms.Label()
        Me.Lbl_Totals14 = New System.Windows.Forms.Label()
        Me.Lbl_Totals13 = New System.Windows.Forms.Label()
        Me.Lbl_Totals12 = New System.Windows.Forms.Label()
        Me.Lbl_Totals11 = New System.Windows.Forms.Label()
        Me.Lbl_Totals10 = New System.Windows.Forms.Label()
        Me.Lbl_Totals9 = New System.Windows.Forms.Label()
        Me.Lbl_Totals8 = New System.Windows.Forms.Label()
        Me.Lbl_Totals7 = New System.Windows.Forms.Label()
        Me.Lbl_Totals6 = New System.Windows.Forms.Label()
        Me.Lbl_Totals5 = New System.Windows.Forms.Label()
        Me.Lbl_Totals4 = New System.Windows.Forms.Label()
        Me.Lbl_Totals3 = New System.Windows.Forms.Label()
        Me.Lbl_Totals2 = New System.Windows.Forms.Label()
        Me.Lbl_Totals1 = New System.Windows.Forms.Label()
        Me.ListFilter = New System.Windows.Forms.ListView()
        Me.MastList = New System.Windows.Forms.ListView()
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.Button8 = New System.Windows.Forms.Button()
        Me.approvecheck = New System.Windows.Forms.CheckBox()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.checkRefreshed = New System.Windows.Forms.CheckBox()
        Me.KpBackScreen1 = New CybeVia.KPBackScreen()
        Me.GrpFilterOptions.SuspendLayout()
        Me.GrpSummarize.SuspendLayout()
        Me.GrpSearchOptions.SuspendLayout()
        Me.GrpExportExcel.SuspendLayout()
        Me.SuspendLayout()
        '
        'Lbl_Footer3
        '
        Me.Lbl_Footer3.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl_Footer3.Location = New System.Drawing.Point(4, 617)
        Me.Lbl_Footer3.Name = "Lbl_Footer3"
        Me.Lbl_Footer3.Size = New System.Drawing.Size(500, 19)
        Me.Lbl_Footer3.TabIndex = 15258
        Me.Lbl_Footer3.Text = "Lbl_Footer3"
        '
        'CheckBox9
        '
        Me.CheckBox9.AutoSize = True
        Me.CheckBox9.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CheckBox9.Location = New System.Drawing.Point(578, 57)
        Me.CheckBox9.Name = "CheckBox9"
        Me.CheckBox9.Size = New System.Drawing.Size(91, 19)
        Me.CheckBox9.TabIndex = 9
        Me.CheckBox9.Text = "Match Case"
        Me.CheckBox9.UseVisualStyleBackColor = True
        '
        'CheckBox7
        '
        Me.CheckBox7.AutoSize = True
        Me.CheckBox7.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CheckBox7.Location = New System.Drawing.Point(578, 10)
        Me.CheckBox7.Name = "CheckBox7"
        Me.CheckBox7.Size = New System.Drawing.Size(80, 19)
        Me.CheckBox7.TabIndex = 7
        Me.CheckBox7.Text = "Auto Filter"
        Me.CheckBox7.UseVisualStyleBackColor = True
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(308, 42)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(63, 15)
        Me.Label9.TabIndex = 6
        Me.Label9.Text = "Filter Type"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Enabled = False
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(308, 102)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(45, 15)
        Me.Label8.TabIndex = 5
        Me.Label8.Text = "Value2"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(13, 102)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(48, 15)
        Me.Label7.TabIndex = 4
        Me.Label7.Text = "Value 1"
        '
        'lblOp
        '
        Me.lblOp.AutoSize = True
        Me.lblOp.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOp.Location = New System.Drawing.Point(13, 69)
        Me.lblOp.Name = "lblOp"
        Me.lblOp.Size = New System.Drawing.Size(55, 15)
        Me.lblOp.TabIndex = 3
        Me.lblOp.Text = "Operator"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(13, 42)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(81, 15)
        Me.Label5.TabIndex = 2
        Me.Label5.Text = "Filter on Field"
        '
        'CheckBox8
        '
        Me.CheckBox8.AutoSize = True
        Me.CheckBox8.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CheckBox8.Location = New System.Drawing.Point(578, 32)
        Me.CheckBox8.Name = "CheckBox8"
        Me.CheckBox8.Size = New System.Drawing.Size(112, 19)
        Me.CheckBox8.TabIndex = 8
        Me.CheckBox8.Text = "Filter Row-Wise"
        Me.CheckBox8.UseVisualStyleBackColor = True
        '
        'Lbl_Footer1
        '
        Me.Lbl_Footer1.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl_Footer1.Location = New System.Drawing.Point(4, 596)
        Me.Lbl_Footer1.Name = "Lbl_Footer1"
        Me.Lbl_Footer1.Size = New System.Drawing.Size(500, 19)
        Me.Lbl_Footer1.TabIndex = 15256
        Me.Lbl_Footer1.Text = "Lbl_Footer1"
        '
        'Lbl_Header4
        '
        Me.Lbl_Header4.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl_Header4.Location = New System.Drawing.Point(12, 56)
        Me.Lbl_Header4.Name = "Lbl_Header4"
        Me.Lbl_Header4.Size = New System.Drawing.Size(493, 19)
        Me.Lbl_Header4.TabIndex = 15254
        Me.Lbl_Header4.Text = "Lbl_Header4"
        '
        'Lbl_Header2
        '
        Me.Lbl_Header2.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl_Header2.Location = New System.Drawing.Point(12, 33)
        Me.Lbl_Header2.Name = "Lbl_Header2"
        Me.Lbl_Header2.Size = New System.Drawing.Size(493, 19)
        Me.Lbl_Header2.TabIndex = 15252
        Me.Lbl_Header2.Text = "Lbl_Header2"
        '
        'GrpFilterOptions
        '
        Me.GrpFilterOptions.Controls.Add(Me.Button7)
        Me.GrpFilterOptions.Controls.Add(Me.lblFormula)
        Me.GrpFilterOptions.Controls.Add(Me.lblF)
        Me.GrpFilterOptions.Controls.Add(Me.lblProcesing)
        Me.GrpFilterOptions.Controls.Add(Me.RadioButton2)
        Me.GrpFilterOptions.Controls.Add(Me.RadioButton1)
        Me.GrpFilterOptions.Controls.Add(Me.KpListDefault4)
        Me.GrpFilterOptions.Controls.Add(Me.KpListDefault5)
        Me.GrpFilterOptions.Controls.Add(Me.KpListDefault6)
        Me.GrpFilterOptions.Controls.Add(Me.KpTextBox2)
        Me.GrpFilterOptions.Controls.Add(Me.KpTextBox3)
        Me.GrpFilterOptions.Controls.Add(Me.Button6)
        Me.GrpFilterOptions.Controls.Add(Me.Button5)
        Me.GrpFilterOptions.Controls.Add(Me.Button4)
        Me.GrpFilterOptions.Controls.Add(Me.CheckBox9)
        Me.GrpFilterOptions.Controls.Add(Me.CheckBox8)
        Me.GrpFilterOptions.Controls.Add(Me.CheckBox7)
        Me.GrpFilterOptions.Controls.Add(Me.Label9)
        Me.GrpFilterOptions.Controls.Add(Me.Label8)
        Me.GrpFilterOptions.Controls.Add(Me.Label7)
        Me.GrpFilterOptions.Controls.Add(Me.lblOp)
        Me.GrpFilterOptions.Controls.Add(Me.Label5)
        Me.GrpFilterOptions.Cursor = System.Windows.Forms.Cursors.Arrow
        Me.GrpFilterOptions.Font = New System.Drawing.Font("Lucida Console", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GrpFilterOptions.ForeColor = System.Drawing.Color.Purple
        Me.GrpFilterOptions.Location = New System.Drawing.Point(11, 159)
        Me.GrpFilterOptions.Name = "GrpFilterOptions"
        Me.GrpFilterOptions.Size = New System.Drawing.Size(840, 128)
        Me.GrpFilterOptions.TabIndex = 15262
        Me.GrpFilterOptions.TabStop = False
        Me.GrpFilterOptions.Text = "Filter Options"
        Me.GrpFilterOptions.Visible = False
        '
        'Button7
        '
        Me.Button7.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button7.Location = New System.Drawing.Point(107, 98)
        Me.Button7.Name = "Button7"
        Me.Button7.Size = New System.Drawing.Size(128, 23)
        Me.Button7.TabIndex = 514
        Me.Button7.Text = "Confg. Filter"
        Me.Button7.UseVisualStyleBackColor = True
        Me.Button7.Visible = False
        '
        'lblFormula
        '
        Me.lblFormula.AutoSize = True
        Me.lblFormula.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.5!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFormula.Location = New System.Drawing.Point(112, 71)
        Me.lblFormula.Name = "lblFormula"
        Me.lblFormula.Size = New System.Drawing.Size(66, 17)
        Me.lblFormula.TabIndex = 513
        Me.lblFormula.Text = "Formula"
        Me.lblFormula.Visible = False
        '
        'lblF
        '
        Me.lblF.AutoSize = True
        Me.lblF.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblF.Location = New System.Drawing.Point(13, 73)
        Me.lblF.Name = "lblF"
        Me.lblF.Size = New System.Drawing.Size(53, 15)
        Me.lblF.TabIndex = 512
        Me.lblF.Text = "Formula"
        Me.lblF.Visible = False
        '
        'lblProcesing
        '
        Me.lblProcesing.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblProcesing.Location = New System.Drawing.Point(584, 102)
        Me.lblProcesing.Name = "lblProcesing"
        Me.lblProcesing.Size = New System.Drawing.Size(244, 20)
        Me.lblProcesing.TabIndex = 511
        Me.lblProcesing.Text = "Filter Row 1 Out Of 100"
        Me.lblProcesing.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.lblProcesing.Visible = False
        '
        'RadioButton2
        '
        Me.RadioButton2.AutoSize = True
        Me.RadioButton2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RadioButton2.Location = New System.Drawing.Point(115, 16)
        Me.RadioButton2.Name = "RadioButton2"
        Me.RadioButton2.Size = New System.Drawing.Size(95, 19)
        Me.RadioButton2.TabIndex = 510
        Me.RadioButton2.Text = "Multiple filter"
        Me.RadioButton2.UseVisualStyleBackColor = True
        '
        'RadioButton1
        '
        Me.RadioButton1.AutoSize = True
        Me.RadioButton1.Checked = True
        Me.RadioButton1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RadioButton1.Location = New System.Drawing.Point(16, 16)
        Me.RadioButton1.Name = "RadioButton1"
        Me.RadioButton1.Size = New System.Drawing.Size(90, 19)
        Me.RadioButton1.TabIndex = 509
        Me.RadioButton1.TabStop = True
        Me.RadioButton1.Text = "Single Filter"
        Me.RadioButton1.UseVisualStyleBackColor = True
        '
        'KpListDefault4
        '
        Me.KpListDefault4.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.KpListDefault4.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.KpListDefault4.Location = New System.Drawing.Point(107, 41)
        Me.KpListDefault4.Name = "KpListDefault4"
        Me.KpListDefault4.Size = New System.Drawing.Size(186, 25)
        Me.KpListDefault4.TabIndex = 501
        Me.KpListDefault4.TextControl = ""
        Me.KpListDefault4.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.KpListDefault4.TextListHeight = 114
        '
        'KpListDefault5
        '
        Me.KpListDefault5.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.KpListDefault5.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.KpListDefault5.Location = New System.Drawing.Point(107, 69)
        Me.KpListDefault5.Name = "KpListDefault5"
        Me.KpListDefault5.Size = New System.Drawing.Size(186, 23)
        Me.KpListDefault5.TabIndex = 502
        Me.KpListDefault5.TextControl = ""
        Me.KpListDefault5.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.KpListDefault5.TextListHeight = 114
        '
        'KpListDefault6
        '
        Me.KpListDefault6.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.KpListDefault6.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.KpListDefault6.Location = New System.Drawing.Point(392, 39)
        Me.KpListDefault6.Name = "KpListDefault6"
        Me.KpListDefault6.Size = New System.Drawing.Size(184, 24)
        Me.KpListDefault6.TabIndex = 504
        Me.KpListDefault6.TextControl = ""
        Me.KpListDefault6.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.KpListDefault6.TextListHeight = 114
        '
        'KpTextBox2
        '
        Me.KpTextBox2.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.KpTextBox2.Location = New System.Drawing.Point(107, 98)
        Me.KpTextBox2.Margin = New System.Windows.Forms.Padding(4)
        Me.KpTextBox2.Name = "KpTextBox2"
        Me.KpTextBox2.Size = New System.Drawing.Size(186, 26)
        Me.KpTextBox2.TabIndex = 503
        Me.KpTextBox2.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.KpTextBox2.TextControl = ""
        Me.KpTextBox2.TextDecimalLen = 2
        Me.KpTextBox2.TextFromGrid = CybeVia.TextFromGrid.NormalText
        Me.KpTextBox2.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.KpTextBox2.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.KpTextBox2.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.KpTextBox2.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.KpTextBox2.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.KpTextBox2.TextLocked = CybeVia.TextLocked.LockFalse
        Me.KpTextBox2.TextMaxLength = 0
        Me.KpTextBox2.TextPasswordChar = Nothing
        '
        'KpTextBox3
        '
        Me.KpTextBox3.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.KpTextBox3.Location = New System.Drawing.Point(392, 98)
        Me.KpTextBox3.Margin = New System.Windows.Forms.Padding(4)
        Me.KpTextBox3.Name = "KpTextBox3"
        Me.KpTextBox3.Size = New System.Drawing.Size(186, 24)
        Me.KpTextBox3.TabIndex = 505
        Me.KpTextBox3.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.KpTextBox3.TextControl = ""
        Me.KpTextBox3.TextDecimalLen = 2
        Me.KpTextBox3.TextFromGrid = CybeVia.TextFromGrid.NormalText
        Me.KpTextBox3.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.KpTextBox3.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.KpTextBox3.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.KpTextBox3.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.KpTextBox3.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.KpTextBox3.TextLocked = CybeVia.TextLocked.LockFalse
        Me.KpTextBox3.TextMaxLength = 0
        Me.KpTextBox3.TextPasswordChar = Nothing
        Me.KpTextBox3.Visible = False
        '
        'Button6
        '
        Me.Button6.Enabled = False
        Me.Button6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button6.Location = New System.Drawing.Point(703, 71)
        Me.Button6.Name = "Button6"
        Me.Button6.Size = New System.Drawing.Size(125, 23)
        Me.Button6.TabIndex = 508
        Me.Button6.Text = "Remove Filter"
        Me.Button6.UseVisualStyleBackColor = True
        '
        'Button5
        '
        Me.Button5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button5.Location = New System.Drawing.Point(703, 42)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(125, 24)
        Me.Button5.TabIndex = 507
        Me.Button5.Text = "Cancel"
        Me.Button5.UseVisualStyleBackColor = True
        '
        'Button4
        '
        Me.Button4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button4.Location = New System.Drawing.Point(703, 13)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(128, 23)
        Me.Button4.TabIndex = 506
        Me.Button4.Text = "Filter"
        Me.Button4.UseVisualStyleBackColor = True
        '
        'GrpSummarize
        '
        Me.GrpSummarize.Controls.Add(Me.RadioButton4)
        Me.GrpSummarize.Controls.Add(Me.RadioButton3)
        Me.GrpSummarize.Controls.Add(Me.Label11)
        Me.GrpSummarize.Controls.Add(Me.KpListDefault7)
        Me.GrpSummarize.Controls.Add(Me.Label10)
        Me.GrpSummarize.Controls.Add(Me.Button3)
        Me.GrpSummarize.Controls.Add(Me.Button2)
        Me.GrpSummarize.Controls.Add(Me.CheckBox4)
        Me.GrpSummarize.Controls.Add(Me.CheckBox3)
        Me.GrpSummarize.Controls.Add(Me.KpListDefault3)
        Me.GrpSummarize.Controls.Add(Me.Label4)
        Me.GrpSummarize.Cursor = System.Windows.Forms.Cursors.Arrow
        Me.GrpSummarize.Font = New System.Drawing.Font("Lucida Console", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GrpSummarize.ForeColor = System.Drawing.Color.Purple
        Me.GrpSummarize.Location = New System.Drawing.Point(12, 81)
        Me.GrpSummarize.Name = "GrpSummarize"
        Me.GrpSummarize.Size = New System.Drawing.Size(839, 119)
        Me.GrpSummarize.TabIndex = 15261
        Me.GrpSummarize.TabStop = False
        Me.GrpSummarize.Text = "Summarize"
        Me.GrpSummarize.Visible = False
        '
        'RadioButton4
        '
        Me.RadioButton4.AutoSize = True
        Me.RadioButton4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RadioButton4.Location = New System.Drawing.Point(119, 19)
        Me.RadioButton4.Name = "RadioButton4"
        Me.RadioButton4.Size = New System.Drawing.Size(97, 19)
        Me.RadioButton4.TabIndex = 606
        Me.RadioButton4.Text = "Double Level"
        Me.RadioButton4.UseVisualStyleBackColor = True
        '
        'RadioButton3
        '
        Me.RadioButton3.AutoSize = True
        Me.RadioButton3.Checked = True
        Me.RadioButton3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RadioButton3.Location = New System.Drawing.Point(9, 19)
        Me.RadioButton3.Name = "RadioButton3"
        Me.RadioButton3.Size = New System.Drawing.Size(92, 19)
        Me.RadioButton3.TabIndex = 605
        Me.RadioButton3.TabStop = True
        Me.RadioButton3.Text = "Single Level"
        Me.RadioButton3.UseVisualStyleBackColor = True
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Enabled = False
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(314, 42)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(81, 15)
        Me.Label11.TabIndex = 10
        Me.Label11.Text = "Second Level"
        '
        'KpListDefault7
        '
        Me.KpListDefault7.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.KpListDefault7.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.KpListDefault7.Location = New System.Drawing.Point(397, 40)
        Me.KpListDefault7.Name = "KpListDefault7"
        Me.KpListDefault7.Size = New System.Drawing.Size(140, 22)
        Me.KpListDefault7.TabIndex = 602
        Me.KpListDefault7.TextControl = ""
        Me.KpListDefault7.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.KpListDefault7.TextListHeight = 114
        Me.KpListDefault7.Visible = False
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(101, 41)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(62, 15)
        Me.Label10.TabIndex = 8
        Me.Label10.Text = "First Level"
        '
        'Button3
        '
        Me.Button3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button3.Location = New System.Drawing.Point(679, 41)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(156, 23)
        Me.Button3.TabIndex = 604
        Me.Button3.Text = "Quit"
        Me.Button3.UseVisualStyleBackColor = True
        '
        'Button2
        '
        Me.Button2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button2.Location = New System.Drawing.Point(677, 14)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(158, 22)
        Me.Button2.TabIndex = 603
        Me.Button2.Text = "Summarized"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'CheckBox4
        '
        Me.CheckBox4.AutoSize = True
        Me.CheckBox4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CheckBox4.Location = New System.Drawing.Point(543, 40)
        Me.CheckBox4.Name = "CheckBox4"
        Me.CheckBox4.Size = New System.Drawing.Size(123, 19)
        Me.CheckBox4.TabIndex = 5
        Me.CheckBox4.Text = "Show Sub Details"
        Me.CheckBox4.UseVisualStyleBackColor = True
        '
        'CheckBox3
        '
        Me.CheckBox3.AutoSize = True
        Me.CheckBox3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CheckBox3.Location = New System.Drawing.Point(543, 19)
        Me.CheckBox3.Name = "CheckBox3"
        Me.CheckBox3.Size = New System.Drawing.Size(106, 19)
        Me.CheckBox3.TabIndex = 4
        Me.CheckBox3.Text = "Auto Summary"
        Me.CheckBox3.UseVisualStyleBackColor = True
        Me.CheckBox3.Visible = False
        '
        'KpListDefault3
        '
        Me.KpListDefault3.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.KpListDefault3.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.KpListDefault3.Location = New System.Drawing.Point(169, 40)
        Me.KpListDefault3.Name = "KpListDefault3"
        Me.KpListDefault3.Size = New System.Drawing.Size(140, 22)
        Me.KpListDefault3.TabIndex = 601
        Me.KpListDefault3.TextControl = ""
        Me.KpListDefault3.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.KpListDefault3.TextListHeight = 50
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(6, 40)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(88, 15)
        Me.Label4.TabIndex = 2
        Me.Label4.Text = "Summarize on"
        '
        'GrpSearchOptions
        '
        Me.GrpSearchOptions.Controls.Add(Me.KpListDefault1)
        Me.GrpSearchOptions.Controls.Add(Me.Btn_Quit)
        Me.GrpSearchOptions.Controls.Add(Me.Label1)
        Me.GrpSearchOptions.Controls.Add(Me.KpTextBox1)
        Me.GrpSearchOptions.Controls.Add(Me.Label2)
        Me.GrpSearchOptions.Controls.Add(Me.Button1)
        Me.GrpSearchOptions.Controls.Add(Me.KpListDefault2)
        Me.GrpSearchOptions.Controls.Add(Me.Label3)
        Me.GrpSearchOptions.Cursor = System.Windows.Forms.Cursors.Arrow
        Me.GrpSearchOptions.Font = New System.Drawing.Font("Lucida Console", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GrpSearchOptions.ForeColor = System.Drawing.Color.Purple
        Me.GrpSearchOptions.Location = New System.Drawing.Point(11, 298)
        Me.GrpSearchOptions.Name = "GrpSearchOptions"
        Me.GrpSearchOptions.Size = New System.Drawing.Size(840, 119)
        Me.GrpSearchOptions.TabIndex = 15260
        Me.GrpSearchOptions.TabStop = False
        Me.GrpSearchOptions.Text = "Search Options"
        Me.GrpSearchOptions.Visible = False
        '
        'KpListDefault1
        '
        Me.KpListDefault1.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.KpListDefault1.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.KpListDefault1.Location = New System.Drawing.Point(359, 16)
        Me.KpListDefault1.Name = "KpListDefault1"
        Me.KpListDefault1.Size = New System.Drawing.Size(186, 25)
        Me.KpListDefault1.TabIndex = 2
        Me.KpListDefault1.TextControl = ""
        Me.KpListDefault1.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.KpListDefault1.TextListHeight = 114
        '
        'Btn_Quit
        '
        Me.Btn_Quit.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Btn_Quit.Location = New System.Drawing.Point(319, 78)
        Me.Btn_Quit.Name = "Btn_Quit"
        Me.Btn_Quit.Size = New System.Drawing.Size(96, 25)
        Me.Btn_Quit.TabIndex = 5
        Me.Btn_Quit.Text = "Quit"
        Me.Btn_Quit.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(6, 16)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(77, 15)
        Me.Label1.TabIndex = 15197
        Me.Label1.Text = "Search What"
        '
        'KpTextBox1
        '
        Me.KpTextBox1.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.KpTextBox1.Location = New System.Drawing.Point(89, 17)
        Me.KpTextBox1.Margin = New System.Windows.Forms.Padding(4)
        Me.KpTextBox1.Name = "KpTextBox1"
        Me.KpTextBox1.Size = New System.Drawing.Size(199, 22)
        Me.KpTextBox1.TabIndex = 1
        Me.KpTextBox1.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.KpTextBox1.TextControl = ""
        Me.KpTextBox1.TextDecimalLen = 2
        Me.KpTextBox1.TextFromGrid = CybeVia.TextFromGrid.NormalText
        Me.KpTextBox1.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.KpTextBox1.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.KpTextBox1.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.KpTextBox1.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.KpTextBox1.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.KpTextBox1.TextLocked = CybeVia.TextLocked.LockFalse
        Me.KpTextBox1.TextMaxLength = 0
        Me.KpTextBox1.TextPasswordChar = Nothing
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(294, 17)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(59, 15)
        Me.Label2.TabIndex = 15199
        Me.Label2.Text = "Search In"
        '
        'Button1
        '
        Me.Button1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button1.Location = New System.Drawing.Point(89, 78)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(199, 25)
        Me.Button1.TabIndex = 4
        Me.Button1.Text = "Search Next  ( F3 )"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'KpListDefault2
        '
        Me.KpListDefault2.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.KpListDefault2.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.KpListDefault2.Location = New System.Drawing.Point(632, 15)
        Me.KpListDefault2.Name = "KpListDefault2"
        Me.KpListDefault2.Size = New System.Drawing.Size(196, 26)
        Me.KpListDefault2.TabIndex = 3
        Me.KpListDefault2.TextControl = ""
        Me.KpListDefault2.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.KpListDefault2.TextListHeight = 114
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(551, 17)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(75, 15)
        Me.Label3.TabIndex = 15201
        Me.Label3.Text = "Search Type"
        '
        'GrpExportExcel
        '
        Me.GrpExportExcel.Controls.Add(Me.Button9)
        Me.GrpExportExcel.Controls.Add(Me.Label6)
        Me.GrpExportExcel.Controls.Add(Me.Button10)
        Me.GrpExportExcel.Controls.Add(Me.KpListDefault9)
        Me.GrpExportExcel.Cursor = System.Windows.Forms.Cursors.Arrow
        Me.GrpExportExcel.Font = New System.Drawing.Font("Lucida Console", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GrpExportExcel.ForeColor = System.Drawing.Color.Purple
        Me.GrpExportExcel.Location = New System.Drawing.Point(11, 423)
        Me.GrpExportExcel.Name = "GrpExportExcel"
        Me.GrpExportExcel.Size = New System.Drawing.Size(840, 119)
        Me.GrpExportExcel.TabIndex = 15261
        Me.GrpExportExcel.TabStop = False
        Me.GrpExportExcel.Text = "Export to Excel"
        Me.GrpExportExcel.Visible = False
        '
        'Button9
        '
        Me.Button9.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button9.Location = New System.Drawing.Point(319, 78)
        Me.Button9.Name = "Button9"
        Me.Button9.Size = New System.Drawing.Size(96, 25)
        Me.Button9.TabIndex = 5
        Me.Button9.Text = "Quit"
        Me.Button9.UseVisualStyleBackColor = True
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(6, 16)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(77, 15)
        Me.Label6.TabIndex = 15197
        Me.Label6.Text = "Search What"
        '
        'Button10
        '
        Me.Button10.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button10.Location = New System.Drawing.Point(89, 78)
        Me.Button10.Name = "Button10"
        Me.Button10.Size = New System.Drawing.Size(199, 25)
        Me.Button10.TabIndex = 4
        Me.Button10.Text = "Search Next  ( F3 )"
        Me.Button10.UseVisualStyleBackColor = True
        '
        'KpListDefault9
        '
        Me.KpListDefault9.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.KpListDefault9.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.KpListDefault9.Location = New System.Drawing.Point(632, 15)
        Me.KpListDefault9.Name = "KpListDefault9"
        Me.KpListDefault9.Size = New System.Drawing.Size(196, 26)
        Me.KpListDefault9.TabIndex = 3
        Me.KpListDefault9.TextControl = ""
        Me.KpListDefault9.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.KpListDefault9.TextListHeight = 114
        '
        'Lbl_Footer4
        '
        Me.Lbl_Footer4.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl_Footer4.Location = New System.Drawing.Point(528, 617)
        Me.Lbl_Footer4.Name = "Lbl_Footer4"
        Me.Lbl_Footer4.Size = New System.Drawing.Size(491, 19)
        Me.Lbl_Footer4.TabIndex = 15259
        Me.Lbl_Footer4.Text = "Lbl_Footer4"
        '
        'Lbl_Footer2
        '
        Me.Lbl_Footer2.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl_Footer2.Location = New System.Drawing.Point(528, 596)
        Me.Lbl_Footer2.Name = "Lbl_Footer2"
        Me.Lbl_Footer2.Size = New System.Drawing.Size(491, 19)
        Me.Lbl_Footer2.TabIndex = 15257
        Me.Lbl_Footer2.Text = "Lbl_Footer2"
        '
        'Lbl_Header5
        '
        Me.Lbl_Header5.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl_Header5.Location = New System.Drawing.Point(538, 56)
        Me.Lbl_Header5.Name = "Lbl_Header5"
        Me.Lbl_Header5.Size = New System.Drawing.Size(481, 19)
        Me.Lbl_Header5.TabIndex = 15255
        Me.Lbl_Header5.Text = "Lbl_Header5"
        '
        'Lbl_Header3
        '
        Me.Lbl_Header3.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl_Header3.Location = New System.Drawing.Point(538, 33)
        Me.Lbl_Header3.Name = "Lbl_Header3"
        Me.Lbl_Header3.Size = New System.Drawing.Size(480, 19)
        Me.Lbl_Header3.TabIndex = 15253
        Me.Lbl_Header3.Text = "Lbl_Header3"
        '
        'Lbl_Totals40
        '
        Me.Lbl_Totals40.Font = New System.Drawing.Font("Arial Rounded MT Bold", 9.75!)
        Me.Lbl_Totals40.Location = New System.Drawing.Point(1166, 630)
        Me.Lbl_Totals40.Name = "Lbl_Totals40"
        Me.Lbl_Totals40.Size = New System.Drawing.Size(120, 17)
        Me.Lbl_Totals40.TabIndex = 15251
        Me.Lbl_Totals40.Text = "Lbl_Totals40"
        Me.Lbl_Totals40.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Lbl_Totals39
        '
        Me.Lbl_Totals39.Font = New System.Drawing.Font("Arial Rounded MT Bold", 9.75!)
        Me.Lbl_Totals39.Location = New System.Drawing.Point(1166, 613)
        Me.Lbl_Totals39.Name = "Lbl_Totals39"
        Me.Lbl_Totals39.Size = New System.Drawing.Size(120, 17)
        Me.Lbl_Totals39.TabIndex = 15250
        Me.Lbl_Totals39.Text = "Lbl_Totals39"
        '
        'Lbl_Totals38
        '
        Me.Lbl_Totals38.Font = New System.Drawing.Font("Arial Rounded MT Bold", 9.75!)
        Me.Lbl_Totals38.Location = New System.Drawing.Point(1166, 596)
        Me.Lbl_Totals38.Name = "Lbl_Totals38"
        Me.Lbl_Totals38.Size = New System.Drawing.Size(120, 17)
        Me.Lbl_Totals38.TabIndex = 15249
        Me.Lbl_Totals38.Text = "Lbl_Totals38"
        '
        'Lbl_Totals37
        '
        Me.Lbl_Totals37.Font = New System.Drawing.Font("Arial Rounded MT Bold", 9.75!)
        Me.Lbl_Totals37.Location = New System.Drawing.Point(1166, 579)
        Me.Lbl_Totals37.Name = "Lbl_Totals37"
        Me.Lbl_Totals37.Size = New System.Drawing.Size(120, 17)
        Me.Lbl_Totals37.TabIndex = 15248
        Me.Lbl_Totals37.Text = "Lbl_Totals37"
        '
        'Lbl_Totals36
        '
        Me.Lbl_Totals36.Font = New System.Drawing.Font("Arial Rounded MT Bold", 9.75!)
        Me.Lbl_Totals36.Location = New System.Drawing.Point(1166, 562)
        Me.Lbl_Totals36.Name = "Lbl_Totals36"
        Me.Lbl_Totals36.Size = New System.Drawing.Size(120, 17)
        Me.Lbl_Totals36.TabIndex = 15247
        Me.Lbl_Totals36.Text = "Lbl_Totals36"
        '
        'Lbl_Totals35
        '
        Me.Lbl_Totals35.Font = New System.Drawing.Font("Arial Rounded MT Bold", 9.75!)
        Me.Lbl_Totals35.Location = New System.Drawing.Point(1166, 545)
        Me.Lbl_Totals35.Name = "Lbl_Totals35"
        Me.Lbl_Totals35.Size = New System.Drawing.Size(120, 17)
        Me.Lbl_Totals35.TabIndex = 15246
        Me.Lbl_Totals35.Text = "Lbl_Totals35"
        '
        'Lbl_Totals34
        '
        Me.Lbl_Totals34.Font = New System.Drawing.Font("Arial Rounded MT Bold", 9.75!)
        Me.Lbl_Totals34.Location = New System.Drawing.Point(1166, 528)
        Me.Lbl_Totals34.Name = "Lbl_Totals34"
        Me.Lbl_Totals34.Size = New System.Drawing.Size(120, 17)
        Me.Lbl_Totals34.TabIndex = 15245
        Me.Lbl_Totals34.Text = "Lbl_Totals34"
        '
        'Lbl_Totals33
        '
        Me.Lbl_Totals33.Font = New System.Drawing.Font("Arial Rounded MT Bold", 9.75!)
        Me.Lbl_Totals33.Location = New System.Drawing.Point(1167, 511)
        Me.Lbl_Totals33.Name = "Lbl_Totals33"
        Me.Lbl_Totals33.Size = New System.Drawing.Size(120, 17)
        Me.Lbl_Totals33.TabIndex = 15244
        Me.Lbl_Totals33.Text = "Lbl_Totals33"
        '
        'Lbl_Totals32
        '
        Me.Lbl_Totals32.Font = New System.Drawing.Font("Arial Rounded MT Bold", 9.75!)
        Me.Lbl_Totals32.Location = New System.Drawing.Point(1167, 494)
        Me.Lbl_Totals32.Name = "Lbl_Totals32"
        Me.Lbl_Totals32.Size = New System.Drawing.Size(120, 17)
        Me.Lbl_Totals32.TabIndex = 15243
        Me.Lbl_Totals32.Text = "Lbl_Totals32"
        '
        'Lbl_Totals31
        '
        Me.Lbl_Totals31.Font = New System.Drawing.Font("Arial Rounded MT Bold", 9.75!)
        Me.Lbl_Totals31.Location = New System.Drawing.Point(1167, 477)
        Me.Lbl_Totals31.Name = "Lbl_Totals31"
        Me.Lbl_Totals31.Size = New System.Drawing.Size(120, 17)
        Me.Lbl_Totals31.TabIndex = 15242
        Me.Lbl_Totals31.Text = "Lbl_Totals31"
        '
        'Lbl_Totals30
        '
        Me.Lbl_Totals30.Font = New System.Drawing.Font("Arial Rounded MT Bold", 9.75!)
        Me.Lbl_Totals30.Location = New System.Drawing.Point(1167, 461)
        Me.Lbl_Totals30.Name = "Lbl_Totals30"
        Me.Lbl_Totals30.Size = New System.Drawing.Size(120, 17)
        Me.Lbl_Totals30.TabIndex = 15241
        Me.Lbl_Totals30.Text = "Lbl_Totals30"
        '
        'Lbl_Totals29
        '
        Me.Lbl_Totals29.Font = New System.Drawing.Font("Arial Rounded MT Bold", 9.75!)
        Me.Lbl_Totals29.Location = New System.Drawing.Point(1167, 448)
        Me.Lbl_Totals29.Name = "Lbl_Totals29"
        Me.Lbl_Totals29.Size = New System.Drawing.Size(120, 17)
        Me.Lbl_Totals29.TabIndex = 15240
        Me.Lbl_Totals29.Text = "Lbl_Totals29"
        '
        'Lbl_Totals28
        '
        Me.Lbl_Totals28.Font = New System.Drawing.Font("Arial Rounded MT Bold", 9.75!)
        Me.Lbl_Totals28.Location = New System.Drawing.Point(1167, 435)
        Me.Lbl_Totals28.Name = "Lbl_Totals28"
        Me.Lbl_Totals28.Size = New System.Drawing.Size(120, 17)
        Me.Lbl_Totals28.TabIndex = 15239
        Me.Lbl_Totals28.Text = "Lbl_Totals28"
        '
        'Lbl_Totals27
        '
        Me.Lbl_Totals27.Font = New System.Drawing.Font("Arial Rounded MT Bold", 9.75!)
        Me.Lbl_Totals27.Location = New System.Drawing.Point(1167, 423)
        Me.Lbl_Totals27.Name = "Lbl_Totals27"
        Me.Lbl_Totals27.Size = New System.Drawing.Size(120, 17)
        Me.Lbl_Totals27.TabIndex = 15238
        Me.Lbl_Totals27.Text = "Lbl_Totals27"
        '
        'Lbl_Totals26
        '
        Me.Lbl_Totals26.Font = New System.Drawing.Font("Arial Rounded MT Bold", 9.75!)
        Me.Lbl_Totals26.Location = New System.Drawing.Point(1166, 409)
        Me.Lbl_Totals26.Name = "Lbl_Totals26"
        Me.Lbl_Totals26.Size = New System.Drawing.Size(120, 17)
        Me.Lbl_Totals26.TabIndex = 15237
        Me.Lbl_Totals26.Text = "Lbl_Totals26"
        '
        'Lbl_Totals25
        '
        Me.Lbl_Totals25.Font = New System.Drawing.Font("Arial Rounded MT Bold", 9.75!)
        Me.Lbl_Totals25.Location = New System.Drawing.Point(1167, 396)
        Me.Lbl_Totals25.Name = "Lbl_Totals25"
        Me.Lbl_Totals25.Size = New System.Drawing.Size(120, 17)
        Me.Lbl_Totals25.TabIndex = 15236
        Me.Lbl_Totals25.Text = "Lbl_Totals25"
        '
        'Lbl_Totals24
        '
        Me.Lbl_Totals24.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Lbl_Totals24.Font = New System.Drawing.Font("Arial Rounded MT Bold", 9.75!)
        Me.Lbl_Totals24.Location = New System.Drawing.Point(1166, 381)
        Me.Lbl_Totals24.Name = "Lbl_Totals24"
        Me.Lbl_Totals24.Size = New System.Drawing.Size(120, 17)
        Me.Lbl_Totals24.TabIndex = 15235
        Me.Lbl_Totals24.Text = "Lbl_Totals24"
        '
        'Lbl_Totals23
        '
        Me.Lbl_Totals23.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Lbl_Totals23.Font = New System.Drawing.Font("Arial Rounded MT Bold", 9.75!)
        Me.Lbl_Totals23.Location = New System.Drawing.Point(1167, 368)
        Me.Lbl_Totals23.Name = "Lbl_Totals23"
        Me.Lbl_Totals23.Size = New System.Drawing.Size(120, 17)
        Me.Lbl_Totals23.TabIndex = 15234
        Me.Lbl_Totals23.Text = "Lbl_Totals23"
        '
        'Lbl_Totals22
        '
        Me.Lbl_Totals22.Font = New System.Drawing.Font("Arial Rounded MT Bold", 9.75!)
        Me.Lbl_Totals22.Location = New System.Drawing.Point(1167, 355)
        Me.Lbl_Totals22.Name = "Lbl_Totals22"
        Me.Lbl_Totals22.Size = New System.Drawing.Size(120, 17)
        Me.Lbl_Totals22.TabIndex = 15233
        Me.Lbl_Totals22.Text = "Lbl_Totals22"
        '
        'Lbl_Totals21
        '
        Me.Lbl_Totals21.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Lbl_Totals21.Font = New System.Drawing.Font("Arial Rounded MT Bold", 9.75!)
        Me.Lbl_Totals21.Location = New System.Drawing.Point(1167, 342)
        Me.Lbl_Totals21.Name = "Lbl_Totals21"
        Me.Lbl_Totals21.Size = New System.Drawing.Size(120, 17)
        Me.Lbl_Totals21.TabIndex = 15232
        Me.Lbl_Totals21.Text = "Lbl_Totals21"
        '
        'Lbl_Totals20
        '
        Me.Lbl_Totals20.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Lbl_Totals20.Font = New System.Drawing.Font("Arial Rounded MT Bold", 9.75!)
        Me.Lbl_Totals20.Location = New System.Drawing.Point(1167, 329)
        Me.Lbl_Totals20.Name = "Lbl_Totals20"
        Me.Lbl_Totals20.Size = New System.Drawing.Size(120, 17)
        Me.Lbl_Totals20.TabIndex = 15231
        Me.Lbl_Totals20.Text = "Lbl_Totals20"
        '
        'Lbl_Totals19
        '
        Me.Lbl_Totals19.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Lbl_Totals19.Font = New System.Drawing.Font("Arial Rounded MT Bold", 9.75!)
        Me.Lbl_Totals19.Location = New System.Drawing.Point(1167, 316)
        Me.Lbl_Totals19.Name = "Lbl_Totals19"
        Me.Lbl_Totals19.Size = New System.Drawing.Size(120, 17)
        Me.Lbl_Totals19.TabIndex = 15230
        Me.Lbl_Totals19.Text = "Lbl_Totals19"
        '
        'Lbl_Totals18
        '
        Me.Lbl_Totals18.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Lbl_Totals18.Font = New System.Drawing.Font("Arial Rounded MT Bold", 9.75!)
        Me.Lbl_Totals18.Location = New System.Drawing.Point(1167, 303)
        Me.Lbl_Totals18.Name = "Lbl_Totals18"
        Me.Lbl_Totals18.Size = New System.Drawing.Size(120, 17)
        Me.Lbl_Totals18.TabIndex = 15229
        Me.Lbl_Totals18.Text = "Lbl_Totals18"
        '
        'Lbl_Totals17
        '
        Me.Lbl_Totals17.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Lbl_Totals17.Font = New System.Drawing.Font("Arial Rounded MT Bold", 9.75!)
        Me.Lbl_Totals17.Location = New System.Drawing.Point(1167, 290)
        Me.Lbl_Totals17.Name = "Lbl_Totals17"
        Me.Lbl_Totals17.Size = New System.Drawing.Size(120, 17)
        Me.Lbl_Totals17.TabIndex = 15228
        Me.Lbl_Totals17.Text = "Lbl_Totals17"
        '
        'Lbl_Totals16
        '
        Me.Lbl_Totals16.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Lbl_Totals16.Font = New System.Drawing.Font("Arial Rounded MT Bold", 9.75!)
        Me.Lbl_Totals16.Location = New System.Drawing.Point(1166, 275)
        Me.Lbl_Totals16.Name = "Lbl_Totals16"
        Me.Lbl_Totals16.Size = New System.Drawing.Size(120, 17)
        Me.Lbl_Totals16.TabIndex = 15227
        Me.Lbl_Totals16.Text = "Lbl_Totals16"
        '
        'Lbl_Totals15
        '
        Me.Lbl_Totals15.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Lbl_Totals15.Font = New System.Drawing.Font("Arial Rounded MT Bold", 9.75!)
        Me.Lbl_Totals15.Location = New System.Drawing.Point(1167, 259)
        Me.Lbl_Totals15.Name = "Lbl_Totals15"
        Me.Lbl_Totals15.Size = New System.Drawing.Size(120, 17)
        Me.Lbl_Totals15.TabIndex = 15226
        Me.Lbl_Totals15.Text = "Lbl_Totals15"
        '
        'Lbl_Totals14
        '
        Me.Lbl_Totals14.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Lbl_Totals14.Font = New System.Drawing.Font("Arial Rounded MT Bold", 9.75!)
        Me.Lbl_Totals14.Location = New System.Drawing.Point(1166, 243)
        Me.Lbl_Totals14.Name = "Lbl_Totals14"
        Me.Lbl_Totals14.Size = New System.Drawing.Size(120, 17)
        Me.Lbl_Totals14.TabIndex = 15225
        Me.Lbl_Totals14.Text = "Lbl_Totals14"
        '
        'Lbl_Totals13
        '
        Me.Lbl_Totals13.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Lbl_Totals13.Font = New System.Drawing.Font("Arial Rounded MT Bold", 9.75!)
        Me.Lbl_Totals13.Location = New System.Drawing.Point(1167, 226)
        Me.Lbl_Totals13.Name = "Lbl_Totals13"
        Me.Lbl_Totals13.Size = New System.Drawing.Size(120, 17)
        Me.Lbl_Totals13.TabIndex = 15224
        Me.Lbl_Totals13.Text = "Lbl_Totals13"
        '
        'Lbl_Totals12
        '
        Me.Lbl_Totals12.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Lbl_Totals12.Font = New System.Drawing.Font("Arial Rounded MT Bold", 9.75!)
        Me.Lbl_Totals12.Location = New System.Drawing.Point(1167, 210)
        Me.Lbl_Totals12.Name = "Lbl_Totals12"
        Me.Lbl_Totals12.Size = New System.Drawing.Size(120, 17)
        Me.Lbl_Totals12.TabIndex = 15223
        Me.Lbl_Totals12.Text = "Lbl_Totals12"
        '
        'Lbl_Totals11
        '
        Me.Lbl_Totals11.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Lbl_Totals11.Font = New System.Drawing.Font("Arial Rounded MT Bold", 9.75!)
        Me.Lbl_Totals11.Location = New System.Drawing.Point(1167, 193)
        Me.Lbl_Totals11.Name = "Lbl_Totals11"
        Me.Lbl_Totals11.Size = New System.Drawing.Size(120, 17)
        Me.Lbl_Totals11.TabIndex = 15222
        Me.Lbl_Totals11.Text = "Lbl_Totals11"
        '
        'Lbl_Totals10
        '
        Me.Lbl_Totals10.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Lbl_Totals10.Font = New System.Drawing.Font("Arial Rounded MT Bold", 9.75!)
        Me.Lbl_Totals10.Location = New System.Drawing.Point(1167, 177)
        Me.Lbl_Totals10.Name = "Lbl_Totals10"
        Me.Lbl_Totals10.Size = New System.Drawing.Size(120, 17)
        Me.Lbl_Totals10.TabIndex = 15221
        Me.Lbl_Totals10.Text = "Lbl_Totals10"
        '
        'Lbl_Totals9
        '
        Me.Lbl_Totals9.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Lbl_Totals9.Font = New System.Drawing.Font("Arial Rounded MT Bold", 9.75!)
        Me.Lbl_Totals9.Location = New System.Drawing.Point(1166, 159)
        Me.Lbl_Totals9.Name = "Lbl_Totals9"
        Me.Lbl_Totals9.Size = New System.Drawing.Size(120, 17)
        Me.Lbl_Totals9.TabIndex = 15220
        Me.Lbl_Totals9.Text = "Lbl_Totals9"
        '
        'Lbl_Totals8
        '
        Me.Lbl_Totals8.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Lbl_Totals8.Font = New System.Drawing.Font("Arial Rounded MT Bold", 9.75!)
        Me.Lbl_Totals8.Location = New System.Drawing.Point(1166, 141)
        Me.Lbl_Totals8.Name = "Lbl_Totals8"
        Me.Lbl_Totals8.Size = New System.Drawing.Size(120, 17)
        Me.Lbl_Totals8.TabIndex = 15219
        Me.Lbl_Totals8.Text = "Lbl_Totals8"
        '
        'Lbl_Totals7
        '
        Me.Lbl_Totals7.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Lbl_Totals7.Font = New System.Drawing.Font("Arial Rounded MT Bold", 9.75!)
        Me.Lbl_Totals7.Location = New System.Drawing.Point(1166, 124)
        Me.Lbl_Totals7.Name = "Lbl_Totals7"
        Me.Lbl_Totals7.Size = New System.Drawing.Size(120, 17)
        Me.Lbl_Totals7.TabIndex = 15218
        Me.Lbl_Totals7.Text = "Lbl_Totals7"
        '
        'Lbl_Totals6
        '
        Me.Lbl_Totals6.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Lbl_Totals6.Font = New System.Drawing.Font("Arial Rounded MT Bold", 9.75!)
        Me.Lbl_Totals6.Location = New System.Drawing.Point(1167, 106)
        Me.Lbl_Totals6.Name = "Lbl_Totals6"
        Me.Lbl_Totals6.Size = New System.Drawing.Size(120, 17)
        Me.Lbl_Totals6.TabIndex = 15217
        Me.Lbl_Totals6.Text = "Lbl_Totals6"
        '
        'Lbl_Totals5
        '
        Me.Lbl_Totals5.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Lbl_Totals5.Font = New System.Drawing.Font("Arial Rounded MT Bold", 9.75!)
        Me.Lbl_Totals5.Location = New System.Drawing.Point(1166, 89)
        Me.Lbl_Totals5.Name = "Lbl_Totals5"
        Me.Lbl_Totals5.Size = New System.Drawing.Size(120, 17)
        Me.Lbl_Totals5.TabIndex = 15216
        Me.Lbl_Totals5.Text = "Lbl_Totals5"
        '
        'Lbl_Totals4
        '
        Me.Lbl_Totals4.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Lbl_Totals4.Font = New System.Drawing.Font("Arial Rounded MT Bold", 9.75!)
        Me.Lbl_Totals4.Location = New System.Drawing.Point(1166, 72)
        Me.Lbl_Totals4.Name = "Lbl_Totals4"
        Me.Lbl_Totals4.Size = New System.Drawing.Size(120, 17)
        Me.Lbl_Totals4.TabIndex = 15215
        Me.Lbl_Totals4.Text = "Lbl_Totals4"
        '
        'Lbl_Totals3
        '
        Me.Lbl_Totals3.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Lbl_Totals3.Font = New System.Drawing.Font("Arial Rounded MT Bold", 9.75!)
        Me.Lbl_Totals3.Location = New System.Drawing.Point(1166, 55)
        Me.Lbl_Totals3.Name = "Lbl_Totals3"
        Me.Lbl_Totals3.Size = New System.Drawing.Size(120, 17)
        Me.Lbl_Totals3.TabIndex = 15214
        Me.Lbl_Totals3.Text = "Lbl_Totals3"
        '
        'Lbl_Totals2
        '
        Me.Lbl_Totals2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Lbl_Totals2.Font = New System.Drawing.Font("Arial Rounded MT Bold", 9.75!)
        Me.Lbl_Totals2.Location = New System.Drawing.Point(1167, 35)
        Me.Lbl_Totals2.Name = "Lbl_Totals2"
        Me.Lbl_Totals2.Size = New System.Drawing.Size(120, 17)
        Me.Lbl_Totals2.TabIndex = 15213
        Me.Lbl_Totals2.Text = "Lbl_Totals2"
        '
        'Lbl_Totals1
        '
        Me.Lbl_Totals1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Lbl_Totals1.Font = New System.Drawing.Font("Arial Rounded MT Bold", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl_Totals1.Location = New System.Drawing.Point(1166, 17)
        Me.Lbl_Totals1.Name = "Lbl_Totals1"
        Me.Lbl_Totals1.Size = New System.Drawing.Size(120, 17)
        Me.Lbl_Totals1.TabIndex = 15212
        Me.Lbl_Totals1.Text = "2,00,000,0000.00"
        '
        'ListFilter
        '
        Me.ListFilter.BackColor = System.Drawing.Color.White
        Me.ListFilter.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ListFilter.Font = New System.Drawing.Font("Verdana", 11.0!)
        Me.ListFilter.ForeColor = System.Drawing.Color.Black
        Me.ListFilter.FullRowSelect = True
        Me.ListFilter.GridLines = True
        Me.ListFilter.Location = New System.Drawing.Point(27, 81)
        Me.ListFilter.Name = "ListFilter"
        Me.ListFilter.Size = New System.Drawing.Size(1125, 492)
        Me.ListFilter.TabIndex = 0
        Me.ListFilter.UseCompatibleStateImageBehavior = False
        Me.ListFilter.View = System.Windows.Forms.View.Details
        Me.ListFilter.Visible = False
        '
        'MastList
        '
        Me.MastList.BackColor = System.Drawing.Color.White
        Me.MastList.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.MastList.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MastList.ForeColor = System.Drawing.Color.Black
        Me.MastList.FullRowSelect = True
        Me.MastList.GridLines = True
        Me.MastList.Location = New System.Drawing.Point(27, 81)
        Me.MastList.Name = "MastList"
        Me.MastList.Size = New System.Drawing.Size(1125, 490)
        Me.MastList.TabIndex = 0
        Me.MastList.UseCompatibleStateImageBehavior = False
        Me.MastList.View = System.Windows.Forms.View.Details
        '
        'ImageList1
        '
        Me.ImageList1.ColorDepth = System.Windows.Forms.ColorDepth.Depth8Bit
        Me.ImageList1.ImageSize = New System.Drawing.Size(16, 16)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        '
        'Button8
        '
        Me.Button8.Location = New System.Drawing.Point(691, 566)
        Me.Button8.Name = "Button8"
        Me.Button8.Size = New System.Drawing.Size(160, 27)
        Me.Button8.TabIndex = 15263
        Me.Button8.Text = "Approve"
        Me.Button8.UseVisualStyleBackColor = True
        '
        'approvecheck
        '
        Me.approvecheck.AutoSize = True
        Me.approvecheck.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.approvecheck.Location = New System.Drawing.Point(597, 570)
        Me.approvecheck.Name = "approvecheck"
        Me.approvecheck.Size = New System.Drawing.Size(83, 20)
        Me.approvecheck.TabIndex = 15264
        Me.approvecheck.Text = "Select All"
        Me.approvecheck.UseVisualStyleBackColor = True
        '
        'checkRefreshed
        '
        Me.checkRefreshed.AutoSize = True
        Me.checkRefreshed.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.checkRefreshed.Location = New System.Drawing.Point(9, 566)
        Me.checkRefreshed.Name = "checkRefreshed"
        Me.checkRefreshed.Size = New System.Drawing.Size(352, 20)
        Me.checkRefreshed.TabIndex = 15265
        Me.checkRefreshed.Text = "Don't Refresh Report After Data Modification or Reload"
        Me.checkRefreshed.UseVisualStyleBackColor = True
        '
        'KpBackScreen1
        '
        Me.KpBackScreen1.BackColor = System.Drawing.Color.Silver
        Me.KpBackScreen1.Font = New System.Drawing.Font("Arial Rounded MT Bold", 9.75!)
        Me.KpBackScreen1.Location = New System.Drawing.Point(0, 0)
        Me.KpBackScreen1.Margin = New System.Windows.Forms.Padding(4)
        Me.KpBackScreen1.Name = "KpBackScreen1"
        Me.KpBackScreen1.Size = New System.Drawing.Size(1280, 658)
        Me.KpBackScreen1.TabIndex = 15211
        Me.KpBackScreen1.TabStop = False
        '
        'frmReportLst
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1364, 749)
        Me.Controls.Add(Me.checkRefreshed)
        Me.Controls.Add(Me.approvecheck)
        Me.Controls.Add(Me.Button8)
        Me.Controls.Add(Me.GrpFilterOptions)
        Me.Controls.Add(Me.Lbl_Header2)
        Me.Controls.Add(Me.GrpExportExcel)
        Me.Controls.Add(Me.GrpSummarize)
        Me.Controls.Add(Me.GrpSearchOptions)
        Me.Controls.Add(Me.MastList)
        Me.Controls.Add(Me.ListFilter)
        Me.Controls.Add(Me.Lbl_Footer3)
        Me.Controls.Add(Me.Lbl_Footer1)
        Me.Controls.Add(Me.Lbl_Header4)
        Me.Controls.Add(Me.Lbl_Footer4)
        Me.Controls.Add(Me.Lbl_Footer2)
        Me.Controls.Add(Me.Lbl_Header5)
        Me.Controls.Add(Me.Lbl_Header3)
        Me.Controls.Add(Me.Lbl_Totals40)
        Me.Controls.Add(Me.Lbl_Totals39)
        Me.Controls.Add(Me.Lbl_Totals38)
        Me.Controls.Add(Me.Lbl_Totals37)
        Me.Controls.Add(Me.Lbl_Totals36)
        Me.Controls.Add(Me.Lbl_Totals35)
        Me.Controls.Add(Me.Lbl_Totals34)
        Me.Controls.Add(Me.Lbl_Totals33)
        Me.Controls.Add(Me.Lbl_Totals32)
        Me.Controls.Add(Me.Lbl_Totals31)
        Me.Controls.Add(Me.Lbl_Totals30)
        Me.Controls.Add(Me.Lbl_Totals29)
        Me.Controls.Add(Me.Lbl_Totals28)
        Me.Controls.Add(Me.Lbl_Totals27)
        Me.Controls.Add(Me.Lbl_Totals26)
        Me.Controls.Add(Me.Lbl_Totals25)
        Me.Controls.Add(Me.Lbl_Totals24)
        Me.Controls.Add(Me.Lbl_Totals23)
        Me.Controls.Add(Me.Lbl_Totals22)
        Me.Controls.Add(Me.Lbl_Totals21)
        Me.Controls.Add(Me.Lbl_Totals20)
        Me.Controls.Add(Me.Lbl_Totals19)
        Me.Controls.Add(Me.Lbl_Totals18)
        Me.Controls.Add(Me.Lbl_Totals17)
        Me.Controls.Add(Me.Lbl_Totals16)
        Me.Controls.Add(Me.Lbl_Totals15)
        Me.Controls.Add(Me.Lbl_Totals14)
        Me.Controls.Add(Me.Lbl_Totals13)
        Me.Controls.Add(Me.Lbl_Totals12)
        Me.Controls.Add(Me.Lbl_Totals11)
        Me.Controls.Add(Me.Lbl_Totals10)
        Me.Controls.Add(Me.Lbl_Totals9)
        Me.Controls.Add(Me.Lbl_Totals8)
        Me.Controls.Add(Me.Lbl_Totals7)
        Me.Controls.Add(Me.Lbl_Totals6)
        Me.Controls.Add(Me.Lbl_Totals5)
        Me.Controls.Add(Me.Lbl_Totals4)
        Me.Controls.Add(Me.Lbl_Totals3)
        Me.Controls.Add(Me.Lbl_Totals2)
        Me.Controls.Add(Me.Lbl_Totals1)
        Me.Controls.Add(Me.KpBackScreen1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.KeyPreview = True
        Me.Name = "frmReportLst"
        Me.ShowInTaskbar = False
        Me.Text = "frmReportLst"
        Me.GrpFilterOptions.ResumeLayout(False)
        Me.GrpFilterOptions.PerformLayout()
        Me.GrpSummarize.ResumeLayout(False)
        Me.GrpSummarize.PerformLayout()
        Me.GrpSearchOptions.ResumeLayout(False)
        Me.GrpSearchOptions.PerformLayout()
        Me.GrpExportExcel.ResumeLayout(False)
        Me.GrpExportExcel.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
