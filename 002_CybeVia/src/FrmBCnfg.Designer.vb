<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmBCnfg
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
        Me.ColorDialog1 = New System.Windows.Forms.ColorDialog()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.cmdSave = New System.Windows.Forms.Button()
        Me.lblBottom = New System.Windows.Forms.Label()
        Me.PictureBottom = New System.Windows.Forms.PictureBox()
        Me.lblTitle = New System.Windows.Forms.Label()
        Me.lblClose = New System.Windows.Forms.Label()
        Me.lblp = New System.Windows.Forms.PictureBox()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.lblCompositeStruct = New System.Windows.Forms.Label()
        Me.lblBarcodeType = New System.Windows.Forms.Label()
        Me.lblbarcapt = New System.Windows.Forms.Label()
        Me.lblbarwidth = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.KpListBox3 = New CybeVia.KPListDefault()
        Me.KpListBox4 = New CybeVia.KPListDefault()
        Me.KpTextBox2 = New CybeVia.KPTextBox()
        Me.txtBarCaption = New CybeVia.KPTextBox()
        Me.txtBrWidth = New CybeVia.KPTextBox()
        Me.Button1 = New System.Windows.Forms.Button()
        CType(Me.PictureBottom, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblp, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(277, 184)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(75, 23)
        Me.Button2.TabIndex = 6
        Me.Button2.Text = "Quit"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'cmdSave
        '
        Me.cmdSave.Location = New System.Drawing.Point(191, 184)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(75, 23)
        Me.cmdSave.TabIndex = 5
        Me.cmdSave.Text = "OK"
        Me.cmdSave.UseVisualStyleBackColor = True
        '
        'lblBottom
        '
        Me.lblBottom.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.lblBottom.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBottom.ForeColor = System.Drawing.Color.White
        Me.lblBottom.Location = New System.Drawing.Point(63, 214)
        Me.lblBottom.Name = "lblBottom"
        Me.lblBottom.Size = New System.Drawing.Size(196, 19)
        Me.lblBottom.TabIndex = 15424
        Me.lblBottom.Text = "Esc==> Quit     F2==> Save"
        Me.lblBottom.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'PictureBottom
        '
        Me.PictureBottom.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.PictureBottom.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBottom.Location = New System.Drawing.Point(1, 213)
        Me.PictureBottom.Name = "PictureBottom"
        Me.PictureBottom.Size = New System.Drawing.Size(364, 21)
        Me.PictureBottom.TabIndex = 15423
        Me.PictureBottom.TabStop = False
        '
        'lblTitle
        '
        Me.lblTitle.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.lblTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitle.ForeColor = System.Drawing.Color.White
        Me.lblTitle.Location = New System.Drawing.Point(59, 4)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(253, 17)
        Me.lblTitle.TabIndex = 15422
        Me.lblTitle.Text = "Barcode Config."
        Me.lblTitle.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblClose
        '
        Me.lblClose.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblClose.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblClose.Location = New System.Drawing.Point(335, 2)
        Me.lblClose.Name = "lblClose"
        Me.lblClose.Size = New System.Drawing.Size(18, 18)
        Me.lblClose.TabIndex = 15421
        Me.lblClose.Text = "X"
        Me.lblClose.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblp
        '
        Me.lblp.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.lblp.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblp.Location = New System.Drawing.Point(0, 1)
        Me.lblp.Name = "lblp"
        Me.lblp.Size = New System.Drawing.Size(364, 21)
        Me.lblp.TabIndex = 15420
        Me.lblp.TabStop = False
        '
        'PictureBox1
        '
        Me.PictureBox1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PictureBox1.Location = New System.Drawing.Point(0, 0)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(365, 234)
        Me.PictureBox1.TabIndex = 15419
        Me.PictureBox1.TabStop = False
        '
        'lblCompositeStruct
        '
        Me.lblCompositeStruct.AutoSize = True
        Me.lblCompositeStruct.BackColor = System.Drawing.Color.Transparent
        Me.lblCompositeStruct.Enabled = False
        Me.lblCompositeStruct.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCompositeStruct.Location = New System.Drawing.Point(6, 95)
        Me.lblCompositeStruct.Name = "lblCompositeStruct"
        Me.lblCompositeStruct.Size = New System.Drawing.Size(56, 15)
        Me.lblCompositeStruct.TabIndex = 15433
        Me.lblCompositeStruct.Text = "Structure"
        '
        'lblBarcodeType
        '
        Me.lblBarcodeType.AutoSize = True
        Me.lblBarcodeType.BackColor = System.Drawing.Color.Transparent
        Me.lblBarcodeType.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBarcodeType.Location = New System.Drawing.Point(172, 65)
        Me.lblBarcodeType.Name = "lblBarcodeType"
        Me.lblBarcodeType.Size = New System.Drawing.Size(82, 15)
        Me.lblBarcodeType.TabIndex = 15432
        Me.lblBarcodeType.Text = "Barcode Type"
        '
        'lblbarcapt
        '
        Me.lblbarcapt.AutoSize = True
        Me.lblbarcapt.BackColor = System.Drawing.Color.Transparent
        Me.lblbarcapt.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblbarcapt.Location = New System.Drawing.Point(172, 35)
        Me.lblbarcapt.Name = "lblbarcapt"
        Me.lblbarcapt.Size = New System.Drawing.Size(49, 15)
        Me.lblbarcapt.TabIndex = 15428
        Me.lblbarcapt.Text = "Caption"
        '
        'lblbarwidth
        '
        Me.lblbarwidth.AutoSize = True
        Me.lblbarwidth.BackColor = System.Drawing.Color.Transparent
        Me.lblbarwidth.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblbarwidth.Location = New System.Drawing.Point(6, 35)
        Me.lblbarwidth.Name = "lblbarwidth"
        Me.lblbarwidth.Size = New System.Drawing.Size(60, 15)
        Me.lblbarwidth.TabIndex = 15427
        Me.lblbarwidth.Text = "Bar Width"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(6, 65)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(65, 15)
        Me.Label1.TabIndex = 15434
        Me.Label1.Text = "Skip Label"
        '
        'KpListBox3
        '
        Me.KpListBox3.BackColor = System.Drawing.Color.White
        Me.KpListBox3.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.KpListBox3.ListLoadType = CybeVia.ListLoadType.AccDealerType
        Me.KpListBox3.Location = New System.Drawing.Point(262, 65)
        Me.KpListBox3.Name = "KpListBox3"
        Me.KpListBox3.Size = New System.Drawing.Size(90, 26)
        Me.KpListBox3.TabIndex = 3
        Me.KpListBox3.TextControl = ""
        Me.KpListBox3.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.KpListBox3.TextListHeight = 114
        '
        'KpListBox4
        '
        Me.KpListBox4.BackColor = System.Drawing.Color.White
        Me.KpListBox4.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.KpListBox4.ListLoadType = CybeVia.ListLoadType.AccDealerType
        Me.KpListBox4.Location = New System.Drawing.Point(74, 95)
        Me.KpListBox4.Name = "KpListBox4"
        Me.KpListBox4.Size = New System.Drawing.Size(278, 26)
        Me.KpListBox4.TabIndex = 4
        Me.KpListBox4.TextControl = ""
        Me.KpListBox4.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.KpListBox4.TextListHeight = 114
        Me.KpListBox4.Visible = False
        '
        'KpTextBox2
        '
        Me.KpTextBox2.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.KpTextBox2.Location = New System.Drawing.Point(76, 65)
        Me.KpTextBox2.Name = "KpTextBox2"
        Me.KpTextBox2.Size = New System.Drawing.Size(38, 22)
        Me.KpTextBox2.TabIndex = 2
        Me.KpTextBox2.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.KpTextBox2.TextControl = "N"
        Me.KpTextBox2.TextDecimalLen = 2
        Me.KpTextBox2.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.KpTextBox2.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.KpTextBox2.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.KpTextBox2.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.KpTextBox2.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.KpTextBox2.TextLocked = CybeVia.TextLocked.LockFalse
        Me.KpTextBox2.TextMaxLength = 0
        Me.KpTextBox2.TextPasswordChar = Nothing
        '
        'txtBarCaption
        '
        Me.txtBarCaption.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtBarCaption.Location = New System.Drawing.Point(261, 35)
        Me.txtBarCaption.Name = "txtBarCaption"
        Me.txtBarCaption.Size = New System.Drawing.Size(38, 22)
        Me.txtBarCaption.TabIndex = 1
        Me.txtBarCaption.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtBarCaption.TextControl = "N"
        Me.txtBarCaption.TextDecimalLen = 2
        Me.txtBarCaption.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtBarCaption.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtBarCaption.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtBarCaption.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtBarCaption.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtBarCaption.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtBarCaption.TextMaxLength = 0
        Me.txtBarCaption.TextPasswordChar = Nothing
        '
        'txtBrWidth
        '
        Me.txtBrWidth.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtBrWidth.Location = New System.Drawing.Point(76, 35)
        Me.txtBrWidth.Name = "txtBrWidth"
        Me.txtBrWidth.Size = New System.Drawing.Size(90, 22)
        Me.txtBrWidth.TabIndex = 0
        Me.txtBrWidth.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtBrWidth.TextControl = ""
        Me.txtBrWidth.TextDecimalLen = 2
        Me.txtBrWidth.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtBrWidth.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtBrWidth.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtBrWidth.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtBrWidth.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtBrWidth.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtBrWidth.TextMaxLength = 0
        Me.txtBrWidth.TextPasswordChar = Nothing
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(9, 184)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(147, 23)
        Me.Button1.TabIndex = 15436
        Me.Button1.Text = "Config. Composite Structure"
        Me.Button1.UseVisualStyleBackColor = True
        Me.Button1.Visible = False
        '
        'FrmBCnfg
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(365, 234)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.KpListBox3)
        Me.Controls.Add(Me.KpListBox4)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.lblCompositeStruct)
        Me.Controls.Add(Me.lblBarcodeType)
        Me.Controls.Add(Me.KpTextBox2)
        Me.Controls.Add(Me.txtBarCaption)
        Me.Controls.Add(Me.txtBrWidth)
        Me.Controls.Add(Me.lblbarcapt)
        Me.Controls.Add(Me.lblbarwidth)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.lblBottom)
        Me.Controls.Add(Me.PictureBottom)
        Me.Controls.Add(Me.lblTitle)
        Me.Controls.Add(Me.lblClose)
        Me.Controls.Add(Me.lblp)
        Me.Controls.Add(Me.PictureBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "FrmBCnfg"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "FrmBCnfg"
        CType(Me.PictureBottom, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblp, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ColorDialog1 As System.Windows.Forms.ColorDialog
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents cmdSave As System.Windows.Forms.Button
    Friend WithEvents lblBottom As System.Windows.Forms.Label
    Friend WithEvents PictureBottom As System.Windows.Forms.PictureBox
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents lblClose As System.Windows.Forms.Label
    Friend WithEvents lblp As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents KpListBox3 As CybeVia.KPListDefault
    Friend WithEvents KpListBox4 As CybeVia.KPListDefault
    Friend WithEvents lblCompositeStruct As System.Windows.Forms.Label
    Friend WithEvents lblBarcodeType As System.Windows.Forms.Label
    Friend WithEvents KpTextBox2 As CybeVia.KPTextBox
    Friend WithEvents txtBarCaption As CybeVia.KPTextBox
    Friend WithEvents txtBrWidth As CybeVia.KPTextBox
    Friend WithEvents lblbarcapt As System.Windows.Forms.Label
    Friend WithEvents lblbarwidth As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Button1 As System.Windows.Forms.Button
End Class
