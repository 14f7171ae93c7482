<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmVchItemDesc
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
        Me.lblDes4 = New System.Windows.Forms.Label()
        Me.lblDes3 = New System.Windows.Forms.Label()
        Me.lblDes2 = New System.Windows.Forms.Label()
        Me.lblDes1 = New System.Windows.Forms.Label()
        Me.lblTitle = New System.Windows.Forms.Label()
        Me.lblClose = New System.Windows.Forms.Label()
        Me.lblp = New System.Windows.Forms.PictureBox()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.lblDes5 = New System.Windows.Forms.Label()
        Me.lblDes10 = New System.Windows.Forms.Label()
        Me.lblDes9 = New System.Windows.Forms.Label()
        Me.lblDes8 = New System.Windows.Forms.Label()
        Me.lblDes7 = New System.Windows.Forms.Label()
        Me.lblDes6 = New System.Windows.Forms.Label()
        Me.lblDes20 = New System.Windows.Forms.Label()
        Me.lblDes19 = New System.Windows.Forms.Label()
        Me.lblDes18 = New System.Windows.Forms.Label()
        Me.lblDes17 = New System.Windows.Forms.Label()
        Me.lblDes16 = New System.Windows.Forms.Label()
        Me.lblDes15 = New System.Windows.Forms.Label()
        Me.lblDes14 = New System.Windows.Forms.Label()
        Me.lblDes13 = New System.Windows.Forms.Label()
        Me.lblDes12 = New System.Windows.Forms.Label()
        Me.lblDes11 = New System.Windows.Forms.Label()
        Me.cmdSave = New System.Windows.Forms.Button()
        Me.PictureBottom = New System.Windows.Forms.PictureBox()
        Me.lblBottom = New System.Windows.Forms.Label()
        Me.lblResultTo = New System.Windows.Forms.Label()
        Me.lblCopyTo = New System.Windows.Forms.Label()
        Me.lblTitle2 = New System.Windows.Forms.Label()
        Me.txtDes1 = New CybeVia.KPTextBox()
        Me.txtDes20 = New CybeVia.KPTextBox()
        Me.txtDes19 = New CybeVia.KPTextBox()
        Me.txtDes18 = New CybeVia.KPTextBox()
        Me.txtDes17 = New CybeVia.KPTextBox()
        Me.txtDes16 = New CybeVia.KPTextBox()
        Me.txtDes15 = New CybeVia.KPTextBox()
        Me.txtDes14 = New CybeVia.KPTextBox()
        Me.txtDes13 = New CybeVia.KPTextBox()
        Me.txtDes12 = New CybeVia.KPTextBox()
        Me.txtDes11 = New CybeVia.KPTextBox()
        Me.txtDes10 = New CybeVia.KPTextBox()
        Me.txtDes9 = New CybeVia.KPTextBox()
        Me.txtDes8 = New CybeVia.KPTextBox()
        Me.txtDes7 = New CybeVia.KPTextBox()
        Me.txtDes6 = New CybeVia.KPTextBox()
        Me.txtDes5 = New CybeVia.KPTextBox()
        Me.txtDes4 = New CybeVia.KPTextBox()
        Me.txtDes3 = New CybeVia.KPTextBox()
        Me.txtDes2 = New CybeVia.KPTextBox()
        Me.lblResultTo2 = New System.Windows.Forms.Label()
        Me.lblCopyTo2 = New System.Windows.Forms.Label()
        Me.lblResultTo3 = New System.Windows.Forms.Label()
        Me.lblCopyTo3 = New System.Windows.Forms.Label()
        CType(Me.lblp, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBottom, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblDes4
        '
        Me.lblDes4.AutoSize = True
        Me.lblDes4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDes4.Location = New System.Drawing.Point(10, 124)
        Me.lblDes4.Name = "lblDes4"
        Me.lblDes4.Size = New System.Drawing.Size(47, 16)
        Me.lblDes4.TabIndex = 15265
        Me.lblDes4.Text = "Desc4"
        '
        'lblDes3
        '
        Me.lblDes3.AutoSize = True
        Me.lblDes3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDes3.Location = New System.Drawing.Point(12, 86)
        Me.lblDes3.Name = "lblDes3"
        Me.lblDes3.Size = New System.Drawing.Size(47, 16)
        Me.lblDes3.TabIndex = 15264
        Me.lblDes3.Text = "Desc3"
        '
        'lblDes2
        '
        Me.lblDes2.AutoSize = True
        Me.lblDes2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDes2.Location = New System.Drawing.Point(10, 56)
        Me.lblDes2.Name = "lblDes2"
        Me.lblDes2.Size = New System.Drawing.Size(47, 16)
        Me.lblDes2.TabIndex = 15263
        Me.lblDes2.Text = "Desc2"
        '
        'lblDes1
        '
        Me.lblDes1.AutoSize = True
        Me.lblDes1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDes1.Location = New System.Drawing.Point(10, 30)
        Me.lblDes1.Name = "lblDes1"
        Me.lblDes1.Size = New System.Drawing.Size(47, 16)
        Me.lblDes1.TabIndex = 15262
        Me.lblDes1.Text = "Desc1"
        '
        'lblTitle
        '
        Me.lblTitle.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.lblTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitle.ForeColor = System.Drawing.Color.White
        Me.lblTitle.Location = New System.Drawing.Point(13, 2)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(914, 17)
        Me.lblTitle.TabIndex = 15261
        Me.lblTitle.Text = "Item Description"
        Me.lblTitle.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblClose
        '
        Me.lblClose.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblClose.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblClose.Location = New System.Drawing.Point(934, 1)
        Me.lblClose.Name = "lblClose"
        Me.lblClose.Size = New System.Drawing.Size(18, 18)
        Me.lblClose.TabIndex = 15260
        Me.lblClose.Text = "X"
        Me.lblClose.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblp
        '
        Me.lblp.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.lblp.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblp.Location = New System.Drawing.Point(0, 0)
        Me.lblp.Name = "lblp"
        Me.lblp.Size = New System.Drawing.Size(952, 21)
        Me.lblp.TabIndex = 15259
        Me.lblp.TabStop = False
        '
        'PictureBox1
        '
        Me.PictureBox1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PictureBox1.Location = New System.Drawing.Point(0, 0)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(952, 627)
        Me.PictureBox1.TabIndex = 15269
        Me.PictureBox1.TabStop = False
        '
        'lblDes5
        '
        Me.lblDes5.AutoSize = True
        Me.lblDes5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDes5.Location = New System.Drawing.Point(10, 148)
        Me.lblDes5.Name = "lblDes5"
        Me.lblDes5.Size = New System.Drawing.Size(47, 16)
        Me.lblDes5.TabIndex = 15271
        Me.lblDes5.Text = "Desc5"
        '
        'lblDes10
        '
        Me.lblDes10.AutoSize = True
        Me.lblDes10.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDes10.Location = New System.Drawing.Point(10, 275)
        Me.lblDes10.Name = "lblDes10"
        Me.lblDes10.Size = New System.Drawing.Size(47, 16)
        Me.lblDes10.TabIndex = 15281
        Me.lblDes10.Text = "Desc5"
        '
        'lblDes9
        '
        Me.lblDes9.AutoSize = True
        Me.lblDes9.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDes9.Location = New System.Drawing.Point(10, 251)
        Me.lblDes9.Name = "lblDes9"
        Me.lblDes9.Size = New System.Drawing.Size(47, 16)
        Me.lblDes9.TabIndex = 15279
        Me.lblDes9.Text = "Desc4"
        '
        'lblDes8
        '
        Me.lblDes8.AutoSize = True
        Me.lblDes8.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDes8.Location = New System.Drawing.Point(10, 225)
        Me.lblDes8.Name = "lblDes8"
        Me.lblDes8.Size = New System.Drawing.Size(47, 16)
        Me.lblDes8.TabIndex = 15278
        Me.lblDes8.Text = "Desc3"
        '
        'lblDes7
        '
        Me.lblDes7.AutoSize = True
        Me.lblDes7.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDes7.Location = New System.Drawing.Point(10, 199)
        Me.lblDes7.Name = "lblDes7"
        Me.lblDes7.Size = New System.Drawing.Size(47, 16)
        Me.lblDes7.TabIndex = 15277
        Me.lblDes7.Text = "Desc2"
        '
        'lblDes6
        '
        Me.lblDes6.AutoSize = True
        Me.lblDes6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDes6.Location = New System.Drawing.Point(10, 175)
        Me.lblDes6.Name = "lblDes6"
        Me.lblDes6.Size = New System.Drawing.Size(47, 16)
        Me.lblDes6.TabIndex = 15276
        Me.lblDes6.Text = "Desc1"
        '
        'lblDes20
        '
        Me.lblDes20.AutoSize = True
        Me.lblDes20.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDes20.Location = New System.Drawing.Point(10, 529)
        Me.lblDes20.Name = "lblDes20"
        Me.lblDes20.Size = New System.Drawing.Size(47, 16)
        Me.lblDes20.TabIndex = 15301
        Me.lblDes20.Text = "Desc5"
        '
        'lblDes19
        '
        Me.lblDes19.AutoSize = True
        Me.lblDes19.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDes19.Location = New System.Drawing.Point(10, 505)
        Me.lblDes19.Name = "lblDes19"
        Me.lblDes19.Size = New System.Drawing.Size(47, 16)
        Me.lblDes19.TabIndex = 15299
        Me.lblDes19.Text = "Desc4"
        '
        'lblDes18
        '
        Me.lblDes18.AutoSize = True
        Me.lblDes18.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDes18.Location = New System.Drawing.Point(10, 479)
        Me.lblDes18.Name = "lblDes18"
        Me.lblDes18.Size = New System.Drawing.Size(47, 16)
        Me.lblDes18.TabIndex = 15298
        Me.lblDes18.Text = "Desc3"
        '
        'lblDes17
        '
        Me.lblDes17.AutoSize = True
        Me.lblDes17.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDes17.Location = New System.Drawing.Point(10, 453)
        Me.lblDes17.Name = "lblDes17"
        Me.lblDes17.Size = New System.Drawing.Size(47, 16)
        Me.lblDes17.TabIndex = 15297
        Me.lblDes17.Text = "Desc2"
        '
        'lblDes16
        '
        Me.lblDes16.AutoSize = True
        Me.lblDes16.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDes16.Location = New System.Drawing.Point(10, 429)
        Me.lblDes16.Name = "lblDes16"
        Me.lblDes16.Size = New System.Drawing.Size(47, 16)
        Me.lblDes16.TabIndex = 15296
        Me.lblDes16.Text = "Desc1"
        '
        'lblDes15
        '
        Me.lblDes15.AutoSize = True
        Me.lblDes15.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDes15.Location = New System.Drawing.Point(10, 402)
        Me.lblDes15.Name = "lblDes15"
        Me.lblDes15.Size = New System.Drawing.Size(47, 16)
        Me.lblDes15.TabIndex = 15291
        Me.lblDes15.Text = "Desc5"
        '
        'lblDes14
        '
        Me.lblDes14.AutoSize = True
        Me.lblDes14.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDes14.Location = New System.Drawing.Point(10, 378)
        Me.lblDes14.Name = "lblDes14"
        Me.lblDes14.Size = New System.Drawing.Size(47, 16)
        Me.lblDes14.TabIndex = 15289
        Me.lblDes14.Text = "Desc4"
        '
        'lblDes13
        '
        Me.lblDes13.AutoSize = True
        Me.lblDes13.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDes13.Location = New System.Drawing.Point(10, 352)
        Me.lblDes13.Name = "lblDes13"
        Me.lblDes13.Size = New System.Drawing.Size(47, 16)
        Me.lblDes13.TabIndex = 15288
        Me.lblDes13.Text = "Desc3"
        '
        'lblDes12
        '
        Me.lblDes12.AutoSize = True
        Me.lblDes12.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDes12.Location = New System.Drawing.Point(10, 326)
        Me.lblDes12.Name = "lblDes12"
        Me.lblDes12.Size = New System.Drawing.Size(47, 16)
        Me.lblDes12.TabIndex = 15287
        Me.lblDes12.Text = "Desc2"
        '
        'lblDes11
        '
        Me.lblDes11.AutoSize = True
        Me.lblDes11.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDes11.Location = New System.Drawing.Point(10, 302)
        Me.lblDes11.Name = "lblDes11"
        Me.lblDes11.Size = New System.Drawing.Size(47, 16)
        Me.lblDes11.TabIndex = 15286
        Me.lblDes11.Text = "Desc1"
        '
        'cmdSave
        '
        Me.cmdSave.Location = New System.Drawing.Point(516, 577)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(93, 23)
        Me.cmdSave.TabIndex = 20
        Me.cmdSave.Text = "Ok"
        Me.cmdSave.UseVisualStyleBackColor = True
        '
        'PictureBottom
        '
        Me.PictureBottom.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.PictureBottom.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBottom.Location = New System.Drawing.Point(0, 606)
        Me.PictureBottom.Name = "PictureBottom"
        Me.PictureBottom.Size = New System.Drawing.Size(952, 21)
        Me.PictureBottom.TabIndex = 15302
        Me.PictureBottom.TabStop = False
        '
        'lblBottom
        '
        Me.lblBottom.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.lblBottom.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBottom.ForeColor = System.Drawing.Color.White
        Me.lblBottom.Location = New System.Drawing.Point(26, 608)
        Me.lblBottom.Name = "lblBottom"
        Me.lblBottom.Size = New System.Drawing.Size(917, 19)
        Me.lblBottom.TabIndex = 15303
        Me.lblBottom.Text = "Esc==> Quit     F2==> Save"
        Me.lblBottom.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblResultTo
        '
        Me.lblResultTo.AutoSize = True
        Me.lblResultTo.BackColor = System.Drawing.Color.Transparent
        Me.lblResultTo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblResultTo.Location = New System.Drawing.Point(13, 562)
        Me.lblResultTo.Name = "lblResultTo"
        Me.lblResultTo.Size = New System.Drawing.Size(32, 13)
        Me.lblResultTo.TabIndex = 15442
        Me.lblResultTo.Text = "0.00"
        Me.lblResultTo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblCopyTo
        '
        Me.lblCopyTo.BackColor = System.Drawing.Color.Transparent
        Me.lblCopyTo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCopyTo.Location = New System.Drawing.Point(670, 562)
        Me.lblCopyTo.Name = "lblCopyTo"
        Me.lblCopyTo.Size = New System.Drawing.Size(32, 13)
        Me.lblCopyTo.TabIndex = 15441
        Me.lblCopyTo.Text = "0.00"
        Me.lblCopyTo.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblCopyTo.Visible = False
        '
        'lblTitle2
        '
        Me.lblTitle2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitle2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblTitle2.Location = New System.Drawing.Point(12, 46)
        Me.lblTitle2.Name = "lblTitle2"
        Me.lblTitle2.Size = New System.Drawing.Size(927, 20)
        Me.lblTitle2.TabIndex = 15443
        Me.lblTitle2.Text = "Item :"
        Me.lblTitle2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtDes1
        '
        Me.txtDes1.Location = New System.Drawing.Point(217, 31)
        Me.txtDes1.Name = "txtDes1"
        Me.txtDes1.Size = New System.Drawing.Size(726, 22)
        Me.txtDes1.TabIndex = 0
        Me.txtDes1.TextControl = ""
        Me.txtDes1.TextDecimalLen = CType(0, Short)
        Me.txtDes1.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtDes1.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtDes1.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtDes1.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtDes1.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtDes1.TextMaxLength = CType(80, Short)
        Me.txtDes1.TextPasswordChar = Nothing
        '
        'txtDes20
        '
        Me.txtDes20.Location = New System.Drawing.Point(217, 517)
        Me.txtDes20.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.txtDes20.Name = "txtDes20"
        Me.txtDes20.Size = New System.Drawing.Size(726, 22)
        Me.txtDes20.TabIndex = 19
        Me.txtDes20.TextControl = ""
        Me.txtDes20.TextDecimalLen = CType(2, Short)
        Me.txtDes20.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtDes20.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtDes20.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtDes20.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtDes20.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtDes20.TextMaxLength = CType(15, Short)
        Me.txtDes20.TextPasswordChar = Nothing
        '
        'txtDes19
        '
        Me.txtDes19.Location = New System.Drawing.Point(217, 493)
        Me.txtDes19.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.txtDes19.Name = "txtDes19"
        Me.txtDes19.Size = New System.Drawing.Size(726, 22)
        Me.txtDes19.TabIndex = 18
        Me.txtDes19.TextControl = ""
        Me.txtDes19.TextDecimalLen = CType(2, Short)
        Me.txtDes19.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtDes19.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtDes19.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtDes19.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtDes19.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtDes19.TextMaxLength = CType(15, Short)
        Me.txtDes19.TextPasswordChar = Nothing
        '
        'txtDes18
        '
        Me.txtDes18.Location = New System.Drawing.Point(217, 467)
        Me.txtDes18.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.txtDes18.Name = "txtDes18"
        Me.txtDes18.Size = New System.Drawing.Size(726, 22)
        Me.txtDes18.TabIndex = 17
        Me.txtDes18.TextControl = ""
        Me.txtDes18.TextDecimalLen = CType(2, Short)
        Me.txtDes18.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtDes18.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtDes18.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtDes18.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtDes18.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtDes18.TextMaxLength = CType(15, Short)
        Me.txtDes18.TextPasswordChar = Nothing
        '
        'txtDes17
        '
        Me.txtDes17.Location = New System.Drawing.Point(217, 441)
        Me.txtDes17.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.txtDes17.Name = "txtDes17"
        Me.txtDes17.Size = New System.Drawing.Size(726, 22)
        Me.txtDes17.TabIndex = 16
        Me.txtDes17.TextControl = ""
        Me.txtDes17.TextDecimalLen = CType(2, Short)
        Me.txtDes17.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtDes17.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtDes17.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtDes17.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtDes17.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtDes17.TextMaxLength = CType(15, Short)
        Me.txtDes17.TextPasswordChar = Nothing
        '
        'txtDes16
        '
        Me.txtDes16.Location = New System.Drawing.Point(217, 417)
        Me.txtDes16.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.txtDes16.Name = "txtDes16"
        Me.txtDes16.Size = New System.Drawing.Size(726, 22)
        Me.txtDes16.TabIndex = 15
        Me.txtDes16.TextControl = ""
        Me.txtDes16.TextDecimalLen = CType(2, Short)
        Me.txtDes16.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtDes16.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtDes16.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtDes16.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtDes16.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtDes16.TextMaxLength = CType(15, Short)
        Me.txtDes16.TextPasswordChar = Nothing
        '
        'txtDes15
        '
        Me.txtDes15.Location = New System.Drawing.Point(217, 390)
        Me.txtDes15.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.txtDes15.Name = "txtDes15"
        Me.txtDes15.Size = New System.Drawing.Size(726, 22)
        Me.txtDes15.TabIndex = 14
        Me.txtDes15.TextControl = ""
        Me.txtDes15.TextDecimalLen = CType(2, Short)
        Me.txtDes15.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtDes15.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtDes15.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtDes15.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtDes15.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtDes15.TextMaxLength = CType(15, Short)
        Me.txtDes15.TextPasswordChar = Nothing
        '
        'txtDes14
        '
        Me.txtDes14.Location = New System.Drawing.Point(217, 366)
        Me.txtDes14.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.txtDes14.Name = "txtDes14"
        Me.txtDes14.Size = New System.Drawing.Size(726, 22)
        Me.txtDes14.TabIndex = 13
        Me.txtDes14.TextControl = ""
        Me.txtDes14.TextDecimalLen = CType(2, Short)
        Me.txtDes14.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtDes14.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtDes14.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtDes14.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtDes14.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtDes14.TextMaxLength = CType(15, Short)
        Me.txtDes14.TextPasswordChar = Nothing
        '
        'txtDes13
        '
        Me.txtDes13.Location = New System.Drawing.Point(217, 340)
        Me.txtDes13.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.txtDes13.Name = "txtDes13"
        Me.txtDes13.Size = New System.Drawing.Size(726, 22)
        Me.txtDes13.TabIndex = 12
        Me.txtDes13.TextControl = ""
        Me.txtDes13.TextDecimalLen = CType(2, Short)
        Me.txtDes13.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtDes13.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtDes13.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtDes13.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtDes13.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtDes13.TextMaxLength = CType(15, Short)
        Me.txtDes13.TextPasswordChar = Nothing
        '
        'txtDes12
        '
        Me.txtDes12.Location = New System.Drawing.Point(217, 314)
        Me.txtDes12.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.txtDes12.Name = "txtDes12"
        Me.txtDes12.Size = New System.Drawing.Size(726, 22)
        Me.txtDes12.TabIndex = 11
        Me.txtDes12.TextControl = ""
        Me.txtDes12.TextDecimalLen = CType(2, Short)
        Me.txtDes12.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtDes12.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtDes12.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtDes12.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtDes12.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtDes12.TextMaxLength = CType(15, Short)
        Me.txtDes12.TextPasswordChar = Nothing
        '
        'txtDes11
        '
        Me.txtDes11.Location = New System.Drawing.Point(217, 290)
        Me.txtDes11.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.txtDes11.Name = "txtDes11"
        Me.txtDes11.Size = New System.Drawing.Size(726, 22)
        Me.txtDes11.TabIndex = 10
        Me.txtDes11.TextControl = ""
        Me.txtDes11.TextDecimalLen = CType(2, Short)
        Me.txtDes11.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtDes11.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtDes11.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtDes11.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtDes11.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtDes11.TextMaxLength = CType(15, Short)
        Me.txtDes11.TextPasswordChar = Nothing
        '
        'txtDes10
        '
        Me.txtDes10.Location = New System.Drawing.Point(217, 263)
        Me.txtDes10.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.txtDes10.Name = "txtDes10"
        Me.txtDes10.Size = New System.Drawing.Size(726, 22)
        Me.txtDes10.TabIndex = 9
        Me.txtDes10.TextControl = ""
        Me.txtDes10.TextDecimalLen = CType(2, Short)
        Me.txtDes10.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtDes10.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtDes10.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtDes10.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtDes10.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtDes10.TextMaxLength = CType(15, Short)
        Me.txtDes10.TextPasswordChar = Nothing
        '
        'txtDes9
        '
        Me.txtDes9.Location = New System.Drawing.Point(217, 239)
        Me.txtDes9.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.txtDes9.Name = "txtDes9"
        Me.txtDes9.Size = New System.Drawing.Size(726, 22)
        Me.txtDes9.TabIndex = 8
        Me.txtDes9.TextControl = ""
        Me.txtDes9.TextDecimalLen = CType(2, Short)
        Me.txtDes9.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtDes9.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtDes9.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtDes9.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtDes9.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtDes9.TextMaxLength = CType(15, Short)
        Me.txtDes9.TextPasswordChar = Nothing
        '
        'txtDes8
        '
        Me.txtDes8.Location = New System.Drawing.Point(217, 213)
        Me.txtDes8.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.txtDes8.Name = "txtDes8"
        Me.txtDes8.Size = New System.Drawing.Size(726, 22)
        Me.txtDes8.TabIndex = 7
        Me.txtDes8.TextControl = ""
        Me.txtDes8.TextDecimalLen = CType(2, Short)
        Me.txtDes8.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtDes8.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtDes8.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtDes8.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtDes8.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtDes8.TextMaxLength = CType(15, Short)
        Me.txtDes8.TextPasswordChar = Nothing
        '
        'txtDes7
        '
        Me.txtDes7.Location = New System.Drawing.Point(217, 187)
        Me.txtDes7.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.txtDes7.Name = "txtDes7"
        Me.txtDes7.Size = New System.Drawing.Size(726, 22)
        Me.txtDes7.TabIndex = 6
        Me.txtDes7.TextControl = ""
        Me.txtDes7.TextDecimalLen = CType(2, Short)
        Me.txtDes7.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtDes7.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtDes7.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtDes7.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtDes7.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtDes7.TextMaxLength = CType(15, Short)
        Me.txtDes7.TextPasswordChar = Nothing
        '
        'txtDes6
        '
        Me.txtDes6.Location = New System.Drawing.Point(217, 163)
        Me.txtDes6.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.txtDes6.Name = "txtDes6"
        Me.txtDes6.Size = New System.Drawing.Size(726, 22)
        Me.txtDes6.TabIndex = 5
        Me.txtDes6.TextControl = ""
        Me.txtDes6.TextDecimalLen = CType(2, Short)
        Me.txtDes6.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtDes6.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtDes6.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtDes6.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtDes6.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtDes6.TextMaxLength = CType(15, Short)
        Me.txtDes6.TextPasswordChar = Nothing
        '
        'txtDes5
        '
        Me.txtDes5.Location = New System.Drawing.Point(217, 136)
        Me.txtDes5.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.txtDes5.Name = "txtDes5"
        Me.txtDes5.Size = New System.Drawing.Size(726, 22)
        Me.txtDes5.TabIndex = 4
        Me.txtDes5.TextControl = ""
        Me.txtDes5.TextDecimalLen = CType(2, Short)
        Me.txtDes5.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtDes5.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtDes5.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtDes5.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtDes5.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtDes5.TextMaxLength = CType(15, Short)
        Me.txtDes5.TextPasswordChar = Nothing
        '
        'txtDes4
        '
        Me.txtDes4.Location = New System.Drawing.Point(217, 112)
        Me.txtDes4.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.txtDes4.Name = "txtDes4"
        Me.txtDes4.Size = New System.Drawing.Size(726, 22)
        Me.txtDes4.TabIndex = 3
        Me.txtDes4.TextControl = ""
        Me.txtDes4.TextDecimalLen = CType(2, Short)
        Me.txtDes4.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtDes4.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtDes4.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtDes4.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtDes4.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtDes4.TextMaxLength = CType(15, Short)
        Me.txtDes4.TextPasswordChar = Nothing
        '
        'txtDes3
        '
        Me.txtDes3.Location = New System.Drawing.Point(217, 86)
        Me.txtDes3.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.txtDes3.Name = "txtDes3"
        Me.txtDes3.Size = New System.Drawing.Size(726, 22)
        Me.txtDes3.TabIndex = 2
        Me.txtDes3.TextControl = ""
        Me.txtDes3.TextDecimalLen = CType(2, Short)
        Me.txtDes3.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtDes3.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtDes3.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtDes3.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtDes3.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtDes3.TextMaxLength = CType(15, Short)
        Me.txtDes3.TextPasswordChar = Nothing
        '
        'txtDes2
        '
        Me.txtDes2.Location = New System.Drawing.Point(217, 60)
        Me.txtDes2.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.txtDes2.Name = "txtDes2"
        Me.txtDes2.Size = New System.Drawing.Size(726, 22)
        Me.txtDes2.TabIndex = 1
        Me.txtDes2.TextControl = ""
        Me.txtDes2.TextDecimalLen = CType(2, Short)
        Me.txtDes2.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtDes2.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtDes2.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtDes2.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtDes2.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtDes2.TextMaxLength = CType(15, Short)
        Me.txtDes2.TextPasswordChar = Nothing
        '
        'lblResultTo2
        '
        Me.lblResultTo2.AutoSize = True
        Me.lblResultTo2.BackColor = System.Drawing.Color.Transparent
        Me.lblResultTo2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblResultTo2.Location = New System.Drawing.Point(13, 577)
        Me.lblResultTo2.Name = "lblResultTo2"
        Me.lblResultTo2.Size = New System.Drawing.Size(32, 13)
        Me.lblResultTo2.TabIndex = 15445
        Me.lblResultTo2.Text = "0.00"
        Me.lblResultTo2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblCopyTo2
        '
        Me.lblCopyTo2.BackColor = System.Drawing.Color.Transparent
        Me.lblCopyTo2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCopyTo2.Location = New System.Drawing.Point(670, 577)
        Me.lblCopyTo2.Name = "lblCopyTo2"
        Me.lblCopyTo2.Size = New System.Drawing.Size(32, 13)
        Me.lblCopyTo2.TabIndex = 15444
        Me.lblCopyTo2.Text = "0.00"
        Me.lblCopyTo2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblCopyTo2.Visible = False
        '
        'lblResultTo3
        '
        Me.lblResultTo3.AutoSize = True
        Me.lblResultTo3.BackColor = System.Drawing.Color.Transparent
        Me.lblResultTo3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblResultTo3.Location = New System.Drawing.Point(13, 590)
        Me.lblResultTo3.Name = "lblResultTo3"
        Me.lblResultTo3.Size = New System.Drawing.Size(32, 13)
        Me.lblResultTo3.TabIndex = 15447
        Me.lblResultTo3.Text = "0.00"
        Me.lblResultTo3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblCopyTo3
        '
        Me.lblCopyTo3.BackColor = System.Drawing.Color.Transparent
        Me.lblCopyTo3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCopyTo3.Location = New System.Drawing.Point(670, 590)
        Me.lblCopyTo3.Name = "lblCopyTo3"
        Me.lblCopyTo3.Size = New System.Drawing.Size(32, 13)
        Me.lblCopyTo3.TabIndex = 15446
        Me.lblCopyTo3.Text = "0.00"
        Me.lblCopyTo3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblCopyTo3.Visible = False
        '
        'frmVchItemDesc
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(952, 627)
        Me.Controls.Add(Me.lblResultTo3)
        Me.Controls.Add(Me.lblCopyTo3)
        Me.Controls.Add(Me.lblResultTo2)
        Me.Controls.Add(Me.lblCopyTo2)
        Me.Controls.Add(Me.lblTitle2)
        Me.Controls.Add(Me.lblResultTo)
        Me.Controls.Add(Me.lblCopyTo)
        Me.Controls.Add(Me.txtDes1)
        Me.Controls.Add(Me.lblBottom)
        Me.Controls.Add(Me.PictureBottom)
        Me.Controls.Add(Me.txtDes20)
        Me.Controls.Add(Me.lblDes20)
        Me.Controls.Add(Me.txtDes19)
        Me.Controls.Add(Me.txtDes18)
        Me.Controls.Add(Me.lblDes19)
        Me.Controls.Add(Me.txtDes17)
        Me.Controls.Add(Me.lblDes18)
        Me.Controls.Add(Me.txtDes16)
        Me.Controls.Add(Me.lblDes17)
        Me.Controls.Add(Me.lblDes16)
        Me.Controls.Add(Me.txtDes15)
        Me.Controls.Add(Me.lblDes15)
        Me.Controls.Add(Me.txtDes14)
        Me.Controls.Add(Me.txtDes13)
        Me.Controls.Add(Me.lblDes14)
        Me.Controls.Add(Me.txtDes12)
        Me.Controls.Add(Me.lblDes13)
        Me.Controls.Add(Me.txtDes11)
        Me.Controls.Add(Me.lblDes12)
        Me.Controls.Add(Me.lblDes11)
        Me.Controls.Add(Me.txtDes10)
        Me.Controls.Add(Me.lblDes10)
        Me.Controls.Add(Me.txtDes9)
        Me.Controls.Add(Me.txtDes8)
        Me.Controls.Add(Me.lblDes9)
        Me.Controls.Add(Me.txtDes7)
        Me.Controls.Add(Me.lblDes8)
        Me.Controls.Add(Me.txtDes6)
        Me.Controls.Add(Me.lblDes7)
        Me.Controls.Add(Me.lblDes6)
        Me.Controls.Add(Me.txtDes5)
        Me.Controls.Add(Me.lblDes5)
        Me.Controls.Add(Me.txtDes4)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.txtDes3)
        Me.Controls.Add(Me.lblDes4)
        Me.Controls.Add(Me.txtDes2)
        Me.Controls.Add(Me.lblDes3)
        Me.Controls.Add(Me.lblDes2)
        Me.Controls.Add(Me.lblDes1)
        Me.Controls.Add(Me.lblTitle)
        Me.Controls.Add(Me.lblClose)
        Me.Controls.Add(Me.lblp)
        Me.Controls.Add(Me.PictureBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.KeyPreview = True
        Me.Name = "frmVchItemDesc"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "frmVchItemDesc"
        CType(Me.lblp, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBottom, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents txtDes3 As CybeVia.KPTextBox
    Friend WithEvents lblDes4 As System.Windows.Forms.Label
    Friend WithEvents txtDes2 As CybeVia.KPTextBox
    Friend WithEvents lblDes3 As System.Windows.Forms.Label
    Friend WithEvents lblDes2 As System.Windows.Forms.Label
    Friend WithEvents lblDes1 As System.Windows.Forms.Label
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents lblClose As System.Windows.Forms.Label
    Friend WithEvents lblp As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents txtDes4 As CybeVia.KPTextBox
    Friend WithEvents txtDes5 As CybeVia.KPTextBox
    Friend WithEvents lblDes5 As System.Windows.Forms.Label
    Friend WithEvents txtDes10 As CybeVia.KPTextBox
    Friend WithEvents lblDes10 As System.Windows.Forms.Label
    Friend WithEvents txtDes9 As CybeVia.KPTextBox
    Friend WithEvents txtDes8 As CybeVia.KPTextBox
    Friend WithEvents lblDes9 As System.Windows.Forms.Label
    Friend WithEvents txtDes7 As CybeVia.KPTextBox
    Friend WithEvents lblDes8 As System.Windows.Forms.Label
    Friend WithEvents txtDes6 As CybeVia.KPTextBox
    Friend WithEvents lblDes7 As System.Windows.Forms.Label
    Friend WithEvents lblDes6 As System.Windows.Forms.Label
    Friend WithEvents txtDes20 As CybeVia.KPTextBox
    Friend WithEvents lblDes20 As System.Windows.Forms.Label
    Friend WithEvents txtDes19 As CybeVia.KPTextBox
    Friend WithEvents txtDes18 As CybeVia.KPTextBox
    Friend WithEvents lblDes19 As System.Windows.Forms.Label
    Friend WithEvents txtDes17 As CybeVia.KPTextBox
    Friend WithEvents lblDes18 As System.Windows.Forms.Label
    Friend WithEvents txtDes16 As CybeVia.KPTextBox
    Friend WithEvents lblDes17 As System.Windows.Forms.Label
    Friend WithEvents lblDes16 As System.Windows.Forms.Label
    Friend WithEvents txtDes15 As CybeVia.KPTextBox
    Friend WithEvents lblDes15 As System.Windows.Forms.Label
    Friend WithEvents txtDes14 As CybeVia.KPTextBox
    Friend WithEvents txtDes13 As CybeVia.KPTextBox
    Friend WithEvents lblDes14 As System.Windows.Forms.Label
    Friend WithEvents txtDes12 As CybeVia.KPTextBox
    Friend WithEvents lblDes13 As System.Windows.Forms.Label
    Friend WithEvents txtDes11 As CybeVia.KPTextBox
    Friend WithEvents lblDes12 As System.Windows.Forms.Label
    Friend WithEvents lblDes11 As System.Windows.Forms.Label
    Friend WithEvents cmdSave As System.Windows.Forms.Button
    Friend WithEvents PictureBottom As System.Windows.Forms.PictureBox
    Friend WithEvents lblBottom As System.Windows.Forms.Label
    Friend WithEvents txtDes1 As CybeVia.KPTextBox
    Friend WithEvents lblResultTo As System.Windows.Forms.Label
    Friend WithEvents lblCopyTo As System.Windows.Forms.Label
    Friend WithEvents lblTitle2 As System.Windows.Forms.Label
    Friend WithEvents lblResultTo2 As System.Windows.Forms.Label
    Friend WithEvents lblCopyTo2 As System.Windows.Forms.Label
    Friend WithEvents lblResultTo3 As System.Windows.Forms.Label
    Friend WithEvents lblCopyTo3 As System.Windows.Forms.Label
End Class
