<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMCGrp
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
        Me.cmdSave = New System.Windows.Forms.Button
        Me.cmdQuit = New System.Windows.Forms.Button
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.TabPage1 = New System.Windows.Forms.TabPage
        Me.txtBillRefGrp = New CybeVia.KPListBox
        Me.lblCrDPur = New System.Windows.Forms.Label
        Me.lblCrDsale = New System.Windows.Forms.Label
        Me.txtCrSaleDays = New CybeVia.KPTextBox
        Me.txtCrDaysPur = New CybeVia.KPTextBox
        Me.Label10 = New System.Windows.Forms.Label
        Me.txtSpcBillRefGrp = New CybeVia.KPTextBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.Button2 = New System.Windows.Forms.Button
        Me.KpGroup3 = New CybeVia.KPGroup
        Me.TabPage2 = New System.Windows.Forms.TabPage
        Me.ListYesNo = New CybeVia.KPListDefault
        Me.ListType = New CybeVia.KPListDefault
        Me.txtNameGrid = New CybeVia.KPTextBox
        Me.Button1 = New System.Windows.Forms.Button
        Me.Button12 = New System.Windows.Forms.Button
        Me.txtOptFldConfig = New CybeVia.KPListDefault
        Me.txtAccount = New CybeVia.KPTextBox
        Me.KpGridW1 = New CybeVia.KPGridW
        Me.txtUnderGrp = New CybeVia.KPListBox
        Me.txtName = New CybeVia.KPTextBox
        Me.txtAlias = New CybeVia.KPTextBox
        Me.txtPrimary = New CybeVia.KPTextBox
        Me.KpGroup1 = New CybeVia.KPGroup
        Me.KpBackScreen1 = New CybeVia.KPBackScreen
        Me.TextBox1 = New System.Windows.Forms.TextBox
        Me.LblCheckListDetail = New System.Windows.Forms.Label
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmdSave
        '
        Me.cmdSave.Location = New System.Drawing.Point(491, 561)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(93, 23)
        Me.cmdSave.TabIndex = 13
        Me.cmdSave.Text = "Save"
        Me.cmdSave.UseVisualStyleBackColor = True
        '
        'cmdQuit
        '
        Me.cmdQuit.Location = New System.Drawing.Point(590, 559)
        Me.cmdQuit.Name = "cmdQuit"
        Me.cmdQuit.Size = New System.Drawing.Size(94, 25)
        Me.cmdQuit.TabIndex = 14
        Me.cmdQuit.Text = "Quit"
        Me.cmdQuit.UseVisualStyleBackColor = True
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(14, 122)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(85, 16)
        Me.Label5.TabIndex = 15048
        Me.Label5.Text = "Under Group"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(14, 97)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(128, 16)
        Me.Label3.TabIndex = 15047
        Me.Label3.Text = "Primary Group (Y/N)"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(14, 72)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(38, 16)
        Me.Label2.TabIndex = 15045
        Me.Label2.Text = "Alias"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(12, 47)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(45, 16)
        Me.Label1.TabIndex = 15043
        Me.Label1.Text = "Group"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(16, 12)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(223, 16)
        Me.Label8.TabIndex = 15308
        Me.Label8.Text = "Account Optional Field Configuration"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(409, 16)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(174, 16)
        Me.Label4.TabIndex = 15307
        Me.Label4.Text = "No. Of  Opt. Fields Required"
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Location = New System.Drawing.Point(17, 153)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(669, 401)
        Me.TabControl1.TabIndex = 5
        Me.TabControl1.TabStop = False
        '
        'TabPage1
        '
        Me.TabPage1.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage1.Controls.Add(Me.txtBillRefGrp)
        Me.TabPage1.Controls.Add(Me.lblCrDPur)
        Me.TabPage1.Controls.Add(Me.lblCrDsale)
        Me.TabPage1.Controls.Add(Me.txtCrSaleDays)
        Me.TabPage1.Controls.Add(Me.txtCrDaysPur)
        Me.TabPage1.Controls.Add(Me.Label10)
        Me.TabPage1.Controls.Add(Me.txtSpcBillRefGrp)
        Me.TabPage1.Controls.Add(Me.Label9)
        Me.TabPage1.Controls.Add(Me.Button2)
        Me.TabPage1.Controls.Add(Me.KpGroup3)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(661, 375)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "MC Details"
        '
        'txtBillRefGrp
        '
        Me.txtBillRefGrp.ListBinMC_CodeAllocate = CType(201, Long)
        Me.txtBillRefGrp.ListLoadType = CybeVia.ListLoadType.RefGrp
        Me.txtBillRefGrp.ListParameterGrpCode_CodeAllocate = -1
        Me.txtBillRefGrp.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.txtBillRefGrp.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.txtBillRefGrp.Location = New System.Drawing.Point(212, 72)
        Me.txtBillRefGrp.Name = "txtBillRefGrp"
        Me.txtBillRefGrp.Size = New System.Drawing.Size(291, 24)
        Me.txtBillRefGrp.TabIndex = 6
        Me.txtBillRefGrp.TextControl = ""
        Me.txtBillRefGrp.TextListHeight = 114
        Me.txtBillRefGrp.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtBillRefGrp.TextListValid = CybeVia.TextListValid.ValidTrue
        Me.txtBillRefGrp.Visible = False
        '
        'lblCrDPur
        '
        Me.lblCrDPur.AutoSize = True
        Me.lblCrDPur.Enabled = False
        Me.lblCrDPur.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCrDPur.Location = New System.Drawing.Point(292, 110)
        Me.lblCrDPur.Name = "lblCrDPur"
        Me.lblCrDPur.Size = New System.Drawing.Size(129, 16)
        Me.lblCrDPur.TabIndex = 15159
        Me.lblCrDPur.Text = "Credit Days for Purc."
        '
        'lblCrDsale
        '
        Me.lblCrDsale.AutoSize = True
        Me.lblCrDsale.Enabled = False
        Me.lblCrDsale.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCrDsale.Location = New System.Drawing.Point(26, 110)
        Me.lblCrDsale.Name = "lblCrDsale"
        Me.lblCrDsale.Size = New System.Drawing.Size(127, 16)
        Me.lblCrDsale.TabIndex = 15158
        Me.lblCrDsale.Text = "Credit Days for Sale"
        '
        'txtCrSaleDays
        '
        Me.txtCrSaleDays.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtCrSaleDays.Location = New System.Drawing.Point(212, 109)
        Me.txtCrSaleDays.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.txtCrSaleDays.Name = "txtCrSaleDays"
        Me.txtCrSaleDays.Size = New System.Drawing.Size(33, 22)
        Me.txtCrSaleDays.TabIndex = 7
        Me.txtCrSaleDays.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtCrSaleDays.TextControl = "0"
        Me.txtCrSaleDays.TextDecimalLen = 2
        Me.txtCrSaleDays.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtCrSaleDays.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtCrSaleDays.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtCrSaleDays.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtCrSaleDays.TextLoadType = CybeVia.TextLoadType.NumbericOnly
        Me.txtCrSaleDays.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtCrSaleDays.TextMaxLength = 3
        Me.txtCrSaleDays.TextPasswordChar = Nothing
        Me.txtCrSaleDays.Visible = False
        '
        'txtCrDaysPur
        '
        Me.txtCrDaysPur.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtCrDaysPur.Location = New System.Drawing.Point(471, 110)
        Me.txtCrDaysPur.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.txtCrDaysPur.Name = "txtCrDaysPur"
        Me.txtCrDaysPur.Size = New System.Drawing.Size(32, 22)
        Me.txtCrDaysPur.TabIndex = 8
        Me.txtCrDaysPur.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtCrDaysPur.TextControl = "0"
        Me.txtCrDaysPur.TextDecimalLen = 2
        Me.txtCrDaysPur.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtCrDaysPur.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtCrDaysPur.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtCrDaysPur.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtCrDaysPur.TextLoadType = CybeVia.TextLoadType.NumbericOnly
        Me.txtCrDaysPur.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtCrDaysPur.TextMaxLength = 3
        Me.txtCrDaysPur.TextPasswordChar = Nothing
        Me.txtCrDaysPur.Visible = False
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Enabled = False
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(26, 72)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(132, 16)
        Me.Label10.TabIndex = 15157
        Me.Label10.Text = "Bill Reference Group"
        '
        'txtSpcBillRefGrp
        '
        Me.txtSpcBillRefGrp.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtSpcBillRefGrp.Location = New System.Drawing.Point(212, 40)
        Me.txtSpcBillRefGrp.Name = "txtSpcBillRefGrp"
        Me.txtSpcBillRefGrp.Size = New System.Drawing.Size(32, 26)
        Me.txtSpcBillRefGrp.TabIndex = 5
        Me.txtSpcBillRefGrp.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtSpcBillRefGrp.TextControl = "N"
        Me.txtSpcBillRefGrp.TextDecimalLen = 2
        Me.txtSpcBillRefGrp.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtSpcBillRefGrp.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtSpcBillRefGrp.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtSpcBillRefGrp.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtSpcBillRefGrp.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtSpcBillRefGrp.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtSpcBillRefGrp.TextMaxLength = 0
        Me.txtSpcBillRefGrp.TextPasswordChar = Nothing
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(26, 42)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(180, 16)
        Me.Label9.TabIndex = 15156
        Me.Label9.Text = "Specify Bill Reference Group"
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(556, 343)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(93, 23)
        Me.Button2.TabIndex = 15155
        Me.Button2.Text = "Next - F2 =>>"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'KpGroup3
        '
        Me.KpGroup3.Location = New System.Drawing.Point(15, 18)
        Me.KpGroup3.Name = "KpGroup3"
        Me.KpGroup3.Size = New System.Drawing.Size(519, 132)
        Me.KpGroup3.TabIndex = 15160
        Me.KpGroup3.TextControl = "Tag Bill Reference Group"
        '
        'TabPage2
        '
        Me.TabPage2.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage2.Controls.Add(Me.ListYesNo)
        Me.TabPage2.Controls.Add(Me.ListType)
        Me.TabPage2.Controls.Add(Me.txtNameGrid)
        Me.TabPage2.Controls.Add(Me.Button1)
        Me.TabPage2.Controls.Add(Me.Button12)
        Me.TabPage2.Controls.Add(Me.Label4)
        Me.TabPage2.Controls.Add(Me.Label8)
        Me.TabPage2.Controls.Add(Me.txtOptFldConfig)
        Me.TabPage2.Controls.Add(Me.txtAccount)
        Me.TabPage2.Controls.Add(Me.KpGridW1)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(661, 375)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Optional Fields"
        '
        'ListYesNo
        '
        Me.ListYesNo.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ListYesNo.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.ListYesNo.Location = New System.Drawing.Point(441, 240)
        Me.ListYesNo.Name = "ListYesNo"
        Me.ListYesNo.Size = New System.Drawing.Size(161, 26)
        Me.ListYesNo.TabIndex = 15314
        Me.ListYesNo.TextControl = ""
        Me.ListYesNo.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.ListYesNo.TextListHeight = 114
        Me.ListYesNo.Visible = False
        '
        'ListType
        '
        Me.ListType.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ListType.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.ListType.Location = New System.Drawing.Point(441, 208)
        Me.ListType.Name = "ListType"
        Me.ListType.Size = New System.Drawing.Size(161, 26)
        Me.ListType.TabIndex = 15313
        Me.ListType.TextControl = ""
        Me.ListType.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.ListType.TextListHeight = 114
        Me.ListType.Visible = False
        '
        'txtNameGrid
        '
        Me.txtNameGrid.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtNameGrid.Location = New System.Drawing.Point(459, 180)
        Me.txtNameGrid.Name = "txtNameGrid"
        Me.txtNameGrid.Size = New System.Drawing.Size(143, 22)
        Me.txtNameGrid.TabIndex = 15312
        Me.txtNameGrid.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtNameGrid.TextControl = ""
        Me.txtNameGrid.TextDecimalLen = 2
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
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(519, 350)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(93, 23)
        Me.Button1.TabIndex = 12
        Me.Button1.Text = "Next - F2 =>>"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Button12
        '
        Me.Button12.Location = New System.Drawing.Point(19, 350)
        Me.Button12.Name = "Button12"
        Me.Button12.Size = New System.Drawing.Size(93, 23)
        Me.Button12.TabIndex = 15310
        Me.Button12.Text = "<<= F1 - Back"
        Me.Button12.UseVisualStyleBackColor = True
        '
        'txtOptFldConfig
        '
        Me.txtOptFldConfig.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtOptFldConfig.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.txtOptFldConfig.Location = New System.Drawing.Point(245, 12)
        Me.txtOptFldConfig.Name = "txtOptFldConfig"
        Me.txtOptFldConfig.Size = New System.Drawing.Size(159, 27)
        Me.txtOptFldConfig.TabIndex = 9
        Me.txtOptFldConfig.TextControl = ""
        Me.txtOptFldConfig.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.txtOptFldConfig.TextListHeight = 114
        '
        'txtAccount
        '
        Me.txtAccount.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtAccount.Location = New System.Drawing.Point(589, 12)
        Me.txtAccount.Name = "txtAccount"
        Me.txtAccount.Size = New System.Drawing.Size(23, 26)
        Me.txtAccount.TabIndex = 10
        Me.txtAccount.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtAccount.TextControl = "0"
        Me.txtAccount.TextDecimalLen = 2
        Me.txtAccount.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtAccount.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtAccount.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtAccount.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtAccount.TextLoadType = CybeVia.TextLoadType.NumbericOnly
        Me.txtAccount.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtAccount.TextMaxLength = 0
        Me.txtAccount.TextPasswordChar = Nothing
        '
        'KpGridW1
        '
        Me.KpGridW1.BackColor = System.Drawing.Color.Transparent
        Me.KpGridW1.Location = New System.Drawing.Point(19, 69)
        Me.KpGridW1.Name = "KpGridW1"
        Me.KpGridW1.Size = New System.Drawing.Size(629, 273)
        Me.KpGridW1.TabIndex = 11
        '
        'txtUnderGrp
        '
        Me.txtUnderGrp.ListBinMC_CodeAllocate = CType(201, Long)
        Me.txtUnderGrp.ListLoadType = CybeVia.ListLoadType.MCGrp
        Me.txtUnderGrp.ListParameterGrpCode_CodeAllocate = -1
        Me.txtUnderGrp.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.txtUnderGrp.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.txtUnderGrp.Location = New System.Drawing.Point(168, 120)
        Me.txtUnderGrp.Name = "txtUnderGrp"
        Me.txtUnderGrp.Size = New System.Drawing.Size(357, 26)
        Me.txtUnderGrp.TabIndex = 3
        Me.txtUnderGrp.TextControl = ""
        Me.txtUnderGrp.TextListHeight = 114
        Me.txtUnderGrp.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtUnderGrp.TextListValid = CybeVia.TextListValid.ValidTrue
        '
        'txtName
        '
        Me.txtName.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtName.Location = New System.Drawing.Point(168, 45)
        Me.txtName.Name = "txtName"
        Me.txtName.Size = New System.Drawing.Size(357, 25)
        Me.txtName.TabIndex = 0
        Me.txtName.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtName.TextControl = ""
        Me.txtName.TextDecimalLen = 2
        Me.txtName.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtName.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtName.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtName.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtName.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtName.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtName.TextMaxLength = 40
        Me.txtName.TextPasswordChar = Nothing
        '
        'txtAlias
        '
        Me.txtAlias.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtAlias.Location = New System.Drawing.Point(168, 70)
        Me.txtAlias.Name = "txtAlias"
        Me.txtAlias.Size = New System.Drawing.Size(357, 25)
        Me.txtAlias.TabIndex = 1
        Me.txtAlias.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtAlias.TextControl = ""
        Me.txtAlias.TextDecimalLen = 2
        Me.txtAlias.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtAlias.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtAlias.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtAlias.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtAlias.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtAlias.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtAlias.TextMaxLength = 40
        Me.txtAlias.TextPasswordChar = Nothing
        '
        'txtPrimary
        '
        Me.txtPrimary.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtPrimary.Location = New System.Drawing.Point(168, 95)
        Me.txtPrimary.Name = "txtPrimary"
        Me.txtPrimary.Size = New System.Drawing.Size(32, 26)
        Me.txtPrimary.TabIndex = 2
        Me.txtPrimary.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtPrimary.TextControl = "N"
        Me.txtPrimary.TextDecimalLen = 2
        Me.txtPrimary.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtPrimary.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtPrimary.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtPrimary.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtPrimary.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtPrimary.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtPrimary.TextMaxLength = 0
        Me.txtPrimary.TextPasswordChar = Nothing
        '
        'KpGroup1
        '
        Me.KpGroup1.Location = New System.Drawing.Point(2, 25)
        Me.KpGroup1.Name = "KpGroup1"
        Me.KpGroup1.Size = New System.Drawing.Size(699, 605)
        Me.KpGroup1.TabIndex = 8000
        Me.KpGroup1.TextControl = ""
        '
        'KpBackScreen1
        '
        Me.KpBackScreen1.BackColor = System.Drawing.Color.Silver
        Me.KpBackScreen1.Location = New System.Drawing.Point(1, 0)
        Me.KpBackScreen1.Name = "KpBackScreen1"
        Me.KpBackScreen1.Size = New System.Drawing.Size(1280, 658)
        Me.KpBackScreen1.TabIndex = 0
        Me.KpBackScreen1.TabStop = False
        '
        'TextBox1
        '
        Me.TextBox1.Location = New System.Drawing.Point(537, 118)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(149, 20)
        Me.TextBox1.TabIndex = 4
        Me.TextBox1.Visible = False
        '
        'LblCheckListDetail
        '
        Me.LblCheckListDetail.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblCheckListDetail.ForeColor = System.Drawing.Color.DarkCyan
        Me.LblCheckListDetail.Location = New System.Drawing.Point(13, 594)
        Me.LblCheckListDetail.Name = "LblCheckListDetail"
        Me.LblCheckListDetail.Size = New System.Drawing.Size(670, 16)
        Me.LblCheckListDetail.TabIndex = 15244
        Me.LblCheckListDetail.Text = "(--------------------)"
        Me.LblCheckListDetail.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.LblCheckListDetail.Visible = False
        '
        'frmMCGrp
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1064, 703)
        Me.Controls.Add(Me.LblCheckListDetail)
        Me.Controls.Add(Me.TextBox1)
        Me.Controls.Add(Me.txtUnderGrp)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.txtName)
        Me.Controls.Add(Me.txtAlias)
        Me.Controls.Add(Me.txtPrimary)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.cmdQuit)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.KpGroup1)
        Me.Controls.Add(Me.KpBackScreen1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.KeyPreview = True
        Me.Name = "frmMCGrp"
        Me.ShowInTaskbar = False
        Me.Text = "frmMCGrp"
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage2.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents KpBackScreen1 As KPBackScreen
    Friend WithEvents txtUnderGrp As KPListBox
    Friend WithEvents txtName As KPTextBox
    Friend WithEvents txtAlias As KPTextBox
    Friend WithEvents txtPrimary As KPTextBox
    Friend WithEvents cmdSave As System.Windows.Forms.Button
    Friend WithEvents cmdQuit As System.Windows.Forms.Button
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents KpGroup1 As KPGroup
    Friend WithEvents txtOptFldConfig As KPListDefault
    Friend WithEvents txtAccount As KPTextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents txtBillRefGrp As KPListBox
    Friend WithEvents lblCrDPur As System.Windows.Forms.Label
    Friend WithEvents lblCrDsale As System.Windows.Forms.Label
    Friend WithEvents txtCrSaleDays As KPTextBox
    Friend WithEvents txtCrDaysPur As KPTextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents txtSpcBillRefGrp As KPTextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents KpGroup3 As KPGroup
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Button12 As System.Windows.Forms.Button
    Friend WithEvents ListYesNo As KPListDefault
    Friend WithEvents ListType As KPListDefault
    Friend WithEvents txtNameGrid As KPTextBox
    Friend WithEvents KpGridW1 As KPGridW
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents LblCheckListDetail As System.Windows.Forms.Label
End Class
