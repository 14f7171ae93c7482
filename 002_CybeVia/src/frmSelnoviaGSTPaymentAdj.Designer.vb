<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSelnoviaGSTPaymentAdj
    Inherits System.Windows.Forms.Form

    Private components As System.ComponentModel.IContainer

    Friend WithEvents KpGridW1 As KPGridW
    Friend WithEvents txtRefList As System.Windows.Forms.TextBox
    Friend WithEvents RefList As System.Windows.Forms.ListBox
    Friend WithEvents txtNumber As KPTextBox
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents lblAdvance As System.Windows.Forms.Label
    Friend WithEvents lblRegion As System.Windows.Forms.Label
    Friend WithEvents lblAccount As System.Windows.Forms.Label
    Friend WithEvents T8 As System.Windows.Forms.Label
    Friend WithEvents T7 As System.Windows.Forms.Label
    Friend WithEvents T6 As System.Windows.Forms.Label
    Friend WithEvents T5 As System.Windows.Forms.Label
    Friend WithEvents T4 As System.Windows.Forms.Label
    Friend WithEvents T3 As System.Windows.Forms.Label
    Friend WithEvents T2 As System.Windows.Forms.Label
    Friend WithEvents T1 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents cmdQuit As System.Windows.Forms.Button
    Friend WithEvents SGST8 As System.Windows.Forms.Label
    Friend WithEvents IGST8 As System.Windows.Forms.Label
    Friend WithEvents TAmt8 As System.Windows.Forms.Label
    Friend WithEvents TRate8 As System.Windows.Forms.Label
    Friend WithEvents SGST7 As System.Windows.Forms.Label
    Friend WithEvents IGST7 As System.Windows.Forms.Label
    Friend WithEvents TAmt7 As System.Windows.Forms.Label
    Friend WithEvents TRate7 As System.Windows.Forms.Label
    Friend WithEvents SGST6 As System.Windows.Forms.Label
    Friend WithEvents IGST6 As System.Windows.Forms.Label
    Friend WithEvents TAmt6 As System.Windows.Forms.Label
    Friend WithEvents TRate6 As System.Windows.Forms.Label
    Friend WithEvents SGST5 As System.Windows.Forms.Label
    Friend WithEvents IGST5 As System.Windows.Forms.Label
    Friend WithEvents TAmt5 As System.Windows.Forms.Label
    Friend WithEvents TRate5 As System.Windows.Forms.Label
    Friend WithEvents SGST4 As System.Windows.Forms.Label
    Friend WithEvents IGST4 As System.Windows.Forms.Label
    Friend WithEvents TAmt4 As System.Windows.Forms.Label
    Friend WithEvents TRate4 As System.Windows.Forms.Label
    Friend WithEvents SGST3 As System.Windows.Forms.Label
    Friend WithEvents IGST3 As System.Windows.Forms.Label
    Friend WithEvents TAmt3 As System.Windows.Forms.Label
    Friend WithEvents TRate3 As System.Windows.Forms.Label
    Friend WithEvents SGST2 As System.Windows.Forms.Label
    Friend WithEvents IGST2 As System.Windows.Forms.Label
    Friend WithEvents TAmt2 As System.Windows.Forms.Label
    Friend WithEvents TRate2 As System.Windows.Forms.Label
    Friend WithEvents SGST1 As System.Windows.Forms.Label
    Friend WithEvents IGST1 As System.Windows.Forms.Label
    Friend WithEvents TAmt1 As System.Windows.Forms.Label
    Friend WithEvents TRate1 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents KpGroup2 As KPGroup
    Friend WithEvents cmdSave As System.Windows.Forms.Button
    Friend WithEvents lblCrDr_Amt As System.Windows.Forms.Label

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.lblTitle = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.lblAdvance = New System.Windows.Forms.Label()
        Me.lblRegion = New System.Windows.Forms.Label()
        Me.lblAccount = New System.Windows.Forms.Label()
        Me.txtNumber = New KPTextBox()
        Me.RefList = New System.Windows.Forms.ListBox()
        Me.txtRefList = New System.Windows.Forms.TextBox()
        Me.KpGridW1 = New KPGridW()
        Me.T8 = New System.Windows.Forms.Label()
        Me.T7 = New System.Windows.Forms.Label()
        Me.T6 = New System.Windows.Forms.Label()
        Me.T5 = New System.Windows.Forms.Label()
        Me.T4 = New System.Windows.Forms.Label()
        Me.T3 = New System.Windows.Forms.Label()
        Me.T2 = New System.Windows.Forms.Label()
        Me.T1 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.cmdQuit = New System.Windows.Forms.Button()
        Me.SGST8 = New System.Windows.Forms.Label()
        Me.IGST8 = New System.Windows.Forms.Label()
        Me.TAmt8 = New System.Windows.Forms.Label()
        Me.TRate8 = New System.Windows.Forms.Label()
        Me.SGST7 = New System.Windows.Forms.Label()
        Me.IGST7 = New System.Windows.Forms.Label()
        Me.TAmt7 = New System.Windows.Forms.Label()
        Me.TRate7 = New System.Windows.Forms.Label()
        Me.SGST6 = New System.Windows.Forms.Label()
        Me.IGST6 = New System.Windows.Forms.Label()
        Me.TAmt6 = New System.Windows.Forms.Label()
        Me.TRate6 = New System.Windows.Forms.Label()
        Me.SGST5 = New System.Windows.Forms.Label()
        Me.IGST5 = New System.Windows.Forms.Label()
        Me.TAmt5 = New System.Windows.Forms.Label()
        Me.TRate5 = New System.Windows.Forms.Label()
        Me.SGST4 = New System.Windows.Forms.Label()
        Me.IGST4 = New System.Windows.Forms.Label()
        Me.TAmt4 = New System.Windows.Forms.Label()
        Me.TRate4 = New System.Windows.Forms.Label()
        Me.SGST3 = New System.Windows.Forms.Label()
        Me.IGST3 = New System.Windows.Forms.Label()
        Me.TAmt3 = New System.Windows.Forms.Label()
        Me.TRate3 = New System.Windows.Forms.Label()
        Me.SGST2 = New System.Windows.Forms.Label()
        Me.IGST2 = New System.Windows.Forms.Label()
        Me.TAmt2 = New System.Windows.Forms.Label()
        Me.TRate2 = New System.Windows.Forms.Label()
        Me.SGST1 = New System.Windows.Forms.Label()
        Me.IGST1 = New System.Windows.Forms.Label()
        Me.TAmt1 = New System.Windows.Forms.Label()
        Me.TRate1 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.KpGroup2 = New KPGroup()
        Me.cmdSave = New System.Windows.Forms.Button()
        Me.lblCrDr_Amt = New System.Windows.Forms.Label()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'PictureBox1
        '
        Me.PictureBox1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PictureBox1.Location = New System.Drawing.Point(0, 0)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(784, 491)
        Me.PictureBox1.TabIndex = 15230
        Me.PictureBox1.TabStop = False
        '
        'Label4
        '
        Me.Label4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(761, 1)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(18, 18)
        Me.Label4.TabIndex = 15410
        Me.Label4.Text = "X"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.ForeColor = System.Drawing.Color.White
        Me.Label7.Location = New System.Drawing.Point(12, 3)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(224, 16)
        Me.Label7.TabIndex = 15412
        Me.Label7.Text = "Allocation of Advance with GST"
        '
        'lblTitle
        '
        Me.lblTitle.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.lblTitle.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblTitle.Location = New System.Drawing.Point(0, 0)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(784, 22)
        Me.lblTitle.TabIndex = 15411
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.Label3.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.White
        Me.Label3.Location = New System.Drawing.Point(0, 475)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(784, 16)
        Me.Label3.TabIndex = 15413
        Me.Label3.Text = "F2>>Save   Esc>>Quit   "
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblAdvance
        '
        Me.lblAdvance.BackColor = System.Drawing.SystemColors.Control
        Me.lblAdvance.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAdvance.Location = New System.Drawing.Point(6, 78)
        Me.lblAdvance.Name = "lblAdvance"
        Me.lblAdvance.Size = New System.Drawing.Size(764, 27)
        Me.lblAdvance.TabIndex = 15416
        Me.lblAdvance.Text = "Advance Amount to be Allocated : Rs. "
        Me.lblAdvance.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblRegion
        '
        Me.lblRegion.BackColor = System.Drawing.SystemColors.Control
        Me.lblRegion.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRegion.Location = New System.Drawing.Point(6, 53)
        Me.lblRegion.Name = "lblRegion"
        Me.lblRegion.Size = New System.Drawing.Size(764, 25)
        Me.lblRegion.TabIndex = 15415
        Me.lblRegion.Text = "Region : "
        Me.lblRegion.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblAccount
        '
        Me.lblAccount.BackColor = System.Drawing.SystemColors.Control
        Me.lblAccount.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAccount.Location = New System.Drawing.Point(6, 26)
        Me.lblAccount.Name = "lblAccount"
        Me.lblAccount.Size = New System.Drawing.Size(764, 27)
        Me.lblAccount.TabIndex = 15414
        Me.lblAccount.Text = "Party Name : "
        Me.lblAccount.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtNumber
        '
        Me.txtNumber.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtNumber.Location = New System.Drawing.Point(463, 149)
        Me.txtNumber.Name = "txtNumber"
        Me.txtNumber.Size = New System.Drawing.Size(153, 22)
        Me.txtNumber.TabIndex = 15426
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
        'RefList
        '
        Me.RefList.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.RefList.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RefList.FormattingEnabled = True
        Me.RefList.ItemHeight = 16
        Me.RefList.Location = New System.Drawing.Point(312, 183)
        Me.RefList.Name = "RefList"
        Me.RefList.Size = New System.Drawing.Size(145, 82)
        Me.RefList.Sorted = True
        Me.RefList.TabIndex = 15425
        Me.RefList.Visible = False
        '
        'txtRefList
        '
        Me.txtRefList.BackColor = System.Drawing.Color.Silver
        Me.txtRefList.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtRefList.Location = New System.Drawing.Point(312, 162)
        Me.txtRefList.Name = "txtRefList"
        Me.txtRefList.Size = New System.Drawing.Size(145, 21)
        Me.txtRefList.TabIndex = 15424
        Me.txtRefList.Visible = False
        '
        'KpGridW1
        '
        Me.KpGridW1.BackColor = System.Drawing.Color.Transparent
        Me.KpGridW1.Location = New System.Drawing.Point(9, 108)
        Me.KpGridW1.Name = "KpGridW1"
        Me.KpGridW1.Size = New System.Drawing.Size(751, 159)
        Me.KpGridW1.TabIndex = 0
        '
        'T8
        '
        Me.T8.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.T8.Location = New System.Drawing.Point(444, 436)
        Me.T8.Name = "T8"
        Me.T8.Size = New System.Drawing.Size(77, 15)
        Me.T8.TabIndex = 15474
        Me.T8.Text = "T8"
        Me.T8.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.T8.Visible = False
        '
        'T7
        '
        Me.T7.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.T7.Location = New System.Drawing.Point(444, 421)
        Me.T7.Name = "T7"
        Me.T7.Size = New System.Drawing.Size(77, 15)
        Me.T7.TabIndex = 15473
        Me.T7.Text = "T7"
        Me.T7.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.T7.Visible = False
        '
        'T6
        '
        Me.T6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.T6.Location = New System.Drawing.Point(444, 406)
        Me.T6.Name = "T6"
        Me.T6.Size = New System.Drawing.Size(77, 15)
        Me.T6.TabIndex = 15472
        Me.T6.Text = "T6"
        Me.T6.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.T6.Visible = False
        '
        'T5
        '
        Me.T5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.T5.Location = New System.Drawing.Point(444, 391)
        Me.T5.Name = "T5"
        Me.T5.Size = New System.Drawing.Size(77, 15)
        Me.T5.TabIndex = 15471
        Me.T5.Text = "T5"
        Me.T5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.T5.Visible = False
        '
        'T4
        '
        Me.T4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.T4.Location = New System.Drawing.Point(444, 376)
        Me.T4.Name = "T4"
        Me.T4.Size = New System.Drawing.Size(77, 15)
        Me.T4.TabIndex = 15470
        Me.T4.Text = "T4"
        Me.T4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.T4.Visible = False
        '
        'T3
        '
        Me.T3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.T3.Location = New System.Drawing.Point(444, 361)
        Me.T3.Name = "T3"
        Me.T3.Size = New System.Drawing.Size(77, 15)
        Me.T3.TabIndex = 15469
        Me.T3.Text = "T3"
        Me.T3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.T3.Visible = False
        '
        'T2
        '
        Me.T2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.T2.Location = New System.Drawing.Point(444, 346)
        Me.T2.Name = "T2"
        Me.T2.Size = New System.Drawing.Size(77, 15)
        Me.T2.TabIndex = 15468
        Me.T2.Text = "T2"
        Me.T2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.T2.Visible = False
        '
        'T1
        '
        Me.T1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.T1.Location = New System.Drawing.Point(444, 331)
        Me.T1.Name = "T1"
        Me.T1.Size = New System.Drawing.Size(77, 15)
        Me.T1.TabIndex = 15467
        Me.T1.Text = "T1"
        Me.T1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.T1.Visible = False
        '
        'Label15
        '
        Me.Label15.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.Location = New System.Drawing.Point(444, 312)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(77, 15)
        Me.Label15.TabIndex = 15466
        Me.Label15.Text = "Total"
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cmdQuit
        '
        Me.cmdQuit.Location = New System.Drawing.Point(677, 438)
        Me.cmdQuit.Name = "cmdQuit"
        Me.cmdQuit.Size = New System.Drawing.Size(94, 25)
        Me.cmdQuit.TabIndex = 2
        Me.cmdQuit.Text = "Quit"
        Me.cmdQuit.UseVisualStyleBackColor = True
        '
        'SGST8
        '
        Me.SGST8.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SGST8.Location = New System.Drawing.Point(344, 435)
        Me.SGST8.Name = "SGST8"
        Me.SGST8.Size = New System.Drawing.Size(77, 15)
        Me.SGST8.TabIndex = 15465
        Me.SGST8.Text = "SGST"
        Me.SGST8.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.SGST8.Visible = False
        '
        'IGST8
        '
        Me.IGST8.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IGST8.Location = New System.Drawing.Point(234, 435)
        Me.IGST8.Name = "IGST8"
        Me.IGST8.Size = New System.Drawing.Size(77, 15)
        Me.IGST8.TabIndex = 15464
        Me.IGST8.Text = "IGST"
        Me.IGST8.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.IGST8.Visible = False
        '
        'TAmt8
        '
        Me.TAmt8.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TAmt8.Location = New System.Drawing.Point(108, 435)
        Me.TAmt8.Name = "TAmt8"
        Me.TAmt8.Size = New System.Drawing.Size(106, 15)
        Me.TAmt8.TabIndex = 15463
        Me.TAmt8.Text = "Taxable Amount"
        Me.TAmt8.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.TAmt8.Visible = False
        '
        'TRate8
        '
        Me.TRate8.AutoSize = True
        Me.TRate8.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TRate8.Location = New System.Drawing.Point(29, 435)
        Me.TRate8.Name = "TRate8"
        Me.TRate8.Size = New System.Drawing.Size(56, 15)
        Me.TRate8.TabIndex = 15462
        Me.TRate8.Text = "Tax Rate"
        Me.TRate8.Visible = False
        '
        'SGST7
        '
        Me.SGST7.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SGST7.Location = New System.Drawing.Point(344, 420)
        Me.SGST7.Name = "SGST7"
        Me.SGST7.Size = New System.Drawing.Size(77, 15)
        Me.SGST7.TabIndex = 15461
        Me.SGST7.Text = "SGST"
        Me.SGST7.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.SGST7.Visible = False
        '
        'IGST7
        '
        Me.IGST7.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IGST7.Location = New System.Drawing.Point(234, 420)
        Me.IGST7.Name = "IGST7"
        Me.IGST7.Size = New System.Drawing.Size(77, 15)
        Me.IGST7.TabIndex = 15460
        Me.IGST7.Text = "IGST"
        Me.IGST7.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.IGST7.Visible = False
        '
        'TAmt7
        '
        Me.TAmt7.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TAmt7.Location = New System.Drawing.Point(108, 420)
        Me.TAmt7.Name = "TAmt7"
        Me.TAmt7.Size = New System.Drawing.Size(106, 15)
        Me.TAmt7.TabIndex = 15459
        Me.TAmt7.Text = "Taxable Amount"
        Me.TAmt7.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.TAmt7.Visible = False
        '
        'TRate7
        '
        Me.TRate7.AutoSize = True
        Me.TRate7.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TRate7.Location = New System.Drawing.Point(29, 420)
        Me.TRate7.Name = "TRate7"
        Me.TRate7.Size = New System.Drawing.Size(56, 15)
        Me.TRate7.TabIndex = 15458
        Me.TRate7.Text = "Tax Rate"
        Me.TRate7.Visible = False
        '
        'SGST6
        '
        Me.SGST6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SGST6.Location = New System.Drawing.Point(344, 405)
        Me.SGST6.Name = "SGST6"
        Me.SGST6.Size = New System.Drawing.Size(77, 15)
        Me.SGST6.TabIndex = 15457
        Me.SGST6.Text = "SGST"
        Me.SGST6.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.SGST6.Visible = False
        '
        'IGST6
        '
        Me.IGST6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IGST6.Location = New System.Drawing.Point(234, 405)
        Me.IGST6.Name = "IGST6"
        Me.IGST6.Size = New System.Drawing.Size(77, 15)
        Me.IGST6.TabIndex = 15456
        Me.IGST6.Text = "IGST"
        Me.IGST6.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.IGST6.Visible = False
        '
        'TAmt6
        '
        Me.TAmt6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TAmt6.Location = New System.Drawing.Point(108, 405)
        Me.TAmt6.Name = "TAmt6"
        Me.TAmt6.Size = New System.Drawing.Size(106, 15)
        Me.TAmt6.TabIndex = 15455
        Me.TAmt6.Text = "Taxable Amount"
        Me.TAmt6.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.TAmt6.Visible = False
        '
        'TRate6
        '
        Me.TRate6.AutoSize = True
        Me.TRate6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TRate6.Location = New System.Drawing.Point(29, 405)
        Me.TRate6.Name = "TRate6"
        Me.TRate6.Size = New System.Drawing.Size(56, 15)
        Me.TRate6.TabIndex = 15454
        Me.TRate6.Text = "Tax Rate"
        Me.TRate6.Visible = False
        '
        'SGST5
        '
        Me.SGST5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SGST5.Location = New System.Drawing.Point(344, 390)
        Me.SGST5.Name = "SGST5"
        Me.SGST5.Size = New System.Drawing.Size(77, 15)
        Me.SGST5.TabIndex = 15453
        Me.SGST5.Text = "SGST"
        Me.SGST5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.SGST5.Visible = False
        '
        'IGST5
        '
        Me.IGST5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IGST5.Location = New System.Drawing.Point(234, 390)
        Me.IGST5.Name = "IGST5"
        Me.IGST5.Size = New System.Drawing.Size(77, 15)
        Me.IGST5.TabIndex = 15452
        Me.IGST5.Text = "IGST"
        Me.IGST5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.IGST5.Visible = False
        '
        'TAmt5
        '
        Me.TAmt5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TAmt5.Location = New System.Drawing.Point(108, 390)
        Me.TAmt5.Name = "TAmt5"
        Me.TAmt5.Size = New System.Drawing.Size(106, 15)
        Me.TAmt5.TabIndex = 15451
        Me.TAmt5.Text = "Taxable Amount"
        Me.TAmt5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.TAmt5.Visible = False
        '
        'TRate5
        '
        Me.TRate5.AutoSize = True
        Me.TRate5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TRate5.Location = New System.Drawing.Point(29, 390)
        Me.TRate5.Name = "TRate5"
        Me.TRate5.Size = New System.Drawing.Size(56, 15)
        Me.TRate5.TabIndex = 15450
        Me.TRate5.Text = "Tax Rate"
        Me.TRate5.Visible = False
        '
        'SGST4
        '
        Me.SGST4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SGST4.Location = New System.Drawing.Point(344, 375)
        Me.SGST4.Name = "SGST4"
        Me.SGST4.Size = New System.Drawing.Size(77, 15)
        Me.SGST4.TabIndex = 15449
        Me.SGST4.Text = "SGST"
        Me.SGST4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.SGST4.Visible = False
        '
        'IGST4
        '
        Me.IGST4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IGST4.Location = New System.Drawing.Point(234, 375)
        Me.IGST4.Name = "IGST4"
        Me.IGST4.Size = New System.Drawing.Size(77, 15)
        Me.IGST4.TabIndex = 15448
        Me.IGST4.Text = "IGST"
        Me.IGST4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.IGST4.Visible = False
        '
        'TAmt4
        '
        Me.TAmt4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TAmt4.Location = New System.Drawing.Point(108, 375)
        Me.TAmt4.Name = "TAmt4"
        Me.TAmt4.Size = New System.Drawing.Size(106, 15)
        Me.TAmt4.TabIndex = 15447
        Me.TAmt4.Text = "Taxable Amount"
        Me.TAmt4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.TAmt4.Visible = False
        '
        'TRate4
        '
        Me.TRate4.AutoSize = True
        Me.TRate4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TRate4.Location = New System.Drawing.Point(29, 375)
        Me.TRate4.Name = "TRate4"
        Me.TRate4.Size = New System.Drawing.Size(56, 15)
        Me.TRate4.TabIndex = 15446
        Me.TRate4.Text = "Tax Rate"
        Me.TRate4.Visible = False
        '
        'SGST3
        '
        Me.SGST3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SGST3.Location = New System.Drawing.Point(344, 360)
        Me.SGST3.Name = "SGST3"
        Me.SGST3.Size = New System.Drawing.Size(77, 15)
        Me.SGST3.TabIndex = 15445
        Me.SGST3.Text = "SGST"
        Me.SGST3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.SGST3.Visible = False
        '
        'IGST3
        '
        Me.IGST3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IGST3.Location = New System.Drawing.Point(234, 360)
        Me.IGST3.Name = "IGST3"
        Me.IGST3.Size = New System.Drawing.Size(77, 15)
        Me.IGST3.TabIndex = 15444
        Me.IGST3.Text = "IGST"
        Me.IGST3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.IGST3.Visible = False
        '
        'TAmt3
        '
        Me.TAmt3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TAmt3.Location = New System.Drawing.Point(108, 360)
        Me.TAmt3.Name = "TAmt3"
        Me.TAmt3.Size = New System.Drawing.Size(106, 15)
        Me.TAmt3.TabIndex = 15443
        Me.TAmt3.Text = "Taxable Amount"
        Me.TAmt3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.TAmt3.Visible = False
        '
        'TRate3
        '
        Me.TRate3.AutoSize = True
        Me.TRate3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TRate3.Location = New System.Drawing.Point(29, 360)
        Me.TRate3.Name = "TRate3"
        Me.TRate3.Size = New System.Drawing.Size(56, 15)
        Me.TRate3.TabIndex = 15442
        Me.TRate3.Text = "Tax Rate"
        Me.TRate3.Visible = False
        '
        'SGST2
        '
        Me.SGST2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SGST2.Location = New System.Drawing.Point(344, 345)
        Me.SGST2.Name = "SGST2"
        Me.SGST2.Size = New System.Drawing.Size(77, 15)
        Me.SGST2.TabIndex = 15441
        Me.SGST2.Text = "SGST"
        Me.SGST2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.SGST2.Visible = False
        '
        'IGST2
        '
        Me.IGST2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IGST2.Location = New System.Drawing.Point(234, 345)
        Me.IGST2.Name = "IGST2"
        Me.IGST2.Size = New System.Drawing.Size(77, 15)
        Me.IGST2.TabIndex = 15440
        Me.IGST2.Text = "IGST"
        Me.IGST2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.IGST2.Visible = False
        '
        'TAmt2
        '
        Me.TAmt2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TAmt2.Location = New System.Drawing.Point(108, 345)
        Me.TAmt2.Name = "TAmt2"
        Me.TAmt2.Size = New System.Drawing.Size(106, 15)
        Me.TAmt2.TabIndex = 15439
        Me.TAmt2.Text = "Taxable Amount"
        Me.TAmt2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.TAmt2.Visible = False
        '
        'TRate2
        '
        Me.TRate2.AutoSize = True
        Me.TRate2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TRate2.Location = New System.Drawing.Point(29, 345)
        Me.TRate2.Name = "TRate2"
        Me.TRate2.Size = New System.Drawing.Size(56, 15)
        Me.TRate2.TabIndex = 15438
        Me.TRate2.Text = "Tax Rate"
        Me.TRate2.Visible = False
        '
        'SGST1
        '
        Me.SGST1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SGST1.Location = New System.Drawing.Point(344, 330)
        Me.SGST1.Name = "SGST1"
        Me.SGST1.Size = New System.Drawing.Size(77, 15)
        Me.SGST1.TabIndex = 15437
        Me.SGST1.Text = "SGST"
        Me.SGST1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.SGST1.Visible = False
        '
        'IGST1
        '
        Me.IGST1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IGST1.Location = New System.Drawing.Point(234, 330)
        Me.IGST1.Name = "IGST1"
        Me.IGST1.Size = New System.Drawing.Size(77, 15)
        Me.IGST1.TabIndex = 15436
        Me.IGST1.Text = "IGST"
        Me.IGST1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.IGST1.Visible = False
        '
        'TAmt1
        '
        Me.TAmt1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TAmt1.Location = New System.Drawing.Point(108, 330)
        Me.TAmt1.Name = "TAmt1"
        Me.TAmt1.Size = New System.Drawing.Size(106, 15)
        Me.TAmt1.TabIndex = 15435
        Me.TAmt1.Text = "Taxable Amount"
        Me.TAmt1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.TAmt1.Visible = False
        '
        'TRate1
        '
        Me.TRate1.AutoSize = True
        Me.TRate1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TRate1.Location = New System.Drawing.Point(29, 330)
        Me.TRate1.Name = "TRate1"
        Me.TRate1.Size = New System.Drawing.Size(56, 15)
        Me.TRate1.TabIndex = 15434
        Me.TRate1.Text = "Tax Rate"
        Me.TRate1.Visible = False
        '
        'Label6
        '
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(344, 311)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(77, 15)
        Me.Label6.TabIndex = 15433
        Me.Label6.Text = "SGST"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Label6.Visible = False
        '
        'Label5
        '
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(234, 311)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(77, 15)
        Me.Label5.TabIndex = 15432
        Me.Label5.Text = "IGST"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(108, 311)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(106, 15)
        Me.Label1.TabIndex = 15431
        Me.Label1.Text = "Taxable Amount"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(29, 311)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(63, 16)
        Me.Label2.TabIndex = 15430
        Me.Label2.Text = "Tax Rate"
        '
        'KpGroup2
        '
        Me.KpGroup2.Location = New System.Drawing.Point(15, 286)
        Me.KpGroup2.Name = "KpGroup2"
        Me.KpGroup2.Size = New System.Drawing.Size(535, 177)
        Me.KpGroup2.TabIndex = 15429
        Me.KpGroup2.TextControl = "Tax Summary"
        '
        'cmdSave
        '
        Me.cmdSave.Location = New System.Drawing.Point(578, 440)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(93, 23)
        Me.cmdSave.TabIndex = 1
        Me.cmdSave.Text = "Save"
        Me.cmdSave.UseVisualStyleBackColor = True
        '
        'lblCrDr_Amt
        '
        Me.lblCrDr_Amt.BackColor = System.Drawing.SystemColors.Control
        Me.lblCrDr_Amt.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCrDr_Amt.Location = New System.Drawing.Point(490, 270)
        Me.lblCrDr_Amt.Name = "lblCrDr_Amt"
        Me.lblCrDr_Amt.Size = New System.Drawing.Size(127, 21)
        Me.lblCrDr_Amt.TabIndex = 15475
        Me.lblCrDr_Amt.Text = "0.00"
        Me.lblCrDr_Amt.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'frmSelnoviaGSTPaymentAdj
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(784, 491)
        Me.Controls.Add(Me.lblCrDr_Amt)
        Me.Controls.Add(Me.T8)
        Me.Controls.Add(Me.T7)
        Me.Controls.Add(Me.T6)
        Me.Controls.Add(Me.T5)
        Me.Controls.Add(Me.T4)
        Me.Controls.Add(Me.T3)
        Me.Controls.Add(Me.T2)
        Me.Controls.Add(Me.T1)
        Me.Controls.Add(Me.Label15)
        Me.Controls.Add(Me.cmdQuit)
        Me.Controls.Add(Me.SGST8)
        Me.Controls.Add(Me.IGST8)
        Me.Controls.Add(Me.TAmt8)
        Me.Controls.Add(Me.TRate8)
        Me.Controls.Add(Me.SGST7)
        Me.Controls.Add(Me.IGST7)
        Me.Controls.Add(Me.TAmt7)
        Me.Controls.Add(Me.TRate7)
        Me.Controls.Add(Me.SGST6)
        Me.Controls.Add(Me.IGST6)
        Me.Controls.Add(Me.TAmt6)
        Me.Controls.Add(Me.TRate6)
        Me.Controls.Add(Me.SGST5)
        Me.Controls.Add(Me.IGST5)
        Me.Controls.Add(Me.TAmt5)
        Me.Controls.Add(Me.TRate5)
        Me.Controls.Add(Me.SGST4)
        Me.Controls.Add(Me.IGST4)
        Me.Controls.Add(Me.TAmt4)
        Me.Controls.Add(Me.TRate4)
        Me.Controls.Add(Me.SGST3)
        Me.Controls.Add(Me.IGST3)
        Me.Controls.Add(Me.TAmt3)
        Me.Controls.Add(Me.TRate3)
        Me.Controls.Add(Me.SGST2)
        Me.Controls.Add(Me.IGST2)
        Me.Controls.Add(Me.TAmt2)
        Me.Controls.Add(Me.TRate2)
        Me.Controls.Add(Me.SGST1)
        Me.Controls.Add(Me.IGST1)
        Me.Controls.Add(Me.TAmt1)
        Me.Controls.Add(Me.TRate1)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.KpGroup2)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.txtNumber)
        Me.Controls.Add(Me.RefList)
        Me.Controls.Add(Me.txtRefList)
        Me.Controls.Add(Me.KpGridW1)
        Me.Controls.Add(Me.lblAdvance)
        Me.Controls.Add(Me.lblRegion)
        Me.Controls.Add(Me.lblAccount)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.lblTitle)
        Me.Controls.Add(Me.PictureBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.KeyPreview = True
        Me.Name = "frmSelnoviaGSTPaymentAdj"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "frmSelnoviaGSTPaymentAdj"
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
