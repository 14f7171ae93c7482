<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAccGrp
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.cmdSave = New System.Windows.Forms.Button()
        Me.cmdQuit = New System.Windows.Forms.Button()
        Me.lblUdrGrp = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lblMaxCrLmt = New System.Windows.Forms.Label()
        Me.lblMaintCrLmt = New System.Windows.Forms.Label()
        Me.lblDefGroup = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.ApplicableAllSubGrp = New CybeVia.KPTextBox()
        Me.txtName = New CybeVia.KPTextBox()
        Me.txtAlias = New CybeVia.KPTextBox()
        Me.txtPrimary = New CybeVia.KPTextBox()
        Me.txtUnderGrp = New CybeVia.KPListBox()
        Me.txtMaintainCr = New CybeVia.KPTextBox()
        Me.txtMaxCr = New CybeVia.KPTextBox()
        Me.txtOptFldConfig = New CybeVia.KPListDefault()
        Me.txtAccount = New CybeVia.KPTextBox()
        Me.txtEnableAutoAlias = New CybeVia.KPTextBox()
        Me.txtPrefix = New CybeVia.KPTextBox()
        Me.txtSuffix = New CybeVia.KPTextBox()
        Me.txtStartingNumber = New CybeVia.KPTextBox()
        Me.txtFixLength = New CybeVia.KPTextBox()
        Me.txtTotalLength = New CybeVia.KPTextBox()
        Me.txtPadChr = New CybeVia.KPTextBox()
        Me.KpGroup3 = New CybeVia.KPGroup()
        Me.txtNameGrid = New CybeVia.KPTextBox()
        Me.ListType = New CybeVia.KPListDefault()
        Me.ListYesNo = New CybeVia.KPListDefault()
        Me.KpGridW1 = New CybeVia.KPGridW()
        Me.KpGroup2 = New CybeVia.KPGroup()
        Me.KpGroup1 = New CybeVia.KPGroup()
        Me.KpBackScreen1 = New CybeVia.KPBackScreen()
        Me.LblCheckListDetail = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'cmdSave
        '
        Me.cmdSave.Location = New System.Drawing.Point(601, 601)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(93, 23)
        Me.cmdSave.TabIndex = 17
        Me.cmdSave.Text = "Save"
        Me.cmdSave.UseVisualStyleBackColor = True
        '
        'cmdQuit
        '
        Me.cmdQuit.Location = New System.Drawing.Point(700, 599)
        Me.cmdQuit.Name = "cmdQuit"
        Me.cmdQuit.Size = New System.Drawing.Size(94, 25)
        Me.cmdQuit.TabIndex = 18
        Me.cmdQuit.Text = "Quit"
        Me.cmdQuit.UseVisualStyleBackColor = True
        '
        'lblUdrGrp
        '
        Me.lblUdrGrp.AutoSize = True
        Me.lblUdrGrp.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblUdrGrp.Location = New System.Drawing.Point(10, 121)
        Me.lblUdrGrp.Name = "lblUdrGrp"
        Me.lblUdrGrp.Size = New System.Drawing.Size(85, 16)
        Me.lblUdrGrp.TabIndex = 15016
        Me.lblUdrGrp.Text = "Under Group"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(10, 96)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(128, 16)
        Me.Label3.TabIndex = 15014
        Me.Label3.Text = "Primary Group (Y/N)"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(10, 71)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(38, 16)
        Me.Label2.TabIndex = 15012
        Me.Label2.Text = "Alias"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(10, 46)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(45, 16)
        Me.Label1.TabIndex = 15010
        Me.Label1.Text = "Group"
        '
        'lblMaxCrLmt
        '
        Me.lblMaxCrLmt.AutoSize = True
        Me.lblMaxCrLmt.Enabled = False
        Me.lblMaxCrLmt.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMaxCrLmt.Location = New System.Drawing.Point(284, 148)
        Me.lblMaxCrLmt.Name = "lblMaxCrLmt"
        Me.lblMaxCrLmt.Size = New System.Drawing.Size(104, 16)
        Me.lblMaxCrLmt.TabIndex = 15146
        Me.lblMaxCrLmt.Text = "Max. Credit Limit"
        '
        'lblMaintCrLmt
        '
        Me.lblMaintCrLmt.AutoSize = True
        Me.lblMaintCrLmt.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMaintCrLmt.Location = New System.Drawing.Point(10, 146)
        Me.lblMaintCrLmt.Name = "lblMaintCrLmt"
        Me.lblMaintCrLmt.Size = New System.Drawing.Size(126, 16)
        Me.lblMaintCrLmt.TabIndex = 15145
        Me.lblMaintCrLmt.Text = "Maintain Credit Limit"
        '
        'lblDefGroup
        '
        Me.lblDefGroup.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDefGroup.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblDefGroup.Location = New System.Drawing.Point(13, 583)
        Me.lblDefGroup.Name = "lblDefGroup"
        Me.lblDefGroup.Size = New System.Drawing.Size(508, 18)
        Me.lblDefGroup.TabIndex = 15223
        Me.lblDefGroup.Text = "(Group Default Name -"
        Me.lblDefGroup.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblDefGroup.Visible = False
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(434, 189)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(174, 16)
        Me.Label4.TabIndex = 15226
        Me.Label4.Text = "No. Of  Opt. Fields Required"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(16, 189)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(223, 16)
        Me.Label8.TabIndex = 15298
        Me.Label8.Text = "Account Optional Field Configuration"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Enabled = False
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(240, 529)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(82, 16)
        Me.Label6.TabIndex = 15435
        Me.Label6.Text = "Pading Char"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Enabled = False
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(19, 526)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(82, 16)
        Me.Label7.TabIndex = 15434
        Me.Label7.Text = "Total Length"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Enabled = False
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(19, 500)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(68, 16)
        Me.Label5.TabIndex = 15433
        Me.Label5.Text = "Fix Length"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Enabled = False
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(437, 475)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(104, 16)
        Me.Label9.TabIndex = 15432
        Me.Label9.Text = "Starting Number"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Enabled = False
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(240, 475)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(39, 16)
        Me.Label10.TabIndex = 15431
        Me.Label10.Text = "Suffix"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Enabled = False
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(19, 475)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(41, 16)
        Me.Label11.TabIndex = 15430
        Me.Label11.Text = "Prefix"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Enabled = False
        Me.Label12.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.Location = New System.Drawing.Point(19, 449)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(114, 16)
        Me.Label12.TabIndex = 15439
        Me.Label12.Text = "Enable Auto Alias"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Enabled = False
        Me.Label16.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.Location = New System.Drawing.Point(19, 552)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(183, 16)
        Me.Label16.TabIndex = 15480
        Me.Label16.Text = "Applicable on All Sub Groups"
        '
        'ApplicableAllSubGrp
        '
        Me.ApplicableAllSubGrp.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.ApplicableAllSubGrp.Location = New System.Drawing.Point(244, 549)
        Me.ApplicableAllSubGrp.Name = "ApplicableAllSubGrp"
        Me.ApplicableAllSubGrp.Size = New System.Drawing.Size(22, 23)
        Me.ApplicableAllSubGrp.TabIndex = 16
        Me.ApplicableAllSubGrp.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.ApplicableAllSubGrp.TextControl = "N"
        Me.ApplicableAllSubGrp.TextDecimalLen = 2
        Me.ApplicableAllSubGrp.TextFromGrid = CybeVia.TextFromGrid.NormalText
        Me.ApplicableAllSubGrp.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.ApplicableAllSubGrp.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.ApplicableAllSubGrp.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.ApplicableAllSubGrp.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.ApplicableAllSubGrp.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.ApplicableAllSubGrp.TextLocked = CybeVia.TextLocked.LockFalse
        Me.ApplicableAllSubGrp.TextMaxLength = 0
        Me.ApplicableAllSubGrp.TextPasswordChar = Nothing
        Me.ApplicableAllSubGrp.Visible = False
        '
        'txtName
        '
        Me.txtName.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtName.Location = New System.Drawing.Point(241, 43)
        Me.txtName.Name = "txtName"
        Me.txtName.Size = New System.Drawing.Size(357, 23)
        Me.txtName.TabIndex = 0
        Me.txtName.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtName.TextControl = ""
        Me.txtName.TextDecimalLen = 2
        Me.txtName.TextFromGrid = CybeVia.TextFromGrid.NormalText
        Me.txtName.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtName.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtName.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtName.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtName.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtName.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtName.TextMaxLength = 50
        Me.txtName.TextPasswordChar = Nothing
        '
        'txtAlias
        '
        Me.txtAlias.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtAlias.Location = New System.Drawing.Point(241, 68)
        Me.txtAlias.Name = "txtAlias"
        Me.txtAlias.Size = New System.Drawing.Size(357, 22)
        Me.txtAlias.TabIndex = 1
        Me.txtAlias.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtAlias.TextControl = ""
        Me.txtAlias.TextDecimalLen = 2
        Me.txtAlias.TextFromGrid = CybeVia.TextFromGrid.NormalText
        Me.txtAlias.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtAlias.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtAlias.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtAlias.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtAlias.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtAlias.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtAlias.TextMaxLength = 50
        Me.txtAlias.TextPasswordChar = Nothing
        '
        'txtPrimary
        '
        Me.txtPrimary.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtPrimary.Location = New System.Drawing.Point(241, 93)
        Me.txtPrimary.Name = "txtPrimary"
        Me.txtPrimary.Size = New System.Drawing.Size(22, 22)
        Me.txtPrimary.TabIndex = 2
        Me.txtPrimary.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtPrimary.TextControl = "N"
        Me.txtPrimary.TextDecimalLen = 2
        Me.txtPrimary.TextFromGrid = CybeVia.TextFromGrid.NormalText
        Me.txtPrimary.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtPrimary.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtPrimary.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtPrimary.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtPrimary.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtPrimary.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtPrimary.TextMaxLength = 0
        Me.txtPrimary.TextPasswordChar = Nothing
        '
        'txtUnderGrp
        '
        Me.txtUnderGrp.BlockMasterType_CodeAllocate = 0
        Me.txtUnderGrp.ListBinMC_CodeAllocate = 201
        Me.txtUnderGrp.ListLoadType = CybeVia.ListLoadType.AccountGrp
        Me.txtUnderGrp.ListParameterGrpCode_CodeAllocate = -1
        Me.txtUnderGrp.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.txtUnderGrp.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.txtUnderGrp.Location = New System.Drawing.Point(241, 118)
        Me.txtUnderGrp.Name = "txtUnderGrp"
        Me.txtUnderGrp.Size = New System.Drawing.Size(357, 22)
        Me.txtUnderGrp.TabIndex = 3
        Me.txtUnderGrp.TextControl = ""
        Me.txtUnderGrp.TextGridListName = ""
        Me.txtUnderGrp.TextListBefore = ""
        Me.txtUnderGrp.TextListHeight = 114
        Me.txtUnderGrp.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtUnderGrp.TextListValid = CybeVia.TextListValid.ValidTrue
        '
        'txtMaintainCr
        '
        Me.txtMaintainCr.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtMaintainCr.Location = New System.Drawing.Point(241, 143)
        Me.txtMaintainCr.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.txtMaintainCr.Name = "txtMaintainCr"
        Me.txtMaintainCr.Size = New System.Drawing.Size(22, 22)
        Me.txtMaintainCr.TabIndex = 4
        Me.txtMaintainCr.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtMaintainCr.TextControl = "N"
        Me.txtMaintainCr.TextDecimalLen = 2
        Me.txtMaintainCr.TextFromGrid = CybeVia.TextFromGrid.NormalText
        Me.txtMaintainCr.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtMaintainCr.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtMaintainCr.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtMaintainCr.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtMaintainCr.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtMaintainCr.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtMaintainCr.TextMaxLength = 0
        Me.txtMaintainCr.TextPasswordChar = Nothing
        '
        'txtMaxCr
        '
        Me.txtMaxCr.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtMaxCr.Location = New System.Drawing.Point(412, 145)
        Me.txtMaxCr.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.txtMaxCr.Name = "txtMaxCr"
        Me.txtMaxCr.Size = New System.Drawing.Size(122, 22)
        Me.txtMaxCr.TabIndex = 5
        Me.txtMaxCr.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtMaxCr.TextControl = "0.00"
        Me.txtMaxCr.TextDecimalLen = 2
        Me.txtMaxCr.TextFromGrid = CybeVia.TextFromGrid.NormalText
        Me.txtMaxCr.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtMaxCr.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtMaxCr.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtMaxCr.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtMaxCr.TextLoadType = CybeVia.TextLoadType.NumbericDeci
        Me.txtMaxCr.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtMaxCr.TextMaxLength = 0
        Me.txtMaxCr.TextPasswordChar = Nothing
        Me.txtMaxCr.Visible = False
        '
        'txtOptFldConfig
        '
        Me.txtOptFldConfig.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtOptFldConfig.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.txtOptFldConfig.Location = New System.Drawing.Point(247, 186)
        Me.txtOptFldConfig.Name = "txtOptFldConfig"
        Me.txtOptFldConfig.Size = New System.Drawing.Size(159, 23)
        Me.txtOptFldConfig.TabIndex = 6
        Me.txtOptFldConfig.TextControl = ""
        Me.txtOptFldConfig.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.txtOptFldConfig.TextListHeight = 114
        '
        'txtAccount
        '
        Me.txtAccount.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtAccount.Location = New System.Drawing.Point(611, 186)
        Me.txtAccount.Name = "txtAccount"
        Me.txtAccount.Size = New System.Drawing.Size(23, 26)
        Me.txtAccount.TabIndex = 7
        Me.txtAccount.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtAccount.TextControl = "0"
        Me.txtAccount.TextDecimalLen = 2
        Me.txtAccount.TextFromGrid = CybeVia.TextFromGrid.NormalText
        Me.txtAccount.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtAccount.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtAccount.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtAccount.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtAccount.TextLoadType = CybeVia.TextLoadType.NumbericOnly
        Me.txtAccount.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtAccount.TextMaxLength = 0
        Me.txtAccount.TextPasswordChar = Nothing
        '
        'txtEnableAutoAlias
        '
        Me.txtEnableAutoAlias.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtEnableAutoAlias.Location = New System.Drawing.Point(135, 446)
        Me.txtEnableAutoAlias.Name = "txtEnableAutoAlias"
        Me.txtEnableAutoAlias.Size = New System.Drawing.Size(22, 22)
        Me.txtEnableAutoAlias.TabIndex = 9
        Me.txtEnableAutoAlias.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtEnableAutoAlias.TextControl = "N"
        Me.txtEnableAutoAlias.TextDecimalLen = 2
        Me.txtEnableAutoAlias.TextFromGrid = CybeVia.TextFromGrid.NormalText
        Me.txtEnableAutoAlias.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtEnableAutoAlias.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtEnableAutoAlias.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtEnableAutoAlias.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtEnableAutoAlias.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtEnableAutoAlias.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtEnableAutoAlias.TextMaxLength = 0
        Me.txtEnableAutoAlias.TextPasswordChar = Nothing
        Me.txtEnableAutoAlias.Visible = False
        '
        'txtPrefix
        '
        Me.txtPrefix.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtPrefix.Location = New System.Drawing.Point(135, 472)
        Me.txtPrefix.Name = "txtPrefix"
        Me.txtPrefix.Size = New System.Drawing.Size(88, 22)
        Me.txtPrefix.TabIndex = 10
        Me.txtPrefix.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtPrefix.TextControl = ""
        Me.txtPrefix.TextDecimalLen = 2
        Me.txtPrefix.TextFromGrid = CybeVia.TextFromGrid.NormalText
        Me.txtPrefix.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtPrefix.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtPrefix.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtPrefix.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtPrefix.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtPrefix.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtPrefix.TextMaxLength = 0
        Me.txtPrefix.TextPasswordChar = Nothing
        Me.txtPrefix.Visible = False
        '
        'txtSuffix
        '
        Me.txtSuffix.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtSuffix.Location = New System.Drawing.Point(330, 472)
        Me.txtSuffix.Name = "txtSuffix"
        Me.txtSuffix.Size = New System.Drawing.Size(88, 22)
        Me.txtSuffix.TabIndex = 11
        Me.txtSuffix.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtSuffix.TextControl = ""
        Me.txtSuffix.TextDecimalLen = 2
        Me.txtSuffix.TextFromGrid = CybeVia.TextFromGrid.NormalText
        Me.txtSuffix.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtSuffix.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtSuffix.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtSuffix.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtSuffix.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtSuffix.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtSuffix.TextMaxLength = 0
        Me.txtSuffix.TextPasswordChar = Nothing
        Me.txtSuffix.Visible = False
        '
        'txtStartingNumber
        '
        Me.txtStartingNumber.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtStartingNumber.Location = New System.Drawing.Point(545, 472)
        Me.txtStartingNumber.Name = "txtStartingNumber"
        Me.txtStartingNumber.Size = New System.Drawing.Size(88, 22)
        Me.txtStartingNumber.TabIndex = 12
        Me.txtStartingNumber.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtStartingNumber.TextControl = "1"
        Me.txtStartingNumber.TextDecimalLen = 2
        Me.txtStartingNumber.TextFromGrid = CybeVia.TextFromGrid.NormalText
        Me.txtStartingNumber.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtStartingNumber.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtStartingNumber.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtStartingNumber.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtStartingNumber.TextLoadType = CybeVia.TextLoadType.NumbericOnlyWithoutComma
        Me.txtStartingNumber.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtStartingNumber.TextMaxLength = 0
        Me.txtStartingNumber.TextPasswordChar = Nothing
        Me.txtStartingNumber.Visible = False
        '
        'txtFixLength
        '
        Me.txtFixLength.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtFixLength.Location = New System.Drawing.Point(135, 497)
        Me.txtFixLength.Name = "txtFixLength"
        Me.txtFixLength.Size = New System.Drawing.Size(22, 22)
        Me.txtFixLength.TabIndex = 13
        Me.txtFixLength.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtFixLength.TextControl = "N"
        Me.txtFixLength.TextDecimalLen = 2
        Me.txtFixLength.TextFromGrid = CybeVia.TextFromGrid.NormalText
        Me.txtFixLength.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtFixLength.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtFixLength.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtFixLength.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtFixLength.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtFixLength.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtFixLength.TextMaxLength = 0
        Me.txtFixLength.TextPasswordChar = Nothing
        Me.txtFixLength.Visible = False
        '
        'txtTotalLength
        '
        Me.txtTotalLength.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtTotalLength.Location = New System.Drawing.Point(135, 523)
        Me.txtTotalLength.Name = "txtTotalLength"
        Me.txtTotalLength.Size = New System.Drawing.Size(88, 22)
        Me.txtTotalLength.TabIndex = 14
        Me.txtTotalLength.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtTotalLength.TextControl = "4"
        Me.txtTotalLength.TextDecimalLen = 2
        Me.txtTotalLength.TextFromGrid = CybeVia.TextFromGrid.NormalText
        Me.txtTotalLength.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtTotalLength.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtTotalLength.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtTotalLength.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtTotalLength.TextLoadType = CybeVia.TextLoadType.NumbericOnly
        Me.txtTotalLength.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtTotalLength.TextMaxLength = 0
        Me.txtTotalLength.TextPasswordChar = Nothing
        Me.txtTotalLength.Visible = False
        '
        'txtPadChr
        '
        Me.txtPadChr.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtPadChr.Location = New System.Drawing.Point(330, 526)
        Me.txtPadChr.Name = "txtPadChr"
        Me.txtPadChr.Size = New System.Drawing.Size(88, 22)
        Me.txtPadChr.TabIndex = 15
        Me.txtPadChr.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtPadChr.TextControl = "0"
        Me.txtPadChr.TextDecimalLen = 2
        Me.txtPadChr.TextFromGrid = CybeVia.TextFromGrid.NormalText
        Me.txtPadChr.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtPadChr.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtPadChr.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtPadChr.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtPadChr.TextLoadType = CybeVia.TextLoadType.NormalCase
        Me.txtPadChr.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtPadChr.TextMaxLength = 1
        Me.txtPadChr.TextPasswordChar = Nothing
        Me.txtPadChr.Visible = False
        '
        'KpGroup3
        '
        Me.KpGroup3.Location = New System.Drawing.Point(8, 428)
        Me.KpGroup3.Name = "KpGroup3"
        Me.KpGroup3.Size = New System.Drawing.Size(645, 152)
        Me.KpGroup3.TabIndex = 15437
        Me.KpGroup3.Tag = ""
        Me.KpGroup3.TextControl = "Auto Alias"
        '
        'txtNameGrid
        '
        Me.txtNameGrid.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtNameGrid.Location = New System.Drawing.Point(287, 249)
        Me.txtNameGrid.Name = "txtNameGrid"
        Me.txtNameGrid.Size = New System.Drawing.Size(143, 22)
        Me.txtNameGrid.TabIndex = 9
        Me.txtNameGrid.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtNameGrid.TextControl = ""
        Me.txtNameGrid.TextDecimalLen = 2
        Me.txtNameGrid.TextFromGrid = CybeVia.TextFromGrid.GridText
        Me.txtNameGrid.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtNameGrid.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtNameGrid.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtNameGrid.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtNameGrid.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtNameGrid.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtNameGrid.TextMaxLength = 0
        Me.txtNameGrid.TextPasswordChar = Nothing
        Me.txtNameGrid.Visible = False
        '
        'ListType
        '
        Me.ListType.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ListType.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.ListType.Location = New System.Drawing.Point(287, 277)
        Me.ListType.Name = "ListType"
        Me.ListType.Size = New System.Drawing.Size(161, 26)
        Me.ListType.TabIndex = 10
        Me.ListType.TextControl = ""
        Me.ListType.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.ListType.TextListHeight = 114
        Me.ListType.Visible = False
        '
        'ListYesNo
        '
        Me.ListYesNo.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ListYesNo.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.ListYesNo.Location = New System.Drawing.Point(287, 309)
        Me.ListYesNo.Name = "ListYesNo"
        Me.ListYesNo.Size = New System.Drawing.Size(161, 26)
        Me.ListYesNo.TabIndex = 11
        Me.ListYesNo.TextControl = ""
        Me.ListYesNo.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.ListYesNo.TextListHeight = 114
        Me.ListYesNo.Visible = False
        '
        'KpGridW1
        '
        Me.KpGridW1.BackColor = System.Drawing.Color.Transparent
        Me.KpGridW1.Location = New System.Drawing.Point(19, 214)
        Me.KpGridW1.Name = "KpGridW1"
        Me.KpGridW1.Size = New System.Drawing.Size(621, 200)
        Me.KpGridW1.TabIndex = 8
        Me.KpGridW1.Visible = False
        '
        'KpGroup2
        '
        Me.KpGroup2.Location = New System.Drawing.Point(8, 172)
        Me.KpGroup2.Name = "KpGroup2"
        Me.KpGroup2.Size = New System.Drawing.Size(645, 255)
        Me.KpGroup2.TabIndex = 15436
        Me.KpGroup2.Tag = ""
        Me.KpGroup2.TextControl = "Optional Field"
        '
        'KpGroup1
        '
        Me.KpGroup1.Location = New System.Drawing.Point(0, 27)
        Me.KpGroup1.Name = "KpGroup1"
        Me.KpGroup1.Size = New System.Drawing.Size(806, 609)
        Me.KpGroup1.TabIndex = 15023
        Me.KpGroup1.TextControl = ""
        '
        'KpBackScreen1
        '
        Me.KpBackScreen1.BackColor = System.Drawing.Color.Silver
        Me.KpBackScreen1.Location = New System.Drawing.Point(-2, 1)
        Me.KpBackScreen1.Name = "KpBackScreen1"
        Me.KpBackScreen1.Size = New System.Drawing.Size(1280, 658)
        Me.KpBackScreen1.TabIndex = 15222
        Me.KpBackScreen1.TabStop = False
        '
        'LblCheckListDetail
        '
        Me.LblCheckListDetail.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblCheckListDetail.ForeColor = System.Drawing.Color.DarkCyan
        Me.LblCheckListDetail.Location = New System.Drawing.Point(13, 604)
        Me.LblCheckListDetail.Name = "LblCheckListDetail"
        Me.LblCheckListDetail.Size = New System.Drawing.Size(582, 16)
        Me.LblCheckListDetail.TabIndex = 15481
        Me.LblCheckListDetail.Text = "(--------------------)"
        Me.LblCheckListDetail.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.LblCheckListDetail.Visible = False
        '
        'frmAccGrp
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1194, 688)
        Me.Controls.Add(Me.LblCheckListDetail)
        Me.Controls.Add(Me.Label16)
        Me.Controls.Add(Me.ApplicableAllSubGrp)
        Me.Controls.Add(Me.txtName)
        Me.Controls.Add(Me.txtAlias)
        Me.Controls.Add(Me.txtPrimary)
        Me.Controls.Add(Me.txtUnderGrp)
        Me.Controls.Add(Me.txtMaintainCr)
        Me.Controls.Add(Me.txtMaxCr)
        Me.Controls.Add(Me.txtOptFldConfig)
        Me.Controls.Add(Me.txtAccount)
        Me.Controls.Add(Me.txtEnableAutoAlias)
        Me.Controls.Add(Me.txtPrefix)
        Me.Controls.Add(Me.txtSuffix)
        Me.Controls.Add(Me.txtStartingNumber)
        Me.Controls.Add(Me.txtFixLength)
        Me.Controls.Add(Me.txtTotalLength)
        Me.Controls.Add(Me.txtPadChr)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.Label12)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.KpGroup3)
        Me.Controls.Add(Me.txtNameGrid)
        Me.Controls.Add(Me.ListType)
        Me.Controls.Add(Me.ListYesNo)
        Me.Controls.Add(Me.KpGridW1)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.KpGroup2)
        Me.Controls.Add(Me.lblMaintCrLmt)
        Me.Controls.Add(Me.lblMaxCrLmt)
        Me.Controls.Add(Me.lblDefGroup)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.cmdQuit)
        Me.Controls.Add(Me.lblUdrGrp)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.KpGroup1)
        Me.Controls.Add(Me.KpBackScreen1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.KeyPreview = True
        Me.Name = "frmAccGrp"
        Me.ShowInTaskbar = False
        Me.Text = "frmAccGrp"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents txtUnderGrp As CybeVia.KPListBox
    Friend WithEvents txtName As CybeVia.KPTextBox
    Friend WithEvents txtAlias As CybeVia.KPTextBox
    Friend WithEvents txtPrimary As CybeVia.KPTextBox
    Friend WithEvents cmdSave As System.Windows.Forms.Button
    Friend WithEvents cmdQuit As System.Windows.Forms.Button
    Friend WithEvents lblUdrGrp As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents KpGroup1 As CybeVia.KPGroup
    Friend WithEvents lblMaxCrLmt As System.Windows.Forms.Label
    Friend WithEvents lblMaintCrLmt As System.Windows.Forms.Label
    Friend WithEvents txtMaxCr As CybeVia.KPTextBox
    Friend WithEvents txtMaintainCr As CybeVia.KPTextBox
    Friend WithEvents KpBackScreen1 As CybeVia.KPBackScreen
    Friend WithEvents lblDefGroup As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtAccount As CybeVia.KPTextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents txtOptFldConfig As CybeVia.KPListDefault
    Friend WithEvents ListYesNo As CybeVia.KPListDefault
    Friend WithEvents ListType As CybeVia.KPListDefault
    Friend WithEvents txtNameGrid As CybeVia.KPTextBox
    Friend WithEvents KpGridW1 As CybeVia.KPGridW
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtPadChr As CybeVia.KPTextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtTotalLength As CybeVia.KPTextBox
    Friend WithEvents txtFixLength As CybeVia.KPTextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents txtStartingNumber As CybeVia.KPTextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents txtSuffix As CybeVia.KPTextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents txtPrefix As CybeVia.KPTextBox
    Friend WithEvents KpGroup2 As CybeVia.KPGroup
    Friend WithEvents KpGroup3 As CybeVia.KPGroup
    Friend WithEvents txtEnableAutoAlias As CybeVia.KPTextBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents ApplicableAllSubGrp As CybeVia.KPTextBox
    Friend WithEvents LblCheckListDetail As System.Windows.Forms.Label
End Class
