Partial Class frmFeatureOption
    Inherits System.Windows.Forms.Form

#Region "Windows Form Designer generated code"
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart2()
        'This method contains part of the component initialization
        '
        'txtEnableAddCess
        '
        Me.txtEnableAddCess.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtEnableAddCess.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.txtEnableAddCess.TextLoadType = TextLoadType.YesNo
        Me.txtEnableAddCess.TextLocked = TextLocked.LockFalse
        Me.txtEnableAddCess.TextMaxLength = 0
        Me.txtEnableAddCess.TextPasswordChar = Nothing
        '
        'txtEnableCess
        '
        Me.txtEnableCess.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtEnableCess.Location = New System.Drawing.Point(437, 39)
        Me.txtEnableCess.Margin = New System.Windows.Forms.Padding(4)
        Me.txtEnableCess.Name = "txtEnableCess"
        Me.txtEnableCess.Size = New System.Drawing.Size(23, 26)
        Me.txtEnableCess.TabIndex = 19
        Me.txtEnableCess.TextAlign = TextAlign.TextAlignLeft
        Me.txtEnableCess.TextControl = "N"
        Me.txtEnableCess.TextDecimalLen = 2
        Me.txtEnableCess.TextFromGrid = TextFromGrid.NormalText
        Me.txtEnableCess.TextListLocked = TextListLocked.LockFalse
        Me.txtEnableCess.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtEnableCess.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtEnableCess.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.txtEnableCess.TextLoadType = TextLoadType.YesNo
        Me.txtEnableCess.TextLocked = TextLocked.LockFalse
        Me.txtEnableCess.TextMaxLength = 0
        Me.txtEnableCess.TextPasswordChar = Nothing
        '
        'txtEnableGST
        '
        Me.txtEnableGST.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtEnableGST.Location = New System.Drawing.Point(437, 7)
        Me.txtEnableGST.Margin = New System.Windows.Forms.Padding(4)
        Me.txtEnableGST.Name = "txtEnableGST"
        Me.txtEnableGST.Size = New System.Drawing.Size(23, 26)
        Me.txtEnableGST.TabIndex = 17
        Me.txtEnableGST.TextAlign = TextAlign.TextAlignLeft
        Me.txtEnableGST.TextControl = "N"
        Me.txtEnableGST.TextDecimalLen = 2
        Me.txtEnableGST.TextFromGrid = TextFromGrid.NormalText
        Me.txtEnableGST.TextListLocked = TextListLocked.LockFalse
        Me.txtEnableGST.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtEnableGST.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtEnableGST.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.txtEnableGST.TextLoadType = TextLoadType.YesNo
        Me.txtEnableGST.TextLocked = TextLocked.LockFalse
        Me.txtEnableGST.TextMaxLength = 0
        Me.txtEnableGST.TextPasswordChar = Nothing
        '
        'txtEnableInvRemovalDate
        '
        Me.txtEnableInvRemovalDate.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtEnableInvRemovalDate.Location = New System.Drawing.Point(437, 140)
        Me.txtEnableInvRemovalDate.Margin = New System.Windows.Forms.Padding(4)
        Me.txtEnableInvRemovalDate.Name = "txtEnableInvRemovalDate"
        Me.txtEnableInvRemovalDate.Size = New System.Drawing.Size(23, 26)
        Me.txtEnableInvRemovalDate.TabIndex = 25
        Me.txtEnableInvRemovalDate.TextAlign = TextAlign.TextAlignLeft
        Me.txtEnableInvRemovalDate.TextControl = "N"
        Me.txtEnableInvRemovalDate.TextDecimalLen = 2
        Me.txtEnableInvRemovalDate.TextFromGrid = TextFromGrid.NormalText
        Me.txtEnableInvRemovalDate.TextListLocked = TextListLocked.LockFalse
        Me.txtEnableInvRemovalDate.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtEnableInvRemovalDate.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtEnableInvRemovalDate.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.txtEnableInvRemovalDate.TextLoadType = TextLoadType.YesNo
        Me.txtEnableInvRemovalDate.TextLocked = TextLocked.LockFalse
        Me.txtEnableInvRemovalDate.TextMaxLength = 0
        Me.txtEnableInvRemovalDate.TextPasswordChar = Nothing
        '
        'TabTDSTCS
        '
        Me.TabTDSTCS.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.TabTDSTCS.Controls.Add(Me.TabControl4)
        Me.TabTDSTCS.Controls.Add(Me.Label122)
        Me.TabTDSTCS.Controls.Add(Me.Label121)
        Me.TabTDSTCS.Controls.Add(Me.Label120)
        Me.TabTDSTCS.Controls.Add(Me.txtTDSCaption)
        Me.TabTDSTCS.Controls.Add(Me.txtEnableTCS)
        Me.TabTDSTCS.Controls.Add(Me.txtEnableTDS)
        Me.TabTDSTCS.Location = New System.Drawing.Point(4, 22)
        Me.TabTDSTCS.Name = "TabTDSTCS"
        Me.TabTDSTCS.Padding = New System.Windows.Forms.Padding(3)
        Me.TabTDSTCS.Size = New System.Drawing.Size(1084, 510)
        Me.TabTDSTCS.TabIndex = 1
        Me.TabTDSTCS.Text = "TDS/TCS"
        '
        'TabControl4
        '
        Me.TabControl4.Controls.Add(Me.TabPage5)
        Me.TabControl4.Controls.Add(Me.TabPage7)
        Me.TabControl4.Controls.Add(Me.TabPage8)
        Me.TabControl4.Location = New System.Drawing.Point(6, 37)
        Me.TabControl4.Name = "TabControl4"
        Me.TabControl4.SelectedIndex = 0
        Me.TabControl4.Size = New System.Drawing.Size(1074, 467)
        Me.TabControl4.TabIndex = 30
        Me.TabControl4.TabStop = False
        '
        'TabPage5
        '
        Me.TabPage5.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.TabPage5.Controls.Add(Me.Button15)
        Me.TabPage5.Controls.Add(Me.txtCompState)
        Me.TabPage5.Controls.Add(Me.txtCompPayeeCategory)
        Me.TabPage5.Controls.Add(Me.txtCompAltMobNo)
        Me.TabPage5.Controls.Add(Me.txtCompAltEmail)
        Me.TabPage5.Controls.Add(Me.txtCompAltTelNo)
        Me.TabPage5.Controls.Add(Me.txtCompAltSTDCode)
        Me.TabPage5.Controls.Add(Me.txtCompMobNo)
        Me.TabPage5.Controls.Add(Me.Button14)
        Me.TabPage5.Controls.Add(Me.txtCompEmail)
        Me.TabPage5.Controls.Add(Me.txtCompTelNo)
        Me.TabPage5.Controls.Add(Me.txtCompSTDCode)
        Me.TabPage5.Controls.Add(Me.txtCompPincode)
        Me.TabPage5.Controls.Add(Me.txtCompDistrict)
        Me.TabPage5.Controls.Add(Me.txtCompLocation)
        Me.TabPage5.Controls.Add(Me.txtCompLane)
        Me.TabPage5.Controls.Add(Me.txtCompBuilding)
        Me.TabPage5.Controls.Add(Me.txtCompFlatNo)
        Me.TabPage5.Controls.Add(Me.txtCompTDSCircle)
        Me.TabPage5.Controls.Add(Me.txtCompTANNo)
        Me.TabPage5.Controls.Add(Me.Label150)
        Me.TabPage5.Controls.Add(Me.Label151)
        Me.TabPage5.Controls.Add(Me.Label152)
        Me.TabPage5.Controls.Add(Me.Label153)
        Me.TabPage5.Controls.Add(Me.Label154)
        Me.TabPage5.Controls.Add(Me.Label155)
        Me.TabPage5.Controls.Add(Me.Label156)
        Me.TabPage5.Controls.Add(Me.Label157)
        Me.TabPage5.Controls.Add(Me.Label158)
        Me.TabPage5.Controls.Add(Me.Label159)
        Me.TabPage5.Controls.Add(Me.Label160)
        Me.TabPage5.Controls.Add(Me.Label161)
        Me.TabPage5.Controls.Add(Me.Label162)
        Me.TabPage5.Controls.Add(Me.Label163)
        Me.TabPage5.Controls.Add(Me.Label164)
        Me.TabPage5.Controls.Add(Me.Label123)
        Me.TabPage5.Controls.Add(Me.Label124)
        Me.TabPage5.Controls.Add(Me.Label125)
        Me.TabPage5.Location = New System.Drawing.Point(4, 22)
        Me.TabPage5.Name = "TabPage5"
        Me.TabPage5.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage5.Size = New System.Drawing.Size(1066, 441)
        Me.TabPage5.TabIndex = 0
        Me.TabPage5.Text = "Company Address Detail"
        '
        'Button15
        '
        Me.Button15.Location = New System.Drawing.Point(968, 413)
        Me.Button15.Name = "Button15"
        Me.Button15.Size = New System.Drawing.Size(93, 23)
        Me.Button15.TabIndex = 49
        Me.Button15.Text = "Next - F2 =>>"
        Me.Button15.UseVisualStyleBackColor = True
        '
        'txtCompState
        '
        Me.txtCompState.BlockMasterType_CodeAllocate = CType(0, Long)
        Me.txtCompState.ListBinMC_CodeAllocate = CType(201, Long)
        Me.txtCompState.ListLoadType = ListLoadType.State
        Me.txtCompState.ListParameterGrpCode_CodeAllocate = CType(-1, Long)
        Me.txtCompState.ListTextCategoryType = TextCategoryType.Category1
        Me.txtCompState.ListTextSeriesType = TextSeriesType.AllSeries
        Me.txtCompState.Location = New System.Drawing.Point(140, 245)
        Me.txtCompState.Margin = New System.Windows.Forms.Padding(4)
        Me.txtCompState.Name = "txtCompState"
        Me.txtCompState.Size = New System.Drawing.Size(235, 22)
        Me.txtCompState.TabIndex = 39
        Me.txtCompState.TextControl = ""
        Me.txtCompState.TextGridListName = ""
        Me.txtCompState.TextListBefore = ""
        Me.txtCompState.TextListHeight = 114
        Me.txtCompState.TextListLocked = TextListLocked.LockFalse
        Me.txtCompState.TextListValid = TextListValid.ValidTrue
        Me.txtCompState.Visible = False
        '
        'txtCompPayeeCategory
        '
        Me.txtCompPayeeCategory.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCompPayeeCategory.ListLoadType = ListLoadType.AccCategory
        Me.txtCompPayeeCategory.Location = New System.Drawing.Point(140, 57)
        Me.txtCompPayeeCategory.Name = "txtCompPayeeCategory"
        Me.txtCompPayeeCategory.Size = New System.Drawing.Size(235, 22)
        Me.txtCompPayeeCategory.TabIndex = 33
        Me.txtCompPayeeCategory.TextControl = ""
        Me.txtCompPayeeCategory.TextListDefLocke = KPListDefault.TextListDefLock.LockFalse
        Me.txtCompPayeeCategory.TextListHeight = 114
        Me.txtCompPayeeCategory.Visible = False
        '
        'txtCompAltMobNo
        '
        Me.txtCompAltMobNo.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtCompAltMobNo.Location = New System.Drawing.Point(825, 271)
        Me.txtCompAltMobNo.Margin = New System.Windows.Forms.Padding(4)
        Me.txtCompAltMobNo.Name = "txtCompAltMobNo"
        Me.txtCompAltMobNo.Size = New System.Drawing.Size(235, 22)
        Me.txtCompAltMobNo.TabIndex = 48
        Me.txtCompAltMobNo.TextAlign = TextAlign.TextAlignLeft
        Me.txtCompAltMobNo.TextControl = ""
        Me.txtCompAltMobNo.TextDecimalLen = 2
        Me.txtCompAltMobNo.TextFromGrid = TextFromGrid.NormalText
        Me.txtCompAltMobNo.TextListLocked = TextListLocked.LockFalse
        Me.txtCompAltMobNo.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtCompAltMobNo.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtCompAltMobNo.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.txtCompAltMobNo.TextLoadType = TextLoadType.ProperCase
        Me.txtCompAltMobNo.TextLocked = TextLocked.LockFalse
        Me.txtCompAltMobNo.TextMaxLength = 0
        Me.txtCompAltMobNo.TextPasswordChar = Nothing
        Me.txtCompAltMobNo.Visible = False
        '
        'txtCompAltEmail
        '
        Me.txtCompAltEmail.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtCompAltEmail.Location = New System.Drawing.Point(825, 245)
        Me.txtCompAltEmail.Margin = New System.Windows.Forms.Padding(4)
        Me.txtCompAltEmail.Name = "txtCompAltEmail"
        Me.txtCompAltEmail.Size = New System.Drawing.Size(235, 22)
        Me.txtCompAltEmail.TabIndex = 47
        Me.txtCompAltEmail.TextAlign = TextAlign.TextAlignLeft
        Me.txtCompAltEmail.TextControl = ""
        Me.txtCompAltEmail.TextDecimalLen = 2
        Me.txtCompAltEmail.TextFromGrid = TextFromGrid.NormalText
        Me.txtCompAltEmail.TextListLocked = TextListLocked.LockFalse
        Me.txtCompAltEmail.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtCompAltEmail.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtCompAltEmail.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.txtCompAltEmail.TextLoadType = TextLoadType.ProperCase
        Me.txtCompAltEmail.TextLocked = TextLocked.LockFalse
        Me.txtCompAltEmail.TextMaxLength = 0
        Me.txtCompAltEmail.TextPasswordChar = Nothing
        Me.txtCompAltEmail.Visible = False
        '
        'txtCompAltTelNo
        '
        Me.txtCompAltTelNo.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtCompAltTelNo.Location = New System.Drawing.Point(825, 219)
        Me.txtCompAltTelNo.Margin = New System.Windows.Forms.Padding(4)
        Me.txtCompAltTelNo.Name = "txtCompAltTelNo"
        Me.txtCompAltTelNo.Size = New System.Drawing.Size(235, 22)
        Me.txtCompAltTelNo.TabIndex = 46
        Me.txtCompAltTelNo.TextAlign = TextAlign.TextAlignLeft
        Me.txtCompAltTelNo.TextControl = ""
        Me.txtCompAltTelNo.TextDecimalLen = 2
        Me.txtCompAltTelNo.TextFromGrid = TextFromGrid.NormalText
        Me.txtCompAltTelNo.TextListLocked = TextListLocked.LockFalse
        Me.txtCompAltTelNo.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtCompAltTelNo.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtCompAltTelNo.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.txtCompAltTelNo.TextLoadType = TextLoadType.ProperCase
        Me.txtCompAltTelNo.TextLocked = TextLocked.LockFalse
        Me.txtCompAltTelNo.TextMaxLength = 0
        Me.txtCompAltTelNo.TextPasswordChar = Nothing
        Me.txtCompAltTelNo.Visible = False
        '
        'txtCompAltSTDCode
        '
        Me.txtCompAltSTDCode.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtCompAltSTDCode.Location = New System.Drawing.Point(825, 194)
        Me.txtCompAltSTDCode.Margin = New System.Windows.Forms.Padding(4)
        Me.txtCompAltSTDCode.Name = "txtCompAltSTDCode"
        Me.txtCompAltSTDCode.Size = New System.Drawing.Size(235, 22)
        Me.txtCompAltSTDCode.TabIndex = 45
        Me.txtCompAltSTDCode.TextAlign = TextAlign.TextAlignLeft
        Me.txtCompAltSTDCode.TextControl = ""
        Me.txtCompAltSTDCode.TextDecimalLen = 2
        Me.txtCompAltSTDCode.TextFromGrid = TextFromGrid.NormalText
        Me.txtCompAltSTDCode.TextListLocked = TextListLocked.LockFalse
        Me.txtCompAltSTDCode.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtCompAltSTDCode.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtCompAltSTDCode.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.txtCompAltSTDCode.TextLoadType = TextLoadType.ProperCase
        Me.txtCompAltSTDCode.TextLocked = TextLocked.LockFalse
        Me.txtCompAltSTDCode.TextMaxLength = 0
        Me.txtCompAltSTDCode.TextPasswordChar = Nothing
        Me.txtCompAltSTDCode.Visible = False
        '
        'txtCompMobNo
        '
        Me.txtCompMobNo.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtCompMobNo.Location = New System.Drawing.Point(480, 271)
        Me.txtCompMobNo.Margin = New System.Windows.Forms.Padding(4)
        Me.txtCompMobNo.Name = "txtCompMobNo"
        Me.txtCompMobNo.Size = New System.Drawing.Size(235, 22)
        Me.txtCompMobNo.TabIndex = 44
        Me.txtCompMobNo.TextAlign = TextAlign.TextAlignLeft
        Me.txtCompMobNo.TextControl = ""
        Me.txtCompMobNo.TextDecimalLen = 2
        Me.txtCompMobNo.TextFromGrid = TextFromGrid.NormalText
        Me.txtCompMobNo.TextListLocked = TextListLocked.LockFalse
        Me.txtCompMobNo.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtCompMobNo.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtCompMobNo.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.txtCompMobNo.TextLoadType = TextLoadType.ProperCase
        Me.txtCompMobNo.TextLocked = TextLocked.LockFalse
        Me.txtCompMobNo.TextMaxLength = 0
        Me.txtCompMobNo.TextPasswordChar = Nothing
        Me.txtCompMobNo.Visible = False
        '
        'Button14
        '
        Me.Button14.Location = New System.Drawing.Point(6, 413)
        Me.Button14.Name = "Button14"
        Me.Button14.Size = New System.Drawing.Size(93, 23)
        Me.Button14.TabIndex = 15219
        Me.Button14.Text = "<<= F1 - Back"
        Me.Button14.UseVisualStyleBackColor = True
        '
        'txtCompEmail
        '
        Me.txtCompEmail.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtCompEmail.Location = New System.Drawing.Point(480, 245)
        Me.txtCompEmail.Margin = New System.Windows.Forms.Padding(4)
        Me.txtCompEmail.Name = "txtCompEmail"
        Me.txtCompEmail.Size = New System.Drawing.Size(235, 22)
        Me.txtCompEmail.TabIndex = 43
        Me.txtCompEmail.TextAlign = TextAlign.TextAlignLeft
        Me.txtCompEmail.TextControl = ""
        Me.txtCompEmail.TextDecimalLen = 2
        Me.txtCompEmail.TextFromGrid = TextFromGrid.NormalText
        Me.txtCompEmail.TextListLocked = TextListLocked.LockFalse
        Me.txtCompEmail.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtCompEmail.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtCompEmail.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.txtCompEmail.TextLoadType = TextLoadType.ProperCase
        Me.txtCompEmail.TextLocked = TextLocked.LockFalse
        Me.txtCompEmail.TextMaxLength = 0
        Me.txtCompEmail.TextPasswordChar = Nothing
        Me.txtCompEmail.Visible = False
        '
        'txtCompTelNo
        '
        Me.txtCompTelNo.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtCompTelNo.Location = New System.Drawing.Point(480, 219)
        Me.txtCompTelNo.Margin = New System.Windows.Forms.Padding(4)
        Me.txtCompTelNo.Name = "txtCompTelNo"
        Me.txtCompTelNo.Size = New System.Drawing.Size(235, 22)
        Me.txtCompTelNo.TabIndex = 42
        Me.txtCompTelNo.TextAlign = TextAlign.TextAlignLeft
        Me.txtCompTelNo.TextControl = ""
        Me.txtCompTelNo.TextDecimalLen = 2
        Me.txtCompTelNo.TextFromGrid = TextFromGrid.NormalText
        Me.txtCompTelNo.TextListLocked = TextListLocked.LockFalse
        Me.txtCompTelNo.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtCompTelNo.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtCompTelNo.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.txtCompTelNo.TextLoadType = TextLoadType.ProperCase
        Me.txtCompTelNo.TextLocked = TextLocked.LockFalse
        Me.txtCompTelNo.TextMaxLength = 0
        Me.txtCompTelNo.TextPasswordChar = Nothing
        Me.txtCompTelNo.Visible = False
        '
        'txtCompSTDCode
        '
        Me.txtCompSTDCode.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtCompSTDCode.Location = New System.Drawing.Point(480, 194)
        Me.txtCompSTDCode.Margin = New System.Windows.Forms.Padding(4)
        Me.txtCompSTDCode.Name = "txtCompSTDCode"
        Me.txtCompSTDCode.Size = New System.Drawing.Size(235, 22)
        Me.txtCompSTDCode.TabIndex = 41
        Me.txtCompSTDCode.TextAlign = TextAlign.TextAlignLeft
        Me.txtCompSTDCode.TextControl = ""
        Me.txtCompSTDCode.TextDecimalLen = 2
        Me.txtCompSTDCode.TextFromGrid = TextFromGrid.NormalText
        Me.txtCompSTDCode.TextListLocked = TextListLocked.LockFalse
        Me.txtCompSTDCode.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtCompSTDCode.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtCompSTDCode.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.txtCompSTDCode.TextLoadType = TextLoadType.ProperCase
        Me.txtCompSTDCode.TextLocked = TextLocked.LockFalse
        Me.txtCompSTDCode.TextMaxLength = 0
        Me.txtCompSTDCode.TextPasswordChar = Nothing
        Me.txtCompSTDCode.Visible = False
        '
        'txtCompPincode
        '
        Me.txtCompPincode.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtCompPincode.Location = New System.Drawing.Point(140, 271)
        Me.txtCompPincode.Margin = New System.Windows.Forms.Padding(4)
        Me.txtCompPincode.Name = "txtCompPincode"
        Me.txtCompPincode.Size = New System.Drawing.Size(235, 22)
        Me.txtCompPincode.TabIndex = 40
        Me.txtCompPincode.TextAlign = TextAlign.TextAlignLeft
        Me.txtCompPincode.TextControl = ""
        Me.txtCompPincode.TextDecimalLen = 2
        Me.txtCompPincode.TextFromGrid = TextFromGrid.NormalText
        Me.txtCompPincode.TextListLocked = TextListLocked.LockFalse
        Me.txtCompPincode.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtCompPincode.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtCompPincode.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.txtCompPincode.TextLoadType = TextLoadType.ProperCase
        Me.txtCompPincode.TextLocked = TextLocked.LockFalse
        Me.txtCompPincode.TextMaxLength = 0
        Me.txtCompPincode.TextPasswordChar = Nothing
        Me.txtCompPincode.Visible = False
        '
        'txtCompDistrict
        '
        Me.txtCompDistrict.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtCompDistrict.Location = New System.Drawing.Point(140, 219)
        Me.txtCompDistrict.Margin = New System.Windows.Forms.Padding(4)
        Me.txtCompDistrict.Name = "txtCompDistrict"
        Me.txtCompDistrict.Size = New System.Drawing.Size(235, 22)
        Me.txtCompDistrict.TabIndex = 38
        Me.txtCompDistrict.TextAlign = TextAlign.TextAlignLeft
        Me.txtCompDistrict.TextControl = ""
        Me.txtCompDistrict.TextDecimalLen = 2
        Me.txtCompDistrict.TextFromGrid = TextFromGrid.NormalText
        Me.txtCompDistrict.TextListLocked = TextListLocked.LockFalse
        Me.txtCompDistrict.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtCompDistrict.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtCompDistrict.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.txtCompDistrict.TextLoadType = TextLoadType.ProperCase
        Me.txtCompDistrict.TextLocked = TextLocked.LockFalse
        Me.txtCompDistrict.TextMaxLength = 0
        Me.txtCompDistrict.TextPasswordChar = Nothing
        Me.txtCompDistrict.Visible = False
        '
        'txtCompLocation
        '
        Me.txtCompLocation.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtCompLocation.Location = New System.Drawing.Point(140, 194)
        Me.txtCompLocation.Margin = New System.Windows.Forms.Padding(4)
        Me.txtCompLocation.Name = "txtCompLocation"
        Me.txtCompLocation.Size = New System.Drawing.Size(235, 22)
        Me.txtCompLocation.TabIndex = 37
        Me.txtCompLocation.TextAlign = TextAlign.TextAlignLeft
        Me.txtCompLocation.TextControl = ""
        Me.txtCompLocation.TextDecimalLen = 2
        Me.txtCompLocation.TextFromGrid = TextFromGrid.NormalText
        Me.txtCompLocation.TextListLocked = TextListLocked.LockFalse
        Me.txtCompLocation.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtCompLocation.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtCompLocation.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.txtCompLocation.TextLoadType = TextLoadType.ProperCase
        Me.txtCompLocation.TextLocked = TextLocked.LockFalse
        Me.txtCompLocation.TextMaxLength = 0
        Me.txtCompLocation.TextPasswordChar = Nothing
        Me.txtCompLocation.Visible = False
        '
        'txtCompLane
        '
        Me.txtCompLane.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtCompLane.Location = New System.Drawing.Point(140, 168)
        Me.txtCompLane.Margin = New System.Windows.Forms.Padding(4)
        Me.txtCompLane.Name = "txtCompLane"
        Me.txtCompLane.Size = New System.Drawing.Size(235, 22)
        Me.txtCompLane.TabIndex = 36
        Me.txtCompLane.TextAlign = TextAlign.TextAlignLeft
        Me.txtCompLane.TextControl = ""
        Me.txtCompLane.TextDecimalLen = 2
        Me.txtCompLane.TextFromGrid = TextFromGrid.NormalText
        Me.txtCompLane.TextListLocked = TextListLocked.LockFalse
        Me.txtCompLane.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtCompLane.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtCompLane.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.txtCompLane.TextLoadType = TextLoadType.ProperCase
        Me.txtCompLane.TextLocked = TextLocked.LockFalse
        Me.txtCompLane.TextMaxLength = 0
        Me.txtCompLane.TextPasswordChar = Nothing
        Me.txtCompLane.Visible = False
        '
        'txtCompBuilding
        '
        Me.txtCompBuilding.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtCompBuilding.Location = New System.Drawing.Point(140, 142)
        Me.txtCompBuilding.Margin = New System.Windows.Forms.Padding(4)
        Me.txtCompBuilding.Name = "txtCompBuilding"
        Me.txtCompBuilding.Size = New System.Drawing.Size(235, 22)
        Me.txtCompBuilding.TabIndex = 35
        Me.txtCompBuilding.TextAlign = TextAlign.TextAlignLeft
        Me.txtCompBuilding.TextControl = ""
        Me.txtCompBuilding.TextDecimalLen = 2
        Me.txtCompBuilding.TextFromGrid = TextFromGrid.NormalText
        Me.txtCompBuilding.TextListLocked = TextListLocked.LockFalse
        Me.txtCompBuilding.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtCompBuilding.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtCompBuilding.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.txtCompBuilding.TextLoadType = TextLoadType.ProperCase
        Me.txtCompBuilding.TextLocked = TextLocked.LockFalse
        Me.txtCompBuilding.TextMaxLength = 0
        Me.txtCompBuilding.TextPasswordChar = Nothing
        Me.txtCompBuilding.Visible = False
        '
        'txtCompFlatNo
        '
        Me.txtCompFlatNo.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtCompFlatNo.Location = New System.Drawing.Point(140, 117)
        Me.txtCompFlatNo.Margin = New System.Windows.Forms.Padding(4)
        Me.txtCompFlatNo.Name = "txtCompFlatNo"
        Me.txtCompFlatNo.Size = New System.Drawing.Size(235, 22)
        Me.txtCompFlatNo.TabIndex = 34
        Me.txtCompFlatNo.TextAlign = TextAlign.TextAlignLeft
        Me.txtCompFlatNo.TextControl = ""
        Me.txtCompFlatNo.TextDecimalLen = 2
        Me.txtCompFlatNo.TextFromGrid = TextFromGrid.NormalText
        Me.txtCompFlatNo.TextListLocked = TextListLocked.LockFalse
        Me.txtCompFlatNo.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtCompFlatNo.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtCompFlatNo.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.txtCompFlatNo.TextLoadType = TextLoadType.ProperCase
        Me.txtCompFlatNo.TextLocked = TextLocked.LockFalse
        Me.txtCompFlatNo.TextMaxLength = 0
        Me.txtCompFlatNo.TextPasswordChar = Nothing
        Me.txtCompFlatNo.Visible = False
        '
        'txtCompTDSCircle
        '
        Me.txtCompTDSCircle.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtCompTDSCircle.Location = New System.Drawing.Point(140, 30)
        Me.txtCompTDSCircle.Margin = New System.Windows.Forms.Padding(4)
        Me.txtCompTDSCircle.Name = "txtCompTDSCircle"
        Me.txtCompTDSCircle.Size = New System.Drawing.Size(235, 22)
        Me.txtCompTDSCircle.TabIndex = 32
        Me.txtCompTDSCircle.TextAlign = TextAlign.TextAlignLeft
        Me.txtCompTDSCircle.TextControl = ""
        Me.txtCompTDSCircle.TextDecimalLen = 2
        Me.txtCompTDSCircle.TextFromGrid = TextFromGrid.NormalText
        Me.txtCompTDSCircle.TextListLocked = TextListLocked.LockFalse
        Me.txtCompTDSCircle.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtCompTDSCircle.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtCompTDSCircle.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.txtCompTDSCircle.TextLoadType = TextLoadType.ProperCase
        Me.txtCompTDSCircle.TextLocked = TextLocked.LockFalse
        Me.txtCompTDSCircle.TextMaxLength = 0
        Me.txtCompTDSCircle.TextPasswordChar = Nothing
        Me.txtCompTDSCircle.Visible = False
        '
        'txtCompTANNo
        '
        Me.txtCompTANNo.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtCompTANNo.Location = New System.Drawing.Point(140, 4)
        Me.txtCompTANNo.Margin = New System.Windows.Forms.Padding(4)
        Me.txtCompTANNo.Name = "txtCompTANNo"
        Me.txtCompTANNo.Size = New System.Drawing.Size(235, 22)
        Me.txtCompTANNo.TabIndex = 30
        Me.txtCompTANNo.TextAlign = TextAlign.TextAlignLeft
        Me.txtCompTANNo.TextControl = ""
        Me.txtCompTANNo.TextDecimalLen = 2
        Me.txtCompTANNo.TextFromGrid = TextFromGrid.NormalText
        Me.txtCompTANNo.TextListLocked = TextListLocked.LockFalse
        Me.txtCompTANNo.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtCompTANNo.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtCompTANNo.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.txtCompTANNo.TextLoadType = TextLoadType.ProperCase
        Me.txtCompTANNo.TextLocked = TextLocked.LockFalse
        Me.txtCompTANNo.TextMaxLength = 0
        Me.txtCompTANNo.TextPasswordChar = Nothing
        Me.txtCompTANNo.Visible = False
        '
        'Label150
        '
        Me.Label150.AutoSize = True
        Me.Label150.Enabled = False
        Me.Label150.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label150.Location = New System.Drawing.Point(725, 197)
        Me.Label150.Name = "Label150"
        Me.Label150.Size = New System.Drawing.Size(93, 16)
        Me.Label150.TabIndex = 15277
        Me.Label150.Text = "Alt. STD Code"
        '
        'Label151
        '
        Me.Label151.AutoSize = True
        Me.Label151.Enabled = False
        Me.Label151.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label151.Location = New System.Drawing.Point(725, 274)
        Me.Label151.Name = "Label151"
        Me.Label151.Size = New System.Drawing.Size(94, 16)
        Me.Label151.TabIndex = 15276
        Me.Label151.Text = "Alt. Mobile No."
        '
        'Label152
        '
        Me.Label152.AutoSize = True
        Me.Label152.Enabled = False
        Me.Label152.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label152.Location = New System.Drawing.Point(725, 248)
        Me.Label152.Name = "Label152"
        Me.Label152.Size = New System.Drawing.Size(63, 16)
        Me.Label152.TabIndex = 15275
        Me.Label152.Text = "Alt. Email"
        '
        'Label153
        '
        Me.Label153.AutoSize = True
        Me.Label153.Enabled = False
        Me.Label153.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label153.Location = New System.Drawing.Point(725, 222)
        Me.Label153.Name = "Label153"
        Me.Label153.Size = New System.Drawing.Size(73, 16)
        Me.Label153.TabIndex = 15274
        Me.Label153.Text = "Alt. Tel No."
        '
        'Label154
        '
        Me.Label154.AutoSize = True
        Me.Label154.Enabled = False
        Me.Label154.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label154.Location = New System.Drawing.Point(400, 274)
        Me.Label154.Name = "Label154"
        Me.Label154.Size = New System.Drawing.Size(73, 16)
        Me.Label154.TabIndex = 15273
        Me.Label154.Text = "Mobile No."
        '
        'Label155
        '
        Me.Label155.AutoSize = True
        Me.Label155.Enabled = False
        Me.Label155.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label155.Location = New System.Drawing.Point(400, 248)
        Me.Label155.Name = "Label155"
        Me.Label155.Size = New System.Drawing.Size(42, 16)
        Me.Label155.TabIndex = 15272
        Me.Label155.Text = "Email"
        '
        'Label156
        '
        Me.Label156.AutoSize = True
        Me.Label156.Enabled = False
        Me.Label156.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label156.Location = New System.Drawing.Point(400, 222)
        Me.Label156.Name = "Label156"
        Me.Label156.Size = New System.Drawing.Size(52, 16)
        Me.Label156.TabIndex = 15271
        Me.Label156.Text = "Tel No."
        '
        'Label157
        '
        Me.Label157.AutoSize = True
        Me.Label157.Enabled = False
        Me.Label157.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label157.Location = New System.Drawing.Point(400, 197)
        Me.Label157.Name = "Label157"
        Me.Label157.Size = New System.Drawing.Size(72, 16)
        Me.Label157.TabIndex = 15270
        Me.Label157.Text = "STD Code"
        '
        'Label158
        '
        Me.Label158.AutoSize = True
        Me.Label158.Enabled = False
        Me.Label158.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label158.Location = New System.Drawing.Point(10, 274)
        Me.Label158.Name = "Label158"
        Me.Label158.Size = New System.Drawing.Size(58, 16)
        Me.Label158.TabIndex = 15269
        Me.Label158.Text = "Pincode"
        '
        'Label159
        '
        Me.Label159.AutoSize = True
        Me.Label159.Enabled = False
        Me.Label159.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label159.Location = New System.Drawing.Point(10, 145)
        Me.Label159.Name = "Label159"
        Me.Label159.Size = New System.Drawing.Size(117, 16)
        Me.Label159.TabIndex = 15264
        Me.Label159.Text = "Premises/Building"
        '
        'Label160
        '
        Me.Label160.AutoSize = True
        Me.Label160.Enabled = False
        Me.Label160.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label160.Location = New System.Drawing.Point(10, 171)
        Me.Label160.Name = "Label160"
        Me.Label160.Size = New System.Drawing.Size(115, 16)
        Me.Label160.TabIndex = 15265
        Me.Label160.Text = "Road/Street/Lane"
        '
        'Label161
        '
        Me.Label161.AutoSize = True
        Me.Label161.Enabled = False
        Me.Label161.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label161.Location = New System.Drawing.Point(10, 197)
        Me.Label161.Name = "Label161"
        Me.Label161.Size = New System.Drawing.Size(92, 16)
        Me.Label161.TabIndex = 15266
        Me.Label161.Text = "Area/Location"
        '
        'Label162
        '
        Me.Label162.AutoSize = True
        Me.Label162.Enabled = False
        Me.Label162.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label162.Location = New System.Drawing.Point(10, 222)
        Me.Label162.Name = "Label162"
        Me.Label162.Size = New System.Drawing.Size(111, 16)
        Me.Label162.TabIndex = 15267
        Me.Label162.Text = "Town/City/District"
        '
        'Label163
        '
        Me.Label163.AutoSize = True
        Me.Label163.Enabled = False
        Me.Label163.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label163.Location = New System.Drawing.Point(10, 248)
        Me.Label163.Name = "Label163"
        Me.Label163.Size = New System.Drawing.Size(39, 16)
        Me.Label163.TabIndex = 15268
        Me.Label163.Text = "State"
        '
        'Label164
        '
        Me.Label164.AutoSize = True
        Me.Label164.Enabled = False
        Me.Label164.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label164.Location = New System.Drawing.Point(10, 120)
        Me.Label164.Name = "Label164"
        Me.Label164.Size = New System.Drawing.Size(54, 16)
        Me.Label164.TabIndex = 15263
        Me.Label164.Text = "Flat No."
        '
        'Label123
        '
        Me.Label123.AutoSize = True
        Me.Label123.Enabled = False
        Me.Label123.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label123.Location = New System.Drawing.Point(10, 7)
        Me.Label123.Name = "Label123"
        Me.Label123.Size = New System.Drawing.Size(60, 16)
        Me.Label123.TabIndex = 15236
        Me.Label123.Text = "TAN No."
        '
        'Label124
        '
        Me.Label124.AutoSize = True
        Me.Label124.Enabled = False
        Me.Label124.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label124.Location = New System.Drawing.Point(10, 33)
        Me.Label124.Name = "Label124"
        Me.Label124.Size = New System.Drawing.Size(104, 16)
        Me.Label124.TabIndex = 15237
        Me.Label124.Text = "TDS/TCS Circle"
        '
        'Label125
        '
        Me.Label125.AutoSize = True
        Me.Label125.Enabled = False
        Me.Label125.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label125.Location = New System.Drawing.Point(10, 60)
        Me.Label125.Name = "Label125"
        Me.Label125.Size = New System.Drawing.Size(120, 16)
        Me.Label125.TabIndex = 15238
        Me.Label125.Text = "Payeer's Category"
        '
        'TabPage7
        '
        Me.TabPage7.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.TabPage7.Controls.Add(Me.Button22)
        Me.TabPage7.Controls.Add(Me.Button20)
        Me.TabPage7.Controls.Add(Me.Label149)
        Me.TabPage7.Controls.Add(Me.Label148)
        Me.TabPage7.Controls.Add(Me.Label147)
        Me.TabPage7.Controls.Add(Me.Label146)
        Me.TabPage7.Controls.Add(Me.Label145)
        Me.TabPage7.Controls.Add(Me.Label144)
        Me.TabPage7.Controls.Add(Me.Label143)
        Me.TabPage7.Controls.Add(Me.Label142)
        Me.TabPage7.Controls.Add(Me.Label141)
        Me.TabPage7.Controls.Add(Me.Label136)
        Me.TabPage7.Controls.Add(Me.Label137)
        Me.TabPage7.Controls.Add(Me.Label138)
        Me.TabPage7.Controls.Add(Me.Label139)
        Me.TabPage7.Controls.Add(Me.Label140)
        Me.TabPage7.Controls.Add(Me.Label131)
        Me.TabPage7.Controls.Add(Me.Label132)
        Me.TabPage7.Controls.Add(Me.Label133)
        Me.TabPage7.Controls.Add(Me.Label134)
        Me.TabPage7.Controls.Add(Me.Label135)
        Me.TabPage7.Controls.Add(Me.txtResPerState)
        Me.TabPage7.Controls.Add(Me.txtResPerAltMobNo)
        Me.TabPage7.Controls.Add(Me.txtResPerAltEmail)
        Me.TabPage7.Controls.Add(Me.txtResPerAltTelNo)
        Me.TabPage7.Controls.Add(Me.txtResPerAltSTDCode)
        Me.TabPage7.Controls.Add(Me.txtResPerMobNo)
        Me.TabPage7.Controls.Add(Me.txtResPerEmail)
        Me.TabPage7.Controls.Add(Me.txtResPerTelNo)
        Me.TabPage7.Controls.Add(Me.txtResPerSTDCode)
        Me.TabPage7.Controls.Add(Me.txtResPerPincode)
        Me.TabPage7.Controls.Add(Me.txtResPerDistrict)
        Me.TabPage7.Controls.Add(Me.txtResPerLocation)
        Me.TabPage7.Controls.Add(Me.txtResPerLane)
        Me.TabPage7.Controls.Add(Me.txtResPerBuilding)
        Me.TabPage7.Controls.Add(Me.txtResPerFlatNo)
        Me.TabPage7.Controls.Add(Me.txtResPerPANNo)
        Me.TabPage7.Controls.Add(Me.txtResPerDesignation)
        Me.TabPage7.Controls.Add(Me.txtResPerSOWODO)
        Me.TabPage7.Controls.Add(Me.txtResPerName)
        Me.TabPage7.Location = New System.Drawing.Point(4, 22)
        Me.TabPage7.Name = "TabPage7"
        Me.TabPage7.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage7.Size = New System.Drawing.Size(1066, 441)
        Me.TabPage7.TabIndex = 1
        Me.TabPage7.Text = "Responsible Person's Details"
        '
        'Button22
        '
        Me.Button22.Location = New System.Drawing.Point(6, 413)
        Me.Button22.Name = "Button22"
        Me.Button22.Size = New System.Drawing.Size(93, 23)
        Me.Button22.TabIndex = 15301
        Me.Button22.Text = "<<= F1 - Back"
        Me.Button22.UseVisualStyleBackColor = True
        '
        'Button20
        '
        Me.Button20.Location = New System.Drawing.Point(968, 413)
        Me.Button20.Name = "Button20"
        Me.Button20.Size = New System.Drawing.Size(93, 23)
        Me.Button20.TabIndex = 69
        Me.Button20.Text = "Next - F2 =>>"
        Me.Button20.UseVisualStyleBackColor = True
        '
        'Label149
        '
        Me.Label149.AutoSize = True
        Me.Label149.Enabled = False
        Me.Label149.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label149.Location = New System.Drawing.Point(725, 197)
        Me.Label149.Name = "Label149"
        Me.Label149.Size = New System.Drawing.Size(93, 16)
        Me.Label149.TabIndex = 15262
        Me.Label149.Text = "Alt. STD Code"
        '
        'Label148
        '
        Me.Label148.AutoSize = True
        Me.Label148.Enabled = False
        Me.Label148.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label148.Location = New System.Drawing.Point(725, 274)
        Me.Label148.Name = "Label148"
        Me.Label148.Size = New System.Drawing.Size(94, 16)
        Me.Label148.TabIndex = 15261
        Me.Label148.Text = "Alt. Mobile No."
        '
        'Label147
        '
        Me.Label147.AutoSize = True
        Me.Label147.Enabled = False
        Me.Label147.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label147.Location = New System.Drawing.Point(725, 248)
        Me.Label147.Name = "Label147"
        Me.Label147.Size = New System.Drawing.Size(63, 16)
        Me.Label147.TabIndex = 15260
        Me.Label147.Text = "Alt. Email"
        '
        'Label146
        '
        Me.Label146.AutoSize = True
        Me.Label146.Enabled = False
        Me.Label146.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label146.Location = New System.Drawing.Point(725, 222)
        Me.Label146.Name = "Label146"
        Me.Label146.Size = New System.Drawing.Size(73, 16)
        Me.Label146.TabIndex = 15259
        Me.Label146.Text = "Alt. Tel No."
        '
        'Label145
        '
        Me.Label145.AutoSize = True
        Me.Label145.Enabled = False
        Me.Label145.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label145.Location = New System.Drawing.Point(400, 274)
        Me.Label145.Name = "Label145"
        Me.Label145.Size = New System.Drawing.Size(73, 16)
        Me.Label145.TabIndex = 15258
        Me.Label145.Text = "Mobile No."
        '
        'Label144
        '
        Me.Label144.AutoSize = True
        Me.Label144.Enabled = False
        Me.Label144.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label144.Location = New System.Drawing.Point(400, 248)
        Me.Label144.Name = "Label144"
        Me.Label144.Size = New System.Drawing.Size(42, 16)
        Me.Label144.TabIndex = 15257
        Me.Label144.Text = "Email"
        '
        'Label143
        '
        Me.Label143.AutoSize = True
        Me.Label143.Enabled = False
        Me.Label143.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label143.Location = New System.Drawing.Point(400, 222)
        Me.Label143.Name = "Label143"
        Me.Label143.Size = New System.Drawing.Size(52, 16)
        Me.Label143.TabIndex = 15256
        Me.Label143.Text = "Tel No."
        '
        'Label142
        '
        Me.Label142.AutoSize = True
        Me.Label142.Enabled = False
        Me.Label142.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label142.Location = New System.Drawing.Point(400, 197)
        Me.Label142.Name = "Label142"
        Me.Label142.Size = New System.Drawing.Size(72, 16)
        Me.Label142.TabIndex = 15255
        Me.Label142.Text = "STD Code"
        '
        'Label141
        '
        Me.Label141.AutoSize = True
        Me.Label141.Enabled = False
        Me.Label141.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label141.Location = New System.Drawing.Point(10, 274)
        Me.Label141.Name = "Label141"
        Me.Label141.Size = New System.Drawing.Size(58, 16)
        Me.Label141.TabIndex = 15254
        Me.Label141.Text = "Pincode"
        '
        'Label136
        '
        Me.Label136.AutoSize = True
        Me.Label136.Enabled = False
        Me.Label136.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label136.Location = New System.Drawing.Point(10, 145)
        Me.Label136.Name = "Label136"
        Me.Label136.Size = New System.Drawing.Size(117, 16)
        Me.Label136.TabIndex = 15249
        Me.Label136.Text = "Premises/Building"
        '
        'Label137
        '
        Me.Label137.AutoSize = True
        Me.Label137.Enabled = False
        Me.Label137.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label137.Location = New System.Drawing.Point(10, 171)
        Me.Label137.Name = "Label137"
        Me.Label137.Size = New System.Drawing.Size(115, 16)
        Me.Label137.TabIndex = 15250
        Me.Label137.Text = "Road/Street/Lane"
        '
        'Label138
        '
        Me.Label138.AutoSize = True
        Me.Label138.Enabled = False
        Me.Label138.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label138.Location = New System.Drawing.Point(10, 197)
        Me.Label138.Name = "Label138"
        Me.Label138.Size = New System.Drawing.Size(92, 16)
        Me.Label138.TabIndex = 15251
        Me.Label138.Text = "Area/Location"
        '
        'Label139
        '
        Me.Label139.AutoSize = True
        Me.Label139.Enabled = False
        Me.Label139.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label139.Location = New System.Drawing.Point(10, 222)
        Me.Label139.Name = "Label139"
        Me.Label139.Size = New System.Drawing.Size(111, 16)
        Me.Label139.TabIndex = 15252
        Me.Label139.Text = "Town/City/District"
        '
        'Label140
        '
        Me.Label140.AutoSize = True
        Me.Label140.Enabled = False
        Me.Label140.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label140.Location = New System.Drawing.Point(10, 248)
        Me.Label140.Name = "Label140"
        Me.Label140.Size = New System.Drawing.Size(39, 16)
        Me.Label140.TabIndex = 15253
        Me.Label140.Text = "State"
        '
        'Label131
        '
        Me.Label131.AutoSize = True
        Me.Label131.Enabled = False
        Me.Label131.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label131.Location = New System.Drawing.Point(10, 7)
        Me.Label131.Name = "Label131"
        Me.Label131.Size = New System.Drawing.Size(45, 16)
        Me.Label131.TabIndex = 15244
        Me.Label131.Text = "Name"
        '
        'Label132
        '
        Me.Label132.AutoSize = True
        Me.Label132.Enabled = False
        Me.Label132.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label132.Location = New System.Drawing.Point(10, 33)
        Me.Label132.Name = "Label132"
        Me.Label132.Size = New System.Drawing.Size(88, 16)
        Me.Label132.TabIndex = 15245
        Me.Label132.Text = "S/O,W/O,D/O"
        '
        'Label133
        '
        Me.Label133.AutoSize = True
        Me.Label133.Enabled = False
        Me.Label133.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label133.Location = New System.Drawing.Point(10, 60)
        Me.Label133.Name = "Label133"
        Me.Label133.Size = New System.Drawing.Size(80, 16)
        Me.Label133.TabIndex = 15246
        Me.Label133.Text = "Designation"
        '
        'Label134
        '
        Me.Label134.AutoSize = True
        Me.Label134.Enabled = False
        Me.Label134.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label134.Location = New System.Drawing.Point(10, 86)
        Me.Label134.Name = "Label134"
        Me.Label134.Size = New System.Drawing.Size(60, 16)
        Me.Label134.TabIndex = 15247
        Me.Label134.Text = "PAN No."
        '
        'Label135
        '
        Me.Label135.AutoSize = True
        Me.Label135.Enabled = False
        Me.Label135.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label135.Location = New System.Drawing.Point(10, 120)
        Me.Label135.Name = "Label135"
        Me.Label135.Size = New System.Drawing.Size(54, 16)
        Me.Label135.TabIndex = 15248
        Me.Label135.Text = "Flat No."
        '
        'txtResPerState
        '
        Me.txtResPerState.BlockMasterType_CodeAllocate = CType(0, Long)
    End Sub
#End Region
End Class
