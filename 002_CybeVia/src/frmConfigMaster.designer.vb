Partial Class frmConfigMaster
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmConfigMaster))
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.TabAccount = New System.Windows.Forms.TabPage
        Me.KpListDefault1 = New KPListDefault
        Me.KpListDefault2 = New KPListDefault
        Me.KpListDefault3 = New KPListDefault
        Me.KpListDefault4 = New KPListDefault
        Me.txtEnable = New KPTextBox
        Me.KpTextBox1 = New KPTextBox
        Me.KpTextBox3 = New KPTextBox
        Me.KpTextBox4 = New KPTextBox
        Me.KpTextBox5 = New KPTextBox
        Me.KpTextBox2 = New KPTextBox
        Me.txtBottomAcc = New System.Windows.Forms.TextBox
        Me.Label12 = New System.Windows.Forms.Label
        Me.Label13 = New System.Windows.Forms.Label
        Me.Label14 = New System.Windows.Forms.Label
        Me.Label18 = New System.Windows.Forms.Label
        Me.Label15 = New System.Windows.Forms.Label
        Me.Label16 = New System.Windows.Forms.Label
        Me.Label19 = New System.Windows.Forms.Label
        Me.Label17 = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.KpGroup1 = New KPGroup
        Me.Button3 = New System.Windows.Forms.Button
        Me.ListYesNo = New KPListDefault
        Me.ListType = New KPListDefault
        Me.txtName = New KPTextBox
        Me.KpGridW1 = New KPGridW
        Me.Label5 = New System.Windows.Forms.Label
        Me.cmdNext = New System.Windows.Forms.Button
        Me.Label4 = New System.Windows.Forms.Label
        Me.txtAccount = New KPTextBox
        Me.TabItem = New System.Windows.Forms.TabPage
        Me.KpListDefault8 = New KPListDefault
        Me.KpListDefault7 = New KPListDefault
        Me.KpListDefault6 = New KPListDefault
        Me.TextBox1 = New System.Windows.Forms.TextBox
        Me.Label20 = New System.Windows.Forms.Label
        Me.Label21 = New System.Windows.Forms.Label
        Me.Label22 = New System.Windows.Forms.Label
        Me.Label23 = New System.Windows.Forms.Label
        Me.Label24 = New System.Windows.Forms.Label
        Me.Label25 = New System.Windows.Forms.Label
        Me.Label26 = New System.Windows.Forms.Label
        Me.Label27 = New System.Windows.Forms.Label
        Me.Label28 = New System.Windows.Forms.Label
        Me.Label29 = New System.Windows.Forms.Label
        Me.Label30 = New System.Windows.Forms.Label
        Me.Button4 = New System.Windows.Forms.Button
        Me.Label6 = New System.Windows.Forms.Label
        Me.cmdNext2 = New System.Windows.Forms.Button
        Me.Label1 = New System.Windows.Forms.Label
        Me.KpListDefault5 = New KPListDefault
        Me.KpTextBox11 = New KPTextBox
        Me.KpTextBox10 = New KPTextBox
        Me.KpTextBox8 = New KPTextBox
        Me.KpTextBox7 = New KPTextBox
        Me.KpTextBox6 = New KPTextBox
        Me.KpTextBox9 = New KPTextBox
        Me.KpGroup2 = New KPGroup
        Me.ListYesNoItem = New KPListDefault
        Me.ListTypeItem = New KPListDefault
        Me.txtNameItem = New KPTextBox
        Me.KpGridW2 = New KPGridW
        Me.txtItem = New KPTextBox
        Me.TabMatCentre = New System.Windows.Forms.TabPage
        Me.Button5 = New System.Windows.Forms.Button
        Me.Label7 = New System.Windows.Forms.Label
        Me.Button1 = New System.Windows.Forms.Button
        Me.Label2 = New System.Windows.Forms.Label
        Me.ListYesNoMC = New KPListDefault
        Me.ListTypeMC = New KPListDefault
        Me.txtNameMC = New KPTextBox
        Me.txtMC = New KPTextBox
        Me.KpGridW3 = New KPGridW
        Me.TabContact = New System.Windows.Forms.TabPage
        Me.Button6 = New System.Windows.Forms.Button
        Me.Label8 = New System.Windows.Forms.Label
        Me.Button2 = New System.Windows.Forms.Button
        Me.Label3 = New System.Windows.Forms.Label
        Me.ListYesNoContact = New KPListDefault
        Me.ListTypeContact = New KPListDefault
        Me.txtNameContact = New KPTextBox
        Me.txtContact = New KPTextBox
        Me.KpGridW4 = New KPGridW
        Me.cmdSave = New System.Windows.Forms.Button
        Me.cmdQuit = New System.Windows.Forms.Button
        Me.ListDefault = New System.Windows.Forms.ListBox
        Me.KpBackScreen1 = New KPBackScreen
        Me.TabControl1.SuspendLayout()
        Me.TabAccount.SuspendLayout()
        Me.TabItem.SuspendLayout()
        Me.TabMatCentre.SuspendLayout()
        Me.TabContact.SuspendLayout()
        Me.SuspendLayout()
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabAccount)
        Me.TabControl1.Controls.Add(Me.TabItem)
        Me.TabControl1.Controls.Add(Me.TabMatCentre)
        Me.TabControl1.Controls.Add(Me.TabContact)
        Me.TabControl1.Location = New System.Drawing.Point(0, 26)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(1137, 552)
        Me.TabControl1.TabIndex = 15035
        Me.TabControl1.TabStop = False
        '
        'TabAccount
        '
        Me.TabAccount.BackColor = System.Drawing.SystemColors.Control
        Me.TabAccount.Controls.Add(Me.KpListDefault1)
        Me.TabAccount.Controls.Add(Me.KpListDefault2)
        Me.TabAccount.Controls.Add(Me.KpListDefault3)
        Me.TabAccount.Controls.Add(Me.KpListDefault4)
        Me.TabAccount.Controls.Add(Me.txtEnable)
        Me.TabAccount.Controls.Add(Me.KpTextBox1)
        Me.TabAccount.Controls.Add(Me.KpTextBox3)
        Me.TabAccount.Controls.Add(Me.KpTextBox4)
        Me.TabAccount.Controls.Add(Me.KpTextBox5)
        Me.TabAccount.Controls.Add(Me.KpTextBox2)
        Me.TabAccount.Controls.Add(Me.txtBottomAcc)
        Me.TabAccount.Controls.Add(Me.Label12)
        Me.TabAccount.Controls.Add(Me.Label13)
        Me.TabAccount.Controls.Add(Me.Label14)
        Me.TabAccount.Controls.Add(Me.Label18)
        Me.TabAccount.Controls.Add(Me.Label15)
        Me.TabAccount.Controls.Add(Me.Label16)
        Me.TabAccount.Controls.Add(Me.Label19)
        Me.TabAccount.Controls.Add(Me.Label17)
        Me.TabAccount.Controls.Add(Me.Label11)
        Me.TabAccount.Controls.Add(Me.Label10)
        Me.TabAccount.Controls.Add(Me.Label9)
        Me.TabAccount.Controls.Add(Me.KpGroup1)
        Me.TabAccount.Controls.Add(Me.Button3)
        Me.TabAccount.Controls.Add(Me.ListYesNo)
        Me.TabAccount.Controls.Add(Me.ListType)
        Me.TabAccount.Controls.Add(Me.txtName)
        Me.TabAccount.Controls.Add(Me.KpGridW1)
        Me.TabAccount.Controls.Add(Me.Label5)
        Me.TabAccount.Controls.Add(Me.cmdNext)
        Me.TabAccount.Controls.Add(Me.Label4)
        Me.TabAccount.Controls.Add(Me.txtAccount)
        Me.TabAccount.Location = New System.Drawing.Point(4, 22)
        Me.TabAccount.Name = "TabAccount"
        Me.TabAccount.Padding = New System.Windows.Forms.Padding(3)
        Me.TabAccount.Size = New System.Drawing.Size(1129, 526)
        Me.TabAccount.TabIndex = 0
        Me.TabAccount.Text = "Account"
        '
        'KpListDefault1
        '
        Me.KpListDefault1.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.KpListDefault1.ListLoadType = ListLoadType.AccCategory
        Me.KpListDefault1.Location = New System.Drawing.Point(730, 166)
        Me.KpListDefault1.Name = "KpListDefault1"
        Me.KpListDefault1.Size = New System.Drawing.Size(234, 22)
        Me.KpListDefault1.TabIndex = 5
        Me.KpListDefault1.TextControl = ""
        Me.KpListDefault1.TextListDefLocke = KPListDefault.TextListDefLock.LockFalse
        Me.KpListDefault1.TextListHeight = 114
        Me.KpListDefault1.Visible = False
        '
        'KpListDefault2
        '
        Me.KpListDefault2.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.KpListDefault2.ListLoadType = ListLoadType.AccCategory
        Me.KpListDefault2.Location = New System.Drawing.Point(730, 194)
        Me.KpListDefault2.Name = "KpListDefault2"
        Me.KpListDefault2.Size = New System.Drawing.Size(234, 23)
        Me.KpListDefault2.TabIndex = 7
        Me.KpListDefault2.TextControl = ""
        Me.KpListDefault2.TextListDefLocke = KPListDefault.TextListDefLock.LockFalse
        Me.KpListDefault2.TextListHeight = 114
        Me.KpListDefault2.Visible = False
        '
        'KpListDefault3
        '
        Me.KpListDefault3.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.KpListDefault3.ListLoadType = ListLoadType.AccCategory
        Me.KpListDefault3.Location = New System.Drawing.Point(729, 221)
        Me.KpListDefault3.Name = "KpListDefault3"
        Me.KpListDefault3.Size = New System.Drawing.Size(236, 22)
        Me.KpListDefault3.TabIndex = 9
        Me.KpListDefault3.TextControl = ""
        Me.KpListDefault3.TextListDefLocke = KPListDefault.TextListDefLock.LockFalse
        Me.KpListDefault3.TextListHeight = 114
        Me.KpListDefault3.Visible = False
        '
        'KpListDefault4
        '
        Me.KpListDefault4.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.KpListDefault4.ListLoadType = ListLoadType.AccCategory
        Me.KpListDefault4.Location = New System.Drawing.Point(922, 65)
        Me.KpListDefault4.Name = "KpListDefault4"
        Me.KpListDefault4.Size = New System.Drawing.Size(172, 22)
        Me.KpListDefault4.TabIndex = 2
        Me.KpListDefault4.TextControl = ""
        Me.KpListDefault4.TextListDefLocke = KPListDefault.TextListDefLock.LockFalse
        Me.KpListDefault4.TextListHeight = 114
        '
        'txtEnable
        '
        Me.txtEnable.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtEnable.Location = New System.Drawing.Point(922, 92)
        Me.txtEnable.Name = "txtEnable"
        Me.txtEnable.Size = New System.Drawing.Size(24, 22)
        Me.txtEnable.TabIndex = 3
        Me.txtEnable.TextAlign = TextAlign.TextAlignLeft
        Me.txtEnable.TextControl = "N"
        Me.txtEnable.TextDecimalLen = 2
        Me.txtEnable.TextListLocked = TextListLocked.LockFalse
        Me.txtEnable.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtEnable.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtEnable.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.txtEnable.TextLoadType = TextLoadType.YesNo
        Me.txtEnable.TextLocked = TextLocked.LockFalse
        Me.txtEnable.TextMaxLength = 0
        Me.txtEnable.TextPasswordChar = Nothing
        '
        'KpTextBox1
        '
        Me.KpTextBox1.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.KpTextBox1.Location = New System.Drawing.Point(922, 118)
        Me.KpTextBox1.Name = "KpTextBox1"
        Me.KpTextBox1.Size = New System.Drawing.Size(23, 26)
        Me.KpTextBox1.TabIndex = 4
        Me.KpTextBox1.TextAlign = TextAlign.TextAlignLeft
        Me.KpTextBox1.TextControl = "0"
        Me.KpTextBox1.TextDecimalLen = 2
        Me.KpTextBox1.TextListLocked = TextListLocked.LockFalse
        Me.KpTextBox1.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.KpTextBox1.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.KpTextBox1.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.KpTextBox1.TextLoadType = TextLoadType.NumbericOnly
        Me.KpTextBox1.TextLocked = TextLocked.LockFalse
        Me.KpTextBox1.TextMaxLength = 0
        Me.KpTextBox1.TextPasswordChar = Nothing
        Me.KpTextBox1.Visible = False
        '
        'KpTextBox3
        '
        Me.KpTextBox3.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.KpTextBox3.Location = New System.Drawing.Point(985, 166)
        Me.KpTextBox3.Name = "KpTextBox3"
        Me.KpTextBox3.Size = New System.Drawing.Size(53, 22)
        Me.KpTextBox3.TabIndex = 6
        Me.KpTextBox3.TextAlign = TextAlign.TextAlignLeft
        Me.KpTextBox3.TextControl = "0"
        Me.KpTextBox3.TextDecimalLen = 2
        Me.KpTextBox3.TextListLocked = TextListLocked.LockFalse
        Me.KpTextBox3.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.KpTextBox3.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.KpTextBox3.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.KpTextBox3.TextLoadType = TextLoadType.NumbericOnly
        Me.KpTextBox3.TextLocked = TextLocked.LockFalse
        Me.KpTextBox3.TextMaxLength = 0
        Me.KpTextBox3.TextPasswordChar = Nothing
        Me.KpTextBox3.Visible = False
        '
        'KpTextBox4
        '
        Me.KpTextBox4.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.KpTextBox4.Location = New System.Drawing.Point(985, 194)
        Me.KpTextBox4.Name = "KpTextBox4"
        Me.KpTextBox4.Size = New System.Drawing.Size(53, 22)
        Me.KpTextBox4.TabIndex = 8
        Me.KpTextBox4.TextAlign = TextAlign.TextAlignLeft
        Me.KpTextBox4.TextControl = "0"
        Me.KpTextBox4.TextDecimalLen = 2
        Me.KpTextBox4.TextListLocked = TextListLocked.LockFalse
        Me.KpTextBox4.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.KpTextBox4.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.KpTextBox4.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.KpTextBox4.TextLoadType = TextLoadType.NumbericOnly
        Me.KpTextBox4.TextLocked = TextLocked.LockFalse
        Me.KpTextBox4.TextMaxLength = 0
        Me.KpTextBox4.TextPasswordChar = Nothing
        Me.KpTextBox4.Visible = False
        '
        'KpTextBox5
        '
        Me.KpTextBox5.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.KpTextBox5.Location = New System.Drawing.Point(986, 221)
        Me.KpTextBox5.Name = "KpTextBox5"
        Me.KpTextBox5.Size = New System.Drawing.Size(53, 22)
        Me.KpTextBox5.TabIndex = 10
        Me.KpTextBox5.TextAlign = TextAlign.TextAlignLeft
        Me.KpTextBox5.TextControl = "0"
        Me.KpTextBox5.TextDecimalLen = 2
        Me.KpTextBox5.TextListLocked = TextListLocked.LockFalse
        Me.KpTextBox5.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.KpTextBox5.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.KpTextBox5.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.KpTextBox5.TextLoadType = TextLoadType.NumbericOnly
        Me.KpTextBox5.TextLocked = TextLocked.LockFalse
        Me.KpTextBox5.TextMaxLength = 0
        Me.KpTextBox5.TextPasswordChar = Nothing
        Me.KpTextBox5.Visible = False
        '
        'KpTextBox2
        '
        Me.KpTextBox2.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.KpTextBox2.Location = New System.Drawing.Point(328, 386)
        Me.KpTextBox2.Name = "KpTextBox2"
        Me.KpTextBox2.Size = New System.Drawing.Size(24, 22)
        Me.KpTextBox2.TabIndex = 11
        Me.KpTextBox2.TextAlign = TextAlign.TextAlignLeft
        Me.KpTextBox2.TextControl = "N"
        Me.KpTextBox2.TextDecimalLen = 2
        Me.KpTextBox2.TextListLocked = TextListLocked.LockFalse
        Me.KpTextBox2.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.KpTextBox2.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.KpTextBox2.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.KpTextBox2.TextLoadType = TextLoadType.YesNo
        Me.KpTextBox2.TextLocked = TextLocked.LockFalse
        Me.KpTextBox2.TextMaxLength = 0
        Me.KpTextBox2.TextPasswordChar = Nothing
        '
        'txtBottomAcc
        '
        Me.txtBottomAcc.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtBottomAcc.Location = New System.Drawing.Point(6, 412)
        Me.txtBottomAcc.Multiline = True
        Me.txtBottomAcc.Name = "txtBottomAcc"
        Me.txtBottomAcc.Size = New System.Drawing.Size(1114, 79)
        Me.txtBottomAcc.TabIndex = 12
        Me.txtBottomAcc.Text = resources.GetString("txtBottomAcc.Text")
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Enabled = False
        Me.Label12.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.Location = New System.Drawing.Point(666, 147)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(42, 16)
        Me.Label12.TabIndex = 15263
        Me.Label12.Text = "S.No"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Enabled = False
        Me.Label13.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.Location = New System.Drawing.Point(804, 147)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(88, 16)
        Me.Label13.TabIndex = 15264
        Me.Label13.Text = "Field Name"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Enabled = False
        Me.Label14.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.Location = New System.Drawing.Point(987, 147)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(47, 16)
        Me.Label14.TabIndex = 15265
        Me.Label14.Text = "Width"
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label18.Location = New System.Drawing.Point(678, 169)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(15, 16)
        Me.Label18.TabIndex = 15270
        Me.Label18.Text = "1"
        Me.Label18.Visible = False
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.Location = New System.Drawing.Point(678, 197)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(15, 16)
        Me.Label15.TabIndex = 15266
        Me.Label15.Text = "2"
        Me.Label15.Visible = False
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.Location = New System.Drawing.Point(678, 224)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(15, 16)
        Me.Label16.TabIndex = 15267
        Me.Label16.Text = "3"
        Me.Label16.Visible = False
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label19.Location = New System.Drawing.Point(8, 391)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(311, 16)
        Me.Label19.TabIndex = 15271
        Me.Label19.Text = "Show Address Detail In Bottom Of The Account List "
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label17.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label17.Location = New System.Drawing.Point(962, 119)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(124, 16)
        Me.Label17.TabIndex = 15269
        Me.Label17.Text = "( Maximum 3 Lines )"
        Me.Label17.Visible = False
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Enabled = False
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(666, 119)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(115, 16)
        Me.Label11.TabIndex = 15262
        Me.Label11.Text = "Number Of Fields "
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(666, 93)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(247, 16)
        Me.Label10.TabIndex = 15261
        Me.Label10.Text = "Show Additional Fields With Account List"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(666, 68)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(133, 16)
        Me.Label9.TabIndex = 15259
        Me.Label9.Text = "List To Be Shown By "
        '
        'KpGroup1
        '
        Me.KpGroup1.Location = New System.Drawing.Point(658, 48)
        Me.KpGroup1.Name = "KpGroup1"
        Me.KpGroup1.Size = New System.Drawing.Size(444, 337)
        Me.KpGroup1.TabIndex = 15258
        Me.KpGroup1.TextControl = ""
        '
        'Button3
        '
        Me.Button3.Location = New System.Drawing.Point(300, 349)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(75, 23)
        Me.Button3.TabIndex = 15257
        Me.Button3.Text = "Button3"
        Me.Button3.UseVisualStyleBackColor = True
        Me.Button3.Visible = False
        '
        'ListYesNo
        '
        Me.ListYesNo.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ListYesNo.ListLoadType = ListLoadType.AccCategory
        Me.ListYesNo.Location = New System.Drawing.Point(372, 153)
        Me.ListYesNo.Name = "ListYesNo"
        Me.ListYesNo.Size = New System.Drawing.Size(161, 26)
        Me.ListYesNo.TabIndex = 15254
        Me.ListYesNo.TextControl = ""
        Me.ListYesNo.TextListDefLocke = KPListDefault.TextListDefLock.LockFalse
        Me.ListYesNo.TextListHeight = 114
        Me.ListYesNo.Visible = False
        '
        'ListType
        '
        Me.ListType.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ListType.ListLoadType = ListLoadType.AccCategory
        Me.ListType.Location = New System.Drawing.Point(372, 121)
        Me.ListType.Name = "ListType"
        Me.ListType.Size = New System.Drawing.Size(161, 26)
        Me.ListType.TabIndex = 15253
        Me.ListType.TextControl = ""
        Me.ListType.TextListDefLocke = KPListDefault.TextListDefLock.LockFalse
        Me.ListType.TextListHeight = 114
        Me.ListType.Visible = False
        '
        'txtName
        '
        Me.txtName.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtName.Location = New System.Drawing.Point(372, 93)
        Me.txtName.Name = "txtName"
        Me.txtName.Size = New System.Drawing.Size(143, 22)
        Me.txtName.TabIndex = 15256
        Me.txtName.TextAlign = TextAlign.TextAlignLeft
        Me.txtName.TextControl = ""
        Me.txtName.TextDecimalLen = 2
        Me.txtName.TextListLocked = TextListLocked.LockFalse
        Me.txtName.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtName.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtName.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.txtName.TextLoadType = TextLoadType.ProperCase
        Me.txtName.TextLocked = TextLocked.LockFalse
        Me.txtName.TextMaxLength = 0
        Me.txtName.TextPasswordChar = Nothing
        '
        'KpGridW1
        '
        Me.KpGridW1.BackColor = System.Drawing.Color.Transparent
        Me.KpGridW1.Location = New System.Drawing.Point(6, 57)
        Me.KpGridW1.Name = "KpGridW1"
        Me.KpGridW1.Size = New System.Drawing.Size(630, 326)
        Me.KpGridW1.TabIndex = 1
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label5.Location = New System.Drawing.Point(312, 26)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(131, 16)
        Me.Label5.TabIndex = 15168
        Me.Label5.Text = "( Maximum 20 Lines )"
        '
        'cmdNext
        '
        Me.cmdNext.Location = New System.Drawing.Point(1023, 498)
        Me.cmdNext.Name = "cmdNext"
        Me.cmdNext.Size = New System.Drawing.Size(93, 23)
        Me.cmdNext.TabIndex = 13
        Me.cmdNext.Text = "Next =>>"
        Me.cmdNext.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(6, 26)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(192, 16)
        Me.Label4.TabIndex = 15103
        Me.Label4.Text = "No. Of  Account Optional Fields"
        '
        'txtAccount
        '
        Me.txtAccount.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtAccount.Location = New System.Drawing.Point(268, 26)
        Me.txtAccount.Name = "txtAccount"
        Me.txtAccount.Size = New System.Drawing.Size(23, 26)
        Me.txtAccount.TabIndex = 0
        Me.txtAccount.TextAlign = TextAlign.TextAlignLeft
        Me.txtAccount.TextControl = "0"
        Me.txtAccount.TextDecimalLen = 2
        Me.txtAccount.TextListLocked = TextListLocked.LockFalse
        Me.txtAccount.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtAccount.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtAccount.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.txtAccount.TextLoadType = TextLoadType.NumbericOnly
        Me.txtAccount.TextLocked = TextLocked.LockFalse
        Me.txtAccount.TextMaxLength = 0
        Me.txtAccount.TextPasswordChar = Nothing
        '
        'TabItem
        '
        Me.TabItem.BackColor = System.Drawing.SystemColors.Control
        Me.TabItem.Controls.Add(Me.KpListDefault8)
        Me.TabItem.Controls.Add(Me.KpListDefault7)
        Me.TabItem.Controls.Add(Me.KpListDefault6)
        Me.TabItem.Controls.Add(Me.TextBox1)
        Me.TabItem.Controls.Add(Me.Label20)
        Me.TabItem.Controls.Add(Me.Label21)
        Me.TabItem.Controls.Add(Me.Label22)
        Me.TabItem.Controls.Add(Me.Label23)
        Me.TabItem.Controls.Add(Me.Label24)
        Me.TabItem.Controls.Add(Me.Label25)
        Me.TabItem.Controls.Add(Me.Label26)
        Me.TabItem.Controls.Add(Me.Label27)
        Me.TabItem.Controls.Add(Me.Label28)
        Me.TabItem.Controls.Add(Me.Label29)
        Me.TabItem.Controls.Add(Me.Label30)
        Me.TabItem.Controls.Add(Me.Button4)
        Me.TabItem.Controls.Add(Me.Label6)
        Me.TabItem.Controls.Add(Me.cmdNext2)
        Me.TabItem.Controls.Add(Me.Label1)
        Me.TabItem.Controls.Add(Me.KpListDefault5)
        Me.TabItem.Controls.Add(Me.KpTextBox11)
        Me.TabItem.Controls.Add(Me.KpTextBox10)
        Me.TabItem.Controls.Add(Me.KpTextBox8)
        Me.TabItem.Controls.Add(Me.KpTextBox7)
        Me.TabItem.Controls.Add(Me.KpTextBox6)
        Me.TabItem.Controls.Add(Me.KpTextBox9)
        Me.TabItem.Controls.Add(Me.KpGroup2)
        Me.TabItem.Controls.Add(Me.ListYesNoItem)
        Me.TabItem.Controls.Add(Me.ListTypeItem)
        Me.TabItem.Controls.Add(Me.txtNameItem)
        Me.TabItem.Controls.Add(Me.KpGridW2)
        Me.TabItem.Controls.Add(Me.txtItem)
        Me.TabItem.Location = New System.Drawing.Point(4, 22)
        Me.TabItem.Name = "TabItem"
        Me.TabItem.Padding = New System.Windows.Forms.Padding(3)
        Me.TabItem.Size = New System.Drawing.Size(1129, 526)
        Me.TabItem.TabIndex = 1
        Me.TabItem.Text = "Item"
        '
        'KpListDefault8
        '
        Me.KpListDefault8.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.KpListDefault8.ListLoadType = ListLoadType.AccCategory
        Me.KpListDefault8.Location = New System.Drawing.Point(730, 166)
        Me.KpListDefault8.Name = "KpListDefault8"
        Me.KpListDefault8.Size = New System.Drawing.Size(234, 22)
        Me.KpListDefault8.TabIndex = 9
        Me.KpListDefault8.TextControl = ""
        Me.KpListDefault8.TextListDefLocke = KPListDefault.TextListDefLock.LockFalse
        Me.KpListDefault8.TextListHeight = 114
        Me.KpListDefault8.Visible = False
        '
        'KpListDefault7
        '
        Me.KpListDefault7.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.KpListDefault7.ListLoadType = ListLoadType.AccCategory
        Me.KpListDefault7.Location = New System.Drawing.Point(730, 194)
        Me.KpListDefault7.Name = "KpListDefault7"
        Me.KpListDefault7.Size = New System.Drawing.Size(234, 23)
        Me.KpListDefault7.TabIndex = 11
        Me.KpListDefault7.TextControl = ""
        Me.KpListDefault7.TextListDefLocke = KPListDefault.TextListDefLock.LockFalse
        Me.KpListDefault7.TextListHeight = 114
        Me.KpListDefault7.Visible = False
        '
        'KpListDefault6
        '
        Me.KpListDefault6.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.KpListDefault6.ListLoadType = ListLoadType.AccCategory
        Me.KpListDefault6.Location = New System.Drawing.Point(730, 221)
        Me.KpListDefault6.Name = "KpListDefault6"
        Me.KpListDefault6.Size = New System.Drawing.Size(236, 22)
        Me.KpListDefault6.TabIndex = 13
        Me.KpListDefault6.TextControl = ""
        Me.KpListDefault6.TextListDefLocke = KPListDefault.TextListDefLock.LockFalse
        Me.KpListDefault6.TextListHeight = 114
        Me.KpListDefault6.Visible = False
        '
        'TextBox1
        '
        Me.TextBox1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox1.Location = New System.Drawing.Point(18, 402)
        Me.TextBox1.Multiline = True
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(1105, 73)
        Me.TextBox1.TabIndex = 16
        Me.TextBox1.Text = resources.GetString("TextBox1.Text")
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label20.Location = New System.Drawing.Point(21, 379)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(323, 16)
        Me.Label20.TabIndex = 15293
        Me.Label20.Text = "Show Address In Formation In The Bottom Of Item List"
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label21.Location = New System.Drawing.Point(678, 169)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(15, 16)
        Me.Label21.TabIndex = 15292
        Me.Label21.Text = "1"
        Me.Label21.Visible = False
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label22.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label22.Location = New System.Drawing.Point(962, 119)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(124, 16)
        Me.Label22.TabIndex = 15291
        Me.Label22.Text = "( Maximum 3 Lines )"
        Me.Label22.Visible = False
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label23.Location = New System.Drawing.Point(678, 224)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(15, 16)
        Me.Label23.TabIndex = 15289
        Me.Label23.Text = "3"
        Me.Label23.Visible = False
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label24.Location = New System.Drawing.Point(678, 197)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(15, 16)
        Me.Label24.TabIndex = 15288
        Me.Label24.Text = "2"
        Me.Label24.Visible = False
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Enabled = False
        Me.Label25.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label25.Location = New System.Drawing.Point(987, 147)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(47, 16)
        Me.Label25.TabIndex = 15287
        Me.Label25.Text = "Width"
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Enabled = False
        Me.Label26.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label26.Location = New System.Drawing.Point(804, 147)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(88, 16)
        Me.Label26.TabIndex = 15286
        Me.Label26.Text = "Field Name"
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Enabled = False
        Me.Label27.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label27.Location = New System.Drawing.Point(666, 147)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(42, 16)
        Me.Label27.TabIndex = 15285
        Me.Label27.Text = "S.No"
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Enabled = False
        Me.Label28.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label28.Location = New System.Drawing.Point(666, 119)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(115, 16)
        Me.Label28.TabIndex = 15284
        Me.Label28.Text = "Number Of Fields "
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label29.Location = New System.Drawing.Point(666, 93)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(224, 16)
        Me.Label29.TabIndex = 15283
        Me.Label29.Text = "Show Additional Fields With Item List"
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label30.Location = New System.Drawing.Point(666, 68)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(133, 16)
        Me.Label30.TabIndex = 15281
        Me.Label30.Text = "List To Be Shown By "
        '
        'Button4
        '
        Me.Button4.Location = New System.Drawing.Point(18, 478)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(93, 23)
        Me.Button4.TabIndex = 15169
        Me.Button4.Text = "<<= Back"
        Me.Button4.UseVisualStyleBackColor = True
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label6.Location = New System.Drawing.Point(348, 26)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(131, 16)
        Me.Label6.TabIndex = 15168
        Me.Label6.Text = "( Maximum 20 Lines )"
        '
        'cmdNext2
        '
        Me.cmdNext2.Location = New System.Drawing.Point(1005, 478)
        Me.cmdNext2.Name = "cmdNext2"
        Me.cmdNext2.Size = New System.Drawing.Size(93, 23)
        Me.cmdNext2.TabIndex = 17
        Me.cmdNext2.Text = "Next =>>"
        Me.cmdNext2.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(15, 26)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(169, 16)
        Me.Label1.TabIndex = 15106
        Me.Label1.Text = "No. Of  Item Optional Fields"
        '
        'KpListDefault5
        '
        Me.KpListDefault5.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.KpListDefault5.ListLoadType = ListLoadType.AccCategory
        Me.KpListDefault5.Location = New System.Drawing.Point(922, 65)
        Me.KpListDefault5.Name = "KpListDefault5"
        Me.KpListDefault5.Size = New System.Drawing.Size(172, 22)
        Me.KpListDefault5.TabIndex = 6
        Me.KpListDefault5.TextControl = ""
        Me.KpListDefault5.TextListDefLocke = KPListDefault.TextListDefLock.LockFalse
        Me.KpListDefault5.TextListHeight = 114
        '
        'KpTextBox11
        '
        Me.KpTextBox11.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.KpTextBox11.Location = New System.Drawing.Point(922, 92)
        Me.KpTextBox11.Name = "KpTextBox11"
        Me.KpTextBox11.Size = New System.Drawing.Size(24, 22)
        Me.KpTextBox11.TabIndex = 7
        Me.KpTextBox11.TextAlign = TextAlign.TextAlignLeft
        Me.KpTextBox11.TextControl = "N"
        Me.KpTextBox11.TextDecimalLen = 2
        Me.KpTextBox11.TextListLocked = TextListLocked.LockFalse
        Me.KpTextBox11.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.KpTextBox11.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.KpTextBox11.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.KpTextBox11.TextLoadType = TextLoadType.YesNo
        Me.KpTextBox11.TextLocked = TextLocked.LockFalse
        Me.KpTextBox11.TextMaxLength = 0
        Me.KpTextBox11.TextPasswordChar = Nothing
        '
        'KpTextBox10
        '
        Me.KpTextBox10.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.KpTextBox10.Location = New System.Drawing.Point(922, 118)
        Me.KpTextBox10.Name = "KpTextBox10"
        Me.KpTextBox10.Size = New System.Drawing.Size(23, 26)
        Me.KpTextBox10.TabIndex = 8
        Me.KpTextBox10.TextAlign = TextAlign.TextAlignLeft
        Me.KpTextBox10.TextControl = "0"
        Me.KpTextBox10.TextDecimalLen = 2
        Me.KpTextBox10.TextListLocked = TextListLocked.LockFalse
        Me.KpTextBox10.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.KpTextBox10.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.KpTextBox10.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.KpTextBox10.TextLoadType = TextLoadType.NumbericOnly
        Me.KpTextBox10.TextLocked = TextLocked.LockFalse
        Me.KpTextBox10.TextMaxLength = 0
        Me.KpTextBox10.TextPasswordChar = Nothing
        Me.KpTextBox10.Visible = False
        '
        'KpTextBox8
        '
        Me.KpTextBox8.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.KpTextBox8.Location = New System.Drawing.Point(985, 166)
        Me.KpTextBox8.Name = "KpTextBox8"
        Me.KpTextBox8.Size = New System.Drawing.Size(53, 22)
        Me.KpTextBox8.TabIndex = 10
        Me.KpTextBox8.TextAlign = TextAlign.TextAlignLeft
        Me.KpTextBox8.TextControl = "0"
        Me.KpTextBox8.TextDecimalLen = 2
        Me.KpTextBox8.TextListLocked = TextListLocked.LockFalse
        Me.KpTextBox8.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.KpTextBox8.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.KpTextBox8.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.KpTextBox8.TextLoadType = TextLoadType.NumbericOnly
        Me.KpTextBox8.TextLocked = TextLocked.LockFalse
        Me.KpTextBox8.TextMaxLength = 0
        Me.KpTextBox8.TextPasswordChar = Nothing
        Me.KpTextBox8.Visible = False
        '
        'KpTextBox7
        '
        Me.KpTextBox7.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.KpTextBox7.Location = New System.Drawing.Point(985, 194)
        Me.KpTextBox7.Name = "KpTextBox7"
        Me.KpTextBox7.Size = New System.Drawing.Size(53, 22)
        Me.KpTextBox7.TabIndex = 12
        Me.KpTextBox7.TextAlign = TextAlign.TextAlignLeft
        Me.KpTextBox7.TextControl = "0"
        Me.KpTextBox7.TextDecimalLen = 2
        Me.KpTextBox7.TextListLocked = TextListLocked.LockFalse
        Me.KpTextBox7.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.KpTextBox7.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.KpTextBox7.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.KpTextBox7.TextLoadType = TextLoadType.NumbericOnly
        Me.KpTextBox7.TextLocked = TextLocked.LockFalse
        Me.KpTextBox7.TextMaxLength = 0
        Me.KpTextBox7.TextPasswordChar = Nothing
        Me.KpTextBox7.Visible = False
        '
        'KpTextBox6
        '
        Me.KpTextBox6.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.KpTextBox6.Location = New System.Drawing.Point(985, 221)
        Me.KpTextBox6.Name = "KpTextBox6"
        Me.KpTextBox6.Size = New System.Drawing.Size(53, 22)
        Me.KpTextBox6.TabIndex = 14
        Me.KpTextBox6.TextAlign = TextAlign.TextAlignLeft
        Me.KpTextBox6.TextControl = "0"
        Me.KpTextBox6.TextDecimalLen = 2
        Me.KpTextBox6.TextListLocked = TextListLocked.LockFalse
        Me.KpTextBox6.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.KpTextBox6.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.KpTextBox6.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.KpTextBox6.TextLoadType = TextLoadType.NumbericOnly
        Me.KpTextBox6.TextLocked = TextLocked.LockFalse
        Me.KpTextBox6.TextMaxLength = 0
        Me.KpTextBox6.TextPasswordChar = Nothing
        Me.KpTextBox6.Visible = False
        '
        'KpTextBox9
        '
        Me.KpTextBox9.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.KpTextBox9.Location = New System.Drawing.Point(349, 376)
        Me.KpTextBox9.Name = "KpTextBox9"
        Me.KpTextBox9.Size = New System.Drawing.Size(24, 22)
        Me.KpTextBox9.TabIndex = 15
        Me.KpTextBox9.TextAlign = TextAlign.TextAlignLeft
        Me.KpTextBox9.TextControl = "N"
        Me.KpTextBox9.TextDecimalLen = 2
        Me.KpTextBox9.TextListLocked = TextListLocked.LockFalse
        Me.KpTextBox9.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.KpTextBox9.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.KpTextBox9.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.KpTextBox9.TextLoadType = TextLoadType.YesNo
        Me.KpTextBox9.TextLocked = TextLocked.LockFalse
        Me.KpTextBox9.TextMaxLength = 0
        Me.KpTextBox9.TextPasswordChar = Nothing
        '
        'KpGroup2
        '
        Me.KpGroup2.Location = New System.Drawing.Point(658, 48)
        Me.KpGroup2.Name = "KpGroup2"
        Me.KpGroup2.Size = New System.Drawing.Size(444, 317)
        Me.KpGroup2.TabIndex = 15280
        Me.KpGroup2.TextControl = ""
        '
        'ListYesNoItem
        '
        Me.ListYesNoItem.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ListYesNoItem.ListLoadType = ListLoadType.AccCategory
        Me.ListYesNoItem.Location = New System.Drawing.Point(362, 183)
        Me.ListYesNoItem.Name = "ListYesNoItem"
        Me.ListYesNoItem.Size = New System.Drawing.Size(166, 26)
        Me.ListYesNoItem.TabIndex = 5
        Me.ListYesNoItem.TextControl = ""
        Me.ListYesNoItem.TextListDefLocke = KPListDefault.TextListDefLock.LockFalse
        Me.ListYesNoItem.TextListHeight = 114
        Me.ListYesNoItem.Visible = False
        '
        'ListTypeItem
        '
        Me.ListTypeItem.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ListTypeItem.ListLoadType = ListLoadType.AccCategory
        Me.ListTypeItem.Location = New System.Drawing.Point(367, 137)
        Me.ListTypeItem.Name = "ListTypeItem"
        Me.ListTypeItem.Size = New System.Drawing.Size(161, 26)
        Me.ListTypeItem.TabIndex = 5
        Me.ListTypeItem.TextControl = ""
        Me.ListTypeItem.TextListDefLocke = KPListDefault.TextListDefLock.LockFalse
        Me.ListTypeItem.TextListHeight = 114
        Me.ListTypeItem.Visible = False
        '
        'txtNameItem
        '
        Me.txtNameItem.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtNameItem.Location = New System.Drawing.Point(367, 109)
        Me.txtNameItem.Name = "txtNameItem"
        Me.txtNameItem.Size = New System.Drawing.Size(143, 22)
        Me.txtNameItem.TabIndex = 5
        Me.txtNameItem.TextAlign = TextAlign.TextAlignLeft
        Me.txtNameItem.TextControl = ""
        Me.txtNameItem.TextDecimalLen = 2
        Me.txtNameItem.TextListLocked = TextListLocked.LockFalse
        Me.txtNameItem.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtNameItem.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtNameItem.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.txtNameItem.TextLoadType = TextLoadType.ProperCase
        Me.txtNameItem.TextLocked = TextLocked.LockFalse
        Me.txtNameItem.TextMaxLength = 0
        Me.txtNameItem.TextPasswordChar = Nothing
        '
        'KpGridW2
        '
        Me.KpGridW2.BackColor = System.Drawing.Color.Transparent
        Me.KpGridW2.Location = New System.Drawing.Point(18, 58)
        Me.KpGridW2.Name = "KpGridW2"
        Me.KpGridW2.Size = New System.Drawing.Size(630, 307)
        Me.KpGridW2.TabIndex = 5
        '
        'txtItem
        '
        Me.txtItem.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtItem.Location = New System.Drawing.Point(277, 26)
        Me.txtItem.Name = "txtItem"
        Me.txtItem.Size = New System.Drawing.Size(23, 26)
        Me.txtItem.TabIndex = 4
        Me.txtItem.TextAlign = TextAlign.TextAlignLeft
        Me.txtItem.TextControl = "0"
        Me.txtItem.TextDecimalLen = 2
        Me.txtItem.TextListLocked = TextListLocked.LockFalse
        Me.txtItem.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtItem.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtItem.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.txtItem.TextLoadType = TextLoadType.NumbericOnly
        Me.txtItem.TextLocked = TextLocked.LockFalse
        Me.txtItem.TextMaxLength = 0
        Me.txtItem.TextPasswordChar = Nothing
        '
        'TabMatCentre
        '
        Me.TabMatCentre.BackColor = System.Drawing.SystemColors.Control
        Me.TabMatCentre.Controls.Add(Me.Button5)
        Me.TabMatCentre.Controls.Add(Me.Label7)
        Me.TabMatCentre.Controls.Add(Me.Button1)
        Me.TabMatCentre.Controls.Add(Me.Label2)
        Me.TabMatCentre.Controls.Add(Me.ListYesNoMC)
        Me.TabMatCentre.Controls.Add(Me.ListTypeMC)
        Me.TabMatCentre.Controls.Add(Me.txtNameMC)
        Me.TabMatCentre.Controls.Add(Me.txtMC)
        Me.TabMatCentre.Controls.Add(Me.KpGridW3)
        Me.TabMatCentre.Location = New System.Drawing.Point(4, 22)
        Me.TabMatCentre.Name = "TabMatCentre"
        Me.TabMatCentre.Size = New System.Drawing.Size(1129, 526)
        Me.TabMatCentre.TabIndex = 2
        Me.TabMatCentre.Text = "Material Centre"
        '
        'Button5
        '
        Me.Button5.Location = New System.Drawing.Point(17, 438)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(93, 23)
        Me.Button5.TabIndex = 15170
        Me.Button5.Text = "<<= Back"
        Me.Button5.UseVisualStyleBackColor = True
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label7.Location = New System.Drawing.Point(333, 21)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(131, 16)
        Me.Label7.TabIndex = 15168
        Me.Label7.Text = "( Maximum 20 Lines )"
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(705, 438)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(93, 23)
        Me.Button1.TabIndex = 8
        Me.Button1.Text = "Next =>>"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(14, 21)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(234, 16)
        Me.Label2.TabIndex = 15106
        Me.Label2.Text = "No. Of  Material Center Optional Fields"
        '
        'ListYesNoMC
        '
        Me.ListYesNoMC.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ListYesNoMC.ListLoadType = ListLoadType.AccCategory
        Me.ListYesNoMC.Location = New System.Drawing.Point(366, 159)
        Me.ListYesNoMC.Name = "ListYesNoMC"
        Me.ListYesNoMC.Size = New System.Drawing.Size(161, 26)
        Me.ListYesNoMC.TabIndex = 702
        Me.ListYesNoMC.TextControl = ""
        Me.ListYesNoMC.TextListDefLocke = KPListDefault.TextListDefLock.LockFalse
        Me.ListYesNoMC.TextListHeight = 114
        '
        'ListTypeMC
        '
        Me.ListTypeMC.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ListTypeMC.ListLoadType = ListLoadType.AccCategory
        Me.ListTypeMC.Location = New System.Drawing.Point(366, 127)
        Me.ListTypeMC.Name = "ListTypeMC"
        Me.ListTypeMC.Size = New System.Drawing.Size(161, 26)
        Me.ListTypeMC.TabIndex = 701
        Me.ListTypeMC.TextControl = ""
        Me.ListTypeMC.TextListDefLocke = KPListDefault.TextListDefLock.LockFalse
        Me.ListTypeMC.TextListHeight = 114
        '
        'txtNameMC
        '
        Me.txtNameMC.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtNameMC.Location = New System.Drawing.Point(366, 99)
        Me.txtNameMC.Name = "txtNameMC"
        Me.txtNameMC.Size = New System.Drawing.Size(143, 22)
        Me.txtNameMC.TabIndex = 700
        Me.txtNameMC.TextAlign = TextAlign.TextAlignLeft
        Me.txtNameMC.TextControl = ""
        Me.txtNameMC.TextDecimalLen = 2
        Me.txtNameMC.TextListLocked = TextListLocked.LockFalse
        Me.txtNameMC.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtNameMC.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtNameMC.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.txtNameMC.TextLoadType = TextLoadType.ProperCase
        Me.txtNameMC.TextLocked = TextLocked.LockFalse
        Me.txtNameMC.TextMaxLength = 0
        Me.txtNameMC.TextPasswordChar = Nothing
        '
        'txtMC
        '
        Me.txtMC.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtMC.Location = New System.Drawing.Point(276, 21)
        Me.txtMC.Name = "txtMC"
        Me.txtMC.Size = New System.Drawing.Size(23, 26)
        Me.txtMC.TabIndex = 6
        Me.txtMC.TextAlign = TextAlign.TextAlignLeft
        Me.txtMC.TextControl = "0"
        Me.txtMC.TextDecimalLen = 2
        Me.txtMC.TextListLocked = TextListLocked.LockFalse
        Me.txtMC.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtMC.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtMC.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.txtMC.TextLoadType = TextLoadType.NumbericOnly
        Me.txtMC.TextLocked = TextLocked.LockFalse
        Me.txtMC.TextMaxLength = 0
        Me.txtMC.TextPasswordChar = Nothing
        '
        'KpGridW3
        '
        Me.KpGridW3.BackColor = System.Drawing.Color.Transparent
        Me.KpGridW3.Location = New System.Drawing.Point(17, 53)
        Me.KpGridW3.Name = "KpGridW3"
        Me.KpGridW3.Size = New System.Drawing.Size(589, 378)
        Me.KpGridW3.TabIndex = 7
        '
        'TabContact
        '
        Me.TabContact.BackColor = System.Drawing.SystemColors.Control
        Me.TabContact.Controls.Add(Me.Button6)
        Me.TabContact.Controls.Add(Me.Label8)
        Me.TabContact.Controls.Add(Me.Button2)
        Me.TabContact.Controls.Add(Me.Label3)
        Me.TabContact.Controls.Add(Me.ListYesNoContact)
        Me.TabContact.Controls.Add(Me.ListTypeContact)
        Me.TabContact.Controls.Add(Me.txtNameContact)
        Me.TabContact.Controls.Add(Me.txtContact)
        Me.TabContact.Controls.Add(Me.KpGridW4)
        Me.TabContact.Location = New System.Drawing.Point(4, 22)
        Me.TabContact.Name = "TabContact"
        Me.TabContact.Size = New System.Drawing.Size(1129, 526)
        Me.TabContact.TabIndex = 3
        Me.TabContact.Text = "  Contact"
        '
        'Button6
        '
        Me.Button6.Location = New System.Drawing.Point(19, 439)
        Me.Button6.Name = "Button6"
        Me.Button6.Size = New System.Drawing.Size(93, 23)
        Me.Button6.TabIndex = 15170
        Me.Button6.Text = "<<= Back"
        Me.Button6.UseVisualStyleBackColor = True
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label8.Location = New System.Drawing.Point(320, 23)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(131, 16)
        Me.Label8.TabIndex = 15168
        Me.Label8.Text = "( Maximum 20 Lines )"
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(706, 437)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(93, 23)
        Me.Button2.TabIndex = 11
        Me.Button2.Text = "Next =>>"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(16, 23)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(189, 16)
        Me.Label3.TabIndex = 15109
        Me.Label3.Text = "No. Of  Contact Optional Fields"
        '
        'ListYesNoContact
        '
        Me.ListYesNoContact.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ListYesNoContact.ListLoadType = ListLoadType.AccCategory
        Me.ListYesNoContact.Location = New System.Drawing.Point(368, 151)
        Me.ListYesNoContact.Name = "ListYesNoContact"
        Me.ListYesNoContact.Size = New System.Drawing.Size(161, 26)
        Me.ListYesNoContact.TabIndex = 333
        Me.ListYesNoContact.TextControl = ""
        Me.ListYesNoContact.TextListDefLocke = KPListDefault.TextListDefLock.LockFalse
        Me.ListYesNoContact.TextListHeight = 114
        '
        'ListTypeContact
        '
        Me.ListTypeContact.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ListTypeContact.ListLoadType = ListLoadType.AccCategory
        Me.ListTypeContact.Location = New System.Drawing.Point(368, 119)
        Me.ListTypeContact.Name = "ListTypeContact"
        Me.ListTypeContact.Size = New System.Drawing.Size(161, 26)
        Me.ListTypeContact.TabIndex = 222
        Me.ListTypeContact.TextControl = ""
        Me.ListTypeContact.TextListDefLocke = KPListDefault.TextListDefLock.LockFalse
        Me.ListTypeContact.TextListHeight = 114
        '
        'txtNameContact
        '
        Me.txtNameContact.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtNameContact.Location = New System.Drawing.Point(368, 91)
        Me.txtNameContact.Name = "txtNameContact"
        Me.txtNameContact.Size = New System.Drawing.Size(143, 22)
        Me.txtNameContact.TabIndex = 111
        Me.txtNameContact.TextAlign = TextAlign.TextAlignLeft
        Me.txtNameContact.TextControl = ""
        Me.txtNameContact.TextDecimalLen = 2
        Me.txtNameContact.TextListLocked = TextListLocked.LockFalse
        Me.txtNameContact.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtNameContact.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtNameContact.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.txtNameContact.TextLoadType = TextLoadType.ProperCase
        Me.txtNameContact.TextLocked = TextLocked.LockFalse
        Me.txtNameContact.TextMaxLength = 0
        Me.txtNameContact.TextPasswordChar = Nothing
        '
        'txtContact
        '
        Me.txtContact.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtContact.Location = New System.Drawing.Point(278, 23)
        Me.txtContact.Name = "txtContact"
        Me.txtContact.Size = New System.Drawing.Size(23, 26)
        Me.txtContact.TabIndex = 9
        Me.txtContact.TextAlign = TextAlign.TextAlignLeft
        Me.txtContact.TextControl = "0"
        Me.txtContact.TextDecimalLen = 2
        Me.txtContact.TextListLocked = TextListLocked.LockFalse
        Me.txtContact.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtContact.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtContact.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.txtContact.TextLoadType = TextLoadType.NumbericOnly
        Me.txtContact.TextLocked = TextLocked.LockFalse
        Me.txtContact.TextMaxLength = 0
        Me.txtContact.TextPasswordChar = Nothing
        '
        'KpGridW4
        '
        Me.KpGridW4.BackColor = System.Drawing.Color.Transparent
        Me.KpGridW4.Location = New System.Drawing.Point(19, 55)
        Me.KpGridW4.Name = "KpGridW4"
        Me.KpGridW4.Size = New System.Drawing.Size(589, 378)
        Me.KpGridW4.TabIndex = 10
        '
        'cmdSave
        '
        Me.cmdSave.Location = New System.Drawing.Point(931, 584)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(93, 23)
        Me.cmdSave.TabIndex = 12
        Me.cmdSave.Text = "Save"
        Me.cmdSave.UseVisualStyleBackColor = True
        '
        'cmdQuit
        '
        Me.cmdQuit.Location = New System.Drawing.Point(1030, 582)
        Me.cmdQuit.Name = "cmdQuit"
        Me.cmdQuit.Size = New System.Drawing.Size(94, 25)
        Me.cmdQuit.TabIndex = 14
        Me.cmdQuit.Text = "Quit"
        Me.cmdQuit.UseVisualStyleBackColor = True
        '
        'ListDefault
        '
        Me.ListDefault.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ListDefault.FormattingEnabled = True
        Me.ListDefault.ItemHeight = 16
        Me.ListDefault.Location = New System.Drawing.Point(1112, 26)
        Me.ListDefault.Name = "ListDefault"
        Me.ListDefault.Size = New System.Drawing.Size(372, 596)
        Me.ListDefault.Sorted = True
        Me.ListDefault.TabIndex = 15298
        Me.ListDefault.Visible = False
        '
        'KpBackScreen1
        '
        Me.KpBackScreen1.BackColor = System.Drawing.Color.Silver
        Me.KpBackScreen1.Location = New System.Drawing.Point(0, 0)
        Me.KpBackScreen1.Name = "KpBackScreen1"
        Me.KpBackScreen1.Size = New System.Drawing.Size(1280, 658)
        Me.KpBackScreen1.TabIndex = 0
        Me.KpBackScreen1.TabStop = False
        '
        'frmConfigMaster
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1337, 757)
        Me.Controls.Add(Me.ListDefault)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.cmdQuit)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.KpBackScreen1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.KeyPreview = True
        Me.Name = "frmConfigMaster"
        Me.ShowInTaskbar = False
        Me.Text = "frmConfigMaster"
        Me.TabControl1.ResumeLayout(False)
        Me.TabAccount.ResumeLayout(False)
        Me.TabAccount.PerformLayout()
        Me.TabItem.ResumeLayout(False)
        Me.TabItem.PerformLayout()
        Me.TabMatCentre.ResumeLayout(False)
        Me.TabMatCentre.PerformLayout()
        Me.TabContact.ResumeLayout(False)
        Me.TabContact.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
End Class
