Partial Class frmConfigSettlement
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.cmdSave = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.cmdQuit = New System.Windows.Forms.Button()
        Me.lblTitle = New System.Windows.Forms.Label()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.txtSettlePartyAccount = New CybeVia.KPTextBox()
        Me.txtEnableNarr10 = New CybeVia.KPTextBox()
        Me.txtEnableNarr9 = New CybeVia.KPTextBox()
        Me.txtEnableNarr8 = New CybeVia.KPTextBox()
        Me.txtEnableNarr7 = New CybeVia.KPTextBox()
        Me.txtEnableNarr6 = New CybeVia.KPTextBox()
        Me.txtEnableNarr4 = New CybeVia.KPTextBox()
        Me.txtEnableNarr5 = New CybeVia.KPTextBox()
        Me.txtEnableNarrCheque = New CybeVia.KPTextBox()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.txtEnableNarr3 = New CybeVia.KPTextBox()
        Me.txtEnableNarr2 = New CybeVia.KPTextBox()
        Me.txtEnableNarrCash = New CybeVia.KPTextBox()
        Me.txtEnableNarr1 = New CybeVia.KPTextBox()
        Me.txtAccCash = New CybeVia.KPListBox()
        Me.txtAccCard1 = New CybeVia.KPListBox()
        Me.txtAccCard2 = New CybeVia.KPListBox()
        Me.txtAccCard3 = New CybeVia.KPListBox()
        Me.txtAccCard4 = New CybeVia.KPListBox()
        Me.txtAccCard5 = New CybeVia.KPListBox()
        Me.txtAccCard6 = New CybeVia.KPListBox()
        Me.txtAccCard7 = New CybeVia.KPListBox()
        Me.txtAccCard8 = New CybeVia.KPListBox()
        Me.txtAccCard9 = New CybeVia.KPListBox()
        Me.txtAccCard10 = New CybeVia.KPListBox()
        Me.txtAccCheque = New CybeVia.KPListBox()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.txtCaptionCard10 = New CybeVia.KPTextBox()
        Me.txtCaptionCard9 = New CybeVia.KPTextBox()
        Me.txtEnableCard9 = New CybeVia.KPTextBox()
        Me.txtEnableCard10 = New CybeVia.KPTextBox()
        Me.txtChngCard10 = New CybeVia.KPTextBox()
        Me.txtChngCard9 = New CybeVia.KPTextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.txtEnableCard4 = New CybeVia.KPTextBox()
        Me.txtEnableCard5 = New CybeVia.KPTextBox()
        Me.txtCaptionCard8 = New CybeVia.KPTextBox()
        Me.txtEnableCard6 = New CybeVia.KPTextBox()
        Me.txtCaptionCard7 = New CybeVia.KPTextBox()
        Me.txtEnableCard7 = New CybeVia.KPTextBox()
        Me.txtCaptionCard6 = New CybeVia.KPTextBox()
        Me.txtEnableCard8 = New CybeVia.KPTextBox()
        Me.txtCaptionCard5 = New CybeVia.KPTextBox()
        Me.txtCaptionCard4 = New CybeVia.KPTextBox()
        Me.txtChngCard8 = New CybeVia.KPTextBox()
        Me.txtChngCard7 = New CybeVia.KPTextBox()
        Me.txtChngCard6 = New CybeVia.KPTextBox()
        Me.txtChngCard4 = New CybeVia.KPTextBox()
        Me.txtChngCard5 = New CybeVia.KPTextBox()
        Me.txtCashEnable = New CybeVia.KPTextBox()
        Me.txtEnableCard1 = New CybeVia.KPTextBox()
        Me.txtCaptionCheque = New CybeVia.KPTextBox()
        Me.txtEnableCard2 = New CybeVia.KPTextBox()
        Me.txtCaptionCard3 = New CybeVia.KPTextBox()
        Me.txtEnableCard3 = New CybeVia.KPTextBox()
        Me.txtCaptionCard2 = New CybeVia.KPTextBox()
        Me.txtEnableCheque = New CybeVia.KPTextBox()
        Me.txtCaptionCard1 = New CybeVia.KPTextBox()
        Me.txtCaptionCash = New CybeVia.KPTextBox()
        Me.txtChngCheque = New CybeVia.KPTextBox()
        Me.txtChngCard3 = New CybeVia.KPTextBox()
        Me.txtChngCard2 = New CybeVia.KPTextBox()
        Me.txtChngCash = New CybeVia.KPTextBox()
        Me.txtChngCard1 = New CybeVia.KPTextBox()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.txtCashCreditEnable = New CybeVia.KPTextBox()
        Me.txtSpcCashAccount = New CybeVia.KPListBox()
        Me.txtShowCashWindow = New CybeVia.KPTextBox()
        Me.txtShowCreditWindow = New CybeVia.KPTextBox()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(13, 349)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(101, 16)
        Me.Label7.TabIndex = 15193
        Me.Label7.Text = "Enable Cheque"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(13, 128)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(131, 16)
        Me.Label6.TabIndex = 15192
        Me.Label6.Text = "Enable Credit Card 3"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(13, 92)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(131, 16)
        Me.Label5.TabIndex = 15191
        Me.Label5.Text = "Enable Credit Card 2"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(13, 32)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(85, 16)
        Me.Label1.TabIndex = 15190
        Me.Label1.Text = "Enable Cash"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(13, 60)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(131, 16)
        Me.Label3.TabIndex = 15189
        Me.Label3.Text = "Enable Credit Card 1"
        '
        'Label4
        '
        Me.Label4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(1053, 3)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(18, 18)
        Me.Label4.TabIndex = 15188
        Me.Label4.Text = "X"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cmdSave
        '
        Me.cmdSave.Location = New System.Drawing.Point(368, 599)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(93, 23)
        Me.cmdSave.TabIndex = 67
        Me.cmdSave.Text = "Ok"
        Me.cmdSave.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.SystemColors.ControlDark
        Me.Label2.Location = New System.Drawing.Point(1, -1)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(1070, 22)
        Me.Label2.TabIndex = 15187
        '
        'PictureBox1
        '
        Me.PictureBox1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PictureBox1.Location = New System.Drawing.Point(0, 0)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(1071, 634)
        Me.PictureBox1.TabIndex = 15194
        Me.PictureBox1.TabStop = False
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.Location = New System.Drawing.Point(16, 10)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(45, 16)
        Me.Label13.TabIndex = 15204
        Me.Label13.Text = "Allow"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.Location = New System.Drawing.Point(248, 10)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(108, 16)
        Me.Label14.TabIndex = 15205
        Me.Label14.Text = "Account Name"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.Location = New System.Drawing.Point(623, 10)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(66, 16)
        Me.Label15.TabIndex = 15206
        Me.Label15.Text = "Editable"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.Location = New System.Drawing.Point(695, 10)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(61, 16)
        Me.Label16.TabIndex = 15207
        Me.Label16.Text = "Caption"
        '
        'cmdQuit
        '
        Me.cmdQuit.Location = New System.Drawing.Point(534, 599)
        Me.cmdQuit.Name = "cmdQuit"
        Me.cmdQuit.Size = New System.Drawing.Size(93, 23)
        Me.cmdQuit.TabIndex = 68
        Me.cmdQuit.Text = "Quit"
        Me.cmdQuit.UseVisualStyleBackColor = True
        '
        'lblTitle
        '
        Me.lblTitle.BackColor = System.Drawing.SystemColors.ControlDark
        Me.lblTitle.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitle.ForeColor = System.Drawing.Color.White
        Me.lblTitle.Location = New System.Drawing.Point(42, 3)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(666, 18)
        Me.lblTitle.TabIndex = 15208
        Me.lblTitle.Text = "Voucher Settelment Details Configuration"
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Location = New System.Drawing.Point(12, 38)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(1047, 555)
        Me.TabControl1.TabIndex = 0
        Me.TabControl1.TabStop = False
        '
        'TabPage1
        '
        Me.TabPage1.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage1.Controls.Add(Me.Label25)
        Me.TabPage1.Controls.Add(Me.txtSettlePartyAccount)
        Me.TabPage1.Controls.Add(Me.txtEnableNarr10)
        Me.TabPage1.Controls.Add(Me.txtEnableNarr9)
        Me.TabPage1.Controls.Add(Me.txtEnableNarr8)
        Me.TabPage1.Controls.Add(Me.txtEnableNarr7)
        Me.TabPage1.Controls.Add(Me.txtEnableNarr6)
        Me.TabPage1.Controls.Add(Me.txtEnableNarr4)
        Me.TabPage1.Controls.Add(Me.txtEnableNarr5)
        Me.TabPage1.Controls.Add(Me.txtEnableNarrCheque)
        Me.TabPage1.Controls.Add(Me.Label21)
        Me.TabPage1.Controls.Add(Me.txtEnableNarr3)
        Me.TabPage1.Controls.Add(Me.txtEnableNarr2)
        Me.TabPage1.Controls.Add(Me.txtEnableNarrCash)
        Me.TabPage1.Controls.Add(Me.txtEnableNarr1)
        Me.TabPage1.Controls.Add(Me.txtAccCash)
        Me.TabPage1.Controls.Add(Me.txtAccCard1)
        Me.TabPage1.Controls.Add(Me.txtAccCard2)
        Me.TabPage1.Controls.Add(Me.txtAccCard3)
        Me.TabPage1.Controls.Add(Me.txtAccCard4)
        Me.TabPage1.Controls.Add(Me.txtAccCard5)
        Me.TabPage1.Controls.Add(Me.txtAccCard6)
        Me.TabPage1.Controls.Add(Me.txtAccCard7)
        Me.TabPage1.Controls.Add(Me.txtAccCard8)
        Me.TabPage1.Controls.Add(Me.txtAccCard9)
        Me.TabPage1.Controls.Add(Me.txtAccCard10)
        Me.TabPage1.Controls.Add(Me.txtAccCheque)
        Me.TabPage1.Controls.Add(Me.Button1)
        Me.TabPage1.Controls.Add(Me.Label19)
        Me.TabPage1.Controls.Add(Me.Label20)
        Me.TabPage1.Controls.Add(Me.txtCaptionCard10)
        Me.TabPage1.Controls.Add(Me.txtCaptionCard9)
        Me.TabPage1.Controls.Add(Me.txtEnableCard9)
        Me.TabPage1.Controls.Add(Me.txtEnableCard10)
        Me.TabPage1.Controls.Add(Me.txtChngCard10)
        Me.TabPage1.Controls.Add(Me.txtChngCard9)
        Me.TabPage1.Controls.Add(Me.Label10)
        Me.TabPage1.Controls.Add(Me.Label11)
        Me.TabPage1.Controls.Add(Me.Label12)
        Me.TabPage1.Controls.Add(Me.Label17)
        Me.TabPage1.Controls.Add(Me.Label18)
        Me.TabPage1.Controls.Add(Me.txtEnableCard4)
        Me.TabPage1.Controls.Add(Me.txtEnableCard5)
        Me.TabPage1.Controls.Add(Me.txtCaptionCard8)
        Me.TabPage1.Controls.Add(Me.txtEnableCard6)
        Me.TabPage1.Controls.Add(Me.txtCaptionCard7)
        Me.TabPage1.Controls.Add(Me.txtEnableCard7)
        Me.TabPage1.Controls.Add(Me.txtCaptionCard6)
        Me.TabPage1.Controls.Add(Me.txtEnableCard8)
        Me.TabPage1.Controls.Add(Me.txtCaptionCard5)
        Me.TabPage1.Controls.Add(Me.txtCaptionCard4)
        Me.TabPage1.Controls.Add(Me.txtChngCard8)
        Me.TabPage1.Controls.Add(Me.txtChngCard7)
        Me.TabPage1.Controls.Add(Me.txtChngCard6)
        Me.TabPage1.Controls.Add(Me.txtChngCard4)
        Me.TabPage1.Controls.Add(Me.txtChngCard5)
        Me.TabPage1.Controls.Add(Me.Label3)
        Me.TabPage1.Controls.Add(Me.Label1)
        Me.TabPage1.Controls.Add(Me.Label5)
        Me.TabPage1.Controls.Add(Me.Label6)
        Me.TabPage1.Controls.Add(Me.Label7)
        Me.TabPage1.Controls.Add(Me.txtCashEnable)
        Me.TabPage1.Controls.Add(Me.txtEnableCard1)
        Me.TabPage1.Controls.Add(Me.txtCaptionCheque)
        Me.TabPage1.Controls.Add(Me.txtEnableCard2)
        Me.TabPage1.Controls.Add(Me.txtCaptionCard3)
        Me.TabPage1.Controls.Add(Me.txtEnableCard3)
        Me.TabPage1.Controls.Add(Me.txtCaptionCard2)
        Me.TabPage1.Controls.Add(Me.txtEnableCheque)
        Me.TabPage1.Controls.Add(Me.txtCaptionCard1)
        Me.TabPage1.Controls.Add(Me.Label13)
        Me.TabPage1.Controls.Add(Me.txtCaptionCash)
        Me.TabPage1.Controls.Add(Me.Label14)
        Me.TabPage1.Controls.Add(Me.txtChngCheque)
        Me.TabPage1.Controls.Add(Me.Label15)
        Me.TabPage1.Controls.Add(Me.txtChngCard3)
        Me.TabPage1.Controls.Add(Me.Label16)
        Me.TabPage1.Controls.Add(Me.txtChngCard2)
        Me.TabPage1.Controls.Add(Me.txtChngCash)
        Me.TabPage1.Controls.Add(Me.txtChngCard1)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(1039, 529)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "  Settlement details in Voucher  "
        '
        'Label25
        '
        Me.Label25.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label25.Location = New System.Drawing.Point(13, 378)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(181, 33)
        Me.Label25.TabIndex = 15258
        Me.Label25.Text = "Show settlement details in party account"
        '
        'txtSettlePartyAccount
        '
        Me.txtSettlePartyAccount.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtSettlePartyAccount.Location = New System.Drawing.Point(198, 387)
        Me.txtSettlePartyAccount.Name = "txtSettlePartyAccount"
        Me.txtSettlePartyAccount.Size = New System.Drawing.Size(34, 22)
        Me.txtSettlePartyAccount.TabIndex = 60
        Me.txtSettlePartyAccount.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtSettlePartyAccount.TextControl = "N"
        Me.txtSettlePartyAccount.TextDecimalLen = 2
        Me.txtSettlePartyAccount.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtSettlePartyAccount.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtSettlePartyAccount.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtSettlePartyAccount.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtSettlePartyAccount.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtSettlePartyAccount.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtSettlePartyAccount.TextMaxLength = 2
        Me.txtSettlePartyAccount.TextPasswordChar = Nothing
        '
        'txtEnableNarr10
        '
        Me.txtEnableNarr10.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtEnableNarr10.Location = New System.Drawing.Point(363, 458)
        Me.txtEnableNarr10.Name = "txtEnableNarr10"
        Me.txtEnableNarr10.Size = New System.Drawing.Size(34, 22)
        Me.txtEnableNarr10.TabIndex = 54
        Me.txtEnableNarr10.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtEnableNarr10.TextControl = "N"
        Me.txtEnableNarr10.TextDecimalLen = 2
        Me.txtEnableNarr10.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtEnableNarr10.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtEnableNarr10.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtEnableNarr10.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtEnableNarr10.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtEnableNarr10.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtEnableNarr10.TextMaxLength = 2
        Me.txtEnableNarr10.TextPasswordChar = Nothing
        Me.txtEnableNarr10.Visible = False
        '
        'txtEnableNarr9
        '
        Me.txtEnableNarr9.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtEnableNarr9.Location = New System.Drawing.Point(942, 321)
        Me.txtEnableNarr9.Name = "txtEnableNarr9"
        Me.txtEnableNarr9.Size = New System.Drawing.Size(34, 22)
        Me.txtEnableNarr9.TabIndex = 49
        Me.txtEnableNarr9.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtEnableNarr9.TextControl = "N"
        Me.txtEnableNarr9.TextDecimalLen = 2
        Me.txtEnableNarr9.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtEnableNarr9.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtEnableNarr9.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtEnableNarr9.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtEnableNarr9.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtEnableNarr9.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtEnableNarr9.TextMaxLength = 2
        Me.txtEnableNarr9.TextPasswordChar = Nothing
        Me.txtEnableNarr9.Visible = False
        '
        'txtEnableNarr8
        '
        Me.txtEnableNarr8.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtEnableNarr8.Location = New System.Drawing.Point(942, 290)
        Me.txtEnableNarr8.Name = "txtEnableNarr8"
        Me.txtEnableNarr8.Size = New System.Drawing.Size(34, 22)
        Me.txtEnableNarr8.TabIndex = 44
        Me.txtEnableNarr8.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtEnableNarr8.TextControl = "N"
        Me.txtEnableNarr8.TextDecimalLen = 2
        Me.txtEnableNarr8.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtEnableNarr8.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtEnableNarr8.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtEnableNarr8.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtEnableNarr8.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtEnableNarr8.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtEnableNarr8.TextMaxLength = 2
        Me.txtEnableNarr8.TextPasswordChar = Nothing
        Me.txtEnableNarr8.Visible = False
        '
        'txtEnableNarr7
        '
        Me.txtEnableNarr7.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtEnableNarr7.Location = New System.Drawing.Point(942, 254)
        Me.txtEnableNarr7.Name = "txtEnableNarr7"
        Me.txtEnableNarr7.Size = New System.Drawing.Size(34, 22)
        Me.txtEnableNarr7.TabIndex = 39
        Me.txtEnableNarr7.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtEnableNarr7.TextControl = "N"
        Me.txtEnableNarr7.TextDecimalLen = 2
        Me.txtEnableNarr7.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtEnableNarr7.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtEnableNarr7.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtEnableNarr7.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtEnableNarr7.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtEnableNarr7.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtEnableNarr7.TextMaxLength = 2
        Me.txtEnableNarr7.TextPasswordChar = Nothing
        Me.txtEnableNarr7.Visible = False
        '
        'txtEnableNarr6
        '
        Me.txtEnableNarr6.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtEnableNarr6.Location = New System.Drawing.Point(942, 218)
        Me.txtEnableNarr6.Name = "txtEnableNarr6"
        Me.txtEnableNarr6.Size = New System.Drawing.Size(34, 22)
        Me.txtEnableNarr6.TabIndex = 34
        Me.txtEnableNarr6.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtEnableNarr6.TextControl = "N"
        Me.txtEnableNarr6.TextDecimalLen = 2
        Me.txtEnableNarr6.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtEnableNarr6.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtEnableNarr6.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtEnableNarr6.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtEnableNarr6.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtEnableNarr6.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtEnableNarr6.TextMaxLength = 2
        Me.txtEnableNarr6.TextPasswordChar = Nothing
        Me.txtEnableNarr6.Visible = False
        '
        'txtEnableNarr4
        '
        Me.txtEnableNarr4.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtEnableNarr4.Location = New System.Drawing.Point(942, 158)
        Me.txtEnableNarr4.Name = "txtEnableNarr4"
        Me.txtEnableNarr4.Size = New System.Drawing.Size(34, 22)
        Me.txtEnableNarr4.TabIndex = 24
        Me.txtEnableNarr4.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtEnableNarr4.TextControl = "N"
        Me.txtEnableNarr4.TextDecimalLen = 2
        Me.txtEnableNarr4.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtEnableNarr4.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtEnableNarr4.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtEnableNarr4.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtEnableNarr4.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtEnableNarr4.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtEnableNarr4.TextMaxLength = 2
        Me.txtEnableNarr4.TextPasswordChar = Nothing
        Me.txtEnableNarr4.Visible = False
        '
        'txtEnableNarr5
        '
        Me.txtEnableNarr5.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtEnableNarr5.Location = New System.Drawing.Point(942, 186)
        Me.txtEnableNarr5.Name = "txtEnableNarr5"
        Me.txtEnableNarr5.Size = New System.Drawing.Size(34, 22)
        Me.txtEnableNarr5.TabIndex = 29
        Me.txtEnableNarr5.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtEnableNarr5.TextControl = "N"
        Me.txtEnableNarr5.TextDecimalLen = 2
        Me.txtEnableNarr5.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtEnableNarr5.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtEnableNarr5.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtEnableNarr5.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtEnableNarr5.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtEnableNarr5.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtEnableNarr5.TextMaxLength = 2
        Me.txtEnableNarr5.TextPasswordChar = Nothing
        Me.txtEnableNarr5.Visible = False
        '
        'txtEnableNarrCheque
        '
        Me.txtEnableNarrCheque.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtEnableNarrCheque.Location = New System.Drawing.Point(942, 349)
        Me.txtEnableNarrCheque.Name = "txtEnableNarrCheque"
        Me.txtEnableNarrCheque.Size = New System.Drawing.Size(34, 22)
        Me.txtEnableNarrCheque.TabIndex = 59
        Me.txtEnableNarrCheque.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtEnableNarrCheque.TextControl = "N"
        Me.txtEnableNarrCheque.TextDecimalLen = 2
        Me.txtEnableNarrCheque.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtEnableNarrCheque.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtEnableNarrCheque.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtEnableNarrCheque.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtEnableNarrCheque.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtEnableNarrCheque.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtEnableNarrCheque.TextMaxLength = 2
        Me.txtEnableNarrCheque.TextPasswordChar = Nothing
        Me.txtEnableNarrCheque.Visible = False
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label21.Location = New System.Drawing.Point(927, 10)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(72, 16)
        Me.Label21.TabIndex = 15256
        Me.Label21.Text = "Narration"
        '
        'txtEnableNarr3
        '
        Me.txtEnableNarr3.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtEnableNarr3.Location = New System.Drawing.Point(942, 128)
        Me.txtEnableNarr3.Name = "txtEnableNarr3"
        Me.txtEnableNarr3.Size = New System.Drawing.Size(34, 22)
        Me.txtEnableNarr3.TabIndex = 19
        Me.txtEnableNarr3.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtEnableNarr3.TextControl = "N"
        Me.txtEnableNarr3.TextDecimalLen = 2
        Me.txtEnableNarr3.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtEnableNarr3.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtEnableNarr3.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtEnableNarr3.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtEnableNarr3.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtEnableNarr3.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtEnableNarr3.TextMaxLength = 2
        Me.txtEnableNarr3.TextPasswordChar = Nothing
        Me.txtEnableNarr3.Visible = False
        '
        'txtEnableNarr2
        '
        Me.txtEnableNarr2.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtEnableNarr2.Location = New System.Drawing.Point(942, 92)
        Me.txtEnableNarr2.Name = "txtEnableNarr2"
        Me.txtEnableNarr2.Size = New System.Drawing.Size(34, 22)
        Me.txtEnableNarr2.TabIndex = 14
        Me.txtEnableNarr2.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtEnableNarr2.TextControl = "N"
        Me.txtEnableNarr2.TextDecimalLen = 2
        Me.txtEnableNarr2.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtEnableNarr2.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtEnableNarr2.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtEnableNarr2.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtEnableNarr2.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtEnableNarr2.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtEnableNarr2.TextMaxLength = 2
        Me.txtEnableNarr2.TextPasswordChar = Nothing
        Me.txtEnableNarr2.Visible = False
        '
        'txtEnableNarrCash
        '
        Me.txtEnableNarrCash.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtEnableNarrCash.Location = New System.Drawing.Point(942, 32)
        Me.txtEnableNarrCash.Name = "txtEnableNarrCash"
        Me.txtEnableNarrCash.Size = New System.Drawing.Size(34, 22)
        Me.txtEnableNarrCash.TabIndex = 4
        Me.txtEnableNarrCash.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtEnableNarrCash.TextControl = "N"
        Me.txtEnableNarrCash.TextDecimalLen = 2
        Me.txtEnableNarrCash.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtEnableNarrCash.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtEnableNarrCash.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtEnableNarrCash.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtEnableNarrCash.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtEnableNarrCash.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtEnableNarrCash.TextMaxLength = 2
        Me.txtEnableNarrCash.TextPasswordChar = Nothing
        Me.txtEnableNarrCash.Visible = False
        '
        'txtEnableNarr1
        '
        Me.txtEnableNarr1.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtEnableNarr1.Location = New System.Drawing.Point(942, 60)
        Me.txtEnableNarr1.Name = "txtEnableNarr1"
        Me.txtEnableNarr1.Size = New System.Drawing.Size(34, 22)
        Me.txtEnableNarr1.TabIndex = 9
        Me.txtEnableNarr1.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtEnableNarr1.TextControl = "N"
        Me.txtEnableNarr1.TextDecimalLen = 2
        Me.txtEnableNarr1.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtEnableNarr1.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtEnableNarr1.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtEnableNarr1.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtEnableNarr1.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtEnableNarr1.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtEnableNarr1.TextMaxLength = 2
        Me.txtEnableNarr1.TextPasswordChar = Nothing
        Me.txtEnableNarr1.Visible = False
        '
        'txtAccCash
        '
        Me.txtAccCash.BlockMasterType_CodeAllocate = 0R
        Me.txtAccCash.ListBinMC_CodeAllocate = 201R
        Me.txtAccCash.ListLoadType = CybeVia.ListLoadType.Account
        Me.txtAccCash.ListParameterGrpCode_CodeAllocate = -1R
        Me.txtAccCash.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.txtAccCash.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.txtAccCash.Location = New System.Drawing.Point(237, 32)
        Me.txtAccCash.Name = "txtAccCash"
        Me.txtAccCash.Size = New System.Drawing.Size(395, 24)
        Me.txtAccCash.TabIndex = 1
        Me.txtAccCash.TextControl = ""
        Me.txtAccCash.TextGridListName = ""
        Me.txtAccCash.TextListBefore = ""
        Me.txtAccCash.TextListHeight = 114
        Me.txtAccCash.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtAccCash.TextListValid = CybeVia.TextListValid.ValidTrue
        Me.txtAccCash.Visible = False
        '
        'txtAccCard1
        '
        Me.txtAccCard1.BlockMasterType_CodeAllocate = 0R
        Me.txtAccCard1.ListBinMC_CodeAllocate = 201R
        Me.txtAccCard1.ListLoadType = CybeVia.ListLoadType.Account
        Me.txtAccCard1.ListParameterGrpCode_CodeAllocate = -1R
        Me.txtAccCard1.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.txtAccCard1.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.txtAccCard1.Location = New System.Drawing.Point(237, 60)
        Me.txtAccCard1.Name = "txtAccCard1"
        Me.txtAccCard1.Size = New System.Drawing.Size(395, 24)
        Me.txtAccCard1.TabIndex = 6
        Me.txtAccCard1.TextControl = ""
        Me.txtAccCard1.TextGridListName = ""
        Me.txtAccCard1.TextListBefore = ""
        Me.txtAccCard1.TextListHeight = 114
        Me.txtAccCard1.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtAccCard1.TextListValid = CybeVia.TextListValid.ValidTrue
        Me.txtAccCard1.Visible = False
        '
        'txtAccCard2
        '
        Me.txtAccCard2.BlockMasterType_CodeAllocate = 0R
        Me.txtAccCard2.ListBinMC_CodeAllocate = 201R
        Me.txtAccCard2.ListLoadType = CybeVia.ListLoadType.Account
        Me.txtAccCard2.ListParameterGrpCode_CodeAllocate = -1R
        Me.txtAccCard2.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.txtAccCard2.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.txtAccCard2.Location = New System.Drawing.Point(237, 92)
        Me.txtAccCard2.Name = "txtAccCard2"
        Me.txtAccCard2.Size = New System.Drawing.Size(395, 24)
        Me.txtAccCard2.TabIndex = 11
        Me.txtAccCard2.TextControl = ""
        Me.txtAccCard2.TextGridListName = ""
        Me.txtAccCard2.TextListBefore = ""
        Me.txtAccCard2.TextListHeight = 114
        Me.txtAccCard2.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtAccCard2.TextListValid = CybeVia.TextListValid.ValidTrue
        Me.txtAccCard2.Visible = False
        '
        'txtAccCard3
        '
        Me.txtAccCard3.BlockMasterType_CodeAllocate = 0R
        Me.txtAccCard3.ListBinMC_CodeAllocate = 201R
        Me.txtAccCard3.ListLoadType = CybeVia.ListLoadType.Account
        Me.txtAccCard3.ListParameterGrpCode_CodeAllocate = -1R
        Me.txtAccCard3.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.txtAccCard3.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.txtAccCard3.Location = New System.Drawing.Point(237, 128)
        Me.txtAccCard3.Name = "txtAccCard3"
        Me.txtAccCard3.Size = New System.Drawing.Size(395, 24)
        Me.txtAccCard3.TabIndex = 16
        Me.txtAccCard3.TextControl = ""
        Me.txtAccCard3.TextGridListName = ""
        Me.txtAccCard3.TextListBefore = ""
        Me.txtAccCard3.TextListHeight = 114
        Me.txtAccCard3.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtAccCard3.TextListValid = CybeVia.TextListValid.ValidTrue
        Me.txtAccCard3.Visible = False
        '
        'txtAccCard4
        '
        Me.txtAccCard4.BlockMasterType_CodeAllocate = 0R
        Me.txtAccCard4.ListBinMC_CodeAllocate = 201R
        Me.txtAccCard4.ListLoadType = CybeVia.ListLoadType.Account
        Me.txtAccCard4.ListParameterGrpCode_CodeAllocate = -1R
        Me.txtAccCard4.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.txtAccCard4.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.txtAccCard4.Location = New System.Drawing.Point(237, 158)
        Me.txtAccCard4.Name = "txtAccCard4"
        Me.txtAccCard4.Size = New System.Drawing.Size(395, 24)
        Me.txtAccCard4.TabIndex = 21
        Me.txtAccCard4.TextControl = ""
        Me.txtAccCard4.TextGridListName = ""
        Me.txtAccCard4.TextListBefore = ""
        Me.txtAccCard4.TextListHeight = 114
        Me.txtAccCard4.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtAccCard4.TextListValid = CybeVia.TextListValid.ValidTrue
        Me.txtAccCard4.Visible = False
        '
        'txtAccCard5
        '
        Me.txtAccCard5.BlockMasterType_CodeAllocate = 0R
        Me.txtAccCard5.ListBinMC_CodeAllocate = 201R
        Me.txtAccCard5.ListLoadType = CybeVia.ListLoadType.Account
        Me.txtAccCard5.ListParameterGrpCode_CodeAllocate = -1R
        Me.txtAccCard5.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.txtAccCard5.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.txtAccCard5.Location = New System.Drawing.Point(237, 186)
        Me.txtAccCard5.Name = "txtAccCard5"
        Me.txtAccCard5.Size = New System.Drawing.Size(395, 24)
        Me.txtAccCard5.TabIndex = 26
        Me.txtAccCard5.TextControl = ""
        Me.txtAccCard5.TextGridListName = ""
        Me.txtAccCard5.TextListBefore = ""
        Me.txtAccCard5.TextListHeight = 114
        Me.txtAccCard5.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtAccCard5.TextListValid = CybeVia.TextListValid.ValidTrue
        Me.txtAccCard5.Visible = False
        '
        'txtAccCard6
        '
        Me.txtAccCard6.BlockMasterType_CodeAllocate = 0R
        Me.txtAccCard6.ListBinMC_CodeAllocate = 201R
        Me.txtAccCard6.ListLoadType = CybeVia.ListLoadType.Account
        Me.txtAccCard6.ListParameterGrpCode_CodeAllocate = -1R
        Me.txtAccCard6.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.txtAccCard6.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.txtAccCard6.Location = New System.Drawing.Point(237, 218)
        Me.txtAccCard6.Name = "txtAccCard6"
        Me.txtAccCard6.Size = New System.Drawing.Size(395, 24)
        Me.txtAccCard6.TabIndex = 31
        Me.txtAccCard6.TextControl = ""
        Me.txtAccCard6.TextGridListName = ""
        Me.txtAccCard6.TextListBefore = ""
        Me.txtAccCard6.TextListHeight = 114
        Me.txtAccCard6.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtAccCard6.TextListValid = CybeVia.TextListValid.ValidTrue
        Me.txtAccCard6.Visible = False
        '
        'txtAccCard7
        '
        Me.txtAccCard7.BlockMasterType_CodeAllocate = 0R
        Me.txtAccCard7.ListBinMC_CodeAllocate = 201R
        Me.txtAccCard7.ListLoadType = CybeVia.ListLoadType.Account
        Me.txtAccCard7.ListParameterGrpCode_CodeAllocate = -1R
        Me.txtAccCard7.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.txtAccCard7.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.txtAccCard7.Location = New System.Drawing.Point(237, 254)
        Me.txtAccCard7.Name = "txtAccCard7"
        Me.txtAccCard7.Size = New System.Drawing.Size(395, 24)
        Me.txtAccCard7.TabIndex = 36
        Me.txtAccCard7.TextControl = ""
        Me.txtAccCard7.TextGridListName = ""
        Me.txtAccCard7.TextListBefore = ""
        Me.txtAccCard7.TextListHeight = 114
        Me.txtAccCard7.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtAccCard7.TextListValid = CybeVia.TextListValid.ValidTrue
        Me.txtAccCard7.Visible = False
        '
        'txtAccCard8
        '
        Me.txtAccCard8.BlockMasterType_CodeAllocate = 0R
        Me.txtAccCard8.ListBinMC_CodeAllocate = 201R
        Me.txtAccCard8.ListLoadType = CybeVia.ListLoadType.Account
        Me.txtAccCard8.ListParameterGrpCode_CodeAllocate = -1R
        Me.txtAccCard8.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.txtAccCard8.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.txtAccCard8.Location = New System.Drawing.Point(237, 290)
        Me.txtAccCard8.Name = "txtAccCard8"
        Me.txtAccCard8.Size = New System.Drawing.Size(395, 24)
        Me.txtAccCard8.TabIndex = 41
        Me.txtAccCard8.TextControl = ""
        Me.txtAccCard8.TextGridListName = ""
        Me.txtAccCard8.TextListBefore = ""
        Me.txtAccCard8.TextListHeight = 114
        Me.txtAccCard8.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtAccCard8.TextListValid = CybeVia.TextListValid.ValidTrue
        Me.txtAccCard8.Visible = False
        '
        'txtAccCard9
        '
        Me.txtAccCard9.BlockMasterType_CodeAllocate = 0R
        Me.txtAccCard9.ListBinMC_CodeAllocate = 201R
        Me.txtAccCard9.ListLoadType = CybeVia.ListLoadType.Account
        Me.txtAccCard9.ListParameterGrpCode_CodeAllocate = -1R
        Me.txtAccCard9.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.txtAccCard9.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.txtAccCard9.Location = New System.Drawing.Point(237, 321)
        Me.txtAccCard9.Name = "txtAccCard9"
        Me.txtAccCard9.Size = New System.Drawing.Size(395, 24)
        Me.txtAccCard9.TabIndex = 46
        Me.txtAccCard9.TextControl = ""
        Me.txtAccCard9.TextGridListName = ""
        Me.txtAccCard9.TextListBefore = ""
        Me.txtAccCard9.TextListHeight = 114
        Me.txtAccCard9.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtAccCard9.TextListValid = CybeVia.TextListValid.ValidTrue
        Me.txtAccCard9.Visible = False
        '
        'txtAccCard10
        '
        Me.txtAccCard10.BlockMasterType_CodeAllocate = 0R
        Me.txtAccCard10.ListBinMC_CodeAllocate = 201R
        Me.txtAccCard10.ListLoadType = CybeVia.ListLoadType.Account
        Me.txtAccCard10.ListParameterGrpCode_CodeAllocate = -1R
        Me.txtAccCard10.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.txtAccCard10.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.txtAccCard10.Location = New System.Drawing.Point(263, 486)
        Me.txtAccCard10.Name = "txtAccCard10"
        Me.txtAccCard10.Size = New System.Drawing.Size(395, 24)
        Me.txtAccCard10.TabIndex = 51
        Me.txtAccCard10.TextControl = ""
        Me.txtAccCard10.TextGridListName = ""
        Me.txtAccCard10.TextListBefore = ""
        Me.txtAccCard10.TextListHeight = 114
        Me.txtAccCard10.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtAccCard10.TextListValid = CybeVia.TextListValid.ValidTrue
        Me.txtAccCard10.Visible = False
        '
        'txtAccCheque
        '
        Me.txtAccCheque.BlockMasterType_CodeAllocate = 0R
        Me.txtAccCheque.ListBinMC_CodeAllocate = 201R
        Me.txtAccCheque.ListLoadType = CybeVia.ListLoadType.Account
        Me.txtAccCheque.ListParameterGrpCode_CodeAllocate = -1R
        Me.txtAccCheque.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.txtAccCheque.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.txtAccCheque.Location = New System.Drawing.Point(237, 349)
        Me.txtAccCheque.Name = "txtAccCheque"
        Me.txtAccCheque.Size = New System.Drawing.Size(395, 24)
        Me.txtAccCheque.TabIndex = 56
        Me.txtAccCheque.TextControl = ""
        Me.txtAccCheque.TextGridListName = ""
        Me.txtAccCheque.TextListBefore = ""
        Me.txtAccCheque.TextListHeight = 114
        Me.txtAccCheque.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtAccCheque.TextListValid = CybeVia.TextListValid.ValidTrue
        Me.txtAccCheque.Visible = False
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(883, 491)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(93, 23)
        Me.Button1.TabIndex = 61
        Me.Button1.Text = "Next >>"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label19.Location = New System.Drawing.Point(13, 321)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(131, 16)
        Me.Label19.TabIndex = 15241
        Me.Label19.Text = "Enable Credit Card 9"
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label20.Location = New System.Drawing.Point(94, 494)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(138, 16)
        Me.Label20.TabIndex = 15242
        Me.Label20.Text = "Enable Credit Card 10"
        Me.Label20.Visible = False
        '
        'txtCaptionCard10
        '
        Me.txtCaptionCard10.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtCaptionCard10.Location = New System.Drawing.Point(416, 481)
        Me.txtCaptionCard10.Name = "txtCaptionCard10"
        Me.txtCaptionCard10.Size = New System.Drawing.Size(227, 27)
        Me.txtCaptionCard10.TabIndex = 53
        Me.txtCaptionCard10.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtCaptionCard10.TextControl = ""
        Me.txtCaptionCard10.TextDecimalLen = 2
        Me.txtCaptionCard10.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtCaptionCard10.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtCaptionCard10.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtCaptionCard10.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtCaptionCard10.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtCaptionCard10.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtCaptionCard10.TextMaxLength = 0
        Me.txtCaptionCard10.TextPasswordChar = Nothing
        Me.txtCaptionCard10.Visible = False
        '
        'txtCaptionCard9
        '
        Me.txtCaptionCard9.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtCaptionCard9.Location = New System.Drawing.Point(696, 321)
        Me.txtCaptionCard9.Name = "txtCaptionCard9"
        Me.txtCaptionCard9.Size = New System.Drawing.Size(227, 27)
        Me.txtCaptionCard9.TabIndex = 48
        Me.txtCaptionCard9.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtCaptionCard9.TextControl = ""
        Me.txtCaptionCard9.TextDecimalLen = 2
        Me.txtCaptionCard9.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtCaptionCard9.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtCaptionCard9.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtCaptionCard9.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtCaptionCard9.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtCaptionCard9.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtCaptionCard9.TextMaxLength = 0
        Me.txtCaptionCard9.TextPasswordChar = Nothing
        Me.txtCaptionCard9.Visible = False
        '
        'txtEnableCard9
        '
        Me.txtEnableCard9.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtEnableCard9.Location = New System.Drawing.Point(197, 321)
        Me.txtEnableCard9.Name = "txtEnableCard9"
        Me.txtEnableCard9.Size = New System.Drawing.Size(34, 22)
        Me.txtEnableCard9.TabIndex = 45
        Me.txtEnableCard9.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtEnableCard9.TextControl = "N"
        Me.txtEnableCard9.TextDecimalLen = 2
        Me.txtEnableCard9.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtEnableCard9.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtEnableCard9.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtEnableCard9.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtEnableCard9.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtEnableCard9.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtEnableCard9.TextMaxLength = 2
        Me.txtEnableCard9.TextPasswordChar = Nothing
        '
        'txtEnableCard10
        '
        Me.txtEnableCard10.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtEnableCard10.Location = New System.Drawing.Point(238, 494)
        Me.txtEnableCard10.Name = "txtEnableCard10"
        Me.txtEnableCard10.Size = New System.Drawing.Size(34, 22)
        Me.txtEnableCard10.TabIndex = 50
        Me.txtEnableCard10.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtEnableCard10.TextControl = "N"
        Me.txtEnableCard10.TextDecimalLen = 2
        Me.txtEnableCard10.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtEnableCard10.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtEnableCard10.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtEnableCard10.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtEnableCard10.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtEnableCard10.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtEnableCard10.TextMaxLength = 2
        Me.txtEnableCard10.TextPasswordChar = Nothing
        Me.txtEnableCard10.Visible = False
        '
        'txtChngCard10
        '
        Me.txtChngCard10.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtChngCard10.Location = New System.Drawing.Point(664, 486)
        Me.txtChngCard10.Name = "txtChngCard10"
        Me.txtChngCard10.Size = New System.Drawing.Size(34, 22)
        Me.txtChngCard10.TabIndex = 52
        Me.txtChngCard10.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtChngCard10.TextControl = "N"
        Me.txtChngCard10.TextDecimalLen = 2
        Me.txtChngCard10.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtChngCard10.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtChngCard10.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtChngCard10.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtChngCard10.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtChngCard10.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtChngCard10.TextMaxLength = 2
        Me.txtChngCard10.TextPasswordChar = Nothing
        Me.txtChngCard10.Visible = False
        '
        'txtChngCard9
        '
        Me.txtChngCard9.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtChngCard9.Location = New System.Drawing.Point(638, 321)
        Me.txtChngCard9.Name = "txtChngCard9"
        Me.txtChngCard9.Size = New System.Drawing.Size(34, 22)
        Me.txtChngCard9.TabIndex = 47
        Me.txtChngCard9.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtChngCard9.TextControl = "N"
        Me.txtChngCard9.TextDecimalLen = 2
        Me.txtChngCard9.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtChngCard9.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtChngCard9.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtChngCard9.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtChngCard9.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtChngCard9.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtChngCard9.TextMaxLength = 2
        Me.txtChngCard9.TextPasswordChar = Nothing
        Me.txtChngCard9.Visible = False
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(13, 186)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(131, 16)
        Me.Label10.TabIndex = 15228
        Me.Label10.Text = "Enable Credit Card 5"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(13, 158)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(131, 16)
        Me.Label11.TabIndex = 15229
        Me.Label11.Text = "Enable Credit Card 4"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.Location = New System.Drawing.Point(13, 218)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(131, 16)
        Me.Label12.TabIndex = 15230
        Me.Label12.Text = "Enable Credit Card 6"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label17.Location = New System.Drawing.Point(13, 254)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(131, 16)
        Me.Label17.TabIndex = 15231
        Me.Label17.Text = "Enable Credit Card 7"
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label18.Location = New System.Drawing.Point(13, 290)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(131, 16)
        Me.Label18.TabIndex = 15232
        Me.Label18.Text = "Enable Credit Card 8"
        '
        'txtEnableCard4
        '
        Me.txtEnableCard4.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtEnableCard4.Location = New System.Drawing.Point(197, 158)
        Me.txtEnableCard4.Name = "txtEnableCard4"
        Me.txtEnableCard4.Size = New System.Drawing.Size(34, 22)
        Me.txtEnableCard4.TabIndex = 20
        Me.txtEnableCard4.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtEnableCard4.TextControl = "N"
        Me.txtEnableCard4.TextDecimalLen = 2
        Me.txtEnableCard4.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtEnableCard4.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtEnableCard4.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtEnableCard4.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtEnableCard4.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtEnableCard4.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtEnableCard4.TextMaxLength = 2
        Me.txtEnableCard4.TextPasswordChar = Nothing
        '
        'txtEnableCard5
        '
        Me.txtEnableCard5.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtEnableCard5.Location = New System.Drawing.Point(197, 186)
        Me.txtEnableCard5.Name = "txtEnableCard5"
        Me.txtEnableCard5.Size = New System.Drawing.Size(34, 22)
        Me.txtEnableCard5.TabIndex = 25
        Me.txtEnableCard5.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtEnableCard5.TextControl = "N"
        Me.txtEnableCard5.TextDecimalLen = 2
        Me.txtEnableCard5.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtEnableCard5.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtEnableCard5.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtEnableCard5.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtEnableCard5.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtEnableCard5.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtEnableCard5.TextMaxLength = 2
        Me.txtEnableCard5.TextPasswordChar = Nothing
        '
        'txtCaptionCard8
        '
        Me.txtCaptionCard8.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtCaptionCard8.Location = New System.Drawing.Point(696, 290)
        Me.txtCaptionCard8.Name = "txtCaptionCard8"
        Me.txtCaptionCard8.Size = New System.Drawing.Size(227, 27)
        Me.txtCaptionCard8.TabIndex = 43
        Me.txtCaptionCard8.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtCaptionCard8.TextControl = ""
        Me.txtCaptionCard8.TextDecimalLen = 2
        Me.txtCaptionCard8.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtCaptionCard8.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtCaptionCard8.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtCaptionCard8.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtCaptionCard8.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtCaptionCard8.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtCaptionCard8.TextMaxLength = 0
        Me.txtCaptionCard8.TextPasswordChar = Nothing
        Me.txtCaptionCard8.Visible = False
        '
        'txtEnableCard6
        '
        Me.txtEnableCard6.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtEnableCard6.Location = New System.Drawing.Point(197, 218)
        Me.txtEnableCard6.Name = "txtEnableCard6"
        Me.txtEnableCard6.Size = New System.Drawing.Size(34, 22)
        Me.txtEnableCard6.TabIndex = 30
        Me.txtEnableCard6.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtEnableCard6.TextControl = "N"
        Me.txtEnableCard6.TextDecimalLen = 2
        Me.txtEnableCard6.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtEnableCard6.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtEnableCard6.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtEnableCard6.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtEnableCard6.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtEnableCard6.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtEnableCard6.TextMaxLength = 2
        Me.txtEnableCard6.TextPasswordChar = Nothing
        '
        'txtCaptionCard7
        '
        Me.txtCaptionCard7.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtCaptionCard7.Location = New System.Drawing.Point(696, 254)
        Me.txtCaptionCard7.Name = "txtCaptionCard7"
        Me.txtCaptionCard7.Size = New System.Drawing.Size(227, 27)
        Me.txtCaptionCard7.TabIndex = 38
        Me.txtCaptionCard7.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtCaptionCard7.TextControl = ""
        Me.txtCaptionCard7.TextDecimalLen = 2
        Me.txtCaptionCard7.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtCaptionCard7.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtCaptionCard7.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtCaptionCard7.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtCaptionCard7.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtCaptionCard7.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtCaptionCard7.TextMaxLength = 0
        Me.txtCaptionCard7.TextPasswordChar = Nothing
        Me.txtCaptionCard7.Visible = False
        '
        'txtEnableCard7
        '
        Me.txtEnableCard7.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtEnableCard7.Location = New System.Drawing.Point(197, 254)
        Me.txtEnableCard7.Name = "txtEnableCard7"
        Me.txtEnableCard7.Size = New System.Drawing.Size(34, 22)
        Me.txtEnableCard7.TabIndex = 35
        Me.txtEnableCard7.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtEnableCard7.TextControl = "N"
        Me.txtEnableCard7.TextDecimalLen = 2
        Me.txtEnableCard7.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtEnableCard7.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtEnableCard7.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtEnableCard7.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtEnableCard7.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtEnableCard7.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtEnableCard7.TextMaxLength = 2
        Me.txtEnableCard7.TextPasswordChar = Nothing
        '
        'txtCaptionCard6
        '
        Me.txtCaptionCard6.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtCaptionCard6.Location = New System.Drawing.Point(696, 218)
        Me.txtCaptionCard6.Name = "txtCaptionCard6"
        Me.txtCaptionCard6.Size = New System.Drawing.Size(227, 27)
        Me.txtCaptionCard6.TabIndex = 33
        Me.txtCaptionCard6.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtCaptionCard6.TextControl = ""
        Me.txtCaptionCard6.TextDecimalLen = 2
        Me.txtCaptionCard6.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtCaptionCard6.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtCaptionCard6.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtCaptionCard6.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtCaptionCard6.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtCaptionCard6.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtCaptionCard6.TextMaxLength = 0
        Me.txtCaptionCard6.TextPasswordChar = Nothing
        Me.txtCaptionCard6.Visible = False
        '
        'txtEnableCard8
        '
        Me.txtEnableCard8.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtEnableCard8.Location = New System.Drawing.Point(198, 290)
        Me.txtEnableCard8.Name = "txtEnableCard8"
        Me.txtEnableCard8.Size = New System.Drawing.Size(34, 22)
        Me.txtEnableCard8.TabIndex = 40
        Me.txtEnableCard8.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtEnableCard8.TextControl = "N"
        Me.txtEnableCard8.TextDecimalLen = 2
        Me.txtEnableCard8.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtEnableCard8.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtEnableCard8.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtEnableCard8.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtEnableCard8.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtEnableCard8.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtEnableCard8.TextMaxLength = 2
        Me.txtEnableCard8.TextPasswordChar = Nothing
        '
        'txtCaptionCard5
        '
        Me.txtCaptionCard5.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtCaptionCard5.Location = New System.Drawing.Point(696, 186)
        Me.txtCaptionCard5.Name = "txtCaptionCard5"
        Me.txtCaptionCard5.Size = New System.Drawing.Size(227, 27)
        Me.txtCaptionCard5.TabIndex = 28
        Me.txtCaptionCard5.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtCaptionCard5.TextControl = ""
        Me.txtCaptionCard5.TextDecimalLen = 2
        Me.txtCaptionCard5.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtCaptionCard5.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtCaptionCard5.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtCaptionCard5.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtCaptionCard5.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtCaptionCard5.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtCaptionCard5.TextMaxLength = 0
        Me.txtCaptionCard5.TextPasswordChar = Nothing
        Me.txtCaptionCard5.Visible = False
        '
        'txtCaptionCard4
        '
        Me.txtCaptionCard4.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtCaptionCard4.Location = New System.Drawing.Point(696, 158)
        Me.txtCaptionCard4.Name = "txtCaptionCard4"
        Me.txtCaptionCard4.Size = New System.Drawing.Size(227, 27)
        Me.txtCaptionCard4.TabIndex = 23
        Me.txtCaptionCard4.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtCaptionCard4.TextControl = ""
        Me.txtCaptionCard4.TextDecimalLen = 2
        Me.txtCaptionCard4.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtCaptionCard4.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtCaptionCard4.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtCaptionCard4.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtCaptionCard4.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtCaptionCard4.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtCaptionCard4.TextMaxLength = 0
        Me.txtCaptionCard4.TextPasswordChar = Nothing
        Me.txtCaptionCard4.Visible = False
        '
        'txtChngCard8
        '
        Me.txtChngCard8.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtChngCard8.Location = New System.Drawing.Point(638, 290)
        Me.txtChngCard8.Name = "txtChngCard8"
        Me.txtChngCard8.Size = New System.Drawing.Size(34, 22)
        Me.txtChngCard8.TabIndex = 42
        Me.txtChngCard8.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtChngCard8.TextControl = "N"
        Me.txtChngCard8.TextDecimalLen = 2
        Me.txtChngCard8.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtChngCard8.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtChngCard8.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtChngCard8.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtChngCard8.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtChngCard8.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtChngCard8.TextMaxLength = 2
        Me.txtChngCard8.TextPasswordChar = Nothing
        Me.txtChngCard8.Visible = False
        '
        'txtChngCard7
        '
        Me.txtChngCard7.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtChngCard7.Location = New System.Drawing.Point(638, 254)
        Me.txtChngCard7.Name = "txtChngCard7"
        Me.txtChngCard7.Size = New System.Drawing.Size(34, 22)
        Me.txtChngCard7.TabIndex = 37
        Me.txtChngCard7.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtChngCard7.TextControl = "N"
        Me.txtChngCard7.TextDecimalLen = 2
        Me.txtChngCard7.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtChngCard7.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtChngCard7.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtChngCard7.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtChngCard7.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtChngCard7.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtChngCard7.TextMaxLength = 2
        Me.txtChngCard7.TextPasswordChar = Nothing
        Me.txtChngCard7.Visible = False
        '
        'txtChngCard6
        '
        Me.txtChngCard6.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtChngCard6.Location = New System.Drawing.Point(638, 218)
        Me.txtChngCard6.Name = "txtChngCard6"
        Me.txtChngCard6.Size = New System.Drawing.Size(34, 22)
        Me.txtChngCard6.TabIndex = 32
        Me.txtChngCard6.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtChngCard6.TextControl = "N"
        Me.txtChngCard6.TextDecimalLen = 2
        Me.txtChngCard6.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtChngCard6.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtChngCard6.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtChngCard6.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtChngCard6.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtChngCard6.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtChngCard6.TextMaxLength = 2
        Me.txtChngCard6.TextPasswordChar = Nothing
        Me.txtChngCard6.Visible = False
        '
        'txtChngCard4
        '
        Me.txtChngCard4.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtChngCard4.Location = New System.Drawing.Point(638, 158)
        Me.txtChngCard4.Name = "txtChngCard4"
        Me.txtChngCard4.Size = New System.Drawing.Size(34, 22)
        Me.txtChngCard4.TabIndex = 22
        Me.txtChngCard4.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtChngCard4.TextControl = "N"
        Me.txtChngCard4.TextDecimalLen = 2
        Me.txtChngCard4.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtChngCard4.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtChngCard4.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtChngCard4.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtChngCard4.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtChngCard4.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtChngCard4.TextMaxLength = 2
        Me.txtChngCard4.TextPasswordChar = Nothing
        Me.txtChngCard4.Visible = False
        '
        'txtChngCard5
        '
        Me.txtChngCard5.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtChngCard5.Location = New System.Drawing.Point(638, 186)
        Me.txtChngCard5.Name = "txtChngCard5"
        Me.txtChngCard5.Size = New System.Drawing.Size(34, 22)
        Me.txtChngCard5.TabIndex = 27
        Me.txtChngCard5.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtChngCard5.TextControl = "N"
        Me.txtChngCard5.TextDecimalLen = 2
        Me.txtChngCard5.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtChngCard5.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtChngCard5.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtChngCard5.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtChngCard5.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtChngCard5.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtChngCard5.TextMaxLength = 2
        Me.txtChngCard5.TextPasswordChar = Nothing
        Me.txtChngCard5.Visible = False
        '
        'txtCashEnable
        '
        Me.txtCashEnable.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtCashEnable.Location = New System.Drawing.Point(197, 32)
        Me.txtCashEnable.Name = "txtCashEnable"
        Me.txtCashEnable.Size = New System.Drawing.Size(34, 22)
        Me.txtCashEnable.TabIndex = 0
        Me.txtCashEnable.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtCashEnable.TextControl = "N"
        Me.txtCashEnable.TextDecimalLen = 2
        Me.txtCashEnable.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtCashEnable.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtCashEnable.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtCashEnable.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtCashEnable.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtCashEnable.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtCashEnable.TextMaxLength = 2
        Me.txtCashEnable.TextPasswordChar = Nothing
        '
        'txtEnableCard1
        '
        Me.txtEnableCard1.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtEnableCard1.Location = New System.Drawing.Point(197, 60)
        Me.txtEnableCard1.Name = "txtEnableCard1"
        Me.txtEnableCard1.Size = New System.Drawing.Size(34, 22)
        Me.txtEnableCard1.TabIndex = 5
        Me.txtEnableCard1.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtEnableCard1.TextControl = "N"
        Me.txtEnableCard1.TextDecimalLen = 2
        Me.txtEnableCard1.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtEnableCard1.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtEnableCard1.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtEnableCard1.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtEnableCard1.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtEnableCard1.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtEnableCard1.TextMaxLength = 2
        Me.txtEnableCard1.TextPasswordChar = Nothing
        '
        'txtCaptionCheque
        '
        Me.txtCaptionCheque.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtCaptionCheque.Location = New System.Drawing.Point(696, 349)
        Me.txtCaptionCheque.Name = "txtCaptionCheque"
        Me.txtCaptionCheque.Size = New System.Drawing.Size(227, 27)
        Me.txtCaptionCheque.TabIndex = 58
        Me.txtCaptionCheque.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtCaptionCheque.TextControl = ""
        Me.txtCaptionCheque.TextDecimalLen = 2
        Me.txtCaptionCheque.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtCaptionCheque.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtCaptionCheque.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtCaptionCheque.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtCaptionCheque.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtCaptionCheque.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtCaptionCheque.TextMaxLength = 0
        Me.txtCaptionCheque.TextPasswordChar = Nothing
        Me.txtCaptionCheque.Visible = False
        '
        'txtEnableCard2
        '
        Me.txtEnableCard2.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtEnableCard2.Location = New System.Drawing.Point(197, 92)
        Me.txtEnableCard2.Name = "txtEnableCard2"
        Me.txtEnableCard2.Size = New System.Drawing.Size(34, 22)
        Me.txtEnableCard2.TabIndex = 10
        Me.txtEnableCard2.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtEnableCard2.TextControl = "N"
        Me.txtEnableCard2.TextDecimalLen = 2
        Me.txtEnableCard2.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtEnableCard2.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtEnableCard2.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtEnableCard2.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtEnableCard2.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtEnableCard2.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtEnableCard2.TextMaxLength = 2
        Me.txtEnableCard2.TextPasswordChar = Nothing
        '
        'txtCaptionCard3
        '
        Me.txtCaptionCard3.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtCaptionCard3.Location = New System.Drawing.Point(696, 128)
        Me.txtCaptionCard3.Name = "txtCaptionCard3"
        Me.txtCaptionCard3.Size = New System.Drawing.Size(227, 27)
        Me.txtCaptionCard3.TabIndex = 18
        Me.txtCaptionCard3.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtCaptionCard3.TextControl = ""
        Me.txtCaptionCard3.TextDecimalLen = 2
        Me.txtCaptionCard3.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtCaptionCard3.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtCaptionCard3.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtCaptionCard3.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtCaptionCard3.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtCaptionCard3.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtCaptionCard3.TextMaxLength = 0
        Me.txtCaptionCard3.TextPasswordChar = Nothing
        Me.txtCaptionCard3.Visible = False
        '
        'txtEnableCard3
        '
        Me.txtEnableCard3.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtEnableCard3.Location = New System.Drawing.Point(197, 128)
        Me.txtEnableCard3.Name = "txtEnableCard3"
        Me.txtEnableCard3.Size = New System.Drawing.Size(34, 22)
        Me.txtEnableCard3.TabIndex = 15
        Me.txtEnableCard3.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtEnableCard3.TextControl = "N"
        Me.txtEnableCard3.TextDecimalLen = 2
        Me.txtEnableCard3.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtEnableCard3.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtEnableCard3.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtEnableCard3.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtEnableCard3.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtEnableCard3.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtEnableCard3.TextMaxLength = 2
        Me.txtEnableCard3.TextPasswordChar = Nothing
        '
        'txtCaptionCard2
        '
        Me.txtCaptionCard2.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtCaptionCard2.Location = New System.Drawing.Point(696, 92)
        Me.txtCaptionCard2.Name = "txtCaptionCard2"
        Me.txtCaptionCard2.Size = New System.Drawing.Size(227, 27)
        Me.txtCaptionCard2.TabIndex = 13
        Me.txtCaptionCard2.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtCaptionCard2.TextControl = ""
        Me.txtCaptionCard2.TextDecimalLen = 2
        Me.txtCaptionCard2.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtCaptionCard2.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtCaptionCard2.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtCaptionCard2.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtCaptionCard2.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtCaptionCard2.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtCaptionCard2.TextMaxLength = 0
        Me.txtCaptionCard2.TextPasswordChar = Nothing
        Me.txtCaptionCard2.Visible = False
        '
        'txtEnableCheque
        '
        Me.txtEnableCheque.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtEnableCheque.Location = New System.Drawing.Point(198, 349)
        Me.txtEnableCheque.Name = "txtEnableCheque"
        Me.txtEnableCheque.Size = New System.Drawing.Size(34, 22)
        Me.txtEnableCheque.TabIndex = 55
        Me.txtEnableCheque.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtEnableCheque.TextControl = "N"
        Me.txtEnableCheque.TextDecimalLen = 2
        Me.txtEnableCheque.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtEnableCheque.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtEnableCheque.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtEnableCheque.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtEnableCheque.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtEnableCheque.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtEnableCheque.TextMaxLength = 2
        Me.txtEnableCheque.TextPasswordChar = Nothing
        '
        'txtCaptionCard1
        '
        Me.txtCaptionCard1.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtCaptionCard1.Location = New System.Drawing.Point(696, 60)
        Me.txtCaptionCard1.Name = "txtCaptionCard1"
        Me.txtCaptionCard1.Size = New System.Drawing.Size(227, 27)
        Me.txtCaptionCard1.TabIndex = 8
        Me.txtCaptionCard1.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtCaptionCard1.TextControl = ""
        Me.txtCaptionCard1.TextDecimalLen = 2
        Me.txtCaptionCard1.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtCaptionCard1.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtCaptionCard1.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtCaptionCard1.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtCaptionCard1.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtCaptionCard1.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtCaptionCard1.TextMaxLength = 0
        Me.txtCaptionCard1.TextPasswordChar = Nothing
        Me.txtCaptionCard1.Visible = False
        '
        'txtCaptionCash
        '
        Me.txtCaptionCash.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtCaptionCash.Location = New System.Drawing.Point(696, 32)
        Me.txtCaptionCash.Name = "txtCaptionCash"
        Me.txtCaptionCash.Size = New System.Drawing.Size(227, 27)
        Me.txtCaptionCash.TabIndex = 3
        Me.txtCaptionCash.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtCaptionCash.TextControl = ""
        Me.txtCaptionCash.TextDecimalLen = 2
        Me.txtCaptionCash.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtCaptionCash.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtCaptionCash.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtCaptionCash.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtCaptionCash.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtCaptionCash.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtCaptionCash.TextMaxLength = 0
        Me.txtCaptionCash.TextPasswordChar = Nothing
        Me.txtCaptionCash.Visible = False
        '
        'txtChngCheque
        '
        Me.txtChngCheque.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtChngCheque.Location = New System.Drawing.Point(638, 349)
        Me.txtChngCheque.Name = "txtChngCheque"
        Me.txtChngCheque.Size = New System.Drawing.Size(34, 22)
        Me.txtChngCheque.TabIndex = 57
        Me.txtChngCheque.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtChngCheque.TextControl = "N"
        Me.txtChngCheque.TextDecimalLen = 2
        Me.txtChngCheque.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtChngCheque.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtChngCheque.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtChngCheque.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtChngCheque.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtChngCheque.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtChngCheque.TextMaxLength = 2
        Me.txtChngCheque.TextPasswordChar = Nothing
        Me.txtChngCheque.Visible = False
        '
        'txtChngCard3
        '
        Me.txtChngCard3.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtChngCard3.Location = New System.Drawing.Point(638, 128)
        Me.txtChngCard3.Name = "txtChngCard3"
        Me.txtChngCard3.Size = New System.Drawing.Size(34, 22)
        Me.txtChngCard3.TabIndex = 17
        Me.txtChngCard3.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtChngCard3.TextControl = "N"
        Me.txtChngCard3.TextDecimalLen = 2
        Me.txtChngCard3.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtChngCard3.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtChngCard3.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtChngCard3.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtChngCard3.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtChngCard3.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtChngCard3.TextMaxLength = 2
        Me.txtChngCard3.TextPasswordChar = Nothing
        Me.txtChngCard3.Visible = False
        '
        'txtChngCard2
        '
        Me.txtChngCard2.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtChngCard2.Location = New System.Drawing.Point(638, 92)
        Me.txtChngCard2.Name = "txtChngCard2"
        Me.txtChngCard2.Size = New System.Drawing.Size(34, 22)
        Me.txtChngCard2.TabIndex = 12
        Me.txtChngCard2.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtChngCard2.TextControl = "N"
        Me.txtChngCard2.TextDecimalLen = 2
        Me.txtChngCard2.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtChngCard2.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtChngCard2.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtChngCard2.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtChngCard2.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtChngCard2.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtChngCard2.TextMaxLength = 2
        Me.txtChngCard2.TextPasswordChar = Nothing
        Me.txtChngCard2.Visible = False
        '
        'txtChngCash
        '
        Me.txtChngCash.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtChngCash.Location = New System.Drawing.Point(638, 32)
        Me.txtChngCash.Name = "txtChngCash"
        Me.txtChngCash.Size = New System.Drawing.Size(34, 22)
        Me.txtChngCash.TabIndex = 2
        Me.txtChngCash.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtChngCash.TextControl = "N"
        Me.txtChngCash.TextDecimalLen = 2
        Me.txtChngCash.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtChngCash.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtChngCash.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtChngCash.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtChngCash.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtChngCash.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtChngCash.TextMaxLength = 2
        Me.txtChngCash.TextPasswordChar = Nothing
        Me.txtChngCash.Visible = False
        '
        'txtChngCard1
        '
        Me.txtChngCard1.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtChngCard1.Location = New System.Drawing.Point(638, 60)
        Me.txtChngCard1.Name = "txtChngCard1"
        Me.txtChngCard1.Size = New System.Drawing.Size(34, 22)
        Me.txtChngCard1.TabIndex = 7
        Me.txtChngCard1.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtChngCard1.TextControl = "N"
        Me.txtChngCard1.TextDecimalLen = 2
        Me.txtChngCard1.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtChngCard1.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtChngCard1.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtChngCard1.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtChngCard1.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtChngCard1.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtChngCard1.TextMaxLength = 2
        Me.txtChngCard1.TextPasswordChar = Nothing
        Me.txtChngCard1.Visible = False
        '
        'TabPage2
        '
        Me.TabPage2.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage2.Controls.Add(Me.Label22)
        Me.TabPage2.Controls.Add(Me.txtCashCreditEnable)
        Me.TabPage2.Controls.Add(Me.txtSpcCashAccount)
        Me.TabPage2.Controls.Add(Me.txtShowCashWindow)
        Me.TabPage2.Controls.Add(Me.txtShowCreditWindow)
        Me.TabPage2.Controls.Add(Me.Label24)
        Me.TabPage2.Controls.Add(Me.Label23)
        Me.TabPage2.Controls.Add(Me.Button3)
        Me.TabPage2.Controls.Add(Me.Button2)
        Me.TabPage2.Controls.Add(Me.Label9)
        Me.TabPage2.Controls.Add(Me.Label8)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(1039, 529)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "  Cash/Credit Details in Voucher  "
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label22.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label22.Location = New System.Drawing.Point(349, 32)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(494, 16)
        Me.Label22.TabIndex = 15251
        Me.Label22.Text = "(To Enable this option "" Enable Cash "" option in Settlement Details should be Yes.)"
        Me.Label22.Visible = False
        '
        'txtCashCreditEnable
        '
        Me.txtCashCreditEnable.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtCashCreditEnable.Location = New System.Drawing.Point(291, 30)
        Me.txtCashCreditEnable.Name = "txtCashCreditEnable"
        Me.txtCashCreditEnable.Size = New System.Drawing.Size(34, 22)
        Me.txtCashCreditEnable.TabIndex = 61
        Me.txtCashCreditEnable.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtCashCreditEnable.TextControl = "N"
        Me.txtCashCreditEnable.TextDecimalLen = 2
        Me.txtCashCreditEnable.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtCashCreditEnable.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtCashCreditEnable.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtCashCreditEnable.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtCashCreditEnable.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtCashCreditEnable.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtCashCreditEnable.TextMaxLength = 0
        Me.txtCashCreditEnable.TextPasswordChar = Nothing
        '
        'txtSpcCashAccount
        '
        Me.txtSpcCashAccount.BlockMasterType_CodeAllocate = 0R
        Me.txtSpcCashAccount.ListBinMC_CodeAllocate = 201R
        Me.txtSpcCashAccount.ListLoadType = CybeVia.ListLoadType.BankCashVchAcc
        Me.txtSpcCashAccount.ListParameterGrpCode_CodeAllocate = -1R
        Me.txtSpcCashAccount.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.txtSpcCashAccount.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.txtSpcCashAccount.Location = New System.Drawing.Point(291, 61)
        Me.txtSpcCashAccount.Name = "txtSpcCashAccount"
        Me.txtSpcCashAccount.Size = New System.Drawing.Size(308, 25)
        Me.txtSpcCashAccount.TabIndex = 62
        Me.txtSpcCashAccount.TextControl = "Cash"
        Me.txtSpcCashAccount.TextGridListName = ""
        Me.txtSpcCashAccount.TextListBefore = ""
        Me.txtSpcCashAccount.TextListHeight = 114
        Me.txtSpcCashAccount.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtSpcCashAccount.TextListValid = CybeVia.TextListValid.ValidTrue
        '
        'txtShowCashWindow
        '
        Me.txtShowCashWindow.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtShowCashWindow.Location = New System.Drawing.Point(291, 97)
        Me.txtShowCashWindow.Name = "txtShowCashWindow"
        Me.txtShowCashWindow.Size = New System.Drawing.Size(34, 22)
        Me.txtShowCashWindow.TabIndex = 64
        Me.txtShowCashWindow.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtShowCashWindow.TextControl = "N"
        Me.txtShowCashWindow.TextDecimalLen = 2
        Me.txtShowCashWindow.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtShowCashWindow.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtShowCashWindow.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtShowCashWindow.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtShowCashWindow.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtShowCashWindow.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtShowCashWindow.TextMaxLength = 0
        Me.txtShowCashWindow.TextPasswordChar = Nothing
        '
        'txtShowCreditWindow
        '
        Me.txtShowCreditWindow.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtShowCreditWindow.Location = New System.Drawing.Point(291, 135)
        Me.txtShowCreditWindow.Name = "txtShowCreditWindow"
        Me.txtShowCreditWindow.Size = New System.Drawing.Size(34, 22)
        Me.txtShowCreditWindow.TabIndex = 65
        Me.txtShowCreditWindow.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtShowCreditWindow.TextControl = "N"
        Me.txtShowCreditWindow.TextDecimalLen = 2
        Me.txtShowCreditWindow.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtShowCreditWindow.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtShowCreditWindow.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtShowCreditWindow.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtShowCreditWindow.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtShowCreditWindow.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtShowCreditWindow.TextMaxLength = 0
        Me.txtShowCreditWindow.TextPasswordChar = Nothing
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label24.Location = New System.Drawing.Point(16, 137)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(209, 16)
        Me.Label24.TabIndex = 15250
        Me.Label24.Text = "Show Settlement Window in Credit"
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label23.Location = New System.Drawing.Point(16, 99)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(205, 16)
        Me.Label23.TabIndex = 15248
        Me.Label23.Text = "Show Settlement Window in Cash"
        '
        'Button3
        '
        Me.Button3.Location = New System.Drawing.Point(19, 416)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(93, 23)
        Me.Button3.TabIndex = 15245
        Me.Button3.Text = "<< Back"
        Me.Button3.UseVisualStyleBackColor = True
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(854, 416)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(93, 23)
        Me.Button2.TabIndex = 66
        Me.Button2.Text = "Next >>"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'Label9
        '
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(16, 66)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(172, 20)
        Me.Label9.TabIndex = 15216
        Me.Label9.Text = "Default  Cash Account"
        '
        'Label8
        '
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(16, 32)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(172, 20)
        Me.Label8.TabIndex = 15215
        Me.Label8.Text = "Enable Cash/Credit in Vch."
        '
        'frmConfigSettlement
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1071, 634)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.lblTitle)
        Me.Controls.Add(Me.cmdQuit)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.PictureBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.KeyPreview = True
        Me.Name = "frmConfigSettlement"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "frmConfigSettlement"
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage2.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

End Class
