Partial Class frmImportVchFromExcel
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Button4 = New System.Windows.Forms.Button
        Me.Button12 = New System.Windows.Forms.Button
        Me.Label11 = New System.Windows.Forms.Label
        Me.Button3 = New System.Windows.Forms.Button
        Me.TabPage1 = New System.Windows.Forms.TabPage
        Me.KpGridW1 = New CybeVia.KPGridW
        Me.Button2 = New System.Windows.Forms.Button
        Me.fldnme = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.TabPage2 = New System.Windows.Forms.TabPage
        Me.lblMcGrp = New System.Windows.Forms.Label
        Me.txtMCGrp = New CybeVia.KPListBox
        Me.lblNewMC = New System.Windows.Forms.Label
        Me.txtNewMC = New CybeVia.KPTextBox
        Me.txtDateNepali = New CybeVia.KPDate
        Me.Button5 = New System.Windows.Forms.Button
        Me.lblNewParty = New System.Windows.Forms.Label
        Me.txtNewParty = New CybeVia.KPTextBox
        Me.txtMatCent = New CybeVia.KPListBox
        Me.txtMode = New CybeVia.KPListDefault
        Me.txtType2 = New CybeVia.KPListDefault
        Me.txtSaleType = New CybeVia.KPListBox
        Me.lblType2 = New System.Windows.Forms.Label
        Me.lblMode = New System.Windows.Forms.Label
        Me.lblAccGrp = New System.Windows.Forms.Label
        Me.lblVchno = New System.Windows.Forms.Label
        Me.lblSalePurType = New System.Windows.Forms.Label
        Me.lblParty = New System.Windows.Forms.Label
        Me.lblMC = New System.Windows.Forms.Label
        Me.lblDate = New System.Windows.Forms.Label
        Me.lblSeries = New System.Windows.Forms.Label
        Me.txtSeries = New CybeVia.KPListBox
        Me.txtParty = New CybeVia.KPListBox
        Me.txtAccGrp = New CybeVia.KPListBox
        Me.txtVchNo = New CybeVia.KPTextBox
        Me.TabPage3 = New System.Windows.Forms.TabPage
        Me.Button7 = New System.Windows.Forms.Button
        Me.lblNewUnit = New System.Windows.Forms.Label
        Me.txtNewUnit = New CybeVia.KPTextBox
        Me.lblNewItmGrp = New System.Windows.Forms.Label
        Me.txtNewItmGrp = New CybeVia.KPTextBox
        Me.lblCreatePara = New System.Windows.Forms.Label
        Me.txtNewPara = New CybeVia.KPTextBox
        Me.Button6 = New System.Windows.Forms.Button
        Me.lblNewItem = New System.Windows.Forms.Label
        Me.txtNewItem = New CybeVia.KPTextBox
        Me.txtSubConFact = New CybeVia.KPTextBox
        Me.txtSubConType = New CybeVia.KPListDefault
        Me.txtConFact = New CybeVia.KPTextBox
        Me.txtConType = New CybeVia.KPListDefault
        Me.lblSubCT = New System.Windows.Forms.Label
        Me.lblSubCF = New System.Windows.Forms.Label
        Me.lblAltCT = New System.Windows.Forms.Label
        Me.lblAltCF = New System.Windows.Forms.Label
        Me.lblSubUnit = New System.Windows.Forms.Label
        Me.txtSubUnit = New CybeVia.KPListBox
        Me.lblAltUnit = New System.Windows.Forms.Label
        Me.txtAltUnit = New CybeVia.KPListBox
        Me.lblMainUnit = New System.Windows.Forms.Label
        Me.txtMainUnit = New CybeVia.KPListBox
        Me.lblTaxCat = New System.Windows.Forms.Label
        Me.lblItemGrp = New System.Windows.Forms.Label
        Me.txtItemGrp = New CybeVia.KPListBox
        Me.txtTaxCategory = New CybeVia.KPListBox
        Me.TabPage4 = New System.Windows.Forms.TabPage
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.CmdQuit = New System.Windows.Forms.Button
        Me.CmdImport = New System.Windows.Forms.Button
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.BrowseFile = New System.Windows.Forms.Button
        Me.Label10 = New System.Windows.Forms.Label
        Me.TxtPath = New CybeVia.KPTextBox
        Me.txtStartRow = New CybeVia.KPTextBox
        Me.txtEndRow = New CybeVia.KPTextBox
        Me.KpTextBox3 = New CybeVia.KPTextBox
        Me.Button1 = New System.Windows.Forms.Button
        Me.Label7 = New System.Windows.Forms.Label
        Me.txtType = New CybeVia.KPListDefault
        Me.txtVchType = New CybeVia.KPListDefault
        Me.ListMaster = New CybeVia.KPListDefault
        Me.KpListFFF = New CybeVia.KPListDefault
        Me.txtMaster = New CybeVia.KPListDefault
        Me.txtExcelFld = New CybeVia.KPListDefault
        Me.KpBackScreen1 = New CybeVia.KPBackScreen
        Me.Label1 = New System.Windows.Forms.Label
        Me.txtOpenNew = New CybeVia.KPTextBox
        Me.lblAutoTax = New System.Windows.Forms.Label
        Me.txtAutoTax = New CybeVia.KPTextBox
        Me.TabPage1.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        Me.TabPage4.SuspendLayout()
        Me.SuspendLayout()
        '
        'Button4
        '
        Me.Button4.Location = New System.Drawing.Point(1001, 403)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(93, 23)
        Me.Button4.TabIndex = 15306
        Me.Button4.Text = "Next =>>"
        Me.Button4.UseVisualStyleBackColor = True
        Me.Button4.Visible = False
        '
        'Button12
        '
        Me.Button12.Location = New System.Drawing.Point(3, 403)
        Me.Button12.Name = "Button12"
        Me.Button12.Size = New System.Drawing.Size(93, 23)
        Me.Button12.TabIndex = 15305
        Me.Button12.Text = "<<= Back"
        Me.Button12.UseVisualStyleBackColor = True
        '
        'Label11
        '
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(400, 591)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(554, 16)
        Me.Label11.TabIndex = 15228
        Me.Label11.Text = "Imported Master 30000"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Button3
        '
        Me.Button3.Location = New System.Drawing.Point(661, 390)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(93, 23)
        Me.Button3.TabIndex = 5
        Me.Button3.Text = "Next =>>"
        Me.Button3.UseVisualStyleBackColor = True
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
        Me.TabPage1.Size = New System.Drawing.Size(803, 432)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Configuration"
        '
        'KpGridW1
        '
        Me.KpGridW1.BackColor = System.Drawing.Color.Transparent
        Me.KpGridW1.Location = New System.Drawing.Point(6, 6)
        Me.KpGridW1.Name = "KpGridW1"
        Me.KpGridW1.Size = New System.Drawing.Size(748, 378)
        Me.KpGridW1.TabIndex = 4
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(561, 390)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(94, 23)
        Me.Button2.TabIndex = 6
        Me.Button2.Text = "Save Format"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'fldnme
        '
        Me.fldnme.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.fldnme.Location = New System.Drawing.Point(400, 616)
        Me.fldnme.Name = "fldnme"
        Me.fldnme.Size = New System.Drawing.Size(554, 16)
        Me.fldnme.TabIndex = 15227
        Me.fldnme.Text = "qwertyuiopasdfghjklzxcvbnmqwertyuioplasdfghjklmnbvcxz"
        Me.fldnme.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(15, 90)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(179, 16)
        Me.Label9.TabIndex = 15226
        Me.Label9.Text = "Select Action To Be Perform "
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(15, 62)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(151, 16)
        Me.Label2.TabIndex = 15225
        Me.Label2.Text = "Select Format To Import"
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.TabPage3)
        Me.TabControl1.Controls.Add(Me.TabPage4)
        Me.TabControl1.Location = New System.Drawing.Point(20, 116)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(811, 458)
        Me.TabControl1.TabIndex = 4
        Me.TabControl1.TabStop = False
        '
        'TabPage2
        '
        Me.TabPage2.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.TabPage2.Controls.Add(Me.lblAutoTax)
        Me.TabPage2.Controls.Add(Me.txtAutoTax)
        Me.TabPage2.Controls.Add(Me.lblMcGrp)
        Me.TabPage2.Controls.Add(Me.txtMCGrp)
        Me.TabPage2.Controls.Add(Me.lblNewMC)
        Me.TabPage2.Controls.Add(Me.txtNewMC)
        Me.TabPage2.Controls.Add(Me.txtDateNepali)
        Me.TabPage2.Controls.Add(Me.Button5)
        Me.TabPage2.Controls.Add(Me.lblNewParty)
        Me.TabPage2.Controls.Add(Me.txtNewParty)
        Me.TabPage2.Controls.Add(Me.txtMatCent)
        Me.TabPage2.Controls.Add(Me.txtMode)
        Me.TabPage2.Controls.Add(Me.txtType2)
        Me.TabPage2.Controls.Add(Me.txtSaleType)
        Me.TabPage2.Controls.Add(Me.lblType2)
        Me.TabPage2.Controls.Add(Me.lblMode)
        Me.TabPage2.Controls.Add(Me.lblAccGrp)
        Me.TabPage2.Controls.Add(Me.lblVchno)
        Me.TabPage2.Controls.Add(Me.lblSalePurType)
        Me.TabPage2.Controls.Add(Me.lblParty)
        Me.TabPage2.Controls.Add(Me.lblMC)
        Me.TabPage2.Controls.Add(Me.lblDate)
        Me.TabPage2.Controls.Add(Me.Button4)
        Me.TabPage2.Controls.Add(Me.Button12)
        Me.TabPage2.Controls.Add(Me.lblSeries)
        Me.TabPage2.Controls.Add(Me.txtSeries)
        Me.TabPage2.Controls.Add(Me.txtParty)
        Me.TabPage2.Controls.Add(Me.txtAccGrp)
        Me.TabPage2.Controls.Add(Me.txtVchNo)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(803, 432)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Default Header Setting"
        '
        'lblMcGrp
        '
        Me.lblMcGrp.AutoSize = True
        Me.lblMcGrp.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMcGrp.Location = New System.Drawing.Point(258, 116)
        Me.lblMcGrp.Name = "lblMcGrp"
        Me.lblMcGrp.Size = New System.Drawing.Size(194, 16)
        Me.lblMcGrp.TabIndex = 15559
        Me.lblMcGrp.Text = "Parent Group For New Location"
        Me.lblMcGrp.Visible = False
        '
        'txtMCGrp
        '
        Me.txtMCGrp.BlockMasterType_CodeAllocate = 0
        Me.txtMCGrp.ListBinMC_CodeAllocate = CType(201, Long)
        Me.txtMCGrp.ListLoadType = CybeVia.ListLoadType.MCGrp
        Me.txtMCGrp.ListParameterGrpCode_CodeAllocate = -1
        Me.txtMCGrp.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.txtMCGrp.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.txtMCGrp.Location = New System.Drawing.Point(507, 114)
        Me.txtMCGrp.Name = "txtMCGrp"
        Me.txtMCGrp.Size = New System.Drawing.Size(258, 23)
        Me.txtMCGrp.TabIndex = 15
        Me.txtMCGrp.TextControl = "General"
        Me.txtMCGrp.TextGridListName = ""
        Me.txtMCGrp.TextListBefore = ""
        Me.txtMCGrp.TextListHeight = 114
        Me.txtMCGrp.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtMCGrp.TextListValid = CybeVia.TextListValid.ValidTrue
        Me.txtMCGrp.Visible = False
        '
        'lblNewMC
        '
        Me.lblNewMC.AutoSize = True
        Me.lblNewMC.Enabled = False
        Me.lblNewMC.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNewMC.Location = New System.Drawing.Point(7, 115)
        Me.lblNewMC.Name = "lblNewMC"
        Me.lblNewMC.Size = New System.Drawing.Size(197, 16)
        Me.lblNewMC.TabIndex = 15557
        Me.lblNewMC.Text = "Create New Location from Excel"
        '
        'txtNewMC
        '
        Me.txtNewMC.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtNewMC.Location = New System.Drawing.Point(207, 115)
        Me.txtNewMC.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.txtNewMC.Name = "txtNewMC"
        Me.txtNewMC.Size = New System.Drawing.Size(22, 22)
        Me.txtNewMC.TabIndex = 14
        Me.txtNewMC.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtNewMC.TextControl = "N"
        Me.txtNewMC.TextDecimalLen = 2
        Me.txtNewMC.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtNewMC.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtNewMC.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtNewMC.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtNewMC.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtNewMC.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtNewMC.TextMaxLength = 0
        Me.txtNewMC.TextPasswordChar = Nothing
        Me.txtNewMC.Visible = False
        '
        'txtDateNepali
        '
        Me.txtDateNepali.KPDateLoadType = CybeVia.KPDateLoadType.DateText
        Me.txtDateNepali.Location = New System.Drawing.Point(428, 11)
        Me.txtDateNepali.Name = "txtDateNepali"
        Me.txtDateNepali.NepaliDateFY_Start = New Date(2076, 12, 1, 0, 0, 0, 0)
        Me.txtDateNepali.NepaliDateText = "18-12-2079"
        Me.txtDateNepali.NepaliDay = 19
        Me.txtDateNepali.NepaliMonth = 12
        Me.txtDateNepali.NepaliYear = 2076
        Me.txtDateNepali.RomanDateText = "01-04-2020"
        Me.txtDateNepali.RomanDay = 1
        Me.txtDateNepali.RomanMonth = 4
        Me.txtDateNepali.RomanYear = 2020
        Me.txtDateNepali.Size = New System.Drawing.Size(101, 23)
        Me.txtDateNepali.TabIndex = 9
        Me.txtDateNepali.TextAlign = CybeVia.KPDateAlign.TextAlignLeft
        Me.txtDateNepali.TextControl = "01-04-2020"
        Me.txtDateNepali.TextDateBefore = New Date(2020, 4, 1, 0, 0, 0, 0)
        Me.txtDateNepali.TextDateDemo = New Date(2023, 2, 17, 13, 43, 52, 128)
        Me.txtDateNepali.TextDateEnd = New Date(2099, 4, 1, 0, 0, 0, 0)
        Me.txtDateNepali.TextDateStart = New Date(1947, 8, 15, 0, 0, 0, 0)
        Me.txtDateNepali.TextDateStyle = CybeVia.KPDateStyle.Roman
        Me.txtDateNepali.TextLoadDateFormat = CybeVia.KPDateFormat.DateDDMMYYYY
        Me.txtDateNepali.TextLoadDateType = CybeVia.KPDateType.DateFinYear
        Me.txtDateNepali.TextLocked = CybeVia.KPDateLocked.LockFalse
        '
        'Button5
        '
        Me.Button5.Location = New System.Drawing.Point(704, 403)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(93, 23)
        Me.Button5.TabIndex = 19
        Me.Button5.Text = "Next =>>"
        Me.Button5.UseVisualStyleBackColor = True
        '
        'lblNewParty
        '
        Me.lblNewParty.AutoSize = True
        Me.lblNewParty.Enabled = False
        Me.lblNewParty.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNewParty.Location = New System.Drawing.Point(7, 147)
        Me.lblNewParty.Name = "lblNewParty"
        Me.lblNewParty.Size = New System.Drawing.Size(177, 16)
        Me.lblNewParty.TabIndex = 15555
        Me.lblNewParty.Text = "Create New Party from Excel"
        '
        'txtNewParty
        '
        Me.txtNewParty.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtNewParty.Location = New System.Drawing.Point(207, 147)
        Me.txtNewParty.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.txtNewParty.Name = "txtNewParty"
        Me.txtNewParty.Size = New System.Drawing.Size(22, 22)
        Me.txtNewParty.TabIndex = 16
        Me.txtNewParty.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtNewParty.TextControl = "N"
        Me.txtNewParty.TextDecimalLen = 2
        Me.txtNewParty.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtNewParty.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtNewParty.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtNewParty.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtNewParty.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtNewParty.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtNewParty.TextMaxLength = 0
        Me.txtNewParty.TextPasswordChar = Nothing
        Me.txtNewParty.Visible = False
        '
        'txtMatCent
        '
        Me.txtMatCent.BlockMasterType_CodeAllocate = 0
        Me.txtMatCent.ListBinMC_CodeAllocate = CType(201, Long)
        Me.txtMatCent.ListLoadType = CybeVia.ListLoadType.MC
        Me.txtMatCent.ListParameterGrpCode_CodeAllocate = -1
        Me.txtMatCent.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.txtMatCent.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.txtMatCent.Location = New System.Drawing.Point(599, 10)
        Me.txtMatCent.Name = "txtMatCent"
        Me.txtMatCent.Size = New System.Drawing.Size(170, 23)
        Me.txtMatCent.TabIndex = 10
        Me.txtMatCent.TextControl = "Main Store"
        Me.txtMatCent.TextGridListName = ""
        Me.txtMatCent.TextListBefore = ""
        Me.txtMatCent.TextListHeight = 114
        Me.txtMatCent.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtMatCent.TextListValid = CybeVia.TextListValid.ValidTrue
        '
        'txtMode
        '
        Me.txtMode.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMode.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.txtMode.Location = New System.Drawing.Point(507, 45)
        Me.txtMode.Name = "txtMode"
        Me.txtMode.Size = New System.Drawing.Size(262, 24)
        Me.txtMode.TabIndex = 12
        Me.txtMode.TextControl = ""
        Me.txtMode.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.txtMode.TextListHeight = 114
        '
        'txtType2
        '
        Me.txtType2.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtType2.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.txtType2.Location = New System.Drawing.Point(507, 225)
        Me.txtType2.Name = "txtType2"
        Me.txtType2.Size = New System.Drawing.Size(146, 24)
        Me.txtType2.TabIndex = 15517
        Me.txtType2.TextControl = ""
        Me.txtType2.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.txtType2.TextListHeight = 114
        Me.txtType2.Visible = False
        '
        'txtSaleType
        '
        Me.txtSaleType.BlockMasterType_CodeAllocate = 0
        Me.txtSaleType.ListBinMC_CodeAllocate = CType(201, Long)
        Me.txtSaleType.ListLoadType = CybeVia.ListLoadType.Sale_Type
        Me.txtSaleType.ListParameterGrpCode_CodeAllocate = -1
        Me.txtSaleType.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.txtSaleType.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.txtSaleType.Location = New System.Drawing.Point(100, 46)
        Me.txtSaleType.Name = "txtSaleType"
        Me.txtSaleType.Size = New System.Drawing.Size(331, 23)
        Me.txtSaleType.TabIndex = 11
        Me.txtSaleType.TextControl = "L/GST-TaxIncl."
        Me.txtSaleType.TextGridListName = ""
        Me.txtSaleType.TextListBefore = ""
        Me.txtSaleType.TextListHeight = 114
        Me.txtSaleType.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtSaleType.TextListValid = CybeVia.TextListValid.ValidTrue
        '
        'lblType2
        '
        Me.lblType2.AutoSize = True
        Me.lblType2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblType2.Location = New System.Drawing.Point(461, 225)
        Me.lblType2.Name = "lblType2"
        Me.lblType2.Size = New System.Drawing.Size(40, 16)
        Me.lblType2.TabIndex = 15519
        Me.lblType2.Text = "Type"
        Me.lblType2.Visible = False
        '
        'lblMode
        '
        Me.lblMode.AutoSize = True
        Me.lblMode.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMode.Location = New System.Drawing.Point(458, 46)
        Me.lblMode.Name = "lblMode"
        Me.lblMode.Size = New System.Drawing.Size(43, 16)
        Me.lblMode.TabIndex = 15518
        Me.lblMode.Text = "Mode"
        '
        'lblAccGrp
        '
        Me.lblAccGrp.AutoSize = True
        Me.lblAccGrp.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAccGrp.Location = New System.Drawing.Point(258, 147)
        Me.lblAccGrp.Name = "lblAccGrp"
        Me.lblAccGrp.Size = New System.Drawing.Size(174, 16)
        Me.lblAccGrp.TabIndex = 15425
        Me.lblAccGrp.Text = "Parent Group For New Party"
        Me.lblAccGrp.Visible = False
        '
        'lblVchno
        '
        Me.lblVchno.AutoSize = True
        Me.lblVchno.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblVchno.Location = New System.Drawing.Point(235, 11)
        Me.lblVchno.Name = "lblVchno"
        Me.lblVchno.Size = New System.Drawing.Size(58, 16)
        Me.lblVchno.TabIndex = 15423
        Me.lblVchno.Text = "Vch. No."
        '
        'lblSalePurType
        '
        Me.lblSalePurType.AutoSize = True
        Me.lblSalePurType.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSalePurType.Location = New System.Drawing.Point(7, 46)
        Me.lblSalePurType.Name = "lblSalePurType"
        Me.lblSalePurType.Size = New System.Drawing.Size(71, 16)
        Me.lblSalePurType.TabIndex = 15421
        Me.lblSalePurType.Text = "Sale Type"
        '
        'lblParty
        '
        Me.lblParty.AutoSize = True
        Me.lblParty.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblParty.Location = New System.Drawing.Point(7, 75)
        Me.lblParty.Name = "lblParty"
        Me.lblParty.Size = New System.Drawing.Size(39, 16)
        Me.lblParty.TabIndex = 15420
        Me.lblParty.Text = "Party"
        '
        'lblMC
        '
        Me.lblMC.AutoSize = True
        Me.lblMC.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMC.Location = New System.Drawing.Point(535, 11)
        Me.lblMC.Name = "lblMC"
        Me.lblMC.Size = New System.Drawing.Size(59, 16)
        Me.lblMC.TabIndex = 15417
        Me.lblMC.Text = "Location"
        '
        'lblDate
        '
        Me.lblDate.AutoSize = True
        Me.lblDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDate.Location = New System.Drawing.Point(389, 11)
        Me.lblDate.Name = "lblDate"
        Me.lblDate.Size = New System.Drawing.Size(37, 16)
        Me.lblDate.TabIndex = 15308
        Me.lblDate.Text = "Date"
        '
        'lblSeries
        '
        Me.lblSeries.AutoSize = True
        Me.lblSeries.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSeries.Location = New System.Drawing.Point(7, 11)
        Me.lblSeries.Name = "lblSeries"
        Me.lblSeries.Size = New System.Drawing.Size(90, 16)
        Me.lblSeries.TabIndex = 15231
        Me.lblSeries.Text = "Series Name "
        '
        'txtSeries
        '
        Me.txtSeries.BlockMasterType_CodeAllocate = 0
        Me.txtSeries.ListBinMC_CodeAllocate = CType(201, Long)
        Me.txtSeries.ListLoadType = CybeVia.ListLoadType.Series
        Me.txtSeries.ListParameterGrpCode_CodeAllocate = -1
        Me.txtSeries.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.txtSeries.ListTextSeriesType = CybeVia.TextSeriesType.PaymentSeries
        Me.txtSeries.Location = New System.Drawing.Point(100, 9)
        Me.txtSeries.Name = "txtSeries"
        Me.txtSeries.Size = New System.Drawing.Size(129, 22)
        Me.txtSeries.TabIndex = 7
        Me.txtSeries.TextControl = "Main"
        Me.txtSeries.TextGridListName = ""
        Me.txtSeries.TextListBefore = ""
        Me.txtSeries.TextListHeight = 114
        Me.txtSeries.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtSeries.TextListValid = CybeVia.TextListValid.ValidTrue
        '
        'txtParty
        '
        Me.txtParty.BlockMasterType_CodeAllocate = 0
        Me.txtParty.ListBinMC_CodeAllocate = CType(201, Long)
        Me.txtParty.ListLoadType = CybeVia.ListLoadType.AccountSalePurchase
        Me.txtParty.ListParameterGrpCode_CodeAllocate = -1
        Me.txtParty.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.txtParty.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.txtParty.Location = New System.Drawing.Point(100, 75)
        Me.txtParty.Name = "txtParty"
        Me.txtParty.Size = New System.Drawing.Size(332, 23)
        Me.txtParty.TabIndex = 13
        Me.txtParty.TextControl = "Sample Traders Pvt. Ltd."
        Me.txtParty.TextGridListName = ""
        Me.txtParty.TextListBefore = ""
        Me.txtParty.TextListHeight = 114
        Me.txtParty.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtParty.TextListValid = CybeVia.TextListValid.ValidTrue
        '
        'txtAccGrp
        '
        Me.txtAccGrp.BlockMasterType_CodeAllocate = 0
        Me.txtAccGrp.ListBinMC_CodeAllocate = CType(201, Long)
        Me.txtAccGrp.ListLoadType = CybeVia.ListLoadType.AccountGrp
        Me.txtAccGrp.ListParameterGrpCode_CodeAllocate = -1
        Me.txtAccGrp.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.txtAccGrp.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.txtAccGrp.Location = New System.Drawing.Point(507, 147)
        Me.txtAccGrp.Name = "txtAccGrp"
        Me.txtAccGrp.Size = New System.Drawing.Size(258, 23)
        Me.txtAccGrp.TabIndex = 17
        Me.txtAccGrp.TextControl = "Sundry Debtors"
        Me.txtAccGrp.TextGridListName = ""
        Me.txtAccGrp.TextListBefore = ""
        Me.txtAccGrp.TextListHeight = 114
        Me.txtAccGrp.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtAccGrp.TextListValid = CybeVia.TextListValid.ValidTrue
        Me.txtAccGrp.Visible = False
        '
        'txtVchNo
        '
        Me.txtVchNo.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtVchNo.Location = New System.Drawing.Point(299, 11)
        Me.txtVchNo.Name = "txtVchNo"
        Me.txtVchNo.Size = New System.Drawing.Size(80, 22)
        Me.txtVchNo.TabIndex = 8
        Me.txtVchNo.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtVchNo.TextControl = "2"
        Me.txtVchNo.TextDecimalLen = 2
        Me.txtVchNo.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtVchNo.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtVchNo.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtVchNo.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtVchNo.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtVchNo.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtVchNo.TextMaxLength = 0
        Me.txtVchNo.TextPasswordChar = Nothing
        '
        'TabPage3
        '
        Me.TabPage3.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.TabPage3.Controls.Add(Me.Button7)
        Me.TabPage3.Controls.Add(Me.lblNewUnit)
        Me.TabPage3.Controls.Add(Me.txtNewUnit)
        Me.TabPage3.Controls.Add(Me.lblNewItmGrp)
        Me.TabPage3.Controls.Add(Me.txtNewItmGrp)
        Me.TabPage3.Controls.Add(Me.lblCreatePara)
        Me.TabPage3.Controls.Add(Me.txtNewPara)
        Me.TabPage3.Controls.Add(Me.Button6)
        Me.TabPage3.Controls.Add(Me.lblNewItem)
        Me.TabPage3.Controls.Add(Me.txtNewItem)
        Me.TabPage3.Controls.Add(Me.txtSubConFact)
        Me.TabPage3.Controls.Add(Me.txtSubConType)
        Me.TabPage3.Controls.Add(Me.txtConFact)
        Me.TabPage3.Controls.Add(Me.txtConType)
        Me.TabPage3.Controls.Add(Me.lblSubCT)
        Me.TabPage3.Controls.Add(Me.lblSubCF)
        Me.TabPage3.Controls.Add(Me.lblAltCT)
        Me.TabPage3.Controls.Add(Me.lblAltCF)
        Me.TabPage3.Controls.Add(Me.lblSubUnit)
        Me.TabPage3.Controls.Add(Me.txtSubUnit)
        Me.TabPage3.Controls.Add(Me.lblAltUnit)
        Me.TabPage3.Controls.Add(Me.txtAltUnit)
        Me.TabPage3.Controls.Add(Me.lblMainUnit)
        Me.TabPage3.Controls.Add(Me.txtMainUnit)
        Me.TabPage3.Controls.Add(Me.lblTaxCat)
        Me.TabPage3.Controls.Add(Me.lblItemGrp)
        Me.TabPage3.Controls.Add(Me.txtItemGrp)
        Me.TabPage3.Controls.Add(Me.txtTaxCategory)
        Me.TabPage3.Location = New System.Drawing.Point(4, 22)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage3.Size = New System.Drawing.Size(803, 432)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "Default Item Setting "
        '
        'Button7
        '
        Me.Button7.Location = New System.Drawing.Point(682, 391)
        Me.Button7.Name = "Button7"
        Me.Button7.Size = New System.Drawing.Size(93, 23)
        Me.Button7.TabIndex = 32
        Me.Button7.Text = "Next =>>"
        Me.Button7.UseVisualStyleBackColor = True
        '
        'lblNewUnit
        '
        Me.lblNewUnit.AutoSize = True
        Me.lblNewUnit.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNewUnit.Location = New System.Drawing.Point(461, 13)
        Me.lblNewUnit.Name = "lblNewUnit"
        Me.lblNewUnit.Size = New System.Drawing.Size(169, 16)
        Me.lblNewUnit.TabIndex = 15560
        Me.lblNewUnit.Text = "Create New Unit from Excel"
        '
        'txtNewUnit
        '
        Me.txtNewUnit.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtNewUnit.Location = New System.Drawing.Point(642, 13)
        Me.txtNewUnit.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.txtNewUnit.Name = "txtNewUnit"
        Me.txtNewUnit.Size = New System.Drawing.Size(22, 22)
        Me.txtNewUnit.TabIndex = 21
        Me.txtNewUnit.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtNewUnit.TextControl = "N"
        Me.txtNewUnit.TextDecimalLen = 2
        Me.txtNewUnit.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtNewUnit.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtNewUnit.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtNewUnit.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtNewUnit.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtNewUnit.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtNewUnit.TextMaxLength = 0
        Me.txtNewUnit.TextPasswordChar = Nothing
        '
        'lblNewItmGrp
        '
        Me.lblNewItmGrp.AutoSize = True
        Me.lblNewItmGrp.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNewItmGrp.Location = New System.Drawing.Point(227, 13)
        Me.lblNewItmGrp.Name = "lblNewItmGrp"
        Me.lblNewItmGrp.Size = New System.Drawing.Size(188, 16)
        Me.lblNewItmGrp.TabIndex = 15558
        Me.lblNewItmGrp.Text = "Create Items Group from Excel"
        '
        'txtNewItmGrp
        '
        Me.txtNewItmGrp.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtNewItmGrp.Location = New System.Drawing.Point(423, 13)
        Me.txtNewItmGrp.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.txtNewItmGrp.Name = "txtNewItmGrp"
        Me.txtNewItmGrp.Size = New System.Drawing.Size(22, 22)
        Me.txtNewItmGrp.TabIndex = 20
        Me.txtNewItmGrp.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtNewItmGrp.TextControl = "N"
        Me.txtNewItmGrp.TextDecimalLen = 2
        Me.txtNewItmGrp.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtNewItmGrp.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtNewItmGrp.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtNewItmGrp.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtNewItmGrp.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtNewItmGrp.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtNewItmGrp.TextMaxLength = 0
        Me.txtNewItmGrp.TextPasswordChar = Nothing
        '
        'lblCreatePara
        '
        Me.lblCreatePara.AutoSize = True
        Me.lblCreatePara.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCreatePara.Location = New System.Drawing.Point(10, 188)
        Me.lblCreatePara.Name = "lblCreatePara"
        Me.lblCreatePara.Size = New System.Drawing.Size(179, 16)
        Me.lblCreatePara.TabIndex = 15556
        Me.lblCreatePara.Text = "Create Parameter from Excel"
        '
        'txtNewPara
        '
        Me.txtNewPara.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtNewPara.Location = New System.Drawing.Point(191, 188)
        Me.txtNewPara.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.txtNewPara.Name = "txtNewPara"
        Me.txtNewPara.Size = New System.Drawing.Size(22, 22)
        Me.txtNewPara.TabIndex = 31
        Me.txtNewPara.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtNewPara.TextControl = "N"
        Me.txtNewPara.TextDecimalLen = 2
        Me.txtNewPara.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtNewPara.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtNewPara.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtNewPara.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtNewPara.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtNewPara.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtNewPara.TextMaxLength = 0
        Me.txtNewPara.TextPasswordChar = Nothing
        '
        'Button6
        '
        Me.Button6.Location = New System.Drawing.Point(13, 391)
        Me.Button6.Name = "Button6"
        Me.Button6.Size = New System.Drawing.Size(93, 23)
        Me.Button6.TabIndex = 15554
        Me.Button6.Text = "<<= Back"
        Me.Button6.UseVisualStyleBackColor = True
        '
        'lblNewItem
        '
        Me.lblNewItem.AutoSize = True
        Me.lblNewItem.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNewItem.Location = New System.Drawing.Point(10, 13)
        Me.lblNewItem.Name = "lblNewItem"
        Me.lblNewItem.Size = New System.Drawing.Size(178, 16)
        Me.lblNewItem.TabIndex = 15553
        Me.lblNewItem.Text = "Create New Items from Excel"
        '
        'txtNewItem
        '
        Me.txtNewItem.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtNewItem.Location = New System.Drawing.Point(191, 13)
        Me.txtNewItem.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.txtNewItem.Name = "txtNewItem"
        Me.txtNewItem.Size = New System.Drawing.Size(22, 22)
        Me.txtNewItem.TabIndex = 19
        Me.txtNewItem.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtNewItem.TextControl = "N"
        Me.txtNewItem.TextDecimalLen = 2
        Me.txtNewItem.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtNewItem.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtNewItem.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtNewItem.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtNewItem.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtNewItem.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtNewItem.TextMaxLength = 0
        Me.txtNewItem.TextPasswordChar = Nothing
        '
        'txtSubConFact
        '
        Me.txtSubConFact.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtSubConFact.Location = New System.Drawing.Point(639, 106)
        Me.txtSubConFact.Margin = New System.Windows.Forms.Padding(4)
        Me.txtSubConFact.Name = "txtSubConFact"
        Me.txtSubConFact.Size = New System.Drawing.Size(115, 22)
        Me.txtSubConFact.TabIndex = 29
        Me.txtSubConFact.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtSubConFact.TextControl = "1.00"
        Me.txtSubConFact.TextDecimalLen = 2
        Me.txtSubConFact.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtSubConFact.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtSubConFact.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtSubConFact.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtSubConFact.TextLoadType = CybeVia.TextLoadType.NumbericDeci
        Me.txtSubConFact.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtSubConFact.TextMaxLength = 0
        Me.txtSubConFact.TextPasswordChar = Nothing
        Me.txtSubConFact.Visible = False
        '
        'txtSubConType
        '
        Me.txtSubConType.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSubConType.ListLoadType = CybeVia.ListLoadType.AccDealerType
        Me.txtSubConType.Location = New System.Drawing.Point(639, 135)
        Me.txtSubConType.Name = "txtSubConType"
        Me.txtSubConType.Size = New System.Drawing.Size(115, 22)
        Me.txtSubConType.TabIndex = 30
        Me.txtSubConType.TextControl = "SU/AU"
        Me.txtSubConType.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.txtSubConType.TextListHeight = 114
        Me.txtSubConType.Visible = False
        '
        'txtConFact
        '
        Me.txtConFact.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtConFact.Location = New System.Drawing.Point(423, 106)
        Me.txtConFact.Margin = New System.Windows.Forms.Padding(4)
        Me.txtConFact.Name = "txtConFact"
        Me.txtConFact.Size = New System.Drawing.Size(115, 22)
        Me.txtConFact.TabIndex = 26
        Me.txtConFact.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtConFact.TextControl = "1.00"
        Me.txtConFact.TextDecimalLen = 2
        Me.txtConFact.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtConFact.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtConFact.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtConFact.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtConFact.TextLoadType = CybeVia.TextLoadType.NumbericDeci
        Me.txtConFact.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtConFact.TextMaxLength = 0
        Me.txtConFact.TextPasswordChar = Nothing
        Me.txtConFact.Visible = False
        '
        'txtConType
        '
        Me.txtConType.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtConType.ListLoadType = CybeVia.ListLoadType.AccDealerType
        Me.txtConType.Location = New System.Drawing.Point(423, 135)
        Me.txtConType.Name = "txtConType"
        Me.txtConType.Size = New System.Drawing.Size(115, 22)
        Me.txtConType.TabIndex = 27
        Me.txtConType.TextControl = "AU/MU"
        Me.txtConType.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.txtConType.TextListHeight = 114
        Me.txtConType.Visible = False
        '
        'lblSubCT
        '
        Me.lblSubCT.AutoSize = True
        Me.lblSubCT.Enabled = False
        Me.lblSubCT.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSubCT.Location = New System.Drawing.Point(563, 135)
        Me.lblSubCT.Name = "lblSubCT"
        Me.lblSubCT.Size = New System.Drawing.Size(70, 16)
        Me.lblSubCT.TabIndex = 15551
        Me.lblSubCT.Text = "Con. Type"
        '
        'lblSubCF
        '
        Me.lblSubCF.AutoSize = True
        Me.lblSubCF.Enabled = False
        Me.lblSubCF.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSubCF.Location = New System.Drawing.Point(563, 106)
        Me.lblSubCF.Name = "lblSubCF"
        Me.lblSubCF.Size = New System.Drawing.Size(76, 16)
        Me.lblSubCF.TabIndex = 15550
        Me.lblSubCF.Text = "Con. Factor"
        '
        'lblAltCT
        '
        Me.lblAltCT.AutoSize = True
        Me.lblAltCT.Enabled = False
        Me.lblAltCT.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAltCT.Location = New System.Drawing.Point(342, 135)
        Me.lblAltCT.Name = "lblAltCT"
        Me.lblAltCT.Size = New System.Drawing.Size(70, 16)
        Me.lblAltCT.TabIndex = 15549
        Me.lblAltCT.Text = "Con. Type"
        '
        'lblAltCF
        '
        Me.lblAltCF.AutoSize = True
        Me.lblAltCF.Enabled = False
        Me.lblAltCF.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAltCF.Location = New System.Drawing.Point(342, 106)
        Me.lblAltCF.Name = "lblAltCF"
        Me.lblAltCF.Size = New System.Drawing.Size(76, 16)
        Me.lblAltCF.TabIndex = 15548
        Me.lblAltCF.Text = "Con. Factor"
        '
        'lblSubUnit
        '
        Me.lblSubUnit.AutoSize = True
        Me.lblSubUnit.Enabled = False
        Me.lblSubUnit.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSubUnit.Location = New System.Drawing.Point(563, 76)
        Me.lblSubUnit.Name = "lblSubUnit"
        Me.lblSubUnit.Size = New System.Drawing.Size(58, 16)
        Me.lblSubUnit.TabIndex = 15543
        Me.lblSubUnit.Text = "Sub Unit"
        '
        'txtSubUnit
        '
        Me.txtSubUnit.BlockMasterType_CodeAllocate = 0
        Me.txtSubUnit.ListBinMC_CodeAllocate = CType(201, Long)
        Me.txtSubUnit.ListLoadType = CybeVia.ListLoadType.Unit
        Me.txtSubUnit.ListParameterGrpCode_CodeAllocate = -1
        Me.txtSubUnit.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.txtSubUnit.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.txtSubUnit.Location = New System.Drawing.Point(639, 76)
        Me.txtSubUnit.Name = "txtSubUnit"
        Me.txtSubUnit.Size = New System.Drawing.Size(136, 23)
        Me.txtSubUnit.TabIndex = 28
        Me.txtSubUnit.TextControl = "Pcs."
        Me.txtSubUnit.TextGridListName = ""
        Me.txtSubUnit.TextListBefore = ""
        Me.txtSubUnit.TextListHeight = 114
        Me.txtSubUnit.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtSubUnit.TextListValid = CybeVia.TextListValid.ValidTrue
        Me.txtSubUnit.Visible = False
        '
        'lblAltUnit
        '
        Me.lblAltUnit.AutoSize = True
        Me.lblAltUnit.Enabled = False
        Me.lblAltUnit.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAltUnit.Location = New System.Drawing.Point(342, 76)
        Me.lblAltUnit.Name = "lblAltUnit"
        Me.lblAltUnit.Size = New System.Drawing.Size(49, 16)
        Me.lblAltUnit.TabIndex = 15541
        Me.lblAltUnit.Text = "Alt Unit"
        '
        'txtAltUnit
        '
        Me.txtAltUnit.BlockMasterType_CodeAllocate = 0
        Me.txtAltUnit.ListBinMC_CodeAllocate = CType(201, Long)
        Me.txtAltUnit.ListLoadType = CybeVia.ListLoadType.Unit
        Me.txtAltUnit.ListParameterGrpCode_CodeAllocate = -1
        Me.txtAltUnit.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.txtAltUnit.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.txtAltUnit.Location = New System.Drawing.Point(423, 76)
        Me.txtAltUnit.Name = "txtAltUnit"
        Me.txtAltUnit.Size = New System.Drawing.Size(136, 23)
        Me.txtAltUnit.TabIndex = 25
        Me.txtAltUnit.TextControl = "Pcs."
        Me.txtAltUnit.TextGridListName = ""
        Me.txtAltUnit.TextListBefore = ""
        Me.txtAltUnit.TextListHeight = 114
        Me.txtAltUnit.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtAltUnit.TextListValid = CybeVia.TextListValid.ValidTrue
        Me.txtAltUnit.Visible = False
        '
        'lblMainUnit
        '
        Me.lblMainUnit.AutoSize = True
        Me.lblMainUnit.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMainUnit.Location = New System.Drawing.Point(10, 76)
        Me.lblMainUnit.Name = "lblMainUnit"
        Me.lblMainUnit.Size = New System.Drawing.Size(108, 16)
        Me.lblMainUnit.TabIndex = 15539
        Me.lblMainUnit.Text = "Default Main Unit"
        '
        'txtMainUnit
        '
        Me.txtMainUnit.BlockMasterType_CodeAllocate = 0
        Me.txtMainUnit.ListBinMC_CodeAllocate = CType(201, Long)
        Me.txtMainUnit.ListLoadType = CybeVia.ListLoadType.Unit
        Me.txtMainUnit.ListParameterGrpCode_CodeAllocate = -1
        Me.txtMainUnit.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.txtMainUnit.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.txtMainUnit.Location = New System.Drawing.Point(191, 76)
        Me.txtMainUnit.Name = "txtMainUnit"
        Me.txtMainUnit.Size = New System.Drawing.Size(136, 23)
        Me.txtMainUnit.TabIndex = 24
        Me.txtMainUnit.TextControl = "Pcs."
        Me.txtMainUnit.TextGridListName = ""
        Me.txtMainUnit.TextListBefore = ""
        Me.txtMainUnit.TextListHeight = 114
        Me.txtMainUnit.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtMainUnit.TextListValid = CybeVia.TextListValid.ValidTrue
        '
        'lblTaxCat
        '
        Me.lblTaxCat.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTaxCat.Location = New System.Drawing.Point(420, 47)
        Me.lblTaxCat.Name = "lblTaxCat"
        Me.lblTaxCat.Size = New System.Drawing.Size(174, 26)
        Me.lblTaxCat.TabIndex = 15537
        Me.lblTaxCat.Text = "Tax Category For New Item"
        '
        'lblItemGrp
        '
        Me.lblItemGrp.AutoSize = True
        Me.lblItemGrp.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblItemGrp.Location = New System.Drawing.Point(10, 47)
        Me.lblItemGrp.Name = "lblItemGrp"
        Me.lblItemGrp.Size = New System.Drawing.Size(168, 16)
        Me.lblItemGrp.TabIndex = 15536
        Me.lblItemGrp.Text = "Parent Group For New Item"
        '
        'txtItemGrp
        '
        Me.txtItemGrp.BlockMasterType_CodeAllocate = 0
        Me.txtItemGrp.ListBinMC_CodeAllocate = CType(201, Long)
        Me.txtItemGrp.ListLoadType = CybeVia.ListLoadType.ItemGrp
        Me.txtItemGrp.ListParameterGrpCode_CodeAllocate = -1
        Me.txtItemGrp.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.txtItemGrp.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.txtItemGrp.Location = New System.Drawing.Point(191, 47)
        Me.txtItemGrp.Name = "txtItemGrp"
        Me.txtItemGrp.Size = New System.Drawing.Size(214, 23)
        Me.txtItemGrp.TabIndex = 22
        Me.txtItemGrp.TextControl = "General"
        Me.txtItemGrp.TextGridListName = ""
        Me.txtItemGrp.TextListBefore = ""
        Me.txtItemGrp.TextListHeight = 114
        Me.txtItemGrp.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtItemGrp.TextListValid = CybeVia.TextListValid.ValidTrue
        '
        'txtTaxCategory
        '
        Me.txtTaxCategory.BlockMasterType_CodeAllocate = 0
        Me.txtTaxCategory.ListBinMC_CodeAllocate = CType(201, Long)
        Me.txtTaxCategory.ListLoadType = CybeVia.ListLoadType.TaxCategory
        Me.txtTaxCategory.ListParameterGrpCode_CodeAllocate = -1
        Me.txtTaxCategory.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.txtTaxCategory.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.txtTaxCategory.Location = New System.Drawing.Point(601, 47)
        Me.txtTaxCategory.Margin = New System.Windows.Forms.Padding(4)
        Me.txtTaxCategory.Name = "txtTaxCategory"
        Me.txtTaxCategory.Size = New System.Drawing.Size(185, 22)
        Me.txtTaxCategory.TabIndex = 23
        Me.txtTaxCategory.TextControl = "<<---None--->>"
        Me.txtTaxCategory.TextGridListName = ""
        Me.txtTaxCategory.TextListBefore = ""
        Me.txtTaxCategory.TextListHeight = 114
        Me.txtTaxCategory.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtTaxCategory.TextListValid = CybeVia.TextListValid.ValidTrue
        '
        'TabPage4
        '
        Me.TabPage4.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.TabPage4.Controls.Add(Me.Label4)
        Me.TabPage4.Controls.Add(Me.Label6)
        Me.TabPage4.Controls.Add(Me.CmdQuit)
        Me.TabPage4.Controls.Add(Me.CmdImport)
        Me.TabPage4.Controls.Add(Me.Label5)
        Me.TabPage4.Controls.Add(Me.Label3)
        Me.TabPage4.Controls.Add(Me.BrowseFile)
        Me.TabPage4.Controls.Add(Me.Label10)
        Me.TabPage4.Controls.Add(Me.TxtPath)
        Me.TabPage4.Controls.Add(Me.txtStartRow)
        Me.TabPage4.Controls.Add(Me.txtEndRow)
        Me.TabPage4.Controls.Add(Me.KpTextBox3)
        Me.TabPage4.Location = New System.Drawing.Point(4, 22)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Size = New System.Drawing.Size(803, 432)
        Me.TabPage4.TabIndex = 3
        Me.TabPage4.Text = "Data Import Process"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(42, 210)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(128, 16)
        Me.Label4.TabIndex = 15237
        Me.Label4.Text = "Excel Sheet Name : "
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(284, 187)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(71, 16)
        Me.Label6.TabIndex = 15239
        Me.Label6.Text = "End Row : "
        '
        'CmdQuit
        '
        Me.CmdQuit.Location = New System.Drawing.Point(625, 252)
        Me.CmdQuit.Name = "CmdQuit"
        Me.CmdQuit.Size = New System.Drawing.Size(136, 30)
        Me.CmdQuit.TabIndex = 38
        Me.CmdQuit.Text = "Quit"
        Me.CmdQuit.UseVisualStyleBackColor = True
        '
        'CmdImport
        '
        Me.CmdImport.Location = New System.Drawing.Point(473, 253)
        Me.CmdImport.Name = "CmdImport"
        Me.CmdImport.Size = New System.Drawing.Size(136, 30)
        Me.CmdImport.TabIndex = 37
        Me.CmdImport.Text = "Import"
        Me.CmdImport.UseVisualStyleBackColor = True
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(42, 184)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(92, 16)
        Me.Label5.TabIndex = 15238
        Me.Label5.Text = "Starting Row : "
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(42, 157)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(96, 16)
        Me.Label3.TabIndex = 15236
        Me.Label3.Text = "Excel File Path"
        '
        'BrowseFile
        '
        Me.BrowseFile.Location = New System.Drawing.Point(668, 150)
        Me.BrowseFile.Name = "BrowseFile"
        Me.BrowseFile.Size = New System.Drawing.Size(93, 23)
        Me.BrowseFile.TabIndex = 15235
        Me.BrowseFile.Text = "Browse Files"
        Me.BrowseFile.UseVisualStyleBackColor = True
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(447, 184)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(247, 16)
        Me.Label10.TabIndex = 15240
        Me.Label10.Text = "(Mention 0 to import till the end of the file.)"
        '
        'TxtPath
        '
        Me.TxtPath.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.TxtPath.Location = New System.Drawing.Point(186, 153)
        Me.TxtPath.Name = "TxtPath"
        Me.TxtPath.Size = New System.Drawing.Size(476, 22)
        Me.TxtPath.TabIndex = 33
        Me.TxtPath.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.TxtPath.TextControl = "C:\Data\sample data.xlsx"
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
        'txtStartRow
        '
        Me.txtStartRow.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtStartRow.Location = New System.Drawing.Point(196, 181)
        Me.txtStartRow.Name = "txtStartRow"
        Me.txtStartRow.Size = New System.Drawing.Size(80, 22)
        Me.txtStartRow.TabIndex = 34
        Me.txtStartRow.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtStartRow.TextControl = "2"
        Me.txtStartRow.TextDecimalLen = 2
        Me.txtStartRow.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtStartRow.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtStartRow.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtStartRow.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtStartRow.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtStartRow.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtStartRow.TextMaxLength = 0
        Me.txtStartRow.TextPasswordChar = Nothing
        '
        'txtEndRow
        '
        Me.txtEndRow.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtEndRow.Location = New System.Drawing.Point(361, 181)
        Me.txtEndRow.Name = "txtEndRow"
        Me.txtEndRow.Size = New System.Drawing.Size(80, 22)
        Me.txtEndRow.TabIndex = 35
        Me.txtEndRow.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtEndRow.TextControl = "3"
        Me.txtEndRow.TextDecimalLen = 2
        Me.txtEndRow.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtEndRow.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtEndRow.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtEndRow.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtEndRow.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtEndRow.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtEndRow.TextMaxLength = 0
        Me.txtEndRow.TextPasswordChar = Nothing
        '
        'KpTextBox3
        '
        Me.KpTextBox3.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.KpTextBox3.Location = New System.Drawing.Point(196, 209)
        Me.KpTextBox3.Name = "KpTextBox3"
        Me.KpTextBox3.Size = New System.Drawing.Size(245, 22)
        Me.KpTextBox3.TabIndex = 36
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
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(401, 59)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(94, 23)
        Me.Button1.TabIndex = 15223
        Me.Button1.Text = "F3 - Add New"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(18, 32)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(134, 16)
        Me.Label7.TabIndex = 15232
        Me.Label7.Text = "Select Voucher Type"
        '
        'txtType
        '
        Me.txtType.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtType.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.txtType.Location = New System.Drawing.Point(803, 51)
        Me.txtType.Name = "txtType"
        Me.txtType.Size = New System.Drawing.Size(109, 27)
        Me.txtType.TabIndex = 15233
        Me.txtType.TextControl = ""
        Me.txtType.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.txtType.TextListHeight = 228
        Me.txtType.Visible = False
        '
        'txtVchType
        '
        Me.txtVchType.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtVchType.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.txtVchType.Location = New System.Drawing.Point(205, 32)
        Me.txtVchType.Name = "txtVchType"
        Me.txtVchType.Size = New System.Drawing.Size(290, 22)
        Me.txtVchType.TabIndex = 0
        Me.txtVchType.TextControl = ""
        Me.txtVchType.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.txtVchType.TextListHeight = 114
        '
        'ListMaster
        '
        Me.ListMaster.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ListMaster.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.ListMaster.Location = New System.Drawing.Point(205, 60)
        Me.ListMaster.Name = "ListMaster"
        Me.ListMaster.Size = New System.Drawing.Size(187, 22)
        Me.ListMaster.TabIndex = 2
        Me.ListMaster.TextControl = ""
        Me.ListMaster.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.ListMaster.TextListHeight = 114
        '
        'KpListFFF
        '
        Me.KpListFFF.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.KpListFFF.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.KpListFFF.Location = New System.Drawing.Point(205, 88)
        Me.KpListFFF.Name = "KpListFFF"
        Me.KpListFFF.Size = New System.Drawing.Size(292, 22)
        Me.KpListFFF.TabIndex = 3
        Me.KpListFFF.TextControl = ""
        Me.KpListFFF.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.KpListFFF.TextListHeight = 114
        '
        'txtMaster
        '
        Me.txtMaster.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMaster.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.txtMaster.Location = New System.Drawing.Point(803, 79)
        Me.txtMaster.Name = "txtMaster"
        Me.txtMaster.Size = New System.Drawing.Size(109, 27)
        Me.txtMaster.TabIndex = 15220
        Me.txtMaster.TextControl = ""
        Me.txtMaster.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.txtMaster.TextListHeight = 228
        Me.txtMaster.Visible = False
        '
        'txtExcelFld
        '
        Me.txtExcelFld.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtExcelFld.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.txtExcelFld.Location = New System.Drawing.Point(803, 32)
        Me.txtExcelFld.Name = "txtExcelFld"
        Me.txtExcelFld.Size = New System.Drawing.Size(125, 22)
        Me.txtExcelFld.TabIndex = 15221
        Me.txtExcelFld.TextControl = ""
        Me.txtExcelFld.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.txtExcelFld.TextListHeight = 228
        Me.txtExcelFld.Visible = False
        '
        'KpBackScreen1
        '
        Me.KpBackScreen1.BackColor = System.Drawing.Color.Silver
        Me.KpBackScreen1.Location = New System.Drawing.Point(1, 1)
        Me.KpBackScreen1.Name = "KpBackScreen1"
        Me.KpBackScreen1.Size = New System.Drawing.Size(1280, 658)
        Me.KpBackScreen1.TabIndex = 15219
        Me.KpBackScreen1.TabStop = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(501, 62)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(203, 16)
        Me.Label1.TabIndex = 15559
        Me.Label1.Text = "Create New Voucher as Opening"
        '
        'txtOpenNew
        '
        Me.txtOpenNew.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtOpenNew.Location = New System.Drawing.Point(712, 62)
        Me.txtOpenNew.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.txtOpenNew.Name = "txtOpenNew"
        Me.txtOpenNew.Size = New System.Drawing.Size(22, 22)
        Me.txtOpenNew.TabIndex = 15558
        Me.txtOpenNew.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtOpenNew.TextControl = "N"
        Me.txtOpenNew.TextDecimalLen = 2
        Me.txtOpenNew.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtOpenNew.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtOpenNew.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtOpenNew.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtOpenNew.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtOpenNew.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtOpenNew.TextMaxLength = 0
        Me.txtOpenNew.TextPasswordChar = Nothing
        '
        'lblAutoTax
        '
        Me.lblAutoTax.AutoSize = True
        Me.lblAutoTax.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAutoTax.Location = New System.Drawing.Point(7, 188)
        Me.lblAutoTax.Name = "lblAutoTax"
        Me.lblAutoTax.Size = New System.Drawing.Size(120, 16)
        Me.lblAutoTax.TabIndex = 15561
        Me.lblAutoTax.Text = "Auto Calculate Tax"
        '
        'txtAutoTax
        '
        Me.txtAutoTax.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtAutoTax.Location = New System.Drawing.Point(206, 182)
        Me.txtAutoTax.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.txtAutoTax.Name = "txtAutoTax"
        Me.txtAutoTax.Size = New System.Drawing.Size(22, 22)
        Me.txtAutoTax.TabIndex = 18
        Me.txtAutoTax.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtAutoTax.TextControl = "N"
        Me.txtAutoTax.TextDecimalLen = 2
        Me.txtAutoTax.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtAutoTax.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtAutoTax.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtAutoTax.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtAutoTax.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtAutoTax.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtAutoTax.TextMaxLength = 0
        Me.txtAutoTax.TextPasswordChar = Nothing
        '
        'frmImportVchFromExcel
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1292, 687)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.txtOpenNew)
        Me.Controls.Add(Me.txtType)
        Me.Controls.Add(Me.txtVchType)
        Me.Controls.Add(Me.ListMaster)
        Me.Controls.Add(Me.KpListFFF)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.txtMaster)
        Me.Controls.Add(Me.txtExcelFld)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.fldnme)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.KpBackScreen1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.KeyPreview = True
        Me.Name = "frmImportVchFromExcel"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "frmImportVchFromExcel"
        Me.TabPage1.ResumeLayout(False)
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage2.PerformLayout()
        Me.TabPage3.ResumeLayout(False)
        Me.TabPage3.PerformLayout()
        Me.TabPage4.ResumeLayout(False)
        Me.TabPage4.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
