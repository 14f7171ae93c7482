<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMultiCurrencyConfig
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
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.lblClose = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.lblTitle = New System.Windows.Forms.Label
        Me.lblIEC = New System.Windows.Forms.Label
        Me.lblCurr = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.cmdSave = New System.Windows.Forms.Button
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.txtForex = New CybeVia.KPListBox
        Me.txtEnableForex = New CybeVia.KPTextBox
        Me.txtCalConFactor = New CybeVia.KPTextBox
        Me.txtImpExpCode = New CybeVia.KPTextBox
        Me.txtCurrDecimal = New CybeVia.KPTextBox
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'PictureBox1
        '
        Me.PictureBox1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PictureBox1.Location = New System.Drawing.Point(0, 0)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(539, 332)
        Me.PictureBox1.TabIndex = 15133
        Me.PictureBox1.TabStop = False
        '
        'lblClose
        '
        Me.lblClose.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblClose.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblClose.Location = New System.Drawing.Point(517, 2)
        Me.lblClose.Name = "lblClose"
        Me.lblClose.Size = New System.Drawing.Size(18, 18)
        Me.lblClose.TabIndex = 15134
        Me.lblClose.Text = "X"
        Me.lblClose.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label9
        '
        Me.Label9.BackColor = System.Drawing.SystemColors.ControlDark
        Me.Label9.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label9.Location = New System.Drawing.Point(0, 0)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(539, 22)
        Me.Label9.TabIndex = 15135
        '
        'lblTitle
        '
        Me.lblTitle.AutoSize = True
        Me.lblTitle.BackColor = System.Drawing.SystemColors.ControlDark
        Me.lblTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitle.ForeColor = System.Drawing.Color.White
        Me.lblTitle.Location = New System.Drawing.Point(12, 4)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(200, 16)
        Me.lblTitle.TabIndex = 15136
        Me.lblTitle.Text = "Multi Currency Configuration"
        '
        'lblIEC
        '
        Me.lblIEC.AutoSize = True
        Me.lblIEC.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblIEC.Location = New System.Drawing.Point(12, 33)
        Me.lblIEC.Name = "lblIEC"
        Me.lblIEC.Size = New System.Drawing.Size(226, 16)
        Me.lblIEC.TabIndex = 15192
        Me.lblIEC.Text = "Specify Importer Exporter Code (IEC)"
        '
        'lblCurr
        '
        Me.lblCurr.AutoSize = True
        Me.lblCurr.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCurr.Location = New System.Drawing.Point(12, 59)
        Me.lblCurr.Name = "lblCurr"
        Me.lblCurr.Size = New System.Drawing.Size(186, 16)
        Me.lblCurr.TabIndex = 15191
        Me.lblCurr.Text = "Currency Con Decimal Places"
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(12, 86)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(273, 38)
        Me.Label2.TabIndex = 15194
        Me.Label2.Text = "Re-Calculate item price based on convertion factor mentioned in voucher."
        '
        'cmdSave
        '
        Me.cmdSave.Location = New System.Drawing.Point(220, 297)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(93, 23)
        Me.cmdSave.TabIndex = 5
        Me.cmdSave.Text = "Ok"
        Me.cmdSave.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(11, 130)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(273, 38)
        Me.Label1.TabIndex = 15196
        Me.Label1.Text = "Auto Create Forex Gain/Loss Entry For Each Transaction"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Enabled = False
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(12, 174)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(216, 16)
        Me.Label3.TabIndex = 15197
        Me.Label3.Text = "Select Account for Forex Gain/Loss"
        '
        'txtForex
        '
        Me.txtForex.ListLoadType = CybeVia.ListLoadType.Account
        Me.txtForex.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.txtForex.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.txtForex.Location = New System.Drawing.Point(288, 169)
        Me.txtForex.Name = "txtForex"
        Me.txtForex.Size = New System.Drawing.Size(209, 24)
        Me.txtForex.TabIndex = 4
        Me.txtForex.TextControl = ""
        Me.txtForex.TextListHeight = 114
        Me.txtForex.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtForex.TextListValid = CybeVia.TextListValid.ValidTrue
        Me.txtForex.Visible = False
        '
        'txtEnableForex
        '
        Me.txtEnableForex.Location = New System.Drawing.Point(288, 132)
        Me.txtEnableForex.Name = "txtEnableForex"
        Me.txtEnableForex.Size = New System.Drawing.Size(23, 24)
        Me.txtEnableForex.TabIndex = 3
        Me.txtEnableForex.TextControl = "N"
        Me.txtEnableForex.TextDecimalLen = 2
        Me.txtEnableForex.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtEnableForex.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtEnableForex.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtEnableForex.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtEnableForex.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtEnableForex.TextMaxLength = 0
        Me.txtEnableForex.TextPasswordChar = Nothing
        '
        'txtCalConFactor
        '
        Me.txtCalConFactor.Location = New System.Drawing.Point(290, 90)
        Me.txtCalConFactor.Name = "txtCalConFactor"
        Me.txtCalConFactor.Size = New System.Drawing.Size(23, 24)
        Me.txtCalConFactor.TabIndex = 2
        Me.txtCalConFactor.TextControl = "N"
        Me.txtCalConFactor.TextDecimalLen = 2
        Me.txtCalConFactor.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtCalConFactor.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtCalConFactor.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtCalConFactor.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtCalConFactor.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtCalConFactor.TextMaxLength = 0
        Me.txtCalConFactor.TextPasswordChar = Nothing
        '
        'txtImpExpCode
        '
        Me.txtImpExpCode.Location = New System.Drawing.Point(291, 31)
        Me.txtImpExpCode.Name = "txtImpExpCode"
        Me.txtImpExpCode.Size = New System.Drawing.Size(215, 26)
        Me.txtImpExpCode.TabIndex = 0
        Me.txtImpExpCode.TextControl = ""
        Me.txtImpExpCode.TextDecimalLen = 2
        Me.txtImpExpCode.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtImpExpCode.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtImpExpCode.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtImpExpCode.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtImpExpCode.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtImpExpCode.TextMaxLength = 25
        Me.txtImpExpCode.TextPasswordChar = Nothing
        '
        'txtCurrDecimal
        '
        Me.txtCurrDecimal.Location = New System.Drawing.Point(291, 58)
        Me.txtCurrDecimal.Name = "txtCurrDecimal"
        Me.txtCurrDecimal.Size = New System.Drawing.Size(24, 26)
        Me.txtCurrDecimal.TabIndex = 1
        Me.txtCurrDecimal.TextControl = "6"
        Me.txtCurrDecimal.TextDecimalLen = 2
        Me.txtCurrDecimal.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtCurrDecimal.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtCurrDecimal.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtCurrDecimal.TextLoadType = CybeVia.TextLoadType.NumbericOnly
        Me.txtCurrDecimal.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtCurrDecimal.TextMaxLength = 0
        Me.txtCurrDecimal.TextPasswordChar = Nothing
        '
        'frmMultiCurrencyConfig
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(539, 332)
        Me.Controls.Add(Me.txtForex)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.txtEnableForex)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.txtCalConFactor)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.txtImpExpCode)
        Me.Controls.Add(Me.lblIEC)
        Me.Controls.Add(Me.txtCurrDecimal)
        Me.Controls.Add(Me.lblCurr)
        Me.Controls.Add(Me.lblTitle)
        Me.Controls.Add(Me.lblClose)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.PictureBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.KeyPreview = True
        Me.Name = "frmMultiCurrencyConfig"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "frmMultiCurrencyConfig"
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents lblClose As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents txtImpExpCode As CybeVia.KPTextBox
    Friend WithEvents lblIEC As System.Windows.Forms.Label
    Friend WithEvents txtCurrDecimal As CybeVia.KPTextBox
    Friend WithEvents lblCurr As System.Windows.Forms.Label
    Friend WithEvents txtCalConFactor As CybeVia.KPTextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cmdSave As System.Windows.Forms.Button
    Friend WithEvents txtEnableForex As CybeVia.KPTextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtForex As CybeVia.KPListBox
End Class
