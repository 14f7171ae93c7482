Partial Class frmItem
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart4()
        '
        'txtSerialWise
        '
        Me.txtSerialWise.Location = New System.Drawing.Point(325, 89)
        Me.txtSerialWise.Margin = New System.Windows.Forms.Padding(4)
        Me.txtSerialWise.Name = "txtSerialWise"
        Me.txtSerialWise.Size = New System.Drawing.Size(22, 22)
        Me.txtSerialWise.TabIndex = 59
        Me.txtSerialWise.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtSerialWise.TextControl = "N"
        Me.txtSerialWise.TextDecimalLen = 2
        Me.txtSerialWise.TextFromGrid = CybeVia.TextFromGrid.NormalText
        Me.txtSerialWise.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtSerialWise.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtSerialWise.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtSerialWise.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtSerialWise.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtSerialWise.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtSerialWise.TextMaxLength = 0
        Me.txtSerialWise.TextPasswordChar = Nothing
        '
        'TabDesNotes
        '
        Me.TabDesNotes.BackColor = System.Drawing.SystemColors.Control
        Me.TabDesNotes.Controls.Add(Me.Button8)
        Me.TabDesNotes.Controls.Add(Me.Button9)
        Me.TabDesNotes.Controls.Add(Me.Label12)
        Me.TabDesNotes.Controls.Add(Me.Label13)
        Me.TabDesNotes.Controls.Add(Me.Label14)
        Me.TabDesNotes.Controls.Add(Me.Label15)
        Me.TabDesNotes.Controls.Add(Me.Label28)
        Me.TabDesNotes.Controls.Add(Me.Label59)
        Me.TabDesNotes.Controls.Add(Me.Label60)
        Me.TabDesNotes.Controls.Add(Me.Label43)
        Me.TabDesNotes.Controls.Add(Me.Label44)
        Me.TabDesNotes.Controls.Add(Me.Label45)
        Me.TabDesNotes.Controls.Add(Me.Label50)
        Me.TabDesNotes.Controls.Add(Me.Label55)
        Me.TabDesNotes.Controls.Add(Me.txtItemDes10)
        Me.TabDesNotes.Controls.Add(Me.txtItemDes9)
        Me.TabDesNotes.Controls.Add(Me.txtItemDes8)
        Me.TabDesNotes.Controls.Add(Me.txtItemDes6)
        Me.TabDesNotes.Controls.Add(Me.txtItemDes7)
        Me.TabDesNotes.Controls.Add(Me.txtItemNotes1)
        Me.TabDesNotes.Controls.Add(Me.txtItemNotes2)
        Me.TabDesNotes.Controls.Add(Me.txtItemDes5)
        Me.TabDesNotes.Controls.Add(Me.txtItemDes4)
        Me.TabDesNotes.Controls.Add(Me.txtItemDes3)
        Me.TabDesNotes.Controls.Add(Me.txtItemDes1)
        Me.TabDesNotes.Controls.Add(Me.txtItemDes2)
        Me.TabDesNotes.Location = New System.Drawing.Point(4, 22)
        Me.TabDesNotes.Name = "TabDesNotes"
        Me.TabDesNotes.Padding = New System.Windows.Forms.Padding(3)
        Me.TabDesNotes.Size = New System.Drawing.Size(977, 416)
        Me.TabDesNotes.TabIndex = 3
        Me.TabDesNotes.Text = "Item Descriptions/Item Notes"
        '
        'Button8
        '
        Me.Button8.Location = New System.Drawing.Point(10, 387)
        Me.Button8.Name = "Button8"
        Me.Button8.Size = New System.Drawing.Size(93, 23)
        Me.Button8.TabIndex = 75
        Me.Button8.Text = "<<= F1 - Back"
        Me.Button8.UseVisualStyleBackColor = True
        '
        'Button9
        '
        Me.Button9.Location = New System.Drawing.Point(870, 387)
        Me.Button9.Name = "Button9"
        Me.Button9.Size = New System.Drawing.Size(93, 23)
        Me.Button9.TabIndex = 88
        Me.Button9.Text = "Next - F2 =>>"
        Me.Button9.UseVisualStyleBackColor = True
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.Location = New System.Drawing.Point(446, 87)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(75, 16)
        Me.Label12.TabIndex = 15247
        Me.Label12.Text = "Item Desc9"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.Location = New System.Drawing.Point(446, 112)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(82, 16)
        Me.Label13.TabIndex = 15246
        Me.Label13.Text = "Item Desc10"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.Location = New System.Drawing.Point(444, 62)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(75, 16)
        Me.Label14.TabIndex = 15245
        Me.Label14.Text = "Item Desc8"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.Location = New System.Drawing.Point(444, 37)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(75, 16)
        Me.Label15.TabIndex = 15244
        Me.Label15.Text = "Item Desc7"
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label28.Location = New System.Drawing.Point(444, 12)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(75, 16)
        Me.Label28.TabIndex = 15243
        Me.Label28.Text = "Item Desc6"
        '
        'Label59
        '
        Me.Label59.AutoSize = True
        Me.Label59.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label59.Location = New System.Drawing.Point(12, 187)
        Me.Label59.Name = "Label59"
        Me.Label59.Size = New System.Drawing.Size(51, 16)
        Me.Label59.TabIndex = 15237
        Me.Label59.Text = "Notes2"
        '
        'Label60
        '
        Me.Label60.AutoSize = True
        Me.Label60.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label60.Location = New System.Drawing.Point(12, 162)
        Me.Label60.Name = "Label60"
        Me.Label60.Size = New System.Drawing.Size(51, 16)
        Me.Label60.TabIndex = 15236
        Me.Label60.Text = "Notes1"
        '
        'Label43
        '
        Me.Label43.AutoSize = True
        Me.Label43.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label43.Location = New System.Drawing.Point(12, 87)
        Me.Label43.Name = "Label43"
        Me.Label43.Size = New System.Drawing.Size(75, 16)
        Me.Label43.TabIndex = 15230
        Me.Label43.Text = "Item Desc4"
        '
        'Label44
        '
        Me.Label44.AutoSize = True
        Me.Label44.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label44.Location = New System.Drawing.Point(12, 112)
        Me.Label44.Name = "Label44"
        Me.Label44.Size = New System.Drawing.Size(75, 16)
        Me.Label44.TabIndex = 15229
        Me.Label44.Text = "Item Desc5"
        '
        'Label45
        '
        Me.Label45.AutoSize = True
        Me.Label45.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label45.Location = New System.Drawing.Point(12, 62)
        Me.Label45.Name = "Label45"
        Me.Label45.Size = New System.Drawing.Size(75, 16)
        Me.Label45.TabIndex = 15228
        Me.Label45.Text = "Item Desc3"
        '
        'Label50
        '
        Me.Label50.AutoSize = True
        Me.Label50.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label50.Location = New System.Drawing.Point(12, 37)
        Me.Label50.Name = "Label50"
        Me.Label50.Size = New System.Drawing.Size(75, 16)
        Me.Label50.TabIndex = 15227
        Me.Label50.Text = "Item Desc2"
        '
        'Label55
        '
        Me.Label55.AutoSize = True
        Me.Label55.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label55.Location = New System.Drawing.Point(12, 12)
        Me.Label55.Name = "Label55"
        Me.Label55.Size = New System.Drawing.Size(75, 16)
        Me.Label55.TabIndex = 15226
        Me.Label55.Text = "Item Desc1"
        '
        'txtItemDes10
        '
        Me.txtItemDes10.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtItemDes10.Location = New System.Drawing.Point(534, 110)
        Me.txtItemDes10.Margin = New System.Windows.Forms.Padding(4)
        Me.txtItemDes10.Name = "txtItemDes10"
        Me.txtItemDes10.Size = New System.Drawing.Size(329, 22)
        Me.txtItemDes10.TabIndex = 85
        Me.txtItemDes10.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtItemDes10.TextControl = ""
        Me.txtItemDes10.TextDecimalLen = 2
        Me.txtItemDes10.TextFromGrid = CybeVia.TextFromGrid.NormalText
        Me.txtItemDes10.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtItemDes10.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtItemDes10.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtItemDes10.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtItemDes10.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtItemDes10.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtItemDes10.TextMaxLength = 50
        Me.txtItemDes10.TextPasswordChar = Nothing
        '
        'txtItemDes9
        '
        Me.txtItemDes9.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtItemDes9.Location = New System.Drawing.Point(534, 85)
        Me.txtItemDes9.Margin = New System.Windows.Forms.Padding(4)
        Me.txtItemDes9.Name = "txtItemDes9"
        Me.txtItemDes9.Size = New System.Drawing.Size(329, 22)
        Me.txtItemDes9.TabIndex = 84
        Me.txtItemDes9.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtItemDes9.TextControl = ""
        Me.txtItemDes9.TextDecimalLen = 2
        Me.txtItemDes9.TextFromGrid = CybeVia.TextFromGrid.NormalText
        Me.txtItemDes9.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtItemDes9.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtItemDes9.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtItemDes9.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtItemDes9.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtItemDes9.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtItemDes9.TextMaxLength = 50
        Me.txtItemDes9.TextPasswordChar = Nothing
        '
        'txtItemDes8
        '
        Me.txtItemDes8.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtItemDes8.Location = New System.Drawing.Point(534, 60)
        Me.txtItemDes8.Margin = New System.Windows.Forms.Padding(4)
        Me.txtItemDes8.Name = "txtItemDes8"
        Me.txtItemDes8.Size = New System.Drawing.Size(329, 22)
        Me.txtItemDes8.TabIndex = 83
        Me.txtItemDes8.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtItemDes8.TextControl = ""
        Me.txtItemDes8.TextDecimalLen = 2
        Me.txtItemDes8.TextFromGrid = CybeVia.TextFromGrid.NormalText
        Me.txtItemDes8.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtItemDes8.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtItemDes8.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtItemDes8.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtItemDes8.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtItemDes8.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtItemDes8.TextMaxLength = 50
        Me.txtItemDes8.TextPasswordChar = Nothing
        '
        'txtItemDes6
        '
        Me.txtItemDes6.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtItemDes6.Location = New System.Drawing.Point(534, 10)
        Me.txtItemDes6.Margin = New System.Windows.Forms.Padding(4)
        Me.txtItemDes6.Name = "txtItemDes6"
        Me.txtItemDes6.Size = New System.Drawing.Size(329, 22)
        Me.txtItemDes6.TabIndex = 81
        Me.txtItemDes6.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtItemDes6.TextControl = ""
        Me.txtItemDes6.TextDecimalLen = 2
        Me.txtItemDes6.TextFromGrid = CybeVia.TextFromGrid.NormalText
        Me.txtItemDes6.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtItemDes6.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtItemDes6.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtItemDes6.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtItemDes6.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtItemDes6.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtItemDes6.TextMaxLength = 50
        Me.txtItemDes6.TextPasswordChar = Nothing
        '
        'txtItemDes7
        '
        Me.txtItemDes7.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtItemDes7.Location = New System.Drawing.Point(534, 35)
        Me.txtItemDes7.Margin = New System.Windows.Forms.Padding(4)
        Me.txtItemDes7.Name = "txtItemDes7"
        Me.txtItemDes7.Size = New System.Drawing.Size(329, 22)
        Me.txtItemDes7.TabIndex = 82
        Me.txtItemDes7.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtItemDes7.TextControl = ""
        Me.txtItemDes7.TextDecimalLen = 2
        Me.txtItemDes7.TextFromGrid = CybeVia.TextFromGrid.NormalText
        Me.txtItemDes7.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtItemDes7.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtItemDes7.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtItemDes7.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtItemDes7.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtItemDes7.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtItemDes7.TextMaxLength = 50
        Me.txtItemDes7.TextPasswordChar = Nothing
        '
        'txtItemNotes1
        '
        Me.txtItemNotes1.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtItemNotes1.Location = New System.Drawing.Point(104, 160)
        Me.txtItemNotes1.Margin = New System.Windows.Forms.Padding(4)
        Me.txtItemNotes1.Name = "txtItemNotes1"
        Me.txtItemNotes1.Size = New System.Drawing.Size(759, 22)
        Me.txtItemNotes1.TabIndex = 86
        Me.txtItemNotes1.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtItemNotes1.TextControl = ""
        Me.txtItemNotes1.TextDecimalLen = 2
        Me.txtItemNotes1.TextFromGrid = CybeVia.TextFromGrid.NormalText
        Me.txtItemNotes1.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtItemNotes1.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtItemNotes1.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtItemNotes1.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtItemNotes1.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtItemNotes1.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtItemNotes1.TextMaxLength = 80
        Me.txtItemNotes1.TextPasswordChar = Nothing
        '
        'txtItemNotes2
        '
        Me.txtItemNotes2.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtItemNotes2.Location = New System.Drawing.Point(104, 185)
        Me.txtItemNotes2.Margin = New System.Windows.Forms.Padding(4)
        Me.txtItemNotes2.Name = "txtItemNotes2"
        Me.txtItemNotes2.Size = New System.Drawing.Size(759, 22)
        Me.txtItemNotes2.TabIndex = 87
        Me.txtItemNotes2.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtItemNotes2.TextControl = ""
        Me.txtItemNotes2.TextDecimalLen = 2
        Me.txtItemNotes2.TextFromGrid = CybeVia.TextFromGrid.NormalText
        Me.txtItemNotes2.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtItemNotes2.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtItemNotes2.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtItemNotes2.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtItemNotes2.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtItemNotes2.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtItemNotes2.TextMaxLength = 80
        Me.txtItemNotes2.TextPasswordChar = Nothing
        '
        'txtItemDes5
        '
        Me.txtItemDes5.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtItemDes5.Location = New System.Drawing.Point(104, 110)
        Me.txtItemDes5.Margin = New System.Windows.Forms.Padding(4)
        Me.txtItemDes5.Name = "txtItemDes5"
        Me.txtItemDes5.Size = New System.Drawing.Size(336, 22)
        Me.txtItemDes5.TabIndex = 80
        Me.txtItemDes5.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtItemDes5.TextControl = ""
        Me.txtItemDes5.TextDecimalLen = 2
        Me.txtItemDes5.TextFromGrid = CybeVia.TextFromGrid.NormalText
        Me.txtItemDes5.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtItemDes5.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtItemDes5.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtItemDes5.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtItemDes5.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtItemDes5.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtItemDes5.TextMaxLength = 50
        Me.txtItemDes5.TextPasswordChar = Nothing
        '
        'txtItemDes4
        '
        Me.txtItemDes4.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtItemDes4.Location = New System.Drawing.Point(104, 85)
        Me.txtItemDes4.Margin = New System.Windows.Forms.Padding(4)
        Me.txtItemDes4.Name = "txtItemDes4"
        Me.txtItemDes4.Size = New System.Drawing.Size(336, 22)
        Me.txtItemDes4.TabIndex = 79
        Me.txtItemDes4.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtItemDes4.TextControl = ""
        Me.txtItemDes4.TextDecimalLen = 2
        Me.txtItemDes4.TextFromGrid = CybeVia.TextFromGrid.NormalText
        Me.txtItemDes4.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtItemDes4.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtItemDes4.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtItemDes4.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtItemDes4.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtItemDes4.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtItemDes4.TextMaxLength = 50
        Me.txtItemDes4.TextPasswordChar = Nothing
        '
        'txtItemDes3
        '
        Me.txtItemDes3.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtItemDes3.Location = New System.Drawing.Point(104, 60)
        Me.txtItemDes3.Margin = New System.Windows.Forms.Padding(4)
        Me.txtItemDes3.Name = "txtItemDes3"
        Me.txtItemDes3.Size = New System.Drawing.Size(336, 22)
        Me.txtItemDes3.TabIndex = 78
        Me.txtItemDes3.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtItemDes3.TextControl = ""
        Me.txtItemDes3.TextDecimalLen = 2
        Me.txtItemDes3.TextFromGrid = CybeVia.TextFromGrid.NormalText
        Me.txtItemDes3.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtItemDes3.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtItemDes3.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtItemDes3.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtItemDes3.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtItemDes3.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtItemDes3.TextMaxLength = 50
        Me.txtItemDes3.TextPasswordChar = Nothing
        '
        'txtItemDes1
        '
        Me.txtItemDes1.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtItemDes1.Location = New System.Drawing.Point(104, 10)
        Me.txtItemDes1.Margin = New System.Windows.Forms.Padding(4)
        Me.txtItemDes1.Name = "txtItemDes1"
        Me.txtItemDes1.Size = New System.Drawing.Size(336, 22)
        Me.txtItemDes1.TabIndex = 76
        Me.txtItemDes1.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtItemDes1.TextControl = ""
        Me.txtItemDes1.TextDecimalLen = 2
        Me.txtItemDes1.TextFromGrid = CybeVia.TextFromGrid.NormalText
        Me.txtItemDes1.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtItemDes1.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtItemDes1.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtItemDes1.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtItemDes1.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtItemDes1.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtItemDes1.TextMaxLength = 50
        Me.txtItemDes1.TextPasswordChar = Nothing
        '
        'txtItemDes2
        '
        Me.txtItemDes2.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtItemDes2.Location = New System.Drawing.Point(104, 35)
        Me.txtItemDes2.Margin = New System.Windows.Forms.Padding(4)
        Me.txtItemDes2.Name = "txtItemDes2"
        Me.txtItemDes2.Size = New System.Drawing.Size(336, 22)
        Me.txtItemDes2.TabIndex = 77
        Me.txtItemDes2.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtItemDes2.TextControl = ""
        Me.txtItemDes2.TextDecimalLen = 2
        Me.txtItemDes2.TextFromGrid = CybeVia.TextFromGrid.NormalText
        Me.txtItemDes2.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtItemDes2.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtItemDes2.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtItemDes2.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtItemDes2.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtItemDes2.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtItemDes2.TextMaxLength = 50
        Me.txtItemDes2.TextPasswordChar = Nothing
        '
        'TabOptFld
        '
        Me.TabOptFld.BackColor = System.Drawing.SystemColors.Control
        Me.TabOptFld.Controls.Add(Me.LM1)
        Me.TabOptFld.Controls.Add(Me.LM2)
        Me.TabOptFld.Controls.Add(Me.LM3)
        Me.TabOptFld.Controls.Add(Me.LM13)
        Me.TabOptFld.Controls.Add(Me.LM18)
        Me.TabOptFld.Controls.Add(Me.LM14)
        Me.TabOptFld.Controls.Add(Me.LM19)
        Me.TabOptFld.Controls.Add(Me.LM15)
        Me.TabOptFld.Controls.Add(Me.LM20)
        Me.TabOptFld.Controls.Add(Me.LM11)
        Me.TabOptFld.Controls.Add(Me.LM12)
        Me.TabOptFld.Controls.Add(Me.LM16)
        Me.TabOptFld.Controls.Add(Me.LM17)
        Me.TabOptFld.Controls.Add(Me.LM10)
        Me.TabOptFld.Controls.Add(Me.LM9)
        Me.TabOptFld.Controls.Add(Me.LM8)
        Me.TabOptFld.Controls.Add(Me.LM7)
        Me.TabOptFld.Controls.Add(Me.LM6)
        Me.TabOptFld.Controls.Add(Me.LM5)
        Me.TabOptFld.Controls.Add(Me.LM4)
        Me.TabOptFld.Controls.Add(Me.lblOp20)
        Me.TabOptFld.Controls.Add(Me.lblOp19)
        Me.TabOptFld.Controls.Add(Me.lblOp18)
        Me.TabOptFld.Controls.Add(Me.lblOp17)
        Me.TabOptFld.Controls.Add(Me.lblOp16)
        Me.TabOptFld.Controls.Add(Me.lblOp15)
        Me.TabOptFld.Controls.Add(Me.lblOp14)
        Me.TabOptFld.Controls.Add(Me.lblOp13)
        Me.TabOptFld.Controls.Add(Me.lblOp12)
        Me.TabOptFld.Controls.Add(Me.lblOp11)
        Me.TabOptFld.Controls.Add(Me.lblOp10)
        Me.TabOptFld.Controls.Add(Me.lblOp9)
        Me.TabOptFld.Controls.Add(Me.lblOp8)
        Me.TabOptFld.Controls.Add(Me.lblOp7)
        Me.TabOptFld.Controls.Add(Me.lblOp6)
        Me.TabOptFld.Controls.Add(Me.lblOp5)
        Me.TabOptFld.Controls.Add(Me.lblOp4)
        Me.TabOptFld.Controls.Add(Me.lblOp3)
        Me.TabOptFld.Controls.Add(Me.lblOp2)
        Me.TabOptFld.Controls.Add(Me.lblOp1)
        Me.TabOptFld.Controls.Add(Me.Button10)
        Me.TabOptFld.Controls.Add(Me.Button11)
        Me.TabOptFld.Controls.Add(Me.txtOp20)
        Me.TabOptFld.Controls.Add(Me.txtOp19)
        Me.TabOptFld.Controls.Add(Me.txtOp18)
        Me.TabOptFld.Controls.Add(Me.txtOp17)
        Me.TabOptFld.Controls.Add(Me.txtOp16)
        Me.TabOptFld.Controls.Add(Me.txtOp15)
        Me.TabOptFld.Controls.Add(Me.txtOp14)
        Me.TabOptFld.Controls.Add(Me.txtOp13)
        Me.TabOptFld.Controls.Add(Me.txtOp12)
        Me.TabOptFld.Controls.Add(Me.txtOp11)
        Me.TabOptFld.Controls.Add(Me.txtOp10)
        Me.TabOptFld.Controls.Add(Me.txtOp9)
        Me.TabOptFld.Controls.Add(Me.txtOp8)
        Me.TabOptFld.Controls.Add(Me.txtOp7)
        Me.TabOptFld.Controls.Add(Me.txtOp6)
        Me.TabOptFld.Controls.Add(Me.txtOp5)
        Me.TabOptFld.Controls.Add(Me.txtOp4)
        Me.TabOptFld.Controls.Add(Me.txtOp3)
        Me.TabOptFld.Controls.Add(Me.txtOp2)
        Me.TabOptFld.Controls.Add(Me.txtOp1)
        Me.TabOptFld.Location = New System.Drawing.Point(4, 22)
        Me.TabOptFld.Name = "TabOptFld"
        Me.TabOptFld.Padding = New System.Windows.Forms.Padding(3)
        Me.TabOptFld.Size = New System.Drawing.Size(977, 416)
        Me.TabOptFld.TabIndex = 7
        Me.TabOptFld.Text = "Optional Feilds"
        '
        'LM1
        '
        Me.LM1.BlockMasterType_CodeAllocate = 0
        Me.LM1.ListBinMC_CodeAllocate = 201
        Me.LM1.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.LM1.ListParameterGrpCode_CodeAllocate = -1
        Me.LM1.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.LM1.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.LM1.Location = New System.Drawing.Point(265, 302)
        Me.LM1.Margin = New System.Windows.Forms.Padding(4)
        Me.LM1.Name = "LM1"
        Me.LM1.Size = New System.Drawing.Size(26, 21)
        Me.LM1.TabIndex = 15318
        Me.LM1.TextControl = ""
        Me.LM1.TextGridListName = ""
        Me.LM1.TextListBefore = ""
        Me.LM1.TextListHeight = 114
        Me.LM1.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.LM1.TextListValid = CybeVia.TextListValid.ValidTrue
        Me.LM1.Visible = False
        '
        'LM2
        '
        Me.LM2.BlockMasterType_CodeAllocate = 0
        Me.LM2.ListBinMC_CodeAllocate = 201
        Me.LM2.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.LM2.ListParameterGrpCode_CodeAllocate = -1
        Me.LM2.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.LM2.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.LM2.Location = New System.Drawing.Point(297, 302)
        Me.LM2.Margin = New System.Windows.Forms.Padding(4)
        Me.LM2.Name = "LM2"
        Me.LM2.Size = New System.Drawing.Size(26, 21)
        Me.LM2.TabIndex = 15319
        Me.LM2.TextControl = ""
        Me.LM2.TextGridListName = ""
        Me.LM2.TextListBefore = ""
        Me.LM2.TextListHeight = 114
        Me.LM2.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.LM2.TextListValid = CybeVia.TextListValid.ValidTrue
        Me.LM2.Visible = False
        '
        'LM3
        '
        Me.LM3.BlockMasterType_CodeAllocate = 0
        Me.LM3.ListBinMC_CodeAllocate = 201
        Me.LM3.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.LM3.ListParameterGrpCode_CodeAllocate = -1
        Me.LM3.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.LM3.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.LM3.Location = New System.Drawing.Point(329, 302)
        Me.LM3.Margin = New System.Windows.Forms.Padding(4)
        Me.LM3.Name = "LM3"
        Me.LM3.Size = New System.Drawing.Size(26, 21)
        Me.LM3.TabIndex = 15320
        Me.LM3.TextControl = ""
        Me.LM3.TextGridListName = ""
        Me.LM3.TextListBefore = ""
        Me.LM3.TextListHeight = 114
        Me.LM3.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.LM3.TextListValid = CybeVia.TextListValid.ValidTrue
        Me.LM3.Visible = False
        '
        'LM13
        '
        Me.LM13.BlockMasterType_CodeAllocate = 0
        Me.LM13.ListBinMC_CodeAllocate = 201
        Me.LM13.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.LM13.ListParameterGrpCode_CodeAllocate = -1
        Me.LM13.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.LM13.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.LM13.Location = New System.Drawing.Point(544, 304)
        Me.LM13.Margin = New System.Windows.Forms.Padding(4)
        Me.LM13.Name = "LM13"
        Me.LM13.Size = New System.Drawing.Size(26, 21)
        Me.LM13.TabIndex = 15330
        Me.LM13.TextControl = ""
        Me.LM13.TextGridListName = ""
        Me.LM13.TextListBefore = ""
        Me.LM13.TextListHeight = 114
        Me.LM13.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.LM13.TextListValid = CybeVia.TextListValid.ValidTrue
        Me.LM13.Visible = False
        '
        'LM18
        '
        Me.LM18.BlockMasterType_CodeAllocate = 0
        Me.LM18.ListBinMC_CodeAllocate = 201
        Me.LM18.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.LM18.ListParameterGrpCode_CodeAllocate = -1
        Me.LM18.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.LM18.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.LM18.Location = New System.Drawing.Point(544, 331)
        Me.LM18.Margin = New System.Windows.Forms.Padding(4)
        Me.LM18.Name = "LM18"
        Me.LM18.Size = New System.Drawing.Size(26, 21)
        Me.LM18.TabIndex = 15335
        Me.LM18.TextControl = ""
        Me.LM18.TextGridListName = ""
        Me.LM18.TextListBefore = ""
        Me.LM18.TextListHeight = 114
        Me.LM18.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.LM18.TextListValid = CybeVia.TextListValid.ValidTrue
        Me.LM18.Visible = False
        '
        'LM14
        '
        Me.LM14.BlockMasterType_CodeAllocate = 0
        Me.LM14.ListBinMC_CodeAllocate = 201
        Me.LM14.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.LM14.ListParameterGrpCode_CodeAllocate = -1
        Me.LM14.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.LM14.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.LM14.Location = New System.Drawing.Point(574, 304)
        Me.LM14.Margin = New System.Windows.Forms.Padding(4)
        Me.LM14.Name = "LM14"
        Me.LM14.Size = New System.Drawing.Size(26, 21)
        Me.LM14.TabIndex = 15331
        Me.LM14.TextControl = ""
        Me.LM14.TextGridListName = ""
        Me.LM14.TextListBefore = ""
        Me.LM14.TextListHeight = 114
        Me.LM14.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.LM14.TextListValid = CybeVia.TextListValid.ValidTrue
        Me.LM14.Visible = False
        '
        'LM19
        '
        Me.LM19.BlockMasterType_CodeAllocate = 0
        Me.LM19.ListBinMC_CodeAllocate = 201
        Me.LM19.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.LM19.ListParameterGrpCode_CodeAllocate = -1
        Me.LM19.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.LM19.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.LM19.Location = New System.Drawing.Point(574, 329)
        Me.LM19.Margin = New System.Windows.Forms.Padding(4)
        Me.LM19.Name = "LM19"
        Me.LM19.Size = New System.Drawing.Size(26, 21)
        Me.LM19.TabIndex = 15336
        Me.LM19.TextControl = ""
        Me.LM19.TextGridListName = ""
        Me.LM19.TextListBefore = ""
        Me.LM19.TextListHeight = 114
        Me.LM19.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.LM19.TextListValid = CybeVia.TextListValid.ValidTrue
        Me.LM19.Visible = False
        '
        'LM15
        '
        Me.LM15.BlockMasterType_CodeAllocate = 0
        Me.LM15.ListBinMC_CodeAllocate = 201
        Me.LM15.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.LM15.ListParameterGrpCode_CodeAllocate = -1
        Me.LM15.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.LM15.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.LM15.Location = New System.Drawing.Point(606, 304)
        Me.LM15.Margin = New System.Windows.Forms.Padding(4)
        Me.LM15.Name = "LM15"
        Me.LM15.Size = New System.Drawing.Size(26, 21)
        Me.LM15.TabIndex = 15332
        Me.LM15.TextControl = ""
        Me.LM15.TextGridListName = ""
        Me.LM15.TextListBefore = ""
        Me.LM15.TextListHeight = 114
        Me.LM15.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.LM15.TextListValid = CybeVia.TextListValid.ValidTrue
        Me.LM15.Visible = False
        '
        'LM20
        '
        Me.LM20.BlockMasterType_CodeAllocate = 0
        Me.LM20.ListBinMC_CodeAllocate = 201
        Me.LM20.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.LM20.ListParameterGrpCode_CodeAllocate = -1
        Me.LM20.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.LM20.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.LM20.Location = New System.Drawing.Point(610, 331)
        Me.LM20.Margin = New System.Windows.Forms.Padding(4)
        Me.LM20.Name = "LM20"
        Me.LM20.Size = New System.Drawing.Size(26, 21)
        Me.LM20.TabIndex = 15337
        Me.LM20.TextControl = ""
        Me.LM20.TextGridListName = ""
        Me.LM20.TextListBefore = ""
        Me.LM20.TextListHeight = 114
        Me.LM20.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.LM20.TextListValid = CybeVia.TextListValid.ValidTrue
        Me.LM20.Visible = False
        '
        'LM11
        '
        Me.LM11.BlockMasterType_CodeAllocate = 0
        Me.LM11.ListBinMC_CodeAllocate = 201
        Me.LM11.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.LM11.ListParameterGrpCode_CodeAllocate = -1
        Me.LM11.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.LM11.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.LM11.Location = New System.Drawing.Point(477, 302)
        Me.LM11.Margin = New System.Windows.Forms.Padding(4)
        Me.LM11.Name = "LM11"
        Me.LM11.Size = New System.Drawing.Size(26, 21)
        Me.LM11.TabIndex = 15328
        Me.LM11.TextControl = ""
        Me.LM11.TextGridListName = ""
        Me.LM11.TextListBefore = ""
        Me.LM11.TextListHeight = 114
        Me.LM11.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.LM11.TextListValid = CybeVia.TextListValid.ValidTrue
        Me.LM11.Visible = False
        '
        'LM12
        '
        Me.LM12.BlockMasterType_CodeAllocate = 0
        Me.LM12.ListBinMC_CodeAllocate = 201
        Me.LM12.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.LM12.ListParameterGrpCode_CodeAllocate = -1
        Me.LM12.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.LM12.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.LM12.Location = New System.Drawing.Point(512, 304)
        Me.LM12.Margin = New System.Windows.Forms.Padding(4)
        Me.LM12.Name = "LM12"
        Me.LM12.Size = New System.Drawing.Size(26, 21)
        Me.LM12.TabIndex = 15329
        Me.LM12.TextControl = ""
        Me.LM12.TextGridListName = ""
        Me.LM12.TextListBefore = ""
        Me.LM12.TextListHeight = 114
        Me.LM12.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.LM12.TextListValid = CybeVia.TextListValid.ValidTrue
        Me.LM12.Visible = False
        '
        'LM16
        '
        Me.LM16.BlockMasterType_CodeAllocate = 0
        Me.LM16.ListBinMC_CodeAllocate = 201
        Me.LM16.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.LM16.ListParameterGrpCode_CodeAllocate = -1
        Me.LM16.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.LM16.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.LM16.Location = New System.Drawing.Point(477, 329)
        Me.LM16.Margin = New System.Windows.Forms.Padding(4)
        Me.LM16.Name = "LM16"
        Me.LM16.Size = New System.Drawing.Size(26, 21)
        Me.LM16.TabIndex = 15333
        Me.LM16.TextControl = ""
        Me.LM16.TextGridListName = ""
        Me.LM16.TextListBefore = ""
        Me.LM16.TextListHeight = 114
        Me.LM16.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.LM16.TextListValid = CybeVia.TextListValid.ValidTrue
        Me.LM16.Visible = False
        '
        'LM17
        '
        Me.LM17.BlockMasterType_CodeAllocate = 0
        Me.LM17.ListBinMC_CodeAllocate = 201
        Me.LM17.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.LM17.ListParameterGrpCode_CodeAllocate = -1
        Me.LM17.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.LM17.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.LM17.Location = New System.Drawing.Point(512, 331)
        Me.LM17.Margin = New System.Windows.Forms.Padding(4)
        Me.LM17.Name = "LM17"
        Me.LM17.Size = New System.Drawing.Size(26, 21)
        Me.LM17.TabIndex = 15334
        Me.LM17.TextControl = ""
        Me.LM17.TextGridListName = ""
        Me.LM17.TextListBefore = ""
        Me.LM17.TextListHeight = 114
        Me.LM17.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.LM17.TextListValid = CybeVia.TextListValid.ValidTrue
        Me.LM17.Visible = False
        '
        'LM10
        '
        Me.LM10.BlockMasterType_CodeAllocate = 0
        Me.LM10.ListBinMC_CodeAllocate = 201
        Me.LM10.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.LM10.ListParameterGrpCode_CodeAllocate = -1
        Me.LM10.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.LM10.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.LM10.Location = New System.Drawing.Point(393, 329)
        Me.LM10.Margin = New System.Windows.Forms.Padding(4)
        Me.LM10.Name = "LM10"
        Me.LM10.Size = New System.Drawing.Size(26, 21)
        Me.LM10.TabIndex = 15327
        Me.LM10.TextControl = ""
        Me.LM10.TextGridListName = ""
        Me.LM10.TextListBefore = ""
        Me.LM10.TextListHeight = 114
        Me.LM10.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.LM10.TextListValid = CybeVia.TextListValid.ValidTrue
        Me.LM10.Visible = False
        '
        'LM9
        '
        Me.LM9.BlockMasterType_CodeAllocate = 0
        Me.LM9.ListBinMC_CodeAllocate = 201
        Me.LM9.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.LM9.ListParameterGrpCode_CodeAllocate = -1
        Me.LM9.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.LM9.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.LM9.Location = New System.Drawing.Point(361, 329)
        Me.LM9.Margin = New System.Windows.Forms.Padding(4)
        Me.LM9.Name = "LM9"
        Me.LM9.Size = New System.Drawing.Size(26, 21)
        Me.LM9.TabIndex = 15326
        Me.LM9.TextControl = ""
        Me.LM9.TextGridListName = ""
        Me.LM9.TextListBefore = ""
        Me.LM9.TextListHeight = 114
        Me.LM9.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.LM9.TextListValid = CybeVia.TextListValid.ValidTrue
        Me.LM9.Visible = False
        '
        'LM8
        '
        Me.LM8.BlockMasterType_CodeAllocate = 0
        Me.LM8.ListBinMC_CodeAllocate = 201
        Me.LM8.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.LM8.ListParameterGrpCode_CodeAllocate = -1
        Me.LM8.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.LM8.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.LM8.Location = New System.Drawing.Point(329, 329)
        Me.LM8.Margin = New System.Windows.Forms.Padding(4)
        Me.LM8.Name = "LM8"
        Me.LM8.Size = New System.Drawing.Size(26, 21)
        Me.LM8.TabIndex = 15325
        Me.LM8.TextControl = ""
        Me.LM8.TextGridListName = ""
        Me.LM8.TextListBefore = ""
        Me.LM8.TextListHeight = 114
        Me.LM8.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.LM8.TextListValid = CybeVia.TextListValid.ValidTrue
        Me.LM8.Visible = False
        '
        'LM7
        '
        Me.LM7.BlockMasterType_CodeAllocate = 0
        Me.LM7.ListBinMC_CodeAllocate = 201
        Me.LM7.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.LM7.ListParameterGrpCode_CodeAllocate = -1
        Me.LM7.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.LM7.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.LM7.Location = New System.Drawing.Point(297, 329)
        Me.LM7.Margin = New System.Windows.Forms.Padding(4)
        Me.LM7.Name = "LM7"
        Me.LM7.Size = New System.Drawing.Size(26, 21)
        Me.LM7.TabIndex = 15324
        Me.LM7.TextControl = ""
        Me.LM7.TextGridListName = ""
        Me.LM7.TextListBefore = ""
        Me.LM7.TextListHeight = 114
        Me.LM7.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.LM7.TextListValid = CybeVia.TextListValid.ValidTrue
        Me.LM7.Visible = False
        '
        'LM6
        '
        Me.LM6.BlockMasterType_CodeAllocate = 0
        Me.LM6.ListBinMC_CodeAllocate = 201
        Me.LM6.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.LM6.ListParameterGrpCode_CodeAllocate = -1
        Me.LM6.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.LM6.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.LM6.Location = New System.Drawing.Point(265, 329)
        Me.LM6.Margin = New System.Windows.Forms.Padding(4)
        Me.LM6.Name = "LM6"
        Me.LM6.Size = New System.Drawing.Size(26, 21)
        Me.LM6.TabIndex = 15323
        Me.LM6.TextControl = ""
        Me.LM6.TextGridListName = ""
        Me.LM6.TextListBefore = ""
        Me.LM6.TextListHeight = 114
        Me.LM6.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.LM6.TextListValid = CybeVia.TextListValid.ValidTrue
        Me.LM6.Visible = False
        '
        'LM5
        '
        Me.LM5.BlockMasterType_CodeAllocate = 0
        Me.LM5.ListBinMC_CodeAllocate = 201
        Me.LM5.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.LM5.ListParameterGrpCode_CodeAllocate = -1
        Me.LM5.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.LM5.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.LM5.Location = New System.Drawing.Point(393, 302)
        Me.LM5.Margin = New System.Windows.Forms.Padding(4)
        Me.LM5.Name = "LM5"
        Me.LM5.Size = New System.Drawing.Size(26, 21)
        Me.LM5.TabIndex = 15322
        Me.LM5.TextControl = ""
        Me.LM5.TextGridListName = ""
        Me.LM5.TextListBefore = ""
        Me.LM5.TextListHeight = 114
        Me.LM5.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.LM5.TextListValid = CybeVia.TextListValid.ValidTrue
        Me.LM5.Visible = False
        '
        'LM4
        '
        Me.LM4.BlockMasterType_CodeAllocate = 0
        Me.LM4.ListBinMC_CodeAllocate = 201
        Me.LM4.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.LM4.ListParameterGrpCode_CodeAllocate = -1
        Me.LM4.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.LM4.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.LM4.Location = New System.Drawing.Point(361, 302)
        Me.LM4.Margin = New System.Windows.Forms.Padding(4)
        Me.LM4.Name = "LM4"
        Me.LM4.Size = New System.Drawing.Size(26, 21)
        Me.LM4.TabIndex = 15321
        Me.LM4.TextControl = ""
        Me.LM4.TextGridListName = ""
        Me.LM4.TextListBefore = ""
        Me.LM4.TextListHeight = 114
        Me.LM4.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.LM4.TextListValid = CybeVia.TextListValid.ValidTrue
        Me.LM4.Visible = False
        '
        'lblOp20
        '
        Me.lblOp20.AutoSize = True
        Me.lblOp20.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOp20.Location = New System.Drawing.Point(445, 237)
        Me.lblOp20.Name = "lblOp20"
        Me.lblOp20.Size = New System.Drawing.Size(75, 16)
        Me.lblOp20.TabIndex = 15242
        Me.lblOp20.Text = "Optional 20"
        Me.lblOp20.Visible = False
        '
        'lblOp19
        '
        Me.lblOp19.AutoSize = True
        Me.lblOp19.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOp19.Location = New System.Drawing.Point(445, 212)
        Me.lblOp19.Name = "lblOp19"
        Me.lblOp19.Size = New System.Drawing.Size(75, 16)
        Me.lblOp19.TabIndex = 15241
        Me.lblOp19.Text = "Optional 19"
        Me.lblOp19.Visible = False
        '
        'lblOp18
        '
        Me.lblOp18.AutoSize = True
        Me.lblOp18.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOp18.Location = New System.Drawing.Point(445, 187)
        Me.lblOp18.Name = "lblOp18"
        Me.lblOp18.Size = New System.Drawing.Size(75, 16)
        Me.lblOp18.TabIndex = 15240
        Me.lblOp18.Text = "Optional 18"
        Me.lblOp18.Visible = False
        '
        'lblOp17
        '
        Me.lblOp17.AutoSize = True
        Me.lblOp17.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOp17.Location = New System.Drawing.Point(445, 162)
        Me.lblOp17.Name = "lblOp17"
        Me.lblOp17.Size = New System.Drawing.Size(75, 16)
        Me.lblOp17.TabIndex = 15239
        Me.lblOp17.Text = "Optional 17"
        Me.lblOp17.Visible = False
        '
        'lblOp16
        '
        Me.lblOp16.AutoSize = True
        Me.lblOp16.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOp16.Location = New System.Drawing.Point(445, 137)
        Me.lblOp16.Name = "lblOp16"
        Me.lblOp16.Size = New System.Drawing.Size(75, 16)
        Me.lblOp16.TabIndex = 15238
        Me.lblOp16.Text = "Optional 16"
        Me.lblOp16.Visible = False
        '
        'lblOp15
        '
        Me.lblOp15.AutoSize = True
        Me.lblOp15.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOp15.Location = New System.Drawing.Point(445, 112)
        Me.lblOp15.Name = "lblOp15"
        Me.lblOp15.Size = New System.Drawing.Size(75, 16)
        Me.lblOp15.TabIndex = 15237
        Me.lblOp15.Text = "Optional 15"
        Me.lblOp15.Visible = False
        '
        'lblOp14
        '
        Me.lblOp14.AutoSize = True
        Me.lblOp14.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOp14.Location = New System.Drawing.Point(445, 87)
        Me.lblOp14.Name = "lblOp14"
        Me.lblOp14.Size = New System.Drawing.Size(75, 16)
        Me.lblOp14.TabIndex = 15236
        Me.lblOp14.Text = "Optional 14"
        Me.lblOp14.Visible = False
        '
        'lblOp13
        '
        Me.lblOp13.AutoSize = True
        Me.lblOp13.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOp13.Location = New System.Drawing.Point(445, 62)
        Me.lblOp13.Name = "lblOp13"
        Me.lblOp13.Size = New System.Drawing.Size(75, 16)
        Me.lblOp13.TabIndex = 15235
        Me.lblOp13.Text = "Optional 13"
        Me.lblOp13.Visible = False
        '
        'lblOp12
        '
        Me.lblOp12.AutoSize = True
        Me.lblOp12.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOp12.Location = New System.Drawing.Point(445, 37)
        Me.lblOp12.Name = "lblOp12"
        Me.lblOp12.Size = New System.Drawing.Size(75, 16)
        Me.lblOp12.TabIndex = 15234
        Me.lblOp12.Text = "Optional 12"
        Me.lblOp12.Visible = False
        '
        'lblOp11
        '
        Me.lblOp11.AutoSize = True
        Me.lblOp11.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOp11.Location = New System.Drawing.Point(445, 12)
        Me.lblOp11.Name = "lblOp11"
        Me.lblOp11.Size = New System.Drawing.Size(75, 16)
        Me.lblOp11.TabIndex = 15233
        Me.lblOp11.Text = "Optional 11"
        Me.lblOp11.Visible = False
        '
        'lblOp10
        '
        Me.lblOp10.AutoSize = True
        Me.lblOp10.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOp10.Location = New System.Drawing.Point(12, 237)
        Me.lblOp10.Name = "lblOp10"
        Me.lblOp10.Size = New System.Drawing.Size(75, 16)
        Me.lblOp10.TabIndex = 15232
        Me.lblOp10.Text = "Optional 10"
        Me.lblOp10.Visible = False
        '
        'lblOp9
        '
        Me.lblOp9.AutoSize = True
        Me.lblOp9.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOp9.Location = New System.Drawing.Point(12, 212)
        Me.lblOp9.Name = "lblOp9"
        Me.lblOp9.Size = New System.Drawing.Size(68, 16)
        Me.lblOp9.TabIndex = 15231
        Me.lblOp9.Text = "Optional 9"
        Me.lblOp9.Visible = False
        '
        'lblOp8
        '
        Me.lblOp8.AutoSize = True
        Me.lblOp8.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOp8.Location = New System.Drawing.Point(12, 187)
        Me.lblOp8.Name = "lblOp8"
        Me.lblOp8.Size = New System.Drawing.Size(68, 16)
        Me.lblOp8.TabIndex = 15230
        Me.lblOp8.Text = "Optional 8"
        Me.lblOp8.Visible = False
        '
        'lblOp7
        '
        Me.lblOp7.AutoSize = True
        Me.lblOp7.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOp7.Location = New System.Drawing.Point(12, 162)
        Me.lblOp7.Name = "lblOp7"
        Me.lblOp7.Size = New System.Drawing.Size(68, 16)
        Me.lblOp7.TabIndex = 15229
        Me.lblOp7.Text = "Optional 7"
        Me.lblOp7.Visible = False
        '
        'lblOp6
        '
        Me.lblOp6.AutoSize = True
        Me.lblOp6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOp6.Location = New System.Drawing.Point(12, 137)
        Me.lblOp6.Name = "lblOp6"
    End Sub

End Class
