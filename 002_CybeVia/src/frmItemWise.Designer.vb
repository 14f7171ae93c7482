<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmItemWise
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
        Me.lblIGSTAmt = New System.Windows.Forms.Label()
        Me.lblIGSTPer = New System.Windows.Forms.Label()
        Me.lblTaxambleAmt = New System.Windows.Forms.Label()
        Me.lblGSTRate = New System.Windows.Forms.Label()
        Me.lblHSNCode = New System.Windows.Forms.Label()
        Me.lblSGSTAmt = New System.Windows.Forms.Label()
        Me.lblCGSTAmt = New System.Windows.Forms.Label()
        Me.lblType = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.lblSGSTPer = New System.Windows.Forms.Label()
        Me.lblCGSTPer = New System.Windows.Forms.Label()
        Me.lblClose = New System.Windows.Forms.Label()
        Me.lblTitle = New System.Windows.Forms.PictureBox()
        Me.cmdOk = New System.Windows.Forms.Button()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.lblCessAmt = New System.Windows.Forms.Label()
        Me.lblCess = New System.Windows.Forms.Label()
        Me.lblACessAmt = New System.Windows.Forms.Label()
        Me.lblACess = New System.Windows.Forms.Label()
        Me.txtACessAmt = New CybeVia.KPTextBox()
        Me.txtACessPer = New CybeVia.KPTextBox()
        Me.txtCessAmt = New CybeVia.KPTextBox()
        Me.txtCessPer = New CybeVia.KPTextBox()
        Me.txtIGSTAmt = New CybeVia.KPTextBox()
        Me.txtIGSTPer = New CybeVia.KPTextBox()
        Me.txtSGSTAmt = New CybeVia.KPTextBox()
        Me.txtCGSTAmt = New CybeVia.KPTextBox()
        Me.txtType = New CybeVia.KPListDefault()
        Me.txtFinalAmt = New CybeVia.KPTextBox()
        Me.txtSGSTPer = New CybeVia.KPTextBox()
        Me.txtCGSTPer = New CybeVia.KPTextBox()
        CType(Me.lblTitle, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblIGSTAmt
        '
        Me.lblIGSTAmt.AutoSize = True
        Me.lblIGSTAmt.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblIGSTAmt.Location = New System.Drawing.Point(247, 94)
        Me.lblIGSTAmt.Name = "lblIGSTAmt"
        Me.lblIGSTAmt.Size = New System.Drawing.Size(68, 16)
        Me.lblIGSTAmt.TabIndex = 15203
        Me.lblIGSTAmt.Text = "IGST Amt."
        '
        'lblIGSTPer
        '
        Me.lblIGSTPer.AutoSize = True
        Me.lblIGSTPer.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblIGSTPer.Location = New System.Drawing.Point(16, 94)
        Me.lblIGSTPer.Name = "lblIGSTPer"
        Me.lblIGSTPer.Size = New System.Drawing.Size(54, 16)
        Me.lblIGSTPer.TabIndex = 15202
        Me.lblIGSTPer.Text = "IGST %"
        '
        'lblTaxambleAmt
        '
        Me.lblTaxambleAmt.BackColor = System.Drawing.SystemColors.Control
        Me.lblTaxambleAmt.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTaxambleAmt.ForeColor = System.Drawing.Color.Purple
        Me.lblTaxambleAmt.Location = New System.Drawing.Point(16, 62)
        Me.lblTaxambleAmt.Name = "lblTaxambleAmt"
        Me.lblTaxambleAmt.Size = New System.Drawing.Size(466, 19)
        Me.lblTaxambleAmt.TabIndex = 15201
        Me.lblTaxambleAmt.Text = "Taxable Amount :"
        Me.lblTaxambleAmt.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblGSTRate
        '
        Me.lblGSTRate.BackColor = System.Drawing.SystemColors.Control
        Me.lblGSTRate.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblGSTRate.ForeColor = System.Drawing.Color.Purple
        Me.lblGSTRate.Location = New System.Drawing.Point(15, 46)
        Me.lblGSTRate.Name = "lblGSTRate"
        Me.lblGSTRate.Size = New System.Drawing.Size(467, 16)
        Me.lblGSTRate.TabIndex = 15200
        Me.lblGSTRate.Text = "GST Rate :"
        Me.lblGSTRate.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblHSNCode
        '
        Me.lblHSNCode.BackColor = System.Drawing.SystemColors.Control
        Me.lblHSNCode.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHSNCode.ForeColor = System.Drawing.Color.Purple
        Me.lblHSNCode.Location = New System.Drawing.Point(15, 24)
        Me.lblHSNCode.Name = "lblHSNCode"
        Me.lblHSNCode.Size = New System.Drawing.Size(467, 22)
        Me.lblHSNCode.TabIndex = 15199
        Me.lblHSNCode.Text = "HSN Code :"
        Me.lblHSNCode.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblSGSTAmt
        '
        Me.lblSGSTAmt.AutoSize = True
        Me.lblSGSTAmt.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSGSTAmt.Location = New System.Drawing.Point(247, 152)
        Me.lblSGSTAmt.Name = "lblSGSTAmt"
        Me.lblSGSTAmt.Size = New System.Drawing.Size(74, 16)
        Me.lblSGSTAmt.TabIndex = 15197
        Me.lblSGSTAmt.Text = "SGST Amt."
        '
        'lblCGSTAmt
        '
        Me.lblCGSTAmt.AutoSize = True
        Me.lblCGSTAmt.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCGSTAmt.Location = New System.Drawing.Point(247, 122)
        Me.lblCGSTAmt.Name = "lblCGSTAmt"
        Me.lblCGSTAmt.Size = New System.Drawing.Size(74, 16)
        Me.lblCGSTAmt.TabIndex = 15196
        Me.lblCGSTAmt.Text = "CGST Amt."
        '
        'lblType
        '
        Me.lblType.AutoSize = True
        Me.lblType.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblType.Location = New System.Drawing.Point(16, 233)
        Me.lblType.Name = "lblType"
        Me.lblType.Size = New System.Drawing.Size(40, 16)
        Me.lblType.TabIndex = 15195
        Me.lblType.Text = "Type"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(16, 271)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(66, 16)
        Me.Label2.TabIndex = 15194
        Me.Label2.Text = "Final Amt."
        '
        'lblSGSTPer
        '
        Me.lblSGSTPer.AutoSize = True
        Me.lblSGSTPer.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSGSTPer.Location = New System.Drawing.Point(16, 152)
        Me.lblSGSTPer.Name = "lblSGSTPer"
        Me.lblSGSTPer.Size = New System.Drawing.Size(60, 16)
        Me.lblSGSTPer.TabIndex = 15193
        Me.lblSGSTPer.Text = "SGST %"
        '
        'lblCGSTPer
        '
        Me.lblCGSTPer.AutoSize = True
        Me.lblCGSTPer.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCGSTPer.Location = New System.Drawing.Point(16, 122)
        Me.lblCGSTPer.Name = "lblCGSTPer"
        Me.lblCGSTPer.Size = New System.Drawing.Size(60, 16)
        Me.lblCGSTPer.TabIndex = 15192
        Me.lblCGSTPer.Text = "CGST %"
        '
        'lblClose
        '
        Me.lblClose.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblClose.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblClose.Location = New System.Drawing.Point(475, 0)
        Me.lblClose.Name = "lblClose"
        Me.lblClose.Size = New System.Drawing.Size(18, 18)
        Me.lblClose.TabIndex = 15191
        Me.lblClose.Text = "X"
        Me.lblClose.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblTitle
        '
        Me.lblTitle.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.lblTitle.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblTitle.Location = New System.Drawing.Point(3, 0)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(490, 21)
        Me.lblTitle.TabIndex = 15190
        Me.lblTitle.TabStop = False
        '
        'cmdOk
        '
        Me.cmdOk.Location = New System.Drawing.Point(225, 347)
        Me.cmdOk.Name = "cmdOk"
        Me.cmdOk.Size = New System.Drawing.Size(62, 23)
        Me.cmdOk.TabIndex = 12
        Me.cmdOk.Text = "Ok"
        Me.cmdOk.UseVisualStyleBackColor = True
        '
        'PictureBox1
        '
        Me.PictureBox1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PictureBox1.Location = New System.Drawing.Point(0, 0)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(495, 382)
        Me.PictureBox1.TabIndex = 15198
        Me.PictureBox1.TabStop = False
        '
        'lblCessAmt
        '
        Me.lblCessAmt.AutoSize = True
        Me.lblCessAmt.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCessAmt.Location = New System.Drawing.Point(247, 179)
        Me.lblCessAmt.Name = "lblCessAmt"
        Me.lblCessAmt.Size = New System.Drawing.Size(68, 16)
        Me.lblCessAmt.TabIndex = 15207
        Me.lblCessAmt.Text = "Cess Amt."
        '
        'lblCess
        '
        Me.lblCess.AutoSize = True
        Me.lblCess.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCess.Location = New System.Drawing.Point(16, 179)
        Me.lblCess.Name = "lblCess"
        Me.lblCess.Size = New System.Drawing.Size(54, 16)
        Me.lblCess.TabIndex = 15206
        Me.lblCess.Text = "Cess %"
        '
        'lblACessAmt
        '
        Me.lblACessAmt.AutoSize = True
        Me.lblACessAmt.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblACessAmt.Location = New System.Drawing.Point(247, 205)
        Me.lblACessAmt.Name = "lblACessAmt"
        Me.lblACessAmt.Size = New System.Drawing.Size(77, 16)
        Me.lblACessAmt.TabIndex = 15211
        Me.lblACessAmt.Text = "ACess Amt."
        '
        'lblACess
        '
        Me.lblACess.AutoSize = True
        Me.lblACess.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblACess.Location = New System.Drawing.Point(16, 205)
        Me.lblACess.Name = "lblACess"
        Me.lblACess.Size = New System.Drawing.Size(66, 16)
        Me.lblACess.TabIndex = 15210
        Me.lblACess.Text = "ACess  %"
        '
        'txtACessAmt
        '
        Me.txtACessAmt.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtACessAmt.Location = New System.Drawing.Point(336, 206)
        Me.txtACessAmt.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.txtACessAmt.Name = "txtACessAmt"
        Me.txtACessAmt.Size = New System.Drawing.Size(123, 28)
        Me.txtACessAmt.TabIndex = 9
        Me.txtACessAmt.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtACessAmt.TextControl = "0.00"
        Me.txtACessAmt.TextDecimalLen = 2
        Me.txtACessAmt.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtACessAmt.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtACessAmt.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtACessAmt.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtACessAmt.TextLoadType = CybeVia.TextLoadType.NumbericDeci
        Me.txtACessAmt.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtACessAmt.TextMaxLength = 0
        Me.txtACessAmt.TextPasswordChar = Nothing
        '
        'txtACessPer
        '
        Me.txtACessPer.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtACessPer.Location = New System.Drawing.Point(105, 206)
        Me.txtACessPer.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.txtACessPer.Name = "txtACessPer"
        Me.txtACessPer.Size = New System.Drawing.Size(123, 28)
        Me.txtACessPer.TabIndex = 8
        Me.txtACessPer.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtACessPer.TextControl = "0.00"
        Me.txtACessPer.TextDecimalLen = 2
        Me.txtACessPer.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtACessPer.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtACessPer.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtACessPer.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtACessPer.TextLoadType = CybeVia.TextLoadType.NumbericDeci
        Me.txtACessPer.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtACessPer.TextMaxLength = 0
        Me.txtACessPer.TextPasswordChar = Nothing
        '
        'txtCessAmt
        '
        Me.txtCessAmt.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtCessAmt.Location = New System.Drawing.Point(336, 180)
        Me.txtCessAmt.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.txtCessAmt.Name = "txtCessAmt"
        Me.txtCessAmt.Size = New System.Drawing.Size(123, 28)
        Me.txtCessAmt.TabIndex = 7
        Me.txtCessAmt.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtCessAmt.TextControl = "0.00"
        Me.txtCessAmt.TextDecimalLen = 2
        Me.txtCessAmt.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtCessAmt.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtCessAmt.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtCessAmt.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtCessAmt.TextLoadType = CybeVia.TextLoadType.NumbericDeci
        Me.txtCessAmt.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtCessAmt.TextMaxLength = 0
        Me.txtCessAmt.TextPasswordChar = Nothing
        '
        'txtCessPer
        '
        Me.txtCessPer.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtCessPer.Location = New System.Drawing.Point(105, 180)
        Me.txtCessPer.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.txtCessPer.Name = "txtCessPer"
        Me.txtCessPer.Size = New System.Drawing.Size(123, 28)
        Me.txtCessPer.TabIndex = 6
        Me.txtCessPer.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtCessPer.TextControl = "0.00"
        Me.txtCessPer.TextDecimalLen = 2
        Me.txtCessPer.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtCessPer.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtCessPer.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtCessPer.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtCessPer.TextLoadType = CybeVia.TextLoadType.NumbericDeci
        Me.txtCessPer.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtCessPer.TextMaxLength = 0
        Me.txtCessPer.TextPasswordChar = Nothing
        '
        'txtIGSTAmt
        '
        Me.txtIGSTAmt.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtIGSTAmt.Location = New System.Drawing.Point(336, 95)
        Me.txtIGSTAmt.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.txtIGSTAmt.Name = "txtIGSTAmt"
        Me.txtIGSTAmt.Size = New System.Drawing.Size(123, 28)
        Me.txtIGSTAmt.TabIndex = 1
        Me.txtIGSTAmt.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtIGSTAmt.TextControl = "0.00"
        Me.txtIGSTAmt.TextDecimalLen = 2
        Me.txtIGSTAmt.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtIGSTAmt.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtIGSTAmt.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtIGSTAmt.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtIGSTAmt.TextLoadType = CybeVia.TextLoadType.NumbericDeci
        Me.txtIGSTAmt.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtIGSTAmt.TextMaxLength = 0
        Me.txtIGSTAmt.TextPasswordChar = Nothing
        '
        'txtIGSTPer
        '
        Me.txtIGSTPer.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtIGSTPer.Location = New System.Drawing.Point(105, 95)
        Me.txtIGSTPer.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.txtIGSTPer.Name = "txtIGSTPer"
        Me.txtIGSTPer.Size = New System.Drawing.Size(123, 28)
        Me.txtIGSTPer.TabIndex = 0
        Me.txtIGSTPer.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtIGSTPer.TextControl = "0.00"
        Me.txtIGSTPer.TextDecimalLen = 2
        Me.txtIGSTPer.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtIGSTPer.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtIGSTPer.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtIGSTPer.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtIGSTPer.TextLoadType = CybeVia.TextLoadType.NumbericDeci
        Me.txtIGSTPer.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtIGSTPer.TextMaxLength = 0
        Me.txtIGSTPer.TextPasswordChar = Nothing
        '
        'txtSGSTAmt
        '
        Me.txtSGSTAmt.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtSGSTAmt.Location = New System.Drawing.Point(336, 153)
        Me.txtSGSTAmt.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.txtSGSTAmt.Name = "txtSGSTAmt"
        Me.txtSGSTAmt.Size = New System.Drawing.Size(123, 28)
        Me.txtSGSTAmt.TabIndex = 5
        Me.txtSGSTAmt.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtSGSTAmt.TextControl = "0.00"
        Me.txtSGSTAmt.TextDecimalLen = 2
        Me.txtSGSTAmt.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtSGSTAmt.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtSGSTAmt.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtSGSTAmt.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtSGSTAmt.TextLoadType = CybeVia.TextLoadType.NumbericDeci
        Me.txtSGSTAmt.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtSGSTAmt.TextMaxLength = 0
        Me.txtSGSTAmt.TextPasswordChar = Nothing
        '
        'txtCGSTAmt
        '
        Me.txtCGSTAmt.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtCGSTAmt.Location = New System.Drawing.Point(336, 123)
        Me.txtCGSTAmt.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.txtCGSTAmt.Name = "txtCGSTAmt"
        Me.txtCGSTAmt.Size = New System.Drawing.Size(123, 28)
        Me.txtCGSTAmt.TabIndex = 3
        Me.txtCGSTAmt.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtCGSTAmt.TextControl = "0.00"
        Me.txtCGSTAmt.TextDecimalLen = 2
        Me.txtCGSTAmt.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtCGSTAmt.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtCGSTAmt.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtCGSTAmt.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtCGSTAmt.TextLoadType = CybeVia.TextLoadType.NumbericDeci
        Me.txtCGSTAmt.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtCGSTAmt.TextMaxLength = 0
        Me.txtCGSTAmt.TextPasswordChar = Nothing
        '
        'txtType
        '
        Me.txtType.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtType.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.txtType.Location = New System.Drawing.Point(107, 237)
        Me.txtType.Name = "txtType"
        Me.txtType.Size = New System.Drawing.Size(120, 24)
        Me.txtType.TabIndex = 10
        Me.txtType.TextControl = ""
        Me.txtType.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.txtType.TextListHeight = 114
        Me.txtType.Visible = False
        '
        'txtFinalAmt
        '
        Me.txtFinalAmt.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtFinalAmt.Location = New System.Drawing.Point(105, 272)
        Me.txtFinalAmt.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.txtFinalAmt.Name = "txtFinalAmt"
        Me.txtFinalAmt.Size = New System.Drawing.Size(123, 28)
        Me.txtFinalAmt.TabIndex = 11
        Me.txtFinalAmt.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtFinalAmt.TextControl = "0.00"
        Me.txtFinalAmt.TextDecimalLen = 2
        Me.txtFinalAmt.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtFinalAmt.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtFinalAmt.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtFinalAmt.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtFinalAmt.TextLoadType = CybeVia.TextLoadType.NumbericDeci
        Me.txtFinalAmt.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtFinalAmt.TextMaxLength = 0
        Me.txtFinalAmt.TextPasswordChar = Nothing
        '
        'txtSGSTPer
        '
        Me.txtSGSTPer.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtSGSTPer.Location = New System.Drawing.Point(105, 153)
        Me.txtSGSTPer.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.txtSGSTPer.Name = "txtSGSTPer"
        Me.txtSGSTPer.Size = New System.Drawing.Size(123, 28)
        Me.txtSGSTPer.TabIndex = 4
        Me.txtSGSTPer.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtSGSTPer.TextControl = "0.00"
        Me.txtSGSTPer.TextDecimalLen = 2
        Me.txtSGSTPer.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtSGSTPer.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtSGSTPer.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtSGSTPer.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtSGSTPer.TextLoadType = CybeVia.TextLoadType.NumbericDeci
        Me.txtSGSTPer.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtSGSTPer.TextMaxLength = 0
        Me.txtSGSTPer.TextPasswordChar = Nothing
        '
        'txtCGSTPer
        '
        Me.txtCGSTPer.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtCGSTPer.Location = New System.Drawing.Point(105, 123)
        Me.txtCGSTPer.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.txtCGSTPer.Name = "txtCGSTPer"
        Me.txtCGSTPer.Size = New System.Drawing.Size(123, 28)
        Me.txtCGSTPer.TabIndex = 2
        Me.txtCGSTPer.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtCGSTPer.TextControl = "0.00"
        Me.txtCGSTPer.TextDecimalLen = 2
        Me.txtCGSTPer.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtCGSTPer.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtCGSTPer.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtCGSTPer.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtCGSTPer.TextLoadType = CybeVia.TextLoadType.NumbericDeci
        Me.txtCGSTPer.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtCGSTPer.TextMaxLength = 0
        Me.txtCGSTPer.TextPasswordChar = Nothing
        '
        'frmItemWise
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(495, 382)
        Me.Controls.Add(Me.txtACessAmt)
        Me.Controls.Add(Me.lblACessAmt)
        Me.Controls.Add(Me.txtACessPer)
        Me.Controls.Add(Me.lblACess)
        Me.Controls.Add(Me.txtCessAmt)
        Me.Controls.Add(Me.lblCessAmt)
        Me.Controls.Add(Me.txtCessPer)
        Me.Controls.Add(Me.lblCess)
        Me.Controls.Add(Me.lblTitle)
        Me.Controls.Add(Me.txtIGSTAmt)
        Me.Controls.Add(Me.lblIGSTAmt)
        Me.Controls.Add(Me.txtIGSTPer)
        Me.Controls.Add(Me.lblIGSTPer)
        Me.Controls.Add(Me.lblTaxambleAmt)
        Me.Controls.Add(Me.lblGSTRate)
        Me.Controls.Add(Me.lblHSNCode)
        Me.Controls.Add(Me.txtSGSTAmt)
        Me.Controls.Add(Me.lblSGSTAmt)
        Me.Controls.Add(Me.txtCGSTAmt)
        Me.Controls.Add(Me.lblCGSTAmt)
        Me.Controls.Add(Me.txtType)
        Me.Controls.Add(Me.lblType)
        Me.Controls.Add(Me.txtFinalAmt)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.txtSGSTPer)
        Me.Controls.Add(Me.lblSGSTPer)
        Me.Controls.Add(Me.txtCGSTPer)
        Me.Controls.Add(Me.lblCGSTPer)
        Me.Controls.Add(Me.lblClose)
        Me.Controls.Add(Me.cmdOk)
        Me.Controls.Add(Me.PictureBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.KeyPreview = True
        Me.Name = "frmItemWise"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "frmItemWise"
        CType(Me.lblTitle, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents txtIGSTAmt As CybeVia.KPTextBox
    Friend WithEvents lblIGSTAmt As System.Windows.Forms.Label
    Friend WithEvents txtIGSTPer As CybeVia.KPTextBox
    Friend WithEvents lblIGSTPer As System.Windows.Forms.Label
    Friend WithEvents lblTaxambleAmt As System.Windows.Forms.Label
    Friend WithEvents lblGSTRate As System.Windows.Forms.Label
    Friend WithEvents lblHSNCode As System.Windows.Forms.Label
    Friend WithEvents txtSGSTAmt As CybeVia.KPTextBox
    Friend WithEvents lblSGSTAmt As System.Windows.Forms.Label
    Friend WithEvents txtCGSTAmt As CybeVia.KPTextBox
    Friend WithEvents lblCGSTAmt As System.Windows.Forms.Label
    Friend WithEvents txtType As CybeVia.KPListDefault
    Friend WithEvents lblType As System.Windows.Forms.Label
    Friend WithEvents txtFinalAmt As CybeVia.KPTextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtSGSTPer As CybeVia.KPTextBox
    Friend WithEvents lblSGSTPer As System.Windows.Forms.Label
    Friend WithEvents txtCGSTPer As CybeVia.KPTextBox
    Friend WithEvents lblCGSTPer As System.Windows.Forms.Label
    Friend WithEvents lblClose As System.Windows.Forms.Label
    Friend WithEvents lblTitle As System.Windows.Forms.PictureBox
    Friend WithEvents cmdOk As System.Windows.Forms.Button
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents txtCessAmt As CybeVia.KPTextBox
    Friend WithEvents lblCessAmt As System.Windows.Forms.Label
    Friend WithEvents txtCessPer As CybeVia.KPTextBox
    Friend WithEvents lblCess As System.Windows.Forms.Label
    Friend WithEvents txtACessAmt As CybeVia.KPTextBox
    Friend WithEvents lblACessAmt As System.Windows.Forms.Label
    Friend WithEvents txtACessPer As CybeVia.KPTextBox
    Friend WithEvents lblACess As System.Windows.Forms.Label
End Class
