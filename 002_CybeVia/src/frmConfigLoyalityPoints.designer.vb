<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmConfigLoyalityPoints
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmConfigLoyalityPoints))
        Me.Button1 = New System.Windows.Forms.Button()
        Me.cmdTab1Down = New System.Windows.Forms.Button()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.cmdSave = New System.Windows.Forms.Button()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.txtUnit = New CybeVia.KPListDefault()
        Me.txtConfigurePoints = New CybeVia.KPListDefault()
        Me.txtPointValue = New CybeVia.KPListDefault()
        Me.txtGroupName = New CybeVia.KPListBox()
        Me.txtParameter = New CybeVia.KPListDefault()
        Me.txtMaintainExpiryDays = New CybeVia.KPTextBox()
        Me.txtExpiryDays = New CybeVia.KPTextBox()
        Me.txtPerPointVal = New CybeVia.KPTextBox()
        Me.txtdefaultValue = New CybeVia.KPTextBox()
        Me.txtGridlst2 = New CybeVia.KPListDefault()
        Me.txtGridNoWODec = New CybeVia.KPTextBox()
        Me.txtGridlst1 = New CybeVia.KPListDefault()
        Me.txtGridTextBox = New CybeVia.KPTextBox()
        Me.txtGridNoWDec = New CybeVia.KPTextBox()
        Me.txtGridDate = New CybeVia.KPTextBox()
        Me.KpGridW1 = New CybeVia.KPGridW()
        Me.KpBackScreen1 = New CybeVia.KPBackScreen()
        Me.SuspendLayout()
        '
        'Button1
        '
        Me.Button1.Image = CType(resources.GetObject("Button1.Image"), System.Drawing.Image)
        Me.Button1.Location = New System.Drawing.Point(565, 146)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(44, 50)
        Me.Button1.TabIndex = 10
        Me.Button1.UseVisualStyleBackColor = True
        Me.Button1.Visible = False
        '
        'cmdTab1Down
        '
        Me.cmdTab1Down.Image = CType(resources.GetObject("cmdTab1Down.Image"), System.Drawing.Image)
        Me.cmdTab1Down.Location = New System.Drawing.Point(515, 147)
        Me.cmdTab1Down.Name = "cmdTab1Down"
        Me.cmdTab1Down.Size = New System.Drawing.Size(44, 50)
        Me.cmdTab1Down.TabIndex = 9
        Me.cmdTab1Down.UseVisualStyleBackColor = True
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(10, 89)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(85, 16)
        Me.Label10.TabIndex = 15422
        Me.Label10.Text = "Group Name"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(10, 33)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(105, 16)
        Me.Label1.TabIndex = 15424
        Me.Label1.Text = "Configure Points"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(10, 61)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(76, 16)
        Me.Label2.TabIndex = 15426
        Me.Label2.Text = "Point Value"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.BackColor = System.Drawing.Color.Transparent
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(10, 147)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(133, 16)
        Me.Label8.TabIndex = 15428
        Me.Label8.Text = "Maintain Expiry Days"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(10, 117)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(112, 16)
        Me.Label3.TabIndex = 15437
        Me.Label3.Text = "Select Parameter"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(10, 176)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(100, 16)
        Me.Label4.TabIndex = 15439
        Me.Label4.Text = "Per Point Value"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(311, 176)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(88, 16)
        Me.Label5.TabIndex = 15441
        Me.Label5.Text = "Default Value"
        '
        'cmdSave
        '
        Me.cmdSave.Location = New System.Drawing.Point(449, 599)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(93, 23)
        Me.cmdSave.TabIndex = 15442
        Me.cmdSave.Text = "SAVE"
        Me.cmdSave.UseVisualStyleBackColor = True
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(548, 599)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(93, 23)
        Me.Button2.TabIndex = 15443
        Me.Button2.Text = "QUIT"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'txtUnit
        '
        Me.txtUnit.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtUnit.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.txtUnit.Location = New System.Drawing.Point(449, 30)
        Me.txtUnit.Name = "txtUnit"
        Me.txtUnit.Size = New System.Drawing.Size(123, 24)
        Me.txtUnit.TabIndex = 1
        Me.txtUnit.TextControl = ""
        Me.txtUnit.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.txtUnit.TextListHeight = 114
        '
        'txtConfigurePoints
        '
        Me.txtConfigurePoints.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtConfigurePoints.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.txtConfigurePoints.Location = New System.Drawing.Point(200, 30)
        Me.txtConfigurePoints.Name = "txtConfigurePoints"
        Me.txtConfigurePoints.Size = New System.Drawing.Size(242, 24)
        Me.txtConfigurePoints.TabIndex = 0
        Me.txtConfigurePoints.TextControl = ""
        Me.txtConfigurePoints.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.txtConfigurePoints.TextListHeight = 114
        '
        'txtPointValue
        '
        Me.txtPointValue.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPointValue.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.txtPointValue.Location = New System.Drawing.Point(200, 60)
        Me.txtPointValue.Name = "txtPointValue"
        Me.txtPointValue.Size = New System.Drawing.Size(241, 24)
        Me.txtPointValue.TabIndex = 2
        Me.txtPointValue.TextControl = ""
        Me.txtPointValue.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.txtPointValue.TextListHeight = 114
        '
        'txtGroupName
        '
        Me.txtGroupName.BlockMasterType_CodeAllocate = 0
        Me.txtGroupName.ListBinMC_CodeAllocate = CType(201, Long)
        Me.txtGroupName.ListLoadType = CybeVia.ListLoadType.ItemGrp
        Me.txtGroupName.ListParameterGrpCode_CodeAllocate = -1
        Me.txtGroupName.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.txtGroupName.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.txtGroupName.Location = New System.Drawing.Point(200, 86)
        Me.txtGroupName.Name = "txtGroupName"
        Me.txtGroupName.Size = New System.Drawing.Size(241, 24)
        Me.txtGroupName.TabIndex = 3
        Me.txtGroupName.TextControl = ""
        Me.txtGroupName.TextGridListName = ""
        Me.txtGroupName.TextListBefore = ""
        Me.txtGroupName.TextListHeight = 114
        Me.txtGroupName.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtGroupName.TextListValid = CybeVia.TextListValid.ValidTrue
        '
        'txtParameter
        '
        Me.txtParameter.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtParameter.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.txtParameter.Location = New System.Drawing.Point(200, 114)
        Me.txtParameter.Name = "txtParameter"
        Me.txtParameter.Size = New System.Drawing.Size(242, 24)
        Me.txtParameter.TabIndex = 4
        Me.txtParameter.TextControl = ""
        Me.txtParameter.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.txtParameter.TextListHeight = 114
        '
        'txtMaintainExpiryDays
        '
        Me.txtMaintainExpiryDays.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtMaintainExpiryDays.Location = New System.Drawing.Point(200, 144)
        Me.txtMaintainExpiryDays.Margin = New System.Windows.Forms.Padding(4)
        Me.txtMaintainExpiryDays.Name = "txtMaintainExpiryDays"
        Me.txtMaintainExpiryDays.Size = New System.Drawing.Size(23, 22)
        Me.txtMaintainExpiryDays.TabIndex = 5
        Me.txtMaintainExpiryDays.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtMaintainExpiryDays.TextControl = "N"
        Me.txtMaintainExpiryDays.TextDecimalLen = 2
        Me.txtMaintainExpiryDays.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtMaintainExpiryDays.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtMaintainExpiryDays.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtMaintainExpiryDays.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtMaintainExpiryDays.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtMaintainExpiryDays.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtMaintainExpiryDays.TextMaxLength = 0
        Me.txtMaintainExpiryDays.TextPasswordChar = Nothing
        '
        'txtExpiryDays
        '
        Me.txtExpiryDays.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtExpiryDays.Location = New System.Drawing.Point(230, 145)
        Me.txtExpiryDays.Name = "txtExpiryDays"
        Me.txtExpiryDays.Size = New System.Drawing.Size(60, 22)
        Me.txtExpiryDays.TabIndex = 6
        Me.txtExpiryDays.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtExpiryDays.TextControl = "0"
        Me.txtExpiryDays.TextDecimalLen = 2
        Me.txtExpiryDays.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtExpiryDays.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtExpiryDays.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtExpiryDays.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtExpiryDays.TextLoadType = CybeVia.TextLoadType.NumbericOnlyWithoutComma
        Me.txtExpiryDays.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtExpiryDays.TextMaxLength = 0
        Me.txtExpiryDays.TextPasswordChar = Nothing
        '
        'txtPerPointVal
        '
        Me.txtPerPointVal.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtPerPointVal.Location = New System.Drawing.Point(200, 173)
        Me.txtPerPointVal.Name = "txtPerPointVal"
        Me.txtPerPointVal.Size = New System.Drawing.Size(104, 22)
        Me.txtPerPointVal.TabIndex = 7
        Me.txtPerPointVal.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtPerPointVal.TextControl = "0.00"
        Me.txtPerPointVal.TextDecimalLen = 2
        Me.txtPerPointVal.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtPerPointVal.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtPerPointVal.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtPerPointVal.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtPerPointVal.TextLoadType = CybeVia.TextLoadType.NumbericDeci
        Me.txtPerPointVal.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtPerPointVal.TextMaxLength = 0
        Me.txtPerPointVal.TextPasswordChar = Nothing
        '
        'txtdefaultValue
        '
        Me.txtdefaultValue.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtdefaultValue.Location = New System.Drawing.Point(405, 173)
        Me.txtdefaultValue.Name = "txtdefaultValue"
        Me.txtdefaultValue.Size = New System.Drawing.Size(104, 23)
        Me.txtdefaultValue.TabIndex = 8
        Me.txtdefaultValue.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtdefaultValue.TextControl = "0.00"
        Me.txtdefaultValue.TextDecimalLen = 2
        Me.txtdefaultValue.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtdefaultValue.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtdefaultValue.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtdefaultValue.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtdefaultValue.TextLoadType = CybeVia.TextLoadType.NumbericDeci
        Me.txtdefaultValue.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtdefaultValue.TextMaxLength = 0
        Me.txtdefaultValue.TextPasswordChar = Nothing
        '
        'txtGridlst2
        '
        Me.txtGridlst2.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtGridlst2.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.txtGridlst2.Location = New System.Drawing.Point(635, 365)
        Me.txtGridlst2.Name = "txtGridlst2"
        Me.txtGridlst2.Size = New System.Drawing.Size(95, 24)
        Me.txtGridlst2.TabIndex = 11
        Me.txtGridlst2.TextControl = ""
        Me.txtGridlst2.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.txtGridlst2.TextListHeight = 114
        Me.txtGridlst2.Visible = False
        '
        'txtGridNoWODec
        '
        Me.txtGridNoWODec.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtGridNoWODec.Location = New System.Drawing.Point(263, 296)
        Me.txtGridNoWODec.Margin = New System.Windows.Forms.Padding(4)
        Me.txtGridNoWODec.Name = "txtGridNoWODec"
        Me.txtGridNoWODec.Size = New System.Drawing.Size(221, 22)
        Me.txtGridNoWODec.TabIndex = 11
        Me.txtGridNoWODec.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtGridNoWODec.TextControl = "0"
        Me.txtGridNoWODec.TextDecimalLen = 2
        Me.txtGridNoWODec.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtGridNoWODec.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtGridNoWODec.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtGridNoWODec.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtGridNoWODec.TextLoadType = CybeVia.TextLoadType.NumbericOnly
        Me.txtGridNoWODec.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtGridNoWODec.TextMaxLength = 0
        Me.txtGridNoWODec.TextPasswordChar = Nothing
        Me.txtGridNoWODec.Visible = False
        '
        'txtGridlst1
        '
        Me.txtGridlst1.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtGridlst1.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.txtGridlst1.Location = New System.Drawing.Point(534, 365)
        Me.txtGridlst1.Name = "txtGridlst1"
        Me.txtGridlst1.Size = New System.Drawing.Size(95, 24)
        Me.txtGridlst1.TabIndex = 11
        Me.txtGridlst1.TextControl = ""
        Me.txtGridlst1.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.txtGridlst1.TextListHeight = 114
        Me.txtGridlst1.Visible = False
        '
        'txtGridTextBox
        '
        Me.txtGridTextBox.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtGridTextBox.Location = New System.Drawing.Point(515, 296)
        Me.txtGridTextBox.Margin = New System.Windows.Forms.Padding(4)
        Me.txtGridTextBox.Name = "txtGridTextBox"
        Me.txtGridTextBox.Size = New System.Drawing.Size(143, 22)
        Me.txtGridTextBox.TabIndex = 11
        Me.txtGridTextBox.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtGridTextBox.TextControl = ""
        Me.txtGridTextBox.TextDecimalLen = 2
        Me.txtGridTextBox.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtGridTextBox.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtGridTextBox.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtGridTextBox.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtGridTextBox.TextLoadType = CybeVia.TextLoadType.NormalCase
        Me.txtGridTextBox.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtGridTextBox.TextMaxLength = 30
        Me.txtGridTextBox.TextPasswordChar = Nothing
        Me.txtGridTextBox.Visible = False
        '
        'txtGridNoWDec
        '
        Me.txtGridNoWDec.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtGridNoWDec.Location = New System.Drawing.Point(273, 337)
        Me.txtGridNoWDec.Margin = New System.Windows.Forms.Padding(4)
        Me.txtGridNoWDec.Name = "txtGridNoWDec"
        Me.txtGridNoWDec.Size = New System.Drawing.Size(221, 22)
        Me.txtGridNoWDec.TabIndex = 11
        Me.txtGridNoWDec.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtGridNoWDec.TextControl = "0.00"
        Me.txtGridNoWDec.TextDecimalLen = 2
        Me.txtGridNoWDec.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtGridNoWDec.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtGridNoWDec.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtGridNoWDec.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtGridNoWDec.TextLoadType = CybeVia.TextLoadType.NumbericDeci
        Me.txtGridNoWDec.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtGridNoWDec.TextMaxLength = 0
        Me.txtGridNoWDec.TextPasswordChar = Nothing
        Me.txtGridNoWDec.Visible = False
        '
        'txtGridDate
        '
        Me.txtGridDate.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtGridDate.Location = New System.Drawing.Point(273, 365)
        Me.txtGridDate.Margin = New System.Windows.Forms.Padding(4)
        Me.txtGridDate.Name = "txtGridDate"
        Me.txtGridDate.Size = New System.Drawing.Size(221, 22)
        Me.txtGridDate.TabIndex = 11
        Me.txtGridDate.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtGridDate.TextControl = "07-01-2021"
        Me.txtGridDate.TextDecimalLen = 2
        Me.txtGridDate.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtGridDate.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtGridDate.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtGridDate.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtGridDate.TextLoadType = CybeVia.TextLoadType.DateText
        Me.txtGridDate.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtGridDate.TextMaxLength = 0
        Me.txtGridDate.TextPasswordChar = Nothing
        Me.txtGridDate.Visible = False
        '
        'KpGridW1
        '
        Me.KpGridW1.BackColor = System.Drawing.Color.Transparent
        Me.KpGridW1.Location = New System.Drawing.Point(13, 208)
        Me.KpGridW1.Margin = New System.Windows.Forms.Padding(4)
        Me.KpGridW1.Name = "KpGridW1"
        Me.KpGridW1.Size = New System.Drawing.Size(1022, 269)
        Me.KpGridW1.TabIndex = 11
        '
        'KpBackScreen1
        '
        Me.KpBackScreen1.BackColor = System.Drawing.Color.Silver
        Me.KpBackScreen1.Location = New System.Drawing.Point(0, 0)
        Me.KpBackScreen1.Name = "KpBackScreen1"
        Me.KpBackScreen1.Size = New System.Drawing.Size(1280, 658)
        Me.KpBackScreen1.TabIndex = 15200
        Me.KpBackScreen1.TabStop = False
        '
        'frmConfigLoyalityPoints
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1277, 684)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.txtUnit)
        Me.Controls.Add(Me.txtConfigurePoints)
        Me.Controls.Add(Me.txtPointValue)
        Me.Controls.Add(Me.txtGroupName)
        Me.Controls.Add(Me.txtParameter)
        Me.Controls.Add(Me.txtMaintainExpiryDays)
        Me.Controls.Add(Me.txtExpiryDays)
        Me.Controls.Add(Me.txtPerPointVal)
        Me.Controls.Add(Me.txtdefaultValue)
        Me.Controls.Add(Me.txtGridlst2)
        Me.Controls.Add(Me.txtGridNoWODec)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.txtGridlst1)
        Me.Controls.Add(Me.txtGridTextBox)
        Me.Controls.Add(Me.txtGridNoWDec)
        Me.Controls.Add(Me.txtGridDate)
        Me.Controls.Add(Me.KpGridW1)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.cmdTab1Down)
        Me.Controls.Add(Me.KpBackScreen1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.KeyPreview = True
        Me.Name = "frmConfigLoyalityPoints"
        Me.ShowInTaskbar = False
        Me.Text = "frmConfigLoyalityPoints"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents KpBackScreen1 As CybeVia.KPBackScreen
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents cmdTab1Down As System.Windows.Forms.Button
    Friend WithEvents txtGroupName As CybeVia.KPListBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents txtConfigurePoints As CybeVia.KPListDefault
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtPointValue As CybeVia.KPListDefault
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtMaintainExpiryDays As CybeVia.KPTextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents txtExpiryDays As CybeVia.KPTextBox
    Friend WithEvents KpGridW1 As CybeVia.KPGridW
    Friend WithEvents txtGridNoWDec As CybeVia.KPTextBox
    Friend WithEvents txtGridDate As CybeVia.KPTextBox
    Friend WithEvents txtGridTextBox As CybeVia.KPTextBox
    Friend WithEvents txtGridlst1 As CybeVia.KPListDefault
    Friend WithEvents txtParameter As CybeVia.KPListDefault
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtPerPointVal As CybeVia.KPTextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtdefaultValue As CybeVia.KPTextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtUnit As CybeVia.KPListDefault
    Friend WithEvents txtGridNoWODec As CybeVia.KPTextBox
    Friend WithEvents txtGridlst2 As CybeVia.KPListDefault
    Friend WithEvents cmdSave As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
End Class
