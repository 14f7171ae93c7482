<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmConfigBudgetTarget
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
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.PictureBottom = New System.Windows.Forms.PictureBox()
        Me.lblp = New System.Windows.Forms.PictureBox()
        Me.lblTitle = New System.Windows.Forms.Label()
        Me.lblClose = New System.Windows.Forms.Label()
        Me.txtAmt = New CybeVia.KPTextBox()
        Me.cmdSave = New System.Windows.Forms.Button()
        Me.lblBudgetTarget = New System.Windows.Forms.Label()
        Me.txtApr = New CybeVia.KPTextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtMay = New CybeVia.KPTextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtJun = New CybeVia.KPTextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtJul = New CybeVia.KPTextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtAug = New CybeVia.KPTextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtSep = New CybeVia.KPTextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txtOct = New CybeVia.KPTextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.txtNov = New CybeVia.KPTextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.txtDec = New CybeVia.KPTextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.txtJan = New CybeVia.KPTextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.txtFeb = New CybeVia.KPTextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.txtMar = New CybeVia.KPTextBox()
        Me.Label12 = New System.Windows.Forms.Label()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBottom, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblp, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'PictureBox1
        '
        Me.PictureBox1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PictureBox1.Location = New System.Drawing.Point(0, 0)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(300, 447)
        Me.PictureBox1.TabIndex = 15406
        Me.PictureBox1.TabStop = False
        '
        'PictureBottom
        '
        Me.PictureBottom.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.PictureBottom.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.PictureBottom.Location = New System.Drawing.Point(0, 426)
        Me.PictureBottom.Name = "PictureBottom"
        Me.PictureBottom.Size = New System.Drawing.Size(300, 21)
        Me.PictureBottom.TabIndex = 15411
        Me.PictureBottom.TabStop = False
        '
        'lblp
        '
        Me.lblp.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.lblp.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblp.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblp.Location = New System.Drawing.Point(0, 0)
        Me.lblp.Name = "lblp"
        Me.lblp.Size = New System.Drawing.Size(300, 21)
        Me.lblp.TabIndex = 15410
        Me.lblp.TabStop = False
        '
        'lblTitle
        '
        Me.lblTitle.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.lblTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitle.ForeColor = System.Drawing.Color.White
        Me.lblTitle.Location = New System.Drawing.Point(2, 2)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(266, 18)
        Me.lblTitle.TabIndex = 15412
        Me.lblTitle.Text = "Set Budget Configuration"
        Me.lblTitle.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblClose
        '
        Me.lblClose.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblClose.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblClose.Location = New System.Drawing.Point(273, 1)
        Me.lblClose.Name = "lblClose"
        Me.lblClose.Size = New System.Drawing.Size(18, 18)
        Me.lblClose.TabIndex = 15413
        Me.lblClose.Text = "X"
        Me.lblClose.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtAmt
        '
        Me.txtAmt.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtAmt.Location = New System.Drawing.Point(110, 30)
        Me.txtAmt.Name = "txtAmt"
        Me.txtAmt.Size = New System.Drawing.Size(134, 22)
        Me.txtAmt.TabIndex = 0
        Me.txtAmt.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtAmt.TextControl = "0.00"
        Me.txtAmt.TextDecimalLen = 2
        Me.txtAmt.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtAmt.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtAmt.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtAmt.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericCurrency
        Me.txtAmt.TextLoadType = CybeVia.TextLoadType.NumbericDeci
        Me.txtAmt.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtAmt.TextMaxLength = 0
        Me.txtAmt.TextPasswordChar = Nothing
        '
        'cmdSave
        '
        Me.cmdSave.Location = New System.Drawing.Point(96, 397)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(93, 23)
        Me.cmdSave.TabIndex = 13
        Me.cmdSave.Text = "OK"
        Me.cmdSave.UseVisualStyleBackColor = True
        '
        'lblBudgetTarget
        '
        Me.lblBudgetTarget.AutoSize = True
        Me.lblBudgetTarget.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBudgetTarget.Location = New System.Drawing.Point(5, 33)
        Me.lblBudgetTarget.Name = "lblBudgetTarget"
        Me.lblBudgetTarget.Size = New System.Drawing.Size(85, 16)
        Me.lblBudgetTarget.TabIndex = 15429
        Me.lblBudgetTarget.Text = "Total Budget"
        '
        'txtApr
        '
        Me.txtApr.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtApr.Location = New System.Drawing.Point(110, 55)
        Me.txtApr.Name = "txtApr"
        Me.txtApr.Size = New System.Drawing.Size(134, 22)
        Me.txtApr.TabIndex = 1
        Me.txtApr.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtApr.TextControl = "0.00"
        Me.txtApr.TextDecimalLen = 2
        Me.txtApr.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtApr.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtApr.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtApr.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericCurrency
        Me.txtApr.TextLoadType = CybeVia.TextLoadType.NumbericDeci
        Me.txtApr.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtApr.TextMaxLength = 0
        Me.txtApr.TextPasswordChar = Nothing
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(5, 58)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(29, 16)
        Me.Label1.TabIndex = 15431
        Me.Label1.Text = "Apr"
        '
        'txtMay
        '
        Me.txtMay.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtMay.Location = New System.Drawing.Point(110, 81)
        Me.txtMay.Name = "txtMay"
        Me.txtMay.Size = New System.Drawing.Size(134, 22)
        Me.txtMay.TabIndex = 2
        Me.txtMay.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtMay.TextControl = "0.00"
        Me.txtMay.TextDecimalLen = 2
        Me.txtMay.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtMay.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtMay.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtMay.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericCurrency
        Me.txtMay.TextLoadType = CybeVia.TextLoadType.NumbericDeci
        Me.txtMay.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtMay.TextMaxLength = 0
        Me.txtMay.TextPasswordChar = Nothing
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(5, 84)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(34, 16)
        Me.Label2.TabIndex = 15433
        Me.Label2.Text = "May"
        '
        'txtJun
        '
        Me.txtJun.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtJun.Location = New System.Drawing.Point(110, 107)
        Me.txtJun.Name = "txtJun"
        Me.txtJun.Size = New System.Drawing.Size(134, 22)
        Me.txtJun.TabIndex = 3
        Me.txtJun.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtJun.TextControl = "0.00"
        Me.txtJun.TextDecimalLen = 2
        Me.txtJun.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtJun.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtJun.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtJun.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericCurrency
        Me.txtJun.TextLoadType = CybeVia.TextLoadType.NumbericDeci
        Me.txtJun.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtJun.TextMaxLength = 0
        Me.txtJun.TextPasswordChar = Nothing
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(5, 110)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(29, 16)
        Me.Label3.TabIndex = 15435
        Me.Label3.Text = "Jun"
        '
        'txtJul
        '
        Me.txtJul.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtJul.Location = New System.Drawing.Point(110, 134)
        Me.txtJul.Name = "txtJul"
        Me.txtJul.Size = New System.Drawing.Size(134, 22)
        Me.txtJul.TabIndex = 4
        Me.txtJul.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtJul.TextControl = "0.00"
        Me.txtJul.TextDecimalLen = 2
        Me.txtJul.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtJul.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtJul.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtJul.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericCurrency
        Me.txtJul.TextLoadType = CybeVia.TextLoadType.NumbericDeci
        Me.txtJul.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtJul.TextMaxLength = 0
        Me.txtJul.TextPasswordChar = Nothing
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(5, 137)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(25, 16)
        Me.Label4.TabIndex = 15437
        Me.Label4.Text = "Jul"
        '
        'txtAug
        '
        Me.txtAug.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtAug.Location = New System.Drawing.Point(110, 161)
        Me.txtAug.Name = "txtAug"
        Me.txtAug.Size = New System.Drawing.Size(134, 22)
        Me.txtAug.TabIndex = 5
        Me.txtAug.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtAug.TextControl = "0.00"
        Me.txtAug.TextDecimalLen = 2
        Me.txtAug.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtAug.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtAug.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtAug.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericCurrency
        Me.txtAug.TextLoadType = CybeVia.TextLoadType.NumbericDeci
        Me.txtAug.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtAug.TextMaxLength = 0
        Me.txtAug.TextPasswordChar = Nothing
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(5, 164)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(32, 16)
        Me.Label5.TabIndex = 15439
        Me.Label5.Text = "Aug"
        '
        'txtSep
        '
        Me.txtSep.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtSep.Location = New System.Drawing.Point(110, 187)
        Me.txtSep.Name = "txtSep"
        Me.txtSep.Size = New System.Drawing.Size(134, 22)
        Me.txtSep.TabIndex = 6
        Me.txtSep.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtSep.TextControl = "0.00"
        Me.txtSep.TextDecimalLen = 2
        Me.txtSep.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtSep.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtSep.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtSep.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericCurrency
        Me.txtSep.TextLoadType = CybeVia.TextLoadType.NumbericDeci
        Me.txtSep.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtSep.TextMaxLength = 0
        Me.txtSep.TextPasswordChar = Nothing
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(5, 190)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(33, 16)
        Me.Label6.TabIndex = 15441
        Me.Label6.Text = "Sep"
        '
        'txtOct
        '
        Me.txtOct.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtOct.Location = New System.Drawing.Point(110, 214)
        Me.txtOct.Name = "txtOct"
        Me.txtOct.Size = New System.Drawing.Size(134, 22)
        Me.txtOct.TabIndex = 7
        Me.txtOct.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtOct.TextControl = "0.00"
        Me.txtOct.TextDecimalLen = 2
        Me.txtOct.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtOct.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtOct.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtOct.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericCurrency
        Me.txtOct.TextLoadType = CybeVia.TextLoadType.NumbericDeci
        Me.txtOct.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtOct.TextMaxLength = 0
        Me.txtOct.TextPasswordChar = Nothing
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(5, 217)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(28, 16)
        Me.Label7.TabIndex = 15443
        Me.Label7.Text = "Oct"
        '
        'txtNov
        '
        Me.txtNov.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtNov.Location = New System.Drawing.Point(110, 241)
        Me.txtNov.Name = "txtNov"
        Me.txtNov.Size = New System.Drawing.Size(134, 22)
        Me.txtNov.TabIndex = 8
        Me.txtNov.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtNov.TextControl = "0.00"
        Me.txtNov.TextDecimalLen = 2
        Me.txtNov.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtNov.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtNov.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtNov.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericCurrency
        Me.txtNov.TextLoadType = CybeVia.TextLoadType.NumbericDeci
        Me.txtNov.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtNov.TextMaxLength = 0
        Me.txtNov.TextPasswordChar = Nothing
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(5, 244)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(33, 16)
        Me.Label8.TabIndex = 15445
        Me.Label8.Text = "Nov"
        '
        'txtDec
        '
        Me.txtDec.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtDec.Location = New System.Drawing.Point(110, 268)
        Me.txtDec.Name = "txtDec"
        Me.txtDec.Size = New System.Drawing.Size(134, 22)
        Me.txtDec.TabIndex = 9
        Me.txtDec.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtDec.TextControl = "0.00"
        Me.txtDec.TextDecimalLen = 2
        Me.txtDec.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtDec.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtDec.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtDec.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericCurrency
        Me.txtDec.TextLoadType = CybeVia.TextLoadType.NumbericDeci
        Me.txtDec.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtDec.TextMaxLength = 0
        Me.txtDec.TextPasswordChar = Nothing
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(5, 271)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(33, 16)
        Me.Label9.TabIndex = 15447
        Me.Label9.Text = "Dec"
        '
        'txtJan
        '
        Me.txtJan.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtJan.Location = New System.Drawing.Point(110, 294)
        Me.txtJan.Name = "txtJan"
        Me.txtJan.Size = New System.Drawing.Size(134, 22)
        Me.txtJan.TabIndex = 10
        Me.txtJan.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtJan.TextControl = "0.00"
        Me.txtJan.TextDecimalLen = 2
        Me.txtJan.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtJan.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtJan.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtJan.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericCurrency
        Me.txtJan.TextLoadType = CybeVia.TextLoadType.NumbericDeci
        Me.txtJan.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtJan.TextMaxLength = 0
        Me.txtJan.TextPasswordChar = Nothing
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(5, 297)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(30, 16)
        Me.Label10.TabIndex = 15449
        Me.Label10.Text = "Jan"
        '
        'txtFeb
        '
        Me.txtFeb.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtFeb.Location = New System.Drawing.Point(110, 321)
        Me.txtFeb.Name = "txtFeb"
        Me.txtFeb.Size = New System.Drawing.Size(134, 22)
        Me.txtFeb.TabIndex = 11
        Me.txtFeb.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtFeb.TextControl = "0.00"
        Me.txtFeb.TextDecimalLen = 2
        Me.txtFeb.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtFeb.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtFeb.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtFeb.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericCurrency
        Me.txtFeb.TextLoadType = CybeVia.TextLoadType.NumbericDeci
        Me.txtFeb.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtFeb.TextMaxLength = 0
        Me.txtFeb.TextPasswordChar = Nothing
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(5, 324)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(32, 16)
        Me.Label11.TabIndex = 15451
        Me.Label11.Text = "Feb"
        '
        'txtMar
        '
        Me.txtMar.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtMar.Location = New System.Drawing.Point(110, 348)
        Me.txtMar.Name = "txtMar"
        Me.txtMar.Size = New System.Drawing.Size(134, 22)
        Me.txtMar.TabIndex = 12
        Me.txtMar.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtMar.TextControl = "0.00"
        Me.txtMar.TextDecimalLen = 2
        Me.txtMar.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtMar.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtMar.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtMar.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericCurrency
        Me.txtMar.TextLoadType = CybeVia.TextLoadType.NumbericDeci
        Me.txtMar.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtMar.TextMaxLength = 0
        Me.txtMar.TextPasswordChar = Nothing
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.Location = New System.Drawing.Point(5, 351)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(31, 16)
        Me.Label12.TabIndex = 15453
        Me.Label12.Text = "Mar"
        '
        'frmConfigBudgetTarget
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(300, 447)
        Me.Controls.Add(Me.txtMar)
        Me.Controls.Add(Me.Label12)
        Me.Controls.Add(Me.txtFeb)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.txtJan)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.txtDec)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.txtNov)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.txtOct)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.txtSep)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.txtAug)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.txtJul)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.txtJun)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.txtMay)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.txtApr)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.txtAmt)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.lblBudgetTarget)
        Me.Controls.Add(Me.lblClose)
        Me.Controls.Add(Me.lblTitle)
        Me.Controls.Add(Me.PictureBottom)
        Me.Controls.Add(Me.lblp)
        Me.Controls.Add(Me.PictureBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.KeyPreview = True
        Me.Name = "frmConfigBudgetTarget"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "frmConfigBudgetTarget"
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBottom, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblp, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBottom As System.Windows.Forms.PictureBox
    Friend WithEvents lblp As System.Windows.Forms.PictureBox
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents lblClose As System.Windows.Forms.Label
    Friend WithEvents txtAmt As CybeVia.KPTextBox
    Friend WithEvents cmdSave As System.Windows.Forms.Button
    Friend WithEvents lblBudgetTarget As System.Windows.Forms.Label
    Friend WithEvents txtApr As CybeVia.KPTextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtMay As CybeVia.KPTextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtJun As CybeVia.KPTextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtJul As CybeVia.KPTextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtAug As CybeVia.KPTextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtSep As CybeVia.KPTextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtOct As CybeVia.KPTextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtNov As CybeVia.KPTextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents txtDec As CybeVia.KPTextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents txtJan As CybeVia.KPTextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents txtFeb As CybeVia.KPTextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents txtMar As CybeVia.KPTextBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
End Class
