Partial Class frmConfigAdvancePOS
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.txtDateFld = New CybeVia.KPListDefault()
        Me.txtMCFld = New CybeVia.KPListDefault()
        Me.txtMC2Fld = New CybeVia.KPListDefault()
        Me.txtVchModeFldType = New CybeVia.KPListDefault()
        Me.txtTranFldType = New CybeVia.KPListDefault()
        Me.txtCashCreditFld = New CybeVia.KPListDefault()
        Me.txtPartyFld = New CybeVia.KPListDefault()
        Me.txtSaleTypeFld = New CybeVia.KPListDefault()
        Me.txtSaleManFld1 = New CybeVia.KPListDefault()
        Me.txtSaleManFld2 = New CybeVia.KPListDefault()
        Me.txtSaleManFld3 = New CybeVia.KPListDefault()
        Me.txtDateDef = New CybeVia.KPListDefault()
        Me.txtMCDef = New CybeVia.KPListBox()
        Me.txtMC2Def = New CybeVia.KPListBox()
        Me.txtVchModeDefVal = New CybeVia.KPListDefault()
        Me.txtTranTypeDefVal = New CybeVia.KPListDefault()
        Me.txtCashCreditDef = New CybeVia.KPListDefault()
        Me.txtPartyDef = New CybeVia.KPListBox()
        Me.txtSaleTypeDef = New CybeVia.KPListBox()
        Me.txtSaleManDef1 = New CybeVia.KPListBox()
        Me.txtSaleManDef2 = New CybeVia.KPListBox()
        Me.txtSaleManDef3 = New CybeVia.KPListBox()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.txtNarrFld = New CybeVia.KPListDefault()
        Me.txtNarrFld2 = New CybeVia.KPListDefault()
        Me.txtProcessFld = New CybeVia.KPListDefault()
        Me.txtProcessDef = New CybeVia.KPListBox()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.lblSaleman3 = New System.Windows.Forms.Label()
        Me.lblSaleman2 = New System.Windows.Forms.Label()
        Me.txtNarrYesNo2 = New CybeVia.KPTextBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.cmdNext = New System.Windows.Forms.Button()
        Me.lblSaleman1 = New System.Windows.Forms.Label()
        Me.txtNarrYesNo = New CybeVia.KPTextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.txtDefaultQty = New CybeVia.KPTextBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.cmdSetGrid = New System.Windows.Forms.Button()
        Me.Button5 = New System.Windows.Forms.Button()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.lblBatchNo = New System.Windows.Forms.Label()
        Me.lblSerialNo = New System.Windows.Forms.Label()
        Me.lblParameter = New System.Windows.Forms.Label()
        Me.lblSalesman = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.txtPriority1 = New CybeVia.KPListDefault()
        Me.txtPriority2 = New CybeVia.KPListDefault()
        Me.txtPriority3 = New CybeVia.KPListDefault()
        Me.txtPriority4 = New CybeVia.KPListDefault()
        Me.txtPriority5 = New CybeVia.KPListDefault()
        Me.KpGroup1 = New CybeVia.KPGroup()
        Me.txtPickBatch = New CybeVia.KPTextBox()
        Me.txtPickSerialNo = New CybeVia.KPTextBox()
        Me.txtPickParameter = New CybeVia.KPTextBox()
        Me.txtPickSalesMan = New CybeVia.KPTextBox()
        Me.txtConsolidateItem = New CybeVia.KPTextBox()
        Me.txtPickBarcode = New CybeVia.KPTextBox()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.txtDisableBillSundry = New CybeVia.KPTextBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Button4 = New System.Windows.Forms.Button()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.txtAutoInsertBS = New CybeVia.KPTextBox()
        Me.txtDefault2 = New CybeVia.KPListDefault()
        Me.txtDefault = New CybeVia.KPListDefault()
        Me.txtBSundry = New CybeVia.KPListBox()
        Me.KpGridW1 = New CybeVia.KPGridW()
        Me.cmdSave = New System.Windows.Forms.Button()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.KpBackScreen1 = New CybeVia.KPBackScreen()
        Me.TxtQtyFldType = New CybeVia.KPListDefault()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        Me.SuspendLayout()
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.TabPage3)
        Me.TabControl1.Location = New System.Drawing.Point(1, 32)
        Me.TabControl1.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(1065, 709)
        Me.TabControl1.TabIndex = 0
        '
        'TabPage1
        '
        Me.TabPage1.BackColor = System.Drawing.Color.Silver
        Me.TabPage1.Controls.Add(Me.txtDateFld)
        Me.TabPage1.Controls.Add(Me.txtMCFld)
        Me.TabPage1.Controls.Add(Me.txtMC2Fld)
        Me.TabPage1.Controls.Add(Me.txtVchModeFldType)
        Me.TabPage1.Controls.Add(Me.txtTranFldType)
        Me.TabPage1.Controls.Add(Me.txtCashCreditFld)
        Me.TabPage1.Controls.Add(Me.txtPartyFld)
        Me.TabPage1.Controls.Add(Me.txtSaleTypeFld)
        Me.TabPage1.Controls.Add(Me.txtSaleManFld1)
        Me.TabPage1.Controls.Add(Me.txtSaleManFld2)
        Me.TabPage1.Controls.Add(Me.txtSaleManFld3)
        Me.TabPage1.Controls.Add(Me.txtDateDef)
        Me.TabPage1.Controls.Add(Me.txtMCDef)
        Me.TabPage1.Controls.Add(Me.txtMC2Def)
        Me.TabPage1.Controls.Add(Me.txtVchModeDefVal)
        Me.TabPage1.Controls.Add(Me.txtTranTypeDefVal)
        Me.TabPage1.Controls.Add(Me.txtCashCreditDef)
        Me.TabPage1.Controls.Add(Me.txtPartyDef)
        Me.TabPage1.Controls.Add(Me.txtSaleTypeDef)
        Me.TabPage1.Controls.Add(Me.txtSaleManDef1)
        Me.TabPage1.Controls.Add(Me.txtSaleManDef2)
        Me.TabPage1.Controls.Add(Me.txtSaleManDef3)
        Me.TabPage1.Controls.Add(Me.Label20)
        Me.TabPage1.Controls.Add(Me.txtNarrFld)
        Me.TabPage1.Controls.Add(Me.txtNarrFld2)
        Me.TabPage1.Controls.Add(Me.txtProcessFld)
        Me.TabPage1.Controls.Add(Me.txtProcessDef)
        Me.TabPage1.Controls.Add(Me.Label19)
        Me.TabPage1.Controls.Add(Me.Label18)
        Me.TabPage1.Controls.Add(Me.lblSaleman3)
        Me.TabPage1.Controls.Add(Me.lblSaleman2)
        Me.TabPage1.Controls.Add(Me.txtNarrYesNo2)
        Me.TabPage1.Controls.Add(Me.Label15)
        Me.TabPage1.Controls.Add(Me.cmdNext)
        Me.TabPage1.Controls.Add(Me.lblSaleman1)
        Me.TabPage1.Controls.Add(Me.txtNarrYesNo)
        Me.TabPage1.Controls.Add(Me.Label10)
        Me.TabPage1.Controls.Add(Me.Label8)
        Me.TabPage1.Controls.Add(Me.Label7)
        Me.TabPage1.Controls.Add(Me.Label6)
        Me.TabPage1.Controls.Add(Me.Label5)
        Me.TabPage1.Controls.Add(Me.Label4)
        Me.TabPage1.Controls.Add(Me.Label3)
        Me.TabPage1.Controls.Add(Me.Label2)
        Me.TabPage1.Controls.Add(Me.Label1)
        Me.TabPage1.Controls.Add(Me.Label9)
        Me.TabPage1.Location = New System.Drawing.Point(4, 25)
        Me.TabPage1.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.TabPage1.Size = New System.Drawing.Size(1057, 680)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Header"
        '
        'txtDateFld
        '
        Me.txtDateFld.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDateFld.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.txtDateFld.Location = New System.Drawing.Point(259, 49)
        Me.txtDateFld.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.txtDateFld.Name = "txtDateFld"
        Me.txtDateFld.Size = New System.Drawing.Size(173, 27)
        Me.txtDateFld.TabIndex = 0
        Me.txtDateFld.TextControl = ""
        Me.txtDateFld.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.txtDateFld.TextListHeight = 114
        '
        'txtMCFld
        '
        Me.txtMCFld.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMCFld.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.txtMCFld.Location = New System.Drawing.Point(259, 84)
        Me.txtMCFld.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.txtMCFld.Name = "txtMCFld"
        Me.txtMCFld.Size = New System.Drawing.Size(173, 27)
        Me.txtMCFld.TabIndex = 2
        Me.txtMCFld.TextControl = ""
        Me.txtMCFld.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.txtMCFld.TextListHeight = 114
        '
        'txtMC2Fld
        '
        Me.txtMC2Fld.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMC2Fld.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.txtMC2Fld.Location = New System.Drawing.Point(259, 118)
        Me.txtMC2Fld.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.txtMC2Fld.Name = "txtMC2Fld"
        Me.txtMC2Fld.Size = New System.Drawing.Size(173, 27)
        Me.txtMC2Fld.TabIndex = 4
        Me.txtMC2Fld.TextControl = ""
        Me.txtMC2Fld.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.txtMC2Fld.TextListHeight = 114
        '
        'txtVchModeFldType
        '
        Me.txtVchModeFldType.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtVchModeFldType.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.txtVchModeFldType.Location = New System.Drawing.Point(259, 154)
        Me.txtVchModeFldType.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.txtVchModeFldType.Name = "txtVchModeFldType"
        Me.txtVchModeFldType.Size = New System.Drawing.Size(173, 27)
        Me.txtVchModeFldType.TabIndex = 6
        Me.txtVchModeFldType.TextControl = ""
        Me.txtVchModeFldType.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.txtVchModeFldType.TextListHeight = 114
        '
        'txtTranFldType
        '
        Me.txtTranFldType.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTranFldType.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.txtTranFldType.Location = New System.Drawing.Point(259, 190)
        Me.txtTranFldType.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.txtTranFldType.Name = "txtTranFldType"
        Me.txtTranFldType.Size = New System.Drawing.Size(173, 27)
        Me.txtTranFldType.TabIndex = 8
        Me.txtTranFldType.TextControl = ""
        Me.txtTranFldType.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.txtTranFldType.TextListHeight = 114
        '
        'txtCashCreditFld
        '
        Me.txtCashCreditFld.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCashCreditFld.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.txtCashCreditFld.Location = New System.Drawing.Point(259, 228)
        Me.txtCashCreditFld.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.txtCashCreditFld.Name = "txtCashCreditFld"
        Me.txtCashCreditFld.Size = New System.Drawing.Size(173, 27)
        Me.txtCashCreditFld.TabIndex = 10
        Me.txtCashCreditFld.TextControl = ""
        Me.txtCashCreditFld.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.txtCashCreditFld.TextListHeight = 114
        '
        'txtPartyFld
        '
        Me.txtPartyFld.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPartyFld.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.txtPartyFld.Location = New System.Drawing.Point(259, 265)
        Me.txtPartyFld.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.txtPartyFld.Name = "txtPartyFld"
        Me.txtPartyFld.Size = New System.Drawing.Size(173, 27)
        Me.txtPartyFld.TabIndex = 12
        Me.txtPartyFld.TextControl = ""
        Me.txtPartyFld.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.txtPartyFld.TextListHeight = 114
        '
        'txtSaleTypeFld
        '
        Me.txtSaleTypeFld.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSaleTypeFld.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.txtSaleTypeFld.Location = New System.Drawing.Point(259, 303)
        Me.txtSaleTypeFld.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.txtSaleTypeFld.Name = "txtSaleTypeFld"
        Me.txtSaleTypeFld.Size = New System.Drawing.Size(173, 27)
        Me.txtSaleTypeFld.TabIndex = 14
        Me.txtSaleTypeFld.TextControl = ""
        Me.txtSaleTypeFld.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.txtSaleTypeFld.TextListHeight = 114
        '
        'txtSaleManFld1
        '
        Me.txtSaleManFld1.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSaleManFld1.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.txtSaleManFld1.Location = New System.Drawing.Point(259, 341)
        Me.txtSaleManFld1.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.txtSaleManFld1.Name = "txtSaleManFld1"
        Me.txtSaleManFld1.Size = New System.Drawing.Size(173, 27)
        Me.txtSaleManFld1.TabIndex = 16
        Me.txtSaleManFld1.TextControl = ""
        Me.txtSaleManFld1.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.txtSaleManFld1.TextListHeight = 114
        '
        'txtSaleManFld2
        '
        Me.txtSaleManFld2.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSaleManFld2.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.txtSaleManFld2.Location = New System.Drawing.Point(259, 380)
        Me.txtSaleManFld2.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.txtSaleManFld2.Name = "txtSaleManFld2"
        Me.txtSaleManFld2.Size = New System.Drawing.Size(173, 27)
        Me.txtSaleManFld2.TabIndex = 18
        Me.txtSaleManFld2.TextControl = ""
        Me.txtSaleManFld2.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.txtSaleManFld2.TextListHeight = 114
        '
        'txtSaleManFld3
        '
        Me.txtSaleManFld3.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSaleManFld3.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.txtSaleManFld3.Location = New System.Drawing.Point(259, 420)
        Me.txtSaleManFld3.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.txtSaleManFld3.Name = "txtSaleManFld3"
        Me.txtSaleManFld3.Size = New System.Drawing.Size(173, 27)
        Me.txtSaleManFld3.TabIndex = 20
        Me.txtSaleManFld3.TextControl = ""
        Me.txtSaleManFld3.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.txtSaleManFld3.TextListHeight = 114
        '
        'txtDateDef
        '
        Me.txtDateDef.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDateDef.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.txtDateDef.Location = New System.Drawing.Point(440, 49)
        Me.txtDateDef.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.txtDateDef.Name = "txtDateDef"
        Me.txtDateDef.Size = New System.Drawing.Size(413, 27)
        Me.txtDateDef.TabIndex = 1
        Me.txtDateDef.TextControl = ""
        Me.txtDateDef.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.txtDateDef.TextListHeight = 114
        '
        'txtMCDef
        '
        Me.txtMCDef.BlockMasterType_CodeAllocate = CType(0, Long)
        Me.txtMCDef.ListBinMC_CodeAllocate = CType(201, Long)
        Me.txtMCDef.ListLoadType = CybeVia.ListLoadType.MC
        Me.txtMCDef.ListParameterGrpCode_CodeAllocate = CType(-1, Long)
        Me.txtMCDef.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.txtMCDef.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.txtMCDef.Location = New System.Drawing.Point(440, 84)
        Me.txtMCDef.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Me.txtMCDef.Name = "txtMCDef"
        Me.txtMCDef.Size = New System.Drawing.Size(413, 27)
        Me.txtMCDef.TabIndex = 3
        Me.txtMCDef.TextControl = ""
        Me.txtMCDef.TextGridListName = ""
        Me.txtMCDef.TextListBefore = ""
        Me.txtMCDef.TextListHeight = 114
        Me.txtMCDef.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtMCDef.TextListValid = CybeVia.TextListValid.ValidTrue
        '
        'txtMC2Def
        '
        Me.txtMC2Def.BlockMasterType_CodeAllocate = CType(0, Long)
        Me.txtMC2Def.ListBinMC_CodeAllocate = CType(201, Long)
        Me.txtMC2Def.ListLoadType = CybeVia.ListLoadType.MC
        Me.txtMC2Def.ListParameterGrpCode_CodeAllocate = CType(-1, Long)
        Me.txtMC2Def.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.txtMC2Def.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.txtMC2Def.Location = New System.Drawing.Point(440, 118)
        Me.txtMC2Def.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Me.txtMC2Def.Name = "txtMC2Def"
        Me.txtMC2Def.Size = New System.Drawing.Size(413, 27)
        Me.txtMC2Def.TabIndex = 5
        Me.txtMC2Def.TextControl = ""
        Me.txtMC2Def.TextGridListName = ""
        Me.txtMC2Def.TextListBefore = ""
        Me.txtMC2Def.TextListHeight = 114
        Me.txtMC2Def.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtMC2Def.TextListValid = CybeVia.TextListValid.ValidTrue
        '
        'txtVchModeDefVal
        '
        Me.txtVchModeDefVal.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtVchModeDefVal.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.txtVchModeDefVal.Location = New System.Drawing.Point(440, 154)
        Me.txtVchModeDefVal.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.txtVchModeDefVal.Name = "txtVchModeDefVal"
        Me.txtVchModeDefVal.Size = New System.Drawing.Size(415, 27)
        Me.txtVchModeDefVal.TabIndex = 7
        Me.txtVchModeDefVal.TextControl = ""
        Me.txtVchModeDefVal.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.txtVchModeDefVal.TextListHeight = 114
        '
        'txtTranTypeDefVal
        '
        Me.txtTranTypeDefVal.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTranTypeDefVal.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.txtTranTypeDefVal.Location = New System.Drawing.Point(440, 190)
        Me.txtTranTypeDefVal.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.txtTranTypeDefVal.Name = "txtTranTypeDefVal"
        Me.txtTranTypeDefVal.Size = New System.Drawing.Size(415, 27)
        Me.txtTranTypeDefVal.TabIndex = 9
        Me.txtTranTypeDefVal.TextControl = ""
        Me.txtTranTypeDefVal.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.txtTranTypeDefVal.TextListHeight = 114
        '
        'txtCashCreditDef
        '
        Me.txtCashCreditDef.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCashCreditDef.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.txtCashCreditDef.Location = New System.Drawing.Point(440, 228)
        Me.txtCashCreditDef.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.txtCashCreditDef.Name = "txtCashCreditDef"
        Me.txtCashCreditDef.Size = New System.Drawing.Size(413, 27)
        Me.txtCashCreditDef.TabIndex = 11
        Me.txtCashCreditDef.TextControl = ""
        Me.txtCashCreditDef.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.txtCashCreditDef.TextListHeight = 114
        '
        'txtPartyDef
        '
        Me.txtPartyDef.BlockMasterType_CodeAllocate = CType(0, Long)
        Me.txtPartyDef.ListBinMC_CodeAllocate = CType(201, Long)
        Me.txtPartyDef.ListLoadType = CybeVia.ListLoadType.AccountSalePurchase
        Me.txtPartyDef.ListParameterGrpCode_CodeAllocate = CType(-1, Long)
        Me.txtPartyDef.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.txtPartyDef.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.txtPartyDef.Location = New System.Drawing.Point(440, 265)
        Me.txtPartyDef.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Me.txtPartyDef.Name = "txtPartyDef"
        Me.txtPartyDef.Size = New System.Drawing.Size(413, 27)
        Me.txtPartyDef.TabIndex = 13
        Me.txtPartyDef.TextControl = ""
        Me.txtPartyDef.TextGridListName = ""
        Me.txtPartyDef.TextListBefore = ""
        Me.txtPartyDef.TextListHeight = 114
        Me.txtPartyDef.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtPartyDef.TextListValid = CybeVia.TextListValid.ValidTrue
        '
        'txtSaleTypeDef
        '
        Me.txtSaleTypeDef.BlockMasterType_CodeAllocate = CType(0, Long)
        Me.txtSaleTypeDef.ListBinMC_CodeAllocate = CType(201, Long)
        Me.txtSaleTypeDef.ListLoadType = CybeVia.ListLoadType.Sale_Type
        Me.txtSaleTypeDef.ListParameterGrpCode_CodeAllocate = CType(-1, Long)
        Me.txtSaleTypeDef.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.txtSaleTypeDef.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.txtSaleTypeDef.Location = New System.Drawing.Point(440, 303)
        Me.txtSaleTypeDef.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Me.txtSaleTypeDef.Name = "txtSaleTypeDef"
        Me.txtSaleTypeDef.Size = New System.Drawing.Size(413, 27)
        Me.txtSaleTypeDef.TabIndex = 15
        Me.txtSaleTypeDef.TextControl = ""
        Me.txtSaleTypeDef.TextGridListName = ""
        Me.txtSaleTypeDef.TextListBefore = ""
        Me.txtSaleTypeDef.TextListHeight = 114
        Me.txtSaleTypeDef.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtSaleTypeDef.TextListValid = CybeVia.TextListValid.ValidTrue
        '
        'txtSaleManDef1
        '
        Me.txtSaleManDef1.BlockMasterType_CodeAllocate = CType(0, Long)
        Me.txtSaleManDef1.ListBinMC_CodeAllocate = CType(201, Long)
        Me.txtSaleManDef1.ListLoadType = CybeVia.ListLoadType.SalesMan1
        Me.txtSaleManDef1.ListParameterGrpCode_CodeAllocate = CType(-1, Long)
        Me.txtSaleManDef1.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.txtSaleManDef1.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.txtSaleManDef1.Location = New System.Drawing.Point(440, 341)
        Me.txtSaleManDef1.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Me.txtSaleManDef1.Name = "txtSaleManDef1"
        Me.txtSaleManDef1.Size = New System.Drawing.Size(413, 27)
        Me.txtSaleManDef1.TabIndex = 17
        Me.txtSaleManDef1.TextControl = ""
        Me.txtSaleManDef1.TextGridListName = ""
        Me.txtSaleManDef1.TextListBefore = ""
        Me.txtSaleManDef1.TextListHeight = 114
        Me.txtSaleManDef1.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtSaleManDef1.TextListValid = CybeVia.TextListValid.ValidTrue
        '
        'txtSaleManDef2
        '
        Me.txtSaleManDef2.BlockMasterType_CodeAllocate = CType(0, Long)
        Me.txtSaleManDef2.ListBinMC_CodeAllocate = CType(201, Long)
        Me.txtSaleManDef2.ListLoadType = CybeVia.ListLoadType.SalesMan2
        Me.txtSaleManDef2.ListParameterGrpCode_CodeAllocate = CType(-1, Long)
        Me.txtSaleManDef2.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.txtSaleManDef2.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.txtSaleManDef2.Location = New System.Drawing.Point(440, 380)
        Me.txtSaleManDef2.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Me.txtSaleManDef2.Name = "txtSaleManDef2"
        Me.txtSaleManDef2.Size = New System.Drawing.Size(413, 27)
        Me.txtSaleManDef2.TabIndex = 19
        Me.txtSaleManDef2.TextControl = ""
        Me.txtSaleManDef2.TextGridListName = ""
        Me.txtSaleManDef2.TextListBefore = ""
        Me.txtSaleManDef2.TextListHeight = 114
        Me.txtSaleManDef2.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtSaleManDef2.TextListValid = CybeVia.TextListValid.ValidTrue
        '
        'txtSaleManDef3
        '
        Me.txtSaleManDef3.BlockMasterType_CodeAllocate = CType(0, Long)
        Me.txtSaleManDef3.ListBinMC_CodeAllocate = CType(201, Long)
        Me.txtSaleManDef3.ListLoadType = CybeVia.ListLoadType.SalesMan3
        Me.txtSaleManDef3.ListParameterGrpCode_CodeAllocate = CType(-1, Long)
        Me.txtSaleManDef3.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.txtSaleManDef3.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.txtSaleManDef3.Location = New System.Drawing.Point(440, 420)
        Me.txtSaleManDef3.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Me.txtSaleManDef3.Name = "txtSaleManDef3"
        Me.txtSaleManDef3.Size = New System.Drawing.Size(413, 27)
        Me.txtSaleManDef3.TabIndex = 21
        Me.txtSaleManDef3.TextControl = ""
        Me.txtSaleManDef3.TextGridListName = ""
        Me.txtSaleManDef3.TextListBefore = ""
        Me.txtSaleManDef3.TextListHeight = 114
        Me.txtSaleManDef3.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtSaleManDef3.TextListValid = CybeVia.TextListValid.ValidTrue
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label20.Location = New System.Drawing.Point(13, 122)
        Me.Label20.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(177, 20)
        Me.Label20.TabIndex = 15315
        Me.Label20.Text = "Target Material Center"
        '
        'txtNarrFld
        '
        Me.txtNarrFld.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNarrFld.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.txtNarrFld.Location = New System.Drawing.Point(259, 459)
        Me.txtNarrFld.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.txtNarrFld.Name = "txtNarrFld"
        Me.txtNarrFld.Size = New System.Drawing.Size(173, 27)
        Me.txtNarrFld.TabIndex = 23
        Me.txtNarrFld.TextControl = ""
        Me.txtNarrFld.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.txtNarrFld.TextListHeight = 114
        Me.txtNarrFld.Visible = False
        '
        'txtNarrFld2
        '
        Me.txtNarrFld2.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNarrFld2.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.txtNarrFld2.Location = New System.Drawing.Point(259, 497)
        Me.txtNarrFld2.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.txtNarrFld2.Name = "txtNarrFld2"
        Me.txtNarrFld2.Size = New System.Drawing.Size(173, 27)
        Me.txtNarrFld2.TabIndex = 25
        Me.txtNarrFld2.TextControl = ""
        Me.txtNarrFld2.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.txtNarrFld2.TextListHeight = 114
        Me.txtNarrFld2.Visible = False
        '
        'txtProcessFld
        '
        Me.txtProcessFld.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtProcessFld.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.txtProcessFld.Location = New System.Drawing.Point(259, 534)
        Me.txtProcessFld.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.txtProcessFld.Name = "txtProcessFld"
        Me.txtProcessFld.Size = New System.Drawing.Size(173, 27)
        Me.txtProcessFld.TabIndex = 26
        Me.txtProcessFld.TextControl = ""
        Me.txtProcessFld.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.txtProcessFld.TextListHeight = 114
        Me.txtProcessFld.Visible = False
        '
        'txtProcessDef
        '
        Me.txtProcessDef.BlockMasterType_CodeAllocate = CType(0, Long)
        Me.txtProcessDef.ListBinMC_CodeAllocate = CType(201, Long)
        Me.txtProcessDef.ListLoadType = CybeVia.ListLoadType.ProcessMaster
        Me.txtProcessDef.ListParameterGrpCode_CodeAllocate = CType(-1, Long)
        Me.txtProcessDef.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.txtProcessDef.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.txtProcessDef.Location = New System.Drawing.Point(440, 534)
        Me.txtProcessDef.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Me.txtProcessDef.Name = "txtProcessDef"
        Me.txtProcessDef.Size = New System.Drawing.Size(413, 27)
        Me.txtProcessDef.TabIndex = 27
        Me.txtProcessDef.TextControl = ""
        Me.txtProcessDef.TextGridListName = ""
        Me.txtProcessDef.TextListBefore = ""
        Me.txtProcessDef.TextListHeight = 114
        Me.txtProcessDef.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtProcessDef.TextListValid = CybeVia.TextListValid.ValidTrue
        Me.txtProcessDef.Visible = False
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label19.Location = New System.Drawing.Point(13, 538)
        Me.Label19.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(120, 20)
        Me.Label19.TabIndex = 15312
        Me.Label19.Text = "Process Name"
        Me.Label19.Visible = False
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label18.Location = New System.Drawing.Point(13, 193)
        Me.Label18.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(138, 20)
        Me.Label18.TabIndex = 15309
        Me.Label18.Text = "Transaction Type"
        '
        'lblSaleman3
        '
        Me.lblSaleman3.AutoSize = True
        Me.lblSaleman3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSaleman3.Location = New System.Drawing.Point(13, 423)
        Me.lblSaleman3.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblSaleman3.Name = "lblSaleman3"
        Me.lblSaleman3.Size = New System.Drawing.Size(169, 20)
        Me.lblSaleman3.TabIndex = 15308
        Me.lblSaleman3.Text = "Salesman 3 Required"
        '
        'lblSaleman2
        '
        Me.lblSaleman2.AutoSize = True
        Me.lblSaleman2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSaleman2.Location = New System.Drawing.Point(13, 384)
        Me.lblSaleman2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblSaleman2.Name = "lblSaleman2"
        Me.lblSaleman2.Size = New System.Drawing.Size(169, 20)
        Me.lblSaleman2.TabIndex = 15305
        Me.lblSaleman2.Text = "Salesman 2 Required"
        '
        'txtNarrYesNo2
        '
        Me.txtNarrYesNo2.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtNarrYesNo2.Location = New System.Drawing.Point(200, 494)
        Me.txtNarrYesNo2.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Me.txtNarrYesNo2.Name = "txtNarrYesNo2"
        Me.txtNarrYesNo2.Size = New System.Drawing.Size(31, 27)
        Me.txtNarrYesNo2.TabIndex = 24
        Me.txtNarrYesNo2.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtNarrYesNo2.TextControl = "N"
        Me.txtNarrYesNo2.TextDecimalLen = 2
        Me.txtNarrYesNo2.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtNarrYesNo2.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtNarrYesNo2.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtNarrYesNo2.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtNarrYesNo2.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtNarrYesNo2.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtNarrYesNo2.TextMaxLength = 0
        Me.txtNarrYesNo2.TextPasswordChar = Nothing
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.Location = New System.Drawing.Point(13, 497)
        Me.Label15.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(164, 20)
        Me.Label15.TabIndex = 15302
        Me.Label15.Text = "Narration Required 2"
        '
        'cmdNext
        '
        Me.cmdNext.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdNext.Location = New System.Drawing.Point(923, 641)
        Me.cmdNext.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.cmdNext.Name = "cmdNext"
        Me.cmdNext.Size = New System.Drawing.Size(124, 28)
        Me.cmdNext.TabIndex = 30
        Me.cmdNext.Text = "Next =>>"
        Me.cmdNext.UseVisualStyleBackColor = True
        '
        'lblSaleman1
        '
        Me.lblSaleman1.AutoSize = True
        Me.lblSaleman1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSaleman1.Location = New System.Drawing.Point(13, 345)
        Me.lblSaleman1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblSaleman1.Name = "lblSaleman1"
        Me.lblSaleman1.Size = New System.Drawing.Size(169, 20)
        Me.lblSaleman1.TabIndex = 15300
        Me.lblSaleman1.Text = "Salesman 1 Required"
        '
        'txtNarrYesNo
        '
        Me.txtNarrYesNo.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtNarrYesNo.Location = New System.Drawing.Point(200, 459)
        Me.txtNarrYesNo.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Me.txtNarrYesNo.Name = "txtNarrYesNo"
        Me.txtNarrYesNo.Size = New System.Drawing.Size(31, 27)
        Me.txtNarrYesNo.TabIndex = 22
        Me.txtNarrYesNo.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtNarrYesNo.TextControl = "N"
        Me.txtNarrYesNo.TextDecimalLen = 2
        Me.txtNarrYesNo.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtNarrYesNo.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtNarrYesNo.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtNarrYesNo.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtNarrYesNo.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtNarrYesNo.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtNarrYesNo.TextMaxLength = 0
        Me.txtNarrYesNo.TextPasswordChar = Nothing
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(13, 231)
        Me.Label10.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(98, 20)
        Me.Label10.TabIndex = 15297
        Me.Label10.Text = "Cash/Credit"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(13, 463)
        Me.Label8.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(150, 20)
        Me.Label8.TabIndex = 15296
        Me.Label8.Text = "Narration Required"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(13, 87)
        Me.Label7.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(124, 20)
        Me.Label7.TabIndex = 15295
        Me.Label7.Text = "Material Center"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(13, 268)
        Me.Label6.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(48, 20)
        Me.Label6.TabIndex = 15294
        Me.Label6.Text = "Party"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(13, 306)
        Me.Label5.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(83, 20)
        Me.Label5.TabIndex = 15293
        Me.Label5.Text = "Sale Type"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(13, 158)
        Me.Label4.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(117, 20)
        Me.Label4.TabIndex = 15292
        Me.Label4.Text = "Voucher Mode"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(11, 18)
        Me.Label3.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(50, 20)
        Me.Label3.TabIndex = 15291
        Me.Label3.Text = "Field"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(288, 18)
        Me.Label2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(96, 20)
        Me.Label2.TabIndex = 15290
        Me.Label2.Text = "Field Type"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(527, 18)
        Me.Label1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(123, 20)
        Me.Label1.TabIndex = 15289
        Me.Label1.Text = "Default Value"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(13, 53)
        Me.Label9.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(45, 20)
        Me.Label9.TabIndex = 15288
        Me.Label9.Text = "Date"
        '
        'TabPage2
        '
        Me.TabPage2.BackColor = System.Drawing.Color.Silver
        Me.TabPage2.Controls.Add(Me.TxtQtyFldType)
        Me.TabPage2.Controls.Add(Me.Label21)
        Me.TabPage2.Controls.Add(Me.txtDefaultQty)
        Me.TabPage2.Controls.Add(Me.Label12)
        Me.TabPage2.Controls.Add(Me.cmdSetGrid)
        Me.TabPage2.Controls.Add(Me.Button5)
        Me.TabPage2.Controls.Add(Me.Button1)
        Me.TabPage2.Controls.Add(Me.Label25)
        Me.TabPage2.Controls.Add(Me.Label24)
        Me.TabPage2.Controls.Add(Me.Label23)
        Me.TabPage2.Controls.Add(Me.Label14)
        Me.TabPage2.Controls.Add(Me.Label11)
        Me.TabPage2.Controls.Add(Me.Label22)
        Me.TabPage2.Controls.Add(Me.lblBatchNo)
        Me.TabPage2.Controls.Add(Me.lblSerialNo)
        Me.TabPage2.Controls.Add(Me.lblParameter)
        Me.TabPage2.Controls.Add(Me.lblSalesman)
        Me.TabPage2.Controls.Add(Me.Label17)
        Me.TabPage2.Controls.Add(Me.txtPriority1)
        Me.TabPage2.Controls.Add(Me.txtPriority2)
        Me.TabPage2.Controls.Add(Me.txtPriority3)
        Me.TabPage2.Controls.Add(Me.txtPriority4)
        Me.TabPage2.Controls.Add(Me.txtPriority5)
        Me.TabPage2.Controls.Add(Me.KpGroup1)
        Me.TabPage2.Controls.Add(Me.txtPickBatch)
        Me.TabPage2.Controls.Add(Me.txtPickSerialNo)
        Me.TabPage2.Controls.Add(Me.txtPickParameter)
        Me.TabPage2.Controls.Add(Me.txtPickSalesMan)
        Me.TabPage2.Controls.Add(Me.txtConsolidateItem)
        Me.TabPage2.Controls.Add(Me.txtPickBarcode)
        Me.TabPage2.Location = New System.Drawing.Point(4, 25)
        Me.TabPage2.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.TabPage2.Size = New System.Drawing.Size(1057, 680)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Body"
        '
        'txtDefaultQty
        '
        Me.txtDefaultQty.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtDefaultQty.Location = New System.Drawing.Point(351, 242)
        Me.txtDefaultQty.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Me.txtDefaultQty.Name = "txtDefaultQty"
        Me.txtDefaultQty.Size = New System.Drawing.Size(57, 32)
        Me.txtDefaultQty.TabIndex = 23
        Me.txtDefaultQty.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtDefaultQty.TextControl = "0"
        Me.txtDefaultQty.TextDecimalLen = 2
        Me.txtDefaultQty.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtDefaultQty.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtDefaultQty.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtDefaultQty.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtDefaultQty.TextLoadType = CybeVia.TextLoadType.NumbericOnly
        Me.txtDefaultQty.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtDefaultQty.TextMaxLength = 0
        Me.txtDefaultQty.TextPasswordChar = Nothing
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.Location = New System.Drawing.Point(27, 246)
        Me.Label12.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(201, 20)
        Me.Label12.TabIndex = 15326
        Me.Label12.Text = "Default Quantity for Items"
        '
        'cmdSetGrid
        '
        Me.cmdSetGrid.BackColor = System.Drawing.SystemColors.Control
        Me.cmdSetGrid.Location = New System.Drawing.Point(31, 355)
        Me.cmdSetGrid.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.cmdSetGrid.Name = "cmdSetGrid"
        Me.cmdSetGrid.Size = New System.Drawing.Size(400, 28)
        Me.cmdSetGrid.TabIndex = 15325
        Me.cmdSetGrid.Text = "Set Grid Col. Width and Position"
        Me.cmdSetGrid.UseVisualStyleBackColor = False
        '
        'Button5
        '
        Me.Button5.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button5.Location = New System.Drawing.Point(8, 641)
        Me.Button5.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(124, 28)
        Me.Button5.TabIndex = 15324
        Me.Button5.Text = "<< = Back"
        Me.Button5.UseVisualStyleBackColor = True
        '
        'Button1
        '
        Me.Button1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button1.Location = New System.Drawing.Point(909, 642)
        Me.Button1.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(124, 28)
        Me.Button1.TabIndex = 30
        Me.Button1.Text = "Next =>>"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label25.Location = New System.Drawing.Point(620, 92)
        Me.Label25.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(76, 20)
        Me.Label25.TabIndex = 15322
        Me.Label25.Text = "Priority 2"
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label24.Location = New System.Drawing.Point(620, 129)
        Me.Label24.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(76, 20)
        Me.Label24.TabIndex = 15321
        Me.Label24.Text = "Priority 3"
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label23.Location = New System.Drawing.Point(620, 166)
        Me.Label23.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(76, 20)
        Me.Label23.TabIndex = 15320
        Me.Label23.Text = "Priority 4"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.Location = New System.Drawing.Point(620, 203)
        Me.Label14.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(76, 20)
        Me.Label14.TabIndex = 15319
        Me.Label14.Text = "Priority 5"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(620, 55)
        Me.Label11.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(76, 20)
        Me.Label11.TabIndex = 15316
        Me.Label11.Text = "Priority 1"
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label22.Location = New System.Drawing.Point(27, 18)
        Me.Label22.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(260, 20)
        Me.Label22.TabIndex = 15300
        Me.Label22.Text = "Pick Item Names from Bar Codes"
        '
        'lblBatchNo
        '
        Me.lblBatchNo.AutoSize = True
        Me.lblBatchNo.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBatchNo.Location = New System.Drawing.Point(27, 55)
        Me.lblBatchNo.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblBatchNo.Name = "lblBatchNo"
        Me.lblBatchNo.Size = New System.Drawing.Size(253, 20)
        Me.lblBatchNo.TabIndex = 15299
        Me.lblBatchNo.Text = "Pick Batch Nos. from Bar Codes"
        '
        'lblSerialNo
        '
        Me.lblSerialNo.AutoSize = True
        Me.lblSerialNo.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSerialNo.Location = New System.Drawing.Point(27, 92)
        Me.lblSerialNo.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblSerialNo.Name = "lblSerialNo"
        Me.lblSerialNo.Size = New System.Drawing.Size(252, 20)
        Me.lblSerialNo.TabIndex = 15298
        Me.lblSerialNo.Text = "Pick Serial Nos. from Bar Codes"
        '
        'lblParameter
        '
        Me.lblParameter.AutoSize = True
        Me.lblParameter.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblParameter.Location = New System.Drawing.Point(27, 129)
        Me.lblParameter.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblParameter.Name = "lblParameter"
        Me.lblParameter.Size = New System.Drawing.Size(289, 20)
        Me.lblParameter.TabIndex = 15297
        Me.lblParameter.Text = "Pick Parameter/BCN from Bar Codes"
        '
        'lblSalesman
        '
        Me.lblSalesman.AutoSize = True
        Me.lblSalesman.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSalesman.Location = New System.Drawing.Point(27, 166)
        Me.lblSalesman.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblSalesman.Name = "lblSalesman"
        Me.lblSalesman.Size = New System.Drawing.Size(244, 20)
        Me.lblSalesman.TabIndex = 15296
        Me.lblSalesman.Text = "Pick Salesman from Bar Codes"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label17.Location = New System.Drawing.Point(27, 203)
        Me.Label17.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(239, 20)
        Me.Label17.TabIndex = 15295
        Me.Label17.Text = "Consolidate Items while saving"
        '
        'txtPriority1
        '
        Me.txtPriority1.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPriority1.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.txtPriority1.Location = New System.Drawing.Point(732, 50)
        Me.txtPriority1.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.txtPriority1.Name = "txtPriority1"
        Me.txtPriority1.Size = New System.Drawing.Size(183, 28)
        Me.txtPriority1.TabIndex = 25
        Me.txtPriority1.TextControl = ""
        Me.txtPriority1.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.txtPriority1.TextListHeight = 114
        '
        'txtPriority2
        '
        Me.txtPriority2.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPriority2.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.txtPriority2.Location = New System.Drawing.Point(732, 84)
        Me.txtPriority2.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.txtPriority2.Name = "txtPriority2"
        Me.txtPriority2.Size = New System.Drawing.Size(184, 28)
        Me.txtPriority2.TabIndex = 26
        Me.txtPriority2.TextControl = ""
        Me.txtPriority2.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.txtPriority2.TextListHeight = 114
        '
        'txtPriority3
        '
        Me.txtPriority3.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPriority3.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.txtPriority3.Location = New System.Drawing.Point(732, 119)
        Me.txtPriority3.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.txtPriority3.Name = "txtPriority3"
        Me.txtPriority3.Size = New System.Drawing.Size(184, 28)
        Me.txtPriority3.TabIndex = 27
        Me.txtPriority3.TextControl = ""
        Me.txtPriority3.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.txtPriority3.TextListHeight = 114
        '
        'txtPriority4
        '
        Me.txtPriority4.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPriority4.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.txtPriority4.Location = New System.Drawing.Point(732, 156)
        Me.txtPriority4.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.txtPriority4.Name = "txtPriority4"
        Me.txtPriority4.Size = New System.Drawing.Size(184, 28)
        Me.txtPriority4.TabIndex = 28
        Me.txtPriority4.TextControl = ""
        Me.txtPriority4.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.txtPriority4.TextListHeight = 114
        '
        'txtPriority5
        '
        Me.txtPriority5.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPriority5.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.txtPriority5.Location = New System.Drawing.Point(733, 194)
        Me.txtPriority5.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.txtPriority5.Name = "txtPriority5"
        Me.txtPriority5.Size = New System.Drawing.Size(184, 28)
        Me.txtPriority5.TabIndex = 29
        Me.txtPriority5.TextControl = ""
        Me.txtPriority5.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.txtPriority5.TextListHeight = 114
        '
        'KpGroup1
        '
        Me.KpGroup1.Location = New System.Drawing.Point(608, 18)
        Me.KpGroup1.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Me.KpGroup1.Name = "KpGroup1"
        Me.KpGroup1.Size = New System.Drawing.Size(324, 224)
        Me.KpGroup1.TabIndex = 15315
        Me.KpGroup1.TextControl = "Set Barcode Scanning Priorities On Item Field"
        '
        'txtPickBatch
        '
        Me.txtPickBatch.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtPickBatch.Location = New System.Drawing.Point(351, 55)
        Me.txtPickBatch.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Me.txtPickBatch.Name = "txtPickBatch"
        Me.txtPickBatch.Size = New System.Drawing.Size(31, 32)
        Me.txtPickBatch.TabIndex = 18
        Me.txtPickBatch.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtPickBatch.TextControl = "N"
        Me.txtPickBatch.TextDecimalLen = 2
        Me.txtPickBatch.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtPickBatch.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtPickBatch.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtPickBatch.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtPickBatch.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtPickBatch.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtPickBatch.TextMaxLength = 0
        Me.txtPickBatch.TextPasswordChar = Nothing
        '
        'txtPickSerialNo
        '
        Me.txtPickSerialNo.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtPickSerialNo.Location = New System.Drawing.Point(351, 92)
        Me.txtPickSerialNo.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Me.txtPickSerialNo.Name = "txtPickSerialNo"
        Me.txtPickSerialNo.Size = New System.Drawing.Size(31, 32)
        Me.txtPickSerialNo.TabIndex = 19
        Me.txtPickSerialNo.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtPickSerialNo.TextControl = "N"
        Me.txtPickSerialNo.TextDecimalLen = 2
        Me.txtPickSerialNo.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtPickSerialNo.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtPickSerialNo.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtPickSerialNo.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtPickSerialNo.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtPickSerialNo.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtPickSerialNo.TextMaxLength = 0
        Me.txtPickSerialNo.TextPasswordChar = Nothing
        '
        'txtPickParameter
        '
        Me.txtPickParameter.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtPickParameter.Location = New System.Drawing.Point(351, 129)
        Me.txtPickParameter.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Me.txtPickParameter.Name = "txtPickParameter"
        Me.txtPickParameter.Size = New System.Drawing.Size(31, 32)
        Me.txtPickParameter.TabIndex = 20
        Me.txtPickParameter.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtPickParameter.TextControl = "N"
        Me.txtPickParameter.TextDecimalLen = 2
        Me.txtPickParameter.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtPickParameter.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtPickParameter.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtPickParameter.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtPickParameter.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtPickParameter.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtPickParameter.TextMaxLength = 0
        Me.txtPickParameter.TextPasswordChar = Nothing
        '
        'txtPickSalesMan
        '
        Me.txtPickSalesMan.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtPickSalesMan.Location = New System.Drawing.Point(351, 166)
        Me.txtPickSalesMan.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Me.txtPickSalesMan.Name = "txtPickSalesMan"
        Me.txtPickSalesMan.Size = New System.Drawing.Size(31, 32)
        Me.txtPickSalesMan.TabIndex = 21
        Me.txtPickSalesMan.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtPickSalesMan.TextControl = "N"
        Me.txtPickSalesMan.TextDecimalLen = 2
        Me.txtPickSalesMan.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtPickSalesMan.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtPickSalesMan.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtPickSalesMan.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtPickSalesMan.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtPickSalesMan.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtPickSalesMan.TextMaxLength = 0
        Me.txtPickSalesMan.TextPasswordChar = Nothing
        '
        'txtConsolidateItem
        '
        Me.txtConsolidateItem.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtConsolidateItem.Location = New System.Drawing.Point(351, 203)
        Me.txtConsolidateItem.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Me.txtConsolidateItem.Name = "txtConsolidateItem"
        Me.txtConsolidateItem.Size = New System.Drawing.Size(31, 32)
        Me.txtConsolidateItem.TabIndex = 22
        Me.txtConsolidateItem.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtConsolidateItem.TextControl = "N"
        Me.txtConsolidateItem.TextDecimalLen = 2
        Me.txtConsolidateItem.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtConsolidateItem.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtConsolidateItem.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtConsolidateItem.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtConsolidateItem.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtConsolidateItem.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtConsolidateItem.TextMaxLength = 0
        Me.txtConsolidateItem.TextPasswordChar = Nothing
        '
        'txtPickBarcode
        '
        Me.txtPickBarcode.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtPickBarcode.Location = New System.Drawing.Point(351, 18)
        Me.txtPickBarcode.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Me.txtPickBarcode.Name = "txtPickBarcode"
        Me.txtPickBarcode.Size = New System.Drawing.Size(31, 32)
        Me.txtPickBarcode.TabIndex = 17
        Me.txtPickBarcode.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtPickBarcode.TextControl = "N"
        Me.txtPickBarcode.TextDecimalLen = 2
        Me.txtPickBarcode.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtPickBarcode.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtPickBarcode.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtPickBarcode.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtPickBarcode.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtPickBarcode.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtPickBarcode.TextMaxLength = 0
        Me.txtPickBarcode.TextPasswordChar = Nothing
        '
        'TabPage3
        '
        Me.TabPage3.BackColor = System.Drawing.Color.Silver
        Me.TabPage3.Controls.Add(Me.txtDisableBillSundry)
        Me.TabPage3.Controls.Add(Me.Label16)
        Me.TabPage3.Controls.Add(Me.Label13)
        Me.TabPage3.Controls.Add(Me.Button4)
        Me.TabPage3.Controls.Add(Me.Button3)
        Me.TabPage3.Controls.Add(Me.txtAutoInsertBS)
        Me.TabPage3.Controls.Add(Me.txtDefault2)
        Me.TabPage3.Controls.Add(Me.txtDefault)
        Me.TabPage3.Controls.Add(Me.txtBSundry)
        Me.TabPage3.Controls.Add(Me.KpGridW1)
        Me.TabPage3.Location = New System.Drawing.Point(4, 25)
        Me.TabPage3.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Size = New System.Drawing.Size(1057, 680)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "Bill Sundry"
        '
        'txtDisableBillSundry
        '
        Me.txtDisableBillSundry.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtDisableBillSundry.Location = New System.Drawing.Point(335, 10)
        Me.txtDisableBillSundry.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Me.txtDisableBillSundry.Name = "txtDisableBillSundry"
        Me.txtDisableBillSundry.Size = New System.Drawing.Size(31, 27)
        Me.txtDisableBillSundry.TabIndex = 31
        Me.txtDisableBillSundry.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtDisableBillSundry.TextControl = "N"
        Me.txtDisableBillSundry.TextDecimalLen = 2
        Me.txtDisableBillSundry.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtDisableBillSundry.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtDisableBillSundry.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtDisableBillSundry.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtDisableBillSundry.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtDisableBillSundry.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtDisableBillSundry.TextMaxLength = 0
        Me.txtDisableBillSundry.TextPasswordChar = Nothing
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.Location = New System.Drawing.Point(27, 14)
        Me.Label16.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(152, 20)
        Me.Label16.TabIndex = 15300
        Me.Label16.Text = "Disable Bill Sundry"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.Location = New System.Drawing.Point(27, 46)
        Me.Label13.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(222, 20)
        Me.Label13.TabIndex = 15298
        Me.Label13.Text = "Auto Insert Tax Bill Sundries"
        '
        'Button4
        '
        Me.Button4.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button4.Location = New System.Drawing.Point(27, 639)
        Me.Button4.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(124, 28)
        Me.Button4.TabIndex = 29
        Me.Button4.Text = "<< = Back"
        Me.Button4.UseVisualStyleBackColor = True
        '
        'Button3
        '
        Me.Button3.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button3.Location = New System.Drawing.Point(909, 639)
        Me.Button3.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(124, 28)
        Me.Button3.TabIndex = 34
        Me.Button3.Text = "Next =>>"
        Me.Button3.UseVisualStyleBackColor = True
        '
        'txtAutoInsertBS
        '
        Me.txtAutoInsertBS.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtAutoInsertBS.Location = New System.Drawing.Point(335, 42)
        Me.txtAutoInsertBS.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Me.txtAutoInsertBS.Name = "txtAutoInsertBS"
        Me.txtAutoInsertBS.Size = New System.Drawing.Size(31, 32)
        Me.txtAutoInsertBS.TabIndex = 32
        Me.txtAutoInsertBS.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtAutoInsertBS.TextControl = "N"
        Me.txtAutoInsertBS.TextDecimalLen = 2
        Me.txtAutoInsertBS.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtAutoInsertBS.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtAutoInsertBS.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtAutoInsertBS.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtAutoInsertBS.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtAutoInsertBS.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtAutoInsertBS.TextMaxLength = 0
        Me.txtAutoInsertBS.TextPasswordChar = Nothing
        '
        'txtDefault2
        '
        Me.txtDefault2.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDefault2.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.txtDefault2.Location = New System.Drawing.Point(432, 139)
        Me.txtDefault2.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.txtDefault2.Name = "txtDefault2"
        Me.txtDefault2.Size = New System.Drawing.Size(279, 28)
        Me.txtDefault2.TabIndex = 33
        Me.txtDefault2.TextControl = ""
        Me.txtDefault2.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.txtDefault2.TextListHeight = 114
        Me.txtDefault2.Visible = False
        '
        'txtDefault
        '
        Me.txtDefault.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDefault.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.txtDefault.Location = New System.Drawing.Point(432, 175)
        Me.txtDefault.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.txtDefault.Name = "txtDefault"
        Me.txtDefault.Size = New System.Drawing.Size(279, 33)
        Me.txtDefault.TabIndex = 33
        Me.txtDefault.TextControl = ""
        Me.txtDefault.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.txtDefault.TextListHeight = 114
        Me.txtDefault.Visible = False
        '
        'txtBSundry
        '
        Me.txtBSundry.BlockMasterType_CodeAllocate = CType(0, Long)
        Me.txtBSundry.ListBinMC_CodeAllocate = CType(201, Long)
        Me.txtBSundry.ListLoadType = CybeVia.ListLoadType.BSundry
        Me.txtBSundry.ListParameterGrpCode_CodeAllocate = CType(-1, Long)
        Me.txtBSundry.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.txtBSundry.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.txtBSundry.Location = New System.Drawing.Point(432, 102)
        Me.txtBSundry.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Me.txtBSundry.Name = "txtBSundry"
        Me.txtBSundry.Size = New System.Drawing.Size(279, 30)
        Me.txtBSundry.TabIndex = 33
        Me.txtBSundry.TextControl = ""
        Me.txtBSundry.TextGridListName = ""
        Me.txtBSundry.TextListBefore = ""
        Me.txtBSundry.TextListHeight = 114
        Me.txtBSundry.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtBSundry.TextListValid = CybeVia.TextListValid.ValidTrue
        Me.txtBSundry.Visible = False
        '
        'KpGridW1
        '
        Me.KpGridW1.BackColor = System.Drawing.Color.Transparent
        Me.KpGridW1.Location = New System.Drawing.Point(27, 74)
        Me.KpGridW1.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Me.KpGridW1.Name = "KpGridW1"
        Me.KpGridW1.Size = New System.Drawing.Size(927, 341)
        Me.KpGridW1.TabIndex = 33
        '
        'cmdSave
        '
        Me.cmdSave.Location = New System.Drawing.Point(848, 748)
        Me.cmdSave.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(100, 28)
        Me.cmdSave.TabIndex = 35
        Me.cmdSave.Text = "Save"
        Me.cmdSave.UseVisualStyleBackColor = True
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(971, 748)
        Me.Button2.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(100, 28)
        Me.Button2.TabIndex = 36
        Me.Button2.Text = "Quit"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'KpBackScreen1
        '
        Me.KpBackScreen1.BackColor = System.Drawing.Color.Silver
        Me.KpBackScreen1.Location = New System.Drawing.Point(1, 0)
        Me.KpBackScreen1.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Me.KpBackScreen1.Name = "KpBackScreen1"
        Me.KpBackScreen1.Size = New System.Drawing.Size(1707, 810)
        Me.KpBackScreen1.TabIndex = 15256
        Me.KpBackScreen1.TabStop = False
        '
        'TxtQtyFldType
        '
        Me.TxtQtyFldType.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtQtyFldType.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.TxtQtyFldType.Location = New System.Drawing.Point(351, 275)
        Me.TxtQtyFldType.Margin = New System.Windows.Forms.Padding(4)
        Me.TxtQtyFldType.Name = "TxtQtyFldType"
        Me.TxtQtyFldType.Size = New System.Drawing.Size(173, 27)
        Me.TxtQtyFldType.TabIndex = 24
        Me.TxtQtyFldType.TextControl = ""
        Me.TxtQtyFldType.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.TxtQtyFldType.TextListHeight = 114
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label21.Location = New System.Drawing.Point(26, 279)
        Me.Label21.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(71, 20)
        Me.Label21.TabIndex = 15328
        Me.Label21.Text = "Quantity"
        '
        'frmConfigAdvancePOS
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1708, 809)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.KpBackScreen1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.KeyPreview = True
        Me.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Name = "frmConfigAdvancePOS"
        Me.ShowInTaskbar = False
        Me.Text = "frmConfigAdvancePOS"
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage2.PerformLayout()
        Me.TabPage3.ResumeLayout(False)
        Me.TabPage3.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
End Class
