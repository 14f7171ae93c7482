<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmBilledQty
    Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.lblBottom = New System.Windows.Forms.Label
        Me.PictureBottom = New System.Windows.Forms.PictureBox
        Me.lblTitle = New System.Windows.Forms.Label
        Me.lblClose = New System.Windows.Forms.Label
        Me.TopGrpBox = New System.Windows.Forms.PictureBox
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.AltLabel1 = New System.Windows.Forms.Label
        Me.SubLabel2 = New System.Windows.Forms.Label
        Me.CmdSave = New System.Windows.Forms.Button
        Me.CmdQuit = New System.Windows.Forms.Button
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label
        Me.lblFreeMU = New System.Windows.Forms.Label
        Me.Label15 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.txtSubPrice = New CybeVia.KPTextBox
        Me.txtAltPrice = New CybeVia.KPTextBox
        Me.txtSubConvFact = New CybeVia.KPTextBox
        Me.txtAltConFact = New CybeVia.KPTextBox
        Me.txtFreeMainQty = New CybeVia.KPTextBox
        Me.txtMainQty = New CybeVia.KPTextBox
        Me.txtFreeSubQty = New CybeVia.KPTextBox
        Me.txtFreeAltQty = New CybeVia.KPTextBox
        Me.txtSubQty = New CybeVia.KPTextBox
        Me.txtAltQty = New CybeVia.KPTextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        CType(Me.PictureBottom, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TopGrpBox, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblBottom
        '
        Me.lblBottom.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.lblBottom.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBottom.ForeColor = System.Drawing.Color.White
        Me.lblBottom.Location = New System.Drawing.Point(15, 299)
        Me.lblBottom.Name = "lblBottom"
        Me.lblBottom.Size = New System.Drawing.Size(400, 17)
        Me.lblBottom.TabIndex = 15379
        Me.lblBottom.Text = "Esc==> Quit     F2==> Save"
        Me.lblBottom.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'PictureBottom
        '
        Me.PictureBottom.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.PictureBottom.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.PictureBottom.Location = New System.Drawing.Point(0, 295)
        Me.PictureBottom.Name = "PictureBottom"
        Me.PictureBottom.Size = New System.Drawing.Size(415, 21)
        Me.PictureBottom.TabIndex = 15378
        Me.PictureBottom.TabStop = False
        '
        'lblTitle
        '
        Me.lblTitle.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.lblTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitle.ForeColor = System.Drawing.Color.White
        Me.lblTitle.Location = New System.Drawing.Point(-3, 3)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(392, 18)
        Me.lblTitle.TabIndex = 15377
        Me.lblTitle.Text = "Billed Qty. As Per Other Units "
        Me.lblTitle.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblClose
        '
        Me.lblClose.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblClose.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblClose.Location = New System.Drawing.Point(395, 2)
        Me.lblClose.Name = "lblClose"
        Me.lblClose.Size = New System.Drawing.Size(18, 18)
        Me.lblClose.TabIndex = 15376
        Me.lblClose.Text = "X"
        Me.lblClose.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TopGrpBox
        '
        Me.TopGrpBox.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.TopGrpBox.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TopGrpBox.Dock = System.Windows.Forms.DockStyle.Top
        Me.TopGrpBox.Location = New System.Drawing.Point(0, 0)
        Me.TopGrpBox.Name = "TopGrpBox"
        Me.TopGrpBox.Size = New System.Drawing.Size(415, 21)
        Me.TopGrpBox.TabIndex = 15375
        Me.TopGrpBox.TabStop = False
        '
        'PictureBox1
        '
        Me.PictureBox1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PictureBox1.Location = New System.Drawing.Point(0, 0)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(415, 316)
        Me.PictureBox1.TabIndex = 15374
        Me.PictureBox1.TabStop = False
        '
        'AltLabel1
        '
        Me.AltLabel1.AutoSize = True
        Me.AltLabel1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.AltLabel1.Location = New System.Drawing.Point(12, 126)
        Me.AltLabel1.Name = "AltLabel1"
        Me.AltLabel1.Size = New System.Drawing.Size(49, 16)
        Me.AltLabel1.TabIndex = 15380
        Me.AltLabel1.Text = "Alt Unit"
        '
        'SubLabel2
        '
        Me.SubLabel2.AutoSize = True
        Me.SubLabel2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SubLabel2.Location = New System.Drawing.Point(12, 201)
        Me.SubLabel2.Name = "SubLabel2"
        Me.SubLabel2.Size = New System.Drawing.Size(58, 16)
        Me.SubLabel2.TabIndex = 15381
        Me.SubLabel2.Text = "Sub Unit"
        '
        'CmdSave
        '
        Me.CmdSave.Location = New System.Drawing.Point(132, 266)
        Me.CmdSave.Name = "CmdSave"
        Me.CmdSave.Size = New System.Drawing.Size(53, 23)
        Me.CmdSave.TabIndex = 6
        Me.CmdSave.Text = "Save"
        Me.CmdSave.UseVisualStyleBackColor = True
        '
        'CmdQuit
        '
        Me.CmdQuit.Location = New System.Drawing.Point(211, 266)
        Me.CmdQuit.Name = "CmdQuit"
        Me.CmdQuit.Size = New System.Drawing.Size(53, 23)
        Me.CmdQuit.TabIndex = 7
        Me.CmdQuit.Text = "Quit"
        Me.CmdQuit.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label2.Location = New System.Drawing.Point(78, 149)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(101, 15)
        Me.Label2.TabIndex = 15394
        Me.Label2.Text = "(Qty in Main Unit)"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label6.Location = New System.Drawing.Point(78, 226)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(95, 15)
        Me.Label6.TabIndex = 15396
        Me.Label6.Text = "(Qty in Sub Unit)"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label10.Location = New System.Drawing.Point(218, 225)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(123, 15)
        Me.Label10.TabIndex = 15403
        Me.Label10.Text = "(Free Qty in Sub Unit)"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label11.Location = New System.Drawing.Point(218, 148)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(129, 15)
        Me.Label11.TabIndex = 15402
        Me.Label11.Text = "(Free Qty in Main Unit)"
        '
        'lblFreeMU
        '
        Me.lblFreeMU.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFreeMU.Location = New System.Drawing.Point(223, 41)
        Me.lblFreeMU.Name = "lblFreeMU"
        Me.lblFreeMU.Size = New System.Drawing.Size(102, 16)
        Me.lblFreeMU.TabIndex = 15409
        Me.lblFreeMU.Text = "Free Qty."
        Me.lblFreeMU.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label15
        '
        Me.Label15.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.Location = New System.Drawing.Point(83, 41)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(102, 16)
        Me.Label15.TabIndex = 15408
        Me.Label15.Text = "Qty."
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(12, 72)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(63, 16)
        Me.Label1.TabIndex = 15410
        Me.Label1.Text = "Main Unit"
        '
        'txtSubPrice
        '
        Me.txtSubPrice.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtSubPrice.Location = New System.Drawing.Point(382, 111)
        Me.txtSubPrice.Name = "txtSubPrice"
        Me.txtSubPrice.Size = New System.Drawing.Size(31, 31)
        Me.txtSubPrice.TabIndex = 15414
        Me.txtSubPrice.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtSubPrice.TextControl = "0.0"
        Me.txtSubPrice.TextDecimalLen = 2
        Me.txtSubPrice.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtSubPrice.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtSubPrice.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtSubPrice.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtSubPrice.TextLoadType = CybeVia.TextLoadType.NumbericDeci
        Me.txtSubPrice.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtSubPrice.TextMaxLength = 0
        Me.txtSubPrice.TextPasswordChar = Nothing
        Me.txtSubPrice.Visible = False
        '
        'txtAltPrice
        '
        Me.txtAltPrice.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtAltPrice.Location = New System.Drawing.Point(376, 83)
        Me.txtAltPrice.Name = "txtAltPrice"
        Me.txtAltPrice.Size = New System.Drawing.Size(37, 23)
        Me.txtAltPrice.TabIndex = 15412
        Me.txtAltPrice.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtAltPrice.TextControl = "0.0"
        Me.txtAltPrice.TextDecimalLen = 2
        Me.txtAltPrice.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtAltPrice.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtAltPrice.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtAltPrice.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtAltPrice.TextLoadType = CybeVia.TextLoadType.NumbericDeci
        Me.txtAltPrice.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtAltPrice.TextMaxLength = 0
        Me.txtAltPrice.TextPasswordChar = Nothing
        Me.txtAltPrice.Visible = False
        '
        'txtSubConvFact
        '
        Me.txtSubConvFact.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtSubConvFact.Location = New System.Drawing.Point(382, 63)
        Me.txtSubConvFact.Name = "txtSubConvFact"
        Me.txtSubConvFact.Size = New System.Drawing.Size(31, 14)
        Me.txtSubConvFact.TabIndex = 15413
        Me.txtSubConvFact.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtSubConvFact.TextControl = "0.0"
        Me.txtSubConvFact.TextDecimalLen = 2
        Me.txtSubConvFact.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtSubConvFact.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtSubConvFact.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtSubConvFact.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtSubConvFact.TextLoadType = CybeVia.TextLoadType.NumbericDeci
        Me.txtSubConvFact.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtSubConvFact.TextMaxLength = 0
        Me.txtSubConvFact.TextPasswordChar = Nothing
        Me.txtSubConvFact.Visible = False
        '
        'txtAltConFact
        '
        Me.txtAltConFact.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtAltConFact.Location = New System.Drawing.Point(382, 41)
        Me.txtAltConFact.Name = "txtAltConFact"
        Me.txtAltConFact.Size = New System.Drawing.Size(31, 16)
        Me.txtAltConFact.TabIndex = 15411
        Me.txtAltConFact.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtAltConFact.TextControl = "0.0"
        Me.txtAltConFact.TextDecimalLen = 2
        Me.txtAltConFact.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtAltConFact.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtAltConFact.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtAltConFact.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtAltConFact.TextLoadType = CybeVia.TextLoadType.NumbericDeci
        Me.txtAltConFact.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtAltConFact.TextMaxLength = 0
        Me.txtAltConFact.TextPasswordChar = Nothing
        Me.txtAltConFact.Visible = False
        '
        'txtFreeMainQty
        '
        Me.txtFreeMainQty.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtFreeMainQty.Location = New System.Drawing.Point(226, 66)
        Me.txtFreeMainQty.Name = "txtFreeMainQty"
        Me.txtFreeMainQty.Size = New System.Drawing.Size(102, 22)
        Me.txtFreeMainQty.TabIndex = 1
        Me.txtFreeMainQty.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtFreeMainQty.TextControl = "0.0"
        Me.txtFreeMainQty.TextDecimalLen = 2
        Me.txtFreeMainQty.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtFreeMainQty.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtFreeMainQty.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtFreeMainQty.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtFreeMainQty.TextLoadType = CybeVia.TextLoadType.NumbericDeci
        Me.txtFreeMainQty.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtFreeMainQty.TextMaxLength = 0
        Me.txtFreeMainQty.TextPasswordChar = Nothing
        '
        'txtMainQty
        '
        Me.txtMainQty.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtMainQty.Location = New System.Drawing.Point(86, 66)
        Me.txtMainQty.Name = "txtMainQty"
        Me.txtMainQty.Size = New System.Drawing.Size(102, 22)
        Me.txtMainQty.TabIndex = 0
        Me.txtMainQty.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtMainQty.TextControl = "0.0"
        Me.txtMainQty.TextDecimalLen = 2
        Me.txtMainQty.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtMainQty.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtMainQty.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtMainQty.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtMainQty.TextLoadType = CybeVia.TextLoadType.NumbericDeci
        Me.txtMainQty.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtMainQty.TextMaxLength = 0
        Me.txtMainQty.TextPasswordChar = Nothing
        '
        'txtFreeSubQty
        '
        Me.txtFreeSubQty.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtFreeSubQty.Location = New System.Drawing.Point(226, 201)
        Me.txtFreeSubQty.Name = "txtFreeSubQty"
        Me.txtFreeSubQty.Size = New System.Drawing.Size(102, 22)
        Me.txtFreeSubQty.TabIndex = 5
        Me.txtFreeSubQty.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtFreeSubQty.TextControl = "0.0"
        Me.txtFreeSubQty.TextDecimalLen = 2
        Me.txtFreeSubQty.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtFreeSubQty.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtFreeSubQty.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtFreeSubQty.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtFreeSubQty.TextLoadType = CybeVia.TextLoadType.NumbericDeci
        Me.txtFreeSubQty.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtFreeSubQty.TextMaxLength = 0
        Me.txtFreeSubQty.TextPasswordChar = Nothing
        '
        'txtFreeAltQty
        '
        Me.txtFreeAltQty.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtFreeAltQty.Location = New System.Drawing.Point(226, 124)
        Me.txtFreeAltQty.Name = "txtFreeAltQty"
        Me.txtFreeAltQty.Size = New System.Drawing.Size(102, 22)
        Me.txtFreeAltQty.TabIndex = 3
        Me.txtFreeAltQty.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtFreeAltQty.TextControl = "0.0"
        Me.txtFreeAltQty.TextDecimalLen = 2
        Me.txtFreeAltQty.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtFreeAltQty.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtFreeAltQty.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtFreeAltQty.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtFreeAltQty.TextLoadType = CybeVia.TextLoadType.NumbericDeci
        Me.txtFreeAltQty.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtFreeAltQty.TextMaxLength = 0
        Me.txtFreeAltQty.TextPasswordChar = Nothing
        '
        'txtSubQty
        '
        Me.txtSubQty.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtSubQty.Location = New System.Drawing.Point(86, 201)
        Me.txtSubQty.Name = "txtSubQty"
        Me.txtSubQty.Size = New System.Drawing.Size(102, 22)
        Me.txtSubQty.TabIndex = 4
        Me.txtSubQty.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtSubQty.TextControl = "0.0"
        Me.txtSubQty.TextDecimalLen = 2
        Me.txtSubQty.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtSubQty.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtSubQty.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtSubQty.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtSubQty.TextLoadType = CybeVia.TextLoadType.NumbericDeci
        Me.txtSubQty.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtSubQty.TextMaxLength = 0
        Me.txtSubQty.TextPasswordChar = Nothing
        '
        'txtAltQty
        '
        Me.txtAltQty.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtAltQty.Location = New System.Drawing.Point(86, 124)
        Me.txtAltQty.Name = "txtAltQty"
        Me.txtAltQty.Size = New System.Drawing.Size(102, 22)
        Me.txtAltQty.TabIndex = 2
        Me.txtAltQty.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtAltQty.TextControl = "0.0"
        Me.txtAltQty.TextDecimalLen = 2
        Me.txtAltQty.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtAltQty.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtAltQty.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtAltQty.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtAltQty.TextLoadType = CybeVia.TextLoadType.NumbericDeci
        Me.txtAltQty.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtAltQty.TextMaxLength = 0
        Me.txtAltQty.TextPasswordChar = Nothing
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label3.Location = New System.Drawing.Point(223, 91)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(129, 15)
        Me.Label3.TabIndex = 15416
        Me.Label3.Text = "(Free Qty in Main Unit)"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label4.Location = New System.Drawing.Point(83, 92)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(101, 15)
        Me.Label4.TabIndex = 15415
        Me.Label4.Text = "(Qty in Main Unit)"
        '
        'frmBilledQty
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(415, 316)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.txtSubPrice)
        Me.Controls.Add(Me.txtAltPrice)
        Me.Controls.Add(Me.txtSubConvFact)
        Me.Controls.Add(Me.txtAltConFact)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.txtFreeMainQty)
        Me.Controls.Add(Me.lblFreeMU)
        Me.Controls.Add(Me.txtMainQty)
        Me.Controls.Add(Me.Label15)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.txtFreeSubQty)
        Me.Controls.Add(Me.txtFreeAltQty)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.CmdQuit)
        Me.Controls.Add(Me.CmdSave)
        Me.Controls.Add(Me.txtSubQty)
        Me.Controls.Add(Me.txtAltQty)
        Me.Controls.Add(Me.SubLabel2)
        Me.Controls.Add(Me.AltLabel1)
        Me.Controls.Add(Me.lblBottom)
        Me.Controls.Add(Me.PictureBottom)
        Me.Controls.Add(Me.lblTitle)
        Me.Controls.Add(Me.lblClose)
        Me.Controls.Add(Me.TopGrpBox)
        Me.Controls.Add(Me.PictureBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.KeyPreview = True
        Me.Name = "frmBilledQty"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "frmQtyOtherUnit"
        CType(Me.PictureBottom, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TopGrpBox, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblBottom As System.Windows.Forms.Label
    Friend WithEvents PictureBottom As System.Windows.Forms.PictureBox
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents lblClose As System.Windows.Forms.Label
    Friend WithEvents TopGrpBox As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents AltLabel1 As System.Windows.Forms.Label
    Friend WithEvents SubLabel2 As System.Windows.Forms.Label
    Friend WithEvents txtAltQty As CybeVia.KPTextBox
    Friend WithEvents txtSubQty As CybeVia.KPTextBox
    Friend WithEvents CmdSave As System.Windows.Forms.Button
    Friend WithEvents CmdQuit As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents txtFreeSubQty As CybeVia.KPTextBox
    Friend WithEvents txtFreeAltQty As CybeVia.KPTextBox
    Friend WithEvents txtFreeMainQty As CybeVia.KPTextBox
    Friend WithEvents lblFreeMU As System.Windows.Forms.Label
    Friend WithEvents txtMainQty As CybeVia.KPTextBox
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtSubPrice As CybeVia.KPTextBox
    Friend WithEvents txtAltPrice As CybeVia.KPTextBox
    Friend WithEvents txtSubConvFact As CybeVia.KPTextBox
    Friend WithEvents txtAltConFact As CybeVia.KPTextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
#End Region
End Class
