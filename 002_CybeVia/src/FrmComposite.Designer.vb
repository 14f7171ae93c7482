<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmComposite
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog
        Me.PickBackColor = New System.Windows.Forms.Button
        Me.PrintDocument1 = New System.Drawing.Printing.PrintDocument
        Me.Label9 = New System.Windows.Forms.Label
        Me.lbl1 = New System.Windows.Forms.Label
        Me.CmdQuit = New System.Windows.Forms.Button
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.RadioButton4 = New System.Windows.Forms.RadioButton
        Me.RadioButton3 = New System.Windows.Forms.RadioButton
        Me.RadioButton2 = New System.Windows.Forms.RadioButton
        Me.RadioButton1 = New System.Windows.Forms.RadioButton
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.lblDelimeter = New System.Windows.Forms.Label
        Me.RadioButton5 = New System.Windows.Forms.RadioButton
        Me.RadioButton6 = New System.Windows.Forms.RadioButton
        Me.Button6 = New System.Windows.Forms.Button
        Me.Button5 = New System.Windows.Forms.Button
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.CmdConfigure = New System.Windows.Forms.Button
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.txtWidth2 = New CybeVia.KPTextBox
        Me.txtColumns2 = New CybeVia.KPListDefault
        Me.txtAlignment2 = New CybeVia.KPListDefault
        Me.KpGridW2 = New CybeVia.KPGridW
        Me.KpTextBox4 = New CybeVia.KPTextBox
        Me.KpTextBox3 = New CybeVia.KPTextBox
        Me.KpListBox1 = New CybeVia.KPListDefault
        Me.KpListDefault1 = New CybeVia.KPListDefault
        Me.KpListDefault2 = New CybeVia.KPListDefault
        Me.KpTextBox1 = New CybeVia.KPTextBox
        Me.KpTextBox2 = New CybeVia.KPTextBox
        Me.txtWidth = New CybeVia.KPTextBox
        Me.txtColumns = New CybeVia.KPListDefault
        Me.txtAlignment = New CybeVia.KPListDefault
        Me.KpGridW1 = New CybeVia.KPGridW
        Me.KpBackScreen1 = New CybeVia.KPBackScreen
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        '
        'PickBackColor
        '
        Me.PickBackColor.BackColor = System.Drawing.SystemColors.Control
        Me.PickBackColor.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PickBackColor.Location = New System.Drawing.Point(725, 50)
        Me.PickBackColor.Name = "PickBackColor"
        Me.PickBackColor.Size = New System.Drawing.Size(66, 44)
        Me.PickBackColor.TabIndex = 77
        Me.PickBackColor.Text = "ADD NEW"
        Me.PickBackColor.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.PickBackColor.UseVisualStyleBackColor = False
        Me.PickBackColor.Visible = False
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.BackColor = System.Drawing.Color.White
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.ForeColor = System.Drawing.Color.Red
        Me.Label9.Location = New System.Drawing.Point(91, 527)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(390, 15)
        Me.Label9.TabIndex = 87
        Me.Label9.Text = "( Not it is Recomende that Bar-Code Width  Should be 5-20 Character )"
        Me.Label9.Visible = False
        '
        'lbl1
        '
        Me.lbl1.AutoSize = True
        Me.lbl1.BackColor = System.Drawing.Color.Transparent
        Me.lbl1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl1.Location = New System.Drawing.Point(10, 54)
        Me.lbl1.Name = "lbl1"
        Me.lbl1.Size = New System.Drawing.Size(117, 16)
        Me.lbl1.TabIndex = 80
        Me.lbl1.Text = "Select Structure"
        '
        'CmdQuit
        '
        Me.CmdQuit.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CmdQuit.Location = New System.Drawing.Point(725, 409)
        Me.CmdQuit.Name = "CmdQuit"
        Me.CmdQuit.Size = New System.Drawing.Size(66, 34)
        Me.CmdQuit.TabIndex = 39
        Me.CmdQuit.Text = "Quit"
        Me.CmdQuit.UseVisualStyleBackColor = True
        Me.CmdQuit.Visible = False
        '
        'PictureBox1
        '
        Me.PictureBox1.BackColor = System.Drawing.Color.White
        Me.PictureBox1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox1.Location = New System.Drawing.Point(0, 25)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(647, 535)
        Me.PictureBox1.TabIndex = 76
        Me.PictureBox1.TabStop = False
        Me.PictureBox1.Visible = False
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.Color.White
        Me.GroupBox1.Controls.Add(Me.GroupBox2)
        Me.GroupBox1.Controls.Add(Me.RadioButton2)
        Me.GroupBox1.Controls.Add(Me.RadioButton1)
        Me.GroupBox1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.GroupBox1.Location = New System.Drawing.Point(658, 106)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(613, 273)
        Me.GroupBox1.TabIndex = 89
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Composite Barcode Structure Type"
        Me.GroupBox1.Visible = False
        '
        'GroupBox2
        '
        Me.GroupBox2.BackColor = System.Drawing.Color.White
        Me.GroupBox2.Controls.Add(Me.RadioButton4)
        Me.GroupBox2.Controls.Add(Me.RadioButton3)
        Me.GroupBox2.Enabled = False
        Me.GroupBox2.ForeColor = System.Drawing.Color.Blue
        Me.GroupBox2.Location = New System.Drawing.Point(6, 75)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(389, 48)
        Me.GroupBox2.TabIndex = 2
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Select option for Delimeter"
        '
        'RadioButton4
        '
        Me.RadioButton4.AutoSize = True
        Me.RadioButton4.Location = New System.Drawing.Point(180, 19)
        Me.RadioButton4.Name = "RadioButton4"
        Me.RadioButton4.Size = New System.Drawing.Size(145, 17)
        Me.RadioButton4.TabIndex = 5
        Me.RadioButton4.Text = "Specify Text as Delimeter"
        Me.RadioButton4.UseVisualStyleBackColor = True
        '
        'RadioButton3
        '
        Me.RadioButton3.AutoSize = True
        Me.RadioButton3.Checked = True
        Me.RadioButton3.Location = New System.Drawing.Point(21, 19)
        Me.RadioButton3.Name = "RadioButton3"
        Me.RadioButton3.Size = New System.Drawing.Size(132, 17)
        Me.RadioButton3.TabIndex = 5
        Me.RadioButton3.TabStop = True
        Me.RadioButton3.Text = "Enter Key as Delimeter"
        Me.RadioButton3.UseVisualStyleBackColor = True
        '
        'RadioButton2
        '
        Me.RadioButton2.AutoSize = True
        Me.RadioButton2.Location = New System.Drawing.Point(16, 51)
        Me.RadioButton2.Name = "RadioButton2"
        Me.RadioButton2.Size = New System.Drawing.Size(133, 17)
        Me.RadioButton2.TabIndex = 4
        Me.RadioButton2.Text = "Delimeted components"
        Me.RadioButton2.UseVisualStyleBackColor = True
        '
        'RadioButton1
        '
        Me.RadioButton1.AutoSize = True
        Me.RadioButton1.Checked = True
        Me.RadioButton1.Location = New System.Drawing.Point(16, 24)
        Me.RadioButton1.Name = "RadioButton1"
        Me.RadioButton1.Size = New System.Drawing.Size(142, 17)
        Me.RadioButton1.TabIndex = 3
        Me.RadioButton1.TabStop = True
        Me.RadioButton1.Text = "Fixed Width components"
        Me.RadioButton1.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(12, 174)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(96, 16)
        Me.Label2.TabIndex = 90
        Me.Label2.Text = "No. of Fields"
        Me.Label2.Visible = False
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.Color.White
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label3.Location = New System.Drawing.Point(209, 174)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(59, 15)
        Me.Label3.TabIndex = 92
        Me.Label3.Text = "( Max 20)"
        Me.Label3.Visible = False
        '
        'lblDelimeter
        '
        Me.lblDelimeter.AutoSize = True
        Me.lblDelimeter.BackColor = System.Drawing.Color.Transparent
        Me.lblDelimeter.Enabled = False
        Me.lblDelimeter.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDelimeter.Location = New System.Drawing.Point(12, 144)
        Me.lblDelimeter.Name = "lblDelimeter"
        Me.lblDelimeter.Size = New System.Drawing.Size(109, 16)
        Me.lblDelimeter.TabIndex = 108
        Me.lblDelimeter.Text = "Text Delimeter"
        Me.lblDelimeter.Visible = False
        '
        'RadioButton5
        '
        Me.RadioButton5.AutoSize = True
        Me.RadioButton5.BackColor = System.Drawing.Color.White
        Me.RadioButton5.Checked = True
        Me.RadioButton5.Location = New System.Drawing.Point(552, 119)
        Me.RadioButton5.Name = "RadioButton5"
        Me.RadioButton5.Size = New System.Drawing.Size(82, 17)
        Me.RadioButton5.TabIndex = 1
        Me.RadioButton5.TabStop = True
        Me.RadioButton5.Text = "Excel Sheet"
        Me.RadioButton5.UseVisualStyleBackColor = False
        Me.RadioButton5.Visible = False
        '
        'RadioButton6
        '
        Me.RadioButton6.AutoSize = True
        Me.RadioButton6.BackColor = System.Drawing.Color.White
        Me.RadioButton6.Location = New System.Drawing.Point(551, 106)
        Me.RadioButton6.Name = "RadioButton6"
        Me.RadioButton6.Size = New System.Drawing.Size(78, 17)
        Me.RadioButton6.TabIndex = 2
        Me.RadioButton6.Text = "Dollar Data"
        Me.RadioButton6.UseVisualStyleBackColor = False
        Me.RadioButton6.Visible = False
        '
        'Button6
        '
        Me.Button6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button6.Location = New System.Drawing.Point(489, 54)
        Me.Button6.Name = "Button6"
        Me.Button6.Size = New System.Drawing.Size(75, 25)
        Me.Button6.TabIndex = 1
        Me.Button6.Text = "Go"
        Me.Button6.UseVisualStyleBackColor = True
        '
        'Button5
        '
        Me.Button5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button5.Location = New System.Drawing.Point(570, 54)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(75, 25)
        Me.Button5.TabIndex = 2
        Me.Button5.Text = "Quit"
        Me.Button5.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(12, 84)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(132, 16)
        Me.Label1.TabIndex = 15486
        Me.Label1.Text = "Barcode Structure"
        Me.Label1.Visible = False
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.Enabled = False
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(12, 114)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(77, 16)
        Me.Label6.TabIndex = 15488
        Me.Label6.Text = "Seperator"
        Me.Label6.Visible = False
        '
        'CmdConfigure
        '
        Me.CmdConfigure.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CmdConfigure.Location = New System.Drawing.Point(551, 527)
        Me.CmdConfigure.Name = "CmdConfigure"
        Me.CmdConfigure.Size = New System.Drawing.Size(75, 25)
        Me.CmdConfigure.TabIndex = 11
        Me.CmdConfigure.Text = "Save"
        Me.CmdConfigure.UseVisualStyleBackColor = True
        Me.CmdConfigure.Visible = False
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.BackColor = System.Drawing.Color.Transparent
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(265, 175)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(136, 16)
        Me.Label7.TabIndex = 15489
        Me.Label7.Text = "No. of Body Fields"
        Me.Label7.Visible = False
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.BackColor = System.Drawing.Color.Transparent
        Me.Label8.Enabled = False
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(458, 174)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(110, 16)
        Me.Label8.TabIndex = 15492
        Me.Label8.Text = "Item Seperator"
        Me.Label8.Visible = False
        '
        'txtWidth2
        '
        Me.txtWidth2.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtWidth2.Location = New System.Drawing.Point(379, 447)
        Me.txtWidth2.Name = "txtWidth2"
        Me.txtWidth2.Size = New System.Drawing.Size(143, 22)
        Me.txtWidth2.TabIndex = 15494
        Me.txtWidth2.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtWidth2.TextControl = ""
        Me.txtWidth2.TextDecimalLen = 2
        Me.txtWidth2.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtWidth2.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtWidth2.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtWidth2.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtWidth2.TextLoadType = CybeVia.TextLoadType.NumbericDeci
        Me.txtWidth2.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtWidth2.TextMaxLength = 0
        Me.txtWidth2.TextPasswordChar = Nothing
        Me.txtWidth2.Visible = False
        '
        'txtColumns2
        '
        Me.txtColumns2.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtColumns2.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.txtColumns2.Location = New System.Drawing.Point(379, 418)
        Me.txtColumns2.Name = "txtColumns2"
        Me.txtColumns2.Size = New System.Drawing.Size(200, 23)
        Me.txtColumns2.TabIndex = 15496
        Me.txtColumns2.TextControl = ""
        Me.txtColumns2.TextListDefLocke = KPListDefault.TextListDefLock.LockFalse
        Me.txtColumns2.TextListHeight = 114
        Me.txtColumns2.Visible = False
        '
        'txtAlignment2
        '
        Me.txtAlignment2.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAlignment2.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.txtAlignment2.Location = New System.Drawing.Point(379, 387)
        Me.txtAlignment2.Name = "txtAlignment2"
        Me.txtAlignment2.Size = New System.Drawing.Size(200, 23)
        Me.txtAlignment2.TabIndex = 15495
        Me.txtAlignment2.TextControl = ""
        Me.txtAlignment2.TextListDefLocke = KPListDefault.TextListDefLock.LockFalse
        Me.txtAlignment2.TextListHeight = 114
        Me.txtAlignment2.Visible = False
        '
        'KpGridW2
        '
        Me.KpGridW2.BackColor = System.Drawing.Color.Transparent
        Me.KpGridW2.Location = New System.Drawing.Point(16, 364)
        Me.KpGridW2.Name = "KpGridW2"
        Me.KpGridW2.Size = New System.Drawing.Size(613, 150)
        Me.KpGridW2.TabIndex = 10
        Me.KpGridW2.Visible = False
        '
        'KpTextBox4
        '
        Me.KpTextBox4.BackColor = System.Drawing.Color.White
        Me.KpTextBox4.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.KpTextBox4.Location = New System.Drawing.Point(574, 174)
        Me.KpTextBox4.Name = "KpTextBox4"
        Me.KpTextBox4.Size = New System.Drawing.Size(55, 28)
        Me.KpTextBox4.TabIndex = 8
        Me.KpTextBox4.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.KpTextBox4.TextControl = ""
        Me.KpTextBox4.TextDecimalLen = 2
        Me.KpTextBox4.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.KpTextBox4.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.KpTextBox4.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.KpTextBox4.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.KpTextBox4.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.KpTextBox4.TextLocked = CybeVia.TextLocked.LockFalse
        Me.KpTextBox4.TextMaxLength = 0
        Me.KpTextBox4.TextPasswordChar = Nothing
        Me.KpTextBox4.Visible = False
        '
        'KpTextBox3
        '
        Me.KpTextBox3.BackColor = System.Drawing.Color.White
        Me.KpTextBox3.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.KpTextBox3.Location = New System.Drawing.Point(397, 174)
        Me.KpTextBox3.Name = "KpTextBox3"
        Me.KpTextBox3.Size = New System.Drawing.Size(55, 22)
        Me.KpTextBox3.TabIndex = 7
        Me.KpTextBox3.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.KpTextBox3.TextControl = ""
        Me.KpTextBox3.TextDecimalLen = 2
        Me.KpTextBox3.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.KpTextBox3.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.KpTextBox3.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.KpTextBox3.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.KpTextBox3.TextLoadType = CybeVia.TextLoadType.NumbericOnly
        Me.KpTextBox3.TextLocked = CybeVia.TextLocked.LockFalse
        Me.KpTextBox3.TextMaxLength = 0
        Me.KpTextBox3.TextPasswordChar = Nothing
        Me.KpTextBox3.Visible = False
        '
        'KpListBox1
        '
        Me.KpListBox1.BackColor = System.Drawing.Color.White
        Me.KpListBox1.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.KpListBox1.ListLoadType = CybeVia.ListLoadType.AccDealerType
        Me.KpListBox1.Location = New System.Drawing.Point(148, 54)
        Me.KpListBox1.Name = "KpListBox1"
        Me.KpListBox1.Size = New System.Drawing.Size(335, 22)
        Me.KpListBox1.TabIndex = 0
        Me.KpListBox1.TextControl = ""
        Me.KpListBox1.TextListDefLocke = KPListDefault.TextListDefLock.LockFalse
        Me.KpListBox1.TextListHeight = 114
        '
        'KpListDefault1
        '
        Me.KpListDefault1.BackColor = System.Drawing.Color.White
        Me.KpListDefault1.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.KpListDefault1.ListLoadType = CybeVia.ListLoadType.AccDealerType
        Me.KpListDefault1.Location = New System.Drawing.Point(148, 84)
        Me.KpListDefault1.Name = "KpListDefault1"
        Me.KpListDefault1.Size = New System.Drawing.Size(335, 22)
        Me.KpListDefault1.TabIndex = 3
        Me.KpListDefault1.TextControl = ""
        Me.KpListDefault1.TextListDefLocke = KPListDefault.TextListDefLock.LockFalse
        Me.KpListDefault1.TextListHeight = 114
        Me.KpListDefault1.Visible = False
        '
        'KpListDefault2
        '
        Me.KpListDefault2.BackColor = System.Drawing.Color.White
        Me.KpListDefault2.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.KpListDefault2.ListLoadType = CybeVia.ListLoadType.AccDealerType
        Me.KpListDefault2.Location = New System.Drawing.Point(148, 114)
        Me.KpListDefault2.Name = "KpListDefault2"
        Me.KpListDefault2.Size = New System.Drawing.Size(335, 22)
        Me.KpListDefault2.TabIndex = 4
        Me.KpListDefault2.TextControl = ""
        Me.KpListDefault2.TextListDefLocke = KPListDefault.TextListDefLock.LockFalse
        Me.KpListDefault2.TextListHeight = 114
        Me.KpListDefault2.Visible = False
        '
        'KpTextBox1
        '
        Me.KpTextBox1.BackColor = System.Drawing.Color.White
        Me.KpTextBox1.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.KpTextBox1.Location = New System.Drawing.Point(148, 144)
        Me.KpTextBox1.Name = "KpTextBox1"
        Me.KpTextBox1.Size = New System.Drawing.Size(55, 28)
        Me.KpTextBox1.TabIndex = 5
        Me.KpTextBox1.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.KpTextBox1.TextControl = ""
        Me.KpTextBox1.TextDecimalLen = 2
        Me.KpTextBox1.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.KpTextBox1.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.KpTextBox1.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.KpTextBox1.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.KpTextBox1.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.KpTextBox1.TextLocked = CybeVia.TextLocked.LockFalse
        Me.KpTextBox1.TextMaxLength = 0
        Me.KpTextBox1.TextPasswordChar = Nothing
        Me.KpTextBox1.Visible = False
        '
        'KpTextBox2
        '
        Me.KpTextBox2.BackColor = System.Drawing.Color.White
        Me.KpTextBox2.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.KpTextBox2.Location = New System.Drawing.Point(148, 174)
        Me.KpTextBox2.Name = "KpTextBox2"
        Me.KpTextBox2.Size = New System.Drawing.Size(55, 22)
        Me.KpTextBox2.TabIndex = 6
        Me.KpTextBox2.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.KpTextBox2.TextControl = ""
        Me.KpTextBox2.TextDecimalLen = 2
        Me.KpTextBox2.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.KpTextBox2.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.KpTextBox2.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.KpTextBox2.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.KpTextBox2.TextLoadType = CybeVia.TextLoadType.NumbericOnly
        Me.KpTextBox2.TextLocked = CybeVia.TextLocked.LockFalse
        Me.KpTextBox2.TextMaxLength = 0
        Me.KpTextBox2.TextPasswordChar = Nothing
        Me.KpTextBox2.Visible = False
        '
        'txtWidth
        '
        Me.txtWidth.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtWidth.Location = New System.Drawing.Point(376, 291)
        Me.txtWidth.Name = "txtWidth"
        Me.txtWidth.Size = New System.Drawing.Size(143, 22)
        Me.txtWidth.TabIndex = 15480
        Me.txtWidth.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtWidth.TextControl = ""
        Me.txtWidth.TextDecimalLen = 2
        Me.txtWidth.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtWidth.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtWidth.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtWidth.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtWidth.TextLoadType = CybeVia.TextLoadType.NumbericDeci
        Me.txtWidth.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtWidth.TextMaxLength = 0
        Me.txtWidth.TextPasswordChar = Nothing
        Me.txtWidth.Visible = False
        '
        'txtColumns
        '
        Me.txtColumns.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtColumns.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.txtColumns.Location = New System.Drawing.Point(376, 262)
        Me.txtColumns.Name = "txtColumns"
        Me.txtColumns.Size = New System.Drawing.Size(200, 23)
        Me.txtColumns.TabIndex = 15485
        Me.txtColumns.TextControl = ""
        Me.txtColumns.TextListDefLocke = KPListDefault.TextListDefLock.LockFalse
        Me.txtColumns.TextListHeight = 114
        Me.txtColumns.Visible = False
        '
        'txtAlignment
        '
        Me.txtAlignment.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAlignment.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.txtAlignment.Location = New System.Drawing.Point(376, 231)
        Me.txtAlignment.Name = "txtAlignment"
        Me.txtAlignment.Size = New System.Drawing.Size(200, 23)
        Me.txtAlignment.TabIndex = 15484
        Me.txtAlignment.TextControl = ""
        Me.txtAlignment.TextListDefLocke = KPListDefault.TextListDefLock.LockFalse
        Me.txtAlignment.TextListHeight = 114
        Me.txtAlignment.Visible = False
        '
        'KpGridW1
        '
        Me.KpGridW1.BackColor = System.Drawing.Color.Transparent
        Me.KpGridW1.Location = New System.Drawing.Point(13, 208)
        Me.KpGridW1.Name = "KpGridW1"
        Me.KpGridW1.Size = New System.Drawing.Size(613, 150)
        Me.KpGridW1.TabIndex = 9
        Me.KpGridW1.Visible = False
        '
        'KpBackScreen1
        '
        Me.KpBackScreen1.BackColor = System.Drawing.Color.Silver
        Me.KpBackScreen1.Location = New System.Drawing.Point(0, 0)
        Me.KpBackScreen1.Name = "KpBackScreen1"
        Me.KpBackScreen1.Size = New System.Drawing.Size(1280, 658)
        Me.KpBackScreen1.TabIndex = 110
        Me.KpBackScreen1.TabStop = False
        '
        'FrmComposite
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(826, 572)
        Me.Controls.Add(Me.txtAlignment2)
        Me.Controls.Add(Me.txtColumns2)
        Me.Controls.Add(Me.txtWidth2)
        Me.Controls.Add(Me.KpGridW2)
        Me.Controls.Add(Me.KpTextBox4)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.KpTextBox3)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.KpListBox1)
        Me.Controls.Add(Me.KpListDefault1)
        Me.Controls.Add(Me.KpListDefault2)
        Me.Controls.Add(Me.KpTextBox1)
        Me.Controls.Add(Me.KpTextBox2)
        Me.Controls.Add(Me.txtWidth)
        Me.Controls.Add(Me.txtColumns)
        Me.Controls.Add(Me.txtAlignment)
        Me.Controls.Add(Me.CmdConfigure)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Button6)
        Me.Controls.Add(Me.Button5)
        Me.Controls.Add(Me.KpGridW1)
        Me.Controls.Add(Me.RadioButton6)
        Me.Controls.Add(Me.RadioButton5)
        Me.Controls.Add(Me.lblDelimeter)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.PickBackColor)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.lbl1)
        Me.Controls.Add(Me.CmdQuit)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.KpBackScreen1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmComposite"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "FrmComposite"
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents PickBackColor As System.Windows.Forms.Button
    Friend WithEvents PrintDocument1 As System.Drawing.Printing.PrintDocument
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents lbl1 As System.Windows.Forms.Label
    Friend WithEvents CmdQuit As System.Windows.Forms.Button
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents RadioButton4 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton3 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton2 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton1 As System.Windows.Forms.RadioButton
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents KpTextBox2 As CybeVia.KPTextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents KpListBox1 As CybeVia.KPListDefault
    Friend WithEvents KpTextBox1 As CybeVia.KPTextBox
    Friend WithEvents lblDelimeter As System.Windows.Forms.Label
    Friend WithEvents RadioButton5 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton6 As System.Windows.Forms.RadioButton
    Friend WithEvents KpBackScreen1 As CybeVia.KPBackScreen
    Friend WithEvents KpGridW1 As CybeVia.KPGridW
    Friend WithEvents txtWidth As CybeVia.KPTextBox
    Friend WithEvents txtAlignment As CybeVia.KPListDefault
    Friend WithEvents txtColumns As CybeVia.KPListDefault
    Friend WithEvents Button6 As System.Windows.Forms.Button
    Friend WithEvents Button5 As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents KpListDefault1 As CybeVia.KPListDefault
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents KpListDefault2 As CybeVia.KPListDefault
    Friend WithEvents CmdConfigure As System.Windows.Forms.Button
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents KpTextBox3 As CybeVia.KPTextBox
    Friend WithEvents KpTextBox4 As CybeVia.KPTextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents txtWidth2 As CybeVia.KPTextBox
    Friend WithEvents txtColumns2 As CybeVia.KPListDefault
    Friend WithEvents txtAlignment2 As CybeVia.KPListDefault
    Friend WithEvents KpGridW2 As CybeVia.KPGridW
End Class
