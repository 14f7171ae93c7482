Partial Class FrmPendingOrderWO
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lbrmrk = New System.Windows.Forms.Label()
        Me.btnfltrclr = New System.Windows.Forms.Button()
        Me.lblf4fltr = New System.Windows.Forms.Label()
        Me.btnFltr = New System.Windows.Forms.Button()
        Me.lbfltr = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.selectall = New System.Windows.Forms.CheckBox()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.MastList = New System.Windows.Forms.ListView()
        Me.txtItemSrno = New System.Windows.Forms.TextBox()
        Me.txtRefCode = New System.Windows.Forms.TextBox()
        Me.txtVchcode = New System.Windows.Forms.TextBox()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.lblTitle = New System.Windows.Forms.Label()
        Me.TopGrpBox = New System.Windows.Forms.Label()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.txtParaSrno = New System.Windows.Forms.TextBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Button4 = New System.Windows.Forms.Button()
        Me.Button5 = New System.Windows.Forms.Button()
        Me.ListBox1 = New System.Windows.Forms.ListBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtProcessBOM = New System.Windows.Forms.TextBox()
        Me.txtQty = New System.Windows.Forms.TextBox()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.txtbom = New System.Windows.Forms.TextBox()
        Me.AndOrEnd3 = New CybeVia.KPListDefault()
        Me.AndOrEnd = New CybeVia.KPListDefault()
        Me.fltrvalue3 = New CybeVia.KPTextBox()
        Me.filterslst3 = New CybeVia.KPListDefault()
        Me.listcol3 = New CybeVia.KPListDefault()
        Me.fltrvalue2 = New CybeVia.KPTextBox()
        Me.filterslst2 = New CybeVia.KPListDefault()
        Me.listcol2 = New CybeVia.KPListDefault()
        Me.fltrvalue = New CybeVia.KPTextBox()
        Me.filterslst = New CybeVia.KPListDefault()
        Me.listcol = New CybeVia.KPListDefault()
        Me.txtMatCentre = New CybeVia.KPListDefault()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtProcessBomSlashBom = New System.Windows.Forms.TextBox()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'lbrmrk
        '
        Me.lbrmrk.AutoSize = True
        Me.lbrmrk.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbrmrk.ForeColor = System.Drawing.Color.Green
        Me.lbrmrk.Location = New System.Drawing.Point(605, 525)
        Me.lbrmrk.Name = "lbrmrk"
        Me.lbrmrk.Size = New System.Drawing.Size(261, 17)
        Me.lbrmrk.TabIndex = 15208
        Me.lbrmrk.Text = "Quantities in () are for item consumption"
        '
        'btnfltrclr
        '
        Me.btnfltrclr.Location = New System.Drawing.Point(786, 493)
        Me.btnfltrclr.Name = "btnfltrclr"
        Me.btnfltrclr.Size = New System.Drawing.Size(75, 23)
        Me.btnfltrclr.TabIndex = 15193
        Me.btnfltrclr.Text = "Clear Filter"
        Me.btnfltrclr.UseVisualStyleBackColor = True
        '
        'lblf4fltr
        '
        Me.lblf4fltr.AutoSize = True
        Me.lblf4fltr.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblf4fltr.ForeColor = System.Drawing.Color.Green
        Me.lblf4fltr.Location = New System.Drawing.Point(18, 416)
        Me.lblf4fltr.Name = "lblf4fltr"
        Me.lblf4fltr.Size = New System.Drawing.Size(275, 17)
        Me.lblf4fltr.TabIndex = 15207
        Me.lblf4fltr.Text = "(Press F4 to apply filter on Reference List)"
        '
        'btnFltr
        '
        Me.btnFltr.Location = New System.Drawing.Point(701, 493)
        Me.btnFltr.Name = "btnFltr"
        Me.btnFltr.Size = New System.Drawing.Size(75, 23)
        Me.btnFltr.TabIndex = 15192
        Me.btnFltr.Text = "Apply Filter"
        Me.btnFltr.UseVisualStyleBackColor = True
        '
        'lbfltr
        '
        Me.lbfltr.AutoSize = True
        Me.lbfltr.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbfltr.Location = New System.Drawing.Point(19, 438)
        Me.lbfltr.Name = "lbfltr"
        Me.lbfltr.Size = New System.Drawing.Size(124, 17)
        Me.lbfltr.TabIndex = 15206
        Me.lbfltr.Text = "Apply Filter on List"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(18, 65)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(117, 17)
        Me.Label2.TabIndex = 15204
        Me.Label2.Text = "Select Target MC"
        '
        'selectall
        '
        Me.selectall.AutoSize = True
        Me.selectall.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.selectall.Location = New System.Drawing.Point(21, 554)
        Me.selectall.Name = "selectall"
        Me.selectall.Size = New System.Drawing.Size(140, 21)
        Me.selectall.TabIndex = 15194
        Me.selectall.Text = "Select All ( Alt+A )"
        Me.selectall.UseVisualStyleBackColor = True
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(786, 552)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(75, 23)
        Me.Button2.TabIndex = 15196
        Me.Button2.Text = "Quit"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'Button3
        '
        Me.Button3.Location = New System.Drawing.Point(328, 63)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(75, 23)
        Me.Button3.TabIndex = 15179
        Me.Button3.Text = "OK"
        Me.Button3.UseVisualStyleBackColor = True
        '
        'MastList
        '
        Me.MastList.BackColor = System.Drawing.Color.White
        Me.MastList.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.MastList.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MastList.ForeColor = System.Drawing.Color.Black
        Me.MastList.FullRowSelect = True
        Me.MastList.GridLines = True
        Me.MastList.Location = New System.Drawing.Point(21, 100)
        Me.MastList.Name = "MastList"
        Me.MastList.Size = New System.Drawing.Size(840, 311)
        Me.MastList.TabIndex = 15180
        Me.MastList.UseCompatibleStateImageBehavior = False
        Me.MastList.View = System.Windows.Forms.View.Details
        '
        'txtItemSrno
        '
        Me.txtItemSrno.Location = New System.Drawing.Point(554, 246)
        Me.txtItemSrno.Multiline = True
        Me.txtItemSrno.Name = "txtItemSrno"
        Me.txtItemSrno.Size = New System.Drawing.Size(100, 20)
        Me.txtItemSrno.TabIndex = 15202
        Me.txtItemSrno.Visible = False
        '
        'txtRefCode
        '
        Me.txtRefCode.Location = New System.Drawing.Point(565, 272)
        Me.txtRefCode.Multiline = True
        Me.txtRefCode.Name = "txtRefCode"
        Me.txtRefCode.Size = New System.Drawing.Size(100, 20)
        Me.txtRefCode.TabIndex = 15201
        Me.txtRefCode.Visible = False
        '
        'txtVchcode
        '
        Me.txtVchcode.Location = New System.Drawing.Point(355, 357)
        Me.txtVchcode.Multiline = True
        Me.txtVchcode.Name = "txtVchcode"
        Me.txtVchcode.Size = New System.Drawing.Size(100, 20)
        Me.txtVchcode.TabIndex = 15200
        Me.txtVchcode.Visible = False
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(701, 552)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(75, 23)
        Me.Button1.TabIndex = 15195
        Me.Button1.Text = "OK"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(853, 30)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(18, 18)
        Me.Label4.TabIndex = 15199
        Me.Label4.Text = "X"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblTitle
        '
        Me.lblTitle.AutoSize = True
        Me.lblTitle.BackColor = System.Drawing.SystemColors.ControlDark
        Me.lblTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitle.ForeColor = System.Drawing.Color.White
        Me.lblTitle.Location = New System.Drawing.Point(12, 31)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(165, 16)
        Me.lblTitle.TabIndex = 15198
        Me.lblTitle.Text = "PendingOrder Voucher"
        '
        'TopGrpBox
        '
        Me.TopGrpBox.BackColor = System.Drawing.SystemColors.ControlDark
        Me.TopGrpBox.Dock = System.Windows.Forms.DockStyle.Top
        Me.TopGrpBox.Location = New System.Drawing.Point(0, 0)
        Me.TopGrpBox.Name = "TopGrpBox"
        Me.TopGrpBox.Size = New System.Drawing.Size(891, 22)
        Me.TopGrpBox.TabIndex = 15197
        '
        'PictureBox1
        '
        Me.PictureBox1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox1.Location = New System.Drawing.Point(9, 28)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(866, 556)
        Me.PictureBox1.TabIndex = 15203
        Me.PictureBox1.TabStop = False
        '
        'txtParaSrno
        '
        Me.txtParaSrno.Location = New System.Drawing.Point(21, 114)
        Me.txtParaSrno.Multiline = True
        Me.txtParaSrno.Name = "txtParaSrno"
        Me.txtParaSrno.Size = New System.Drawing.Size(100, 20)
        Me.txtParaSrno.TabIndex = 15205
        Me.txtParaSrno.Visible = False
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Button4)
        Me.GroupBox1.Controls.Add(Me.Button5)
        Me.GroupBox1.Controls.Add(Me.ListBox1)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.GroupBox1.Location = New System.Drawing.Point(147, 123)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(703, 345)
        Me.GroupBox1.TabIndex = 15209
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Select Process BOM"
        Me.GroupBox1.Visible = False
        '
        'Button4
        '
        Me.Button4.Location = New System.Drawing.Point(602, 309)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(75, 23)
        Me.Button4.TabIndex = 15202
        Me.Button4.Text = "Quit"
        Me.Button4.UseVisualStyleBackColor = True
        '
        'Button5
        '
        Me.Button5.Location = New System.Drawing.Point(517, 309)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(75, 23)
        Me.Button5.TabIndex = 15201
        Me.Button5.Text = "OK"
        Me.Button5.UseVisualStyleBackColor = True
        '
        'ListBox1
        '
        Me.ListBox1.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ListBox1.FormattingEnabled = True
        Me.ListBox1.ItemHeight = 16
        Me.ListBox1.Location = New System.Drawing.Point(6, 39)
        Me.ListBox1.Name = "ListBox1"
        Me.ListBox1.Size = New System.Drawing.Size(691, 260)
        Me.ListBox1.TabIndex = 15200
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.SystemColors.ControlDark
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.White
        Me.Label1.Location = New System.Drawing.Point(6, 16)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(691, 20)
        Me.Label1.TabIndex = 15199
        Me.Label1.Text = "Item : ABCD"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'txtProcessBOM
        '
        Me.txtProcessBOM.Location = New System.Drawing.Point(21, 140)
        Me.txtProcessBOM.Multiline = True
        Me.txtProcessBOM.Name = "txtProcessBOM"
        Me.txtProcessBOM.Size = New System.Drawing.Size(100, 20)
        Me.txtProcessBOM.TabIndex = 15210
        Me.txtProcessBOM.Visible = False
        '
        'txtQty
        '
        Me.txtQty.Location = New System.Drawing.Point(21, 166)
        Me.txtQty.Multiline = True
        Me.txtQty.Name = "txtQty"
        Me.txtQty.Size = New System.Drawing.Size(100, 20)
        Me.txtQty.TabIndex = 15211
        Me.txtQty.Visible = False
        '
        'TextBox1
        '
        Me.TextBox1.Location = New System.Drawing.Point(22, 197)
        Me.TextBox1.Multiline = True
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(100, 20)
        Me.TextBox1.TabIndex = 15212
        Me.TextBox1.Visible = False
        '
        'txtbom
        '
        Me.txtbom.Location = New System.Drawing.Point(21, 223)
        Me.txtbom.Multiline = True
        Me.txtbom.Name = "txtbom"
        Me.txtbom.Size = New System.Drawing.Size(100, 20)
        Me.txtbom.TabIndex = 15213
        Me.txtbom.Visible = False
        '
        'AndOrEnd3
        '
        Me.AndOrEnd3.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.AndOrEnd3.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.AndOrEnd3.Location = New System.Drawing.Point(646, 465)
        Me.AndOrEnd3.Name = "AndOrEnd3"
        Me.AndOrEnd3.Size = New System.Drawing.Size(145, 22)
        Me.AndOrEnd3.TabIndex = 15188
        Me.AndOrEnd3.TextControl = ""
        Me.AndOrEnd3.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.AndOrEnd3.TextListHeight = 114
        '
        'AndOrEnd
        '
        Me.AndOrEnd.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.AndOrEnd.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.AndOrEnd.Location = New System.Drawing.Point(646, 437)
        Me.AndOrEnd.Name = "AndOrEnd"
        Me.AndOrEnd.Size = New System.Drawing.Size(145, 22)
        Me.AndOrEnd.TabIndex = 15184
        Me.AndOrEnd.TextControl = ""
        Me.AndOrEnd.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.AndOrEnd.TextListHeight = 114
        '
        'fltrvalue3
        '
        Me.fltrvalue3.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.fltrvalue3.Location = New System.Drawing.Point(482, 493)
        Me.fltrvalue3.Name = "fltrvalue3"
        Me.fltrvalue3.Size = New System.Drawing.Size(158, 31)
        Me.fltrvalue3.TabIndex = 15191
        Me.fltrvalue3.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.fltrvalue3.TextControl = ""
        Me.fltrvalue3.TextDecimalLen = 2
        Me.fltrvalue3.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.fltrvalue3.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.fltrvalue3.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.fltrvalue3.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.fltrvalue3.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.fltrvalue3.TextLocked = CybeVia.TextLocked.LockFalse
        Me.fltrvalue3.TextMaxLength = 0
        Me.fltrvalue3.TextPasswordChar = Nothing
        '
        'filterslst3
        '
        Me.filterslst3.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.filterslst3.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.filterslst3.Location = New System.Drawing.Point(315, 493)
        Me.filterslst3.Name = "filterslst3"
        Me.filterslst3.Size = New System.Drawing.Size(158, 22)
        Me.filterslst3.TabIndex = 15190
        Me.filterslst3.TextControl = ""
        Me.filterslst3.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.filterslst3.TextListHeight = 114
        '
        'listcol3
        '
        Me.listcol3.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.listcol3.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.listcol3.Location = New System.Drawing.Point(147, 493)
        Me.listcol3.Name = "listcol3"
        Me.listcol3.Size = New System.Drawing.Size(158, 22)
        Me.listcol3.TabIndex = 15189
        Me.listcol3.TextControl = ""
        Me.listcol3.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.listcol3.TextListHeight = 114
        '
        'fltrvalue2
        '
        Me.fltrvalue2.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.fltrvalue2.Location = New System.Drawing.Point(482, 465)
        Me.fltrvalue2.Name = "fltrvalue2"
        Me.fltrvalue2.Size = New System.Drawing.Size(158, 31)
        Me.fltrvalue2.TabIndex = 15187
        Me.fltrvalue2.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.fltrvalue2.TextControl = ""
        Me.fltrvalue2.TextDecimalLen = 2
        Me.fltrvalue2.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.fltrvalue2.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.fltrvalue2.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.fltrvalue2.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.fltrvalue2.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.fltrvalue2.TextLocked = CybeVia.TextLocked.LockFalse
        Me.fltrvalue2.TextMaxLength = 0
        Me.fltrvalue2.TextPasswordChar = Nothing
        '
        'filterslst2
        '
        Me.filterslst2.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.filterslst2.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.filterslst2.Location = New System.Drawing.Point(315, 465)
        Me.filterslst2.Name = "filterslst2"
        Me.filterslst2.Size = New System.Drawing.Size(158, 22)
        Me.filterslst2.TabIndex = 15186
        Me.filterslst2.TextControl = ""
        Me.filterslst2.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.filterslst2.TextListHeight = 114
        '
        'listcol2
        '
        Me.listcol2.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.listcol2.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.listcol2.Location = New System.Drawing.Point(147, 465)
        Me.listcol2.Name = "listcol2"
        Me.listcol2.Size = New System.Drawing.Size(158, 22)
        Me.listcol2.TabIndex = 15185
        Me.listcol2.TextControl = ""
        Me.listcol2.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.listcol2.TextListHeight = 114
        '
        'fltrvalue
        '
        Me.fltrvalue.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.fltrvalue.Location = New System.Drawing.Point(482, 437)
        Me.fltrvalue.Name = "fltrvalue"
        Me.fltrvalue.Size = New System.Drawing.Size(158, 31)
        Me.fltrvalue.TabIndex = 15183
        Me.fltrvalue.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.fltrvalue.TextControl = ""
        Me.fltrvalue.TextDecimalLen = 2
        Me.fltrvalue.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.fltrvalue.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.fltrvalue.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.fltrvalue.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.fltrvalue.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.fltrvalue.TextLocked = CybeVia.TextLocked.LockFalse
        Me.fltrvalue.TextMaxLength = 0
        Me.fltrvalue.TextPasswordChar = Nothing
        '
        'filterslst
        '
        Me.filterslst.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.filterslst.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.filterslst.Location = New System.Drawing.Point(315, 437)
        Me.filterslst.Name = "filterslst"
        Me.filterslst.Size = New System.Drawing.Size(158, 22)
        Me.filterslst.TabIndex = 15182
        Me.filterslst.TextControl = ""
        Me.filterslst.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.filterslst.TextListHeight = 114
        '
        'listcol
        '
        Me.listcol.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.listcol.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.listcol.Location = New System.Drawing.Point(147, 437)
        Me.listcol.Name = "listcol"
        Me.listcol.Size = New System.Drawing.Size(158, 22)
        Me.listcol.TabIndex = 15181
        Me.listcol.TextControl = ""
        Me.listcol.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.listcol.TextListHeight = 114
        '
        'txtMatCentre
        '
        Me.txtMatCentre.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMatCentre.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.txtMatCentre.Location = New System.Drawing.Point(150, 63)
        Me.txtMatCentre.Name = "txtMatCentre"
        Me.txtMatCentre.Size = New System.Drawing.Size(158, 22)
        Me.txtMatCentre.TabIndex = 15178
        Me.txtMatCentre.TextControl = ""
        Me.txtMatCentre.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.txtMatCentre.TextListHeight = 114
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.Green
        Me.Label3.Location = New System.Drawing.Point(234, 552)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(320, 17)
        Me.Label3.TabIndex = 15214
        Me.Label3.Text = "(Use Enter to Add/Change BOM Name with items)"
        Me.Label3.Visible = False
        '
        'txtProcessBomSlashBom
        '
        Me.txtProcessBomSlashBom.Location = New System.Drawing.Point(35, 290)
        Me.txtProcessBomSlashBom.Multiline = True
        Me.txtProcessBomSlashBom.Name = "txtProcessBomSlashBom"
        Me.txtProcessBomSlashBom.Size = New System.Drawing.Size(100, 20)
        Me.txtProcessBomSlashBom.TabIndex = 15215
        Me.txtProcessBomSlashBom.Visible = False
        '
        'FrmPendingOrderWO
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(891, 605)
        Me.Controls.Add(Me.txtProcessBomSlashBom)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.txtbom)
        Me.Controls.Add(Me.TextBox1)
        Me.Controls.Add(Me.txtQty)
        Me.Controls.Add(Me.txtProcessBOM)
        Me.Controls.Add(Me.txtParaSrno)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.AndOrEnd3)
        Me.Controls.Add(Me.AndOrEnd)
        Me.Controls.Add(Me.fltrvalue3)
        Me.Controls.Add(Me.filterslst3)
        Me.Controls.Add(Me.listcol3)
        Me.Controls.Add(Me.fltrvalue2)
        Me.Controls.Add(Me.filterslst2)
        Me.Controls.Add(Me.listcol2)
        Me.Controls.Add(Me.lbrmrk)
        Me.Controls.Add(Me.btnfltrclr)
        Me.Controls.Add(Me.fltrvalue)
        Me.Controls.Add(Me.lblf4fltr)
        Me.Controls.Add(Me.btnFltr)
        Me.Controls.Add(Me.filterslst)
        Me.Controls.Add(Me.lbfltr)
        Me.Controls.Add(Me.listcol)
        Me.Controls.Add(Me.txtMatCentre)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.selectall)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.Button3)
        Me.Controls.Add(Me.MastList)
        Me.Controls.Add(Me.txtItemSrno)
        Me.Controls.Add(Me.txtRefCode)
        Me.Controls.Add(Me.txtVchcode)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.lblTitle)
        Me.Controls.Add(Me.TopGrpBox)
        Me.Controls.Add(Me.PictureBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.KeyPreview = True
        Me.Name = "FrmPendingOrderWO"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "FrmPendingOrderWO"
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
