Partial Class frmItem
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart5()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmItem))
        '
        'lblOp6
        '
        Me.lblOp6.Size = New System.Drawing.Size(68, 16)
        Me.lblOp6.TabIndex = 15228
        Me.lblOp6.Text = "Optional 6"
        Me.lblOp6.Visible = False
        '
        'lblOp5
        '
        Me.lblOp5.AutoSize = True
        Me.lblOp5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOp5.Location = New System.Drawing.Point(12, 112)
        Me.lblOp5.Name = "lblOp5"
        Me.lblOp5.Size = New System.Drawing.Size(68, 16)
        Me.lblOp5.TabIndex = 15227
        Me.lblOp5.Text = "Optional 5"
        Me.lblOp5.Visible = False
        '
        'lblOp4
        '
        Me.lblOp4.AutoSize = True
        Me.lblOp4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOp4.Location = New System.Drawing.Point(12, 87)
        Me.lblOp4.Name = "lblOp4"
        Me.lblOp4.Size = New System.Drawing.Size(68, 16)
        Me.lblOp4.TabIndex = 15226
        Me.lblOp4.Text = "Optional 4"
        Me.lblOp4.Visible = False
        '
        'lblOp3
        '
        Me.lblOp3.AutoSize = True
        Me.lblOp3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOp3.Location = New System.Drawing.Point(12, 62)
        Me.lblOp3.Name = "lblOp3"
        Me.lblOp3.Size = New System.Drawing.Size(68, 16)
        Me.lblOp3.TabIndex = 15225
        Me.lblOp3.Text = "Optional 3"
        Me.lblOp3.Visible = False
        '
        'lblOp2
        '
        Me.lblOp2.AutoSize = True
        Me.lblOp2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOp2.Location = New System.Drawing.Point(12, 37)
        Me.lblOp2.Name = "lblOp2"
        Me.lblOp2.Size = New System.Drawing.Size(68, 16)
        Me.lblOp2.TabIndex = 15224
        Me.lblOp2.Text = "Optional 2"
        Me.lblOp2.Visible = False
        '
        'lblOp1
        '
        Me.lblOp1.AutoSize = True
        Me.lblOp1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOp1.Location = New System.Drawing.Point(12, 12)
        Me.lblOp1.Name = "lblOp1"
        Me.lblOp1.Size = New System.Drawing.Size(68, 16)
        Me.lblOp1.TabIndex = 15223
        Me.lblOp1.Text = "Optional 1"
        Me.lblOp1.Visible = False
        '
        'Button10
        '
        Me.Button10.Location = New System.Drawing.Point(10, 387)
        Me.Button10.Name = "Button10"
        Me.Button10.Size = New System.Drawing.Size(93, 23)
        Me.Button10.TabIndex = 89
        Me.Button10.Text = "<<= F1 - Back"
        Me.Button10.UseVisualStyleBackColor = True
        '
        'Button11
        '
        Me.Button11.Location = New System.Drawing.Point(870, 387)
        Me.Button11.Name = "Button11"
        Me.Button11.Size = New System.Drawing.Size(93, 23)
        Me.Button11.TabIndex = 110
        Me.Button11.Text = "Next - F2 =>>"
        Me.Button11.UseVisualStyleBackColor = True
        '
        'txtOp20
        '
        Me.txtOp20.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtOp20.Location = New System.Drawing.Point(578, 235)
        Me.txtOp20.Margin = New System.Windows.Forms.Padding(6, 4, 6, 4)
        Me.txtOp20.Name = "txtOp20"
        Me.txtOp20.Size = New System.Drawing.Size(307, 22)
        Me.txtOp20.TabIndex = 15222
        Me.txtOp20.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtOp20.TextControl = ""
        Me.txtOp20.TextDecimalLen = 2
        Me.txtOp20.TextFromGrid = CybeVia.TextFromGrid.NormalText
        Me.txtOp20.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtOp20.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtOp20.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtOp20.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtOp20.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtOp20.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtOp20.TextMaxLength = 40
        Me.txtOp20.TextPasswordChar = Nothing
        Me.txtOp20.Visible = False
        '
        'txtOp19
        '
        Me.txtOp19.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtOp19.Location = New System.Drawing.Point(578, 210)
        Me.txtOp19.Margin = New System.Windows.Forms.Padding(6, 4, 6, 4)
        Me.txtOp19.Name = "txtOp19"
        Me.txtOp19.Size = New System.Drawing.Size(307, 22)
        Me.txtOp19.TabIndex = 15221
        Me.txtOp19.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtOp19.TextControl = ""
        Me.txtOp19.TextDecimalLen = 2
        Me.txtOp19.TextFromGrid = CybeVia.TextFromGrid.NormalText
        Me.txtOp19.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtOp19.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtOp19.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtOp19.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtOp19.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtOp19.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtOp19.TextMaxLength = 40
        Me.txtOp19.TextPasswordChar = Nothing
        Me.txtOp19.Visible = False
        '
        'txtOp18
        '
        Me.txtOp18.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtOp18.Location = New System.Drawing.Point(578, 185)
        Me.txtOp18.Margin = New System.Windows.Forms.Padding(6, 4, 6, 4)
        Me.txtOp18.Name = "txtOp18"
        Me.txtOp18.Size = New System.Drawing.Size(307, 22)
        Me.txtOp18.TabIndex = 15220
        Me.txtOp18.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtOp18.TextControl = ""
        Me.txtOp18.TextDecimalLen = 2
        Me.txtOp18.TextFromGrid = CybeVia.TextFromGrid.NormalText
        Me.txtOp18.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtOp18.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtOp18.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtOp18.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtOp18.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtOp18.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtOp18.TextMaxLength = 40
        Me.txtOp18.TextPasswordChar = Nothing
        Me.txtOp18.Visible = False
        '
        'txtOp17
        '
        Me.txtOp17.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtOp17.Location = New System.Drawing.Point(578, 160)
        Me.txtOp17.Margin = New System.Windows.Forms.Padding(6, 4, 6, 4)
        Me.txtOp17.Name = "txtOp17"
        Me.txtOp17.Size = New System.Drawing.Size(307, 22)
        Me.txtOp17.TabIndex = 15219
        Me.txtOp17.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtOp17.TextControl = ""
        Me.txtOp17.TextDecimalLen = 2
        Me.txtOp17.TextFromGrid = CybeVia.TextFromGrid.NormalText
        Me.txtOp17.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtOp17.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtOp17.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtOp17.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtOp17.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtOp17.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtOp17.TextMaxLength = 40
        Me.txtOp17.TextPasswordChar = Nothing
        Me.txtOp17.Visible = False
        '
        'txtOp16
        '
        Me.txtOp16.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtOp16.Location = New System.Drawing.Point(578, 135)
        Me.txtOp16.Margin = New System.Windows.Forms.Padding(6, 4, 6, 4)
        Me.txtOp16.Name = "txtOp16"
        Me.txtOp16.Size = New System.Drawing.Size(307, 22)
        Me.txtOp16.TabIndex = 15218
        Me.txtOp16.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtOp16.TextControl = ""
        Me.txtOp16.TextDecimalLen = 2
        Me.txtOp16.TextFromGrid = CybeVia.TextFromGrid.NormalText
        Me.txtOp16.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtOp16.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtOp16.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtOp16.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtOp16.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtOp16.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtOp16.TextMaxLength = 40
        Me.txtOp16.TextPasswordChar = Nothing
        Me.txtOp16.Visible = False
        '
        'txtOp15
        '
        Me.txtOp15.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtOp15.Location = New System.Drawing.Point(578, 110)
        Me.txtOp15.Margin = New System.Windows.Forms.Padding(6, 4, 6, 4)
        Me.txtOp15.Name = "txtOp15"
        Me.txtOp15.Size = New System.Drawing.Size(307, 22)
        Me.txtOp15.TabIndex = 15217
        Me.txtOp15.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtOp15.TextControl = ""
        Me.txtOp15.TextDecimalLen = 2
        Me.txtOp15.TextFromGrid = CybeVia.TextFromGrid.NormalText
        Me.txtOp15.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtOp15.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtOp15.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtOp15.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtOp15.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtOp15.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtOp15.TextMaxLength = 40
        Me.txtOp15.TextPasswordChar = Nothing
        Me.txtOp15.Visible = False
        '
        'txtOp14
        '
        Me.txtOp14.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtOp14.Location = New System.Drawing.Point(578, 85)
        Me.txtOp14.Margin = New System.Windows.Forms.Padding(6, 4, 6, 4)
        Me.txtOp14.Name = "txtOp14"
        Me.txtOp14.Size = New System.Drawing.Size(307, 22)
        Me.txtOp14.TabIndex = 15216
        Me.txtOp14.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtOp14.TextControl = ""
        Me.txtOp14.TextDecimalLen = 2
        Me.txtOp14.TextFromGrid = CybeVia.TextFromGrid.NormalText
        Me.txtOp14.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtOp14.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtOp14.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtOp14.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtOp14.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtOp14.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtOp14.TextMaxLength = 40
        Me.txtOp14.TextPasswordChar = Nothing
        Me.txtOp14.Visible = False
        '
        'txtOp13
        '
        Me.txtOp13.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtOp13.Location = New System.Drawing.Point(578, 60)
        Me.txtOp13.Margin = New System.Windows.Forms.Padding(6, 4, 6, 4)
        Me.txtOp13.Name = "txtOp13"
        Me.txtOp13.Size = New System.Drawing.Size(307, 22)
        Me.txtOp13.TabIndex = 15215
        Me.txtOp13.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtOp13.TextControl = ""
        Me.txtOp13.TextDecimalLen = 2
        Me.txtOp13.TextFromGrid = CybeVia.TextFromGrid.NormalText
        Me.txtOp13.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtOp13.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtOp13.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtOp13.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtOp13.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtOp13.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtOp13.TextMaxLength = 40
        Me.txtOp13.TextPasswordChar = Nothing
        Me.txtOp13.Visible = False
        '
        'txtOp12
        '
        Me.txtOp12.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtOp12.Location = New System.Drawing.Point(578, 35)
        Me.txtOp12.Margin = New System.Windows.Forms.Padding(6, 4, 6, 4)
        Me.txtOp12.Name = "txtOp12"
        Me.txtOp12.Size = New System.Drawing.Size(307, 22)
        Me.txtOp12.TabIndex = 15214
        Me.txtOp12.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtOp12.TextControl = ""
        Me.txtOp12.TextDecimalLen = 2
        Me.txtOp12.TextFromGrid = CybeVia.TextFromGrid.NormalText
        Me.txtOp12.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtOp12.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtOp12.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtOp12.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtOp12.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtOp12.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtOp12.TextMaxLength = 40
        Me.txtOp12.TextPasswordChar = Nothing
        Me.txtOp12.Visible = False
        '
        'txtOp11
        '
        Me.txtOp11.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtOp11.Location = New System.Drawing.Point(578, 10)
        Me.txtOp11.Margin = New System.Windows.Forms.Padding(6, 4, 6, 4)
        Me.txtOp11.Name = "txtOp11"
        Me.txtOp11.Size = New System.Drawing.Size(307, 22)
        Me.txtOp11.TabIndex = 15213
        Me.txtOp11.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtOp11.TextControl = ""
        Me.txtOp11.TextDecimalLen = 2
        Me.txtOp11.TextFromGrid = CybeVia.TextFromGrid.NormalText
        Me.txtOp11.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtOp11.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtOp11.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtOp11.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtOp11.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtOp11.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtOp11.TextMaxLength = 40
        Me.txtOp11.TextPasswordChar = Nothing
        Me.txtOp11.Visible = False
        '
        'txtOp10
        '
        Me.txtOp10.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtOp10.Location = New System.Drawing.Point(139, 235)
        Me.txtOp10.Margin = New System.Windows.Forms.Padding(6, 4, 6, 4)
        Me.txtOp10.Name = "txtOp10"
        Me.txtOp10.Size = New System.Drawing.Size(307, 22)
        Me.txtOp10.TabIndex = 15212
        Me.txtOp10.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtOp10.TextControl = ""
        Me.txtOp10.TextDecimalLen = 2
        Me.txtOp10.TextFromGrid = CybeVia.TextFromGrid.NormalText
        Me.txtOp10.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtOp10.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtOp10.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtOp10.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtOp10.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtOp10.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtOp10.TextMaxLength = 40
        Me.txtOp10.TextPasswordChar = Nothing
        Me.txtOp10.Visible = False
        '
        'txtOp9
        '
        Me.txtOp9.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtOp9.Location = New System.Drawing.Point(139, 210)
        Me.txtOp9.Margin = New System.Windows.Forms.Padding(6, 4, 6, 4)
        Me.txtOp9.Name = "txtOp9"
        Me.txtOp9.Size = New System.Drawing.Size(307, 22)
        Me.txtOp9.TabIndex = 15211
        Me.txtOp9.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtOp9.TextControl = ""
        Me.txtOp9.TextDecimalLen = 2
        Me.txtOp9.TextFromGrid = CybeVia.TextFromGrid.NormalText
        Me.txtOp9.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtOp9.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtOp9.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtOp9.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtOp9.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtOp9.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtOp9.TextMaxLength = 40
        Me.txtOp9.TextPasswordChar = Nothing
        Me.txtOp9.Visible = False
        '
        'txtOp8
        '
        Me.txtOp8.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtOp8.Location = New System.Drawing.Point(139, 185)
        Me.txtOp8.Margin = New System.Windows.Forms.Padding(6, 4, 6, 4)
        Me.txtOp8.Name = "txtOp8"
        Me.txtOp8.Size = New System.Drawing.Size(307, 22)
        Me.txtOp8.TabIndex = 15210
        Me.txtOp8.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtOp8.TextControl = ""
        Me.txtOp8.TextDecimalLen = 2
        Me.txtOp8.TextFromGrid = CybeVia.TextFromGrid.NormalText
        Me.txtOp8.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtOp8.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtOp8.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtOp8.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtOp8.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtOp8.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtOp8.TextMaxLength = 40
        Me.txtOp8.TextPasswordChar = Nothing
        Me.txtOp8.Visible = False
        '
        'txtOp7
        '
        Me.txtOp7.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtOp7.Location = New System.Drawing.Point(139, 160)
        Me.txtOp7.Margin = New System.Windows.Forms.Padding(6, 4, 6, 4)
        Me.txtOp7.Name = "txtOp7"
        Me.txtOp7.Size = New System.Drawing.Size(307, 22)
        Me.txtOp7.TabIndex = 15209
        Me.txtOp7.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtOp7.TextControl = ""
        Me.txtOp7.TextDecimalLen = 2
        Me.txtOp7.TextFromGrid = CybeVia.TextFromGrid.NormalText
        Me.txtOp7.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtOp7.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtOp7.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtOp7.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtOp7.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtOp7.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtOp7.TextMaxLength = 40
        Me.txtOp7.TextPasswordChar = Nothing
        Me.txtOp7.Visible = False
        '
        'txtOp6
        '
        Me.txtOp6.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtOp6.Location = New System.Drawing.Point(139, 135)
        Me.txtOp6.Margin = New System.Windows.Forms.Padding(6, 4, 6, 4)
        Me.txtOp6.Name = "txtOp6"
        Me.txtOp6.Size = New System.Drawing.Size(307, 22)
        Me.txtOp6.TabIndex = 15208
        Me.txtOp6.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtOp6.TextControl = ""
        Me.txtOp6.TextDecimalLen = 2
        Me.txtOp6.TextFromGrid = CybeVia.TextFromGrid.NormalText
        Me.txtOp6.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtOp6.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtOp6.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtOp6.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtOp6.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtOp6.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtOp6.TextMaxLength = 40
        Me.txtOp6.TextPasswordChar = Nothing
        Me.txtOp6.Visible = False
        '
        'txtOp5
        '
        Me.txtOp5.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtOp5.Location = New System.Drawing.Point(139, 110)
        Me.txtOp5.Margin = New System.Windows.Forms.Padding(6, 4, 6, 4)
        Me.txtOp5.Name = "txtOp5"
        Me.txtOp5.Size = New System.Drawing.Size(307, 22)
        Me.txtOp5.TabIndex = 15207
        Me.txtOp5.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtOp5.TextControl = ""
        Me.txtOp5.TextDecimalLen = 2
        Me.txtOp5.TextFromGrid = CybeVia.TextFromGrid.NormalText
        Me.txtOp5.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtOp5.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtOp5.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtOp5.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtOp5.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtOp5.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtOp5.TextMaxLength = 40
        Me.txtOp5.TextPasswordChar = Nothing
        Me.txtOp5.Visible = False
        '
        'txtOp4
        '
        Me.txtOp4.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtOp4.Location = New System.Drawing.Point(139, 85)
        Me.txtOp4.Margin = New System.Windows.Forms.Padding(6, 4, 6, 4)
        Me.txtOp4.Name = "txtOp4"
        Me.txtOp4.Size = New System.Drawing.Size(307, 22)
        Me.txtOp4.TabIndex = 15206
        Me.txtOp4.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtOp4.TextControl = ""
        Me.txtOp4.TextDecimalLen = 2
        Me.txtOp4.TextFromGrid = CybeVia.TextFromGrid.NormalText
        Me.txtOp4.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtOp4.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtOp4.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtOp4.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtOp4.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtOp4.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtOp4.TextMaxLength = 40
        Me.txtOp4.TextPasswordChar = Nothing
        Me.txtOp4.Visible = False
        '
        'txtOp3
        '
        Me.txtOp3.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtOp3.Location = New System.Drawing.Point(139, 60)
        Me.txtOp3.Margin = New System.Windows.Forms.Padding(6, 4, 6, 4)
        Me.txtOp3.Name = "txtOp3"
        Me.txtOp3.Size = New System.Drawing.Size(307, 22)
        Me.txtOp3.TabIndex = 15205
        Me.txtOp3.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtOp3.TextControl = ""
        Me.txtOp3.TextDecimalLen = 2
        Me.txtOp3.TextFromGrid = CybeVia.TextFromGrid.NormalText
        Me.txtOp3.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtOp3.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtOp3.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtOp3.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtOp3.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtOp3.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtOp3.TextMaxLength = 40
        Me.txtOp3.TextPasswordChar = Nothing
        Me.txtOp3.Visible = False
        '
        'txtOp2
        '
        Me.txtOp2.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtOp2.Location = New System.Drawing.Point(139, 35)
        Me.txtOp2.Margin = New System.Windows.Forms.Padding(6, 4, 6, 4)
        Me.txtOp2.Name = "txtOp2"
        Me.txtOp2.Size = New System.Drawing.Size(307, 22)
        Me.txtOp2.TabIndex = 15204
        Me.txtOp2.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtOp2.TextControl = ""
        Me.txtOp2.TextDecimalLen = 2
        Me.txtOp2.TextFromGrid = CybeVia.TextFromGrid.NormalText
        Me.txtOp2.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtOp2.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtOp2.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtOp2.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtOp2.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtOp2.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtOp2.TextMaxLength = 40
        Me.txtOp2.TextPasswordChar = Nothing
        Me.txtOp2.Visible = False
        '
        'txtOp1
        '
        Me.txtOp1.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtOp1.Location = New System.Drawing.Point(139, 10)
        Me.txtOp1.Margin = New System.Windows.Forms.Padding(6, 4, 6, 4)
        Me.txtOp1.Name = "txtOp1"
        Me.txtOp1.Size = New System.Drawing.Size(307, 22)
        Me.txtOp1.TabIndex = 15203
        Me.txtOp1.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtOp1.TextControl = ""
        Me.txtOp1.TextDecimalLen = 2
        Me.txtOp1.TextFromGrid = CybeVia.TextFromGrid.NormalText
        Me.txtOp1.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtOp1.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtOp1.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtOp1.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtOp1.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtOp1.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtOp1.TextMaxLength = 40
        Me.txtOp1.TextPasswordChar = Nothing
        Me.txtOp1.Visible = False
        '
        'TabImage
        '
        Me.TabImage.BackColor = System.Drawing.SystemColors.Control
        Me.TabImage.Controls.Add(Me.cmdBrowse)
        Me.TabImage.Controls.Add(Me.Button12)
        Me.TabImage.Controls.Add(Me.Button13)
        Me.TabImage.Controls.Add(Me.AccImage)
        Me.TabImage.Location = New System.Drawing.Point(4, 22)
        Me.TabImage.Name = "TabImage"
        Me.TabImage.Padding = New System.Windows.Forms.Padding(3)
        Me.TabImage.Size = New System.Drawing.Size(977, 416)
        Me.TabImage.TabIndex = 6
        Me.TabImage.Text = "Item Image"
        '
        'Button13
        '
        Me.Button13.Location = New System.Drawing.Point(870, 387)
        Me.Button13.Name = "Button13"
        Me.Button13.Size = New System.Drawing.Size(93, 23)
        Me.Button13.TabIndex = 112
        Me.Button13.Text = "Next - F2 =>>"
        Me.Button13.UseVisualStyleBackColor = True
        '
        'AccImage
        '
        Me.AccImage.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.AccImage.Enabled = False
        Me.AccImage.ErrorImage = CType(resources.GetObject("AccImage.ErrorImage"), System.Drawing.Image)
        Me.AccImage.Image = CType(resources.GetObject("AccImage.Image"), System.Drawing.Image)
        Me.AccImage.Location = New System.Drawing.Point(266, 3)
        Me.AccImage.Name = "AccImage"
        Me.AccImage.Size = New System.Drawing.Size(383, 312)
        Me.AccImage.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.AccImage.TabIndex = 15176
        Me.AccImage.TabStop = False
        '
        'TabMultipleAlias
        '
        Me.TabMultipleAlias.BackColor = System.Drawing.SystemColors.Control
        Me.TabMultipleAlias.Controls.Add(Me.Button14)
        Me.TabMultipleAlias.Controls.Add(Me.Label17)
        Me.TabMultipleAlias.Controls.Add(Me.TextBox1)
        Me.TabMultipleAlias.Controls.Add(Me.Button3)
        Me.TabMultipleAlias.Controls.Add(Me.KpTextBox1)
        Me.TabMultipleAlias.Controls.Add(Me.ListUnit)
        Me.TabMultipleAlias.Controls.Add(Me.txtNumber)
        Me.TabMultipleAlias.Controls.Add(Me.txtDescription)
        Me.TabMultipleAlias.Controls.Add(Me.KpGridMultiAlias)
        Me.TabMultipleAlias.Location = New System.Drawing.Point(4, 22)
        Me.TabMultipleAlias.Name = "TabMultipleAlias"
        Me.TabMultipleAlias.Size = New System.Drawing.Size(977, 416)
        Me.TabMultipleAlias.TabIndex = 8
        Me.TabMultipleAlias.Text = "Multiple Alias"
        '
        'Button14
        '
        Me.Button14.Location = New System.Drawing.Point(10, 387)
        Me.Button14.Name = "Button14"
        Me.Button14.Size = New System.Drawing.Size(93, 23)
        Me.Button14.TabIndex = 115
        Me.Button14.Text = "<<= F1 - Back"
        Me.Button14.UseVisualStyleBackColor = True
        '
        'Label17
        '
        Me.Label17.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label17.Location = New System.Drawing.Point(20, 322)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(382, 23)
        Me.Label17.TabIndex = 15405
        Me.Label17.Text = "Pick Default price from item in case zero sales price"
        '
        'TextBox1
        '
        Me.TextBox1.Location = New System.Drawing.Point(223, 173)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(100, 20)
        Me.TextBox1.TabIndex = 116
        Me.TextBox1.Visible = False
        '
        'Button3
        '
        Me.Button3.Location = New System.Drawing.Point(870, 387)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(93, 23)
        Me.Button3.TabIndex = 114
        Me.Button3.Text = "Next - F2 =>>"
        Me.Button3.UseVisualStyleBackColor = True
        '
        'KpTextBox1
        '
        Me.KpTextBox1.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.KpTextBox1.Location = New System.Drawing.Point(423, 321)
        Me.KpTextBox1.Margin = New System.Windows.Forms.Padding(4)
        Me.KpTextBox1.Name = "KpTextBox1"
        Me.KpTextBox1.Size = New System.Drawing.Size(23, 24)
        Me.KpTextBox1.TabIndex = 15404
        Me.KpTextBox1.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.KpTextBox1.TextControl = "N"
        Me.KpTextBox1.TextDecimalLen = 2
        Me.KpTextBox1.TextFromGrid = CybeVia.TextFromGrid.NormalText
        Me.KpTextBox1.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.KpTextBox1.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.KpTextBox1.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.KpTextBox1.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.KpTextBox1.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.KpTextBox1.TextLocked = CybeVia.TextLocked.LockFalse
        Me.KpTextBox1.TextMaxLength = 0
        Me.KpTextBox1.TextPasswordChar = Nothing
        '
        'ListUnit
        '
        Me.ListUnit.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ListUnit.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.ListUnit.Location = New System.Drawing.Point(259, 75)
        Me.ListUnit.Name = "ListUnit"
        Me.ListUnit.Size = New System.Drawing.Size(100, 24)
        Me.ListUnit.TabIndex = 15362
        Me.ListUnit.TextControl = ""
        Me.ListUnit.TextListDefLocke = KPListDefault.TextListDefLock.LockFalse
        Me.ListUnit.TextListHeight = 114
        Me.ListUnit.Visible = False
        '
        'txtNumber
        '
        Me.txtNumber.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtNumber.Location = New System.Drawing.Point(556, 75)
        Me.txtNumber.Margin = New System.Windows.Forms.Padding(4)
        Me.txtNumber.Name = "txtNumber"
        Me.txtNumber.Size = New System.Drawing.Size(153, 22)
        Me.txtNumber.TabIndex = 15360
        Me.txtNumber.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtNumber.TextControl = ""
        Me.txtNumber.TextDecimalLen = 2
        Me.txtNumber.TextFromGrid = CybeVia.TextFromGrid.GridText
        Me.txtNumber.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtNumber.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtNumber.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtNumber.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtNumber.TextLoadType = CybeVia.TextLoadType.NumbericDeci
        Me.txtNumber.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtNumber.TextMaxLength = 0
        Me.txtNumber.TextPasswordChar = Nothing
        Me.txtNumber.Visible = False
        '
        'txtDescription
        '
        Me.txtDescription.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtDescription.Location = New System.Drawing.Point(397, 75)
        Me.txtDescription.Margin = New System.Windows.Forms.Padding(4)
        Me.txtDescription.Name = "txtDescription"
        Me.txtDescription.Size = New System.Drawing.Size(153, 22)
        Me.txtDescription.TabIndex = 15358
        Me.txtDescription.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtDescription.TextControl = ""
        Me.txtDescription.TextDecimalLen = 2
        Me.txtDescription.TextFromGrid = CybeVia.TextFromGrid.GridText
        Me.txtDescription.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtDescription.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtDescription.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtDescription.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtDescription.TextLoadType = CybeVia.TextLoadType.NormalCase
        Me.txtDescription.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtDescription.TextMaxLength = 20
        Me.txtDescription.TextPasswordChar = Nothing
        Me.txtDescription.Visible = False
        '
        'KpGridMultiAlias
        '
        Me.KpGridMultiAlias.BackColor = System.Drawing.Color.Transparent
        Me.KpGridMultiAlias.Location = New System.Drawing.Point(19, 22)
        Me.KpGridMultiAlias.Margin = New System.Windows.Forms.Padding(4)
        Me.KpGridMultiAlias.Name = "KpGridMultiAlias"
        Me.KpGridMultiAlias.Size = New System.Drawing.Size(944, 297)
        Me.KpGridMultiAlias.TabIndex = 15361
        '
        'TabCategory
        '
        Me.TabCategory.BackColor = System.Drawing.SystemColors.Control
        Me.TabCategory.Controls.Add(Me.txtitmProcess)
        Me.TabCategory.Controls.Add(Me.KpGridW2)
        Me.TabCategory.Controls.Add(Me.Button15)
        Me.TabCategory.Controls.Add(Me.Button16)
        Me.TabCategory.Controls.Add(Me.lblCat2)
        Me.TabCategory.Controls.Add(Me.lblCat1)
        Me.TabCategory.Controls.Add(Me.txtCategory1)
        Me.TabCategory.Controls.Add(Me.txtitmCategory)
        Me.TabCategory.Controls.Add(Me.KpGridW1)
        Me.TabCategory.Controls.Add(Me.txtCategory2)
        Me.TabCategory.Location = New System.Drawing.Point(4, 22)
        Me.TabCategory.Name = "TabCategory"
        Me.TabCategory.Size = New System.Drawing.Size(977, 416)
        Me.TabCategory.TabIndex = 9
        Me.TabCategory.Text = "Categories"
        '
        'txtitmProcess
        '
        Me.txtitmProcess.BlockMasterType_CodeAllocate = 0
        Me.txtitmProcess.ListBinMC_CodeAllocate = 201
        Me.txtitmProcess.ListLoadType = CybeVia.ListLoadType.ProcessMaster
        Me.txtitmProcess.ListParameterGrpCode_CodeAllocate = -1
        Me.txtitmProcess.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.txtitmProcess.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.txtitmProcess.Location = New System.Drawing.Point(325, 104)
        Me.txtitmProcess.Margin = New System.Windows.Forms.Padding(4)
        Me.txtitmProcess.Name = "txtitmProcess"
        Me.txtitmProcess.Size = New System.Drawing.Size(122, 22)
        Me.txtitmProcess.TabIndex = 2
        Me.txtitmProcess.TextControl = ""
        Me.txtitmProcess.TextGridListName = ""
        Me.txtitmProcess.TextListBefore = ""
        Me.txtitmProcess.TextListHeight = 114
        Me.txtitmProcess.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtitmProcess.TextListValid = CybeVia.TextListValid.ValidTrue
        Me.txtitmProcess.Visible = False
        '
        'KpGridW2
        '
        Me.KpGridW2.BackColor = System.Drawing.Color.Transparent
        Me.KpGridW2.Location = New System.Drawing.Point(260, 6)
        Me.KpGridW2.Margin = New System.Windows.Forms.Padding(4)
        Me.KpGridW2.Name = "KpGridW2"
        Me.KpGridW2.Size = New System.Drawing.Size(232, 300)
        Me.KpGridW2.TabIndex = 2
        Me.KpGridW2.Visible = False
        '
        'Button15
        '
        Me.Button15.Location = New System.Drawing.Point(10, 387)
        Me.Button15.Name = "Button15"
        Me.Button15.Size = New System.Drawing.Size(93, 23)
        Me.Button15.TabIndex = 117
        Me.Button15.Text = "<<= F1 - Back"
        Me.Button15.UseVisualStyleBackColor = True
        '
        'Button16
        '
        Me.Button16.Location = New System.Drawing.Point(870, 387)
        Me.Button16.Name = "Button16"
        Me.Button16.Size = New System.Drawing.Size(93, 23)
        Me.Button16.TabIndex = 116
        Me.Button16.Text = "Next - F2 =>>"
        Me.Button16.UseVisualStyleBackColor = True
        '
        'txtCategory1
        '
        Me.txtCategory1.BlockMasterType_CodeAllocate = 0
        Me.txtCategory1.ListBinMC_CodeAllocate = 201
        Me.txtCategory1.ListLoadType = CybeVia.ListLoadType.ItemCategory1
        Me.txtCategory1.ListParameterGrpCode_CodeAllocate = -1
        Me.txtCategory1.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.txtCategory1.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.txtCategory1.Location = New System.Drawing.Point(835, 107)
        Me.txtCategory1.Margin = New System.Windows.Forms.Padding(4)
        Me.txtCategory1.Name = "txtCategory1"
        Me.txtCategory1.Size = New System.Drawing.Size(122, 22)
        Me.txtCategory1.TabIndex = 6
        Me.txtCategory1.TextControl = "<<---None--->>"
        Me.txtCategory1.TextGridListName = ""
        Me.txtCategory1.TextListBefore = ""
        Me.txtCategory1.TextListHeight = 114
        Me.txtCategory1.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtCategory1.TextListValid = CybeVia.TextListValid.ValidTrue
        Me.txtCategory1.Visible = False
        '
        'txtitmCategory
        '
        Me.txtitmCategory.BlockMasterType_CodeAllocate = 0
        Me.txtitmCategory.ListBinMC_CodeAllocate = 201
        Me.txtitmCategory.ListLoadType = CybeVia.ListLoadType.ItemCategoryBoth
        Me.txtitmCategory.ListParameterGrpCode_CodeAllocate = -1
        Me.txtitmCategory.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.txtitmCategory.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.txtitmCategory.Location = New System.Drawing.Point(88, 62)
        Me.txtitmCategory.Margin = New System.Windows.Forms.Padding(4)
        Me.txtitmCategory.Name = "txtitmCategory"
        Me.txtitmCategory.Size = New System.Drawing.Size(122, 22)
        Me.txtitmCategory.TabIndex = 7
        Me.txtitmCategory.TextControl = "<<---None--->>"
        Me.txtitmCategory.TextGridListName = ""
        Me.txtitmCategory.TextListBefore = ""
        Me.txtitmCategory.TextListHeight = 114
        Me.txtitmCategory.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtitmCategory.TextListValid = CybeVia.TextListValid.ValidTrue
        Me.txtitmCategory.Visible = False
        '
        'KpGridW1
        '
        Me.KpGridW1.BackColor = System.Drawing.Color.Transparent
        Me.KpGridW1.Location = New System.Drawing.Point(6, 7)
        Me.KpGridW1.Margin = New System.Windows.Forms.Padding(4)
        Me.KpGridW1.Name = "KpGridW1"
        Me.KpGridW1.Size = New System.Drawing.Size(232, 300)
        Me.KpGridW1.TabIndex = 1
        '
        'txtCategory2
        '
        Me.txtCategory2.BlockMasterType_CodeAllocate = 0
        Me.txtCategory2.ListBinMC_CodeAllocate = 201
        Me.txtCategory2.ListLoadType = CybeVia.ListLoadType.ItemCategory2
        Me.txtCategory2.ListParameterGrpCode_CodeAllocate = -1
        Me.txtCategory2.ListTextCategoryType = CybeVia.TextCategoryType.Category2
        Me.txtCategory2.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.txtCategory2.Location = New System.Drawing.Point(636, 108)
        Me.txtCategory2.Margin = New System.Windows.Forms.Padding(4)
        Me.txtCategory2.Name = "txtCategory2"
        Me.txtCategory2.Size = New System.Drawing.Size(122, 22)
        Me.txtCategory2.TabIndex = 7
        Me.txtCategory2.TextControl = "<<---None--->>"
        Me.txtCategory2.TextGridListName = ""
        Me.txtCategory2.TextListBefore = ""
        Me.txtCategory2.TextListHeight = 114
        Me.txtCategory2.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtCategory2.TextListValid = CybeVia.TextListValid.ValidTrue
        Me.txtCategory2.Visible = False
        '
        'cmdSave
        '
        Me.cmdSave.Location = New System.Drawing.Point(819, 598)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(93, 23)
        Me.cmdSave.TabIndex = 115
        Me.cmdSave.Text = "Save"
        Me.cmdSave.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(30, 47)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(45, 16)
        Me.Label1.TabIndex = 15233
        Me.Label1.Text = "Name"
        '
        'cmdQuit
        '
        Me.cmdQuit.Location = New System.Drawing.Point(918, 596)
        Me.cmdQuit.Name = "cmdQuit"
        Me.cmdQuit.Size = New System.Drawing.Size(94, 25)
        Me.cmdQuit.TabIndex = 116
        Me.cmdQuit.Text = "Quit"
        Me.cmdQuit.UseVisualStyleBackColor = True
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(30, 122)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(45, 16)
        Me.Label5.TabIndex = 15236
        Me.Label5.Text = "Group"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(30, 97)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(74, 16)
        Me.Label3.TabIndex = 15235
        Me.Label3.Text = "Print Name"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(30, 72)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(38, 16)
        Me.Label2.TabIndex = 15234
        Me.Label2.Text = "Alias"
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label30.Location = New System.Drawing.Point(508, 122)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(89, 16)
        Me.Label30.TabIndex = 15249
        Me.Label30.Text = "Type of Items"
        '
        'LblCheckListDetail
        '
        Me.LblCheckListDetail.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblCheckListDetail.ForeColor = System.Drawing.Color.DarkCyan
        Me.LblCheckListDetail.Location = New System.Drawing.Point(404, 601)
        Me.LblCheckListDetail.Name = "LblCheckListDetail"
        Me.LblCheckListDetail.Size = New System.Drawing.Size(412, 16)
        Me.LblCheckListDetail.TabIndex = 15250
        Me.LblCheckListDetail.Text = "(--------------------)"
        Me.LblCheckListDetail.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.LblCheckListDetail.Visible = False
        '
        'Label58
        '
        Me.Label58.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.2!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label58.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.Label58.Location = New System.Drawing.Point(38, 600)
        Me.Label58.Name = "Label58"
        Me.Label58.Size = New System.Drawing.Size(352, 16)
        Me.Label58.TabIndex = 15251
        Me.Label58.Text = "--"
        Me.Label58.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Button18
        '
        Me.Button18.Location = New System.Drawing.Point(735, 69)
        Me.Button18.Name = "Button18"
        Me.Button18.Size = New System.Drawing.Size(69, 23)
        Me.Button18.TabIndex = 15252
        Me.Button18.Text = "Validate"
        Me.Button18.UseVisualStyleBackColor = True
        '
        'txtTaxCategory
        '
        Me.txtTaxCategory.BlockMasterType_CodeAllocate = 0
        Me.txtTaxCategory.ListBinMC_CodeAllocate = 201
        Me.txtTaxCategory.ListLoadType = CybeVia.ListLoadType.TaxCategory
        Me.txtTaxCategory.ListParameterGrpCode_CodeAllocate = -1
        Me.txtTaxCategory.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.txtTaxCategory.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.txtTaxCategory.Location = New System.Drawing.Point(627, 45)
        Me.txtTaxCategory.Margin = New System.Windows.Forms.Padding(4)
        Me.txtTaxCategory.Name = "txtTaxCategory"
    End Sub


End Class
