<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmQtyOtherUnit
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
        Me.lblBottom = New System.Windows.Forms.Label()
        Me.PictureBottom = New System.Windows.Forms.PictureBox()
        Me.lblTitle = New System.Windows.Forms.Label()
        Me.lblClose = New System.Windows.Forms.Label()
        Me.TopGrpBox = New System.Windows.Forms.PictureBox()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.AltLabel1 = New System.Windows.Forms.Label()
        Me.SubLabel2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.CmdSave = New System.Windows.Forms.Button()
        Me.CmdQuit = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.txtFreeSubQty = New CybeVia.KPTextBox()
        Me.txtFreeAltQty = New CybeVia.KPTextBox()
        Me.txtSubPrice = New CybeVia.KPTextBox()
        Me.txtAltPrice = New CybeVia.KPTextBox()
        Me.txtSubQty = New CybeVia.KPTextBox()
        Me.txtAltQty = New CybeVia.KPTextBox()
        Me.txtSubConvFact = New CybeVia.KPTextBox()
        Me.txtAltConFact = New CybeVia.KPTextBox()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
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
        Me.lblBottom.Location = New System.Drawing.Point(12, 248)
        Me.lblBottom.Name = "lblBottom"
        Me.lblBottom.Size = New System.Drawing.Size(695, 17)
        Me.lblBottom.TabIndex = 15379
        Me.lblBottom.Text = "Esc==> Quit     F2==> Save"
        Me.lblBottom.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'PictureBottom
        '
        Me.PictureBottom.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.PictureBottom.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.PictureBottom.Location = New System.Drawing.Point(0, 245)
        Me.PictureBottom.Name = "PictureBottom"
        Me.PictureBottom.Size = New System.Drawing.Size(719, 21)
        Me.PictureBottom.TabIndex = 15378
        Me.PictureBottom.TabStop = False
        '
        'lblTitle
        '
        Me.lblTitle.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.lblTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitle.ForeColor = System.Drawing.Color.White
        Me.lblTitle.Location = New System.Drawing.Point(15, 3)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(674, 17)
        Me.lblTitle.TabIndex = 15377
        Me.lblTitle.Text = "Qty. As Per Other Units "
        Me.lblTitle.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblClose
        '
        Me.lblClose.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblClose.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblClose.Location = New System.Drawing.Point(701, 2)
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
        Me.TopGrpBox.Size = New System.Drawing.Size(719, 21)
        Me.TopGrpBox.TabIndex = 15375
        Me.TopGrpBox.TabStop = False
        '
        'PictureBox1
        '
        Me.PictureBox1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PictureBox1.Location = New System.Drawing.Point(0, 0)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(719, 266)
        Me.PictureBox1.TabIndex = 15374
        Me.PictureBox1.TabStop = False
        '
        'AltLabel1
        '
        Me.AltLabel1.AutoSize = True
        Me.AltLabel1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.AltLabel1.Location = New System.Drawing.Point(12, 75)
        Me.AltLabel1.Name = "AltLabel1"
        Me.AltLabel1.Size = New System.Drawing.Size(49, 16)
        Me.AltLabel1.TabIndex = 15380
        Me.AltLabel1.Text = "Alt Unit"
        '
        'SubLabel2
        '
        Me.SubLabel2.AutoSize = True
        Me.SubLabel2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SubLabel2.Location = New System.Drawing.Point(12, 150)
        Me.SubLabel2.Name = "SubLabel2"
        Me.SubLabel2.Size = New System.Drawing.Size(58, 16)
        Me.SubLabel2.TabIndex = 15381
        Me.SubLabel2.Text = "Sub Unit"
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(568, 45)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(102, 16)
        Me.Label3.TabIndex = 15382
        Me.Label3.Text = "Price"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label4
        '
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(281, 45)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(102, 16)
        Me.Label4.TabIndex = 15383
        Me.Label4.Text = "Qty."
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label5
        '
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(117, 45)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(102, 16)
        Me.Label5.TabIndex = 15384
        Me.Label5.Text = "Conv. Factor"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'CmdSave
        '
        Me.CmdSave.Location = New System.Drawing.Point(289, 216)
        Me.CmdSave.Name = "CmdSave"
        Me.CmdSave.Size = New System.Drawing.Size(53, 23)
        Me.CmdSave.TabIndex = 8
        Me.CmdSave.Text = "Save"
        Me.CmdSave.UseVisualStyleBackColor = True
        '
        'CmdQuit
        '
        Me.CmdQuit.Location = New System.Drawing.Point(368, 216)
        Me.CmdQuit.Name = "CmdQuit"
        Me.CmdQuit.Size = New System.Drawing.Size(53, 23)
        Me.CmdQuit.TabIndex = 9
        Me.CmdQuit.Text = "Quit"
        Me.CmdQuit.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label1.Location = New System.Drawing.Point(85, 97)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(163, 15)
        Me.Label1.TabIndex = 15393
        Me.Label1.Text = "(No of Alt Unit Per Main Unit)"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label2.Location = New System.Drawing.Point(276, 95)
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
        Me.Label6.Location = New System.Drawing.Point(276, 172)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(95, 15)
        Me.Label6.TabIndex = 15396
        Me.Label6.Text = "(Qty in Sub Unit)"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label7.Location = New System.Drawing.Point(85, 172)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(157, 15)
        Me.Label7.TabIndex = 15395
        Me.Label7.Text = "(No of Alt Unit Per Sub Unit)"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label8.Location = New System.Drawing.Point(568, 171)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(93, 15)
        Me.Label8.TabIndex = 15398
        Me.Label8.Text = "(Price Sub Unit)"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label9.Location = New System.Drawing.Point(568, 94)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(121, 15)
        Me.Label9.TabIndex = 15397
        Me.Label9.Text = "(Price Per Main Unit)"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label10.Location = New System.Drawing.Point(416, 171)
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
        Me.Label11.Location = New System.Drawing.Point(416, 94)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(129, 15)
        Me.Label11.TabIndex = 15402
        Me.Label11.Text = "(Free Qty in Main Unit)"
        '
        'Label12
        '
        Me.Label12.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.Location = New System.Drawing.Point(421, 45)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(102, 16)
        Me.Label12.TabIndex = 15401
        Me.Label12.Text = "Free Qty."
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtFreeSubQty
        '
        Me.txtFreeSubQty.Location = New System.Drawing.Point(424, 147)
        Me.txtFreeSubQty.Name = "txtFreeSubQty"
        Me.txtFreeSubQty.Size = New System.Drawing.Size(102, 22)
        Me.txtFreeSubQty.TabIndex = 6
        Me.txtFreeSubQty.TextControl = "0.0"
        Me.txtFreeSubQty.TextDecimalLen = 2
        Me.txtFreeSubQty.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtFreeSubQty.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtFreeSubQty.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtFreeSubQty.TextLoadType = CybeVia.TextLoadType.NumbericDeci
        Me.txtFreeSubQty.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtFreeSubQty.TextMaxLength = 0
        Me.txtFreeSubQty.TextPasswordChar = Nothing
        '
        'txtFreeAltQty
        '
        Me.txtFreeAltQty.Location = New System.Drawing.Point(424, 70)
        Me.txtFreeAltQty.Name = "txtFreeAltQty"
        Me.txtFreeAltQty.Size = New System.Drawing.Size(102, 22)
        Me.txtFreeAltQty.TabIndex = 2
        Me.txtFreeAltQty.TextControl = "0.0"
        Me.txtFreeAltQty.TextDecimalLen = 2
        Me.txtFreeAltQty.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtFreeAltQty.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtFreeAltQty.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtFreeAltQty.TextLoadType = CybeVia.TextLoadType.NumbericDeci
        Me.txtFreeAltQty.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtFreeAltQty.TextMaxLength = 0
        Me.txtFreeAltQty.TextPasswordChar = Nothing
        '
        'txtSubPrice
        '
        Me.txtSubPrice.Location = New System.Drawing.Point(571, 148)
        Me.txtSubPrice.Name = "txtSubPrice"
        Me.txtSubPrice.Size = New System.Drawing.Size(102, 22)
        Me.txtSubPrice.TabIndex = 7
        Me.txtSubPrice.TextControl = "0.0"
        Me.txtSubPrice.TextDecimalLen = 2
        Me.txtSubPrice.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtSubPrice.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtSubPrice.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtSubPrice.TextLoadType = CybeVia.TextLoadType.NumbericDeci
        Me.txtSubPrice.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtSubPrice.TextMaxLength = 0
        Me.txtSubPrice.TextPasswordChar = Nothing
        '
        'txtAltPrice
        '
        Me.txtAltPrice.Location = New System.Drawing.Point(571, 70)
        Me.txtAltPrice.Name = "txtAltPrice"
        Me.txtAltPrice.Size = New System.Drawing.Size(102, 22)
        Me.txtAltPrice.TabIndex = 3
        Me.txtAltPrice.TextControl = "0.0"
        Me.txtAltPrice.TextDecimalLen = 2
        Me.txtAltPrice.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtAltPrice.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtAltPrice.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtAltPrice.TextLoadType = CybeVia.TextLoadType.NumbericDeci
        Me.txtAltPrice.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtAltPrice.TextMaxLength = 0
        Me.txtAltPrice.TextPasswordChar = Nothing
        '
        'txtSubQty
        '
        Me.txtSubQty.Location = New System.Drawing.Point(284, 147)
        Me.txtSubQty.Name = "txtSubQty"
        Me.txtSubQty.Size = New System.Drawing.Size(102, 22)
        Me.txtSubQty.TabIndex = 5
        Me.txtSubQty.TextControl = "0.0"
        Me.txtSubQty.TextDecimalLen = 2
        Me.txtSubQty.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtSubQty.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtSubQty.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtSubQty.TextLoadType = CybeVia.TextLoadType.NumbericDeci
        Me.txtSubQty.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtSubQty.TextMaxLength = 0
        Me.txtSubQty.TextPasswordChar = Nothing
        '
        'txtAltQty
        '
        Me.txtAltQty.Location = New System.Drawing.Point(284, 70)
        Me.txtAltQty.Name = "txtAltQty"
        Me.txtAltQty.Size = New System.Drawing.Size(102, 22)
        Me.txtAltQty.TabIndex = 1
        Me.txtAltQty.TextControl = "0.0"
        Me.txtAltQty.TextDecimalLen = 2
        Me.txtAltQty.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtAltQty.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtAltQty.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtAltQty.TextLoadType = CybeVia.TextLoadType.NumbericDeci
        Me.txtAltQty.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtAltQty.TextMaxLength = 0
        Me.txtAltQty.TextPasswordChar = Nothing
        '
        'txtSubConvFact
        '
        Me.txtSubConvFact.Location = New System.Drawing.Point(120, 147)
        Me.txtSubConvFact.Name = "txtSubConvFact"
        Me.txtSubConvFact.Size = New System.Drawing.Size(102, 22)
        Me.txtSubConvFact.TabIndex = 4
        Me.txtSubConvFact.TextControl = "0.0"
        Me.txtSubConvFact.TextDecimalLen = 2
        Me.txtSubConvFact.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtSubConvFact.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtSubConvFact.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtSubConvFact.TextLoadType = CybeVia.TextLoadType.NumbericDeci
        Me.txtSubConvFact.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtSubConvFact.TextMaxLength = 0
        Me.txtSubConvFact.TextPasswordChar = Nothing
        '
        'txtAltConFact
        '
        Me.txtAltConFact.Location = New System.Drawing.Point(120, 70)
        Me.txtAltConFact.Name = "txtAltConFact"
        Me.txtAltConFact.Size = New System.Drawing.Size(102, 22)
        Me.txtAltConFact.TabIndex = 0
        Me.txtAltConFact.TextControl = "0.0"
        Me.txtAltConFact.TextDecimalLen = 2
        Me.txtAltConFact.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtAltConFact.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtAltConFact.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtAltConFact.TextLoadType = CybeVia.TextLoadType.NumbericDeci
        Me.txtAltConFact.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtAltConFact.TextMaxLength = 0
        Me.txtAltConFact.TextPasswordChar = Nothing
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label30.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label30.Location = New System.Drawing.Point(281, 119)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(198, 15)
        Me.Label30.TabIndex = 15404
        Me.Label30.Text = "(Alt. Qty. is Picked from Item Sizing)"
        Me.Label30.Visible = False
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label14.Location = New System.Drawing.Point(281, 198)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(207, 15)
        Me.Label14.TabIndex = 15405
        Me.Label14.Text = "(Sub. Qty. is Picked from Item Sizing)"
        Me.Label14.Visible = False
        '
        'frmQtyOtherUnit
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(719, 266)
        Me.Controls.Add(Me.Label14)
        Me.Controls.Add(Me.Label30)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.txtFreeSubQty)
        Me.Controls.Add(Me.txtFreeAltQty)
        Me.Controls.Add(Me.Label12)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.CmdQuit)
        Me.Controls.Add(Me.CmdSave)
        Me.Controls.Add(Me.txtSubPrice)
        Me.Controls.Add(Me.txtAltPrice)
        Me.Controls.Add(Me.txtSubQty)
        Me.Controls.Add(Me.txtAltQty)
        Me.Controls.Add(Me.txtSubConvFact)
        Me.Controls.Add(Me.txtAltConFact)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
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
        Me.Name = "frmQtyOtherUnit"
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
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtAltConFact As KPTextBox
    Friend WithEvents txtSubConvFact As KPTextBox
    Friend WithEvents txtAltQty As KPTextBox
    Friend WithEvents txtSubQty As KPTextBox
    Friend WithEvents txtAltPrice As KPTextBox
    Friend WithEvents txtSubPrice As KPTextBox
    Friend WithEvents CmdSave As System.Windows.Forms.Button
    Friend WithEvents CmdQuit As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents txtFreeSubQty As KPTextBox
    Friend WithEvents txtFreeAltQty As KPTextBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
End Class
