Partial Class frmVchPackingList
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lblVchno = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.cmdSave = New System.Windows.Forms.Button()
        Me.cmdQuit = New System.Windows.Forms.Button()
        Me.lblCancel = New System.Windows.Forms.Label()
        Me.lblAllQty = New System.Windows.Forms.Label()
        Me.lblQty = New System.Windows.Forms.Label()
        Me.lblStk = New System.Windows.Forms.Label()
        Me.RefListParaAdjust = New System.Windows.Forms.ListBox()
        Me.txtParaAdjust = New System.Windows.Forms.TextBox()
        Me.cmdDropDown = New System.Windows.Forms.Button()
        Me.RefList = New System.Windows.Forms.ListBox()
        Me.txtRefList = New System.Windows.Forms.TextBox()
        Me.cmdPaste = New System.Windows.Forms.Button()
        Me.lblType2 = New System.Windows.Forms.Label()
        Me.lblType = New System.Windows.Forms.Label()
        Me.lblMC = New System.Windows.Forms.Label()
        Me.lblParty = New System.Windows.Forms.Label()
        Me.lblCurBalance = New System.Windows.Forms.Label()
        Me.lblPackQty = New System.Windows.Forms.Label()
        Me.lblValue = New System.Windows.Forms.Label()
        Me.txtMode = New KPListBox()
        Me.txtMatCent = New KPListBox()
        Me.ListPackMaterial = New KPListBox()
        Me.txtParty = New KPListBoxText()
        Me.txtType2 = New KPListDefault()
        Me.txtDateNepali = New KPDate()
        Me.txtItemBarcode = New KPTextBarcode()
        Me.txtVchNo = New KPTextBox()
        Me.txtNarration1 = New KPTextBox()
        Me.txtNarration2 = New KPTextBox()
        Me.txtDescription = New KPTextBox()
        Me.txtParaOpen = New KPTextBox()
        Me.txtParaPredifine = New KPListBox()
        Me.txtNumber = New KPTextBox()
        Me.ListMasters = New KPListBoxText()
        Me.KpGridW1 = New KPGridW()
        Me.KpBackScreen1 = New KPBackScreen()
        Me.lblGWeight = New System.Windows.Forms.Label()
        Me.txtJobProcess = New KPListBox()
        Me.lblJobProcess = New System.Windows.Forms.Label()
        Me.txtMatCent2 = New KPListBox()
        Me.SuspendLayout()
        '
        'lblVchno
        '
        Me.lblVchno.AutoSize = True
        Me.lblVchno.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblVchno.Location = New System.Drawing.Point(159, 39)
        Me.lblVchno.Name = "lblVchno"
        Me.lblVchno.Size = New System.Drawing.Size(55, 16)
        Me.lblVchno.TabIndex = 15404
        Me.lblVchno.Text = "Vch No."
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(9, 39)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(37, 16)
        Me.Label2.TabIndex = 15403
        Me.Label2.Text = "Date"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(11, 117)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(73, 16)
        Me.Label4.TabIndex = 15420
        Me.Label4.Text = "Narration 1"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(11, 150)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(73, 16)
        Me.Label7.TabIndex = 15419
        Me.Label7.Text = "Narration 2"
        '
        'cmdSave
        '
        Me.cmdSave.Location = New System.Drawing.Point(801, 577)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(93, 23)
        Me.cmdSave.TabIndex = 9
        Me.cmdSave.Text = "Save"
        Me.cmdSave.UseVisualStyleBackColor = True
        '
        'cmdQuit
        '
        Me.cmdQuit.Location = New System.Drawing.Point(900, 577)
        Me.cmdQuit.Name = "cmdQuit"
        Me.cmdQuit.Size = New System.Drawing.Size(94, 25)
        Me.cmdQuit.TabIndex = 10
        Me.cmdQuit.Text = "Quit"
        Me.cmdQuit.UseVisualStyleBackColor = True
        '
        'lblCancel
        '
        Me.lblCancel.AutoSize = True
        Me.lblCancel.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.lblCancel.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCancel.ForeColor = System.Drawing.Color.Red
        Me.lblCancel.Location = New System.Drawing.Point(468, 285)
        Me.lblCancel.Name = "lblCancel"
        Me.lblCancel.Size = New System.Drawing.Size(164, 29)
        Me.lblCancel.TabIndex = 15442
        Me.lblCancel.Text = "CANCELLED"
        Me.lblCancel.Visible = False
        '
        'lblAllQty
        '
        Me.lblAllQty.AutoSize = True
        Me.lblAllQty.BackColor = System.Drawing.Color.Transparent
        Me.lblAllQty.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAllQty.Location = New System.Drawing.Point(558, 553)
        Me.lblAllQty.Name = "lblAllQty"
        Me.lblAllQty.Size = New System.Drawing.Size(32, 13)
        Me.lblAllQty.TabIndex = 15443
        Me.lblAllQty.Text = "0.00"
        Me.lblAllQty.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.lblAllQty.Visible = False
        '
        'lblQty
        '
        Me.lblQty.BackColor = System.Drawing.Color.Transparent
        Me.lblQty.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblQty.Location = New System.Drawing.Point(489, 553)
        Me.lblQty.Name = "lblQty"
        Me.lblQty.Size = New System.Drawing.Size(32, 13)
        Me.lblQty.TabIndex = 15444
        Me.lblQty.Text = "0.00"
        Me.lblQty.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblStk
        '
        Me.lblStk.AutoSize = True
        Me.lblStk.BackColor = System.Drawing.Color.Transparent
        Me.lblStk.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblStk.ForeColor = System.Drawing.Color.Magenta
        Me.lblStk.Location = New System.Drawing.Point(15, 553)
        Me.lblStk.Name = "lblStk"
        Me.lblStk.Size = New System.Drawing.Size(138, 16)
        Me.lblStk.TabIndex = 15445
        Me.lblStk.Text = "(Cur. Balance. 0.00 Cr)"
        Me.lblStk.Visible = False
        '
        'RefListParaAdjust
        '
        Me.RefListParaAdjust.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RefListParaAdjust.FormattingEnabled = True
        Me.RefListParaAdjust.ItemHeight = 16
        Me.RefListParaAdjust.Location = New System.Drawing.Point(240, 351)
        Me.RefListParaAdjust.Name = "RefListParaAdjust"
        Me.RefListParaAdjust.Size = New System.Drawing.Size(100, 84)
        Me.RefListParaAdjust.TabIndex = 15450
        Me.RefListParaAdjust.Visible = False
        '
        'txtParaAdjust
        '
        Me.txtParaAdjust.BackColor = System.Drawing.Color.Silver
        Me.txtParaAdjust.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtParaAdjust.Location = New System.Drawing.Point(240, 333)
        Me.txtParaAdjust.Name = "txtParaAdjust"
        Me.txtParaAdjust.Size = New System.Drawing.Size(100, 21)
        Me.txtParaAdjust.TabIndex = 15451
        Me.txtParaAdjust.Visible = False
        '
        'cmdDropDown
        '
        Me.cmdDropDown.Location = New System.Drawing.Point(673, 579)
        Me.cmdDropDown.Name = "cmdDropDown"
        Me.cmdDropDown.Size = New System.Drawing.Size(122, 23)
        Me.cmdDropDown.TabIndex = 15511
        Me.cmdDropDown.Text = "Disable Dropdown"
        Me.cmdDropDown.UseVisualStyleBackColor = True
        Me.cmdDropDown.Visible = False
        '
        'RefList
        '
        Me.RefList.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RefList.FormattingEnabled = True
        Me.RefList.ItemHeight = 16
        Me.RefList.Location = New System.Drawing.Point(630, 236)
        Me.RefList.Name = "RefList"
        Me.RefList.Size = New System.Drawing.Size(145, 84)
        Me.RefList.TabIndex = 15513
        Me.RefList.Visible = False
        '
        'txtRefList
        '
        Me.txtRefList.BackColor = System.Drawing.Color.Silver
        Me.txtRefList.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtRefList.Location = New System.Drawing.Point(630, 215)
        Me.txtRefList.Name = "txtRefList"
        Me.txtRefList.Size = New System.Drawing.Size(145, 21)
        Me.txtRefList.TabIndex = 15514
        Me.txtRefList.Visible = False
        '
        'cmdPaste
        '
        Me.cmdPaste.Location = New System.Drawing.Point(549, 579)
        Me.cmdPaste.Name = "cmdPaste"
        Me.cmdPaste.Size = New System.Drawing.Size(118, 23)
        Me.cmdPaste.TabIndex = 15515
        Me.cmdPaste.Text = "Paste Scan Items"
        Me.cmdPaste.UseVisualStyleBackColor = True
        Me.cmdPaste.Visible = False
        '
        'lblType2
        '
        Me.lblType2.AutoSize = True
        Me.lblType2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblType2.Location = New System.Drawing.Point(872, 35)
        Me.lblType2.Name = "lblType2"
        Me.lblType2.Size = New System.Drawing.Size(40, 16)
        Me.lblType2.TabIndex = 15521
        Me.lblType2.Text = "Type"
        '
        'lblType
        '
        Me.lblType.AutoSize = True
        Me.lblType.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblType.Location = New System.Drawing.Point(652, 36)
        Me.lblType.Name = "lblType"
        Me.lblType.Size = New System.Drawing.Size(43, 16)
        Me.lblType.TabIndex = 15520
        Me.lblType.Text = "Mode"
        Me.lblType.Visible = False
        '
        'lblMC
        '
        Me.lblMC.AutoSize = True
        Me.lblMC.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMC.Location = New System.Drawing.Point(380, 39)
        Me.lblMC.Name = "lblMC"
        Me.lblMC.Size = New System.Drawing.Size(59, 16)
        Me.lblMC.TabIndex = 15519
        Me.lblMC.Text = "Location"
        '
        'lblParty
        '
        Me.lblParty.AutoSize = True
        Me.lblParty.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblParty.Location = New System.Drawing.Point(9, 65)
        Me.lblParty.Name = "lblParty"
        Me.lblParty.Size = New System.Drawing.Size(39, 16)
        Me.lblParty.TabIndex = 15524
        Me.lblParty.Text = "Party"
        '
        'lblCurBalance
        '
        Me.lblCurBalance.AutoSize = True
        Me.lblCurBalance.BackColor = System.Drawing.Color.Transparent
        Me.lblCurBalance.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCurBalance.ForeColor = System.Drawing.Color.Magenta
        Me.lblCurBalance.Location = New System.Drawing.Point(49, 91)
        Me.lblCurBalance.Name = "lblCurBalance"
        Me.lblCurBalance.Size = New System.Drawing.Size(138, 16)
        Me.lblCurBalance.TabIndex = 15523
        Me.lblCurBalance.Text = "(Cur. Balance. 0.00 Cr)"
        Me.lblCurBalance.Visible = False
        '
        'lblPackQty
        '
        Me.lblPackQty.BackColor = System.Drawing.Color.Transparent
        Me.lblPackQty.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPackQty.Location = New System.Drawing.Point(938, 553)
        Me.lblPackQty.Name = "lblPackQty"
        Me.lblPackQty.Size = New System.Drawing.Size(32, 13)
        Me.lblPackQty.TabIndex = 15526
        Me.lblPackQty.Text = "0.00"
        Me.lblPackQty.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblValue
        '
        Me.lblValue.BackColor = System.Drawing.Color.Transparent
        Me.lblValue.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblValue.Location = New System.Drawing.Point(1007, 553)
        Me.lblValue.Name = "lblValue"
        Me.lblValue.Size = New System.Drawing.Size(32, 13)
        Me.lblValue.TabIndex = 15525
        Me.lblValue.Text = "0.00"
        Me.lblValue.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.lblValue.Visible = False
        '
        'txtMode
        '
        Me.txtMode.BlockMasterType_CodeAllocate = 0
        Me.txtMode.ListBinMC_CodeAllocate = 201
        Me.txtMode.ListLoadType = ListLoadType.MC
        Me.txtMode.ListParameterGrpCode_CodeAllocate = -1
        Me.txtMode.ListTextCategoryType = TextCategoryType.Category1
        Me.txtMode.ListTextSeriesType = TextSeriesType.AllSeries
        Me.txtMode.Location = New System.Drawing.Point(701, 32)
        Me.txtMode.Name = "txtMode"
        Me.txtMode.Size = New System.Drawing.Size(165, 23)
        Me.txtMode.TabIndex = 3
        Me.txtMode.TextControl = ""
        Me.txtMode.TextGridListName = ""
        Me.txtMode.TextListBefore = ""
        Me.txtMode.TextListHeight = 114
        Me.txtMode.TextListLocked = TextListLocked.LockFalse
        Me.txtMode.TextListValid = TextListValid.ValidTrue
        Me.txtMode.Visible = False
        '
        'txtMatCent
        '
        Me.txtMatCent.BlockMasterType_CodeAllocate = 0
        Me.txtMatCent.ListBinMC_CodeAllocate = 201
        Me.txtMatCent.ListLoadType = ListLoadType.MC
        Me.txtMatCent.ListParameterGrpCode_CodeAllocate = -1
        Me.txtMatCent.ListTextCategoryType = TextCategoryType.Category1
        Me.txtMatCent.ListTextSeriesType = TextSeriesType.AllSeries
        Me.txtMatCent.Location = New System.Drawing.Point(445, 35)
        Me.txtMatCent.Name = "txtMatCent"
        Me.txtMatCent.Size = New System.Drawing.Size(201, 23)
        Me.txtMatCent.TabIndex = 2
        Me.txtMatCent.TextControl = ""
        Me.txtMatCent.TextGridListName = ""
        Me.txtMatCent.TextListBefore = ""
        Me.txtMatCent.TextListHeight = 114
        Me.txtMatCent.TextListLocked = TextListLocked.LockFalse
        Me.txtMatCent.TextListValid = TextListValid.ValidTrue
        '
        'ListPackMaterial
        '
        Me.ListPackMaterial.BlockMasterType_CodeAllocate = 0
        Me.ListPackMaterial.ListBinMC_CodeAllocate = 201
        Me.ListPackMaterial.ListLoadType = ListLoadType.ItemPacking
        Me.ListPackMaterial.ListParameterGrpCode_CodeAllocate = -1
        Me.ListPackMaterial.ListTextCategoryType = TextCategoryType.Category1
        Me.ListPackMaterial.ListTextSeriesType = TextSeriesType.AllSeries
        Me.ListPackMaterial.Location = New System.Drawing.Point(61, 201)
        Me.ListPackMaterial.Name = "ListPackMaterial"
        Me.ListPackMaterial.Size = New System.Drawing.Size(153, 23)
        Me.ListPackMaterial.TabIndex = 9
        Me.ListPackMaterial.TextControl = ""
        Me.ListPackMaterial.TextGridListName = ""
        Me.ListPackMaterial.TextListBefore = ""
        Me.ListPackMaterial.TextListHeight = 114
        Me.ListPackMaterial.TextListLocked = TextListLocked.LockFalse
        Me.ListPackMaterial.TextListValid = TextListValid.ValidTrue
        Me.ListPackMaterial.Visible = False
        '
        'txtParty
        '
        Me.txtParty.BlockMasterType_CodeAllocate = 0
        Me.txtParty.ListBinMC_CodeAllocate = 201
        Me.txtParty.ListLoadType = ListLoadType.AccountSalePurchase
        Me.txtParty.ListParameterGrpCode_CodeAllocate = -1
        Me.txtParty.ListSelect_MasterCode_Value = CType(0, Long)
        Me.txtParty.ListTextCategoryType = TextCategoryType.Category1
        Me.txtParty.ListTextSeriesType = TextSeriesType.AllSeries
        Me.txtParty.Location = New System.Drawing.Point(52, 64)
        Me.txtParty.Name = "txtParty"
        Me.txtParty.Size = New System.Drawing.Size(403, 24)
        Me.txtParty.TabIndex = 5
        Me.txtParty.TextControl = ""
        Me.txtParty.TextGridListName = ""
        Me.txtParty.TextListBefore = ""
        Me.txtParty.TextListLocked = TextListLocked.LockFalse
        Me.txtParty.TextListValid = TextListValid.ValidTrue
        '
        'txtType2
        '
        Me.txtType2.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtType2.ListLoadType = ListLoadType.AccCategory
        Me.txtType2.Location = New System.Drawing.Point(918, 32)
        Me.txtType2.Name = "txtType2"
        Me.txtType2.Size = New System.Drawing.Size(146, 24)
        Me.txtType2.TabIndex = 4
        Me.txtType2.TextControl = ""
        Me.txtType2.TextListDefLocke = KPListDefault.TextListDefLock.LockFalse
        Me.txtType2.TextListHeight = 114
        '
        'txtDateNepali
        '
        Me.txtDateNepali.KPDateLoadType = KPDateLoadType.DateText
        Me.txtDateNepali.Location = New System.Drawing.Point(52, 35)
        Me.txtDateNepali.Name = "txtDateNepali"
        Me.txtDateNepali.NepaliDateFY_Start = New Date(2076, 12, 1, 0, 0, 0, 0)
        Me.txtDateNepali.NepaliDateText = "18-12-2079"
        Me.txtDateNepali.NepaliDay = CType(19, Long)
        Me.txtDateNepali.NepaliMonth = CType(12, Long)
        Me.txtDateNepali.NepaliYear = CType(2076, Long)
        Me.txtDateNepali.RomanDateText = "01-04-2020"
        Me.txtDateNepali.RomanDay = CType(1, Long)
        Me.txtDateNepali.RomanMonth = CType(4, Long)
        Me.txtDateNepali.RomanYear = CType(2020, Long)
        Me.txtDateNepali.Size = New System.Drawing.Size(101, 23)
        Me.txtDateNepali.TabIndex = 0
        Me.txtDateNepali.TextAlign = KPDateAlign.TextAlignLeft
        Me.txtDateNepali.TextControl = "01-04-2020"
        Me.txtDateNepali.TextDateBefore = New Date(2020, 4, 1, 0, 0, 0, 0)
        Me.txtDateNepali.TextDateDemo = New Date(2023, 2, 17, 13, 43, 52, 128)
        Me.txtDateNepali.TextDateEnd = New Date(2099, 4, 1, 0, 0, 0, 0)
        Me.txtDateNepali.TextDateStart = New Date(1947, 8, 15, 0, 0, 0, 0)
        Me.txtDateNepali.TextDateStyle = KPDateStyle.Roman
        Me.txtDateNepali.TextLoadDateFormat = KPDateFormat.DateDDMMYYYY
        Me.txtDateNepali.TextLoadDateType = KPDateType.DateFinYear
        Me.txtDateNepali.TextLocked = KPDateLocked.LockFalse
        '
        'txtItemBarcode
        '
        Me.txtItemBarcode.Location = New System.Drawing.Point(240, 215)
        Me.txtItemBarcode.Name = "txtItemBarcode"
        Me.txtItemBarcode.Size = New System.Drawing.Size(146, 24)
        Me.txtItemBarcode.TabIndex = 15512
        Me.txtItemBarcode.Visible = False
        '
        'txtVchNo
        '
        Me.txtVchNo.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtVchNo.Location = New System.Drawing.Point(221, 36)
        Me.txtVchNo.Margin = New System.Windows.Forms.Padding(4)
        Me.txtVchNo.Name = "txtVchNo"
        Me.txtVchNo.Size = New System.Drawing.Size(152, 22)
        Me.txtVchNo.TabIndex = 1
        Me.txtVchNo.TextAlign = TextAlign.TextAlignLeft
        Me.txtVchNo.TextControl = ""
        Me.txtVchNo.TextDecimalLen = 2
        Me.txtVchNo.TextFromGrid = TextFromGrid.NormalText
        Me.txtVchNo.TextListLocked = TextListLocked.LockFalse
        Me.txtVchNo.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtVchNo.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtVchNo.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.txtVchNo.TextLoadType = TextLoadType.ProperCase
        Me.txtVchNo.TextLocked = TextLocked.LockFalse
        Me.txtVchNo.TextMaxLength = 25
        Me.txtVchNo.TextPasswordChar = Nothing
        '
        'txtNarration1
        '
        Me.txtNarration1.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtNarration1.Location = New System.Drawing.Point(104, 117)
        Me.txtNarration1.Margin = New System.Windows.Forms.Padding(4)
        Me.txtNarration1.Name = "txtNarration1"
        Me.txtNarration1.Size = New System.Drawing.Size(790, 25)
        Me.txtNarration1.TabIndex = 7
        Me.txtNarration1.TextAlign = TextAlign.TextAlignLeft
        Me.txtNarration1.TextControl = ""
        Me.txtNarration1.TextDecimalLen = 2
        Me.txtNarration1.TextFromGrid = TextFromGrid.NormalText
        Me.txtNarration1.TextListLocked = TextListLocked.LockFalse
        Me.txtNarration1.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtNarration1.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtNarration1.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.txtNarration1.TextLoadType = TextLoadType.ProperCase
        Me.txtNarration1.TextLocked = TextLocked.LockFalse
        Me.txtNarration1.TextMaxLength = 80
        Me.txtNarration1.TextPasswordChar = Nothing
        '
        'txtNarration2
        '
        Me.txtNarration2.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtNarration2.Location = New System.Drawing.Point(104, 141)
        Me.txtNarration2.Margin = New System.Windows.Forms.Padding(4)
        Me.txtNarration2.Name = "txtNarration2"
        Me.txtNarration2.Size = New System.Drawing.Size(790, 25)
        Me.txtNarration2.TabIndex = 8
        Me.txtNarration2.TextAlign = TextAlign.TextAlignLeft
        Me.txtNarration2.TextControl = ""
        Me.txtNarration2.TextDecimalLen = 2
        Me.txtNarration2.TextFromGrid = TextFromGrid.NormalText
        Me.txtNarration2.TextListLocked = TextListLocked.LockFalse
        Me.txtNarration2.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtNarration2.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtNarration2.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.txtNarration2.TextLoadType = TextLoadType.ProperCase
        Me.txtNarration2.TextLocked = TextLocked.LockFalse
        Me.txtNarration2.TextMaxLength = 80
        Me.txtNarration2.TextPasswordChar = Nothing
        '
        'txtDescription
        '
        Me.txtDescription.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtDescription.Location = New System.Drawing.Point(437, 317)
        Me.txtDescription.Name = "txtDescription"
        Me.txtDescription.Size = New System.Drawing.Size(153, 22)
        Me.txtDescription.TabIndex = 15448
        Me.txtDescription.TextAlign = TextAlign.TextAlignLeft
        Me.txtDescription.TextControl = ""
        Me.txtDescription.TextDecimalLen = 2
        Me.txtDescription.TextFromGrid = TextFromGrid.GridText
        Me.txtDescription.TextListLocked = TextListLocked.LockFalse
        Me.txtDescription.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtDescription.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtDescription.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.txtDescription.TextLoadType = TextLoadType.NormalCase
        Me.txtDescription.TextLocked = TextLocked.LockFalse
        Me.txtDescription.TextMaxLength = 20
        Me.txtDescription.TextPasswordChar = Nothing
        Me.txtDescription.Visible = False
        '
        'txtParaOpen
        '
        Me.txtParaOpen.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtParaOpen.Location = New System.Drawing.Point(240, 305)
        Me.txtParaOpen.Name = "txtParaOpen"
        Me.txtParaOpen.Size = New System.Drawing.Size(100, 22)
        Me.txtParaOpen.TabIndex = 15446
        Me.txtParaOpen.TextAlign = TextAlign.TextAlignLeft
        Me.txtParaOpen.TextControl = ""
        Me.txtParaOpen.TextDecimalLen = 2
        Me.txtParaOpen.TextFromGrid = TextFromGrid.GridText
        Me.txtParaOpen.TextListLocked = TextListLocked.LockFalse
        Me.txtParaOpen.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtParaOpen.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtParaOpen.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.txtParaOpen.TextLoadType = TextLoadType.ProperCase
        Me.txtParaOpen.TextLocked = TextLocked.LockFalse
        Me.txtParaOpen.TextMaxLength = 0
        Me.txtParaOpen.TextPasswordChar = Nothing
        Me.txtParaOpen.Visible = False
        '
        'txtParaPredifine
        '
        Me.txtParaPredifine.BlockMasterType_CodeAllocate = 0
        Me.txtParaPredifine.ListBinMC_CodeAllocate = 201
        Me.txtParaPredifine.ListLoadType = ListLoadType.AccCategory
        Me.txtParaPredifine.ListParameterGrpCode_CodeAllocate = -1
        Me.txtParaPredifine.ListTextCategoryType = TextCategoryType.Category1
        Me.txtParaPredifine.ListTextSeriesType = TextSeriesType.AllSeries
        Me.txtParaPredifine.Location = New System.Drawing.Point(240, 275)
        Me.txtParaPredifine.Name = "txtParaPredifine"
        Me.txtParaPredifine.Size = New System.Drawing.Size(100, 24)
        Me.txtParaPredifine.TabIndex = 15447
        Me.txtParaPredifine.TextControl = ""
        Me.txtParaPredifine.TextGridListName = ""
        Me.txtParaPredifine.TextListBefore = ""
        Me.txtParaPredifine.TextListHeight = 114
        Me.txtParaPredifine.TextListLocked = TextListLocked.LockFalse
        Me.txtParaPredifine.TextListValid = TextListValid.ValidTrue
        Me.txtParaPredifine.Visible = False
        '
        'txtNumber
        '
        Me.txtNumber.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtNumber.Location = New System.Drawing.Point(61, 236)
        Me.txtNumber.Name = "txtNumber"
        Me.txtNumber.Size = New System.Drawing.Size(153, 22)
        Me.txtNumber.TabIndex = 15428
        Me.txtNumber.TextAlign = TextAlign.TextAlignLeft
        Me.txtNumber.TextControl = ""
        Me.txtNumber.TextDecimalLen = 2
        Me.txtNumber.TextFromGrid = TextFromGrid.GridText
        Me.txtNumber.TextListLocked = TextListLocked.LockFalse
        Me.txtNumber.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtNumber.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtNumber.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.txtNumber.TextLoadType = TextLoadType.NumbericDeci
        Me.txtNumber.TextLocked = TextLocked.LockFalse
        Me.txtNumber.TextMaxLength = 0
        Me.txtNumber.TextPasswordChar = Nothing
        Me.txtNumber.Visible = False
        '
        'ListMasters
        '
        Me.ListMasters.BlockMasterType_CodeAllocate = 0
        Me.ListMasters.ListBinMC_CodeAllocate = 201
        Me.ListMasters.ListLoadType = ListLoadType.Item
        Me.ListMasters.ListParameterGrpCode_CodeAllocate = -1
        Me.ListMasters.ListSelect_MasterCode_Value = CType(0, Long)
        Me.ListMasters.ListTextCategoryType = TextCategoryType.Category1
        Me.ListMasters.ListTextSeriesType = TextSeriesType.AllSeries
        Me.ListMasters.Location = New System.Drawing.Point(240, 245)
        Me.ListMasters.Name = "ListMasters"
        Me.ListMasters.Size = New System.Drawing.Size(215, 24)
        Me.ListMasters.TabIndex = 15427
        Me.ListMasters.TextControl = ""
        Me.ListMasters.TextGridListName = ""
        Me.ListMasters.TextListBefore = ""
        Me.ListMasters.TextListLocked = TextListLocked.LockFalse
        Me.ListMasters.TextListValid = TextListValid.ValidTrue
        Me.ListMasters.Visible = False
        '
        'KpGridW1
        '
        Me.KpGridW1.BackColor = System.Drawing.Color.Transparent
        Me.KpGridW1.Location = New System.Drawing.Point(12, 174)
        Me.KpGridW1.Margin = New System.Windows.Forms.Padding(4)
        Me.KpGridW1.Name = "KpGridW1"
        Me.KpGridW1.Size = New System.Drawing.Size(1083, 375)
        Me.KpGridW1.TabIndex = 9
        '
        'KpBackScreen1
        '
        Me.KpBackScreen1.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(210, Byte), Integer))
        Me.KpBackScreen1.Location = New System.Drawing.Point(0, 0)
        Me.KpBackScreen1.Margin = New System.Windows.Forms.Padding(4)
        Me.KpBackScreen1.Name = "KpBackScreen1"
        Me.KpBackScreen1.Size = New System.Drawing.Size(1280, 658)
        Me.KpBackScreen1.TabIndex = 15354
        Me.KpBackScreen1.TabStop = False
        '
        'lblGWeight
        '
        Me.lblGWeight.BackColor = System.Drawing.Color.Transparent
        Me.lblGWeight.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblGWeight.Location = New System.Drawing.Point(1063, 553)
        Me.lblGWeight.Name = "lblGWeight"
        Me.lblGWeight.Size = New System.Drawing.Size(32, 13)
        Me.lblGWeight.TabIndex = 15527
        Me.lblGWeight.Text = "0.00"
        Me.lblGWeight.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.lblGWeight.Visible = False
        '
        'txtJobProcess
        '
        Me.txtJobProcess.BlockMasterType_CodeAllocate = 0
        Me.txtJobProcess.ListBinMC_CodeAllocate = 201
        Me.txtJobProcess.ListLoadType = ListLoadType.ProcessMaster
        Me.txtJobProcess.ListParameterGrpCode_CodeAllocate = -1
        Me.txtJobProcess.ListTextCategoryType = TextCategoryType.Category1
        Me.txtJobProcess.ListTextSeriesType = TextSeriesType.AllSeries
        Me.txtJobProcess.Location = New System.Drawing.Point(900, 91)
        Me.txtJobProcess.Name = "txtJobProcess"
        Me.txtJobProcess.Size = New System.Drawing.Size(180, 23)
        Me.txtJobProcess.TabIndex = 15554
        Me.txtJobProcess.TextControl = ""
        Me.txtJobProcess.TextGridListName = ""
        Me.txtJobProcess.TextListBefore = ""
        Me.txtJobProcess.TextListHeight = 114
        Me.txtJobProcess.TextListLocked = TextListLocked.LockFalse
        Me.txtJobProcess.TextListValid = TextListValid.ValidTrue
        Me.txtJobProcess.Visible = False
        '
        'lblJobProcess
        '
        Me.lblJobProcess.AutoSize = True
        Me.lblJobProcess.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblJobProcess.Location = New System.Drawing.Point(804, 95)
        Me.lblJobProcess.Name = "lblJobProcess"
        Me.lblJobProcess.Size = New System.Drawing.Size(87, 16)
        Me.lblJobProcess.TabIndex = 15553
        Me.lblJobProcess.Text = "Job Process "
        Me.lblJobProcess.Visible = False
        '
        'txtMatCent2
        '
        Me.txtMatCent2.BlockMasterType_CodeAllocate = 0
        Me.txtMatCent2.ListBinMC_CodeAllocate = 201
        Me.txtMatCent2.ListLoadType = ListLoadType.MC
        Me.txtMatCent2.ListParameterGrpCode_CodeAllocate = -1
        Me.txtMatCent2.ListTextCategoryType = TextCategoryType.Category1
        Me.txtMatCent2.ListTextSeriesType = TextSeriesType.AllSeries
        Me.txtMatCent2.Location = New System.Drawing.Point(899, 120)
        Me.txtMatCent2.Name = "txtMatCent2"
        Me.txtMatCent2.Size = New System.Drawing.Size(165, 23)
        Me.txtMatCent2.TabIndex = 15555
        Me.txtMatCent2.TextControl = ""
        Me.txtMatCent2.TextGridListName = ""
        Me.txtMatCent2.TextListBefore = ""
        Me.txtMatCent2.TextListHeight = 114
        Me.txtMatCent2.TextListLocked = TextListLocked.LockFalse
        Me.txtMatCent2.TextListValid = TextListValid.ValidTrue
        Me.txtMatCent2.Visible = False
        '
        'frmVchPackingList
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1158, 640)
        Me.Controls.Add(Me.txtMatCent2)
        Me.Controls.Add(Me.txtJobProcess)
        Me.Controls.Add(Me.lblJobProcess)
        Me.Controls.Add(Me.lblGWeight)
        Me.Controls.Add(Me.lblPackQty)
        Me.Controls.Add(Me.lblValue)
        Me.Controls.Add(Me.txtMode)
        Me.Controls.Add(Me.txtMatCent)
        Me.Controls.Add(Me.ListPackMaterial)
        Me.Controls.Add(Me.txtParty)
        Me.Controls.Add(Me.lblParty)
        Me.Controls.Add(Me.lblCurBalance)
        Me.Controls.Add(Me.lblType2)
        Me.Controls.Add(Me.txtType2)
        Me.Controls.Add(Me.lblType)
        Me.Controls.Add(Me.lblMC)
        Me.Controls.Add(Me.txtDateNepali)
        Me.Controls.Add(Me.cmdPaste)
        Me.Controls.Add(Me.RefList)
        Me.Controls.Add(Me.txtRefList)
        Me.Controls.Add(Me.txtItemBarcode)
        Me.Controls.Add(Me.cmdDropDown)
        Me.Controls.Add(Me.RefListParaAdjust)
        Me.Controls.Add(Me.txtParaAdjust)
        Me.Controls.Add(Me.txtVchNo)
        Me.Controls.Add(Me.txtNarration1)
        Me.Controls.Add(Me.txtNarration2)
        Me.Controls.Add(Me.txtDescription)
        Me.Controls.Add(Me.txtParaOpen)
        Me.Controls.Add(Me.txtParaPredifine)
        Me.Controls.Add(Me.lblStk)
        Me.Controls.Add(Me.lblQty)
        Me.Controls.Add(Me.lblAllQty)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.lblCancel)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.txtNumber)
        Me.Controls.Add(Me.lblVchno)
        Me.Controls.Add(Me.ListMasters)
        Me.Controls.Add(Me.KpGridW1)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.cmdQuit)
        Me.Controls.Add(Me.KpBackScreen1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.KeyPreview = True
        Me.Name = "frmVchPackingList"
        Me.ShowInTaskbar = False
        Me.Text = "frmPhysicalStkTaking"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
