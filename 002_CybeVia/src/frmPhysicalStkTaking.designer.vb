Partial Class frmPhysicalStkTaking
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPhysicalStkTaking))
        Me.lblVchno = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.lblType = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.lblLocation = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cmdDown = New System.Windows.Forms.Button()
        Me.cmdUp = New System.Windows.Forms.Button()
        Me.cmdSave = New System.Windows.Forms.Button()
        Me.cmdQuit = New System.Windows.Forms.Button()
        Me.lblCancel = New System.Windows.Forms.Label()
        Me.lblAllQty = New System.Windows.Forms.Label()
        Me.lblQty = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.lblStk = New System.Windows.Forms.Label()
        Me.cmdLoadItem = New System.Windows.Forms.Button()
        Me.RefListParaAdjust = New System.Windows.Forms.ListBox()
        Me.txtParaAdjust = New System.Windows.Forms.TextBox()
        Me.cmdDropDown = New System.Windows.Forms.Button()
        Me.RefList = New System.Windows.Forms.ListBox()
        Me.txtRefList = New System.Windows.Forms.TextBox()
        Me.cmdPaste = New System.Windows.Forms.Button()
        Me.txtItemBarcode = New KPTextBarcode()
        Me.txtVchNo = New KPTextBox()
        Me.txtMC = New KPListBox()
        Me.txtType2 = New KPListDefault()
        Me.txtNarration1 = New KPTextBox()
        Me.txtNarration2 = New KPTextBox()
        Me.txtEnablebookStkDiff = New KPTextBox()
        Me.txtDescription = New KPTextBox()
        Me.txtParaOpen = New KPTextBox()
        Me.txtShowUnit = New KPTextBox()
        Me.txtParaPredifine = New KPListBox()
        Me.txtNumber = New KPTextBox()
        Me.ListMasters = New KPListBoxText()
        Me.KpGridW1 = New KPGridW()
        Me.KpGroup1 = New KPGroup()
        Me.KpBackScreen1 = New KPBackScreen()
        Me.txtDateNepali = New KPDate()
        Me.SuspendLayout()
        '
        'lblVchno
        '
        Me.lblVchno.AutoSize = True
        Me.lblVchno.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblVchno.Location = New System.Drawing.Point(196, 56)
        Me.lblVchno.Name = "lblVchno"
        Me.lblVchno.Size = New System.Drawing.Size(55, 16)
        Me.lblVchno.TabIndex = 15404
        Me.lblVchno.Text = "Vch No."
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(32, 56)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(37, 16)
        Me.Label2.TabIndex = 15403
        Me.Label2.Text = "Date"
        '
        'lblType
        '
        Me.lblType.AutoSize = True
        Me.lblType.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblType.Location = New System.Drawing.Point(29, 92)
        Me.lblType.Name = "lblType"
        Me.lblType.Size = New System.Drawing.Size(81, 16)
        Me.lblType.TabIndex = 15416
        Me.lblType.Text = "Select Type"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(34, 125)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(73, 16)
        Me.Label4.TabIndex = 15420
        Me.Label4.Text = "Narration 1"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(34, 158)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(73, 16)
        Me.Label7.TabIndex = 15419
        Me.Label7.Text = "Narration 2"
        '
        'lblLocation
        '
        Me.lblLocation.AutoSize = True
        Me.lblLocation.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLocation.Location = New System.Drawing.Point(449, 56)
        Me.lblLocation.Name = "lblLocation"
        Me.lblLocation.Size = New System.Drawing.Size(59, 16)
        Me.lblLocation.TabIndex = 15422
        Me.lblLocation.Text = "Location"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(555, 140)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(191, 16)
        Me.Label1.TabIndex = 15424
        Me.Label1.Text = "Show Book Stock and Diffence"
        Me.Label1.Visible = False
        '
        'cmdDown
        '
        Me.cmdDown.Image = CType(resources.GetObject("cmdDown.Image"), System.Drawing.Image)
        Me.cmdDown.Location = New System.Drawing.Point(950, 75)
        Me.cmdDown.Name = "cmdDown"
        Me.cmdDown.Size = New System.Drawing.Size(44, 50)
        Me.cmdDown.TabIndex = 7
        Me.cmdDown.UseVisualStyleBackColor = True
        '
        'cmdUp
        '
        Me.cmdUp.Image = CType(resources.GetObject("cmdUp.Image"), System.Drawing.Image)
        Me.cmdUp.Location = New System.Drawing.Point(950, 75)
        Me.cmdUp.Name = "cmdUp"
        Me.cmdUp.Size = New System.Drawing.Size(44, 50)
        Me.cmdUp.TabIndex = 11
        Me.cmdUp.UseVisualStyleBackColor = True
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
        Me.lblQty.Visible = False
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(328, 92)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(255, 16)
        Me.Label3.TabIndex = 15426
        Me.Label3.Text = "Show Units along with item qty. in item grid"
        '
        'lblStk
        '
        Me.lblStk.AutoSize = True
        Me.lblStk.BackColor = System.Drawing.Color.Transparent
        Me.lblStk.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblStk.ForeColor = System.Drawing.Color.Magenta
        Me.lblStk.Location = New System.Drawing.Point(12, 553)
        Me.lblStk.Name = "lblStk"
        Me.lblStk.Size = New System.Drawing.Size(138, 16)
        Me.lblStk.TabIndex = 15445
        Me.lblStk.Text = "(Cur. Balance. 0.00 Cr)"
        Me.lblStk.Visible = False
        '
        'cmdLoadItem
        '
        Me.cmdLoadItem.Location = New System.Drawing.Point(938, 131)
        Me.cmdLoadItem.Name = "cmdLoadItem"
        Me.cmdLoadItem.Size = New System.Drawing.Size(80, 23)
        Me.cmdLoadItem.TabIndex = 15449
        Me.cmdLoadItem.Text = "Load Items"
        Me.cmdLoadItem.UseVisualStyleBackColor = True
        Me.cmdLoadItem.Visible = False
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
        Me.txtVchNo.location = New System.Drawing.Point(263, 53)
        Me.txtVchNo.Margin = New System.Windows.Forms.Padding(4)
        Me.txtVchNo.Name = "txtVchNo"
        Me.txtVchNo.Size = New System.Drawing.Size(179, 22)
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
        'txtMC
        '
        Me.txtMC.BlockMasterType_CodeAllocate = 0
        Me.txtMC.ListBinMC_CodeAllocate = 201
        Me.txtMC.ListLoadType = ListLoadType.MC
        Me.txtMC.ListParameterGrpCode_CodeAllocate = -1
        Me.txtMC.ListTextCategoryType = TextCategoryType.Category1
        Me.txtMC.ListTextSeriesType = TextSeriesType.AllSeries
        Me.txtMC.Location = New System.Drawing.Point(519, 53)
        Me.txtMC.Margin = New System.Windows.Forms.Padding(4)
        Me.txtMC.Name = "txtMC"
        Me.txtMC.Size = New System.Drawing.Size(227, 22)
        Me.txtMC.TabIndex = 2
        Me.txtMC.TextControl = ""
        Me.txtMC.TextGridListName = ""
        Me.txtMC.TextListBefore = ""
        Me.txtMC.TextListHeight = 114
        Me.txtMC.TextListLocked = TextListLocked.LockFalse
        Me.txtMC.TextListValid = TextListValid.ValidTrue
        '
        'txtType2
        '
        Me.txtType2.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtType2.ListLoadType = ListLoadType.AccCategory
        Me.txtType2.Location = New System.Drawing.Point(127, 88)
        Me.txtType2.Name = "txtType2"
        Me.txtType2.Size = New System.Drawing.Size(177, 22)
        Me.txtType2.TabIndex = 3
        Me.txtType2.Tag = ""
        Me.txtType2.TextControl = "Item"
        Me.txtType2.TextListDefLocke = KPListDefault.TextListDefLock.LockFalse
        Me.txtType2.TextListHeight = 114
        '
        'txtNarration1
        '
        Me.txtNarration1.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtNarration1.location = New System.Drawing.Point(127, 125)
        Me.txtNarration1.Margin = New System.Windows.Forms.Padding(4)
        Me.txtNarration1.Name = "txtNarration1"
        Me.txtNarration1.Size = New System.Drawing.Size(790, 25)
        Me.txtNarration1.TabIndex = 5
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
        Me.txtNarration2.location = New System.Drawing.Point(127, 149)
        Me.txtNarration2.Margin = New System.Windows.Forms.Padding(4)
        Me.txtNarration2.Name = "txtNarration2"
        Me.txtNarration2.Size = New System.Drawing.Size(790, 25)
        Me.txtNarration2.TabIndex = 6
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
        'txtEnablebookStkDiff
        '
        Me.txtEnablebookStkDiff.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtEnablebookStkDiff.location = New System.Drawing.Point(753, 140)
        Me.txtEnablebookStkDiff.Margin = New System.Windows.Forms.Padding(4)
        Me.txtEnablebookStkDiff.Name = "txtEnablebookStkDiff"
        Me.txtEnablebookStkDiff.Size = New System.Drawing.Size(22, 22)
        Me.txtEnablebookStkDiff.TabIndex = 3
        Me.txtEnablebookStkDiff.TextAlign = TextAlign.TextAlignLeft
        Me.txtEnablebookStkDiff.TextControl = "N"
        Me.txtEnablebookStkDiff.TextDecimalLen = 2
        Me.txtEnablebookStkDiff.TextFromGrid = TextFromGrid.NormalText
        Me.txtEnablebookStkDiff.TextListLocked = TextListLocked.LockFalse
        Me.txtEnablebookStkDiff.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtEnablebookStkDiff.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtEnablebookStkDiff.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.txtEnablebookStkDiff.TextLoadType = TextLoadType.YesNo
        Me.txtEnablebookStkDiff.TextLocked = TextLocked.LockFalse
        Me.txtEnablebookStkDiff.TextMaxLength = 0
        Me.txtEnablebookStkDiff.TextPasswordChar = Nothing
        Me.txtEnablebookStkDiff.Visible = False
        '
        'txtDescription
        '
        Me.txtDescription.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtDescription.location = New System.Drawing.Point(437, 317)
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
        Me.txtParaOpen.location = New System.Drawing.Point(240, 305)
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
        'txtShowUnit
        '
        Me.txtShowUnit.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtShowUnit.location = New System.Drawing.Point(599, 88)
        Me.txtShowUnit.Margin = New System.Windows.Forms.Padding(4)
        Me.txtShowUnit.Name = "txtShowUnit"
        Me.txtShowUnit.Size = New System.Drawing.Size(22, 22)
        Me.txtShowUnit.TabIndex = 4
        Me.txtShowUnit.TextAlign = TextAlign.TextAlignLeft
        Me.txtShowUnit.TextControl = "N"
        Me.txtShowUnit.TextDecimalLen = 2
        Me.txtShowUnit.TextFromGrid = TextFromGrid.NormalText
        Me.txtShowUnit.TextListLocked = TextListLocked.LockFalse
        Me.txtShowUnit.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtShowUnit.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtShowUnit.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.txtShowUnit.TextLoadType = TextLoadType.YesNo
        Me.txtShowUnit.TextLocked = TextLocked.LockFalse
        Me.txtShowUnit.TextMaxLength = 0
        Me.txtShowUnit.TextPasswordChar = Nothing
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
        Me.txtNumber.location = New System.Drawing.Point(473, 245)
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
        Me.ListMasters.ListSelect_MasterCode_Value = 0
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
        Me.KpGridW1.Location = New System.Drawing.Point(13, 190)
        Me.KpGridW1.Margin = New System.Windows.Forms.Padding(4)
        Me.KpGridW1.Name = "KpGridW1"
        Me.KpGridW1.Size = New System.Drawing.Size(974, 359)
        Me.KpGridW1.TabIndex = 8
        Me.KpGridW1.Visible = False
        '
        'KpGroup1
        '
        Me.KpGroup1.Location = New System.Drawing.Point(13, 31)
        Me.KpGroup1.Name = "KpGroup1"
        Me.KpGroup1.Size = New System.Drawing.Size(919, 152)
        Me.KpGroup1.TabIndex = 15427
        Me.KpGroup1.TextControl = ""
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
        'txtDateNepali
        '
        Me.txtDateNepali.KPDateLoadType = KPDateLoadType.DateText
        Me.txtDateNepali.Location = New System.Drawing.Point(89, 53)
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
        'frmPhysicalStkTaking
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1079, 640)
        Me.Controls.Add(Me.txtDateNepali)
        Me.Controls.Add(Me.cmdPaste)
        Me.Controls.Add(Me.RefList)
        Me.Controls.Add(Me.txtRefList)
        Me.Controls.Add(Me.txtItemBarcode)
        Me.Controls.Add(Me.cmdDropDown)
        Me.Controls.Add(Me.RefListParaAdjust)
        Me.Controls.Add(Me.txtParaAdjust)
        Me.Controls.Add(Me.cmdLoadItem)
        Me.Controls.Add(Me.txtVchNo)
        Me.Controls.Add(Me.txtMC)
        Me.Controls.Add(Me.txtType2)
        Me.Controls.Add(Me.txtNarration1)
        Me.Controls.Add(Me.txtNarration2)
        Me.Controls.Add(Me.txtEnablebookStkDiff)
        Me.Controls.Add(Me.txtDescription)
        Me.Controls.Add(Me.txtParaOpen)
        Me.Controls.Add(Me.txtShowUnit)
        Me.Controls.Add(Me.txtParaPredifine)
        Me.Controls.Add(Me.lblStk)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.lblQty)
        Me.Controls.Add(Me.lblAllQty)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.lblCancel)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.txtNumber)
        Me.Controls.Add(Me.lblVchno)
        Me.Controls.Add(Me.ListMasters)
        Me.Controls.Add(Me.lblType)
        Me.Controls.Add(Me.KpGridW1)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.lblLocation)
        Me.Controls.Add(Me.cmdQuit)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.cmdDown)
        Me.Controls.Add(Me.cmdUp)
        Me.Controls.Add(Me.KpGroup1)
        Me.Controls.Add(Me.KpBackScreen1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.KeyPreview = True
        Me.Name = "frmPhysicalStkTaking"
        Me.ShowInTaskbar = False
        Me.Text = "frmPhysicalStkTaking"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
