Partial Class frmFetchPendingOrderVch
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.TopGrpBox = New System.Windows.Forms.Label()
        Me.lblTitle = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.MastList = New System.Windows.Forms.ListView()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.txtVchcode = New System.Windows.Forms.TextBox()
        Me.txtRefCode = New System.Windows.Forms.TextBox()
        Me.txtItemSrno = New System.Windows.Forms.TextBox()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.selectall = New System.Windows.Forms.CheckBox()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtParaSrno = New System.Windows.Forms.TextBox()
        Me.lbfltr = New System.Windows.Forms.Label()
        Me.btnFltr = New System.Windows.Forms.Button()
        Me.lblf4fltr = New System.Windows.Forms.Label()
        Me.btnfltrclr = New System.Windows.Forms.Button()
        Me.lbrmrk = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Button4 = New System.Windows.Forms.Button()
        Me.txtMatCentre = New CybeVia.KPListBox()
        Me.txtPreFilter3 = New CybeVia.KPTextBox()
        Me.txtPreFilter2 = New CybeVia.KPListDefault()
        Me.txtPreFilter1 = New CybeVia.KPListDefault()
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
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TopGrpBox
        '
        Me.TopGrpBox.BackColor = System.Drawing.SystemColors.ControlDark
        Me.TopGrpBox.Dock = System.Windows.Forms.DockStyle.Top
        Me.TopGrpBox.Location = New System.Drawing.Point(0, 0)
        Me.TopGrpBox.Name = "TopGrpBox"
        Me.TopGrpBox.Size = New System.Drawing.Size(866, 22)
        Me.TopGrpBox.TabIndex = 15153
        '
        'lblTitle
        '
        Me.lblTitle.AutoSize = True
        Me.lblTitle.BackColor = System.Drawing.SystemColors.ControlDark
        Me.lblTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitle.ForeColor = System.Drawing.Color.White
        Me.lblTitle.Location = New System.Drawing.Point(3, 3)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(165, 16)
        Me.lblTitle.TabIndex = 15154
        Me.lblTitle.Text = "PendingOrder Voucher"
        '
        'Label4
        '
        Me.Label4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(844, 2)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(18, 18)
        Me.Label4.TabIndex = 15155
        Me.Label4.Text = "X"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'MastList
        '
        Me.MastList.BackColor = System.Drawing.Color.White
        Me.MastList.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.MastList.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MastList.ForeColor = System.Drawing.Color.Black
        Me.MastList.FullRowSelect = True
        Me.MastList.GridLines = True
        Me.MastList.Location = New System.Drawing.Point(12, 80)
        Me.MastList.Name = "MastList"
        Me.MastList.Size = New System.Drawing.Size(840, 380)
        Me.MastList.TabIndex = 6
        Me.MastList.UseCompatibleStateImageBehavior = False
        Me.MastList.View = System.Windows.Forms.View.Details
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(692, 597)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(75, 23)
        Me.Button1.TabIndex = 21
        Me.Button1.Text = "OK"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'txtVchcode
        '
        Me.txtVchcode.Location = New System.Drawing.Point(346, 329)
        Me.txtVchcode.Multiline = True
        Me.txtVchcode.Name = "txtVchcode"
        Me.txtVchcode.Size = New System.Drawing.Size(100, 20)
        Me.txtVchcode.TabIndex = 15158
        Me.txtVchcode.Visible = False
        '
        'txtRefCode
        '
        Me.txtRefCode.Location = New System.Drawing.Point(556, 244)
        Me.txtRefCode.Multiline = True
        Me.txtRefCode.Name = "txtRefCode"
        Me.txtRefCode.Size = New System.Drawing.Size(100, 20)
        Me.txtRefCode.TabIndex = 15159
        Me.txtRefCode.Visible = False
        '
        'txtItemSrno
        '
        Me.txtItemSrno.Location = New System.Drawing.Point(545, 218)
        Me.txtItemSrno.Multiline = True
        Me.txtItemSrno.Name = "txtItemSrno"
        Me.txtItemSrno.Size = New System.Drawing.Size(100, 20)
        Me.txtItemSrno.TabIndex = 15160
        Me.txtItemSrno.Visible = False
        '
        'Button3
        '
        Me.Button3.Location = New System.Drawing.Point(331, 26)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(75, 23)
        Me.Button3.TabIndex = 1
        Me.Button3.Text = "OK"
        Me.Button3.UseVisualStyleBackColor = True
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(777, 597)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(75, 23)
        Me.Button2.TabIndex = 22
        Me.Button2.Text = "Quit"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'selectall
        '
        Me.selectall.AutoSize = True
        Me.selectall.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.selectall.Location = New System.Drawing.Point(12, 599)
        Me.selectall.Name = "selectall"
        Me.selectall.Size = New System.Drawing.Size(140, 21)
        Me.selectall.TabIndex = 23
        Me.selectall.Text = "Select All ( Alt+A )"
        Me.selectall.UseVisualStyleBackColor = True
        '
        'PictureBox1
        '
        Me.PictureBox1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox1.Location = New System.Drawing.Point(0, 0)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(866, 638)
        Me.PictureBox1.TabIndex = 15168
        Me.PictureBox1.TabStop = False
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(4, 28)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(117, 17)
        Me.Label2.TabIndex = 15170
        Me.Label2.Text = "Select Target MC"
        '
        'txtParaSrno
        '
        Me.txtParaSrno.Location = New System.Drawing.Point(373, 205)
        Me.txtParaSrno.Multiline = True
        Me.txtParaSrno.Name = "txtParaSrno"
        Me.txtParaSrno.Size = New System.Drawing.Size(100, 20)
        Me.txtParaSrno.TabIndex = 15171
        Me.txtParaSrno.Visible = False
        '
        'lbfltr
        '
        Me.lbfltr.AutoSize = True
        Me.lbfltr.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbfltr.Location = New System.Drawing.Point(10, 488)
        Me.lbfltr.Name = "lbfltr"
        Me.lbfltr.Size = New System.Drawing.Size(124, 17)
        Me.lbfltr.TabIndex = 15173
        Me.lbfltr.Text = "Apply Filter on List"
        '
        'btnFltr
        '
        Me.btnFltr.Location = New System.Drawing.Point(639, 543)
        Me.btnFltr.Name = "btnFltr"
        Me.btnFltr.Size = New System.Drawing.Size(75, 23)
        Me.btnFltr.TabIndex = 19
        Me.btnFltr.Text = "Apply Filter"
        Me.btnFltr.UseVisualStyleBackColor = True
        '
        'lblf4fltr
        '
        Me.lblf4fltr.AutoSize = True
        Me.lblf4fltr.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblf4fltr.ForeColor = System.Drawing.Color.Green
        Me.lblf4fltr.Location = New System.Drawing.Point(9, 466)
        Me.lblf4fltr.Name = "lblf4fltr"
        Me.lblf4fltr.Size = New System.Drawing.Size(275, 17)
        Me.lblf4fltr.TabIndex = 15176
        Me.lblf4fltr.Text = "(Press F4 to apply filter on Reference List)"
        '
        'btnfltrclr
        '
        Me.btnfltrclr.Location = New System.Drawing.Point(724, 543)
        Me.btnfltrclr.Name = "btnfltrclr"
        Me.btnfltrclr.Size = New System.Drawing.Size(75, 23)
        Me.btnfltrclr.TabIndex = 20
        Me.btnfltrclr.Text = "Clear Filter"
        Me.btnfltrclr.UseVisualStyleBackColor = True
        '
        'lbrmrk
        '
        Me.lbrmrk.AutoSize = True
        Me.lbrmrk.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbrmrk.ForeColor = System.Drawing.Color.Green
        Me.lbrmrk.Location = New System.Drawing.Point(596, 575)
        Me.lbrmrk.Name = "lbrmrk"
        Me.lbrmrk.Size = New System.Drawing.Size(261, 17)
        Me.lbrmrk.TabIndex = 15177
        Me.lbrmrk.Text = "Quantities in () are for item consumption"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(4, 54)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(150, 17)
        Me.Label1.TabIndex = 15181
        Me.Label1.Text = "Apply Pre Filter on List"
        '
        'Button4
        '
        Me.Button4.Location = New System.Drawing.Point(662, 50)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(75, 23)
        Me.Button4.TabIndex = 5
        Me.Button4.Text = "Apply"
        Me.Button4.UseVisualStyleBackColor = True
        '
        'txtMatCentre
        '
        Me.txtMatCentre.BlockMasterType_CodeAllocate = 0
        Me.txtMatCentre.ListBinMC_CodeAllocate = CType(201, Long)
        Me.txtMatCentre.ListLoadType = CybeVia.ListLoadType.MC
        Me.txtMatCentre.ListParameterGrpCode_CodeAllocate = -1
        Me.txtMatCentre.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.txtMatCentre.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.txtMatCentre.Location = New System.Drawing.Point(154, 26)
        Me.txtMatCentre.Name = "txtMatCentre"
        Me.txtMatCentre.Size = New System.Drawing.Size(158, 21)
        Me.txtMatCentre.TabIndex = 0
        Me.txtMatCentre.TextControl = ""
        Me.txtMatCentre.TextGridListName = ""
        Me.txtMatCentre.TextListBefore = ""
        Me.txtMatCentre.TextListHeight = 114
        Me.txtMatCentre.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtMatCentre.TextListValid = CybeVia.TextListValid.ValidTrue
        '
        'txtPreFilter3
        '
        Me.txtPreFilter3.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtPreFilter3.Location = New System.Drawing.Point(479, 51)
        Me.txtPreFilter3.Margin = New System.Windows.Forms.Padding(4)
        Me.txtPreFilter3.Name = "txtPreFilter3"
        Me.txtPreFilter3.Size = New System.Drawing.Size(158, 22)
        Me.txtPreFilter3.TabIndex = 4
        Me.txtPreFilter3.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtPreFilter3.TextControl = ""
        Me.txtPreFilter3.TextDecimalLen = 2
        Me.txtPreFilter3.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtPreFilter3.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtPreFilter3.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtPreFilter3.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtPreFilter3.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtPreFilter3.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtPreFilter3.TextMaxLength = 0
        Me.txtPreFilter3.TextPasswordChar = Nothing
        '
        'txtPreFilter2
        '
        Me.txtPreFilter2.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPreFilter2.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.txtPreFilter2.Location = New System.Drawing.Point(316, 51)
        Me.txtPreFilter2.Name = "txtPreFilter2"
        Me.txtPreFilter2.Size = New System.Drawing.Size(158, 22)
        Me.txtPreFilter2.TabIndex = 3
        Me.txtPreFilter2.TextControl = ""
        Me.txtPreFilter2.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.txtPreFilter2.TextListHeight = 114
        '
        'txtPreFilter1
        '
        Me.txtPreFilter1.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPreFilter1.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.txtPreFilter1.Location = New System.Drawing.Point(154, 51)
        Me.txtPreFilter1.Name = "txtPreFilter1"
        Me.txtPreFilter1.Size = New System.Drawing.Size(158, 22)
        Me.txtPreFilter1.TabIndex = 2
        Me.txtPreFilter1.TextControl = ""
        Me.txtPreFilter1.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.txtPreFilter1.TextListHeight = 114
        '
        'AndOrEnd3
        '
        Me.AndOrEnd3.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.AndOrEnd3.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.AndOrEnd3.Location = New System.Drawing.Point(637, 515)
        Me.AndOrEnd3.Name = "AndOrEnd3"
        Me.AndOrEnd3.Size = New System.Drawing.Size(158, 22)
        Me.AndOrEnd3.TabIndex = 15
        Me.AndOrEnd3.TextControl = ""
        Me.AndOrEnd3.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.AndOrEnd3.TextListHeight = 114
        '
        'AndOrEnd
        '
        Me.AndOrEnd.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.AndOrEnd.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.AndOrEnd.Location = New System.Drawing.Point(637, 487)
        Me.AndOrEnd.Name = "AndOrEnd"
        Me.AndOrEnd.Size = New System.Drawing.Size(158, 22)
        Me.AndOrEnd.TabIndex = 11
        Me.AndOrEnd.TextControl = ""
        Me.AndOrEnd.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.AndOrEnd.TextListHeight = 114
        '
        'fltrvalue3
        '
        Me.fltrvalue3.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.fltrvalue3.Location = New System.Drawing.Point(473, 543)
        Me.fltrvalue3.Margin = New System.Windows.Forms.Padding(4)
        Me.fltrvalue3.Name = "fltrvalue3"
        Me.fltrvalue3.Size = New System.Drawing.Size(158, 22)
        Me.fltrvalue3.TabIndex = 18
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
        Me.filterslst3.Location = New System.Drawing.Point(306, 543)
        Me.filterslst3.Name = "filterslst3"
        Me.filterslst3.Size = New System.Drawing.Size(158, 22)
        Me.filterslst3.TabIndex = 17
        Me.filterslst3.TextControl = ""
        Me.filterslst3.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.filterslst3.TextListHeight = 114
        '
        'listcol3
        '
        Me.listcol3.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.listcol3.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.listcol3.Location = New System.Drawing.Point(138, 543)
        Me.listcol3.Name = "listcol3"
        Me.listcol3.Size = New System.Drawing.Size(158, 22)
        Me.listcol3.TabIndex = 16
        Me.listcol3.TextControl = ""
        Me.listcol3.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.listcol3.TextListHeight = 114
        '
        'fltrvalue2
        '
        Me.fltrvalue2.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.fltrvalue2.Location = New System.Drawing.Point(473, 515)
        Me.fltrvalue2.Margin = New System.Windows.Forms.Padding(4)
        Me.fltrvalue2.Name = "fltrvalue2"
        Me.fltrvalue2.Size = New System.Drawing.Size(158, 22)
        Me.fltrvalue2.TabIndex = 14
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
        Me.filterslst2.Location = New System.Drawing.Point(306, 515)
        Me.filterslst2.Name = "filterslst2"
        Me.filterslst2.Size = New System.Drawing.Size(158, 22)
        Me.filterslst2.TabIndex = 13
        Me.filterslst2.TextControl = ""
        Me.filterslst2.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.filterslst2.TextListHeight = 114
        '
        'listcol2
        '
        Me.listcol2.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.listcol2.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.listcol2.Location = New System.Drawing.Point(138, 515)
        Me.listcol2.Name = "listcol2"
        Me.listcol2.Size = New System.Drawing.Size(158, 22)
        Me.listcol2.TabIndex = 12
        Me.listcol2.TextControl = ""
        Me.listcol2.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.listcol2.TextListHeight = 114
        '
        'fltrvalue
        '
        Me.fltrvalue.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.fltrvalue.Location = New System.Drawing.Point(473, 487)
        Me.fltrvalue.Margin = New System.Windows.Forms.Padding(4)
        Me.fltrvalue.Name = "fltrvalue"
        Me.fltrvalue.Size = New System.Drawing.Size(158, 22)
        Me.fltrvalue.TabIndex = 10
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
        Me.filterslst.Location = New System.Drawing.Point(306, 487)
        Me.filterslst.Name = "filterslst"
        Me.filterslst.Size = New System.Drawing.Size(158, 22)
        Me.filterslst.TabIndex = 9
        Me.filterslst.TextControl = ""
        Me.filterslst.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.filterslst.TextListHeight = 114
        '
        'listcol
        '
        Me.listcol.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.listcol.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.listcol.Location = New System.Drawing.Point(138, 487)
        Me.listcol.Name = "listcol"
        Me.listcol.Size = New System.Drawing.Size(158, 22)
        Me.listcol.TabIndex = 8
        Me.listcol.TextControl = ""
        Me.listcol.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.listcol.TextListHeight = 114
        '
        'frmFetchPendingOrderVch
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(866, 627)
        Me.Controls.Add(Me.txtMatCentre)
        Me.Controls.Add(Me.txtPreFilter3)
        Me.Controls.Add(Me.txtPreFilter2)
        Me.Controls.Add(Me.txtPreFilter1)
        Me.Controls.Add(Me.Button4)
        Me.Controls.Add(Me.Label1)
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
        Me.Controls.Add(Me.txtParaSrno)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.KeyPreview = True
        Me.Name = "frmFetchPendingOrderVch"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "frmFetchPendingOrderVch"
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
