<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmConfigItmAutoAlias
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
        Me.Label4 = New System.Windows.Forms.Label()
        Me.lblTitle = New System.Windows.Forms.Label()
        Me.lblp = New System.Windows.Forms.PictureBox()
        Me.lblBottom = New System.Windows.Forms.Label()
        Me.PictureBottom = New System.Windows.Forms.PictureBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.cmdSave = New System.Windows.Forms.Button()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.txtAllowAliasModify = New CybeVia.KPTextBox()
        Me.txtPadChr = New CybeVia.KPTextBox()
        Me.txtTotalLength = New CybeVia.KPTextBox()
        Me.txtFixLength = New CybeVia.KPTextBox()
        Me.txtStartingNumber = New CybeVia.KPTextBox()
        Me.txtSuffix = New CybeVia.KPTextBox()
        Me.txtPrefix = New CybeVia.KPTextBox()
        Me.txtSeperateItemGrp = New CybeVia.KPTextBox()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblp, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBottom, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'PictureBox1
        '
        Me.PictureBox1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PictureBox1.Location = New System.Drawing.Point(0, 0)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(423, 251)
        Me.PictureBox1.TabIndex = 15385
        Me.PictureBox1.TabStop = False
        '
        'Label4
        '
        Me.Label4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(400, 1)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(18, 18)
        Me.Label4.TabIndex = 15391
        Me.Label4.Text = "X"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblTitle
        '
        Me.lblTitle.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.lblTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitle.ForeColor = System.Drawing.Color.White
        Me.lblTitle.Location = New System.Drawing.Point(2, 2)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(382, 17)
        Me.lblTitle.TabIndex = 15393
        Me.lblTitle.Text = "Item Auto Alias"
        Me.lblTitle.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblp
        '
        Me.lblp.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.lblp.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblp.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblp.Location = New System.Drawing.Point(0, 0)
        Me.lblp.Name = "lblp"
        Me.lblp.Size = New System.Drawing.Size(423, 21)
        Me.lblp.TabIndex = 15392
        Me.lblp.TabStop = False
        '
        'lblBottom
        '
        Me.lblBottom.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.lblBottom.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBottom.ForeColor = System.Drawing.Color.White
        Me.lblBottom.Location = New System.Drawing.Point(19, 231)
        Me.lblBottom.Name = "lblBottom"
        Me.lblBottom.Size = New System.Drawing.Size(394, 19)
        Me.lblBottom.TabIndex = 15395
        Me.lblBottom.Text = "Esc==> Quit     F2==> Save"
        Me.lblBottom.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'PictureBottom
        '
        Me.PictureBottom.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.PictureBottom.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.PictureBottom.Location = New System.Drawing.Point(0, 230)
        Me.PictureBottom.Name = "PictureBottom"
        Me.PictureBottom.Size = New System.Drawing.Size(423, 21)
        Me.PictureBottom.TabIndex = 15394
        Me.PictureBottom.TabStop = False
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(6, 28)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(230, 16)
        Me.Label8.TabIndex = 15411
        Me.Label8.Text = "Seperate Coding for Each Item Group"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Enabled = False
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(6, 55)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(41, 16)
        Me.Label5.TabIndex = 15413
        Me.Label5.Text = "Prefix"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Enabled = False
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(225, 55)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(39, 16)
        Me.Label1.TabIndex = 15415
        Me.Label1.Text = "Suffix"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Enabled = False
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(6, 81)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(104, 16)
        Me.Label2.TabIndex = 15417
        Me.Label2.Text = "Starting Number"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Enabled = False
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(6, 110)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(68, 16)
        Me.Label3.TabIndex = 15419
        Me.Label3.Text = "Fix Length"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Enabled = False
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(225, 141)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(90, 16)
        Me.Label6.TabIndex = 15423
        Me.Label6.Text = "Padding Char"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Enabled = False
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(6, 139)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(82, 16)
        Me.Label7.TabIndex = 15421
        Me.Label7.Text = "Total Length"
        '
        'cmdSave
        '
        Me.cmdSave.Location = New System.Drawing.Point(167, 203)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(93, 23)
        Me.cmdSave.TabIndex = 8
        Me.cmdSave.Text = "OK"
        Me.cmdSave.UseVisualStyleBackColor = True
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(6, 165)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(259, 16)
        Me.Label9.TabIndex = 15425
        Me.Label9.Text = "Allow User to Modify Auto Generated Alias"
        '
        'txtAllowAliasModify
        '
        Me.txtAllowAliasModify.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtAllowAliasModify.Location = New System.Drawing.Point(320, 162)
        Me.txtAllowAliasModify.Name = "txtAllowAliasModify"
        Me.txtAllowAliasModify.Size = New System.Drawing.Size(22, 22)
        Me.txtAllowAliasModify.TabIndex = 7
        Me.txtAllowAliasModify.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtAllowAliasModify.TextControl = "Y"
        Me.txtAllowAliasModify.TextDecimalLen = 2
        Me.txtAllowAliasModify.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtAllowAliasModify.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtAllowAliasModify.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtAllowAliasModify.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtAllowAliasModify.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtAllowAliasModify.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtAllowAliasModify.TextMaxLength = 0
        Me.txtAllowAliasModify.TextPasswordChar = Nothing
        '
        'txtPadChr
        '
        Me.txtPadChr.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtPadChr.Location = New System.Drawing.Point(320, 138)
        Me.txtPadChr.Name = "txtPadChr"
        Me.txtPadChr.Size = New System.Drawing.Size(88, 22)
        Me.txtPadChr.TabIndex = 6
        Me.txtPadChr.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtPadChr.TextControl = "0"
        Me.txtPadChr.TextDecimalLen = 2
        Me.txtPadChr.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtPadChr.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtPadChr.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtPadChr.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtPadChr.TextLoadType = CybeVia.TextLoadType.NumbericOnlyWithoutComma
        Me.txtPadChr.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtPadChr.TextMaxLength = 1
        Me.txtPadChr.TextPasswordChar = Nothing
        Me.txtPadChr.Visible = False
        '
        'txtTotalLength
        '
        Me.txtTotalLength.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtTotalLength.Location = New System.Drawing.Point(130, 136)
        Me.txtTotalLength.Name = "txtTotalLength"
        Me.txtTotalLength.Size = New System.Drawing.Size(88, 22)
        Me.txtTotalLength.TabIndex = 5
        Me.txtTotalLength.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtTotalLength.TextControl = "9"
        Me.txtTotalLength.TextDecimalLen = 2
        Me.txtTotalLength.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtTotalLength.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtTotalLength.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtTotalLength.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtTotalLength.TextLoadType = CybeVia.TextLoadType.NumbericOnlyWithoutComma
        Me.txtTotalLength.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtTotalLength.TextMaxLength = 0
        Me.txtTotalLength.TextPasswordChar = Nothing
        Me.txtTotalLength.Visible = False
        '
        'txtFixLength
        '
        Me.txtFixLength.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtFixLength.Location = New System.Drawing.Point(130, 107)
        Me.txtFixLength.Name = "txtFixLength"
        Me.txtFixLength.Size = New System.Drawing.Size(22, 22)
        Me.txtFixLength.TabIndex = 4
        Me.txtFixLength.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtFixLength.TextControl = "N"
        Me.txtFixLength.TextDecimalLen = 2
        Me.txtFixLength.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtFixLength.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtFixLength.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtFixLength.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtFixLength.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtFixLength.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtFixLength.TextMaxLength = 0
        Me.txtFixLength.TextPasswordChar = Nothing
        Me.txtFixLength.Visible = False
        '
        'txtStartingNumber
        '
        Me.txtStartingNumber.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtStartingNumber.Location = New System.Drawing.Point(130, 78)
        Me.txtStartingNumber.Name = "txtStartingNumber"
        Me.txtStartingNumber.Size = New System.Drawing.Size(88, 22)
        Me.txtStartingNumber.TabIndex = 3
        Me.txtStartingNumber.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtStartingNumber.TextControl = "1"
        Me.txtStartingNumber.TextDecimalLen = 2
        Me.txtStartingNumber.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtStartingNumber.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtStartingNumber.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtStartingNumber.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtStartingNumber.TextLoadType = CybeVia.TextLoadType.NumbericOnlyWithoutComma
        Me.txtStartingNumber.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtStartingNumber.TextMaxLength = 0
        Me.txtStartingNumber.TextPasswordChar = Nothing
        Me.txtStartingNumber.Visible = False
        '
        'txtSuffix
        '
        Me.txtSuffix.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtSuffix.Location = New System.Drawing.Point(320, 52)
        Me.txtSuffix.Name = "txtSuffix"
        Me.txtSuffix.Size = New System.Drawing.Size(88, 22)
        Me.txtSuffix.TabIndex = 2
        Me.txtSuffix.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtSuffix.TextControl = "1"
        Me.txtSuffix.TextDecimalLen = 2
        Me.txtSuffix.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtSuffix.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtSuffix.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtSuffix.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtSuffix.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtSuffix.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtSuffix.TextMaxLength = 0
        Me.txtSuffix.TextPasswordChar = Nothing
        Me.txtSuffix.Visible = False
        '
        'txtPrefix
        '
        Me.txtPrefix.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtPrefix.Location = New System.Drawing.Point(130, 52)
        Me.txtPrefix.Name = "txtPrefix"
        Me.txtPrefix.Size = New System.Drawing.Size(88, 22)
        Me.txtPrefix.TabIndex = 1
        Me.txtPrefix.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtPrefix.TextControl = "1"
        Me.txtPrefix.TextDecimalLen = 2
        Me.txtPrefix.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtPrefix.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtPrefix.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtPrefix.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtPrefix.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtPrefix.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtPrefix.TextMaxLength = 0
        Me.txtPrefix.TextPasswordChar = Nothing
        Me.txtPrefix.Visible = False
        '
        'txtSeperateItemGrp
        '
        Me.txtSeperateItemGrp.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtSeperateItemGrp.Location = New System.Drawing.Point(320, 27)
        Me.txtSeperateItemGrp.Name = "txtSeperateItemGrp"
        Me.txtSeperateItemGrp.Size = New System.Drawing.Size(22, 22)
        Me.txtSeperateItemGrp.TabIndex = 0
        Me.txtSeperateItemGrp.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtSeperateItemGrp.TextControl = "Y"
        Me.txtSeperateItemGrp.TextDecimalLen = 2
        Me.txtSeperateItemGrp.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtSeperateItemGrp.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtSeperateItemGrp.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtSeperateItemGrp.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtSeperateItemGrp.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtSeperateItemGrp.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtSeperateItemGrp.TextMaxLength = 0
        Me.txtSeperateItemGrp.TextPasswordChar = Nothing
        '
        'frmConfigItmAutoAlias
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(423, 251)
        Me.Controls.Add(Me.txtAllowAliasModify)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.txtPadChr)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.txtTotalLength)
        Me.Controls.Add(Me.txtFixLength)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.txtStartingNumber)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.txtSuffix)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.txtPrefix)
        Me.Controls.Add(Me.txtSeperateItemGrp)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.lblBottom)
        Me.Controls.Add(Me.PictureBottom)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.lblTitle)
        Me.Controls.Add(Me.lblp)
        Me.Controls.Add(Me.PictureBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.KeyPreview = True
        Me.Name = "frmConfigItmAutoAlias"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "frmConfigItmAutoAlias"
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblp, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBottom, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents lblp As System.Windows.Forms.PictureBox
    Friend WithEvents lblBottom As System.Windows.Forms.Label
    Friend WithEvents PictureBottom As System.Windows.Forms.PictureBox
    Friend WithEvents txtSeperateItemGrp As CybeVia.KPTextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtPrefix As CybeVia.KPTextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtSuffix As CybeVia.KPTextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtStartingNumber As CybeVia.KPTextBox
    Friend WithEvents txtFixLength As CybeVia.KPTextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtPadChr As CybeVia.KPTextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtTotalLength As CybeVia.KPTextBox
    Friend WithEvents cmdSave As System.Windows.Forms.Button
    Friend WithEvents txtAllowAliasModify As CybeVia.KPTextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
End Class
