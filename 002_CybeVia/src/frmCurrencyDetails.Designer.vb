<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCurrencyDetails
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lblClose = New System.Windows.Forms.Label
        Me.lblTitle = New System.Windows.Forms.Label
        Me.lblp = New System.Windows.Forms.PictureBox
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.lblConRate = New System.Windows.Forms.Label
        Me.cmdSave = New System.Windows.Forms.Button
        Me.txtCurrency = New CybeVia.KPListBox
        Me.txtConRate = New CybeVia.KPTextBox
        Me.PictureBox2 = New System.Windows.Forms.PictureBox
        CType(Me.lblp, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblClose
        '
        Me.lblClose.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblClose.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblClose.Location = New System.Drawing.Point(287, 2)
        Me.lblClose.Name = "lblClose"
        Me.lblClose.Size = New System.Drawing.Size(18, 18)
        Me.lblClose.TabIndex = 15259
        Me.lblClose.Text = "X"
        Me.lblClose.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblTitle
        '
        Me.lblTitle.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.lblTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitle.ForeColor = System.Drawing.Color.White
        Me.lblTitle.Location = New System.Drawing.Point(9, 1)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(272, 19)
        Me.lblTitle.TabIndex = 15260
        Me.lblTitle.Text = "Currency Details"
        Me.lblTitle.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblp
        '
        Me.lblp.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.lblp.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblp.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblp.Location = New System.Drawing.Point(0, 0)
        Me.lblp.Name = "lblp"
        Me.lblp.Size = New System.Drawing.Size(307, 22)
        Me.lblp.TabIndex = 15258
        Me.lblp.TabStop = False
        '
        'PictureBox1
        '
        Me.PictureBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PictureBox1.Location = New System.Drawing.Point(0, 22)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(307, 164)
        Me.PictureBox1.TabIndex = 15261
        Me.PictureBox1.TabStop = False
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(10, 44)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(61, 16)
        Me.Label5.TabIndex = 15289
        Me.Label5.Text = "Currency"
        '
        'lblConRate
        '
        Me.lblConRate.AutoSize = True
        Me.lblConRate.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblConRate.Location = New System.Drawing.Point(12, 85)
        Me.lblConRate.Name = "lblConRate"
        Me.lblConRate.Size = New System.Drawing.Size(67, 16)
        Me.lblConRate.TabIndex = 15290
        Me.lblConRate.Text = "Con. Rate"
        '
        'cmdSave
        '
        Me.cmdSave.Location = New System.Drawing.Point(124, 128)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(93, 23)
        Me.cmdSave.TabIndex = 2
        Me.cmdSave.Text = "Ok"
        Me.cmdSave.UseVisualStyleBackColor = True
        '
        'txtCurrency
        '
        Me.txtCurrency.ListLoadType = CybeVia.ListLoadType.Currency
        Me.txtCurrency.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.txtCurrency.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.txtCurrency.Location = New System.Drawing.Point(110, 44)
        Me.txtCurrency.Name = "txtCurrency"
        Me.txtCurrency.Size = New System.Drawing.Size(143, 23)
        Me.txtCurrency.TabIndex = 0
        Me.txtCurrency.TextControl = ""
        Me.txtCurrency.TextListHeight = 114
        Me.txtCurrency.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtCurrency.TextListValid = CybeVia.TextListValid.ValidTrue
        '
        'txtConRate
        '
        Me.txtConRate.Location = New System.Drawing.Point(110, 79)
        Me.txtConRate.Name = "txtConRate"
        Me.txtConRate.Size = New System.Drawing.Size(143, 22)
        Me.txtConRate.TabIndex = 1
        Me.txtConRate.TextControl = "0.00"
        Me.txtConRate.TextDecimalLen = 6
        Me.txtConRate.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtConRate.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtConRate.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtConRate.TextLoadType = CybeVia.TextLoadType.NumbericDeci
        Me.txtConRate.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtConRate.TextMaxLength = 0
        Me.txtConRate.TextPasswordChar = Nothing
        '
        'PictureBox2
        '
        Me.PictureBox2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PictureBox2.Location = New System.Drawing.Point(0, 0)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(307, 186)
        Me.PictureBox2.TabIndex = 15291
        Me.PictureBox2.TabStop = False
        '
        'frmCurrencyDetails
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(307, 186)
        Me.Controls.Add(Me.txtCurrency)
        Me.Controls.Add(Me.txtConRate)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.lblConRate)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.lblClose)
        Me.Controls.Add(Me.lblTitle)
        Me.Controls.Add(Me.lblp)
        Me.Controls.Add(Me.PictureBox2)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.KeyPreview = True
        Me.Name = "frmCurrencyDetails"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "frmCurrencyDetails"
        CType(Me.lblp, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblClose As System.Windows.Forms.Label
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents lblp As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents txtCurrency As KPListBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents lblConRate As System.Windows.Forms.Label
    Friend WithEvents txtConRate As KPTextBox
    Friend WithEvents cmdSave As System.Windows.Forms.Button
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
End Class
