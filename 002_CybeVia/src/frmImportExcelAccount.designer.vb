Partial Class frmImportExcelAccount
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.CmdImport = New System.Windows.Forms.Button()
        Me.BrowseFile = New System.Windows.Forms.Button()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.lblSubU = New System.Windows.Forms.Label()
        Me.lblAltU = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.CmdQuit = New System.Windows.Forms.Button()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.fldnme = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.KpGridW1 = New CybeVia.KPGridW()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.AccParentGrp = New CybeVia.KPListBox()
        Me.Button4 = New System.Windows.Forms.Button()
        Me.Button12 = New System.Windows.Forms.Button()
        Me.TxtParentGrp = New CybeVia.KPListBox()
        Me.txtUnit = New CybeVia.KPListBox()
        Me.txtAltUnit = New CybeVia.KPListBox()
        Me.txtSubUnit = New CybeVia.KPListBox()
        Me.TxtPath = New CybeVia.KPTextBox()
        Me.KpTextBox1 = New CybeVia.KPTextBox()
        Me.KpTextBox2 = New CybeVia.KPTextBox()
        Me.KpTextBox3 = New CybeVia.KPTextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.txtMaster = New CybeVia.KPListDefault()
        Me.txtExcelFld = New CybeVia.KPListDefault()
        Me.ListMaster = New CybeVia.KPListDefault()
        Me.KpListFFF = New CybeVia.KPListDefault()
        Me.KpBackScreen1 = New CybeVia.KPBackScreen()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(12, 31)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(219, 16)
        Me.Label7.TabIndex = 15187
        Me.Label7.Text = "Map Dollar Fields With Excel Fields"
        '
        'CmdImport
        '
        Me.CmdImport.Location = New System.Drawing.Point(136, 234)
        Me.CmdImport.Name = "CmdImport"
        Me.CmdImport.Size = New System.Drawing.Size(136, 30)
        Me.CmdImport.TabIndex = 13
        Me.CmdImport.Text = "Import"
        Me.CmdImport.UseVisualStyleBackColor = True
        '
        'BrowseFile
        '
        Me.BrowseFile.Location = New System.Drawing.Point(568, 116)
        Me.BrowseFile.Name = "BrowseFile"
        Me.BrowseFile.Size = New System.Drawing.Size(93, 23)
        Me.BrowseFile.TabIndex = 9
        Me.BrowseFile.Text = "Browse Files"
        Me.BrowseFile.UseVisualStyleBackColor = True
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(6, 173)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(71, 16)
        Me.Label6.TabIndex = 15199
        Me.Label6.Text = "End Row : "
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(6, 147)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(92, 16)
        Me.Label5.TabIndex = 15198
        Me.Label5.Text = "Starting Row : "
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(6, 199)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(128, 16)
        Me.Label4.TabIndex = 15197
        Me.Label4.Text = "Excel Sheet Name : "
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(6, 120)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(96, 16)
        Me.Label3.TabIndex = 15196
        Me.Label3.Text = "Excel File Path"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(6, 12)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(96, 16)
        Me.Label1.TabIndex = 15195
        Me.Label1.Text = "Parent Group : "
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(398, 52)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(94, 23)
        Me.Button1.TabIndex = 2000
        Me.Button1.Text = "F3 - Add New"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(12, 55)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(151, 16)
        Me.Label2.TabIndex = 15204
        Me.Label2.Text = "Select Format To Import"
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(563, 371)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(112, 23)
        Me.Button2.TabIndex = 15205
        Me.Button2.Text = "Save && Exit (Alt. S)"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'lblSubU
        '
        Me.lblSubU.AutoSize = True
        Me.lblSubU.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSubU.Location = New System.Drawing.Point(6, 92)
        Me.lblSubU.Name = "lblSubU"
        Me.lblSubU.Size = New System.Drawing.Size(61, 16)
        Me.lblSubU.TabIndex = 15211
        Me.lblSubU.Text = "Sub. Unit"
        '
        'lblAltU
        '
        Me.lblAltU.AutoSize = True
        Me.lblAltU.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAltU.Location = New System.Drawing.Point(6, 66)
        Me.lblAltU.Name = "lblAltU"
        Me.lblAltU.Size = New System.Drawing.Size(52, 16)
        Me.lblAltU.TabIndex = 15210
        Me.lblAltU.Text = "Alt. Unit"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(6, 40)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(63, 16)
        Me.Label8.TabIndex = 15209
        Me.Label8.Text = "Main Unit"
        '
        'CmdQuit
        '
        Me.CmdQuit.Location = New System.Drawing.Point(288, 233)
        Me.CmdQuit.Name = "CmdQuit"
        Me.CmdQuit.Size = New System.Drawing.Size(136, 30)
        Me.CmdQuit.TabIndex = 14
        Me.CmdQuit.Text = "Quit"
        Me.CmdQuit.UseVisualStyleBackColor = True
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(12, 83)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(179, 16)
        Me.Label9.TabIndex = 15214
        Me.Label9.Text = "Select Action To Be Perform "
        '
        'fldnme
        '
        Me.fldnme.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.fldnme.Location = New System.Drawing.Point(400, 615)
        Me.fldnme.Name = "fldnme"
        Me.fldnme.Size = New System.Drawing.Size(554, 16)
        Me.fldnme.TabIndex = 15215
        Me.fldnme.Text = "qwertyuiopasdfghjklzxcvbnmqwertyuioplasdfghjklmnbvcxz"
        Me.fldnme.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(222, 173)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(247, 16)
        Me.Label10.TabIndex = 15216
        Me.Label10.Text = "(Mention 0 to import till the end of the file.)"
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Location = New System.Drawing.Point(15, 109)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(697, 424)
        Me.TabControl1.TabIndex = 2
        Me.TabControl1.TabStop = False
        '
        'TabPage1
        '
        Me.TabPage1.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.TabPage1.Controls.Add(Me.Button3)
        Me.TabPage1.Controls.Add(Me.KpGridW1)
        Me.TabPage1.Controls.Add(Me.Button2)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(689, 398)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Configuration"
        '
        'Button3
        '
        Me.Button3.Location = New System.Drawing.Point(563, 343)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(112, 23)
        Me.Button3.TabIndex = 15206
        Me.Button3.Text = "Save && Next (F2)"
        Me.Button3.UseVisualStyleBackColor = True
        '
        'KpGridW1
        '
        Me.KpGridW1.BackColor = System.Drawing.Color.Transparent
        Me.KpGridW1.Location = New System.Drawing.Point(6, 6)
        Me.KpGridW1.Margin = New System.Windows.Forms.Padding(4)
        Me.KpGridW1.Name = "KpGridW1"
        Me.KpGridW1.Size = New System.Drawing.Size(669, 330)
        Me.KpGridW1.TabIndex = 2
        '
        'TabPage2
        '
        Me.TabPage2.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.TabPage2.Controls.Add(Me.Label12)
        Me.TabPage2.Controls.Add(Me.AccParentGrp)
        Me.TabPage2.Controls.Add(Me.Button4)
        Me.TabPage2.Controls.Add(Me.Button12)
        Me.TabPage2.Controls.Add(Me.Label1)
        Me.TabPage2.Controls.Add(Me.Label4)
        Me.TabPage2.Controls.Add(Me.Label6)
        Me.TabPage2.Controls.Add(Me.CmdQuit)
        Me.TabPage2.Controls.Add(Me.CmdImport)
        Me.TabPage2.Controls.Add(Me.Label5)
        Me.TabPage2.Controls.Add(Me.Label3)
        Me.TabPage2.Controls.Add(Me.BrowseFile)
        Me.TabPage2.Controls.Add(Me.Label8)
        Me.TabPage2.Controls.Add(Me.lblAltU)
        Me.TabPage2.Controls.Add(Me.lblSubU)
        Me.TabPage2.Controls.Add(Me.Label10)
        Me.TabPage2.Controls.Add(Me.TxtParentGrp)
        Me.TabPage2.Controls.Add(Me.txtUnit)
        Me.TabPage2.Controls.Add(Me.txtAltUnit)
        Me.TabPage2.Controls.Add(Me.txtSubUnit)
        Me.TabPage2.Controls.Add(Me.TxtPath)
        Me.TabPage2.Controls.Add(Me.KpTextBox1)
        Me.TabPage2.Controls.Add(Me.KpTextBox2)
        Me.TabPage2.Controls.Add(Me.KpTextBox3)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(689, 398)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Data Import Process"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.Label12.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.Location = New System.Drawing.Point(367, 13)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(96, 16)
        Me.Label12.TabIndex = 15308
        Me.Label12.Text = "Parent Group : "
        Me.Label12.Visible = False
        '
        'AccParentGrp
        '
        Me.AccParentGrp.BlockMasterType_CodeAllocate = CType(0, Long)
        Me.AccParentGrp.ListBinMC_CodeAllocate = CType(201, Long)
        Me.AccParentGrp.ListLoadType = CybeVia.ListLoadType.AccountGrp
        Me.AccParentGrp.ListParameterGrpCode_CodeAllocate = CType(-1, Long)
        Me.AccParentGrp.ListTextCategoryType = CybeVia.TextCategoryType.CategoryBoth
        Me.AccParentGrp.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.AccParentGrp.Location = New System.Drawing.Point(466, 10)
        Me.AccParentGrp.Margin = New System.Windows.Forms.Padding(4)
        Me.AccParentGrp.Name = "AccParentGrp"
        Me.AccParentGrp.Size = New System.Drawing.Size(198, 22)
        Me.AccParentGrp.TabIndex = 4
        Me.AccParentGrp.TextControl = ""
        Me.AccParentGrp.TextGridListName = ""
        Me.AccParentGrp.TextListBefore = ""
        Me.AccParentGrp.TextListHeight = 114
        Me.AccParentGrp.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.AccParentGrp.TextListValid = CybeVia.TextListValid.ValidTrue
        Me.AccParentGrp.Visible = False
        '
        'Button4
        '
        Me.Button4.Location = New System.Drawing.Point(589, 368)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(93, 23)
        Me.Button4.TabIndex = 15306
        Me.Button4.Text = "Next =>>"
        Me.Button4.UseVisualStyleBackColor = True
        Me.Button4.Visible = False
        '
        'Button12
        '
        Me.Button12.Location = New System.Drawing.Point(6, 369)
        Me.Button12.Name = "Button12"
        Me.Button12.Size = New System.Drawing.Size(93, 23)
        Me.Button12.TabIndex = 15305
        Me.Button12.Text = "<<= Back"
        Me.Button12.UseVisualStyleBackColor = True
        '
        'TxtParentGrp
        '
        Me.TxtParentGrp.BlockMasterType_CodeAllocate = CType(0, Long)
        Me.TxtParentGrp.ListBinMC_CodeAllocate = CType(201, Long)
        Me.TxtParentGrp.ListLoadType = CybeVia.ListLoadType.AccountGrp
        Me.TxtParentGrp.ListParameterGrpCode_CodeAllocate = CType(-1, Long)
        Me.TxtParentGrp.ListTextCategoryType = CybeVia.TextCategoryType.CategoryBoth
        Me.TxtParentGrp.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.TxtParentGrp.Location = New System.Drawing.Point(136, 10)
        Me.TxtParentGrp.Margin = New System.Windows.Forms.Padding(4)
        Me.TxtParentGrp.Name = "TxtParentGrp"
        Me.TxtParentGrp.Size = New System.Drawing.Size(198, 22)
        Me.TxtParentGrp.TabIndex = 3
        Me.TxtParentGrp.TextControl = ""
        Me.TxtParentGrp.TextGridListName = ""
        Me.TxtParentGrp.TextListBefore = ""
        Me.TxtParentGrp.TextListHeight = 114
        Me.TxtParentGrp.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.TxtParentGrp.TextListValid = CybeVia.TextListValid.ValidTrue
        '
        'txtUnit
        '
        Me.txtUnit.BlockMasterType_CodeAllocate = CType(0, Long)
        Me.txtUnit.ListBinMC_CodeAllocate = CType(201, Long)
        Me.txtUnit.ListLoadType = CybeVia.ListLoadType.Unit
        Me.txtUnit.ListParameterGrpCode_CodeAllocate = CType(-1, Long)
        Me.txtUnit.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.txtUnit.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.txtUnit.Location = New System.Drawing.Point(137, 37)
        Me.txtUnit.Margin = New System.Windows.Forms.Padding(4)
        Me.txtUnit.Name = "txtUnit"
        Me.txtUnit.Size = New System.Drawing.Size(111, 22)
        Me.txtUnit.TabIndex = 5
        Me.txtUnit.TextControl = ""
        Me.txtUnit.TextGridListName = ""
        Me.txtUnit.TextListBefore = ""
        Me.txtUnit.TextListHeight = 114
        Me.txtUnit.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtUnit.TextListValid = CybeVia.TextListValid.ValidTrue
        '
        'txtAltUnit
        '
        Me.txtAltUnit.BlockMasterType_CodeAllocate = CType(0, Long)
        Me.txtAltUnit.ListBinMC_CodeAllocate = CType(201, Long)
        Me.txtAltUnit.ListLoadType = CybeVia.ListLoadType.Unit
        Me.txtAltUnit.ListParameterGrpCode_CodeAllocate = CType(-1, Long)
        Me.txtAltUnit.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.txtAltUnit.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.txtAltUnit.Location = New System.Drawing.Point(137, 63)
        Me.txtAltUnit.Margin = New System.Windows.Forms.Padding(4)
        Me.txtAltUnit.Name = "txtAltUnit"
        Me.txtAltUnit.Size = New System.Drawing.Size(111, 22)
        Me.txtAltUnit.TabIndex = 6
        Me.txtAltUnit.TextControl = ""
        Me.txtAltUnit.TextGridListName = ""
        Me.txtAltUnit.TextListBefore = ""
        Me.txtAltUnit.TextListHeight = 114
        Me.txtAltUnit.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtAltUnit.TextListValid = CybeVia.TextListValid.ValidTrue
        '
        'txtSubUnit
        '
        Me.txtSubUnit.BlockMasterType_CodeAllocate = CType(0, Long)
        Me.txtSubUnit.ListBinMC_CodeAllocate = CType(201, Long)
        Me.txtSubUnit.ListLoadType = CybeVia.ListLoadType.Unit
        Me.txtSubUnit.ListParameterGrpCode_CodeAllocate = CType(-1, Long)
        Me.txtSubUnit.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.txtSubUnit.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.txtSubUnit.Location = New System.Drawing.Point(138, 89)
        Me.txtSubUnit.Margin = New System.Windows.Forms.Padding(4)
        Me.txtSubUnit.Name = "txtSubUnit"
        Me.txtSubUnit.Size = New System.Drawing.Size(111, 23)
        Me.txtSubUnit.TabIndex = 7
        Me.txtSubUnit.TextControl = ""
        Me.txtSubUnit.TextGridListName = ""
        Me.txtSubUnit.TextListBefore = ""
        Me.txtSubUnit.TextListHeight = 114
        Me.txtSubUnit.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtSubUnit.TextListValid = CybeVia.TextListValid.ValidTrue
        '
        'TxtPath
        '
        Me.TxtPath.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.TxtPath.Location = New System.Drawing.Point(136, 117)
        Me.TxtPath.Margin = New System.Windows.Forms.Padding(4)
        Me.TxtPath.Name = "TxtPath"
        Me.TxtPath.Size = New System.Drawing.Size(424, 22)
        Me.TxtPath.TabIndex = 8
        Me.TxtPath.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.TxtPath.TextControl = ""
        Me.TxtPath.TextDecimalLen = 2
        Me.TxtPath.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.TxtPath.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.TxtPath.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.TxtPath.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.TxtPath.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.TxtPath.TextLocked = CybeVia.TextLocked.LockFalse
        Me.TxtPath.TextMaxLength = 0
        Me.TxtPath.TextPasswordChar = Nothing
        '
        'KpTextBox1
        '
        Me.KpTextBox1.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.KpTextBox1.Location = New System.Drawing.Point(136, 144)
        Me.KpTextBox1.Margin = New System.Windows.Forms.Padding(4)
        Me.KpTextBox1.Name = "KpTextBox1"
        Me.KpTextBox1.Size = New System.Drawing.Size(80, 22)
        Me.KpTextBox1.TabIndex = 10
        Me.KpTextBox1.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.KpTextBox1.TextControl = "1"
        Me.KpTextBox1.TextDecimalLen = 2
        Me.KpTextBox1.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.KpTextBox1.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.KpTextBox1.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.KpTextBox1.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.KpTextBox1.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.KpTextBox1.TextLocked = CybeVia.TextLocked.LockFalse
        Me.KpTextBox1.TextMaxLength = 0
        Me.KpTextBox1.TextPasswordChar = Nothing
        '
        'KpTextBox2
        '
        Me.KpTextBox2.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.KpTextBox2.Location = New System.Drawing.Point(136, 170)
        Me.KpTextBox2.Margin = New System.Windows.Forms.Padding(4)
        Me.KpTextBox2.Name = "KpTextBox2"
        Me.KpTextBox2.Size = New System.Drawing.Size(80, 22)
        Me.KpTextBox2.TabIndex = 11
        Me.KpTextBox2.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.KpTextBox2.TextControl = "0"
        Me.KpTextBox2.TextDecimalLen = 2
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
        Me.KpTextBox3.Location = New System.Drawing.Point(136, 196)
        Me.KpTextBox3.Margin = New System.Windows.Forms.Padding(4)
        Me.KpTextBox3.Name = "KpTextBox3"
        Me.KpTextBox3.Size = New System.Drawing.Size(159, 22)
        Me.KpTextBox3.TabIndex = 12
        Me.KpTextBox3.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.KpTextBox3.TextControl = "Sheet1"
        Me.KpTextBox3.TextDecimalLen = 2
        Me.KpTextBox3.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.KpTextBox3.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.KpTextBox3.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.KpTextBox3.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.KpTextBox3.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.KpTextBox3.TextLocked = CybeVia.TextLocked.LockFalse
        Me.KpTextBox3.TextMaxLength = 0
        Me.KpTextBox3.TextPasswordChar = Nothing
        '
        'Label11
        '
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(400, 590)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(554, 16)
        Me.Label11.TabIndex = 15216
        Me.Label11.Text = "Imported Master 30000"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtMaster
        '
        Me.txtMaster.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMaster.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.txtMaster.Location = New System.Drawing.Point(784, 215)
        Me.txtMaster.Name = "txtMaster"
        Me.txtMaster.Size = New System.Drawing.Size(109, 27)
        Me.txtMaster.TabIndex = 2
        Me.txtMaster.TextControl = ""
        Me.txtMaster.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.txtMaster.TextListHeight = 228
        Me.txtMaster.Visible = False
        '
        'txtExcelFld
        '
        Me.txtExcelFld.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtExcelFld.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.txtExcelFld.Location = New System.Drawing.Point(768, 243)
        Me.txtExcelFld.Name = "txtExcelFld"
        Me.txtExcelFld.Size = New System.Drawing.Size(125, 22)
        Me.txtExcelFld.TabIndex = 2
        Me.txtExcelFld.TextControl = ""
        Me.txtExcelFld.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.txtExcelFld.TextListHeight = 228
        Me.txtExcelFld.Visible = False
        '
        'ListMaster
        '
        Me.ListMaster.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ListMaster.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.ListMaster.Location = New System.Drawing.Point(202, 53)
        Me.ListMaster.Name = "ListMaster"
        Me.ListMaster.Size = New System.Drawing.Size(187, 22)
        Me.ListMaster.TabIndex = 0
        Me.ListMaster.TextControl = ""
        Me.ListMaster.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.ListMaster.TextListHeight = 114
        '
        'KpListFFF
        '
        Me.KpListFFF.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.KpListFFF.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.KpListFFF.Location = New System.Drawing.Point(202, 81)
        Me.KpListFFF.Name = "KpListFFF"
        Me.KpListFFF.Size = New System.Drawing.Size(292, 22)
        Me.KpListFFF.TabIndex = 1
        Me.KpListFFF.TextControl = ""
        Me.KpListFFF.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.KpListFFF.TextListHeight = 114
        '
        'KpBackScreen1
        '
        Me.KpBackScreen1.BackColor = System.Drawing.Color.Silver
        Me.KpBackScreen1.Location = New System.Drawing.Point(1, 0)
        Me.KpBackScreen1.Margin = New System.Windows.Forms.Padding(4)
        Me.KpBackScreen1.Name = "KpBackScreen1"
        Me.KpBackScreen1.Size = New System.Drawing.Size(1280, 658)
        Me.KpBackScreen1.TabIndex = 1
        Me.KpBackScreen1.TabStop = False
        '
        'frmImportExcelAccount
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1035, 640)
        Me.Controls.Add(Me.txtMaster)
        Me.Controls.Add(Me.txtExcelFld)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.ListMaster)
        Me.Controls.Add(Me.KpListFFF)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.fldnme)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.KpBackScreen1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.KeyPreview = True
        Me.Name = "frmImportExcelAccount"
        Me.ShowInTaskbar = False
        Me.Text = "frmImportExcelAccountMaster"
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage2.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
