Partial Class frmStandardPrintDesign
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart2()
        Me.EnableTopCenter.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.EnableTopCenter.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.EnableTopCenter.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.EnableTopCenter.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.EnableTopCenter.TextLocked = CybeVia.TextLocked.LockFalse
        Me.EnableTopCenter.TextMaxLength = 0
        Me.EnableTopCenter.TextPasswordChar = Nothing
        '
        'Label85
        '
        Me.Label85.AutoSize = True
        Me.Label85.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label85.Location = New System.Drawing.Point(426, 11)
        Me.Label85.Name = "Label85"
        Me.Label85.Size = New System.Drawing.Size(180, 16)
        Me.Label85.TabIndex = 300022
        Me.Label85.Text = "Enable Top Invoice Heading"
        '
        'EnableTopLeft
        '
        Me.EnableTopLeft.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.EnableTopLeft.Location = New System.Drawing.Point(209, 11)
        Me.EnableTopLeft.Name = "EnableTopLeft"
        Me.EnableTopLeft.Size = New System.Drawing.Size(23, 26)
        Me.EnableTopLeft.TabIndex = 0
        Me.EnableTopLeft.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.EnableTopLeft.TextControl = "N"
        Me.EnableTopLeft.TextDecimalLen = 2
        Me.EnableTopLeft.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.EnableTopLeft.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.EnableTopLeft.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.EnableTopLeft.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.EnableTopLeft.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.EnableTopLeft.TextLocked = CybeVia.TextLocked.LockFalse
        Me.EnableTopLeft.TextMaxLength = 0
        Me.EnableTopLeft.TextPasswordChar = Nothing
        '
        'Label83
        '
        Me.Label83.AutoSize = True
        Me.Label83.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label83.Location = New System.Drawing.Point(15, 14)
        Me.Label83.Name = "Label83"
        Me.Label83.Size = New System.Drawing.Size(151, 16)
        Me.Label83.TabIndex = 300020
        Me.Label83.Text = "Enable Top Left Column"
        '
        'Button8
        '
        Me.Button8.Location = New System.Drawing.Point(1033, 521)
        Me.Button8.Name = "Button8"
        Me.Button8.Size = New System.Drawing.Size(93, 23)
        Me.Button8.TabIndex = 75
        Me.Button8.Text = "Next =>>"
        Me.Button8.UseVisualStyleBackColor = True
        '
        'TabControl2
        '
        Me.TabControl2.Controls.Add(Me.TabPage4)
        Me.TabControl2.Location = New System.Drawing.Point(727, 386)
        Me.TabControl2.Name = "TabControl2"
        Me.TabControl2.SelectedIndex = 0
        Me.TabControl2.Size = New System.Drawing.Size(399, 135)
        Me.TabControl2.TabIndex = 64
        Me.TabControl2.TabStop = False
        '
        'TabPage4
        '
        Me.TabPage4.Controls.Add(Me.Label73)
        Me.TabPage4.Controls.Add(Me.KpTextBox8)
        Me.TabPage4.Controls.Add(Me.KpTextBox1)
        Me.TabPage4.Controls.Add(Me.Label82)
        Me.TabPage4.Controls.Add(Me.Label80)
        Me.TabPage4.Controls.Add(Me.KpTextBox7)
        Me.TabPage4.Controls.Add(Me.Label78)
        Me.TabPage4.Controls.Add(Me.Label81)
        Me.TabPage4.Controls.Add(Me.Label77)
        Me.TabPage4.Controls.Add(Me.KpTextBox2)
        Me.TabPage4.Controls.Add(Me.Label76)
        Me.TabPage4.Controls.Add(Me.Label75)
        Me.TabPage4.Controls.Add(Me.KpTextBox6)
        Me.TabPage4.Controls.Add(Me.KpTextBox3)
        Me.TabPage4.Controls.Add(Me.KpTextBox5)
        Me.TabPage4.Controls.Add(Me.KpTextBox4)
        Me.TabPage4.Location = New System.Drawing.Point(4, 22)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage4.Size = New System.Drawing.Size(391, 109)
        Me.TabPage4.TabIndex = 0
        Me.TabPage4.Text = "PartyDetails"
        Me.TabPage4.UseVisualStyleBackColor = True
        '
        'Label73
        '
        Me.Label73.AutoSize = True
        Me.Label73.Enabled = False
        Me.Label73.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label73.Location = New System.Drawing.Point(6, 6)
        Me.Label73.Name = "Label73"
        Me.Label73.Size = New System.Drawing.Size(75, 16)
        Me.Label73.TabIndex = 300002
        Me.Label73.Text = "Blank Field"
        '
        'KpTextBox8
        '
        Me.KpTextBox8.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.KpTextBox8.Location = New System.Drawing.Point(334, 80)
        Me.KpTextBox8.Name = "KpTextBox8"
        Me.KpTextBox8.Size = New System.Drawing.Size(23, 23)
        Me.KpTextBox8.TabIndex = 74
        Me.KpTextBox8.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.KpTextBox8.TextControl = "N"
        Me.KpTextBox8.TextDecimalLen = 2
        Me.KpTextBox8.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.KpTextBox8.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.KpTextBox8.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.KpTextBox8.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.KpTextBox8.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.KpTextBox8.TextLocked = CybeVia.TextLocked.LockFalse
        Me.KpTextBox8.TextMaxLength = 0
        Me.KpTextBox8.TextPasswordChar = Nothing
        '
        'KpTextBox1
        '
        Me.KpTextBox1.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.KpTextBox1.Location = New System.Drawing.Point(146, 3)
        Me.KpTextBox1.Name = "KpTextBox1"
        Me.KpTextBox1.Size = New System.Drawing.Size(23, 23)
        Me.KpTextBox1.TabIndex = 67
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
        Me.KpTextBox1.Visible = False
        '
        'Label82
        '
        Me.Label82.AutoSize = True
        Me.Label82.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label82.Location = New System.Drawing.Point(188, 83)
        Me.Label82.Name = "Label82"
        Me.Label82.Size = New System.Drawing.Size(62, 16)
        Me.Label82.TabIndex = 300016
        Me.Label82.Text = "Saleman"
        '
        'Label80
        '
        Me.Label80.AutoSize = True
        Me.Label80.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label80.Location = New System.Drawing.Point(8, 29)
        Me.Label80.Name = "Label80"
        Me.Label80.Size = New System.Drawing.Size(85, 16)
        Me.Label80.TabIndex = 300007
        Me.Label80.Text = "Pan Card No"
        '
        'KpTextBox7
        '
        Me.KpTextBox7.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.KpTextBox7.Location = New System.Drawing.Point(334, 56)
        Me.KpTextBox7.Name = "KpTextBox7"
        Me.KpTextBox7.Size = New System.Drawing.Size(23, 23)
        Me.KpTextBox7.TabIndex = 73
        Me.KpTextBox7.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.KpTextBox7.TextControl = "N"
        Me.KpTextBox7.TextDecimalLen = 2
        Me.KpTextBox7.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.KpTextBox7.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.KpTextBox7.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.KpTextBox7.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.KpTextBox7.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.KpTextBox7.TextLocked = CybeVia.TextLocked.LockFalse
        Me.KpTextBox7.TextMaxLength = 0
        Me.KpTextBox7.TextPasswordChar = Nothing
        '
        'Label78
        '
        Me.Label78.AutoSize = True
        Me.Label78.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label78.Location = New System.Drawing.Point(8, 56)
        Me.Label78.Name = "Label78"
        Me.Label78.Size = New System.Drawing.Size(94, 16)
        Me.Label78.TabIndex = 300008
        Me.Label78.Text = "Party Aadhaar"
        '
        'Label81
        '
        Me.Label81.AutoSize = True
        Me.Label81.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label81.Location = New System.Drawing.Point(186, 56)
        Me.Label81.Name = "Label81"
        Me.Label81.Size = New System.Drawing.Size(104, 16)
        Me.Label81.TabIndex = 300014
        Me.Label81.Text = "Party Mobile No"
        '
        'Label77
        '
        Me.Label77.AutoSize = True
        Me.Label77.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label77.Location = New System.Drawing.Point(8, 83)
        Me.Label77.Name = "Label77"
        Me.Label77.Size = New System.Drawing.Size(102, 16)
        Me.Label77.TabIndex = 300009
        Me.Label77.Text = "Party State / Pin"
        '
        'KpTextBox2
        '
        Me.KpTextBox2.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.KpTextBox2.Location = New System.Drawing.Point(334, 29)
        Me.KpTextBox2.Name = "KpTextBox2"
        Me.KpTextBox2.Size = New System.Drawing.Size(23, 23)
        Me.KpTextBox2.TabIndex = 72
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
        '
        'Label76
        '
        Me.Label76.AutoSize = True
        Me.Label76.Enabled = False
        Me.Label76.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label76.Location = New System.Drawing.Point(186, 6)
        Me.Label76.Name = "Label76"
        Me.Label76.Size = New System.Drawing.Size(75, 16)
        Me.Label76.TabIndex = 300010
        Me.Label76.Text = "Blank Field"
        '
        'Label75
        '
        Me.Label75.AutoSize = True
        Me.Label75.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label75.Location = New System.Drawing.Point(186, 29)
        Me.Label75.Name = "Label75"
        Me.Label75.Size = New System.Drawing.Size(76, 16)
        Me.Label75.TabIndex = 300012
        Me.Label75.Text = "Party Email"
        '
        'KpTextBox6
        '
        Me.KpTextBox6.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.KpTextBox6.Location = New System.Drawing.Point(334, 3)
        Me.KpTextBox6.Name = "KpTextBox6"
        Me.KpTextBox6.Size = New System.Drawing.Size(23, 23)
        Me.KpTextBox6.TabIndex = 71
        Me.KpTextBox6.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.KpTextBox6.TextControl = "N"
        Me.KpTextBox6.TextDecimalLen = 2
        Me.KpTextBox6.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.KpTextBox6.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.KpTextBox6.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.KpTextBox6.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.KpTextBox6.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.KpTextBox6.TextLocked = CybeVia.TextLocked.LockFalse
        Me.KpTextBox6.TextMaxLength = 0
        Me.KpTextBox6.TextPasswordChar = Nothing
        Me.KpTextBox6.Visible = False
        '
        'KpTextBox3
        '
        Me.KpTextBox3.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.KpTextBox3.Location = New System.Drawing.Point(146, 29)
        Me.KpTextBox3.Name = "KpTextBox3"
        Me.KpTextBox3.Size = New System.Drawing.Size(23, 23)
        Me.KpTextBox3.TabIndex = 68
        Me.KpTextBox3.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.KpTextBox3.TextControl = "N"
        Me.KpTextBox3.TextDecimalLen = 2
        Me.KpTextBox3.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.KpTextBox3.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.KpTextBox3.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.KpTextBox3.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.KpTextBox3.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.KpTextBox3.TextLocked = CybeVia.TextLocked.LockFalse
        Me.KpTextBox3.TextMaxLength = 0
        Me.KpTextBox3.TextPasswordChar = Nothing
        '
        'KpTextBox5
        '
        Me.KpTextBox5.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.KpTextBox5.Location = New System.Drawing.Point(146, 83)
        Me.KpTextBox5.Name = "KpTextBox5"
        Me.KpTextBox5.Size = New System.Drawing.Size(23, 23)
        Me.KpTextBox5.TabIndex = 70
        Me.KpTextBox5.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.KpTextBox5.TextControl = "N"
        Me.KpTextBox5.TextDecimalLen = 2
        Me.KpTextBox5.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.KpTextBox5.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.KpTextBox5.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.KpTextBox5.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.KpTextBox5.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.KpTextBox5.TextLocked = CybeVia.TextLocked.LockFalse
        Me.KpTextBox5.TextMaxLength = 0
        Me.KpTextBox5.TextPasswordChar = Nothing
        '
        'KpTextBox4
        '
        Me.KpTextBox4.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.KpTextBox4.Location = New System.Drawing.Point(146, 56)
        Me.KpTextBox4.Name = "KpTextBox4"
        Me.KpTextBox4.Size = New System.Drawing.Size(23, 23)
        Me.KpTextBox4.TabIndex = 69
        Me.KpTextBox4.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.KpTextBox4.TextControl = "N"
        Me.KpTextBox4.TextDecimalLen = 2
        Me.KpTextBox4.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.KpTextBox4.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.KpTextBox4.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.KpTextBox4.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.KpTextBox4.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.KpTextBox4.TextLocked = CybeVia.TextLocked.LockFalse
        Me.KpTextBox4.TextMaxLength = 0
        Me.KpTextBox4.TextPasswordChar = Nothing
        '
        'txtOuterBox
        '
        Me.txtOuterBox.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtOuterBox.Location = New System.Drawing.Point(383, 502)
        Me.txtOuterBox.Name = "txtOuterBox"
        Me.txtOuterBox.Size = New System.Drawing.Size(23, 23)
        Me.txtOuterBox.TabIndex = 57
        Me.txtOuterBox.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtOuterBox.TextControl = "N"
        Me.txtOuterBox.TextDecimalLen = 2
        Me.txtOuterBox.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtOuterBox.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtOuterBox.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtOuterBox.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtOuterBox.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtOuterBox.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtOuterBox.TextMaxLength = 0
        Me.txtOuterBox.TextPasswordChar = Nothing
        '
        'Label72
        '
        Me.Label72.AutoSize = True
        Me.Label72.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label72.Location = New System.Drawing.Point(237, 505)
        Me.Label72.Name = "Label72"
        Me.Label72.Size = New System.Drawing.Size(95, 16)
        Me.Label72.TabIndex = 15327
        Me.Label72.Text = "Print Outer Box"
        '
        'Label105
        '
        Me.Label105.AutoSize = True
        Me.Label105.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label105.Location = New System.Drawing.Point(15, 197)
        Me.Label105.Name = "Label105"
        Me.Label105.Size = New System.Drawing.Size(106, 16)
        Me.Label105.TabIndex = 15277
        Me.Label105.Text = "Company Name"
        '
        'txtCompanyDes2
        '
        Me.txtCompanyDes2.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtCompanyDes2.Location = New System.Drawing.Point(169, 338)
        Me.txtCompanyDes2.Name = "txtCompanyDes2"
        Me.txtCompanyDes2.Size = New System.Drawing.Size(804, 24)
        Me.txtCompanyDes2.TabIndex = 43
        Me.txtCompanyDes2.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtCompanyDes2.TextControl = ""
        Me.txtCompanyDes2.TextDecimalLen = 2
        Me.txtCompanyDes2.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtCompanyDes2.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtCompanyDes2.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtCompanyDes2.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtCompanyDes2.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtCompanyDes2.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtCompanyDes2.TextMaxLength = 0
        Me.txtCompanyDes2.TextPasswordChar = Nothing
        Me.txtCompanyDes2.Visible = False
        '
        'txtCompanyDes1
        '
        Me.txtCompanyDes1.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtCompanyDes1.Location = New System.Drawing.Point(169, 314)
        Me.txtCompanyDes1.Name = "txtCompanyDes1"
        Me.txtCompanyDes1.Size = New System.Drawing.Size(804, 24)
        Me.txtCompanyDes1.TabIndex = 40
        Me.txtCompanyDes1.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtCompanyDes1.TextControl = ""
        Me.txtCompanyDes1.TextDecimalLen = 2
        Me.txtCompanyDes1.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtCompanyDes1.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtCompanyDes1.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtCompanyDes1.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtCompanyDes1.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtCompanyDes1.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtCompanyDes1.TextMaxLength = 0
        Me.txtCompanyDes1.TextPasswordChar = Nothing
        Me.txtCompanyDes1.Visible = False
        '
        'txtCompanyName
        '
        Me.txtCompanyName.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtCompanyName.Location = New System.Drawing.Point(146, 194)
        Me.txtCompanyName.Name = "txtCompanyName"
        Me.txtCompanyName.Size = New System.Drawing.Size(827, 24)
        Me.txtCompanyName.TabIndex = 21
        Me.txtCompanyName.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtCompanyName.TextControl = ""
        Me.txtCompanyName.TextDecimalLen = 2
        Me.txtCompanyName.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtCompanyName.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtCompanyName.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtCompanyName.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtCompanyName.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtCompanyName.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtCompanyName.TextMaxLength = 0
        Me.txtCompanyName.TextPasswordChar = Nothing
        '
        'txtAdd2
        '
        Me.txtAdd2.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtAdd2.Location = New System.Drawing.Point(169, 242)
        Me.txtAdd2.Name = "txtAdd2"
        Me.txtAdd2.Size = New System.Drawing.Size(804, 24)
        Me.txtAdd2.TabIndex = 27
        Me.txtAdd2.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtAdd2.TextControl = ""
        Me.txtAdd2.TextDecimalLen = 2
        Me.txtAdd2.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtAdd2.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtAdd2.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtAdd2.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtAdd2.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtAdd2.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtAdd2.TextMaxLength = 0
        Me.txtAdd2.TextPasswordChar = Nothing
        Me.txtAdd2.Visible = False
        '
        'txtAdd1
        '
        Me.txtAdd1.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtAdd1.Location = New System.Drawing.Point(169, 218)
        Me.txtAdd1.Name = "txtAdd1"
        Me.txtAdd1.Size = New System.Drawing.Size(804, 24)
        Me.txtAdd1.TabIndex = 24
        Me.txtAdd1.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtAdd1.TextControl = ""
        Me.txtAdd1.TextDecimalLen = 2
        Me.txtAdd1.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtAdd1.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtAdd1.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtAdd1.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtAdd1.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtAdd1.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtAdd1.TextMaxLength = 0
        Me.txtAdd1.TextPasswordChar = Nothing
        Me.txtAdd1.Visible = False
        '
        'txtMobile
        '
        Me.txtMobile.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtMobile.Location = New System.Drawing.Point(169, 266)
        Me.txtMobile.Name = "txtMobile"
        Me.txtMobile.Size = New System.Drawing.Size(804, 24)
        Me.txtMobile.TabIndex = 34
        Me.txtMobile.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtMobile.TextControl = ""
        Me.txtMobile.TextDecimalLen = 2
        Me.txtMobile.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtMobile.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtMobile.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtMobile.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtMobile.TextLoadType = CybeVia.TextLoadType.NormalCase
        Me.txtMobile.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtMobile.TextMaxLength = 0
        Me.txtMobile.TextPasswordChar = Nothing
        Me.txtMobile.Visible = False
        '
        'txtStaturaryDetails
        '
        Me.txtStaturaryDetails.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtStaturaryDetails.Location = New System.Drawing.Point(169, 290)
        Me.txtStaturaryDetails.Name = "txtStaturaryDetails"
        Me.txtStaturaryDetails.Size = New System.Drawing.Size(804, 24)
        Me.txtStaturaryDetails.TabIndex = 37
        Me.txtStaturaryDetails.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtStaturaryDetails.TextControl = ""
        Me.txtStaturaryDetails.TextDecimalLen = 2
        Me.txtStaturaryDetails.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtStaturaryDetails.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtStaturaryDetails.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtStaturaryDetails.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtStaturaryDetails.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtStaturaryDetails.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtStaturaryDetails.TextMaxLength = 0
        Me.txtStaturaryDetails.TextPasswordChar = Nothing
        Me.txtStaturaryDetails.Visible = False
        '
        'txtTopLeftCaption
        '
        Me.txtTopLeftCaption.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtTopLeftCaption.Location = New System.Drawing.Point(86, 54)
        Me.txtTopLeftCaption.Name = "txtTopLeftCaption"
        Me.txtTopLeftCaption.Size = New System.Drawing.Size(327, 24)
        Me.txtTopLeftCaption.TabIndex = 1
        Me.txtTopLeftCaption.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtTopLeftCaption.TextControl = ""
        Me.txtTopLeftCaption.TextDecimalLen = 2
        Me.txtTopLeftCaption.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtTopLeftCaption.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtTopLeftCaption.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtTopLeftCaption.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtTopLeftCaption.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtTopLeftCaption.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtTopLeftCaption.TextMaxLength = 40
        Me.txtTopLeftCaption.TextPasswordChar = Nothing
        '
        'txtFixedTax
        '
        Me.txtFixedTax.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtFixedTax.Location = New System.Drawing.Point(567, 54)
        Me.txtFixedTax.Name = "txtFixedTax"
        Me.txtFixedTax.Size = New System.Drawing.Size(157, 23)
        Me.txtFixedTax.TabIndex = 4
        Me.txtFixedTax.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtFixedTax.TextControl = ""
        Me.txtFixedTax.TextDecimalLen = 2
        Me.txtFixedTax.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtFixedTax.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtFixedTax.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtFixedTax.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtFixedTax.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtFixedTax.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtFixedTax.TextMaxLength = 0
        Me.txtFixedTax.TextPasswordChar = Nothing
        Me.txtFixedTax.Visible = False
        '
        'txtInvcopytype
        '
        Me.txtInvcopytype.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtInvcopytype.Location = New System.Drawing.Point(893, 51)
        Me.txtInvcopytype.Name = "txtInvcopytype"
        Me.txtInvcopytype.Size = New System.Drawing.Size(23, 26)
        Me.txtInvcopytype.TabIndex = 6
        Me.txtInvcopytype.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtInvcopytype.TextControl = "N"
        Me.txtInvcopytype.TextDecimalLen = 2
        Me.txtInvcopytype.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtInvcopytype.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtInvcopytype.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtInvcopytype.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtInvcopytype.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtInvcopytype.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtInvcopytype.TextMaxLength = 0
        Me.txtInvcopytype.TextPasswordChar = Nothing
        '
        'cmdCopyType
        '
        Me.cmdCopyType.Location = New System.Drawing.Point(919, 49)
        Me.cmdCopyType.Name = "cmdCopyType"
        Me.cmdCopyType.Size = New System.Drawing.Size(70, 25)
        Me.cmdCopyType.TabIndex = 7
        Me.cmdCopyType.Text = "Config"
        Me.cmdCopyType.UseVisualStyleBackColor = True
        Me.cmdCopyType.Visible = False
        '
        'cmdFontStyle1
        '
        Me.cmdFontStyle1.Location = New System.Drawing.Point(1012, 50)
        Me.cmdFontStyle1.Name = "cmdFontStyle1"
        Me.cmdFontStyle1.Size = New System.Drawing.Size(70, 25)
        Me.cmdFontStyle1.TabIndex = 8
        Me.cmdFontStyle1.Text = "Font Style"
        Me.cmdFontStyle1.UseVisualStyleBackColor = True
        '
        'txtTopLogoLeft
        '
        Me.txtTopLogoLeft.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtTopLogoLeft.Location = New System.Drawing.Point(203, 99)
        Me.txtTopLogoLeft.Name = "txtTopLogoLeft"
        Me.txtTopLogoLeft.Size = New System.Drawing.Size(23, 26)
        Me.txtTopLogoLeft.TabIndex = 9
        Me.txtTopLogoLeft.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtTopLogoLeft.TextControl = "N"
        Me.txtTopLogoLeft.TextDecimalLen = 2
        Me.txtTopLogoLeft.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtTopLogoLeft.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtTopLogoLeft.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtTopLogoLeft.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtTopLogoLeft.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtTopLogoLeft.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtTopLogoLeft.TextMaxLength = 0
        Me.txtTopLogoLeft.TextPasswordChar = Nothing
        '
        'txtLogoPath1
        '
        Me.txtLogoPath1.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtLogoPath1.Location = New System.Drawing.Point(239, 100)
        Me.txtLogoPath1.Name = "txtLogoPath1"
        Me.txtLogoPath1.Size = New System.Drawing.Size(451, 24)
        Me.txtLogoPath1.TabIndex = 10
        Me.txtLogoPath1.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtLogoPath1.TextControl = ""
        Me.txtLogoPath1.TextDecimalLen = 2
        Me.txtLogoPath1.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtLogoPath1.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtLogoPath1.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtLogoPath1.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtLogoPath1.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtLogoPath1.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtLogoPath1.TextMaxLength = 0
        Me.txtLogoPath1.TextPasswordChar = Nothing
        Me.txtLogoPath1.Visible = False
        '
        'cmdLogoBrowse1
        '
        Me.cmdLogoBrowse1.Location = New System.Drawing.Point(699, 98)
        Me.cmdLogoBrowse1.Name = "cmdLogoBrowse1"
        Me.cmdLogoBrowse1.Size = New System.Drawing.Size(69, 23)
        Me.cmdLogoBrowse1.TabIndex = 11
        Me.cmdLogoBrowse1.Text = "Logo Path"
        Me.cmdLogoBrowse1.UseVisualStyleBackColor = True
        Me.cmdLogoBrowse1.Visible = False
        '
        'txtHeightLogo1
        '
        Me.txtHeightLogo1.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtHeightLogo1.Location = New System.Drawing.Point(829, 98)
        Me.txtHeightLogo1.Name = "txtHeightLogo1"
        Me.txtHeightLogo1.Size = New System.Drawing.Size(61, 24)
        Me.txtHeightLogo1.TabIndex = 12
        Me.txtHeightLogo1.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtHeightLogo1.TextControl = "0.00"
        Me.txtHeightLogo1.TextDecimalLen = 2
        Me.txtHeightLogo1.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtHeightLogo1.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtHeightLogo1.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtHeightLogo1.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtHeightLogo1.TextLoadType = CybeVia.TextLoadType.NumbericDeci
        Me.txtHeightLogo1.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtHeightLogo1.TextMaxLength = 0
        Me.txtHeightLogo1.TextPasswordChar = Nothing
        Me.txtHeightLogo1.Visible = False
        '
        'txtWidthLogo1
        '
        Me.txtWidthLogo1.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtWidthLogo1.Location = New System.Drawing.Point(972, 97)
        Me.txtWidthLogo1.Name = "txtWidthLogo1"
        Me.txtWidthLogo1.Size = New System.Drawing.Size(61, 24)
        Me.txtWidthLogo1.TabIndex = 13
        Me.txtWidthLogo1.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtWidthLogo1.TextControl = "0.00"
        Me.txtWidthLogo1.TextDecimalLen = 2
        Me.txtWidthLogo1.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtWidthLogo1.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtWidthLogo1.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtWidthLogo1.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtWidthLogo1.TextLoadType = CybeVia.TextLoadType.NumbericDeci
        Me.txtWidthLogo1.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtWidthLogo1.TextMaxLength = 0
        Me.txtWidthLogo1.TextPasswordChar = Nothing
        Me.txtWidthLogo1.Visible = False
        '
        'txtTopRightLogo
        '
        Me.txtTopRightLogo.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtTopRightLogo.Location = New System.Drawing.Point(203, 125)
        Me.txtTopRightLogo.Name = "txtTopRightLogo"
        Me.txtTopRightLogo.Size = New System.Drawing.Size(24, 26)
        Me.txtTopRightLogo.TabIndex = 14
        Me.txtTopRightLogo.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtTopRightLogo.TextControl = "N"
        Me.txtTopRightLogo.TextDecimalLen = 2
        Me.txtTopRightLogo.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtTopRightLogo.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtTopRightLogo.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtTopRightLogo.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtTopRightLogo.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtTopRightLogo.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtTopRightLogo.TextMaxLength = 0
        Me.txtTopRightLogo.TextPasswordChar = Nothing
        '
        'txtLogoPath2
        '
        Me.txtLogoPath2.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtLogoPath2.Location = New System.Drawing.Point(239, 124)
        Me.txtLogoPath2.Name = "txtLogoPath2"
        Me.txtLogoPath2.Size = New System.Drawing.Size(451, 24)
        Me.txtLogoPath2.TabIndex = 15
        Me.txtLogoPath2.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtLogoPath2.TextControl = ""
        Me.txtLogoPath2.TextDecimalLen = 2
        Me.txtLogoPath2.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtLogoPath2.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtLogoPath2.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtLogoPath2.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtLogoPath2.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtLogoPath2.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtLogoPath2.TextMaxLength = 0
        Me.txtLogoPath2.TextPasswordChar = Nothing
        Me.txtLogoPath2.Visible = False
        '
        'cmdLogoBrowse2
        '
        Me.cmdLogoBrowse2.Location = New System.Drawing.Point(700, 125)
        Me.cmdLogoBrowse2.Name = "cmdLogoBrowse2"
        Me.cmdLogoBrowse2.Size = New System.Drawing.Size(69, 23)
        Me.cmdLogoBrowse2.TabIndex = 16
        Me.cmdLogoBrowse2.Text = "Logo Path"
        Me.cmdLogoBrowse2.UseVisualStyleBackColor = True
        Me.cmdLogoBrowse2.Visible = False
        '
        'txtHeightLogo2
        '
        Me.txtHeightLogo2.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtHeightLogo2.Location = New System.Drawing.Point(829, 124)
        Me.txtHeightLogo2.Name = "txtHeightLogo2"
        Me.txtHeightLogo2.Size = New System.Drawing.Size(61, 24)
        Me.txtHeightLogo2.TabIndex = 17
        Me.txtHeightLogo2.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtHeightLogo2.TextControl = "0.00"
        Me.txtHeightLogo2.TextDecimalLen = 2
        Me.txtHeightLogo2.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtHeightLogo2.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtHeightLogo2.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtHeightLogo2.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtHeightLogo2.TextLoadType = CybeVia.TextLoadType.NumbericDeci
        Me.txtHeightLogo2.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtHeightLogo2.TextMaxLength = 0
        Me.txtHeightLogo2.TextPasswordChar = Nothing
        Me.txtHeightLogo2.Visible = False
        '
        'txtWidthLogo2
        '
        Me.txtWidthLogo2.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtWidthLogo2.Location = New System.Drawing.Point(972, 123)
        Me.txtWidthLogo2.Name = "txtWidthLogo2"
        Me.txtWidthLogo2.Size = New System.Drawing.Size(61, 24)
        Me.txtWidthLogo2.TabIndex = 18
        Me.txtWidthLogo2.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtWidthLogo2.TextControl = "0.00"
        Me.txtWidthLogo2.TextDecimalLen = 2
        Me.txtWidthLogo2.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtWidthLogo2.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtWidthLogo2.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtWidthLogo2.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtWidthLogo2.TextLoadType = CybeVia.TextLoadType.NumbericDeci
        Me.txtWidthLogo2.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtWidthLogo2.TextMaxLength = 0
        Me.txtWidthLogo2.TextPasswordChar = Nothing
        Me.txtWidthLogo2.Visible = False
        '
        'txtPrePrinted
        '
        Me.txtPrePrinted.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtPrePrinted.Location = New System.Drawing.Point(203, 151)
        Me.txtPrePrinted.Name = "txtPrePrinted"
        Me.txtPrePrinted.Size = New System.Drawing.Size(23, 26)
        Me.txtPrePrinted.TabIndex = 19
        Me.txtPrePrinted.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtPrePrinted.TextControl = "N"
        Me.txtPrePrinted.TextDecimalLen = 2
        Me.txtPrePrinted.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtPrePrinted.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtPrePrinted.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtPrePrinted.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtPrePrinted.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtPrePrinted.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtPrePrinted.TextMaxLength = 0
        Me.txtPrePrinted.TextPasswordChar = Nothing
        '
        'txtNoLineSkip
        '
        Me.txtNoLineSkip.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtNoLineSkip.Location = New System.Drawing.Point(373, 151)
        Me.txtNoLineSkip.Name = "txtNoLineSkip"
        Me.txtNoLineSkip.Size = New System.Drawing.Size(40, 24)
        Me.txtNoLineSkip.TabIndex = 20
        Me.txtNoLineSkip.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtNoLineSkip.TextControl = "0"
        Me.txtNoLineSkip.TextDecimalLen = 2
        Me.txtNoLineSkip.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtNoLineSkip.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtNoLineSkip.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtNoLineSkip.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtNoLineSkip.TextLoadType = CybeVia.TextLoadType.NumbericOnly
        Me.txtNoLineSkip.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtNoLineSkip.TextMaxLength = 0
        Me.txtNoLineSkip.TextPasswordChar = Nothing
        '
        'cmdFontStyle2
        '
        Me.cmdFontStyle2.Location = New System.Drawing.Point(990, 193)
        Me.cmdFontStyle2.Name = "cmdFontStyle2"
        Me.cmdFontStyle2.Size = New System.Drawing.Size(74, 23)
        Me.cmdFontStyle2.TabIndex = 22
        Me.cmdFontStyle2.Text = "Font Style"
        Me.cmdFontStyle2.UseVisualStyleBackColor = True
        '
        'cmdFontStyle4
        '
        Me.cmdFontStyle4.Location = New System.Drawing.Point(990, 241)
        Me.cmdFontStyle4.Name = "cmdFontStyle4"
        Me.cmdFontStyle4.Size = New System.Drawing.Size(74, 23)
        Me.cmdFontStyle4.TabIndex = 28
        Me.cmdFontStyle4.Text = "Font Style"
        Me.cmdFontStyle4.UseVisualStyleBackColor = True
        '
        'cmdFontStyle5
        '
        Me.cmdFontStyle5.Location = New System.Drawing.Point(990, 265)
        Me.cmdFontStyle5.Name = "cmdFontStyle5"
        Me.cmdFontStyle5.Size = New System.Drawing.Size(74, 23)
        Me.cmdFontStyle5.TabIndex = 35
        Me.cmdFontStyle5.Text = "Font Style"
        Me.cmdFontStyle5.UseVisualStyleBackColor = True
        '
        'cmdFontStyle6
        '
        Me.cmdFontStyle6.Location = New System.Drawing.Point(990, 289)
        Me.cmdFontStyle6.Name = "cmdFontStyle6"
        Me.cmdFontStyle6.Size = New System.Drawing.Size(74, 23)
        Me.cmdFontStyle6.TabIndex = 38
        Me.cmdFontStyle6.Text = "Font Style"
        Me.cmdFontStyle6.UseVisualStyleBackColor = True
        '
        'cmdFontStyle7
        '
        Me.cmdFontStyle7.Location = New System.Drawing.Point(990, 313)
        Me.cmdFontStyle7.Name = "cmdFontStyle7"
        Me.cmdFontStyle7.Size = New System.Drawing.Size(74, 23)
        Me.cmdFontStyle7.TabIndex = 41
        Me.cmdFontStyle7.Text = "Font Style"
        Me.cmdFontStyle7.UseVisualStyleBackColor = True
        '
        'cmdFontStyle8
        '
        Me.cmdFontStyle8.Location = New System.Drawing.Point(990, 337)
        Me.cmdFontStyle8.Name = "cmdFontStyle8"
        Me.cmdFontStyle8.Size = New System.Drawing.Size(74, 23)
        Me.cmdFontStyle8.TabIndex = 44
        Me.cmdFontStyle8.Text = "Font Style"
        Me.cmdFontStyle8.UseVisualStyleBackColor = True
        '
        'txtSeparateBilling
        '
        Me.txtSeparateBilling.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtSeparateBilling.Location = New System.Drawing.Point(203, 383)
        Me.txtSeparateBilling.Name = "txtSeparateBilling"
        Me.txtSeparateBilling.Size = New System.Drawing.Size(23, 23)
        Me.txtSeparateBilling.TabIndex = 45
        Me.txtSeparateBilling.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtSeparateBilling.TextControl = "N"
        Me.txtSeparateBilling.TextDecimalLen = 2
        Me.txtSeparateBilling.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtSeparateBilling.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtSeparateBilling.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtSeparateBilling.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtSeparateBilling.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtSeparateBilling.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtSeparateBilling.TextMaxLength = 0
        Me.txtSeparateBilling.TextPasswordChar = Nothing
        '
        'txtOrderNumber
        '
        Me.txtOrderNumber.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtOrderNumber.Location = New System.Drawing.Point(383, 406)
        Me.txtOrderNumber.Name = "txtOrderNumber"
        Me.txtOrderNumber.Size = New System.Drawing.Size(23, 23)
        Me.txtOrderNumber.TabIndex = 53
        Me.txtOrderNumber.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtOrderNumber.TextControl = "N"
        Me.txtOrderNumber.TextDecimalLen = 2
        Me.txtOrderNumber.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtOrderNumber.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtOrderNumber.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtOrderNumber.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtOrderNumber.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtOrderNumber.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtOrderNumber.TextMaxLength = 0
        Me.txtOrderNumber.TextPasswordChar = Nothing
        '
        'txtTransport
        '
        Me.txtTransport.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtTransport.Location = New System.Drawing.Point(203, 406)
        Me.txtTransport.Name = "txtTransport"
        Me.txtTransport.Size = New System.Drawing.Size(23, 23)
        Me.txtTransport.TabIndex = 46
        Me.txtTransport.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtTransport.TextControl = "N"
        Me.txtTransport.TextDecimalLen = 2
        Me.txtTransport.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtTransport.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtTransport.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtTransport.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtTransport.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtTransport.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtTransport.TextMaxLength = 0
        Me.txtTransport.TextPasswordChar = Nothing
        '
        'txtPrintQuation
        '
        Me.txtPrintQuation.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtPrintQuation.Location = New System.Drawing.Point(383, 429)
        Me.txtPrintQuation.Name = "txtPrintQuation"
        Me.txtPrintQuation.Size = New System.Drawing.Size(23, 23)
        Me.txtPrintQuation.TabIndex = 54
        Me.txtPrintQuation.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtPrintQuation.TextControl = "N"
        Me.txtPrintQuation.TextDecimalLen = 2
        Me.txtPrintQuation.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtPrintQuation.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtPrintQuation.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtPrintQuation.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtPrintQuation.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtPrintQuation.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtPrintQuation.TextMaxLength = 0
        Me.txtPrintQuation.TextPasswordChar = Nothing
        '
        'txtOptionalFields
        '
        Me.txtOptionalFields.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtOptionalFields.Location = New System.Drawing.Point(203, 429)
        Me.txtOptionalFields.Name = "txtOptionalFields"
        Me.txtOptionalFields.Size = New System.Drawing.Size(23, 23)
        Me.txtOptionalFields.TabIndex = 47
        Me.txtOptionalFields.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtOptionalFields.TextControl = "N"
        Me.txtOptionalFields.TextDecimalLen = 2
        Me.txtOptionalFields.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtOptionalFields.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtOptionalFields.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtOptionalFields.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtOptionalFields.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtOptionalFields.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtOptionalFields.TextMaxLength = 0
        Me.txtOptionalFields.TextPasswordChar = Nothing
        '
        'txtPageNumber
        '
        Me.txtPageNumber.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtPageNumber.Location = New System.Drawing.Point(383, 453)
        Me.txtPageNumber.Name = "txtPageNumber"
        Me.txtPageNumber.Size = New System.Drawing.Size(23, 23)
        Me.txtPageNumber.TabIndex = 55
        Me.txtPageNumber.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtPageNumber.TextControl = "N"
        Me.txtPageNumber.TextDecimalLen = 2
        Me.txtPageNumber.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtPageNumber.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtPageNumber.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtPageNumber.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtPageNumber.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtPageNumber.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtPageNumber.TextMaxLength = 0
        Me.txtPageNumber.TextPasswordChar = Nothing
        '
        'txtInvCreationTime
        '
        Me.txtInvCreationTime.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtInvCreationTime.Location = New System.Drawing.Point(203, 453)
        Me.txtInvCreationTime.Name = "txtInvCreationTime"
        Me.txtInvCreationTime.Size = New System.Drawing.Size(23, 23)
        Me.txtInvCreationTime.TabIndex = 48
        Me.txtInvCreationTime.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtInvCreationTime.TextControl = "N"
        Me.txtInvCreationTime.TextDecimalLen = 2
        Me.txtInvCreationTime.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtInvCreationTime.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtInvCreationTime.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtInvCreationTime.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtInvCreationTime.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtInvCreationTime.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtInvCreationTime.TextMaxLength = 0
        Me.txtInvCreationTime.TextPasswordChar = Nothing
        '
        'txtCurrPartyBalance
        '
        Me.txtCurrPartyBalance.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtCurrPartyBalance.Location = New System.Drawing.Point(383, 477)
        Me.txtCurrPartyBalance.Name = "txtCurrPartyBalance"
        Me.txtCurrPartyBalance.Size = New System.Drawing.Size(23, 23)
        Me.txtCurrPartyBalance.TabIndex = 56
        Me.txtCurrPartyBalance.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtCurrPartyBalance.TextControl = "N"
        Me.txtCurrPartyBalance.TextDecimalLen = 2
        Me.txtCurrPartyBalance.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtCurrPartyBalance.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtCurrPartyBalance.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtCurrPartyBalance.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtCurrPartyBalance.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtCurrPartyBalance.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtCurrPartyBalance.TextMaxLength = 0
        Me.txtCurrPartyBalance.TextPasswordChar = Nothing
        '
        'txtPrintNarration
        '
        Me.txtPrintNarration.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtPrintNarration.Location = New System.Drawing.Point(203, 477)
        Me.txtPrintNarration.Name = "txtPrintNarration"
        Me.txtPrintNarration.Size = New System.Drawing.Size(23, 23)
        Me.txtPrintNarration.TabIndex = 49
        Me.txtPrintNarration.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtPrintNarration.TextControl = "N"
        Me.txtPrintNarration.TextDecimalLen = 2
        Me.txtPrintNarration.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtPrintNarration.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtPrintNarration.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtPrintNarration.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtPrintNarration.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtPrintNarration.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtPrintNarration.TextMaxLength = 0
        Me.txtPrintNarration.TextPasswordChar = Nothing
        '
        'txtInvDueDate
        '
        Me.txtInvDueDate.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtInvDueDate.Location = New System.Drawing.Point(383, 383)
        Me.txtInvDueDate.Name = "txtInvDueDate"
        Me.txtInvDueDate.Size = New System.Drawing.Size(23, 23)
        Me.txtInvDueDate.TabIndex = 51
        Me.txtInvDueDate.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtInvDueDate.TextControl = "N"
        Me.txtInvDueDate.TextDecimalLen = 2
        Me.txtInvDueDate.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtInvDueDate.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtInvDueDate.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtInvDueDate.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtInvDueDate.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtInvDueDate.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtInvDueDate.TextMaxLength = 0
        Me.txtInvDueDate.TextPasswordChar = Nothing
        '
        'txtListDueDate
        '
        Me.txtListDueDate.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtListDueDate.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.txtListDueDate.Location = New System.Drawing.Point(411, 383)
        Me.txtListDueDate.Name = "txtListDueDate"
        Me.txtListDueDate.Size = New System.Drawing.Size(135, 24)
        Me.txtListDueDate.TabIndex = 52
        Me.txtListDueDate.TextControl = ""
        Me.txtListDueDate.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.txtListDueDate.TextListHeight = 114
        Me.txtListDueDate.Visible = False
        '
        'txtPrintChallan
        '
        Me.txtPrintChallan.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtPrintChallan.Location = New System.Drawing.Point(203, 502)
        Me.txtPrintChallan.Name = "txtPrintChallan"

    End Sub
End Class
