<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSetDataDir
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
        Me.Label4 = New System.Windows.Forms.Label()
        Me.cmdQuit = New System.Windows.Forms.Button()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.cmdSave = New System.Windows.Forms.Button()
        Me.GrpAccInfo = New System.Windows.Forms.GroupBox()
        Me.GrpServerInfo = New System.Windows.Forms.GroupBox()
        Me.txtSQLDatabase = New KPTextBox()
        Me.txtPassword = New KPTextBox()
        Me.txtUser = New KPTextBox()
        Me.txtServer = New KPTextBox()
        Me.txtDataDir = New KPTextBox()
        Me.KpGroup1 = New KPGroup()
        Me.KpBackScreen1 = New KPBackScreen()
        Me.GrpAccInfo.SuspendLayout()
        Me.GrpServerInfo.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.Black
        Me.Label4.Location = New System.Drawing.Point(18, 118)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(68, 16)
        Me.Label4.TabIndex = 7
        Me.Label4.Text = "Password"
        '
        'cmdQuit
        '
        Me.cmdQuit.Location = New System.Drawing.Point(595, 177)
        Me.cmdQuit.Name = "cmdQuit"
        Me.cmdQuit.Size = New System.Drawing.Size(94, 25)
        Me.cmdQuit.TabIndex = 6
        Me.cmdQuit.Text = "Quit"
        Me.cmdQuit.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.Black
        Me.Label3.Location = New System.Drawing.Point(18, 87)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(53, 16)
        Me.Label3.TabIndex = 5
        Me.Label3.Text = "User ID"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.Black
        Me.Label2.Location = New System.Drawing.Point(18, 59)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(88, 16)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "Server Name"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Black
        Me.Label1.Location = New System.Drawing.Point(18, 28)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(68, 16)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Database"
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(623, 15)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(50, 35)
        Me.Button1.TabIndex = 15
        Me.Button1.Text = "Browse"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'cmdSave
        '
        Me.cmdSave.Location = New System.Drawing.Point(496, 179)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(93, 23)
        Me.cmdSave.TabIndex = 5
        Me.cmdSave.Text = "Save"
        Me.cmdSave.UseVisualStyleBackColor = True
        '
        'GrpAccInfo
        '
        Me.GrpAccInfo.BackColor = System.Drawing.SystemColors.Control
        Me.GrpAccInfo.Controls.Add(Me.cmdQuit)
        Me.GrpAccInfo.Controls.Add(Me.txtDataDir)
        Me.GrpAccInfo.Controls.Add(Me.cmdSave)
        Me.GrpAccInfo.Controls.Add(Me.Button1)
        Me.GrpAccInfo.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.GrpAccInfo.Location = New System.Drawing.Point(12, 41)
        Me.GrpAccInfo.Name = "GrpAccInfo"
        Me.GrpAccInfo.Size = New System.Drawing.Size(700, 216)
        Me.GrpAccInfo.TabIndex = 0
        Me.GrpAccInfo.TabStop = False
        Me.GrpAccInfo.Text = "Set Data Directory Manually"
        '
        'GrpServerInfo
        '
        Me.GrpServerInfo.Controls.Add(Me.txtSQLDatabase)
        Me.GrpServerInfo.Controls.Add(Me.Label1)
        Me.GrpServerInfo.Controls.Add(Me.txtPassword)
        Me.GrpServerInfo.Controls.Add(Me.Label2)
        Me.GrpServerInfo.Controls.Add(Me.txtUser)
        Me.GrpServerInfo.Controls.Add(Me.Label3)
        Me.GrpServerInfo.Controls.Add(Me.txtServer)
        Me.GrpServerInfo.Controls.Add(Me.Label4)
        Me.GrpServerInfo.Enabled = False
        Me.GrpServerInfo.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.GrpServerInfo.Location = New System.Drawing.Point(21, 99)
        Me.GrpServerInfo.Name = "GrpServerInfo"
        Me.GrpServerInfo.Size = New System.Drawing.Size(467, 151)
        Me.GrpServerInfo.TabIndex = 21
        Me.GrpServerInfo.TabStop = False
        Me.GrpServerInfo.Text = "Set Server Information Manually"
        '
        'txtSQLDatabase
        '
        Me.txtSQLDatabase.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtSQLDatabase.Location = New System.Drawing.Point(120, 24)
        Me.txtSQLDatabase.Name = "txtSQLDatabase"
        Me.txtSQLDatabase.Size = New System.Drawing.Size(312, 22)
        Me.txtSQLDatabase.TabIndex = 1
        Me.txtSQLDatabase.TextAlign = TextAlign.TextAlignLeft
        Me.txtSQLDatabase.TextControl = ""
        Me.txtSQLDatabase.TextDecimalLen = 2
        Me.txtSQLDatabase.TextListLocked = TextListLocked.LockFalse
        Me.txtSQLDatabase.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtSQLDatabase.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtSQLDatabase.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.txtSQLDatabase.TextLoadType = TextLoadType.ProperCase
        Me.txtSQLDatabase.TextLocked = TextLocked.LockFalse
        Me.txtSQLDatabase.TextMaxLength = CType(40, Short)
        Me.txtSQLDatabase.TextPasswordChar = Nothing
        '
        'txtPassword
        '
        Me.txtPassword.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtPassword.Location = New System.Drawing.Point(120, 112)
        Me.txtPassword.Name = "txtPassword"
        Me.txtPassword.Size = New System.Drawing.Size(312, 22)
        Me.txtPassword.TabIndex = 4
        Me.txtPassword.TextAlign = TextAlign.TextAlignLeft
        Me.txtPassword.TextControl = ""
        Me.txtPassword.TextDecimalLen = 2
        Me.txtPassword.TextListLocked = TextListLocked.LockFalse
        Me.txtPassword.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtPassword.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtPassword.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.txtPassword.TextLoadType = TextLoadType.NormalCase
        Me.txtPassword.TextLocked = TextLocked.LockFalse
        Me.txtPassword.TextMaxLength = CType(40, Short)
        Me.txtPassword.TextPasswordChar = "*"
        '
        'txtUser
        '
        Me.txtUser.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtUser.Location = New System.Drawing.Point(120, 81)
        Me.txtUser.Name = "txtUser"
        Me.txtUser.Size = New System.Drawing.Size(312, 22)
        Me.txtUser.TabIndex = 3
        Me.txtUser.TextAlign = TextAlign.TextAlignLeft
        Me.txtUser.TextControl = ""
        Me.txtUser.TextDecimalLen = 2
        Me.txtUser.TextListLocked = TextListLocked.LockFalse
        Me.txtUser.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtUser.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtUser.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.txtUser.TextLoadType = TextLoadType.ProperCase
        Me.txtUser.TextLocked = TextLocked.LockFalse
        Me.txtUser.TextMaxLength = CType(40, Short)
        Me.txtUser.TextPasswordChar = Nothing
        '
        'txtServer
        '
        Me.txtServer.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtServer.Location = New System.Drawing.Point(120, 53)
        Me.txtServer.Name = "txtServer"
        Me.txtServer.Size = New System.Drawing.Size(312, 22)
        Me.txtServer.TabIndex = 2
        Me.txtServer.TextAlign = TextAlign.TextAlignLeft
        Me.txtServer.TextControl = ""
        Me.txtServer.TextDecimalLen = 2
        Me.txtServer.TextListLocked = TextListLocked.LockFalse
        Me.txtServer.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtServer.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtServer.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.txtServer.TextLoadType = TextLoadType.ProperCase
        Me.txtServer.TextLocked = TextLocked.LockFalse
        Me.txtServer.TextMaxLength = CType(40, Short)
        Me.txtServer.TextPasswordChar = Nothing
        '
        'txtDataDir
        '
        Me.txtDataDir.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtDataDir.Location = New System.Drawing.Point(14, 22)
        Me.txtDataDir.Name = "txtDataDir"
        Me.txtDataDir.Size = New System.Drawing.Size(603, 22)
        Me.txtDataDir.TabIndex = 0
        Me.txtDataDir.TextAlign = TextAlign.TextAlignLeft
        Me.txtDataDir.TextControl = ""
        Me.txtDataDir.TextDecimalLen = 2
        Me.txtDataDir.TextListLocked = TextListLocked.LockFalse
        Me.txtDataDir.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtDataDir.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtDataDir.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.txtDataDir.TextLoadType = TextLoadType.ProperCase
        Me.txtDataDir.TextLocked = TextLocked.LockFalse
        Me.txtDataDir.TextMaxLength = CType(0, Short)
        Me.txtDataDir.TextPasswordChar = Nothing
        '
        'KpGroup1
        '
        Me.KpGroup1.Location = New System.Drawing.Point(3, 28)
        Me.KpGroup1.Name = "KpGroup1"
        Me.KpGroup1.Size = New System.Drawing.Size(716, 236)
        Me.KpGroup1.TabIndex = 111111111
        Me.KpGroup1.TabStop = False
        Me.KpGroup1.TextControl = ""
        '
        'KpBackScreen1
        '
        Me.KpBackScreen1.BackColor = System.Drawing.Color.Silver
        Me.KpBackScreen1.Location = New System.Drawing.Point(0, 0)
        Me.KpBackScreen1.Name = "KpBackScreen1"
        Me.KpBackScreen1.Size = New System.Drawing.Size(1280, 658)
        Me.KpBackScreen1.TabIndex = 1022
        Me.KpBackScreen1.TabStop = False
        '
        'frmSetDataDir
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1002, 593)
        Me.Controls.Add(Me.GrpServerInfo)
        Me.Controls.Add(Me.GrpAccInfo)
        Me.Controls.Add(Me.KpGroup1)
        Me.Controls.Add(Me.KpBackScreen1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.KeyPreview = True
        Me.Name = "frmSetDataDir"
        Me.ShowInTaskbar = False
        Me.GrpAccInfo.ResumeLayout(False)
        Me.GrpServerInfo.ResumeLayout(False)
        Me.GrpServerInfo.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents cmdQuit As System.Windows.Forms.Button
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents cmdSave As System.Windows.Forms.Button
    Friend WithEvents txtDataDir As KPTextBox
    Friend WithEvents KpGroup1 As KPGroup
    Friend WithEvents KpBackScreen1 As KPBackScreen
    Friend WithEvents txtSQLDatabase As KPTextBox
    Friend WithEvents txtServer As KPTextBox
    Friend WithEvents txtUser As KPTextBox
    Friend WithEvents txtPassword As KPTextBox
    Friend WithEvents GrpAccInfo As System.Windows.Forms.GroupBox
    Friend WithEvents GrpServerInfo As System.Windows.Forms.GroupBox
End Class
