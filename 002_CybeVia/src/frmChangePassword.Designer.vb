<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmChangePassword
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
        Me.PictureBottom = New System.Windows.Forms.PictureBox
        Me.lblp = New System.Windows.Forms.PictureBox
        Me.lblBottom = New System.Windows.Forms.Label
        Me.lblTitle = New System.Windows.Forms.Label
        Me.cmdSave = New System.Windows.Forms.Button
        Me.txtUserName = New CybeVia.KPTextBox
        Me.txtRecheck = New CybeVia.KPTextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.txtNewPassword = New CybeVia.KPTextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.cmdQuit = New System.Windows.Forms.Button
        Me.txtDataCheckList = New CybeVia.KPTextBox
        Me.Label19 = New System.Windows.Forms.Label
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
        Me.PictureBox1.Size = New System.Drawing.Size(418, 213)
        Me.PictureBox1.TabIndex = 15405
        Me.PictureBox1.TabStop = False
        '
        'PictureBottom
        '
        Me.PictureBottom.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.PictureBottom.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.PictureBottom.Location = New System.Drawing.Point(0, 192)
        Me.PictureBottom.Name = "PictureBottom"
        Me.PictureBottom.Size = New System.Drawing.Size(418, 21)
        Me.PictureBottom.TabIndex = 15407
        Me.PictureBottom.TabStop = False
        '
        'lblp
        '
        Me.lblp.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.lblp.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblp.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblp.Location = New System.Drawing.Point(0, 0)
        Me.lblp.Name = "lblp"
        Me.lblp.Size = New System.Drawing.Size(418, 21)
        Me.lblp.TabIndex = 15406
        Me.lblp.TabStop = False
        '
        'lblBottom
        '
        Me.lblBottom.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.lblBottom.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBottom.ForeColor = System.Drawing.Color.White
        Me.lblBottom.Location = New System.Drawing.Point(3, 193)
        Me.lblBottom.Name = "lblBottom"
        Me.lblBottom.Size = New System.Drawing.Size(411, 19)
        Me.lblBottom.TabIndex = 15409
        Me.lblBottom.Text = "Esc==> Quit     F2==> Save"
        Me.lblBottom.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblTitle
        '
        Me.lblTitle.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.lblTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitle.ForeColor = System.Drawing.Color.White
        Me.lblTitle.Location = New System.Drawing.Point(3, 2)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(413, 18)
        Me.lblTitle.TabIndex = 15408
        Me.lblTitle.Text = "Change Password"
        Me.lblTitle.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cmdSave
        '
        Me.cmdSave.Location = New System.Drawing.Point(165, 165)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(93, 23)
        Me.cmdSave.TabIndex = 5
        Me.cmdSave.Text = "Change"
        Me.cmdSave.UseVisualStyleBackColor = True
        '
        'txtUserName
        '
        Me.txtUserName.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtUserName.Location = New System.Drawing.Point(168, 27)
        Me.txtUserName.Name = "txtUserName"
        Me.txtUserName.Size = New System.Drawing.Size(247, 24)
        Me.txtUserName.TabIndex = 0
        Me.txtUserName.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtUserName.TextControl = ""
        Me.txtUserName.TextDecimalLen = 2
        Me.txtUserName.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtUserName.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtUserName.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtUserName.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtUserName.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtUserName.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtUserName.TextMaxLength = 20
        Me.txtUserName.TextPasswordChar = Nothing
        '
        'txtRecheck
        '
        Me.txtRecheck.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtRecheck.Location = New System.Drawing.Point(168, 80)
        Me.txtRecheck.Name = "txtRecheck"
        Me.txtRecheck.Size = New System.Drawing.Size(247, 24)
        Me.txtRecheck.TabIndex = 3
        Me.txtRecheck.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtRecheck.TextControl = ""
        Me.txtRecheck.TextDecimalLen = 2
        Me.txtRecheck.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtRecheck.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtRecheck.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtRecheck.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtRecheck.TextLoadType = CybeVia.TextLoadType.UpperCase
        Me.txtRecheck.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtRecheck.TextMaxLength = 20
        Me.txtRecheck.TextPasswordChar = "*"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Black
        Me.Label1.Location = New System.Drawing.Point(12, 30)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(77, 16)
        Me.Label1.TabIndex = 15411
        Me.Label1.Text = "User Name"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.Black
        Me.Label3.Location = New System.Drawing.Point(12, 83)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(125, 16)
        Me.Label3.TabIndex = 15416
        Me.Label3.Text = "Recheck Password"
        '
        'txtNewPassword
        '
        Me.txtNewPassword.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtNewPassword.Location = New System.Drawing.Point(168, 53)
        Me.txtNewPassword.Name = "txtNewPassword"
        Me.txtNewPassword.Size = New System.Drawing.Size(247, 24)
        Me.txtNewPassword.TabIndex = 2
        Me.txtNewPassword.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtNewPassword.TextControl = ""
        Me.txtNewPassword.TextDecimalLen = 2
        Me.txtNewPassword.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtNewPassword.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtNewPassword.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtNewPassword.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtNewPassword.TextLoadType = CybeVia.TextLoadType.UpperCase
        Me.txtNewPassword.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtNewPassword.TextMaxLength = 20
        Me.txtNewPassword.TextPasswordChar = "*"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.Black
        Me.Label4.Location = New System.Drawing.Point(12, 56)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(68, 16)
        Me.Label4.TabIndex = 15417
        Me.Label4.Text = "Password"
        '
        'cmdQuit
        '
        Me.cmdQuit.Location = New System.Drawing.Point(264, 165)
        Me.cmdQuit.Name = "cmdQuit"
        Me.cmdQuit.Size = New System.Drawing.Size(93, 23)
        Me.cmdQuit.TabIndex = 6
        Me.cmdQuit.Text = "Quit"
        Me.cmdQuit.UseVisualStyleBackColor = True
        '
        'txtDataCheckList
        '
        Me.txtDataCheckList.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtDataCheckList.Location = New System.Drawing.Point(168, 104)
        Me.txtDataCheckList.Name = "txtDataCheckList"
        Me.txtDataCheckList.Size = New System.Drawing.Size(23, 22)
        Me.txtDataCheckList.TabIndex = 4
        Me.txtDataCheckList.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtDataCheckList.TextControl = "Y"
        Me.txtDataCheckList.TextDecimalLen = 2
        Me.txtDataCheckList.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtDataCheckList.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtDataCheckList.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtDataCheckList.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtDataCheckList.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtDataCheckList.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtDataCheckList.TextMaxLength = 0
        Me.txtDataCheckList.TextPasswordChar = Nothing
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label19.Location = New System.Drawing.Point(12, 107)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(121, 16)
        Me.Label19.TabIndex = 15419
        Me.Label19.Text = "Maintain Audit Trail"
        '
        'frmChangePassword
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(418, 213)
        Me.Controls.Add(Me.txtDataCheckList)
        Me.Controls.Add(Me.Label19)
        Me.Controls.Add(Me.cmdQuit)
        Me.Controls.Add(Me.txtNewPassword)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.txtUserName)
        Me.Controls.Add(Me.txtRecheck)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.lblBottom)
        Me.Controls.Add(Me.lblTitle)
        Me.Controls.Add(Me.PictureBottom)
        Me.Controls.Add(Me.lblp)
        Me.Controls.Add(Me.PictureBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.KeyPreview = True
        Me.Name = "frmChangePassword"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "frmChangePassword"
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBottom, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblp, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBottom As System.Windows.Forms.PictureBox
    Friend WithEvents lblp As System.Windows.Forms.PictureBox
    Friend WithEvents lblBottom As System.Windows.Forms.Label
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents cmdSave As System.Windows.Forms.Button
    Friend WithEvents txtUserName As KPTextBox
    Friend WithEvents txtRecheck As KPTextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtNewPassword As KPTextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents cmdQuit As System.Windows.Forms.Button
    Friend WithEvents txtDataCheckList As KPTextBox
    Friend WithEvents Label19 As System.Windows.Forms.Label
End Class
