<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCostCenterConfig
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
        Me.Label4 = New System.Windows.Forms.Label()
        Me.lblTitle = New System.Windows.Forms.Label()
        Me.lblBottom = New System.Windows.Forms.Label()
        Me.txtCostCenterNonExp = New CybeVia.KPTextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.txtCostCenterOpnBal = New CybeVia.KPTextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtCostCenterClosingBal = New CybeVia.KPTextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtCostCenterNonAcc = New CybeVia.KPTextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtCostCenterAmtAdjust = New CybeVia.KPTextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.cmdSave = New System.Windows.Forms.Button()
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
        Me.PictureBox1.Size = New System.Drawing.Size(380, 228)
        Me.PictureBox1.TabIndex = 15386
        Me.PictureBox1.TabStop = False
        '
        'PictureBottom
        '
        Me.PictureBottom.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.PictureBottom.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.PictureBottom.Location = New System.Drawing.Point(0, 207)
        Me.PictureBottom.Name = "PictureBottom"
        Me.PictureBottom.Size = New System.Drawing.Size(380, 21)
        Me.PictureBottom.TabIndex = 15395
        Me.PictureBottom.TabStop = False
        '
        'lblp
        '
        Me.lblp.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.lblp.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblp.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblp.Location = New System.Drawing.Point(0, 0)
        Me.lblp.Name = "lblp"
        Me.lblp.Size = New System.Drawing.Size(380, 21)
        Me.lblp.TabIndex = 15394
        Me.lblp.TabStop = False
        '
        'Label4
        '
        Me.Label4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(358, 2)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(18, 18)
        Me.Label4.TabIndex = 15398
        Me.Label4.Text = "X"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblTitle
        '
        Me.lblTitle.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.lblTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitle.ForeColor = System.Drawing.Color.White
        Me.lblTitle.Location = New System.Drawing.Point(3, 2)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(312, 17)
        Me.lblTitle.TabIndex = 15399
        Me.lblTitle.Text = "Cost Center Configuration"
        Me.lblTitle.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblBottom
        '
        Me.lblBottom.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.lblBottom.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBottom.ForeColor = System.Drawing.Color.White
        Me.lblBottom.Location = New System.Drawing.Point(3, 209)
        Me.lblBottom.Name = "lblBottom"
        Me.lblBottom.Size = New System.Drawing.Size(312, 17)
        Me.lblBottom.TabIndex = 15397
        Me.lblBottom.Text = "Esc==> Quit     F2==> Save"
        Me.lblBottom.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtCostCenterNonExp
        '
        Me.txtCostCenterNonExp.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtCostCenterNonExp.Location = New System.Drawing.Point(350, 26)
        Me.txtCostCenterNonExp.Name = "txtCostCenterNonExp"
        Me.txtCostCenterNonExp.Size = New System.Drawing.Size(22, 22)
        Me.txtCostCenterNonExp.TabIndex = 0
        Me.txtCostCenterNonExp.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtCostCenterNonExp.TextControl = "N"
        Me.txtCostCenterNonExp.TextDecimalLen = 2
        Me.txtCostCenterNonExp.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtCostCenterNonExp.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtCostCenterNonExp.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtCostCenterNonExp.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtCostCenterNonExp.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtCostCenterNonExp.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtCostCenterNonExp.TextMaxLength = 0
        Me.txtCostCenterNonExp.TextPasswordChar = Nothing
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(5, 29)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(296, 16)
        Me.Label8.TabIndex = 15424
        Me.Label8.Text = "Maintain Cost Center in NON- Revenue Accounts"
        '
        'txtCostCenterOpnBal
        '
        Me.txtCostCenterOpnBal.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtCostCenterOpnBal.Location = New System.Drawing.Point(350, 53)
        Me.txtCostCenterOpnBal.Name = "txtCostCenterOpnBal"
        Me.txtCostCenterOpnBal.Size = New System.Drawing.Size(22, 22)
        Me.txtCostCenterOpnBal.TabIndex = 1
        Me.txtCostCenterOpnBal.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtCostCenterOpnBal.TextControl = "N"
        Me.txtCostCenterOpnBal.TextDecimalLen = 2
        Me.txtCostCenterOpnBal.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtCostCenterOpnBal.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtCostCenterOpnBal.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtCostCenterOpnBal.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtCostCenterOpnBal.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtCostCenterOpnBal.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtCostCenterOpnBal.TextMaxLength = 0
        Me.txtCostCenterOpnBal.TextPasswordChar = Nothing
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(5, 56)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(331, 16)
        Me.Label1.TabIndex = 15426
        Me.Label1.Text = "Maintain Account wise Opening Balance in Cost Center"
        '
        'txtCostCenterClosingBal
        '
        Me.txtCostCenterClosingBal.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtCostCenterClosingBal.Location = New System.Drawing.Point(350, 80)
        Me.txtCostCenterClosingBal.Name = "txtCostCenterClosingBal"
        Me.txtCostCenterClosingBal.Size = New System.Drawing.Size(22, 22)
        Me.txtCostCenterClosingBal.TabIndex = 2
        Me.txtCostCenterClosingBal.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtCostCenterClosingBal.TextControl = "N"
        Me.txtCostCenterClosingBal.TextDecimalLen = 2
        Me.txtCostCenterClosingBal.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtCostCenterClosingBal.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtCostCenterClosingBal.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtCostCenterClosingBal.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtCostCenterClosingBal.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtCostCenterClosingBal.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtCostCenterClosingBal.TextMaxLength = 0
        Me.txtCostCenterClosingBal.TextPasswordChar = Nothing
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(5, 83)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(314, 16)
        Me.Label2.TabIndex = 15428
        Me.Label2.Text = "Carry Over Revenue Closing Balances to Next Year"
        '
        'txtCostCenterNonAcc
        '
        Me.txtCostCenterNonAcc.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtCostCenterNonAcc.Location = New System.Drawing.Point(350, 106)
        Me.txtCostCenterNonAcc.Name = "txtCostCenterNonAcc"
        Me.txtCostCenterNonAcc.Size = New System.Drawing.Size(22, 22)
        Me.txtCostCenterNonAcc.TabIndex = 3
        Me.txtCostCenterNonAcc.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtCostCenterNonAcc.TextControl = "N"
        Me.txtCostCenterNonAcc.TextDecimalLen = 2
        Me.txtCostCenterNonAcc.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtCostCenterNonAcc.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtCostCenterNonAcc.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtCostCenterNonAcc.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtCostCenterNonAcc.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtCostCenterNonAcc.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtCostCenterNonAcc.TextMaxLength = 0
        Me.txtCostCenterNonAcc.TextPasswordChar = Nothing
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(5, 109)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(293, 16)
        Me.Label3.TabIndex = 15430
        Me.Label3.Text = "Enable Cost Center in Non Accounting Vouchers"
        '
        'txtCostCenterAmtAdjust
        '
        Me.txtCostCenterAmtAdjust.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtCostCenterAmtAdjust.Location = New System.Drawing.Point(350, 133)
        Me.txtCostCenterAmtAdjust.Name = "txtCostCenterAmtAdjust"
        Me.txtCostCenterAmtAdjust.Size = New System.Drawing.Size(22, 22)
        Me.txtCostCenterAmtAdjust.TabIndex = 4
        Me.txtCostCenterAmtAdjust.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtCostCenterAmtAdjust.TextControl = "N"
        Me.txtCostCenterAmtAdjust.TextDecimalLen = 2
        Me.txtCostCenterAmtAdjust.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtCostCenterAmtAdjust.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtCostCenterAmtAdjust.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtCostCenterAmtAdjust.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtCostCenterAmtAdjust.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtCostCenterAmtAdjust.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtCostCenterAmtAdjust.TextMaxLength = 0
        Me.txtCostCenterAmtAdjust.TextPasswordChar = Nothing
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(5, 136)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(277, 16)
        Me.Label5.TabIndex = 15432
        Me.Label5.Text = "Ensure Full Amount Adjustment to Cost Center"
        '
        'cmdSave
        '
        Me.cmdSave.Location = New System.Drawing.Point(119, 178)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(93, 23)
        Me.cmdSave.TabIndex = 5
        Me.cmdSave.Text = "OK"
        Me.cmdSave.UseVisualStyleBackColor = True
        '
        'frmCostCenterConfig
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(380, 228)
        Me.Controls.Add(Me.txtCostCenterNonExp)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.txtCostCenterAmtAdjust)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.txtCostCenterNonAcc)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.txtCostCenterClosingBal)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.txtCostCenterOpnBal)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.lblTitle)
        Me.Controls.Add(Me.lblBottom)
        Me.Controls.Add(Me.PictureBottom)
        Me.Controls.Add(Me.lblp)
        Me.Controls.Add(Me.PictureBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.KeyPreview = True
        Me.Name = "frmCostCenterConfig"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "frmCostCenterConfig"
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBottom, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblp, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBottom As System.Windows.Forms.PictureBox
    Friend WithEvents lblp As System.Windows.Forms.PictureBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents lblBottom As System.Windows.Forms.Label
    Friend WithEvents txtCostCenterNonExp As CybeVia.KPTextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents txtCostCenterOpnBal As CybeVia.KPTextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtCostCenterClosingBal As CybeVia.KPTextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtCostCenterNonAcc As CybeVia.KPTextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtCostCenterAmtAdjust As CybeVia.KPTextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents cmdSave As System.Windows.Forms.Button
End Class
