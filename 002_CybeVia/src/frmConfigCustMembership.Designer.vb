<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmConfigCustMembership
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
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.cmdConf1 = New System.Windows.Forms.Button()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.cmdQuit = New System.Windows.Forms.Button()
        Me.cmdSave = New System.Windows.Forms.Button()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.txtPointsAppOn = New CybeVia.KPListDefault()
        Me.txtConsiderAmount = New CybeVia.KPListDefault()
        Me.txtMaintCustMast = New CybeVia.KPListDefault()
        Me.txtPointsCalOn = New CybeVia.KPListDefault()
        Me.txtConsiderDiscountedItems = New CybeVia.KPTextBox()
        Me.txtEnableLastPointsTran = New CybeVia.KPTextBox()
        Me.txtEnableLastPointsTranNo = New CybeVia.KPListDefault()
        Me.txtRecalInModification = New CybeVia.KPTextBox()
        Me.txtUserType = New CybeVia.KPListDefault()
        Me.txtUserName = New CybeVia.KPListBox()
        Me.txtMinInvAmt = New CybeVia.KPTextBox()
        Me.txtMinPointRedeem = New CybeVia.KPTextBox()
        Me.txtCalPointForRedeem = New CybeVia.KPTextBox()
        Me.txtSentOTPRedeem = New CybeVia.KPTextBox()
        Me.txtRedeemPointAt = New CybeVia.KPListDefault()
        Me.txtRedeemPointSrno = New CybeVia.KPListDefault()
        Me.txtRedeemPointBS = New CybeVia.KPListBox()
        Me.txtOpeningPoints = New CybeVia.KPListDefault()
        Me.txtCurrentInvPointEarn = New CybeVia.KPListDefault()
        Me.txtRedeemPoint = New CybeVia.KPListDefault()
        Me.txtTotalPoints = New CybeVia.KPListDefault()
        Me.KpGroup3 = New CybeVia.KPGroup()
        Me.KpGroup2 = New CybeVia.KPGroup()
        Me.KpGroup1 = New CybeVia.KPGroup()
        Me.KpBackScreen1 = New CybeVia.KPBackScreen()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(15, 58)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(133, 16)
        Me.Label1.TabIndex = 15209
        Me.Label1.Text = "Points Applicable On"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(15, 85)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(110, 16)
        Me.Label2.TabIndex = 15210
        Me.Label2.Text = "Consider Amount"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(15, 112)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(176, 16)
        Me.Label3.TabIndex = 15211
        Me.Label3.Text = "Maintain Customers Masters"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(15, 139)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(124, 16)
        Me.Label4.TabIndex = 15212
        Me.Label4.Text = "Points Calculate On"
        '
        'cmdConf1
        '
        Me.cmdConf1.Location = New System.Drawing.Point(465, 55)
        Me.cmdConf1.Name = "cmdConf1"
        Me.cmdConf1.Size = New System.Drawing.Size(119, 23)
        Me.cmdConf1.TabIndex = 1
        Me.cmdConf1.Text = "Configure"
        Me.cmdConf1.UseVisualStyleBackColor = True
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(15, 167)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(168, 16)
        Me.Label5.TabIndex = 15217
        Me.Label5.Text = "Consider Discounted Items"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(360, 167)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(183, 16)
        Me.Label6.TabIndex = 15219
        Me.Label6.Text = "Show Last Points Transaction"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.BackColor = System.Drawing.Color.Transparent
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(360, 195)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(78, 16)
        Me.Label7.TabIndex = 15221
        Me.Label7.Text = "Select User"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.BackColor = System.Drawing.Color.Transparent
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(15, 195)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(223, 16)
        Me.Label8.TabIndex = 15223
        Me.Label8.Text = "Ask For Re-Calculate In Modification"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.BackColor = System.Drawing.Color.Transparent
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(15, 251)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(139, 16)
        Me.Label9.TabIndex = 15225
        Me.Label9.Text = "Minimum Invoice Amt. "
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.BackColor = System.Drawing.Color.Transparent
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(360, 251)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(206, 16)
        Me.Label10.TabIndex = 15227
        Me.Label10.Text = "Minimum Points to be Redeemed"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.BackColor = System.Drawing.Color.Transparent
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(15, 278)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(204, 16)
        Me.Label11.TabIndex = 15229
        Me.Label11.Text = "Calculate Points For Redeem Bill"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.BackColor = System.Drawing.Color.Transparent
        Me.Label12.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.Location = New System.Drawing.Point(361, 278)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(174, 16)
        Me.Label12.TabIndex = 15231
        Me.Label12.Text = "Sent OTP For Redeemption"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.BackColor = System.Drawing.Color.Transparent
        Me.Label13.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.Location = New System.Drawing.Point(15, 307)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(112, 16)
        Me.Label13.TabIndex = 15232
        Me.Label13.Text = "Redeem Point At "
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.BackColor = System.Drawing.Color.Transparent
        Me.Label14.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.Location = New System.Drawing.Point(15, 390)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(99, 16)
        Me.Label14.TabIndex = 15236
        Me.Label14.Text = "Opening Points"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.BackColor = System.Drawing.Color.Transparent
        Me.Label15.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.Location = New System.Drawing.Point(15, 417)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(117, 16)
        Me.Label15.TabIndex = 15238
        Me.Label15.Text = "Redeemed Points"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.BackColor = System.Drawing.Color.Transparent
        Me.Label16.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.Location = New System.Drawing.Point(360, 390)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(167, 16)
        Me.Label16.TabIndex = 15240
        Me.Label16.Text = "Current Invoice Points Earn"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.BackColor = System.Drawing.Color.Transparent
        Me.Label17.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label17.Location = New System.Drawing.Point(360, 417)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(79, 16)
        Me.Label17.TabIndex = 15242
        Me.Label17.Text = "Total Points"
        '
        'cmdQuit
        '
        Me.cmdQuit.Location = New System.Drawing.Point(742, 455)
        Me.cmdQuit.Name = "cmdQuit"
        Me.cmdQuit.Size = New System.Drawing.Size(75, 23)
        Me.cmdQuit.TabIndex = 24
        Me.cmdQuit.Text = "Quit"
        Me.cmdQuit.UseVisualStyleBackColor = True
        '
        'cmdSave
        '
        Me.cmdSave.Location = New System.Drawing.Point(661, 455)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(75, 23)
        Me.cmdSave.TabIndex = 23
        Me.cmdSave.Text = "Save"
        Me.cmdSave.UseVisualStyleBackColor = True
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.BackColor = System.Drawing.Color.Transparent
        Me.Label18.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label18.Location = New System.Drawing.Point(360, 307)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(48, 16)
        Me.Label18.TabIndex = 15245
        Me.Label18.Text = "Sr. No."
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.BackColor = System.Drawing.Color.Transparent
        Me.Label19.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label19.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label19.Location = New System.Drawing.Point(197, 364)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(311, 16)
        Me.Label19.TabIndex = 15246
        Me.Label19.Text = "(Select Optional Field for Saving Points Information)"
        '
        'txtPointsAppOn
        '
        Me.txtPointsAppOn.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPointsAppOn.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.txtPointsAppOn.Location = New System.Drawing.Point(250, 55)
        Me.txtPointsAppOn.Name = "txtPointsAppOn"
        Me.txtPointsAppOn.Size = New System.Drawing.Size(209, 24)
        Me.txtPointsAppOn.TabIndex = 0
        Me.txtPointsAppOn.TextControl = ""
        Me.txtPointsAppOn.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.txtPointsAppOn.TextListHeight = 114
        '
        'txtConsiderAmount
        '
        Me.txtConsiderAmount.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtConsiderAmount.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.txtConsiderAmount.Location = New System.Drawing.Point(250, 82)
        Me.txtConsiderAmount.Name = "txtConsiderAmount"
        Me.txtConsiderAmount.Size = New System.Drawing.Size(209, 24)
        Me.txtConsiderAmount.TabIndex = 2
        Me.txtConsiderAmount.TextControl = ""
        Me.txtConsiderAmount.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.txtConsiderAmount.TextListHeight = 114
        '
        'txtMaintCustMast
        '
        Me.txtMaintCustMast.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMaintCustMast.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.txtMaintCustMast.Location = New System.Drawing.Point(250, 109)
        Me.txtMaintCustMast.Name = "txtMaintCustMast"
        Me.txtMaintCustMast.Size = New System.Drawing.Size(209, 24)
        Me.txtMaintCustMast.TabIndex = 3
        Me.txtMaintCustMast.TextControl = ""
        Me.txtMaintCustMast.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.txtMaintCustMast.TextListHeight = 114
        '
        'txtPointsCalOn
        '
        Me.txtPointsCalOn.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPointsCalOn.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.txtPointsCalOn.Location = New System.Drawing.Point(250, 136)
        Me.txtPointsCalOn.Name = "txtPointsCalOn"
        Me.txtPointsCalOn.Size = New System.Drawing.Size(209, 24)
        Me.txtPointsCalOn.TabIndex = 5
        Me.txtPointsCalOn.TextControl = ""
        Me.txtPointsCalOn.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.txtPointsCalOn.TextListHeight = 114
        '
        'txtConsiderDiscountedItems
        '
        Me.txtConsiderDiscountedItems.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtConsiderDiscountedItems.Location = New System.Drawing.Point(250, 164)
        Me.txtConsiderDiscountedItems.Margin = New System.Windows.Forms.Padding(4)
        Me.txtConsiderDiscountedItems.Name = "txtConsiderDiscountedItems"
        Me.txtConsiderDiscountedItems.Size = New System.Drawing.Size(23, 22)
        Me.txtConsiderDiscountedItems.TabIndex = 6
        Me.txtConsiderDiscountedItems.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtConsiderDiscountedItems.TextControl = "N"
        Me.txtConsiderDiscountedItems.TextDecimalLen = 2
        Me.txtConsiderDiscountedItems.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtConsiderDiscountedItems.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtConsiderDiscountedItems.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtConsiderDiscountedItems.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtConsiderDiscountedItems.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtConsiderDiscountedItems.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtConsiderDiscountedItems.TextMaxLength = 0
        Me.txtConsiderDiscountedItems.TextPasswordChar = Nothing
        '
        'txtEnableLastPointsTran
        '
        Me.txtEnableLastPointsTran.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtEnableLastPointsTran.Location = New System.Drawing.Point(551, 164)
        Me.txtEnableLastPointsTran.Margin = New System.Windows.Forms.Padding(4)
        Me.txtEnableLastPointsTran.Name = "txtEnableLastPointsTran"
        Me.txtEnableLastPointsTran.Size = New System.Drawing.Size(23, 22)
        Me.txtEnableLastPointsTran.TabIndex = 7
        Me.txtEnableLastPointsTran.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtEnableLastPointsTran.TextControl = "N"
        Me.txtEnableLastPointsTran.TextDecimalLen = 2
        Me.txtEnableLastPointsTran.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtEnableLastPointsTran.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtEnableLastPointsTran.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtEnableLastPointsTran.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtEnableLastPointsTran.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtEnableLastPointsTran.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtEnableLastPointsTran.TextMaxLength = 0
        Me.txtEnableLastPointsTran.TextPasswordChar = Nothing
        '
        'txtEnableLastPointsTranNo
        '
        Me.txtEnableLastPointsTranNo.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtEnableLastPointsTranNo.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.txtEnableLastPointsTranNo.Location = New System.Drawing.Point(581, 164)
        Me.txtEnableLastPointsTranNo.Name = "txtEnableLastPointsTranNo"
        Me.txtEnableLastPointsTranNo.Size = New System.Drawing.Size(46, 24)
        Me.txtEnableLastPointsTranNo.TabIndex = 8
        Me.txtEnableLastPointsTranNo.TextControl = ""
        Me.txtEnableLastPointsTranNo.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.txtEnableLastPointsTranNo.TextListHeight = 114
        '
        'txtRecalInModification
        '
        Me.txtRecalInModification.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtRecalInModification.Location = New System.Drawing.Point(250, 192)
        Me.txtRecalInModification.Margin = New System.Windows.Forms.Padding(4)
        Me.txtRecalInModification.Name = "txtRecalInModification"
        Me.txtRecalInModification.Size = New System.Drawing.Size(23, 22)
        Me.txtRecalInModification.TabIndex = 9
        Me.txtRecalInModification.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtRecalInModification.TextControl = "N"
        Me.txtRecalInModification.TextDecimalLen = 2
        Me.txtRecalInModification.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtRecalInModification.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtRecalInModification.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtRecalInModification.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtRecalInModification.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtRecalInModification.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtRecalInModification.TextMaxLength = 0
        Me.txtRecalInModification.TextPasswordChar = Nothing
        '
        'txtUserType
        '
        Me.txtUserType.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtUserType.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.txtUserType.Location = New System.Drawing.Point(446, 192)
        Me.txtUserType.Name = "txtUserType"
        Me.txtUserType.Size = New System.Drawing.Size(128, 24)
        Me.txtUserType.TabIndex = 10
        Me.txtUserType.TextControl = ""
        Me.txtUserType.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.txtUserType.TextListHeight = 114
        '
        'txtUserName
        '
        Me.txtUserName.BlockMasterType_CodeAllocate = 0
        Me.txtUserName.ListBinMC_CodeAllocate = CType(201, Long)
        Me.txtUserName.ListLoadType = CybeVia.ListLoadType.UserNames
        Me.txtUserName.ListParameterGrpCode_CodeAllocate = CType(-1, Long)
        Me.txtUserName.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.txtUserName.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.txtUserName.Location = New System.Drawing.Point(580, 192)
        Me.txtUserName.Name = "txtUserName"
        Me.txtUserName.Size = New System.Drawing.Size(211, 24)
        Me.txtUserName.TabIndex = 11
        Me.txtUserName.TextControl = ""
        Me.txtUserName.TextGridListName = ""
        Me.txtUserName.TextListBefore = ""
        Me.txtUserName.TextListHeight = 114
        Me.txtUserName.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtUserName.TextListValid = CybeVia.TextListValid.ValidTrue
        '
        'txtMinInvAmt
        '
        Me.txtMinInvAmt.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtMinInvAmt.Location = New System.Drawing.Point(250, 248)
        Me.txtMinInvAmt.Name = "txtMinInvAmt"
        Me.txtMinInvAmt.Size = New System.Drawing.Size(104, 26)
        Me.txtMinInvAmt.TabIndex = 12
        Me.txtMinInvAmt.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtMinInvAmt.TextControl = "0.00"
        Me.txtMinInvAmt.TextDecimalLen = 2
        Me.txtMinInvAmt.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtMinInvAmt.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtMinInvAmt.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtMinInvAmt.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtMinInvAmt.TextLoadType = CybeVia.TextLoadType.NumbericDeci
        Me.txtMinInvAmt.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtMinInvAmt.TextMaxLength = 0
        Me.txtMinInvAmt.TextPasswordChar = Nothing
        '
        'txtMinPointRedeem
        '
        Me.txtMinPointRedeem.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtMinPointRedeem.Location = New System.Drawing.Point(575, 248)
        Me.txtMinPointRedeem.Name = "txtMinPointRedeem"
        Me.txtMinPointRedeem.Size = New System.Drawing.Size(110, 26)
        Me.txtMinPointRedeem.TabIndex = 13
        Me.txtMinPointRedeem.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtMinPointRedeem.TextControl = "0.00"
        Me.txtMinPointRedeem.TextDecimalLen = 2
        Me.txtMinPointRedeem.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtMinPointRedeem.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtMinPointRedeem.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtMinPointRedeem.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtMinPointRedeem.TextLoadType = CybeVia.TextLoadType.NumbericDeci
        Me.txtMinPointRedeem.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtMinPointRedeem.TextMaxLength = 0
        Me.txtMinPointRedeem.TextPasswordChar = Nothing
        '
        'txtCalPointForRedeem
        '
        Me.txtCalPointForRedeem.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtCalPointForRedeem.Location = New System.Drawing.Point(250, 275)
        Me.txtCalPointForRedeem.Margin = New System.Windows.Forms.Padding(4)
        Me.txtCalPointForRedeem.Name = "txtCalPointForRedeem"
        Me.txtCalPointForRedeem.Size = New System.Drawing.Size(23, 22)
        Me.txtCalPointForRedeem.TabIndex = 14
        Me.txtCalPointForRedeem.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtCalPointForRedeem.TextControl = "N"
        Me.txtCalPointForRedeem.TextDecimalLen = 2
        Me.txtCalPointForRedeem.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtCalPointForRedeem.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtCalPointForRedeem.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtCalPointForRedeem.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtCalPointForRedeem.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtCalPointForRedeem.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtCalPointForRedeem.TextMaxLength = 0
        Me.txtCalPointForRedeem.TextPasswordChar = Nothing
        '
        'txtSentOTPRedeem
        '
        Me.txtSentOTPRedeem.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtSentOTPRedeem.Location = New System.Drawing.Point(575, 275)
        Me.txtSentOTPRedeem.Margin = New System.Windows.Forms.Padding(4)
        Me.txtSentOTPRedeem.Name = "txtSentOTPRedeem"
        Me.txtSentOTPRedeem.Size = New System.Drawing.Size(23, 22)
        Me.txtSentOTPRedeem.TabIndex = 15
        Me.txtSentOTPRedeem.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtSentOTPRedeem.TextControl = "N"
        Me.txtSentOTPRedeem.TextDecimalLen = 2
        Me.txtSentOTPRedeem.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtSentOTPRedeem.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtSentOTPRedeem.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtSentOTPRedeem.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtSentOTPRedeem.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtSentOTPRedeem.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtSentOTPRedeem.TextMaxLength = 0
        Me.txtSentOTPRedeem.TextPasswordChar = Nothing
        '
        'txtRedeemPointAt
        '
        Me.txtRedeemPointAt.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtRedeemPointAt.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.txtRedeemPointAt.Location = New System.Drawing.Point(133, 304)
        Me.txtRedeemPointAt.Name = "txtRedeemPointAt"
        Me.txtRedeemPointAt.Size = New System.Drawing.Size(197, 24)
        Me.txtRedeemPointAt.TabIndex = 16
        Me.txtRedeemPointAt.TextControl = ""
        Me.txtRedeemPointAt.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.txtRedeemPointAt.TextListHeight = 114
        '
        'txtRedeemPointSrno
        '
        Me.txtRedeemPointSrno.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtRedeemPointSrno.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.txtRedeemPointSrno.Location = New System.Drawing.Point(433, 304)
        Me.txtRedeemPointSrno.Name = "txtRedeemPointSrno"
        Me.txtRedeemPointSrno.Size = New System.Drawing.Size(59, 24)
        Me.txtRedeemPointSrno.TabIndex = 17
        Me.txtRedeemPointSrno.TextControl = ""
        Me.txtRedeemPointSrno.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.txtRedeemPointSrno.TextListHeight = 114
        '
        'txtRedeemPointBS
        '
        Me.txtRedeemPointBS.BlockMasterType_CodeAllocate = 0
        Me.txtRedeemPointBS.ListBinMC_CodeAllocate = CType(201, Long)
        Me.txtRedeemPointBS.ListLoadType = CybeVia.ListLoadType.BSundry
        Me.txtRedeemPointBS.ListParameterGrpCode_CodeAllocate = CType(-1, Long)
        Me.txtRedeemPointBS.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.txtRedeemPointBS.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.txtRedeemPointBS.Location = New System.Drawing.Point(499, 304)
        Me.txtRedeemPointBS.Name = "txtRedeemPointBS"
        Me.txtRedeemPointBS.Size = New System.Drawing.Size(309, 24)
        Me.txtRedeemPointBS.TabIndex = 18
        Me.txtRedeemPointBS.TextControl = ""
        Me.txtRedeemPointBS.TextGridListName = ""
        Me.txtRedeemPointBS.TextListBefore = ""
        Me.txtRedeemPointBS.TextListHeight = 114
        Me.txtRedeemPointBS.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtRedeemPointBS.TextListValid = CybeVia.TextListValid.ValidTrue
        '
        'txtOpeningPoints
        '
        Me.txtOpeningPoints.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtOpeningPoints.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.txtOpeningPoints.Location = New System.Drawing.Point(250, 387)
        Me.txtOpeningPoints.Name = "txtOpeningPoints"
        Me.txtOpeningPoints.Size = New System.Drawing.Size(59, 24)
        Me.txtOpeningPoints.TabIndex = 19
        Me.txtOpeningPoints.TextControl = ""
        Me.txtOpeningPoints.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.txtOpeningPoints.TextListHeight = 114
        '
        'txtCurrentInvPointEarn
        '
        Me.txtCurrentInvPointEarn.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCurrentInvPointEarn.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.txtCurrentInvPointEarn.Location = New System.Drawing.Point(575, 387)
        Me.txtCurrentInvPointEarn.Name = "txtCurrentInvPointEarn"
        Me.txtCurrentInvPointEarn.Size = New System.Drawing.Size(59, 24)
        Me.txtCurrentInvPointEarn.TabIndex = 20
        Me.txtCurrentInvPointEarn.TextControl = ""
        Me.txtCurrentInvPointEarn.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.txtCurrentInvPointEarn.TextListHeight = 114
        '
        'txtRedeemPoint
        '
        Me.txtRedeemPoint.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtRedeemPoint.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.txtRedeemPoint.Location = New System.Drawing.Point(250, 414)
        Me.txtRedeemPoint.Name = "txtRedeemPoint"
        Me.txtRedeemPoint.Size = New System.Drawing.Size(59, 24)
        Me.txtRedeemPoint.TabIndex = 21
        Me.txtRedeemPoint.TextControl = ""
        Me.txtRedeemPoint.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.txtRedeemPoint.TextListHeight = 114
        '
        'txtTotalPoints
        '
        Me.txtTotalPoints.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTotalPoints.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.txtTotalPoints.Location = New System.Drawing.Point(575, 414)
        Me.txtTotalPoints.Name = "txtTotalPoints"
        Me.txtTotalPoints.Size = New System.Drawing.Size(59, 24)
        Me.txtTotalPoints.TabIndex = 22
        Me.txtTotalPoints.TextControl = ""
        Me.txtTotalPoints.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.txtTotalPoints.TextListHeight = 114
        '
        'KpGroup3
        '
        Me.KpGroup3.Location = New System.Drawing.Point(4, 346)
        Me.KpGroup3.Name = "KpGroup3"
        Me.KpGroup3.Size = New System.Drawing.Size(812, 103)
        Me.KpGroup3.TabIndex = 15202
        Me.KpGroup3.TextControl = "Printing Configuration "
        '
        'KpGroup2
        '
        Me.KpGroup2.Location = New System.Drawing.Point(4, 230)
        Me.KpGroup2.Name = "KpGroup2"
        Me.KpGroup2.Size = New System.Drawing.Size(812, 112)
        Me.KpGroup2.TabIndex = 15201
        Me.KpGroup2.TextControl = "Redeemed Configuration "
        '
        'KpGroup1
        '
        Me.KpGroup1.Location = New System.Drawing.Point(4, 39)
        Me.KpGroup1.Name = "KpGroup1"
        Me.KpGroup1.Size = New System.Drawing.Size(812, 188)
        Me.KpGroup1.TabIndex = 15200
        Me.KpGroup1.TextControl = "Points Configuration "
        '
        'KpBackScreen1
        '
        Me.KpBackScreen1.BackColor = System.Drawing.Color.Silver
        Me.KpBackScreen1.Location = New System.Drawing.Point(2, 12)
        Me.KpBackScreen1.Name = "KpBackScreen1"
        Me.KpBackScreen1.Size = New System.Drawing.Size(1280, 658)
        Me.KpBackScreen1.TabIndex = 15199
        Me.KpBackScreen1.TabStop = False
        '
        'frmConfigCustMembership
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1313, 716)
        Me.Controls.Add(Me.txtPointsAppOn)
        Me.Controls.Add(Me.txtConsiderAmount)
        Me.Controls.Add(Me.txtMaintCustMast)
        Me.Controls.Add(Me.txtPointsCalOn)
        Me.Controls.Add(Me.txtConsiderDiscountedItems)
        Me.Controls.Add(Me.txtEnableLastPointsTran)
        Me.Controls.Add(Me.txtEnableLastPointsTranNo)
        Me.Controls.Add(Me.txtRecalInModification)
        Me.Controls.Add(Me.txtUserType)
        Me.Controls.Add(Me.txtUserName)
        Me.Controls.Add(Me.txtMinInvAmt)
        Me.Controls.Add(Me.txtMinPointRedeem)
        Me.Controls.Add(Me.txtCalPointForRedeem)
        Me.Controls.Add(Me.txtSentOTPRedeem)
        Me.Controls.Add(Me.txtRedeemPointAt)
        Me.Controls.Add(Me.txtRedeemPointSrno)
        Me.Controls.Add(Me.txtRedeemPointBS)
        Me.Controls.Add(Me.txtOpeningPoints)
        Me.Controls.Add(Me.txtCurrentInvPointEarn)
        Me.Controls.Add(Me.txtRedeemPoint)
        Me.Controls.Add(Me.txtTotalPoints)
        Me.Controls.Add(Me.Label19)
        Me.Controls.Add(Me.Label18)
        Me.Controls.Add(Me.cmdQuit)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.Label17)
        Me.Controls.Add(Me.Label16)
        Me.Controls.Add(Me.Label15)
        Me.Controls.Add(Me.Label14)
        Me.Controls.Add(Me.Label13)
        Me.Controls.Add(Me.Label12)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.cmdConf1)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.KpGroup3)
        Me.Controls.Add(Me.KpGroup2)
        Me.Controls.Add(Me.KpGroup1)
        Me.Controls.Add(Me.KpBackScreen1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.KeyPreview = True
        Me.Name = "frmConfigCustMembership"
        Me.ShowInTaskbar = False
        Me.Text = "frmConfigCustMembership"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents KpBackScreen1 As CybeVia.KPBackScreen
    Friend WithEvents KpGroup1 As CybeVia.KPGroup
    Friend WithEvents KpGroup2 As CybeVia.KPGroup
    Friend WithEvents KpGroup3 As CybeVia.KPGroup
    Friend WithEvents txtPointsAppOn As CybeVia.KPListDefault
    Friend WithEvents txtConsiderAmount As CybeVia.KPListDefault
    Friend WithEvents txtMaintCustMast As CybeVia.KPListDefault
    Friend WithEvents txtPointsCalOn As CybeVia.KPListDefault
    Friend WithEvents txtUserName As CybeVia.KPListBox
    Friend WithEvents txtRedeemPointAt As CybeVia.KPListDefault
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtConsiderDiscountedItems As CybeVia.KPTextBox
    Friend WithEvents cmdConf1 As System.Windows.Forms.Button
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtEnableLastPointsTran As CybeVia.KPTextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtUserType As CybeVia.KPListDefault
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents txtRecalInModification As CybeVia.KPTextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents txtMinInvAmt As CybeVia.KPTextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents txtMinPointRedeem As CybeVia.KPTextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents txtCalPointForRedeem As CybeVia.KPTextBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents txtSentOTPRedeem As CybeVia.KPTextBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents txtRedeemPointSrno As CybeVia.KPListDefault
    Friend WithEvents txtRedeemPointBS As CybeVia.KPListBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents cmdQuit As System.Windows.Forms.Button
    Friend WithEvents cmdSave As System.Windows.Forms.Button
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents txtEnableLastPointsTranNo As CybeVia.KPListDefault
    Friend WithEvents txtOpeningPoints As CybeVia.KPListDefault
    Friend WithEvents txtRedeemPoint As CybeVia.KPListDefault
    Friend WithEvents txtCurrentInvPointEarn As CybeVia.KPListDefault
    Friend WithEvents txtTotalPoints As CybeVia.KPListDefault
End Class
