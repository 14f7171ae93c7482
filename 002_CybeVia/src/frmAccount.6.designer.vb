Partial Class frmAccount
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart6()
        '
        'txtOp20
        '
        Me.txtOp20.Margin = New System.Windows.Forms.Padding(6, 4, 6, 4)
        Me.txtOp20.Name = "txtOp20"
        Me.txtOp20.Size = New System.Drawing.Size(307, 22)
        Me.txtOp20.TabIndex = 128
        Me.txtOp20.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtOp20.TextControl = ""
        Me.txtOp20.TextDecimalLen = 2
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
        Me.txtOp19.Location = New System.Drawing.Point(594, 210)
        Me.txtOp19.Margin = New System.Windows.Forms.Padding(6, 4, 6, 4)
        Me.txtOp19.Name = "txtOp19"
        Me.txtOp19.Size = New System.Drawing.Size(307, 22)
        Me.txtOp19.TabIndex = 127
        Me.txtOp19.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtOp19.TextControl = ""
        Me.txtOp19.TextDecimalLen = 2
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
        Me.txtOp18.Location = New System.Drawing.Point(594, 185)
        Me.txtOp18.Margin = New System.Windows.Forms.Padding(6, 4, 6, 4)
        Me.txtOp18.Name = "txtOp18"
        Me.txtOp18.Size = New System.Drawing.Size(307, 22)
        Me.txtOp18.TabIndex = 126
        Me.txtOp18.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtOp18.TextControl = ""
        Me.txtOp18.TextDecimalLen = 2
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
        Me.txtOp17.Location = New System.Drawing.Point(594, 160)
        Me.txtOp17.Margin = New System.Windows.Forms.Padding(6, 4, 6, 4)
        Me.txtOp17.Name = "txtOp17"
        Me.txtOp17.Size = New System.Drawing.Size(307, 22)
        Me.txtOp17.TabIndex = 125
        Me.txtOp17.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtOp17.TextControl = ""
        Me.txtOp17.TextDecimalLen = 2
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
        Me.txtOp16.Location = New System.Drawing.Point(594, 135)
        Me.txtOp16.Margin = New System.Windows.Forms.Padding(6, 4, 6, 4)
        Me.txtOp16.Name = "txtOp16"
        Me.txtOp16.Size = New System.Drawing.Size(307, 22)
        Me.txtOp16.TabIndex = 124
        Me.txtOp16.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtOp16.TextControl = ""
        Me.txtOp16.TextDecimalLen = 2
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
        Me.txtOp15.Location = New System.Drawing.Point(594, 110)
        Me.txtOp15.Margin = New System.Windows.Forms.Padding(6, 4, 6, 4)
        Me.txtOp15.Name = "txtOp15"
        Me.txtOp15.Size = New System.Drawing.Size(307, 22)
        Me.txtOp15.TabIndex = 123
        Me.txtOp15.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtOp15.TextControl = ""
        Me.txtOp15.TextDecimalLen = 2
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
        Me.txtOp14.Location = New System.Drawing.Point(594, 85)
        Me.txtOp14.Margin = New System.Windows.Forms.Padding(6, 4, 6, 4)
        Me.txtOp14.Name = "txtOp14"
        Me.txtOp14.Size = New System.Drawing.Size(307, 22)
        Me.txtOp14.TabIndex = 122
        Me.txtOp14.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtOp14.TextControl = ""
        Me.txtOp14.TextDecimalLen = 2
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
        Me.txtOp13.Location = New System.Drawing.Point(594, 60)
        Me.txtOp13.Margin = New System.Windows.Forms.Padding(6, 4, 6, 4)
        Me.txtOp13.Name = "txtOp13"
        Me.txtOp13.Size = New System.Drawing.Size(307, 22)
        Me.txtOp13.TabIndex = 121
        Me.txtOp13.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtOp13.TextControl = ""
        Me.txtOp13.TextDecimalLen = 2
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
        Me.txtOp12.Location = New System.Drawing.Point(594, 35)
        Me.txtOp12.Margin = New System.Windows.Forms.Padding(6, 4, 6, 4)
        Me.txtOp12.Name = "txtOp12"
        Me.txtOp12.Size = New System.Drawing.Size(307, 22)
        Me.txtOp12.TabIndex = 120
        Me.txtOp12.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtOp12.TextControl = ""
        Me.txtOp12.TextDecimalLen = 2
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
        Me.txtOp11.Location = New System.Drawing.Point(594, 10)
        Me.txtOp11.Margin = New System.Windows.Forms.Padding(6, 4, 6, 4)
        Me.txtOp11.Name = "txtOp11"
        Me.txtOp11.Size = New System.Drawing.Size(307, 22)
        Me.txtOp11.TabIndex = 119
        Me.txtOp11.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtOp11.TextControl = ""
        Me.txtOp11.TextDecimalLen = 2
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
        Me.txtOp10.Location = New System.Drawing.Point(134, 235)
        Me.txtOp10.Margin = New System.Windows.Forms.Padding(6, 4, 6, 4)
        Me.txtOp10.Name = "txtOp10"
        Me.txtOp10.Size = New System.Drawing.Size(307, 22)
        Me.txtOp10.TabIndex = 118
        Me.txtOp10.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtOp10.TextControl = ""
        Me.txtOp10.TextDecimalLen = 2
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
        Me.txtOp9.Location = New System.Drawing.Point(134, 210)
        Me.txtOp9.Margin = New System.Windows.Forms.Padding(6, 4, 6, 4)
        Me.txtOp9.Name = "txtOp9"
        Me.txtOp9.Size = New System.Drawing.Size(307, 22)
        Me.txtOp9.TabIndex = 117
        Me.txtOp9.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtOp9.TextControl = ""
        Me.txtOp9.TextDecimalLen = 2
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
        Me.txtOp8.Location = New System.Drawing.Point(134, 185)
        Me.txtOp8.Margin = New System.Windows.Forms.Padding(6, 4, 6, 4)
        Me.txtOp8.Name = "txtOp8"
        Me.txtOp8.Size = New System.Drawing.Size(307, 22)
        Me.txtOp8.TabIndex = 116
        Me.txtOp8.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtOp8.TextControl = ""
        Me.txtOp8.TextDecimalLen = 2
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
        Me.txtOp7.Location = New System.Drawing.Point(134, 160)
        Me.txtOp7.Margin = New System.Windows.Forms.Padding(6, 4, 6, 4)
        Me.txtOp7.Name = "txtOp7"
        Me.txtOp7.Size = New System.Drawing.Size(307, 22)
        Me.txtOp7.TabIndex = 115
        Me.txtOp7.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtOp7.TextControl = ""
        Me.txtOp7.TextDecimalLen = 2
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
        Me.txtOp6.Location = New System.Drawing.Point(134, 135)
        Me.txtOp6.Margin = New System.Windows.Forms.Padding(6, 4, 6, 4)
        Me.txtOp6.Name = "txtOp6"
        Me.txtOp6.Size = New System.Drawing.Size(307, 22)
        Me.txtOp6.TabIndex = 114
        Me.txtOp6.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtOp6.TextControl = ""
        Me.txtOp6.TextDecimalLen = 2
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
        Me.txtOp5.Location = New System.Drawing.Point(134, 110)
        Me.txtOp5.Margin = New System.Windows.Forms.Padding(6, 4, 6, 4)
        Me.txtOp5.Name = "txtOp5"
        Me.txtOp5.Size = New System.Drawing.Size(307, 22)
        Me.txtOp5.TabIndex = 113
        Me.txtOp5.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtOp5.TextControl = ""
        Me.txtOp5.TextDecimalLen = 2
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
        Me.txtOp4.Location = New System.Drawing.Point(134, 85)
        Me.txtOp4.Margin = New System.Windows.Forms.Padding(6, 4, 6, 4)
        Me.txtOp4.Name = "txtOp4"
        Me.txtOp4.Size = New System.Drawing.Size(307, 22)
        Me.txtOp4.TabIndex = 112
        Me.txtOp4.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtOp4.TextControl = ""
        Me.txtOp4.TextDecimalLen = 2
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
        Me.txtOp3.Location = New System.Drawing.Point(134, 60)
        Me.txtOp3.Margin = New System.Windows.Forms.Padding(6, 4, 6, 4)
        Me.txtOp3.Name = "txtOp3"
        Me.txtOp3.Size = New System.Drawing.Size(307, 22)
        Me.txtOp3.TabIndex = 111
        Me.txtOp3.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtOp3.TextControl = ""
        Me.txtOp3.TextDecimalLen = 2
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
        Me.txtOp2.Location = New System.Drawing.Point(134, 35)
        Me.txtOp2.Margin = New System.Windows.Forms.Padding(6, 4, 6, 4)
        Me.txtOp2.Name = "txtOp2"
        Me.txtOp2.Size = New System.Drawing.Size(307, 22)
        Me.txtOp2.TabIndex = 110
        Me.txtOp2.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtOp2.TextControl = ""
        Me.txtOp2.TextDecimalLen = 2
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
        Me.txtOp1.Location = New System.Drawing.Point(134, 10)
        Me.txtOp1.Margin = New System.Windows.Forms.Padding(6, 4, 6, 4)
        Me.txtOp1.Name = "txtOp1"
        Me.txtOp1.Size = New System.Drawing.Size(307, 22)
        Me.txtOp1.TabIndex = 109
        Me.txtOp1.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtOp1.TextControl = ""
        Me.txtOp1.TextDecimalLen = 2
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
        'txtContact
        '
        Me.txtContact.BlockMasterType_CodeAllocate = 0
        Me.txtContact.ListBinMC_CodeAllocate = CType(201, Long)
        Me.txtContact.ListLoadType = CybeVia.ListLoadType.Contact
        Me.txtContact.ListParameterGrpCode_CodeAllocate = -1
        Me.txtContact.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.txtContact.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.txtContact.Location = New System.Drawing.Point(320, 156)
        Me.txtContact.Margin = New System.Windows.Forms.Padding(4)
        Me.txtContact.Name = "txtContact"
        Me.txtContact.Size = New System.Drawing.Size(187, 28)
        Me.txtContact.TabIndex = 15368
        Me.txtContact.TextControl = ""
        Me.txtContact.TextGridListName = ""
        Me.txtContact.TextListBefore = ""
        Me.txtContact.TextListHeight = 114
        Me.txtContact.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtContact.TextListValid = CybeVia.TextListValid.ValidTrue
        Me.txtContact.Visible = False
        '
        'KpGridContact
        '
        Me.KpGridContact.BackColor = System.Drawing.Color.Transparent
        Me.KpGridContact.Location = New System.Drawing.Point(14, 34)
        Me.KpGridContact.Margin = New System.Windows.Forms.Padding(4)
        Me.KpGridContact.Name = "KpGridContact"
        Me.KpGridContact.Size = New System.Drawing.Size(950, 282)
        Me.KpGridContact.TabIndex = 3
        '
        'txtSpcContact
        '
        Me.txtSpcContact.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtSpcContact.Location = New System.Drawing.Point(148, 3)
        Me.txtSpcContact.Margin = New System.Windows.Forms.Padding(4)
        Me.txtSpcContact.Name = "txtSpcContact"
        Me.txtSpcContact.Size = New System.Drawing.Size(28, 25)
        Me.txtSpcContact.TabIndex = 2
        Me.txtSpcContact.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtSpcContact.TextControl = "N"
        Me.txtSpcContact.TextDecimalLen = 1
        Me.txtSpcContact.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtSpcContact.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtSpcContact.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtSpcContact.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtSpcContact.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtSpcContact.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtSpcContact.TextMaxLength = 50
        Me.txtSpcContact.TextPasswordChar = Nothing
        '
        'txtAccCategory
        '
        Me.txtAccCategory.BlockMasterType_CodeAllocate = 0
        Me.txtAccCategory.ListBinMC_CodeAllocate = CType(201, Long)
        Me.txtAccCategory.ListLoadType = CybeVia.ListLoadType.AccCategory1
        Me.txtAccCategory.ListParameterGrpCode_CodeAllocate = -1
        Me.txtAccCategory.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.txtAccCategory.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.txtAccCategory.Location = New System.Drawing.Point(431, 171)
        Me.txtAccCategory.Margin = New System.Windows.Forms.Padding(4)
        Me.txtAccCategory.Name = "txtAccCategory"
        Me.txtAccCategory.Size = New System.Drawing.Size(123, 22)
        Me.txtAccCategory.TabIndex = 0
        Me.txtAccCategory.TextControl = "<<---None--->>"
        Me.txtAccCategory.TextGridListName = ""
        Me.txtAccCategory.TextListBefore = ""
        Me.txtAccCategory.TextListHeight = 114
        Me.txtAccCategory.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtAccCategory.TextListValid = CybeVia.TextListValid.ValidTrue
        Me.txtAccCategory.Visible = False
        '
        'txtCategory2
        '
        Me.txtCategory2.BlockMasterType_CodeAllocate = 0
        Me.txtCategory2.ListBinMC_CodeAllocate = CType(201, Long)
        Me.txtCategory2.ListLoadType = CybeVia.ListLoadType.AccCategory2
        Me.txtCategory2.ListParameterGrpCode_CodeAllocate = -1
        Me.txtCategory2.ListTextCategoryType = CybeVia.TextCategoryType.Category2
        Me.txtCategory2.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.txtCategory2.Location = New System.Drawing.Point(842, 72)
        Me.txtCategory2.Margin = New System.Windows.Forms.Padding(4)
        Me.txtCategory2.Name = "txtCategory2"
        Me.txtCategory2.Size = New System.Drawing.Size(123, 22)
        Me.txtCategory2.TabIndex = 6
        Me.txtCategory2.TextControl = "<<---None--->>"
        Me.txtCategory2.TextGridListName = ""
        Me.txtCategory2.TextListBefore = ""
        Me.txtCategory2.TextListHeight = 114
        Me.txtCategory2.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtCategory2.TextListValid = CybeVia.TextListValid.ValidTrue
        Me.txtCategory2.Visible = False
        '
        'KpGridW1
        '
        Me.KpGridW1.BackColor = System.Drawing.Color.Transparent
        Me.KpGridW1.Location = New System.Drawing.Point(14, 12)
        Me.KpGridW1.Margin = New System.Windows.Forms.Padding(4)
        Me.KpGridW1.Name = "KpGridW1"
        Me.KpGridW1.Size = New System.Drawing.Size(234, 300)
        Me.KpGridW1.TabIndex = 0
        '
        'txtCategory1
        '
        Me.txtCategory1.BlockMasterType_CodeAllocate = 0
        Me.txtCategory1.ListBinMC_CodeAllocate = CType(201, Long)
        Me.txtCategory1.ListLoadType = CybeVia.ListLoadType.AccCategory1
        Me.txtCategory1.ListParameterGrpCode_CodeAllocate = -1
        Me.txtCategory1.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.txtCategory1.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.txtCategory1.Location = New System.Drawing.Point(608, 72)
        Me.txtCategory1.Margin = New System.Windows.Forms.Padding(4)
        Me.txtCategory1.Name = "txtCategory1"
        Me.txtCategory1.Size = New System.Drawing.Size(123, 22)
        Me.txtCategory1.TabIndex = 5
        Me.txtCategory1.TextControl = "<<---None--->>"
        Me.txtCategory1.TextGridListName = ""
        Me.txtCategory1.TextListBefore = ""
        Me.txtCategory1.TextListHeight = 114
        Me.txtCategory1.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtCategory1.TextListValid = CybeVia.TextListValid.ValidTrue
        Me.txtCategory1.Visible = False
        '
        'txtMultiCurrency
        '
        Me.txtMultiCurrency.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtMultiCurrency.Location = New System.Drawing.Point(692, 73)
        Me.txtMultiCurrency.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.txtMultiCurrency.Name = "txtMultiCurrency"
        Me.txtMultiCurrency.Size = New System.Drawing.Size(22, 22)
        Me.txtMultiCurrency.TabIndex = 10
        Me.txtMultiCurrency.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtMultiCurrency.TextControl = "N"
        Me.txtMultiCurrency.TextDecimalLen = 2
        Me.txtMultiCurrency.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtMultiCurrency.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtMultiCurrency.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtMultiCurrency.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtMultiCurrency.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtMultiCurrency.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtMultiCurrency.TextMaxLength = 0
        Me.txtMultiCurrency.TextPasswordChar = Nothing
        '
        'txtPrintName
        '
        Me.txtPrintName.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtPrintName.Location = New System.Drawing.Point(107, 95)
        Me.txtPrintName.Margin = New System.Windows.Forms.Padding(4)
        Me.txtPrintName.Name = "txtPrintName"
        Me.txtPrintName.Size = New System.Drawing.Size(800, 22)
        Me.txtPrintName.TabIndex = 2
        Me.txtPrintName.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtPrintName.TextControl = ""
        Me.txtPrintName.TextDecimalLen = 2
        Me.txtPrintName.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtPrintName.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtPrintName.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtPrintName.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtPrintName.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtPrintName.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtPrintName.TextMaxLength = 100
        Me.txtPrintName.TextPasswordChar = Nothing
        '
        'txtName
        '
        Me.txtName.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtName.Location = New System.Drawing.Point(107, 45)
        Me.txtName.Margin = New System.Windows.Forms.Padding(4)
        Me.txtName.Name = "txtName"
        Me.txtName.Size = New System.Drawing.Size(357, 22)
        Me.txtName.TabIndex = 0
        Me.txtName.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtName.TextControl = ""
        Me.txtName.TextDecimalLen = 2
        Me.txtName.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtName.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtName.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtName.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtName.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtName.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtName.TextMaxLength = 50
        Me.txtName.TextPasswordChar = Nothing
        '
        'txtAlias
        '
        Me.txtAlias.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtAlias.Location = New System.Drawing.Point(107, 70)
        Me.txtAlias.Margin = New System.Windows.Forms.Padding(4)
        Me.txtAlias.Name = "txtAlias"
        Me.txtAlias.Size = New System.Drawing.Size(357, 22)
        Me.txtAlias.TabIndex = 1
        Me.txtAlias.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtAlias.TextControl = ""
        Me.txtAlias.TextDecimalLen = 2
        Me.txtAlias.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtAlias.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtAlias.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtAlias.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtAlias.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtAlias.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtAlias.TextMaxLength = 50
        Me.txtAlias.TextPasswordChar = Nothing
        '
        'txtCrSaleDays
        '
        Me.txtCrSaleDays.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtCrSaleDays.Location = New System.Drawing.Point(838, 45)
        Me.txtCrSaleDays.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.txtCrSaleDays.Name = "txtCrSaleDays"
        Me.txtCrSaleDays.Size = New System.Drawing.Size(33, 22)
        Me.txtCrSaleDays.TabIndex = 8
        Me.txtCrSaleDays.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtCrSaleDays.TextControl = "0"
        Me.txtCrSaleDays.TextDecimalLen = 2
        Me.txtCrSaleDays.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtCrSaleDays.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtCrSaleDays.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtCrSaleDays.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtCrSaleDays.TextLoadType = CybeVia.TextLoadType.NumbericOnly
        Me.txtCrSaleDays.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtCrSaleDays.TextMaxLength = 3
        Me.txtCrSaleDays.TextPasswordChar = Nothing
        '
        'txtCrDaysPur
        '
        Me.txtCrDaysPur.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtCrDaysPur.Location = New System.Drawing.Point(1022, 46)
        Me.txtCrDaysPur.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.txtCrDaysPur.Name = "txtCrDaysPur"
        Me.txtCrDaysPur.Size = New System.Drawing.Size(32, 22)
        Me.txtCrDaysPur.TabIndex = 9
        Me.txtCrDaysPur.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtCrDaysPur.TextControl = "0"
        Me.txtCrDaysPur.TextDecimalLen = 2
        Me.txtCrDaysPur.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtCrDaysPur.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtCrDaysPur.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtCrDaysPur.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtCrDaysPur.TextLoadType = CybeVia.TextLoadType.NumbericOnly
        Me.txtCrDaysPur.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtCrDaysPur.TextMaxLength = 3
        Me.txtCrDaysPur.TextPasswordChar = Nothing
        '
        'txtBillByBill
        '
        Me.txtBillByBill.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtBillByBill.Location = New System.Drawing.Point(692, 45)
        Me.txtBillByBill.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.txtBillByBill.Name = "txtBillByBill"
        Me.txtBillByBill.Size = New System.Drawing.Size(22, 22)
        Me.txtBillByBill.TabIndex = 7
        Me.txtBillByBill.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtBillByBill.TextControl = "N"
        Me.txtBillByBill.TextDecimalLen = 2
        Me.txtBillByBill.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtBillByBill.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtBillByBill.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtBillByBill.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtBillByBill.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtBillByBill.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtBillByBill.TextMaxLength = 0
        Me.txtBillByBill.TextPasswordChar = Nothing
        '
        'KpGroup1
        '
        Me.KpGroup1.Location = New System.Drawing.Point(2, 28)
        Me.KpGroup1.Margin = New System.Windows.Forms.Padding(4)
        Me.KpGroup1.Name = "KpGroup1"
        Me.KpGroup1.Size = New System.Drawing.Size(1090, 605)
        Me.KpGroup1.TabIndex = 1000
        Me.KpGroup1.TextControl = ""
        '
        'KpBackScreen1
        '
        Me.KpBackScreen1.BackColor = System.Drawing.Color.Silver
        Me.KpBackScreen1.Location = New System.Drawing.Point(2, -2)
        Me.KpBackScreen1.Margin = New System.Windows.Forms.Padding(4)
        Me.KpBackScreen1.Name = "KpBackScreen1"
        Me.KpBackScreen1.Size = New System.Drawing.Size(1280, 658)
        Me.KpBackScreen1.TabIndex = 15221
        Me.KpBackScreen1.TabStop = False
        '
        'frmAccount
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1040, 640)
        Me.Controls.Add(Me.Label58)
        Me.Controls.Add(Me.Label57)
        Me.Controls.Add(Me.Label55)
        Me.Controls.Add(Me.Label54)
        Me.Controls.Add(Me.LblCheckListDetail)
        Me.Controls.Add(Me.txtGrpName)
        Me.Controls.Add(Me.txtTaxType)
        Me.Controls.Add(Me.lblTaxType)
        Me.Controls.Add(Me.Label104)
        Me.Controls.Add(Me.Label103)
        Me.Controls.Add(Me.txtPrvDrCr)
        Me.Controls.Add(Me.txtOpDrCr)
        Me.Controls.Add(Me.lblPrvDrCr)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.txtPrvYrBal)
        Me.Controls.Add(Me.txtOpnBal)
        Me.Controls.Add(Me.lblMultiCurr)
        Me.Controls.Add(Me.lblPrvBal)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.txtMultiCurrency)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.cmdQuit)
        Me.Controls.Add(Me.lblBillByBill)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.lblCrDPur)
        Me.Controls.Add(Me.txtPrintName)
        Me.Controls.Add(Me.lblCrDsale)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.txtName)
        Me.Controls.Add(Me.txtAlias)
        Me.Controls.Add(Me.txtCrSaleDays)
        Me.Controls.Add(Me.txtCrDaysPur)
        Me.Controls.Add(Me.txtBillByBill)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.KpGroup1)
        Me.Controls.Add(Me.KpBackScreen1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.KeyPreview = True
        Me.Name = "frmAccount"
        Me.ShowInTaskbar = False
        Me.Text = "frmAccount"
        Me.TabControl1.ResumeLayout(False)
        Me.TabAddress.ResumeLayout(False)
        Me.TabAddress.PerformLayout()
        Me.TabPanInfo.ResumeLayout(False)
        Me.TabPanInfo.PerformLayout()
        Me.TabAddFeature.ResumeLayout(False)
        Me.TabAddFeature.PerformLayout()
        Me.TabBankInfo.ResumeLayout(False)
        Me.TabBankInfo.PerformLayout()
        Me.TabNotes.ResumeLayout(False)
        Me.TabNotes.PerformLayout()
        Me.TabAccOptFld.ResumeLayout(False)
        Me.TabAccOptFld.PerformLayout()
        Me.TabContact.ResumeLayout(False)
        Me.TabContact.PerformLayout()
        Me.TabAccImage.ResumeLayout(False)
        CType(Me.AccImage, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabCategory.ResumeLayout(False)
        Me.TabCategory.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
