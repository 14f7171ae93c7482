Partial Class frmFeatureOption
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart3()
        '
        'txtResPerState
        '
        Me.txtResPerState.ListBinMC_CodeAllocate = 201
        Me.txtResPerState.ListLoadType = CybeVia.ListLoadType.State
        Me.txtResPerState.ListParameterGrpCode_CodeAllocate = CType(-1, Long)
        Me.txtResPerState.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.txtResPerState.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.txtResPerState.Location = New System.Drawing.Point(140, 245)
        Me.txtResPerState.Margin = New System.Windows.Forms.Padding(4)
        Me.txtResPerState.Name = "txtResPerState"
        Me.txtResPerState.Size = New System.Drawing.Size(235, 22)
        Me.txtResPerState.TabIndex = 59
        Me.txtResPerState.TextControl = ""
        Me.txtResPerState.TextGridListName = ""
        Me.txtResPerState.TextListBefore = ""
        Me.txtResPerState.TextListHeight = 114
        Me.txtResPerState.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtResPerState.TextListValid = CybeVia.TextListValid.ValidTrue
        Me.txtResPerState.Visible = False
        '
        'txtResPerAltMobNo
        '
        Me.txtResPerAltMobNo.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtResPerAltMobNo.Location = New System.Drawing.Point(825, 271)
        Me.txtResPerAltMobNo.Margin = New System.Windows.Forms.Padding(4)
        Me.txtResPerAltMobNo.Name = "txtResPerAltMobNo"
        Me.txtResPerAltMobNo.Size = New System.Drawing.Size(235, 22)
        Me.txtResPerAltMobNo.TabIndex = 68
        Me.txtResPerAltMobNo.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtResPerAltMobNo.TextControl = ""
        Me.txtResPerAltMobNo.TextDecimalLen = 2
        Me.txtResPerAltMobNo.TextFromGrid = CybeVia.TextFromGrid.NormalText
        Me.txtResPerAltMobNo.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtResPerAltMobNo.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtResPerAltMobNo.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtResPerAltMobNo.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtResPerAltMobNo.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtResPerAltMobNo.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtResPerAltMobNo.TextMaxLength = 0
        Me.txtResPerAltMobNo.TextPasswordChar = Nothing
        Me.txtResPerAltMobNo.Visible = False
        '
        'txtResPerAltEmail
        '
        Me.txtResPerAltEmail.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtResPerAltEmail.Location = New System.Drawing.Point(825, 245)
        Me.txtResPerAltEmail.Margin = New System.Windows.Forms.Padding(4)
        Me.txtResPerAltEmail.Name = "txtResPerAltEmail"
        Me.txtResPerAltEmail.Size = New System.Drawing.Size(235, 22)
        Me.txtResPerAltEmail.TabIndex = 67
        Me.txtResPerAltEmail.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtResPerAltEmail.TextControl = ""
        Me.txtResPerAltEmail.TextDecimalLen = 2
        Me.txtResPerAltEmail.TextFromGrid = CybeVia.TextFromGrid.NormalText
        Me.txtResPerAltEmail.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtResPerAltEmail.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtResPerAltEmail.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtResPerAltEmail.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtResPerAltEmail.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtResPerAltEmail.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtResPerAltEmail.TextMaxLength = 0
        Me.txtResPerAltEmail.TextPasswordChar = Nothing
        Me.txtResPerAltEmail.Visible = False
        '
        'txtResPerAltTelNo
        '
        Me.txtResPerAltTelNo.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtResPerAltTelNo.Location = New System.Drawing.Point(825, 219)
        Me.txtResPerAltTelNo.Margin = New System.Windows.Forms.Padding(4)
        Me.txtResPerAltTelNo.Name = "txtResPerAltTelNo"
        Me.txtResPerAltTelNo.Size = New System.Drawing.Size(235, 22)
        Me.txtResPerAltTelNo.TabIndex = 66
        Me.txtResPerAltTelNo.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtResPerAltTelNo.TextControl = ""
        Me.txtResPerAltTelNo.TextDecimalLen = 2
        Me.txtResPerAltTelNo.TextFromGrid = CybeVia.TextFromGrid.NormalText
        Me.txtResPerAltTelNo.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtResPerAltTelNo.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtResPerAltTelNo.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtResPerAltTelNo.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtResPerAltTelNo.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtResPerAltTelNo.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtResPerAltTelNo.TextMaxLength = 0
        Me.txtResPerAltTelNo.TextPasswordChar = Nothing
        Me.txtResPerAltTelNo.Visible = False
        '
        'txtResPerAltSTDCode
        '
        Me.txtResPerAltSTDCode.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtResPerAltSTDCode.Location = New System.Drawing.Point(825, 194)
        Me.txtResPerAltSTDCode.Margin = New System.Windows.Forms.Padding(4)
        Me.txtResPerAltSTDCode.Name = "txtResPerAltSTDCode"
        Me.txtResPerAltSTDCode.Size = New System.Drawing.Size(235, 22)
        Me.txtResPerAltSTDCode.TabIndex = 65
        Me.txtResPerAltSTDCode.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtResPerAltSTDCode.TextControl = ""
        Me.txtResPerAltSTDCode.TextDecimalLen = 2
        Me.txtResPerAltSTDCode.TextFromGrid = CybeVia.TextFromGrid.NormalText
        Me.txtResPerAltSTDCode.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtResPerAltSTDCode.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtResPerAltSTDCode.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtResPerAltSTDCode.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtResPerAltSTDCode.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtResPerAltSTDCode.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtResPerAltSTDCode.TextMaxLength = 0
        Me.txtResPerAltSTDCode.TextPasswordChar = Nothing
        Me.txtResPerAltSTDCode.Visible = False
        '
        'txtResPerMobNo
        '
        Me.txtResPerMobNo.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtResPerMobNo.Location = New System.Drawing.Point(480, 271)
        Me.txtResPerMobNo.Margin = New System.Windows.Forms.Padding(4)
        Me.txtResPerMobNo.Name = "txtResPerMobNo"
        Me.txtResPerMobNo.Size = New System.Drawing.Size(235, 22)
        Me.txtResPerMobNo.TabIndex = 64
        Me.txtResPerMobNo.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtResPerMobNo.TextControl = ""
        Me.txtResPerMobNo.TextDecimalLen = 2
        Me.txtResPerMobNo.TextFromGrid = CybeVia.TextFromGrid.NormalText
        Me.txtResPerMobNo.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtResPerMobNo.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtResPerMobNo.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtResPerMobNo.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtResPerMobNo.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtResPerMobNo.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtResPerMobNo.TextMaxLength = 0
        Me.txtResPerMobNo.TextPasswordChar = Nothing
        Me.txtResPerMobNo.Visible = False
        '
        'txtResPerEmail
        '
        Me.txtResPerEmail.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtResPerEmail.Location = New System.Drawing.Point(480, 245)
        Me.txtResPerEmail.Margin = New System.Windows.Forms.Padding(4)
        Me.txtResPerEmail.Name = "txtResPerEmail"
        Me.txtResPerEmail.Size = New System.Drawing.Size(235, 22)
        Me.txtResPerEmail.TabIndex = 63
        Me.txtResPerEmail.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtResPerEmail.TextControl = ""
        Me.txtResPerEmail.TextDecimalLen = 2
        Me.txtResPerEmail.TextFromGrid = CybeVia.TextFromGrid.NormalText
        Me.txtResPerEmail.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtResPerEmail.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtResPerEmail.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtResPerEmail.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtResPerEmail.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtResPerEmail.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtResPerEmail.TextMaxLength = 0
        Me.txtResPerEmail.TextPasswordChar = Nothing
        Me.txtResPerEmail.Visible = False
        '
        'txtResPerTelNo
        '
        Me.txtResPerTelNo.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtResPerTelNo.Location = New System.Drawing.Point(480, 219)
        Me.txtResPerTelNo.Margin = New System.Windows.Forms.Padding(4)
        Me.txtResPerTelNo.Name = "txtResPerTelNo"
        Me.txtResPerTelNo.Size = New System.Drawing.Size(235, 22)
        Me.txtResPerTelNo.TabIndex = 62
        Me.txtResPerTelNo.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtResPerTelNo.TextControl = ""
        Me.txtResPerTelNo.TextDecimalLen = 2
        Me.txtResPerTelNo.TextFromGrid = CybeVia.TextFromGrid.NormalText
        Me.txtResPerTelNo.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtResPerTelNo.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtResPerTelNo.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtResPerTelNo.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtResPerTelNo.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtResPerTelNo.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtResPerTelNo.TextMaxLength = 0
        Me.txtResPerTelNo.TextPasswordChar = Nothing
        Me.txtResPerTelNo.Visible = False
        '
        'txtResPerSTDCode
        '
        Me.txtResPerSTDCode.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtResPerSTDCode.Location = New System.Drawing.Point(480, 194)
        Me.txtResPerSTDCode.Margin = New System.Windows.Forms.Padding(4)
        Me.txtResPerSTDCode.Name = "txtResPerSTDCode"
        Me.txtResPerSTDCode.Size = New System.Drawing.Size(235, 22)
        Me.txtResPerSTDCode.TabIndex = 61
        Me.txtResPerSTDCode.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtResPerSTDCode.TextControl = ""
        Me.txtResPerSTDCode.TextDecimalLen = 2
        Me.txtResPerSTDCode.TextFromGrid = CybeVia.TextFromGrid.NormalText
        Me.txtResPerSTDCode.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtResPerSTDCode.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtResPerSTDCode.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtResPerSTDCode.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtResPerSTDCode.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtResPerSTDCode.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtResPerSTDCode.TextMaxLength = 0
        Me.txtResPerSTDCode.TextPasswordChar = Nothing
        Me.txtResPerSTDCode.Visible = False
        '
        'txtResPerPincode
        '
        Me.txtResPerPincode.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtResPerPincode.Location = New System.Drawing.Point(140, 271)
        Me.txtResPerPincode.Margin = New System.Windows.Forms.Padding(4)
        Me.txtResPerPincode.Name = "txtResPerPincode"
        Me.txtResPerPincode.Size = New System.Drawing.Size(235, 22)
        Me.txtResPerPincode.TabIndex = 60
        Me.txtResPerPincode.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtResPerPincode.TextControl = ""
        Me.txtResPerPincode.TextDecimalLen = 2
        Me.txtResPerPincode.TextFromGrid = CybeVia.TextFromGrid.NormalText
        Me.txtResPerPincode.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtResPerPincode.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtResPerPincode.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtResPerPincode.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtResPerPincode.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtResPerPincode.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtResPerPincode.TextMaxLength = 0
        Me.txtResPerPincode.TextPasswordChar = Nothing
        Me.txtResPerPincode.Visible = False
        '
        'txtResPerDistrict
        '
        Me.txtResPerDistrict.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtResPerDistrict.Location = New System.Drawing.Point(140, 219)
        Me.txtResPerDistrict.Margin = New System.Windows.Forms.Padding(4)
        Me.txtResPerDistrict.Name = "txtResPerDistrict"
        Me.txtResPerDistrict.Size = New System.Drawing.Size(235, 22)
        Me.txtResPerDistrict.TabIndex = 58
        Me.txtResPerDistrict.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtResPerDistrict.TextControl = ""
        Me.txtResPerDistrict.TextDecimalLen = 2
        Me.txtResPerDistrict.TextFromGrid = CybeVia.TextFromGrid.NormalText
        Me.txtResPerDistrict.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtResPerDistrict.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtResPerDistrict.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtResPerDistrict.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtResPerDistrict.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtResPerDistrict.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtResPerDistrict.TextMaxLength = 0
        Me.txtResPerDistrict.TextPasswordChar = Nothing
        Me.txtResPerDistrict.Visible = False
        '
        'txtResPerLocation
        '
        Me.txtResPerLocation.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtResPerLocation.Location = New System.Drawing.Point(140, 194)
        Me.txtResPerLocation.Margin = New System.Windows.Forms.Padding(4)
        Me.txtResPerLocation.Name = "txtResPerLocation"
        Me.txtResPerLocation.Size = New System.Drawing.Size(235, 22)
        Me.txtResPerLocation.TabIndex = 57
        Me.txtResPerLocation.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtResPerLocation.TextControl = ""
        Me.txtResPerLocation.TextDecimalLen = 2
        Me.txtResPerLocation.TextFromGrid = CybeVia.TextFromGrid.NormalText
        Me.txtResPerLocation.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtResPerLocation.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtResPerLocation.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtResPerLocation.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtResPerLocation.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtResPerLocation.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtResPerLocation.TextMaxLength = 0
        Me.txtResPerLocation.TextPasswordChar = Nothing
        Me.txtResPerLocation.Visible = False
        '
        'txtResPerLane
        '
        Me.txtResPerLane.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtResPerLane.Location = New System.Drawing.Point(140, 168)
        Me.txtResPerLane.Margin = New System.Windows.Forms.Padding(4)
        Me.txtResPerLane.Name = "txtResPerLane"
        Me.txtResPerLane.Size = New System.Drawing.Size(235, 22)
        Me.txtResPerLane.TabIndex = 56
        Me.txtResPerLane.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtResPerLane.TextControl = ""
        Me.txtResPerLane.TextDecimalLen = 2
        Me.txtResPerLane.TextFromGrid = CybeVia.TextFromGrid.NormalText
        Me.txtResPerLane.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtResPerLane.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtResPerLane.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtResPerLane.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtResPerLane.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtResPerLane.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtResPerLane.TextMaxLength = 0
        Me.txtResPerLane.TextPasswordChar = Nothing
        Me.txtResPerLane.Visible = False
        '
        'txtResPerBuilding
        '
        Me.txtResPerBuilding.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtResPerBuilding.Location = New System.Drawing.Point(140, 142)
        Me.txtResPerBuilding.Margin = New System.Windows.Forms.Padding(4)
        Me.txtResPerBuilding.Name = "txtResPerBuilding"
        Me.txtResPerBuilding.Size = New System.Drawing.Size(235, 22)
        Me.txtResPerBuilding.TabIndex = 55
        Me.txtResPerBuilding.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtResPerBuilding.TextControl = ""
        Me.txtResPerBuilding.TextDecimalLen = 2
        Me.txtResPerBuilding.TextFromGrid = CybeVia.TextFromGrid.NormalText
        Me.txtResPerBuilding.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtResPerBuilding.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtResPerBuilding.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtResPerBuilding.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtResPerBuilding.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtResPerBuilding.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtResPerBuilding.TextMaxLength = 0
        Me.txtResPerBuilding.TextPasswordChar = Nothing
        Me.txtResPerBuilding.Visible = False
        '
        'txtResPerFlatNo
        '
        Me.txtResPerFlatNo.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtResPerFlatNo.Location = New System.Drawing.Point(140, 117)
        Me.txtResPerFlatNo.Margin = New System.Windows.Forms.Padding(4)
        Me.txtResPerFlatNo.Name = "txtResPerFlatNo"
        Me.txtResPerFlatNo.Size = New System.Drawing.Size(235, 22)
        Me.txtResPerFlatNo.TabIndex = 54
        Me.txtResPerFlatNo.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtResPerFlatNo.TextControl = ""
        Me.txtResPerFlatNo.TextDecimalLen = 2
        Me.txtResPerFlatNo.TextFromGrid = CybeVia.TextFromGrid.NormalText
        Me.txtResPerFlatNo.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtResPerFlatNo.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtResPerFlatNo.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtResPerFlatNo.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtResPerFlatNo.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtResPerFlatNo.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtResPerFlatNo.TextMaxLength = 0
        Me.txtResPerFlatNo.TextPasswordChar = Nothing
        Me.txtResPerFlatNo.Visible = False
        '
        'txtResPerPANNo
        '
        Me.txtResPerPANNo.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtResPerPANNo.Location = New System.Drawing.Point(140, 83)
        Me.txtResPerPANNo.Margin = New System.Windows.Forms.Padding(4)
        Me.txtResPerPANNo.Name = "txtResPerPANNo"
        Me.txtResPerPANNo.Size = New System.Drawing.Size(235, 22)
        Me.txtResPerPANNo.TabIndex = 53
        Me.txtResPerPANNo.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtResPerPANNo.TextControl = ""
        Me.txtResPerPANNo.TextDecimalLen = 2
        Me.txtResPerPANNo.TextFromGrid = CybeVia.TextFromGrid.NormalText
        Me.txtResPerPANNo.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtResPerPANNo.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtResPerPANNo.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtResPerPANNo.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtResPerPANNo.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtResPerPANNo.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtResPerPANNo.TextMaxLength = 0
        Me.txtResPerPANNo.TextPasswordChar = Nothing
        Me.txtResPerPANNo.Visible = False
        '
        'txtResPerDesignation
        '
        Me.txtResPerDesignation.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtResPerDesignation.Location = New System.Drawing.Point(140, 57)
        Me.txtResPerDesignation.Margin = New System.Windows.Forms.Padding(4)
        Me.txtResPerDesignation.Name = "txtResPerDesignation"
        Me.txtResPerDesignation.Size = New System.Drawing.Size(235, 22)
        Me.txtResPerDesignation.TabIndex = 52
        Me.txtResPerDesignation.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtResPerDesignation.TextControl = ""
        Me.txtResPerDesignation.TextDecimalLen = 2
        Me.txtResPerDesignation.TextFromGrid = CybeVia.TextFromGrid.NormalText
        Me.txtResPerDesignation.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtResPerDesignation.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtResPerDesignation.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtResPerDesignation.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtResPerDesignation.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtResPerDesignation.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtResPerDesignation.TextMaxLength = 0
        Me.txtResPerDesignation.TextPasswordChar = Nothing
        Me.txtResPerDesignation.Visible = False
        '
        'txtResPerSOWODO
        '
        Me.txtResPerSOWODO.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtResPerSOWODO.Location = New System.Drawing.Point(140, 30)
        Me.txtResPerSOWODO.Margin = New System.Windows.Forms.Padding(4)
        Me.txtResPerSOWODO.Name = "txtResPerSOWODO"
        Me.txtResPerSOWODO.Size = New System.Drawing.Size(235, 22)
        Me.txtResPerSOWODO.TabIndex = 51
        Me.txtResPerSOWODO.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtResPerSOWODO.TextControl = ""
        Me.txtResPerSOWODO.TextDecimalLen = 2
        Me.txtResPerSOWODO.TextFromGrid = CybeVia.TextFromGrid.NormalText
        Me.txtResPerSOWODO.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtResPerSOWODO.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtResPerSOWODO.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtResPerSOWODO.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtResPerSOWODO.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtResPerSOWODO.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtResPerSOWODO.TextMaxLength = 0
        Me.txtResPerSOWODO.TextPasswordChar = Nothing
        Me.txtResPerSOWODO.Visible = False
        '
        'txtResPerName
        '
        Me.txtResPerName.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtResPerName.Location = New System.Drawing.Point(140, 4)
        Me.txtResPerName.Margin = New System.Windows.Forms.Padding(4)
        Me.txtResPerName.Name = "txtResPerName"
        Me.txtResPerName.Size = New System.Drawing.Size(235, 22)
        Me.txtResPerName.TabIndex = 50
        Me.txtResPerName.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtResPerName.TextControl = ""
        Me.txtResPerName.TextDecimalLen = 2
        Me.txtResPerName.TextFromGrid = CybeVia.TextFromGrid.NormalText
        Me.txtResPerName.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtResPerName.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtResPerName.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtResPerName.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtResPerName.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtResPerName.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtResPerName.TextMaxLength = 0
        Me.txtResPerName.TextPasswordChar = Nothing
        Me.txtResPerName.Visible = False
        '
        'TabPage8
        '
        Me.TabPage8.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.TabPage8.Controls.Add(Me.Button21)
        Me.TabPage8.Controls.Add(Me.Label127)
        Me.TabPage8.Controls.Add(Me.Label126)
        Me.TabPage8.Controls.Add(Me.Button13)
        Me.TabPage8.Controls.Add(Me.txtEnableTDSTCSAmt)
        Me.TabPage8.Controls.Add(Me.txtRoundOffType)
        Me.TabPage8.Controls.Add(Me.txtEnableTDSDutyAmt)
        Me.TabPage8.Location = New System.Drawing.Point(4, 22)
        Me.TabPage8.Name = "TabPage8"
        Me.TabPage8.Size = New System.Drawing.Size(1066, 441)
        Me.TabPage8.TabIndex = 2
        Me.TabPage8.Text = "Amount Round Off"
        '
        'Button21
        '
        Me.Button21.Location = New System.Drawing.Point(6, 413)
        Me.Button21.Name = "Button21"
        Me.Button21.Size = New System.Drawing.Size(93, 23)
        Me.Button21.TabIndex = 15298
        Me.Button21.Text = "<<= F1 - Back"
        Me.Button21.UseVisualStyleBackColor = True
        '
        'Label127
        '
        Me.Label127.AutoSize = True
        Me.Label127.Enabled = False
        Me.Label127.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label127.Location = New System.Drawing.Point(10, 37)
        Me.Label127.Name = "Label127"
        Me.Label127.Size = New System.Drawing.Size(212, 16)
        Me.Label127.TabIndex = 15297
        Me.Label127.Text = "Rounded off the TDS/TCS Amount"
        '
        'Label126
        '
        Me.Label126.AutoSize = True
        Me.Label126.Enabled = False
        Me.Label126.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label126.Location = New System.Drawing.Point(10, 15)
        Me.Label126.Name = "Label126"
        Me.Label126.Size = New System.Drawing.Size(214, 16)
        Me.Label126.TabIndex = 15237
        Me.Label126.Text = "Round Off TDS/TCS Duty Amounts"
        '
        'Button13
        '
        Me.Button13.Location = New System.Drawing.Point(968, 413)
        Me.Button13.Name = "Button13"
        Me.Button13.Size = New System.Drawing.Size(93, 23)
        Me.Button13.TabIndex = 73
        Me.Button13.Text = "Next - F2 =>>"
        Me.Button13.UseVisualStyleBackColor = True
        '
        'txtEnableTDSTCSAmt
        '
        Me.txtEnableTDSTCSAmt.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtEnableTDSTCSAmt.Location = New System.Drawing.Point(243, 37)
        Me.txtEnableTDSTCSAmt.Margin = New System.Windows.Forms.Padding(4)
        Me.txtEnableTDSTCSAmt.Name = "txtEnableTDSTCSAmt"
        Me.txtEnableTDSTCSAmt.Size = New System.Drawing.Size(23, 22)
        Me.txtEnableTDSTCSAmt.TabIndex = 72
        Me.txtEnableTDSTCSAmt.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtEnableTDSTCSAmt.TextControl = "N"
        Me.txtEnableTDSTCSAmt.TextDecimalLen = 2
        Me.txtEnableTDSTCSAmt.TextFromGrid = CybeVia.TextFromGrid.NormalText
        Me.txtEnableTDSTCSAmt.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtEnableTDSTCSAmt.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtEnableTDSTCSAmt.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtEnableTDSTCSAmt.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtEnableTDSTCSAmt.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtEnableTDSTCSAmt.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtEnableTDSTCSAmt.TextMaxLength = 0
        Me.txtEnableTDSTCSAmt.TextPasswordChar = Nothing
        Me.txtEnableTDSTCSAmt.Visible = False
        '
        'txtRoundOffType
        '
        Me.txtRoundOffType.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtRoundOffType.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.txtRoundOffType.Location = New System.Drawing.Point(277, 11)
        Me.txtRoundOffType.Name = "txtRoundOffType"
        Me.txtRoundOffType.Size = New System.Drawing.Size(235, 22)
        Me.txtRoundOffType.TabIndex = 71
        Me.txtRoundOffType.TextControl = ""
        Me.txtRoundOffType.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.txtRoundOffType.TextListHeight = 114
        Me.txtRoundOffType.Visible = False
        '
        'txtEnableTDSDutyAmt
        '
        Me.txtEnableTDSDutyAmt.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtEnableTDSDutyAmt.Location = New System.Drawing.Point(243, 11)
        Me.txtEnableTDSDutyAmt.Margin = New System.Windows.Forms.Padding(4)
        Me.txtEnableTDSDutyAmt.Name = "txtEnableTDSDutyAmt"
        Me.txtEnableTDSDutyAmt.Size = New System.Drawing.Size(23, 22)
        Me.txtEnableTDSDutyAmt.TabIndex = 70
        Me.txtEnableTDSDutyAmt.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtEnableTDSDutyAmt.TextControl = "N"
        Me.txtEnableTDSDutyAmt.TextDecimalLen = 2
        Me.txtEnableTDSDutyAmt.TextFromGrid = CybeVia.TextFromGrid.NormalText
        Me.txtEnableTDSDutyAmt.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtEnableTDSDutyAmt.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtEnableTDSDutyAmt.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtEnableTDSDutyAmt.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtEnableTDSDutyAmt.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtEnableTDSDutyAmt.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtEnableTDSDutyAmt.TextMaxLength = 0
        Me.txtEnableTDSDutyAmt.TextPasswordChar = Nothing
        Me.txtEnableTDSDutyAmt.Visible = False
        '
        'Label122
        '
        Me.Label122.AutoSize = True
        Me.Label122.Enabled = False
        Me.Label122.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label122.Location = New System.Drawing.Point(426, 10)
        Me.Label122.Name = "Label122"
        Me.Label122.Size = New System.Drawing.Size(85, 16)
        Me.Label122.TabIndex = 15233
        Me.Label122.Text = "TDS Caption"
        '
        'Label121
        '
        Me.Label121.AutoSize = True
        Me.Label121.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label121.Location = New System.Drawing.Point(218, 10)
        Me.Label121.Name = "Label121"
        Me.Label121.Size = New System.Drawing.Size(81, 16)
        Me.Label121.TabIndex = 15232
        Me.Label121.Text = "Enable TCS"
        '
        'Label120
        '
        Me.Label120.AutoSize = True
        Me.Label120.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label120.Location = New System.Drawing.Point(10, 10)
        Me.Label120.Name = "Label120"
        Me.Label120.Size = New System.Drawing.Size(82, 16)
        Me.Label120.TabIndex = 15230
        Me.Label120.Text = "Enable TDS"
        '
        'txtTDSCaption
        '
        Me.txtTDSCaption.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtTDSCaption.Location = New System.Drawing.Point(548, 7)
        Me.txtTDSCaption.Margin = New System.Windows.Forms.Padding(4)
        Me.txtTDSCaption.Name = "txtTDSCaption"
        Me.txtTDSCaption.Size = New System.Drawing.Size(74, 22)
        Me.txtTDSCaption.TabIndex = 29
        Me.txtTDSCaption.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtTDSCaption.TextControl = "TDS"
        Me.txtTDSCaption.TextDecimalLen = 2
        Me.txtTDSCaption.TextFromGrid = CybeVia.TextFromGrid.NormalText
        Me.txtTDSCaption.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtTDSCaption.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtTDSCaption.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtTDSCaption.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtTDSCaption.TextLoadType = CybeVia.TextLoadType.NormalCase
        Me.txtTDSCaption.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtTDSCaption.TextMaxLength = 3
        Me.txtTDSCaption.TextPasswordChar = Nothing
        Me.txtTDSCaption.Visible = False
        '
        'txtEnableTCS
        '
        Me.txtEnableTCS.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtEnableTCS.Location = New System.Drawing.Point(336, 7)
        Me.txtEnableTCS.Margin = New System.Windows.Forms.Padding(4)
        Me.txtEnableTCS.Name = "txtEnableTCS"
        Me.txtEnableTCS.Size = New System.Drawing.Size(23, 22)
        Me.txtEnableTCS.TabIndex = 28
        Me.txtEnableTCS.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtEnableTCS.TextControl = "N"
        Me.txtEnableTCS.TextDecimalLen = 2
        Me.txtEnableTCS.TextFromGrid = CybeVia.TextFromGrid.NormalText
        Me.txtEnableTCS.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtEnableTCS.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtEnableTCS.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtEnableTCS.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtEnableTCS.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtEnableTCS.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtEnableTCS.TextMaxLength = 0
        Me.txtEnableTCS.TextPasswordChar = Nothing
        '
        'txtEnableTDS
        '
        Me.txtEnableTDS.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtEnableTDS.Location = New System.Drawing.Point(153, 7)
        Me.txtEnableTDS.Margin = New System.Windows.Forms.Padding(4)
        Me.txtEnableTDS.Name = "txtEnableTDS"
        Me.txtEnableTDS.Size = New System.Drawing.Size(23, 22)
        Me.txtEnableTDS.TabIndex = 27
        Me.txtEnableTDS.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtEnableTDS.TextControl = "N"
        Me.txtEnableTDS.TextDecimalLen = 2
        Me.txtEnableTDS.TextFromGrid = CybeVia.TextFromGrid.NormalText
        Me.txtEnableTDS.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtEnableTDS.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtEnableTDS.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtEnableTDS.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtEnableTDS.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtEnableTDS.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtEnableTDS.TextMaxLength = 0
        Me.txtEnableTDS.TextPasswordChar = Nothing
        '
        'TabGeneral
        '
        Me.TabGeneral.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.TabGeneral.Controls.Add(Me.cmdVchCaption)
        Me.TabGeneral.Controls.Add(Me.Label129)
        Me.TabGeneral.Controls.Add(Me.Label110)
        Me.TabGeneral.Controls.Add(Me.Label38)
        Me.TabGeneral.Controls.Add(Me.Button11)
        Me.TabGeneral.Controls.Add(Me.Button12)
        Me.TabGeneral.Controls.Add(Me.Label79)
        Me.TabGeneral.Controls.Add(Me.Label78)
        Me.TabGeneral.Controls.Add(Me.Label73)
        Me.TabGeneral.Controls.Add(Me.Label74)
        Me.TabGeneral.Controls.Add(Me.Label75)
        Me.TabGeneral.Controls.Add(Me.Label76)
        Me.TabGeneral.Controls.Add(Me.Label77)
        Me.TabGeneral.Controls.Add(Me.Label72)
        Me.TabGeneral.Controls.Add(Me.Label71)
        Me.TabGeneral.Controls.Add(Me.Label70)
        Me.TabGeneral.Controls.Add(Me.Label69)
        Me.TabGeneral.Controls.Add(Me.Label68)
        Me.TabGeneral.Controls.Add(Me.Label67)
        Me.TabGeneral.Controls.Add(Me.Label65)
        Me.TabGeneral.Controls.Add(Me.Button10)
        Me.TabGeneral.Controls.Add(Me.Label61)
        Me.TabGeneral.Controls.Add(Me.txtEnableRemarkModCancel)
        Me.TabGeneral.Controls.Add(Me.txtEnableAccVchImg)
        Me.TabGeneral.Controls.Add(Me.txtEnableNotesVchMast)
        Me.TabGeneral.Controls.Add(Me.KpListIntelligentSearch)
        Me.TabGeneral.Controls.Add(Me.KpListExportedFile)
        Me.TabGeneral.Controls.Add(Me.txtEnableMastEndofList)
        Me.TabGeneral.Controls.Add(Me.txtEnableChangeVchCaption)
        Me.TabGeneral.Controls.Add(Me.txtUserDetailVchMast)
        Me.TabGeneral.Controls.Add(Me.txtEnableBindDataHDD)
        Me.TabGeneral.Controls.Add(Me.txtEnableVchAudit)
        Me.TabGeneral.Controls.Add(Me.txtEnableShowVchAudit)
        Me.TabGeneral.Controls.Add(Me.txtEnableThoughtDay)
        Me.TabGeneral.Controls.Add(Me.txtEnableUserImageSign)
        Me.TabGeneral.Controls.Add(Me.txtEnableTrackingNo)
        Me.TabGeneral.Controls.Add(Me.txtEnablePrintSaleDupCopy)
        Me.TabGeneral.Controls.Add(Me.txtEnableDataAuditTrial)
        Me.TabGeneral.Location = New System.Drawing.Point(4, 22)
        Me.TabGeneral.Name = "TabGeneral"
        Me.TabGeneral.Size = New System.Drawing.Size(1103, 557)
        Me.TabGeneral.TabIndex = 3
        Me.TabGeneral.Text = "Power Features"
        '
        'cmdVchCaption
        '
        Me.cmdVchCaption.Location = New System.Drawing.Point(416, 295)
        Me.cmdVchCaption.Name = "cmdVchCaption"
        Me.cmdVchCaption.Size = New System.Drawing.Size(93, 23)
        Me.cmdVchCaption.TabIndex = 155584
        Me.cmdVchCaption.Text = "Configure"
        Me.cmdVchCaption.UseVisualStyleBackColor = True
        Me.cmdVchCaption.Visible = False
        '
        'Label129
        '
        Me.Label129.AutoSize = True
        Me.Label129.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label129.Location = New System.Drawing.Point(15, 63)
        Me.Label129.Name = "Label129"
        Me.Label129.Size = New System.Drawing.Size(354, 16)
        Me.Label129.TabIndex = 155583
        Me.Label129.Text = "Ask for Remark During Voucher Modification / Cancellation"
        '
        'Label110
        '
        Me.Label110.AutoSize = True
        Me.Label110.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label110.Location = New System.Drawing.Point(15, 398)
        Me.Label110.Name = "Label110"
        Me.Label110.Size = New System.Drawing.Size(187, 16)
        Me.Label110.TabIndex = 155572
        Me.Label110.Text = "Maintain Image with  Vouchers"
        '
        'Label38
        '
        Me.Label38.AutoSize = True
        Me.Label38.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label38.Location = New System.Drawing.Point(15, 372)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(227, 16)
        Me.Label38.TabIndex = 15203
        Me.Label38.Text = "Maintain Notes with Master/Vouchers"
        '
        'Button11
        '
        Me.Button11.Location = New System.Drawing.Point(1004, 528)
        Me.Button11.Name = "Button11"
        Me.Button11.Size = New System.Drawing.Size(93, 23)
        Me.Button11.TabIndex = 21
        Me.Button11.Text = "Next - F2 =>>"
        Me.Button11.UseVisualStyleBackColor = True
        '
        'Button12
        '
        Me.Button12.Location = New System.Drawing.Point(6, 528)
        Me.Button12.Name = "Button12"
        Me.Button12.Size = New System.Drawing.Size(93, 23)
        Me.Button12.TabIndex = 0
        Me.Button12.Text = "<<= F1 - Back"
        Me.Button12.UseVisualStyleBackColor = True
        '
        'Label79
        '
        Me.Label79.AutoSize = True
        Me.Label79.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label79.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label79.Location = New System.Drawing.Point(15, 348)
        Me.Label79.Name = "Label79"
        Me.Label79.Size = New System.Drawing.Size(341, 15)
        Me.Label79.TabIndex = 15201
        Me.Label79.Text = "(Please Note: Title Tag should be configured in Sales Invoice)"
        '
        'Label78
        '
        Me.Label78.AutoSize = True
        Me.Label78.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label78.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label78.Location = New System.Drawing.Point(417, 195)
        Me.Label78.Name = "Label78"
        Me.Label78.Size = New System.Drawing.Size(198, 15)
        Me.Label78.TabIndex = 15200
        Me.Label78.Text = "(To be activated for individual User)"
        '
        'Label73
        '
        Me.Label73.AutoSize = True
        Me.Label73.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label73.Location = New System.Drawing.Point(15, 246)
        Me.Label73.Name = "Label73"
        Me.Label73.Size = New System.Drawing.Size(204, 16)
        Me.Label73.TabIndex = 15199
        Me.Label73.Text = "Maintain Tracking No. in Voucher"
        '
        'Label74
        '
        Me.Label74.AutoSize = True
        Me.Label74.Enabled = False
        Me.Label74.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label74.Location = New System.Drawing.Point(15, 272)
        Me.Label74.Name = "Label74"
        Me.Label74.Size = New System.Drawing.Size(270, 16)
        Me.Label74.TabIndex = 15198
        Me.Label74.Text = "Intelligent Search in Master's Drop Down List"
        '
        'Label75
        '
        Me.Label75.AutoSize = True
        Me.Label75.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label75.Location = New System.Drawing.Point(15, 424)
        Me.Label75.Name = "Label75"
        Me.Label75.Size = New System.Drawing.Size(295, 16)
        Me.Label75.TabIndex = 15197
        Me.Label75.Text = "Show <--End of List--> in Master's Drop Down List"
        '
        'Label76
        '
        Me.Label76.AutoSize = True
        Me.Label76.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label76.Location = New System.Drawing.Point(15, 299)
        Me.Label76.Name = "Label76"
        Me.Label76.Size = New System.Drawing.Size(207, 16)
        Me.Label76.TabIndex = 15196
        Me.Label76.Text = "Change Voucher Type Caption(s)"
        '
        'Label77
        '
        Me.Label77.AutoSize = True
        Me.Label77.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label77.Location = New System.Drawing.Point(15, 326)
        Me.Label77.Name = "Label77"
        Me.Label77.Size = New System.Drawing.Size(318, 16)
        Me.Label77.TabIndex = 15195
        Me.Label77.Text = "Print 'Duplicate Copy' While re-printing Sales Invoice"
        '
        'Label72
        '
        Me.Label72.AutoSize = True
        Me.Label72.Enabled = False
        Me.Label72.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label72.Location = New System.Drawing.Point(15, 35)
        Me.Label72.Name = "Label72"
        Me.Label72.Size = New System.Drawing.Size(243, 16)
        Me.Label72.TabIndex = 15194
        Me.Label72.Text = "Show User Details in Vouchers/Masters"
        '
        'Label71
        '
        Me.Label71.AutoSize = True
        Me.Label71.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label71.Location = New System.Drawing.Point(15, 88)
        Me.Label71.Name = "Label71"
        Me.Label71.Size = New System.Drawing.Size(285, 16)
        Me.Label71.TabIndex = 15193
        Me.Label71.Text = "Delete Exported Files on Closing the Company"
        '
        'Label70
        '
        Me.Label70.AutoSize = True
        Me.Label70.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label70.Location = New System.Drawing.Point(15, 115)
        Me.Label70.Name = "Label70"
        Me.Label70.Size = New System.Drawing.Size(196, 16)
        Me.Label70.TabIndex = 15192
        Me.Label70.Text = "Bind data with specified HDD(s)"
        '
        'Label69
        '
        Me.Label69.AutoSize = True
        Me.Label69.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label69.Location = New System.Drawing.Point(15, 141)
        Me.Label69.Name = "Label69"
        Me.Label69.Size = New System.Drawing.Size(155, 16)
        Me.Label69.TabIndex = 15191
        Me.Label69.Text = "Enable Voucher Auditing"
        '
        'Label68
        '
        Me.Label68.AutoSize = True
        Me.Label68.Enabled = False
        Me.Label68.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label68.Location = New System.Drawing.Point(15, 169)
        Me.Label68.Name = "Label68"
        Me.Label68.Size = New System.Drawing.Size(192, 16)
        Me.Label68.TabIndex = 15190
        Me.Label68.Text = "Show Audit Details in Vouchers"
        '
        'Label67
        '
        Me.Label67.AutoSize = True
        Me.Label67.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label67.Location = New System.Drawing.Point(15, 194)
        Me.Label67.Name = "Label67"
        Me.Label67.Size = New System.Drawing.Size(175, 16)
        Me.Label67.TabIndex = 15189
        Me.Label67.Text = "Display Thought of The Day"
        '
        'Label65
        '
        Me.Label65.AutoSize = True
        Me.Label65.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label65.Location = New System.Drawing.Point(15, 220)
        Me.Label65.Name = "Label65"
        Me.Label65.Size = New System.Drawing.Size(242, 16)
        Me.Label65.TabIndex = 15188
        Me.Label65.Text = "Maintain Image and Signature with User"
        '
        'Button10
        '
        Me.Button10.Location = New System.Drawing.Point(419, 137)
        Me.Button10.Name = "Button10"
        Me.Button10.Size = New System.Drawing.Size(93, 23)
        Me.Button10.TabIndex = 6
        Me.Button10.Text = "Configure"
        Me.Button10.UseVisualStyleBackColor = True
        Me.Button10.Visible = False
        '
        'Label61
        '
        Me.Label61.AutoSize = True
        Me.Label61.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label61.Location = New System.Drawing.Point(15, 10)
        Me.Label61.Name = "Label61"
        Me.Label61.Size = New System.Drawing.Size(153, 16)
        Me.Label61.TabIndex = 15186
        Me.Label61.Text = "Maintain Data Audit Trail"
        '
        'txtEnableRemarkModCancel
        '
        Me.txtEnableRemarkModCancel.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtEnableRemarkModCancel.Location = New System.Drawing.Point(388, 58)
        Me.txtEnableRemarkModCancel.Margin = New System.Windows.Forms.Padding(4)
        Me.txtEnableRemarkModCancel.Name = "txtEnableRemarkModCancel"
        Me.txtEnableRemarkModCancel.Size = New System.Drawing.Size(22, 22)
        Me.txtEnableRemarkModCancel.TabIndex = 3
        Me.txtEnableRemarkModCancel.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtEnableRemarkModCancel.TextControl = "N"
        Me.txtEnableRemarkModCancel.TextDecimalLen = 2
        Me.txtEnableRemarkModCancel.TextFromGrid = CybeVia.TextFromGrid.NormalText
        Me.txtEnableRemarkModCancel.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtEnableRemarkModCancel.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtEnableRemarkModCancel.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtEnableRemarkModCancel.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtEnableRemarkModCancel.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtEnableRemarkModCancel.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtEnableRemarkModCancel.TextMaxLength = 0
        Me.txtEnableRemarkModCancel.TextPasswordChar = Nothing
        '
        'txtEnableAccVchImg
        '
        Me.txtEnableAccVchImg.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtEnableAccVchImg.Location = New System.Drawing.Point(388, 395)
        Me.txtEnableAccVchImg.Margin = New System.Windows.Forms.Padding(4)
        Me.txtEnableAccVchImg.Name = "txtEnableAccVchImg"
        Me.txtEnableAccVchImg.Size = New System.Drawing.Size(21, 22)
        Me.txtEnableAccVchImg.TabIndex = 15
        Me.txtEnableAccVchImg.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtEnableAccVchImg.TextControl = "N"
        Me.txtEnableAccVchImg.TextDecimalLen = 2
        Me.txtEnableAccVchImg.TextFromGrid = CybeVia.TextFromGrid.NormalText
        Me.txtEnableAccVchImg.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtEnableAccVchImg.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtEnableAccVchImg.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtEnableAccVchImg.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtEnableAccVchImg.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtEnableAccVchImg.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtEnableAccVchImg.TextMaxLength = 0
        Me.txtEnableAccVchImg.TextPasswordChar = Nothing
        '
        'txtEnableNotesVchMast
        '
        Me.txtEnableNotesVchMast.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtEnableNotesVchMast.Location = New System.Drawing.Point(388, 369)
        Me.txtEnableNotesVchMast.Margin = New System.Windows.Forms.Padding(4)
        Me.txtEnableNotesVchMast.Name = "txtEnableNotesVchMast"
        Me.txtEnableNotesVchMast.Size = New System.Drawing.Size(22, 22)
        Me.txtEnableNotesVchMast.TabIndex = 14
        Me.txtEnableNotesVchMast.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtEnableNotesVchMast.TextControl = "N"
        Me.txtEnableNotesVchMast.TextDecimalLen = 2
        Me.txtEnableNotesVchMast.TextFromGrid = CybeVia.TextFromGrid.NormalText
        Me.txtEnableNotesVchMast.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtEnableNotesVchMast.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtEnableNotesVchMast.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtEnableNotesVchMast.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtEnableNotesVchMast.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtEnableNotesVchMast.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtEnableNotesVchMast.TextMaxLength = 0
        Me.txtEnableNotesVchMast.TextPasswordChar = Nothing
        '
        'KpListIntelligentSearch
        '
        Me.KpListIntelligentSearch.Enabled = False
        Me.KpListIntelligentSearch.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.KpListIntelligentSearch.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.KpListIntelligentSearch.Location = New System.Drawing.Point(388, 269)
        Me.KpListIntelligentSearch.Name = "KpListIntelligentSearch"
        Me.KpListIntelligentSearch.Size = New System.Drawing.Size(163, 23)
        Me.KpListIntelligentSearch.TabIndex = 11
        Me.KpListIntelligentSearch.TextControl = ""
        Me.KpListIntelligentSearch.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.KpListIntelligentSearch.TextListHeight = 114
        '
        'KpListExportedFile
        '
        Me.KpListExportedFile.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.KpListExportedFile.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.KpListExportedFile.Location = New System.Drawing.Point(388, 85)
        Me.KpListExportedFile.Name = "KpListExportedFile"
        Me.KpListExportedFile.Size = New System.Drawing.Size(163, 23)
        Me.KpListExportedFile.TabIndex = 4
        Me.KpListExportedFile.TextControl = ""
        Me.KpListExportedFile.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.KpListExportedFile.TextListHeight = 114
        '
        'txtEnableMastEndofList
        '
        Me.txtEnableMastEndofList.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtEnableMastEndofList.Location = New System.Drawing.Point(388, 422)
        Me.txtEnableMastEndofList.Margin = New System.Windows.Forms.Padding(4)
        Me.txtEnableMastEndofList.Name = "txtEnableMastEndofList"
        Me.txtEnableMastEndofList.Size = New System.Drawing.Size(22, 22)
        Me.txtEnableMastEndofList.TabIndex = 17
        Me.txtEnableMastEndofList.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtEnableMastEndofList.TextControl = "N"
        Me.txtEnableMastEndofList.TextDecimalLen = 2
    End Sub

End Class
