<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmWarningAlarms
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
        Me.TabStatup = New System.Windows.Forms.TabPage()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.txtWarnBackDateAVch = New CybeVia.KPTextBox()
        Me.txtDiffOpen = New CybeVia.KPTextBox()
        Me.txtWarnCash = New CybeVia.KPTextBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.cmdQuit = New System.Windows.Forms.Button()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabGlobal = New System.Windows.Forms.TabPage()
        Me.txtParamVchNegStk = New CybeVia.KPListDefault()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.txtBinVchNegStk = New CybeVia.KPListDefault()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.txtItemVchNegStk = New CybeVia.KPListDefault()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.txtTransGreatrAmt = New CybeVia.KPListDefault()
        Me.txtTranGretrCash = New CybeVia.KPListDefault()
        Me.txtTCSWarningMsg = New CybeVia.KPListDefault()
        Me.txtHeadCrossBudgets = New CybeVia.KPListDefault()
        Me.txtDupJobId = New CybeVia.KPListDefault()
        Me.txtMatchPramRefAdj = New CybeVia.KPListDefault()
        Me.txtTreatPriceMSP = New CybeVia.KPTextBox()
        Me.KpListDefault1 = New CybeVia.KPListDefault()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.txtNegativeCash = New CybeVia.KPListDefault()
        Me.txtNagativeStk = New CybeVia.KPListDefault()
        Me.txtBasisNegStk = New CybeVia.KPListDefault()
        Me.txtBinNagetiveStock = New CybeVia.KPListDefault()
        Me.txtMinLevel = New CybeVia.KPListDefault()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.txtBinMaxQty = New CybeVia.KPListDefault()
        Me.txtDrugLicenseExpiry = New CybeVia.KPListDefault()
        Me.txtTreatDontAll = New CybeVia.KPTextBox()
        Me.txtTCSWarninglimit = New CybeVia.KPTextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.txtSpcAmtParty = New CybeVia.KPTextBox()
        Me.txtSpcAmtCash = New CybeVia.KPTextBox()
        Me.txtReorder = New CybeVia.KPListDefault()
        Me.txtMaxLevel = New CybeVia.KPListDefault()
        Me.txtMinSalePrice = New CybeVia.KPListDefault()
        Me.txtSalePriceMRP = New CybeVia.KPListDefault()
        Me.txtCreditLimit = New CybeVia.KPListDefault()
        Me.txtBlankHSN = New CybeVia.KPListDefault()
        Me.txtDueBills = New CybeVia.KPListDefault()
        Me.txtInvalidTax = New CybeVia.KPListDefault()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.lblCreditLimit = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.cmdSave = New System.Windows.Forms.Button()
        Me.KpGroup1 = New CybeVia.KPGroup()
        Me.KpBackScreen1 = New CybeVia.KPBackScreen()
        Me.txtVatGSTEntry = New CybeVia.KPListDefault()
        Me.TabStatup.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.TabGlobal.SuspendLayout()
        Me.SuspendLayout()
        '
        'TabStatup
        '
        Me.TabStatup.BackColor = System.Drawing.SystemColors.Control
        Me.TabStatup.Controls.Add(Me.Button3)
        Me.TabStatup.Controls.Add(Me.Button1)
        Me.TabStatup.Controls.Add(Me.Label23)
        Me.TabStatup.Controls.Add(Me.Label22)
        Me.TabStatup.Controls.Add(Me.Label20)
        Me.TabStatup.Controls.Add(Me.txtWarnBackDateAVch)
        Me.TabStatup.Controls.Add(Me.txtDiffOpen)
        Me.TabStatup.Controls.Add(Me.txtWarnCash)
        Me.TabStatup.Location = New System.Drawing.Point(4, 22)
        Me.TabStatup.Name = "TabStatup"
        Me.TabStatup.Padding = New System.Windows.Forms.Padding(3)
        Me.TabStatup.Size = New System.Drawing.Size(1107, 535)
        Me.TabStatup.TabIndex = 0
        Me.TabStatup.Text = "Startup Warning"
        '
        'Button3
        '
        Me.Button3.Location = New System.Drawing.Point(16, 505)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(93, 23)
        Me.Button3.TabIndex = 15127
        Me.Button3.Text = "<<= Back"
        Me.Button3.UseVisualStyleBackColor = True
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(1008, 505)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(93, 23)
        Me.Button1.TabIndex = 15126
        Me.Button1.Text = "Next =>>"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label23.Location = New System.Drawing.Point(5, 63)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(372, 16)
        Me.Label23.TabIndex = 15125
        Me.Label23.Text = "Warning for Back Date Entry in Automatic Voucher Numbering"
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label22.Location = New System.Drawing.Point(5, 36)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(286, 16)
        Me.Label22.TabIndex = 15123
        Me.Label22.Text = "Warning for Difference in Opening/Closing Trial"
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label20.Location = New System.Drawing.Point(5, 9)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(290, 16)
        Me.Label20.TabIndex = 15121
        Me.Label20.Text = "Warning for Negative Cash at the time of Startup"
        '
        'txtWarnBackDateAVch
        '
        Me.txtWarnBackDateAVch.DateGreaterFYear = Global.CybeVia.DateGreaterFYear.DateAllow
        Me.txtWarnBackDateAVch.Location = New System.Drawing.Point(456, 60)
        Me.txtWarnBackDateAVch.Name = "txtWarnBackDateAVch"
        Me.txtWarnBackDateAVch.Size = New System.Drawing.Size(24, 22)
        Me.txtWarnBackDateAVch.TabIndex = 22
        Me.txtWarnBackDateAVch.TextAlign = Global.CybeVia.TextAlign.TextAlignLeft
        Me.txtWarnBackDateAVch.TextControl = "N"
        Me.txtWarnBackDateAVch.TextDecimalLen = 2
        Me.txtWarnBackDateAVch.TextListLocked = Global.CybeVia.TextListLocked.LockFalse
        Me.txtWarnBackDateAVch.TextLoadDateFinYear = Global.CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtWarnBackDateAVch.TextLoadDateFormatIndian = Global.CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtWarnBackDateAVch.TextLoadNumericType = Global.CybeVia.TextLoadNumericType.NumericQty
        Me.txtWarnBackDateAVch.TextLoadType = Global.CybeVia.TextLoadType.YesNo
        Me.txtWarnBackDateAVch.TextLocked = Global.CybeVia.TextLocked.LockFalse
        Me.txtWarnBackDateAVch.TextMaxLength = 0
        Me.txtWarnBackDateAVch.TextPasswordChar = Nothing
        '
        'txtDiffOpen
        '
        Me.txtDiffOpen.DateGreaterFYear = Global.CybeVia.DateGreaterFYear.DateAllow
        Me.txtDiffOpen.Location = New System.Drawing.Point(456, 33)
        Me.txtDiffOpen.Name = "txtDiffOpen"
        Me.txtDiffOpen.Size = New System.Drawing.Size(24, 22)
        Me.txtDiffOpen.TabIndex = 21
        Me.txtDiffOpen.TextAlign = Global.CybeVia.TextAlign.TextAlignLeft
        Me.txtDiffOpen.TextControl = "N"
        Me.txtDiffOpen.TextDecimalLen = 2
        Me.txtDiffOpen.TextListLocked = Global.CybeVia.TextListLocked.LockFalse
        Me.txtDiffOpen.TextLoadDateFinYear = Global.CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtDiffOpen.TextLoadDateFormatIndian = Global.CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtDiffOpen.TextLoadNumericType = Global.CybeVia.TextLoadNumericType.NumericQty
        Me.txtDiffOpen.TextLoadType = Global.CybeVia.TextLoadType.YesNo
        Me.txtDiffOpen.TextLocked = Global.CybeVia.TextLocked.LockFalse
        Me.txtDiffOpen.TextMaxLength = 0
        Me.txtDiffOpen.TextPasswordChar = Nothing
        '
        'txtWarnCash
        '
        Me.txtWarnCash.DateGreaterFYear = Global.CybeVia.DateGreaterFYear.DateAllow
        Me.txtWarnCash.Location = New System.Drawing.Point(456, 6)
        Me.txtWarnCash.Name = "txtWarnCash"
        Me.txtWarnCash.Size = New System.Drawing.Size(24, 22)
        Me.txtWarnCash.TabIndex = 20
        Me.txtWarnCash.TextAlign = Global.CybeVia.TextAlign.TextAlignLeft
        Me.txtWarnCash.TextControl = "N"
        Me.txtWarnCash.TextDecimalLen = 2
        Me.txtWarnCash.TextListLocked = Global.CybeVia.TextListLocked.LockFalse
        Me.txtWarnCash.TextLoadDateFinYear = Global.CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtWarnCash.TextLoadDateFormatIndian = Global.CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtWarnCash.TextLoadNumericType = Global.CybeVia.TextLoadNumericType.NumericQty
        Me.txtWarnCash.TextLoadType = Global.CybeVia.TextLoadType.YesNo
        Me.txtWarnCash.TextLocked = Global.CybeVia.TextLocked.LockFalse
        Me.txtWarnCash.TextMaxLength = 0
        Me.txtWarnCash.TextPasswordChar = Nothing
        '
        'Label13
        '
        Me.Label13.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.Location = New System.Drawing.Point(5, 418)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(207, 39)
        Me.Label13.TabIndex = 15121
        Me.Label13.Text = "Treat ""Don't Allow"" option as ""Warning Only"" in case of Super User "
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label19.Location = New System.Drawing.Point(390, 173)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(154, 16)
        Me.Label19.TabIndex = 15119
        Me.Label19.Text = "Treat Purc Price as MSP"
        '
        'cmdQuit
        '
        Me.cmdQuit.Location = New System.Drawing.Point(1027, 601)
        Me.cmdQuit.Name = "cmdQuit"
        Me.cmdQuit.Size = New System.Drawing.Size(94, 25)
        Me.cmdQuit.TabIndex = 15094
        Me.cmdQuit.Text = "Quit"
        Me.cmdQuit.UseVisualStyleBackColor = True
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabGlobal)
        Me.TabControl1.Controls.Add(Me.TabStatup)
        Me.TabControl1.Location = New System.Drawing.Point(10, 39)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(1115, 561)
        Me.TabControl1.TabIndex = 15086
        Me.TabControl1.TabStop = False
        '
        'TabGlobal
        '
        Me.TabGlobal.BackColor = System.Drawing.SystemColors.Control
        Me.TabGlobal.Controls.Add(Me.txtParamVchNegStk)
        Me.TabGlobal.Controls.Add(Me.Label31)
        Me.TabGlobal.Controls.Add(Me.txtBinVchNegStk)
        Me.TabGlobal.Controls.Add(Me.Label30)
        Me.TabGlobal.Controls.Add(Me.txtItemVchNegStk)
        Me.TabGlobal.Controls.Add(Me.Label29)
        Me.TabGlobal.Controls.Add(Me.txtTransGreatrAmt)
        Me.TabGlobal.Controls.Add(Me.txtTranGretrCash)
        Me.TabGlobal.Controls.Add(Me.txtTCSWarningMsg)
        Me.TabGlobal.Controls.Add(Me.txtHeadCrossBudgets)
        Me.TabGlobal.Controls.Add(Me.txtDupJobId)
        Me.TabGlobal.Controls.Add(Me.txtMatchPramRefAdj)
        Me.TabGlobal.Controls.Add(Me.txtTreatPriceMSP)
        Me.TabGlobal.Controls.Add(Me.KpListDefault1)
        Me.TabGlobal.Controls.Add(Me.Label28)
        Me.TabGlobal.Controls.Add(Me.Label27)
        Me.TabGlobal.Controls.Add(Me.txtNegativeCash)
        Me.TabGlobal.Controls.Add(Me.txtNagativeStk)
        Me.TabGlobal.Controls.Add(Me.txtBasisNegStk)
        Me.TabGlobal.Controls.Add(Me.txtBinNagetiveStock)
        Me.TabGlobal.Controls.Add(Me.txtMinLevel)
        Me.TabGlobal.Controls.Add(Me.Label26)
        Me.TabGlobal.Controls.Add(Me.Label25)
        Me.TabGlobal.Controls.Add(Me.txtBinMaxQty)
        Me.TabGlobal.Controls.Add(Me.txtDrugLicenseExpiry)
        Me.TabGlobal.Controls.Add(Me.txtTreatDontAll)
        Me.TabGlobal.Controls.Add(Me.txtTCSWarninglimit)
        Me.TabGlobal.Controls.Add(Me.Label4)
        Me.TabGlobal.Controls.Add(Me.Label24)
        Me.TabGlobal.Controls.Add(Me.txtSpcAmtParty)
        Me.TabGlobal.Controls.Add(Me.txtSpcAmtCash)
        Me.TabGlobal.Controls.Add(Me.txtReorder)
        Me.TabGlobal.Controls.Add(Me.txtMaxLevel)
        Me.TabGlobal.Controls.Add(Me.txtMinSalePrice)
        Me.TabGlobal.Controls.Add(Me.txtSalePriceMRP)
        Me.TabGlobal.Controls.Add(Me.txtCreditLimit)
        Me.TabGlobal.Controls.Add(Me.txtBlankHSN)
        Me.TabGlobal.Controls.Add(Me.txtDueBills)
        Me.TabGlobal.Controls.Add(Me.txtInvalidTax)
        Me.TabGlobal.Controls.Add(Me.Label17)
        Me.TabGlobal.Controls.Add(Me.Label6)
        Me.TabGlobal.Controls.Add(Me.Button2)
        Me.TabGlobal.Controls.Add(Me.Label13)
        Me.TabGlobal.Controls.Add(Me.Label19)
        Me.TabGlobal.Controls.Add(Me.Label16)
        Me.TabGlobal.Controls.Add(Me.Label15)
        Me.TabGlobal.Controls.Add(Me.Label14)
        Me.TabGlobal.Controls.Add(Me.Label12)
        Me.TabGlobal.Controls.Add(Me.Label11)
        Me.TabGlobal.Controls.Add(Me.Label10)
        Me.TabGlobal.Controls.Add(Me.Label9)
        Me.TabGlobal.Controls.Add(Me.Label8)
        Me.TabGlobal.Controls.Add(Me.Label7)
        Me.TabGlobal.Controls.Add(Me.lblCreditLimit)
        Me.TabGlobal.Controls.Add(Me.Label5)
        Me.TabGlobal.Controls.Add(Me.Label3)
        Me.TabGlobal.Controls.Add(Me.Label2)
        Me.TabGlobal.Controls.Add(Me.Label1)
        Me.TabGlobal.Location = New System.Drawing.Point(4, 22)
        Me.TabGlobal.Name = "TabGlobal"
        Me.TabGlobal.Padding = New System.Windows.Forms.Padding(3)
        Me.TabGlobal.Size = New System.Drawing.Size(1107, 535)
        Me.TabGlobal.TabIndex = 1
        Me.TabGlobal.Text = "General Warning"
        '
        'txtParamVchNegStk
        '
        Me.txtParamVchNegStk.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtParamVchNegStk.ListLoadType = Global.CybeVia.ListLoadType.AccDealerType
        Me.txtParamVchNegStk.Location = New System.Drawing.Point(815, 279)
        Me.txtParamVchNegStk.Name = "txtParamVchNegStk"
        Me.txtParamVchNegStk.Size = New System.Drawing.Size(170, 22)
        Me.txtParamVchNegStk.TabIndex = 29
        Me.txtParamVchNegStk.TextControl = ""
        Me.txtParamVchNegStk.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.txtParamVchNegStk.TextListHeight = 114
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label31.Location = New System.Drawing.Point(390, 282)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(281, 16)
        Me.Label31.TabIndex = 15145
        Me.Label31.Text = "Negative Stock For Parameter  Voucher Level"
        '
        'txtBinVchNegStk
        '
        Me.txtBinVchNegStk.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtBinVchNegStk.ListLoadType = Global.CybeVia.ListLoadType.AccDealerType
        Me.txtBinVchNegStk.Location = New System.Drawing.Point(815, 252)
        Me.txtBinVchNegStk.Name = "txtBinVchNegStk"
        Me.txtBinVchNegStk.Size = New System.Drawing.Size(170, 22)
        Me.txtBinVchNegStk.TabIndex = 28
        Me.txtBinVchNegStk.TextControl = ""
        Me.txtBinVchNegStk.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.txtBinVchNegStk.TextListHeight = 114
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label30.Location = New System.Drawing.Point(390, 255)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(234, 16)
        Me.Label30.TabIndex = 15143
        Me.Label30.Text = "Negative Stock For Bin Voucher Level"
        '
        'txtItemVchNegStk
        '
        Me.txtItemVchNegStk.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtItemVchNegStk.ListLoadType = Global.CybeVia.ListLoadType.AccDealerType
        Me.txtItemVchNegStk.Location = New System.Drawing.Point(815, 225)
        Me.txtItemVchNegStk.Name = "txtItemVchNegStk"
        Me.txtItemVchNegStk.Size = New System.Drawing.Size(170, 22)
        Me.txtItemVchNegStk.TabIndex = 27
        Me.txtItemVchNegStk.TextControl = ""
        Me.txtItemVchNegStk.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.txtItemVchNegStk.TextListHeight = 114
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label29.Location = New System.Drawing.Point(390, 228)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(240, 16)
        Me.Label29.TabIndex = 15141
        Me.Label29.Text = "Negative Stock For Item Voucher Level"
        '
        'txtTransGreatrAmt
        '
        Me.txtTransGreatrAmt.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTransGreatrAmt.ListLoadType = Global.CybeVia.ListLoadType.AccDealerType
        Me.txtTransGreatrAmt.Location = New System.Drawing.Point(813, 6)
        Me.txtTransGreatrAmt.Name = "txtTransGreatrAmt"
        Me.txtTransGreatrAmt.Size = New System.Drawing.Size(170, 22)
        Me.txtTransGreatrAmt.TabIndex = 17
        Me.txtTransGreatrAmt.TextControl = ""
        Me.txtTransGreatrAmt.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.txtTransGreatrAmt.TextListHeight = 114
        '
        'txtTranGretrCash
        '
        Me.txtTranGretrCash.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTranGretrCash.ListLoadType = Global.CybeVia.ListLoadType.AccDealerType
        Me.txtTranGretrCash.Location = New System.Drawing.Point(813, 32)
        Me.txtTranGretrCash.Name = "txtTranGretrCash"
        Me.txtTranGretrCash.Size = New System.Drawing.Size(170, 22)
        Me.txtTranGretrCash.TabIndex = 19
        Me.txtTranGretrCash.TextControl = ""
        Me.txtTranGretrCash.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.txtTranGretrCash.TextListHeight = 114
        '
        'txtTCSWarningMsg
        '
        Me.txtTCSWarningMsg.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTCSWarningMsg.ListLoadType = Global.CybeVia.ListLoadType.AccDealerType
        Me.txtTCSWarningMsg.Location = New System.Drawing.Point(814, 59)
        Me.txtTCSWarningMsg.Name = "txtTCSWarningMsg"
        Me.txtTCSWarningMsg.Size = New System.Drawing.Size(170, 22)
        Me.txtTCSWarningMsg.TabIndex = 21
        Me.txtTCSWarningMsg.TextControl = ""
        Me.txtTCSWarningMsg.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.txtTCSWarningMsg.TextListHeight = 114
        '
        'txtHeadCrossBudgets
        '
        Me.txtHeadCrossBudgets.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtHeadCrossBudgets.ListLoadType = Global.CybeVia.ListLoadType.AccDealerType
        Me.txtHeadCrossBudgets.Location = New System.Drawing.Point(815, 86)
        Me.txtHeadCrossBudgets.Name = "txtHeadCrossBudgets"
        Me.txtHeadCrossBudgets.Size = New System.Drawing.Size(170, 22)
        Me.txtHeadCrossBudgets.TabIndex = 23
        Me.txtHeadCrossBudgets.TextControl = ""
        Me.txtHeadCrossBudgets.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.txtHeadCrossBudgets.TextListHeight = 114
        '
        'txtDupJobId
        '
        Me.txtDupJobId.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDupJobId.ListLoadType = Global.CybeVia.ListLoadType.AccDealerType
        Me.txtDupJobId.Location = New System.Drawing.Point(815, 117)
        Me.txtDupJobId.Name = "txtDupJobId"
        Me.txtDupJobId.Size = New System.Drawing.Size(170, 22)
        Me.txtDupJobId.TabIndex = 24
        Me.txtDupJobId.TextControl = ""
        Me.txtDupJobId.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.txtDupJobId.TextListHeight = 114
        '
        'txtMatchPramRefAdj
        '
        Me.txtMatchPramRefAdj.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMatchPramRefAdj.ListLoadType = Global.CybeVia.ListLoadType.AccDealerType
        Me.txtMatchPramRefAdj.Location = New System.Drawing.Point(815, 144)
        Me.txtMatchPramRefAdj.Name = "txtMatchPramRefAdj"
        Me.txtMatchPramRefAdj.Size = New System.Drawing.Size(170, 22)
        Me.txtMatchPramRefAdj.TabIndex = 25
        Me.txtMatchPramRefAdj.TextControl = ""
        Me.txtMatchPramRefAdj.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.txtMatchPramRefAdj.TextListHeight = 114
        '
        'txtTreatPriceMSP
        '
        Me.txtTreatPriceMSP.DateGreaterFYear = Global.CybeVia.DateGreaterFYear.DateAllow
        Me.txtTreatPriceMSP.Location = New System.Drawing.Point(815, 173)
        Me.txtTreatPriceMSP.Name = "txtTreatPriceMSP"
        Me.txtTreatPriceMSP.Size = New System.Drawing.Size(24, 22)
        Me.txtTreatPriceMSP.TabIndex = 7
        Me.txtTreatPriceMSP.TextAlign = Global.CybeVia.TextAlign.TextAlignLeft
        Me.txtTreatPriceMSP.TextControl = "N"
        Me.txtTreatPriceMSP.TextDecimalLen = 2
        Me.txtTreatPriceMSP.TextListLocked = Global.CybeVia.TextListLocked.LockFalse
        Me.txtTreatPriceMSP.TextLoadDateFinYear = Global.CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtTreatPriceMSP.TextLoadDateFormatIndian = Global.CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtTreatPriceMSP.TextLoadNumericType = Global.CybeVia.TextLoadNumericType.NumericQty
        Me.txtTreatPriceMSP.TextLoadType = Global.CybeVia.TextLoadType.YesNo
        Me.txtTreatPriceMSP.TextLocked = Global.CybeVia.TextLocked.LockFalse
        Me.txtTreatPriceMSP.TextMaxLength = 0
        Me.txtTreatPriceMSP.TextPasswordChar = Nothing
        '
        'KpListDefault1
        '
        Me.KpListDefault1.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.KpListDefault1.ListLoadType = Global.CybeVia.ListLoadType.AccDealerType
        Me.KpListDefault1.Location = New System.Drawing.Point(815, 198)
        Me.KpListDefault1.Name = "KpListDefault1"
        Me.KpListDefault1.Size = New System.Drawing.Size(170, 22)
        Me.KpListDefault1.TabIndex = 26
        Me.KpListDefault1.TextControl = ""
        Me.KpListDefault1.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.KpListDefault1.TextListHeight = 114
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label28.Location = New System.Drawing.Point(390, 201)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(409, 16)
        Me.Label28.TabIndex = 15139
        Me.Label28.Text = "Allow Excess Parameter Qty. During Ref. Adjustment Against Orders"
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label27.Location = New System.Drawing.Point(390, 147)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(298, 16)
        Me.Label27.TabIndex = 15137
        Me.Label27.Text = "Match Parameters during Reference adjustments"
        '
        'txtNegativeCash
        '
        Me.txtNegativeCash.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNegativeCash.ListLoadType = Global.CybeVia.ListLoadType.AccDealerType
        Me.txtNegativeCash.Location = New System.Drawing.Point(208, 6)
        Me.txtNegativeCash.Name = "txtNegativeCash"
        Me.txtNegativeCash.Size = New System.Drawing.Size(170, 27)
        Me.txtNegativeCash.TabIndex = 0
        Me.txtNegativeCash.TextControl = ""
        Me.txtNegativeCash.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.txtNegativeCash.TextListHeight = 114
        '
        'txtNagativeStk
        '
        Me.txtNagativeStk.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNagativeStk.ListLoadType = Global.CybeVia.ListLoadType.AccDealerType
        Me.txtNagativeStk.Location = New System.Drawing.Point(208, 33)
        Me.txtNagativeStk.Name = "txtNagativeStk"
        Me.txtNagativeStk.Size = New System.Drawing.Size(170, 22)
        Me.txtNagativeStk.TabIndex = 1
        Me.txtNagativeStk.TextControl = ""
        Me.txtNagativeStk.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.txtNagativeStk.TextListHeight = 114
        '
        'txtBasisNegStk
        '
        Me.txtBasisNegStk.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtBasisNegStk.ListLoadType = Global.CybeVia.ListLoadType.AccDealerType
        Me.txtBasisNegStk.Location = New System.Drawing.Point(208, 60)
        Me.txtBasisNegStk.Name = "txtBasisNegStk"
        Me.txtBasisNegStk.Size = New System.Drawing.Size(170, 22)
        Me.txtBasisNegStk.TabIndex = 2
        Me.txtBasisNegStk.TextControl = ""
        Me.txtBasisNegStk.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.txtBasisNegStk.TextListHeight = 114
        '
        'txtBinNagetiveStock
        '
        Me.txtBinNagetiveStock.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtBinNagetiveStock.ListLoadType = Global.CybeVia.ListLoadType.AccDealerType
        Me.txtBinNagetiveStock.Location = New System.Drawing.Point(208, 87)
        Me.txtBinNagetiveStock.Name = "txtBinNagetiveStock"
        Me.txtBinNagetiveStock.Size = New System.Drawing.Size(170, 22)
        Me.txtBinNagetiveStock.TabIndex = 3
        Me.txtBinNagetiveStock.TextControl = ""
        Me.txtBinNagetiveStock.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.txtBinNagetiveStock.TextListHeight = 114
        '
        'txtMinLevel
        '
        Me.txtMinLevel.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMinLevel.ListLoadType = Global.CybeVia.ListLoadType.AccDealerType
        Me.txtMinLevel.Location = New System.Drawing.Point(208, 116)
        Me.txtMinLevel.Name = "txtMinLevel"
        Me.txtMinLevel.Size = New System.Drawing.Size(170, 22)
        Me.txtMinLevel.TabIndex = 4
        Me.txtMinLevel.TextControl = ""
        Me.txtMinLevel.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.txtMinLevel.TextListHeight = 114
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label26.Location = New System.Drawing.Point(390, 120)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(105, 16)
        Me.Label26.TabIndex = 15135
        Me.Label26.Text = "Duplicate Job Id"
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label25.Location = New System.Drawing.Point(390, 89)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(156, 16)
        Me.Label25.TabIndex = 15133
        Me.Label25.Text = "Heads crossing Budgets"
        '
        'txtBinMaxQty
        '
        Me.txtBinMaxQty.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtBinMaxQty.ListLoadType = Global.CybeVia.ListLoadType.AccDealerType
        Me.txtBinMaxQty.Location = New System.Drawing.Point(208, 361)
        Me.txtBinMaxQty.Name = "txtBinMaxQty"
        Me.txtBinMaxQty.Size = New System.Drawing.Size(170, 22)
        Me.txtBinMaxQty.TabIndex = 13
        Me.txtBinMaxQty.TextControl = ""
        Me.txtBinMaxQty.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.txtBinMaxQty.TextListHeight = 114
        '
        'txtDrugLicenseExpiry
        '
        Me.txtDrugLicenseExpiry.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDrugLicenseExpiry.ListLoadType = Global.CybeVia.ListLoadType.AccDealerType
        Me.txtDrugLicenseExpiry.Location = New System.Drawing.Point(208, 388)
        Me.txtDrugLicenseExpiry.Name = "txtDrugLicenseExpiry"
        Me.txtDrugLicenseExpiry.Size = New System.Drawing.Size(170, 22)
        Me.txtDrugLicenseExpiry.TabIndex = 15
        Me.txtDrugLicenseExpiry.TextControl = ""
        Me.txtDrugLicenseExpiry.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.txtDrugLicenseExpiry.TextListHeight = 114
        '
        'txtTreatDontAll
        '
        Me.txtTreatDontAll.DateGreaterFYear = Global.CybeVia.DateGreaterFYear.DateAllow
        Me.txtTreatDontAll.Location = New System.Drawing.Point(211, 425)
        Me.txtTreatDontAll.Name = "txtTreatDontAll"
        Me.txtTreatDontAll.Size = New System.Drawing.Size(24, 22)
        Me.txtTreatDontAll.TabIndex = 16
        Me.txtTreatDontAll.TextAlign = Global.CybeVia.TextAlign.TextAlignLeft
        Me.txtTreatDontAll.TextControl = "N"
        Me.txtTreatDontAll.TextDecimalLen = 2
        Me.txtTreatDontAll.TextListLocked = Global.CybeVia.TextListLocked.LockFalse
        Me.txtTreatDontAll.TextLoadDateFinYear = Global.CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtTreatDontAll.TextLoadDateFormatIndian = Global.CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtTreatDontAll.TextLoadNumericType = Global.CybeVia.TextLoadNumericType.NumericQty
        Me.txtTreatDontAll.TextLoadType = Global.CybeVia.TextLoadType.YesNo
        Me.txtTreatDontAll.TextLocked = Global.CybeVia.TextLocked.LockFalse
        Me.txtTreatDontAll.TextMaxLength = 0
        Me.txtTreatDontAll.TextPasswordChar = Nothing
        '
        'txtTCSWarninglimit
        '
        Me.txtTCSWarninglimit.DateGreaterFYear = Global.CybeVia.DateGreaterFYear.DateAllow
        Me.txtTCSWarninglimit.Location = New System.Drawing.Point(988, 59)
        Me.txtTCSWarninglimit.Name = "txtTCSWarninglimit"
        Me.txtTCSWarninglimit.Size = New System.Drawing.Size(110, 22)
        Me.txtTCSWarninglimit.TabIndex = 22
        Me.txtTCSWarninglimit.TextAlign = Global.CybeVia.TextAlign.TextAlignLeft
        Me.txtTCSWarninglimit.TextControl = "50,00,000.00"
        Me.txtTCSWarninglimit.TextDecimalLen = 2
        Me.txtTCSWarninglimit.TextListLocked = Global.CybeVia.TextListLocked.LockFalse
        Me.txtTCSWarninglimit.TextLoadDateFinYear = Global.CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtTCSWarninglimit.TextLoadDateFormatIndian = Global.CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtTCSWarninglimit.TextLoadNumericType = Global.CybeVia.TextLoadNumericType.NumericCurrency
        Me.txtTCSWarninglimit.TextLoadType = Global.CybeVia.TextLoadType.NumbericDeci
        Me.txtTCSWarninglimit.TextLocked = Global.CybeVia.TextLocked.LockFalse
        Me.txtTCSWarninglimit.TextMaxLength = 0
        Me.txtTCSWarninglimit.TextPasswordChar = Nothing
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(390, 62)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(208, 16)
        Me.Label4.TabIndex = 15131
        Me.Label4.Text = "Threshold Value for TCS Warning"
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label24.Location = New System.Drawing.Point(5, 391)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(127, 16)
        Me.Label24.TabIndex = 15128
        Me.Label24.Text = "Drug License Expiry"
        '
        'txtSpcAmtParty
        '
        Me.txtSpcAmtParty.DateGreaterFYear = Global.CybeVia.DateGreaterFYear.DateAllow
        Me.txtSpcAmtParty.Location = New System.Drawing.Point(987, 6)
        Me.txtSpcAmtParty.Name = "txtSpcAmtParty"
        Me.txtSpcAmtParty.Size = New System.Drawing.Size(110, 22)
        Me.txtSpcAmtParty.TabIndex = 18
        Me.txtSpcAmtParty.TextAlign = Global.CybeVia.TextAlign.TextAlignLeft
        Me.txtSpcAmtParty.TextControl = "2,00,000.00"
        Me.txtSpcAmtParty.TextDecimalLen = 2
        Me.txtSpcAmtParty.TextListLocked = Global.CybeVia.TextListLocked.LockFalse
        Me.txtSpcAmtParty.TextLoadDateFinYear = Global.CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtSpcAmtParty.TextLoadDateFormatIndian = Global.CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtSpcAmtParty.TextLoadNumericType = Global.CybeVia.TextLoadNumericType.NumericCurrency
        Me.txtSpcAmtParty.TextLoadType = Global.CybeVia.TextLoadType.NumbericDeci
        Me.txtSpcAmtParty.TextLocked = Global.CybeVia.TextLocked.LockFalse
        Me.txtSpcAmtParty.TextMaxLength = 0
        Me.txtSpcAmtParty.TextPasswordChar = Nothing
        '
        'txtSpcAmtCash
        '
        Me.txtSpcAmtCash.DateGreaterFYear = Global.CybeVia.DateGreaterFYear.DateAllow
        Me.txtSpcAmtCash.Location = New System.Drawing.Point(987, 32)
        Me.txtSpcAmtCash.Name = "txtSpcAmtCash"
        Me.txtSpcAmtCash.Size = New System.Drawing.Size(110, 22)
        Me.txtSpcAmtCash.TabIndex = 20
        Me.txtSpcAmtCash.TextAlign = Global.CybeVia.TextAlign.TextAlignLeft
        Me.txtSpcAmtCash.TextControl = "2,00,000.00"
        Me.txtSpcAmtCash.TextDecimalLen = 2
        Me.txtSpcAmtCash.TextListLocked = Global.CybeVia.TextListLocked.LockFalse
        Me.txtSpcAmtCash.TextLoadDateFinYear = Global.CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtSpcAmtCash.TextLoadDateFormatIndian = Global.CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtSpcAmtCash.TextLoadNumericType = Global.CybeVia.TextLoadNumericType.NumericCurrency
        Me.txtSpcAmtCash.TextLoadType = Global.CybeVia.TextLoadType.NumbericDeci
        Me.txtSpcAmtCash.TextLocked = Global.CybeVia.TextLocked.LockFalse
        Me.txtSpcAmtCash.TextMaxLength = 0
        Me.txtSpcAmtCash.TextPasswordChar = Nothing
        '
        'txtReorder
        '
        Me.txtReorder.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtReorder.ListLoadType = Global.CybeVia.ListLoadType.AccDealerType
        Me.txtReorder.Location = New System.Drawing.Point(208, 143)
        Me.txtReorder.Name = "txtReorder"
        Me.txtReorder.Size = New System.Drawing.Size(170, 22)
        Me.txtReorder.TabIndex = 5
        Me.txtReorder.TextControl = ""
        Me.txtReorder.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.txtReorder.TextListHeight = 114
        '
        'txtMaxLevel
        '
        Me.txtMaxLevel.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMaxLevel.ListLoadType = Global.CybeVia.ListLoadType.AccDealerType
        Me.txtMaxLevel.Location = New System.Drawing.Point(208, 170)
        Me.txtMaxLevel.Name = "txtMaxLevel"
        Me.txtMaxLevel.Size = New System.Drawing.Size(170, 22)
        Me.txtMaxLevel.TabIndex = 6
        Me.txtMaxLevel.TextControl = ""
        Me.txtMaxLevel.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.txtMaxLevel.TextListHeight = 114
        '
        'txtMinSalePrice
        '
        Me.txtMinSalePrice.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMinSalePrice.ListLoadType = Global.CybeVia.ListLoadType.AccDealerType
        Me.txtMinSalePrice.Location = New System.Drawing.Point(208, 197)
        Me.txtMinSalePrice.Name = "txtMinSalePrice"
        Me.txtMinSalePrice.Size = New System.Drawing.Size(170, 22)
        Me.txtMinSalePrice.TabIndex = 7
        Me.txtMinSalePrice.TextControl = ""
        Me.txtMinSalePrice.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.txtMinSalePrice.TextListHeight = 114
        '
        'txtSalePriceMRP
        '
        Me.txtSalePriceMRP.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSalePriceMRP.ListLoadType = Global.CybeVia.ListLoadType.AccDealerType
        Me.txtSalePriceMRP.Location = New System.Drawing.Point(208, 225)
        Me.txtSalePriceMRP.Name = "txtSalePriceMRP"
        Me.txtSalePriceMRP.Size = New System.Drawing.Size(170, 22)
        Me.txtSalePriceMRP.TabIndex = 8
        Me.txtSalePriceMRP.TextControl = ""
        Me.txtSalePriceMRP.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.txtSalePriceMRP.TextListHeight = 114
        '
        'txtCreditLimit
        '
        Me.txtCreditLimit.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCreditLimit.ListLoadType = Global.CybeVia.ListLoadType.AccDealerType
        Me.txtCreditLimit.Location = New System.Drawing.Point(208, 252)
        Me.txtCreditLimit.Name = "txtCreditLimit"
        Me.txtCreditLimit.Size = New System.Drawing.Size(170, 22)
        Me.txtCreditLimit.TabIndex = 9
        Me.txtCreditLimit.TextControl = ""
        Me.txtCreditLimit.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.txtCreditLimit.TextListHeight = 114
        '
        'txtBlankHSN
        '
        Me.txtBlankHSN.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtBlankHSN.ListLoadType = Global.CybeVia.ListLoadType.AccDealerType
        Me.txtBlankHSN.Location = New System.Drawing.Point(208, 279)
        Me.txtBlankHSN.Name = "txtBlankHSN"
        Me.txtBlankHSN.Size = New System.Drawing.Size(170, 22)
        Me.txtBlankHSN.TabIndex = 10
        Me.txtBlankHSN.TextControl = ""
        Me.txtBlankHSN.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.txtBlankHSN.TextListHeight = 114
        '
        'txtDueBills
        '
        Me.txtDueBills.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDueBills.ListLoadType = Global.CybeVia.ListLoadType.AccDealerType
        Me.txtDueBills.Location = New System.Drawing.Point(208, 306)
        Me.txtDueBills.Name = "txtDueBills"
        Me.txtDueBills.Size = New System.Drawing.Size(170, 22)
        Me.txtDueBills.TabIndex = 11
        Me.txtDueBills.TextControl = ""
        Me.txtDueBills.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.txtDueBills.TextListHeight = 114
        '
        'txtInvalidTax
        '
        Me.txtInvalidTax.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtInvalidTax.ListLoadType = Global.CybeVia.ListLoadType.AccDealerType
        Me.txtInvalidTax.Location = New System.Drawing.Point(208, 333)
        Me.txtInvalidTax.Name = "txtInvalidTax"
        Me.txtInvalidTax.Size = New System.Drawing.Size(170, 22)
        Me.txtInvalidTax.TabIndex = 12
        Me.txtInvalidTax.TextControl = ""
        Me.txtInvalidTax.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.txtInvalidTax.TextListHeight = 114
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label17.Location = New System.Drawing.Point(5, 88)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(140, 16)
        Me.Label17.TabIndex = 15126
        Me.Label17.Text = "Negative Stock for Bin"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(5, 362)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(168, 16)
        Me.Label6.TabIndex = 15124
        Me.Label6.Text = "BIN Max. Quantity Crossing"
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(1008, 506)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(93, 23)
        Me.Button2.TabIndex = 30
        Me.Button2.Text = "Next =>>"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.Location = New System.Drawing.Point(5, 309)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(202, 16)
        Me.Label16.TabIndex = 15096
        Me.Label16.Text = "Due Bills of Party While Invoicing"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.Location = New System.Drawing.Point(5, 336)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(178, 16)
        Me.Label15.TabIndex = 15095
        Me.Label15.Text = "Invalid Tax Rate In Vouchers"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.Location = New System.Drawing.Point(390, 9)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(403, 16)
        Me.Label14.TabIndex = 15094
        Me.Label14.Text = "Transaction Greater then a Specified Amt. w/o Party PAN Spc. Amt."
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.Location = New System.Drawing.Point(390, 36)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(412, 16)
        Me.Label12.TabIndex = 15092
        Me.Label12.Text = "Transaction Greater then a Spc. Amt. with Cash in One Day Spc. Amt."
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(5, 119)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(97, 16)
        Me.Label11.TabIndex = 15091
        Me.Label11.Text = "Minimum Level"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(5, 146)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(94, 16)
        Me.Label10.TabIndex = 15090
        Me.Label10.Text = "Reorder Level"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(5, 173)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(101, 16)
        Me.Label9.TabIndex = 15089
        Me.Label9.Text = "Maximum Level"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(5, 200)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(126, 16)
        Me.Label8.TabIndex = 15088
        Me.Label8.Text = "Minimum Sale Price"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(5, 228)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(177, 16)
        Me.Label7.TabIndex = 15087
        Me.Label7.Text = "Sale Price greater than MRP"
        '
        'lblCreditLimit
        '
        Me.lblCreditLimit.AutoSize = True
        Me.lblCreditLimit.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCreditLimit.Location = New System.Drawing.Point(5, 255)
        Me.lblCreditLimit.Name = "lblCreditLimit"
        Me.lblCreditLimit.Size = New System.Drawing.Size(73, 16)
        Me.lblCreditLimit.TabIndex = 15086
        Me.lblCreditLimit.Text = "Credit Limit"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(5, 282)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(159, 16)
        Me.Label5.TabIndex = 15085
        Me.Label5.Text = "Blank HSN in Item Master"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(5, 63)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(151, 16)
        Me.Label3.TabIndex = 15084
        Me.Label3.Text = "Basis of Negative Stock"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(5, 36)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(100, 16)
        Me.Label2.TabIndex = 15083
        Me.Label2.Text = "Negative Stock"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(5, 9)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(97, 16)
        Me.Label1.TabIndex = 15082
        Me.Label1.Text = "Negative Cash"
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label18.Location = New System.Drawing.Point(341, 591)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(280, 16)
        Me.Label18.TabIndex = 15098
        Me.Label18.Text = "Vat entry in GST Date or GST entry in Vat date"
        Me.Label18.Visible = False
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label21.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label21.Location = New System.Drawing.Point(13, 610)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(378, 16)
        Me.Label21.TabIndex = 15092
        Me.Label21.Text = "(""Dont Allow"" Will be treated as ""Warning Only"" for Super User)"
        '
        'cmdSave
        '
        Me.cmdSave.Location = New System.Drawing.Point(928, 603)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(93, 23)
        Me.cmdSave.TabIndex = 15087
        Me.cmdSave.Text = "Save"
        Me.cmdSave.UseVisualStyleBackColor = True
        '
        'KpGroup1
        '
        Me.KpGroup1.Location = New System.Drawing.Point(3, 26)
        Me.KpGroup1.Name = "KpGroup1"
        Me.KpGroup1.Size = New System.Drawing.Size(1130, 609)
        Me.KpGroup1.TabIndex = 15093
        Me.KpGroup1.TextControl = ""
        '
        'KpBackScreen1
        '
        Me.KpBackScreen1.BackColor = System.Drawing.Color.Silver
        Me.KpBackScreen1.Location = New System.Drawing.Point(0, 0)
        Me.KpBackScreen1.Name = "KpBackScreen1"
        Me.KpBackScreen1.Size = New System.Drawing.Size(1280, 658)
        Me.KpBackScreen1.TabIndex = 15095
        Me.KpBackScreen1.TabStop = False
        '
        'txtVatGSTEntry
        '
        Me.txtVatGSTEntry.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtVatGSTEntry.ListLoadType = Global.CybeVia.ListLoadType.AccDealerType
        Me.txtVatGSTEntry.Location = New System.Drawing.Point(467, 585)
        Me.txtVatGSTEntry.Name = "txtVatGSTEntry"
        Me.txtVatGSTEntry.Size = New System.Drawing.Size(170, 22)
        Me.txtVatGSTEntry.TabIndex = 17
        Me.txtVatGSTEntry.TextControl = ""
        Me.txtVatGSTEntry.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.txtVatGSTEntry.TextListHeight = 114
        Me.txtVatGSTEntry.Visible = False
        '
        'frmWarningAlarms
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1224, 653)
        Me.Controls.Add(Me.cmdQuit)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.Label21)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.KpGroup1)
        Me.Controls.Add(Me.KpBackScreen1)
        Me.Controls.Add(Me.Label18)
        Me.Controls.Add(Me.txtVatGSTEntry)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.KeyPreview = True
        Me.Name = "frmWarningAlarms"
        Me.ShowInTaskbar = False
        Me.Text = "frmWarningAlarms"
        Me.TabStatup.ResumeLayout(False)
        Me.TabStatup.PerformLayout()
        Me.TabControl1.ResumeLayout(False)
        Me.TabGlobal.ResumeLayout(False)
        Me.TabGlobal.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TabStatup As System.Windows.Forms.TabPage
    Friend WithEvents txtWarnBackDateAVch As KPTextBox
    Friend WithEvents Label23 As Label
    Friend WithEvents txtDiffOpen As KPTextBox
    Friend WithEvents Label22 As Label
    Friend WithEvents txtWarnCash As KPTextBox
    Friend WithEvents Label20 As Label
    Friend WithEvents txtTreatDontAll As KPTextBox
    Friend WithEvents Label13 As Label
    Friend WithEvents txtTreatPriceMSP As KPTextBox
    Friend WithEvents Label19 As Label
    Friend WithEvents txtNegativeCash As KPListDefault
    Friend WithEvents txtNagativeStk As KPListDefault
    Friend WithEvents txtBasisNegStk As KPListDefault
    Friend WithEvents cmdQuit As Button
    Friend WithEvents txtMinLevel As KPListDefault
    Friend WithEvents txtReorder As KPListDefault
    Friend WithEvents txtMaxLevel As KPListDefault
    Friend WithEvents txtMinSalePrice As KPListDefault
    Friend WithEvents txtSalePriceMRP As KPListDefault
    Friend WithEvents txtCreditLimit As KPListDefault
    Friend WithEvents txtBlankHSN As KPListDefault
    Friend WithEvents txtInvalidTax As KPListDefault
    Friend WithEvents txtTransGreatrAmt As KPListDefault
    Friend WithEvents txtTranGretrCash As KPListDefault
    Friend WithEvents txtVatGSTEntry As KPListDefault
    Friend WithEvents KpGroup1 As KPGroup
    Friend WithEvents txtSpcAmtParty As KPTextBox
    Friend WithEvents TabControl1 As TabControl
    Friend WithEvents TabGlobal As TabPage
    Friend WithEvents txtSpcAmtCash As KPTextBox
    Friend WithEvents Label18 As Label
    Friend WithEvents Label16 As Label
    Friend WithEvents Label15 As Label
    Friend WithEvents Label14 As Label
    Friend WithEvents Label12 As Label
    Friend WithEvents Label11 As Label
    Friend WithEvents Label10 As Label
    Friend WithEvents Label9 As Label
    Friend WithEvents Label8 As Label
    Friend WithEvents Label7 As Label
    Friend WithEvents lblCreditLimit As Label
    Friend WithEvents Label5 As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents Label1 As Label
    Friend WithEvents Label21 As Label
    Friend WithEvents cmdSave As Button
    Friend WithEvents KpBackScreen1 As KPBackScreen
    Friend WithEvents Button3 As Button
    Friend WithEvents Button1 As Button
    Friend WithEvents Button2 As Button
    Friend WithEvents Label6 As Label
    Friend WithEvents txtBinMaxQty As KPListDefault
    Friend WithEvents txtBinNagetiveStock As KPListDefault
    Friend WithEvents Label17 As Label
    Friend WithEvents txtDrugLicenseExpiry As KPListDefault
    Friend WithEvents Label24 As Label
    Friend WithEvents txtTCSWarningMsg As KPListDefault
    Friend WithEvents txtTCSWarninglimit As KPTextBox
    Friend WithEvents Label4 As Label
    Friend WithEvents txtDueBills As KPListDefault
    Friend WithEvents txtHeadCrossBudgets As KPListDefault
    Friend WithEvents Label25 As Label
    Friend WithEvents txtDupJobId As KPListDefault
    Friend WithEvents Label26 As Label
    Friend WithEvents txtMatchPramRefAdj As KPListDefault
    Friend WithEvents Label27 As Label
    Friend WithEvents KpListDefault1 As KPListDefault
    Friend WithEvents Label28 As Label
    Friend WithEvents txtParamVchNegStk As KPListDefault
    Friend WithEvents Label31 As Label
    Friend WithEvents txtBinVchNegStk As KPListDefault
    Friend WithEvents Label30 As Label
    Friend WithEvents txtItemVchNegStk As KPListDefault
    Friend WithEvents Label29 As Label
End Class
