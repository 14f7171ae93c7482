Partial Class frmColumnConfig
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Label1 = New System.Windows.Forms.Label
        Me.lblGrd = New System.Windows.Forms.Label
        Me.lblGridWidth = New System.Windows.Forms.Label
        Me.cmdSave = New System.Windows.Forms.Button
        Me.cmdQuit = New System.Windows.Forms.Button
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.TabPage1 = New System.Windows.Forms.TabPage
        Me.Button6 = New System.Windows.Forms.Button
        Me.Label4 = New System.Windows.Forms.Label
        Me.Button2 = New System.Windows.Forms.Button
        Me.Label8 = New System.Windows.Forms.Label
        Me.TabPage2 = New System.Windows.Forms.TabPage
        Me.Label11 = New System.Windows.Forms.Label
        Me.Button5 = New System.Windows.Forms.Button
        Me.Button1 = New System.Windows.Forms.Button
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.lblGrd1 = New System.Windows.Forms.Label
        Me.TabPage3 = New System.Windows.Forms.TabPage
        Me.Label7 = New System.Windows.Forms.Label
        Me.Button4 = New System.Windows.Forms.Button
        Me.Button3 = New System.Windows.Forms.Button
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.lblGrd2 = New System.Windows.Forms.Label
        Me.Label12 = New System.Windows.Forms.Label
        Me.Label13 = New System.Windows.Forms.Label
        Me.Button7 = New System.Windows.Forms.Button
        Me.KpListDefault1 = New KPListDefault()
        Me.txtGridSize = New KPListDefault
        Me.txtOpnGridH = New KPTextBox
        Me.txtOpnGridWith = New KPTextBox
        Me.KpGridV1 = New KPGridV
        Me.KpGridV2 = New KPGridV
        Me.txtInGridH = New KPTextBox
        Me.txtInGridWith = New KPTextBox
        Me.KpGridV3 = New KPGridV
        Me.KpGridV4 = New KPGridV
        Me.txtOutGridH = New KPTextBox
        Me.txtOutGridWith = New KPTextBox
        Me.KpGridV5 = New KPGridV
        Me.KpGridV6 = New KPGridV
        Me.KpBackScreen1 = New KPBackScreen
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label1.Location = New System.Drawing.Point(8, 480)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(249, 13)
        Me.Label1.TabIndex = 15222
        Me.Label1.Text = "( Maximum Grid width can not be more than 1035 )"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblGrd
        '
        Me.lblGrd.BackColor = System.Drawing.Color.Transparent
        Me.lblGrd.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblGrd.ForeColor = System.Drawing.Color.Black
        Me.lblGrd.Location = New System.Drawing.Point(455, 458)
        Me.lblGrd.Name = "lblGrd"
        Me.lblGrd.Size = New System.Drawing.Size(91, 14)
        Me.lblGrd.TabIndex = 15221
        Me.lblGrd.Text = "0"
        Me.lblGrd.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblGridWidth
        '
        Me.lblGridWidth.AutoSize = True
        Me.lblGridWidth.BackColor = System.Drawing.Color.Transparent
        Me.lblGridWidth.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblGridWidth.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblGridWidth.Location = New System.Drawing.Point(280, 458)
        Me.lblGridWidth.Name = "lblGridWidth"
        Me.lblGridWidth.Size = New System.Drawing.Size(169, 14)
        Me.lblGridWidth.TabIndex = 15220
        Me.lblGridWidth.Text = "Total Grid Column Width : "
        Me.lblGridWidth.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmdSave
        '
        Me.cmdSave.Location = New System.Drawing.Point(938, 612)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(93, 23)
        Me.cmdSave.TabIndex = 10
        Me.cmdSave.Text = "Save"
        Me.cmdSave.UseVisualStyleBackColor = True
        '
        'cmdQuit
        '
        Me.cmdQuit.Location = New System.Drawing.Point(1037, 610)
        Me.cmdQuit.Name = "cmdQuit"
        Me.cmdQuit.Size = New System.Drawing.Size(94, 25)
        Me.cmdQuit.TabIndex = 11
        Me.cmdQuit.Text = "Quit"
        Me.cmdQuit.UseVisualStyleBackColor = True
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.TabPage3)
        Me.TabControl1.Location = New System.Drawing.Point(6, 72)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(1127, 535)
        Me.TabControl1.TabIndex = 0
        Me.TabControl1.TabStop = False
        '
        'TabPage1
        '
        Me.TabPage1.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage1.Controls.Add(Me.Button6)
        Me.TabPage1.Controls.Add(Me.Label4)
        Me.TabPage1.Controls.Add(Me.txtOpnGridH)
        Me.TabPage1.Controls.Add(Me.Button2)
        Me.TabPage1.Controls.Add(Me.Label8)
        Me.TabPage1.Controls.Add(Me.txtOpnGridWith)
        Me.TabPage1.Controls.Add(Me.KpGridV1)
        Me.TabPage1.Controls.Add(Me.KpGridV2)
        Me.TabPage1.Controls.Add(Me.lblGridWidth)
        Me.TabPage1.Controls.Add(Me.Label1)
        Me.TabPage1.Controls.Add(Me.lblGrd)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(1119, 509)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Item Opening"
        '
        'Button6
        '
        Me.Button6.Location = New System.Drawing.Point(659, 481)
        Me.Button6.Name = "Button6"
        Me.Button6.Size = New System.Drawing.Size(353, 23)
        Me.Button6.TabIndex = 15227
        Me.Button6.Text = "Set Same Width Of Fields In Material in and Out"
        Me.Button6.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label4.Location = New System.Drawing.Point(630, 458)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(170, 14)
        Me.Label4.TabIndex = 15226
        Me.Label4.Text = "Total Grid Header Height : "
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(1017, 481)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(93, 23)
        Me.Button2.TabIndex = 3
        Me.Button2.Text = "Next =>>"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.BackColor = System.Drawing.Color.Transparent
        Me.Label8.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label8.Location = New System.Drawing.Point(8, 458)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(119, 14)
        Me.Label8.TabIndex = 15224
        Me.Label8.Text = "Total Grid Width : "
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TabPage2
        '
        Me.TabPage2.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage2.Controls.Add(Me.Label11)
        Me.TabPage2.Controls.Add(Me.Button5)
        Me.TabPage2.Controls.Add(Me.Button1)
        Me.TabPage2.Controls.Add(Me.Label9)
        Me.TabPage2.Controls.Add(Me.Label10)
        Me.TabPage2.Controls.Add(Me.Label2)
        Me.TabPage2.Controls.Add(Me.lblGrd1)
        Me.TabPage2.Controls.Add(Me.txtInGridH)
        Me.TabPage2.Controls.Add(Me.txtInGridWith)
        Me.TabPage2.Controls.Add(Me.KpGridV3)
        Me.TabPage2.Controls.Add(Me.KpGridV4)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(1119, 509)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Material In"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.BackColor = System.Drawing.Color.Transparent
        Me.Label11.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label11.Location = New System.Drawing.Point(630, 458)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(170, 14)
        Me.Label11.TabIndex = 15232
        Me.Label11.Text = "Total Grid Header Height : "
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Button5
        '
        Me.Button5.Location = New System.Drawing.Point(918, 481)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(93, 23)
        Me.Button5.TabIndex = 2
        Me.Button5.Text = "<<= Back"
        Me.Button5.UseVisualStyleBackColor = True
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(1017, 481)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(93, 23)
        Me.Button1.TabIndex = 6
        Me.Button1.Text = "Next =>>"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.BackColor = System.Drawing.Color.Transparent
        Me.Label9.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label9.Location = New System.Drawing.Point(8, 458)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(119, 14)
        Me.Label9.TabIndex = 15230
        Me.Label9.Text = "Total Grid Width : "
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.BackColor = System.Drawing.Color.Transparent
        Me.Label10.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label10.Location = New System.Drawing.Point(8, 480)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(249, 13)
        Me.Label10.TabIndex = 15228
        Me.Label10.Text = "( Maximum Grid width can not be more than 1035 )"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label2.Location = New System.Drawing.Point(280, 458)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(169, 14)
        Me.Label2.TabIndex = 15225
        Me.Label2.Text = "Total Grid Column Width : "
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblGrd1
        '
        Me.lblGrd1.BackColor = System.Drawing.Color.Transparent
        Me.lblGrd1.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblGrd1.ForeColor = System.Drawing.Color.Black
        Me.lblGrd1.Location = New System.Drawing.Point(455, 458)
        Me.lblGrd1.Name = "lblGrd1"
        Me.lblGrd1.Size = New System.Drawing.Size(91, 14)
        Me.lblGrd1.TabIndex = 15226
        Me.lblGrd1.Text = "0"
        Me.lblGrd1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TabPage3
        '
        Me.TabPage3.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage3.Controls.Add(Me.Label7)
        Me.TabPage3.Controls.Add(Me.Button4)
        Me.TabPage3.Controls.Add(Me.Button3)
        Me.TabPage3.Controls.Add(Me.Label3)
        Me.TabPage3.Controls.Add(Me.Label6)
        Me.TabPage3.Controls.Add(Me.Label5)
        Me.TabPage3.Controls.Add(Me.lblGrd2)
        Me.TabPage3.Controls.Add(Me.txtOutGridH)
        Me.TabPage3.Controls.Add(Me.txtOutGridWith)
        Me.TabPage3.Controls.Add(Me.KpGridV5)
        Me.TabPage3.Controls.Add(Me.KpGridV6)
        Me.TabPage3.Location = New System.Drawing.Point(4, 22)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Size = New System.Drawing.Size(1119, 509)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "Material Out"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.BackColor = System.Drawing.Color.Transparent
        Me.Label7.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label7.Location = New System.Drawing.Point(630, 458)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(170, 14)
        Me.Label7.TabIndex = 15231
        Me.Label7.Text = "Total Grid Header Height : "
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Button4
        '
        Me.Button4.Location = New System.Drawing.Point(918, 481)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(93, 23)
        Me.Button4.TabIndex = 6
        Me.Button4.Text = "<<= Back"
        Me.Button4.UseVisualStyleBackColor = True
        '
        'Button3
        '
        Me.Button3.Location = New System.Drawing.Point(1017, 481)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(93, 23)
        Me.Button3.TabIndex = 10
        Me.Button3.Text = "Next =>>"
        Me.Button3.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label3.Location = New System.Drawing.Point(8, 458)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(119, 14)
        Me.Label3.TabIndex = 15229
        Me.Label3.Text = "Total Grid Width : "
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label6.Location = New System.Drawing.Point(8, 480)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(249, 13)
        Me.Label6.TabIndex = 15227
        Me.Label6.Text = "( Maximum Grid width can not be more than 1035 )"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label5.Location = New System.Drawing.Point(280, 458)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(169, 14)
        Me.Label5.TabIndex = 15225
        Me.Label5.Text = "Total Grid Column Width : "
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblGrd2
        '
        Me.lblGrd2.BackColor = System.Drawing.Color.Transparent
        Me.lblGrd2.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblGrd2.ForeColor = System.Drawing.Color.Black
        Me.lblGrd2.Location = New System.Drawing.Point(455, 458)
        Me.lblGrd2.Name = "lblGrd2"
        Me.lblGrd2.Size = New System.Drawing.Size(91, 14)
        Me.lblGrd2.TabIndex = 15226
        Me.lblGrd2.Text = "0"
        Me.lblGrd2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.BackColor = System.Drawing.Color.Transparent
        Me.Label12.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.ForeColor = System.Drawing.Color.Black
        Me.Label12.Location = New System.Drawing.Point(10, 38)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(91, 14)
        Me.Label12.TabIndex = 15229
        Me.Label12.Text = "Grid Font Size"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.BackColor = System.Drawing.Color.Transparent
        Me.Label13.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.ForeColor = System.Drawing.Color.Black
        Me.Label13.Location = New System.Drawing.Point(208, 37)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(96, 14)
        Me.Label13.TabIndex = 15230
        Me.Label13.Text = "Grid Font Type"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Button7
        '
        Me.Button7.Location = New System.Drawing.Point(489, 33)
        Me.Button7.Name = "Button7"
        Me.Button7.Size = New System.Drawing.Size(93, 23)
        Me.Button7.TabIndex = 102
        Me.Button7.Text = "Apply All"
        Me.Button7.UseVisualStyleBackColor = True
        '
        'KpListDefault1
        '
        Me.KpListDefault1.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.KpListDefault1.ListLoadType = ListLoadType.AccCategory
        Me.KpListDefault1.Location = New System.Drawing.Point(310, 33)
        Me.KpListDefault1.Name = "KpListDefault1"
        Me.KpListDefault1.Size = New System.Drawing.Size(173, 24)
        Me.KpListDefault1.TabIndex = 101
        Me.KpListDefault1.TextControl = ""
        Me.KpListDefault1.TextListDefLocke = KPListDefault.TextListDefLock.LockFalse
        Me.KpListDefault1.TextListHeight = 114
        '
        'txtGridSize
        '
        Me.txtGridSize.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtGridSize.ListLoadType = ListLoadType.AccCategory
        Me.txtGridSize.Location = New System.Drawing.Point(113, 33)
        Me.txtGridSize.Name = "txtGridSize"
        Me.txtGridSize.Size = New System.Drawing.Size(80, 24)
        Me.txtGridSize.TabIndex = 100
        Me.txtGridSize.TextControl = ""
        Me.txtGridSize.TextListDefLocke = KPListDefault.TextListDefLock.LockFalse
        Me.txtGridSize.TextListHeight = 114
        '
        'txtOpnGridH
        '
        Me.txtOpnGridH.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtOpnGridH.Location = New System.Drawing.Point(804, 454)
        Me.txtOpnGridH.Name = "txtOpnGridH"
        Me.txtOpnGridH.Size = New System.Drawing.Size(64, 22)
        Me.txtOpnGridH.TabIndex = 2
        Me.txtOpnGridH.TextAlign = TextAlign.TextAlignRight
        Me.txtOpnGridH.TextControl = "23"
        Me.txtOpnGridH.TextDecimalLen = 2
        Me.txtOpnGridH.TextListLocked = TextListLocked.LockFalse
        Me.txtOpnGridH.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtOpnGridH.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtOpnGridH.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.txtOpnGridH.TextLoadType = TextLoadType.NumbericOnlyWithoutComma
        Me.txtOpnGridH.TextLocked = TextLocked.LockFalse
        Me.txtOpnGridH.TextMaxLength = 0
        Me.txtOpnGridH.TextPasswordChar = Nothing
        '
        'txtOpnGridWith
        '
        Me.txtOpnGridWith.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtOpnGridWith.Location = New System.Drawing.Point(130, 454)
        Me.txtOpnGridWith.Name = "txtOpnGridWith"
        Me.txtOpnGridWith.Size = New System.Drawing.Size(64, 22)
        Me.txtOpnGridWith.TabIndex = 1
        Me.txtOpnGridWith.TextAlign = TextAlign.TextAlignRight
        Me.txtOpnGridWith.TextControl = "1035"
        Me.txtOpnGridWith.TextDecimalLen = 2
        Me.txtOpnGridWith.TextListLocked = TextListLocked.LockFalse
        Me.txtOpnGridWith.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtOpnGridWith.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtOpnGridWith.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.txtOpnGridWith.TextLoadType = TextLoadType.NumbericOnlyWithoutComma
        Me.txtOpnGridWith.TextLocked = TextLocked.LockFalse
        Me.txtOpnGridWith.TextMaxLength = 0
        Me.txtOpnGridWith.TextPasswordChar = Nothing
        '
        'KpGridV1
        '
        Me.KpGridV1.BackColor = System.Drawing.Color.Transparent
        Me.KpGridV1.Font = New System.Drawing.Font("Microsoft Sans Serif", 5.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.KpGridV1.Location = New System.Drawing.Point(6, 6)
        Me.KpGridV1.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.KpGridV1.Name = "KpGridV1"
        Me.KpGridV1.Size = New System.Drawing.Size(925, 96)
        Me.KpGridV1.TabIndex = 15205
        '
        'KpGridV2
        '
        Me.KpGridV2.BackColor = System.Drawing.Color.Transparent
        Me.KpGridV2.Location = New System.Drawing.Point(6, 110)
        Me.KpGridV2.Name = "KpGridV2"
        Me.KpGridV2.Size = New System.Drawing.Size(495, 339)
        Me.KpGridV2.TabIndex = 0
        '
        'txtInGridH
        '
        Me.txtInGridH.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtInGridH.Location = New System.Drawing.Point(804, 454)
        Me.txtInGridH.Name = "txtInGridH"
        Me.txtInGridH.Size = New System.Drawing.Size(64, 22)
        Me.txtInGridH.TabIndex = 5
        Me.txtInGridH.TextAlign = TextAlign.TextAlignRight
        Me.txtInGridH.TextControl = "23"
        Me.txtInGridH.TextDecimalLen = 2
        Me.txtInGridH.TextListLocked = TextListLocked.LockFalse
        Me.txtInGridH.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtInGridH.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtInGridH.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.txtInGridH.TextLoadType = TextLoadType.NumbericOnlyWithoutComma
        Me.txtInGridH.TextLocked = TextLocked.LockFalse
        Me.txtInGridH.TextMaxLength = 0
        Me.txtInGridH.TextPasswordChar = Nothing
        '
        'txtInGridWith
        '
        Me.txtInGridWith.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtInGridWith.Location = New System.Drawing.Point(130, 454)
        Me.txtInGridWith.Name = "txtInGridWith"
        Me.txtInGridWith.Size = New System.Drawing.Size(64, 22)
        Me.txtInGridWith.TabIndex = 4
        Me.txtInGridWith.TextAlign = TextAlign.TextAlignRight
        Me.txtInGridWith.TextControl = "1035"
        Me.txtInGridWith.TextDecimalLen = 2
        Me.txtInGridWith.TextListLocked = TextListLocked.LockFalse
        Me.txtInGridWith.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtInGridWith.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtInGridWith.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.txtInGridWith.TextLoadType = TextLoadType.NumbericOnlyWithoutComma
        Me.txtInGridWith.TextLocked = TextLocked.LockFalse
        Me.txtInGridWith.TextMaxLength = 0
        Me.txtInGridWith.TextPasswordChar = Nothing
        '
        'KpGridV3
        '
        Me.KpGridV3.BackColor = System.Drawing.Color.Transparent
        Me.KpGridV3.Location = New System.Drawing.Point(6, 6)
        Me.KpGridV3.Name = "KpGridV3"
        Me.KpGridV3.Size = New System.Drawing.Size(950, 96)
        Me.KpGridV3.TabIndex = 15223
        '
        'KpGridV4
        '
        Me.KpGridV4.BackColor = System.Drawing.Color.Transparent
        Me.KpGridV4.Location = New System.Drawing.Point(6, 110)
        Me.KpGridV4.Name = "KpGridV4"
        Me.KpGridV4.Size = New System.Drawing.Size(515, 339)
        Me.KpGridV4.TabIndex = 3
        '
        'txtOutGridH
        '
        Me.txtOutGridH.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtOutGridH.Location = New System.Drawing.Point(804, 454)
        Me.txtOutGridH.Name = "txtOutGridH"
        Me.txtOutGridH.Size = New System.Drawing.Size(64, 22)
        Me.txtOutGridH.TabIndex = 9
        Me.txtOutGridH.TextAlign = TextAlign.TextAlignRight
        Me.txtOutGridH.TextControl = "23"
        Me.txtOutGridH.TextDecimalLen = 2
        Me.txtOutGridH.TextListLocked = TextListLocked.LockFalse
        Me.txtOutGridH.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtOutGridH.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtOutGridH.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.txtOutGridH.TextLoadType = TextLoadType.NumbericOnlyWithoutComma
        Me.txtOutGridH.TextLocked = TextLocked.LockFalse
        Me.txtOutGridH.TextMaxLength = 0
        Me.txtOutGridH.TextPasswordChar = Nothing
        '
        'txtOutGridWith
        '
        Me.txtOutGridWith.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtOutGridWith.Location = New System.Drawing.Point(130, 454)
        Me.txtOutGridWith.Name = "txtOutGridWith"
        Me.txtOutGridWith.Size = New System.Drawing.Size(64, 22)
        Me.txtOutGridWith.TabIndex = 8
        Me.txtOutGridWith.TextAlign = TextAlign.TextAlignRight
        Me.txtOutGridWith.TextControl = "1035"
        Me.txtOutGridWith.TextDecimalLen = 2
        Me.txtOutGridWith.TextListLocked = TextListLocked.LockFalse
        Me.txtOutGridWith.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtOutGridWith.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtOutGridWith.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.txtOutGridWith.TextLoadType = TextLoadType.NumbericOnlyWithoutComma
        Me.txtOutGridWith.TextLocked = TextLocked.LockFalse
        Me.txtOutGridWith.TextMaxLength = 0
        Me.txtOutGridWith.TextPasswordChar = Nothing
        '
        'KpGridV5
        '
        Me.KpGridV5.BackColor = System.Drawing.Color.Transparent
        Me.KpGridV5.Location = New System.Drawing.Point(6, 6)
        Me.KpGridV5.Name = "KpGridV5"
        Me.KpGridV5.Size = New System.Drawing.Size(950, 96)
        Me.KpGridV5.TabIndex = 15223
        '
        'KpGridV6
        '
        Me.KpGridV6.BackColor = System.Drawing.Color.Transparent
        Me.KpGridV6.Location = New System.Drawing.Point(6, 110)
        Me.KpGridV6.Name = "KpGridV6"
        Me.KpGridV6.Size = New System.Drawing.Size(515, 339)
        Me.KpGridV6.TabIndex = 7
        '
        'KpBackScreen1
        '
        Me.KpBackScreen1.BackColor = System.Drawing.Color.Silver
        Me.KpBackScreen1.Location = New System.Drawing.Point(3, 2)
        Me.KpBackScreen1.Name = "KpBackScreen1"
        Me.KpBackScreen1.Size = New System.Drawing.Size(1280, 658)
        Me.KpBackScreen1.TabIndex = 15204
        Me.KpBackScreen1.TabStop = False
        '
        'frmColumnConfig
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1207, 660)
        Me.Controls.Add(Me.KpListDefault1)
        Me.Controls.Add(Me.Label12)
        Me.Controls.Add(Me.Label13)
        Me.Controls.Add(Me.txtGridSize)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.Button7)
        Me.Controls.Add(Me.cmdQuit)
        Me.Controls.Add(Me.KpBackScreen1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.KeyPreview = True
        Me.Name = "frmColumnConfig"
        Me.ShowInTaskbar = False
        Me.Text = "frmParameterColumnConfig"
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage2.PerformLayout()
        Me.TabPage3.ResumeLayout(False)
        Me.TabPage3.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
