<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmConfigSalesman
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
        Me.TextBox2 = New System.Windows.Forms.TextBox
        Me.TextBox1 = New System.Windows.Forms.TextBox
        Me.cmdSave = New System.Windows.Forms.Button
        Me.lblPostComm = New System.Windows.Forms.Label
        Me.Label15 = New System.Windows.Forms.Label
        Me.lblComRate = New System.Windows.Forms.Label
        Me.lblComMode = New System.Windows.Forms.Label
        Me.Label12 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Button1 = New System.Windows.Forms.Button
        Me.Label13 = New System.Windows.Forms.Label
        Me.Label14 = New System.Windows.Forms.Label
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.txtDefCommision = New CybeVia.KPListDefault
        Me.txtCommMode = New CybeVia.KPListDefault
        Me.txtCommRate = New CybeVia.KPTextBox
        Me.txtPostComm = New CybeVia.KPTextBox
        Me.txtSepCommVch = New CybeVia.KPTextBox
        Me.txtEnableReceipt = New CybeVia.KPTextBox
        Me.txtEnablePayment = New CybeVia.KPTextBox
        Me.txtEnablePurchase = New CybeVia.KPTextBox
        Me.txtEnableSales = New CybeVia.KPTextBox
        Me.KpGroup2 = New CybeVia.KPGroup
        Me.txtNoofSaleman = New CybeVia.KPTextBox
        Me.txtItemBRefSaleman = New CybeVia.KPTextBox
        Me.lblBBBRefSaleman = New System.Windows.Forms.Label
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TextBox2
        '
        Me.TextBox2.Location = New System.Drawing.Point(440, 244)
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox2.Size = New System.Drawing.Size(93, 20)
        Me.TextBox2.TabIndex = 10
        Me.TextBox2.Visible = False
        '
        'TextBox1
        '
        Me.TextBox1.Location = New System.Drawing.Point(440, 218)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(93, 20)
        Me.TextBox1.TabIndex = 8
        Me.TextBox1.Visible = False
        '
        'cmdSave
        '
        Me.cmdSave.Location = New System.Drawing.Point(222, 397)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(93, 23)
        Me.cmdSave.TabIndex = 15
        Me.cmdSave.Text = "Ok"
        Me.cmdSave.UseVisualStyleBackColor = True
        '
        'lblPostComm
        '
        Me.lblPostComm.AutoSize = True
        Me.lblPostComm.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPostComm.Location = New System.Drawing.Point(16, 327)
        Me.lblPostComm.Name = "lblPostComm"
        Me.lblPostComm.Size = New System.Drawing.Size(176, 16)
        Me.lblPostComm.TabIndex = 15170
        Me.lblPostComm.Text = "Post Commision in Accounts"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.Location = New System.Drawing.Point(16, 302)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(237, 16)
        Me.Label15.TabIndex = 15169
        Me.Label15.Text = "Separate Commision in  Each Voucher"
        '
        'lblComRate
        '
        Me.lblComRate.AutoSize = True
        Me.lblComRate.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblComRate.Location = New System.Drawing.Point(16, 241)
        Me.lblComRate.Name = "lblComRate"
        Me.lblComRate.Size = New System.Drawing.Size(114, 16)
        Me.lblComRate.TabIndex = 15168
        Me.lblComRate.Text = "Commission Rate"
        '
        'lblComMode
        '
        Me.lblComMode.AutoSize = True
        Me.lblComMode.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblComMode.Location = New System.Drawing.Point(16, 216)
        Me.lblComMode.Name = "lblComMode"
        Me.lblComMode.Size = New System.Drawing.Size(120, 16)
        Me.lblComMode.TabIndex = 15167
        Me.lblComMode.Text = "Commission Mode"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.Location = New System.Drawing.Point(16, 191)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(233, 16)
        Me.Label12.TabIndex = 15166
        Me.Label12.Text = "Default Commission to be picked from"
        '
        'Label9
        '
        Me.Label9.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(524, 2)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(18, 18)
        Me.Label9.TabIndex = 15165
        Me.Label9.Text = "X"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.BackColor = System.Drawing.SystemColors.ControlDark
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.ForeColor = System.Drawing.Color.White
        Me.Label10.Location = New System.Drawing.Point(12, 2)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(172, 16)
        Me.Label10.TabIndex = 15164
        Me.Label10.Text = "Salesman Configuration"
        '
        'Label11
        '
        Me.Label11.BackColor = System.Drawing.SystemColors.ControlDark
        Me.Label11.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label11.Location = New System.Drawing.Point(0, 0)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(545, 22)
        Me.Label11.TabIndex = 15163
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(28, 155)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(167, 16)
        Me.Label7.TabIndex = 15161
        Me.Label7.Text = "Enable in Receipt Voucher"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(28, 130)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(173, 16)
        Me.Label4.TabIndex = 15160
        Me.Label4.Text = "Enable in Payment Voucher"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(28, 105)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(254, 16)
        Me.Label5.TabIndex = 15159
        Me.Label5.Text = "Enable in Purchase and Related Voucher"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(28, 80)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(232, 16)
        Me.Label3.TabIndex = 15158
        Me.Label3.Text = "Enable in Sales and Related Voucher"
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(440, 34)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(92, 21)
        Me.Button1.TabIndex = 1
        Me.Button1.Text = "Configure"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label13.Location = New System.Drawing.Point(340, 34)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(95, 16)
        Me.Label13.TabIndex = 15177
        Me.Label13.Text = "(Min 1 - Max 3 )"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.Location = New System.Drawing.Point(16, 34)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(169, 16)
        Me.Label14.TabIndex = 15176
        Me.Label14.Text = "Number of Salesman Type"
        '
        'PictureBox1
        '
        Me.PictureBox1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PictureBox1.Location = New System.Drawing.Point(0, 0)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(545, 432)
        Me.PictureBox1.TabIndex = 15181
        Me.PictureBox1.TabStop = False
        '
        'txtDefCommision
        '
        Me.txtDefCommision.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDefCommision.ListLoadType = CybeVia.ListLoadType.AccDealerType
        Me.txtDefCommision.Location = New System.Drawing.Point(264, 189)
        Me.txtDefCommision.Name = "txtDefCommision"
        Me.txtDefCommision.Size = New System.Drawing.Size(148, 24)
        Me.txtDefCommision.TabIndex = 6
        Me.txtDefCommision.TextControl = "As specified below"
        Me.txtDefCommision.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.txtDefCommision.TextListHeight = 114
        '
        'txtCommMode
        '
        Me.txtCommMode.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCommMode.ListLoadType = CybeVia.ListLoadType.AccDealerType
        Me.txtCommMode.Location = New System.Drawing.Point(264, 214)
        Me.txtCommMode.Name = "txtCommMode"
        Me.txtCommMode.Size = New System.Drawing.Size(148, 24)
        Me.txtCommMode.TabIndex = 7
        Me.txtCommMode.TextControl = "Percentage"
        Me.txtCommMode.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.txtCommMode.TextListHeight = 114
        '
        'txtCommRate
        '
        Me.txtCommRate.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtCommRate.Location = New System.Drawing.Point(264, 239)
        Me.txtCommRate.Name = "txtCommRate"
        Me.txtCommRate.Size = New System.Drawing.Size(145, 23)
        Me.txtCommRate.TabIndex = 9
        Me.txtCommRate.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtCommRate.TextControl = "0.00"
        Me.txtCommRate.TextDecimalLen = 2
        Me.txtCommRate.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtCommRate.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtCommRate.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtCommRate.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtCommRate.TextLoadType = CybeVia.TextLoadType.NumbericDeci
        Me.txtCommRate.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtCommRate.TextMaxLength = 0
        Me.txtCommRate.TextPasswordChar = Nothing
        '
        'txtPostComm
        '
        Me.txtPostComm.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtPostComm.Location = New System.Drawing.Point(264, 325)
        Me.txtPostComm.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.txtPostComm.Name = "txtPostComm"
        Me.txtPostComm.Size = New System.Drawing.Size(22, 22)
        Me.txtPostComm.TabIndex = 13
        Me.txtPostComm.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtPostComm.TextControl = "N"
        Me.txtPostComm.TextDecimalLen = 2
        Me.txtPostComm.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtPostComm.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtPostComm.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtPostComm.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtPostComm.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtPostComm.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtPostComm.TextMaxLength = 0
        Me.txtPostComm.TextPasswordChar = Nothing
        '
        'txtSepCommVch
        '
        Me.txtSepCommVch.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtSepCommVch.Location = New System.Drawing.Point(264, 300)
        Me.txtSepCommVch.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.txtSepCommVch.Name = "txtSepCommVch"
        Me.txtSepCommVch.Size = New System.Drawing.Size(22, 22)
        Me.txtSepCommVch.TabIndex = 12
        Me.txtSepCommVch.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtSepCommVch.TextControl = "N"
        Me.txtSepCommVch.TextDecimalLen = 2
        Me.txtSepCommVch.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtSepCommVch.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtSepCommVch.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtSepCommVch.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtSepCommVch.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtSepCommVch.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtSepCommVch.TextMaxLength = 0
        Me.txtSepCommVch.TextPasswordChar = Nothing
        '
        'txtEnableReceipt
        '
        Me.txtEnableReceipt.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtEnableReceipt.Location = New System.Drawing.Point(293, 153)
        Me.txtEnableReceipt.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.txtEnableReceipt.Name = "txtEnableReceipt"
        Me.txtEnableReceipt.Size = New System.Drawing.Size(22, 22)
        Me.txtEnableReceipt.TabIndex = 5
        Me.txtEnableReceipt.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtEnableReceipt.TextControl = "N"
        Me.txtEnableReceipt.TextDecimalLen = 2
        Me.txtEnableReceipt.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtEnableReceipt.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtEnableReceipt.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtEnableReceipt.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtEnableReceipt.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtEnableReceipt.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtEnableReceipt.TextMaxLength = 0
        Me.txtEnableReceipt.TextPasswordChar = Nothing
        '
        'txtEnablePayment
        '
        Me.txtEnablePayment.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtEnablePayment.Location = New System.Drawing.Point(293, 128)
        Me.txtEnablePayment.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.txtEnablePayment.Name = "txtEnablePayment"
        Me.txtEnablePayment.Size = New System.Drawing.Size(22, 22)
        Me.txtEnablePayment.TabIndex = 4
        Me.txtEnablePayment.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtEnablePayment.TextControl = "N"
        Me.txtEnablePayment.TextDecimalLen = 2
        Me.txtEnablePayment.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtEnablePayment.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtEnablePayment.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtEnablePayment.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtEnablePayment.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtEnablePayment.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtEnablePayment.TextMaxLength = 0
        Me.txtEnablePayment.TextPasswordChar = Nothing
        '
        'txtEnablePurchase
        '
        Me.txtEnablePurchase.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtEnablePurchase.Location = New System.Drawing.Point(293, 103)
        Me.txtEnablePurchase.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.txtEnablePurchase.Name = "txtEnablePurchase"
        Me.txtEnablePurchase.Size = New System.Drawing.Size(22, 22)
        Me.txtEnablePurchase.TabIndex = 3
        Me.txtEnablePurchase.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtEnablePurchase.TextControl = "N"
        Me.txtEnablePurchase.TextDecimalLen = 2
        Me.txtEnablePurchase.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtEnablePurchase.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtEnablePurchase.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtEnablePurchase.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtEnablePurchase.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtEnablePurchase.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtEnablePurchase.TextMaxLength = 0
        Me.txtEnablePurchase.TextPasswordChar = Nothing
        '
        'txtEnableSales
        '
        Me.txtEnableSales.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtEnableSales.Location = New System.Drawing.Point(293, 78)
        Me.txtEnableSales.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.txtEnableSales.Name = "txtEnableSales"
        Me.txtEnableSales.Size = New System.Drawing.Size(22, 22)
        Me.txtEnableSales.TabIndex = 2
        Me.txtEnableSales.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtEnableSales.TextControl = "Y"
        Me.txtEnableSales.TextDecimalLen = 2
        Me.txtEnableSales.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtEnableSales.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtEnableSales.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtEnableSales.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtEnableSales.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtEnableSales.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtEnableSales.TextMaxLength = 0
        Me.txtEnableSales.TextPasswordChar = Nothing
        '
        'KpGroup2
        '
        Me.KpGroup2.Location = New System.Drawing.Point(17, 61)
        Me.KpGroup2.Name = "KpGroup2"
        Me.KpGroup2.Size = New System.Drawing.Size(516, 124)
        Me.KpGroup2.TabIndex = 15178
        Me.KpGroup2.TextControl = "Specify Voucher for Commision"
        '
        'txtNoofSaleman
        '
        Me.txtNoofSaleman.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtNoofSaleman.Location = New System.Drawing.Point(290, 34)
        Me.txtNoofSaleman.Name = "txtNoofSaleman"
        Me.txtNoofSaleman.Size = New System.Drawing.Size(25, 23)
        Me.txtNoofSaleman.TabIndex = 0
        Me.txtNoofSaleman.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtNoofSaleman.TextControl = "1"
        Me.txtNoofSaleman.TextDecimalLen = 2
        Me.txtNoofSaleman.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtNoofSaleman.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtNoofSaleman.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtNoofSaleman.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtNoofSaleman.TextLoadType = CybeVia.TextLoadType.NumbericOnly
        Me.txtNoofSaleman.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtNoofSaleman.TextMaxLength = 1
        Me.txtNoofSaleman.TextPasswordChar = Nothing
        '
        'txtItemBRefSaleman
        '
        Me.txtItemBRefSaleman.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtItemBRefSaleman.Location = New System.Drawing.Point(264, 269)
        Me.txtItemBRefSaleman.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.txtItemBRefSaleman.Name = "txtItemBRefSaleman"
        Me.txtItemBRefSaleman.Size = New System.Drawing.Size(22, 22)
        Me.txtItemBRefSaleman.TabIndex = 11
        Me.txtItemBRefSaleman.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtItemBRefSaleman.TextControl = "N"
        Me.txtItemBRefSaleman.TextDecimalLen = 2
        Me.txtItemBRefSaleman.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtItemBRefSaleman.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtItemBRefSaleman.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtItemBRefSaleman.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtItemBRefSaleman.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtItemBRefSaleman.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtItemBRefSaleman.TextMaxLength = 0
        Me.txtItemBRefSaleman.TextPasswordChar = Nothing
        '
        'lblBBBRefSaleman
        '
        Me.lblBBBRefSaleman.AutoSize = True
        Me.lblBBBRefSaleman.Enabled = False
        Me.lblBBBRefSaleman.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBBBRefSaleman.Location = New System.Drawing.Point(16, 271)
        Me.lblBBBRefSaleman.Name = "lblBBBRefSaleman"
        Me.lblBBBRefSaleman.Size = New System.Drawing.Size(243, 16)
        Me.lblBBBRefSaleman.TabIndex = 15183
        Me.lblBBBRefSaleman.Text = "Maintain Bill by Bill Ref. Salesman Wise"
        '
        'frmConfigSalesman
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(545, 432)
        Me.Controls.Add(Me.txtDefCommision)
        Me.Controls.Add(Me.txtCommMode)
        Me.Controls.Add(Me.txtCommRate)
        Me.Controls.Add(Me.txtItemBRefSaleman)
        Me.Controls.Add(Me.lblBBBRefSaleman)
        Me.Controls.Add(Me.Label14)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.TextBox2)
        Me.Controls.Add(Me.TextBox1)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.txtPostComm)
        Me.Controls.Add(Me.txtSepCommVch)
        Me.Controls.Add(Me.lblPostComm)
        Me.Controls.Add(Me.Label15)
        Me.Controls.Add(Me.lblComRate)
        Me.Controls.Add(Me.lblComMode)
        Me.Controls.Add(Me.Label12)
        Me.Controls.Add(Me.txtEnableReceipt)
        Me.Controls.Add(Me.txtEnablePayment)
        Me.Controls.Add(Me.txtEnablePurchase)
        Me.Controls.Add(Me.txtEnableSales)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.KpGroup2)
        Me.Controls.Add(Me.Label13)
        Me.Controls.Add(Me.txtNoofSaleman)
        Me.Controls.Add(Me.PictureBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.KeyPreview = True
        Me.Name = "frmConfigSalesman"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "frmConfigSalesman"
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents txtDefCommision As CybeVia.KPListDefault
    Friend WithEvents txtCommMode As CybeVia.KPListDefault
    Friend WithEvents TextBox2 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents txtCommRate As CybeVia.KPTextBox
    Friend WithEvents cmdSave As System.Windows.Forms.Button
    Friend WithEvents txtPostComm As CybeVia.KPTextBox
    Friend WithEvents txtSepCommVch As CybeVia.KPTextBox
    Friend WithEvents lblPostComm As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents lblComRate As System.Windows.Forms.Label
    Friend WithEvents lblComMode As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents txtEnableReceipt As CybeVia.KPTextBox
    Friend WithEvents txtEnablePayment As CybeVia.KPTextBox
    Friend WithEvents txtEnablePurchase As CybeVia.KPTextBox
    Friend WithEvents txtEnableSales As CybeVia.KPTextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents txtNoofSaleman As CybeVia.KPTextBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents KpGroup2 As CybeVia.KPGroup
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents txtItemBRefSaleman As CybeVia.KPTextBox
    Friend WithEvents lblBBBRefSaleman As System.Windows.Forms.Label
End Class
