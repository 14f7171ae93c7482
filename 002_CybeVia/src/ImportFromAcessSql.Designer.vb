<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ImportFromAcessSql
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ImportFromAcessSql))
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.cmdBrowseDataPath = New System.Windows.Forms.Button()
        Me.cmdDown = New System.Windows.Forms.Button()
        Me.cmdUp = New System.Windows.Forms.Button()
        Me.ListView1 = New System.Windows.Forms.ListView()
        Me.cmdSelect = New System.Windows.Forms.Button()
        Me.cmdQuit = New System.Windows.Forms.Button()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.CmdImport = New System.Windows.Forms.Button()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.cmdChange = New System.Windows.Forms.Button()
        Me.txtPassword = New CybeVia.KPTextBox()
        Me.txtUserName = New CybeVia.KPTextBox()
        Me.KpGroup5 = New CybeVia.KPGroup()
        Me.KpGroup4 = New CybeVia.KPGroup()
        Me.txtSqlPassword = New CybeVia.KPTextBox()
        Me.txtSqlUserID = New CybeVia.KPTextBox()
        Me.txtSqlServerName = New CybeVia.KPTextBox()
        Me.KpTextBox2 = New CybeVia.KPTextBox()
        Me.KpGroup3 = New CybeVia.KPGroup()
        Me.KpTextBox1 = New CybeVia.KPTextBox()
        Me.KpGroup1 = New CybeVia.KPGroup()
        Me.KpGroup2 = New CybeVia.KPGroup()
        Me.KpBackScreen1 = New CybeVia.KPBackScreen()
        Me.SuspendLayout()
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(943, 558)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(121, 23)
        Me.Button1.TabIndex = 0
        Me.Button1.Text = "Sql To Acess"
        Me.Button1.UseVisualStyleBackColor = True
        Me.Button1.Visible = False
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(943, 587)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(121, 23)
        Me.Button2.TabIndex = 1
        Me.Button2.Text = "Access To Sql"
        Me.Button2.UseVisualStyleBackColor = True
        Me.Button2.Visible = False
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(5, 597)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(867, 19)
        Me.Label3.TabIndex = 6
        Me.Label3.Text = "Sql Path"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Label3.Visible = False
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(25, 65)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(85, 13)
        Me.Label4.TabIndex = 9
        Me.Label4.Text = "Dollar Data Path"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(618, 66)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(53, 13)
        Me.Label5.TabIndex = 14
        Me.Label5.Text = "Database"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(618, 92)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(69, 13)
        Me.Label6.TabIndex = 16
        Me.Label6.Text = "Server Name"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(618, 118)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(43, 13)
        Me.Label7.TabIndex = 18
        Me.Label7.Text = "User ID"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(618, 144)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(53, 13)
        Me.Label8.TabIndex = 20
        Me.Label8.Text = "Password"
        '
        'cmdBrowseDataPath
        '
        Me.cmdBrowseDataPath.Location = New System.Drawing.Point(540, 60)
        Me.cmdBrowseDataPath.Name = "cmdBrowseDataPath"
        Me.cmdBrowseDataPath.Size = New System.Drawing.Size(54, 23)
        Me.cmdBrowseDataPath.TabIndex = 155556
        Me.cmdBrowseDataPath.Text = "Browse"
        Me.cmdBrowseDataPath.UseVisualStyleBackColor = True
        '
        'cmdDown
        '
        Me.cmdDown.Image = CType(resources.GetObject("cmdDown.Image"), System.Drawing.Image)
        Me.cmdDown.Location = New System.Drawing.Point(943, 107)
        Me.cmdDown.Name = "cmdDown"
        Me.cmdDown.Size = New System.Drawing.Size(44, 50)
        Me.cmdDown.TabIndex = 4
        Me.cmdDown.UseVisualStyleBackColor = True
        '
        'cmdUp
        '
        Me.cmdUp.Image = CType(resources.GetObject("cmdUp.Image"), System.Drawing.Image)
        Me.cmdUp.Location = New System.Drawing.Point(943, 54)
        Me.cmdUp.Name = "cmdUp"
        Me.cmdUp.Size = New System.Drawing.Size(44, 50)
        Me.cmdUp.TabIndex = 155560
        Me.cmdUp.UseVisualStyleBackColor = True
        '
        'ListView1
        '
        Me.ListView1.BackColor = System.Drawing.Color.White
        Me.ListView1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ListView1.Enabled = False
        Me.ListView1.Font = New System.Drawing.Font("Verdana", 12.0!)
        Me.ListView1.ForeColor = System.Drawing.Color.Black
        Me.ListView1.FullRowSelect = True
        Me.ListView1.GridLines = True
        Me.ListView1.Location = New System.Drawing.Point(16, 205)
        Me.ListView1.Name = "ListView1"
        Me.ListView1.Size = New System.Drawing.Size(842, 186)
        Me.ListView1.TabIndex = 5
        Me.ListView1.UseCompatibleStateImageBehavior = False
        Me.ListView1.View = System.Windows.Forms.View.Details
        '
        'cmdSelect
        '
        Me.cmdSelect.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdSelect.Location = New System.Drawing.Point(351, 400)
        Me.cmdSelect.Name = "cmdSelect"
        Me.cmdSelect.Size = New System.Drawing.Size(93, 23)
        Me.cmdSelect.TabIndex = 6
        Me.cmdSelect.Text = "Select"
        Me.cmdSelect.UseVisualStyleBackColor = True
        '
        'cmdQuit
        '
        Me.cmdQuit.Enabled = False
        Me.cmdQuit.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdQuit.Location = New System.Drawing.Point(460, 559)
        Me.cmdQuit.Name = "cmdQuit"
        Me.cmdQuit.Size = New System.Drawing.Size(94, 25)
        Me.cmdQuit.TabIndex = 10
        Me.cmdQuit.Text = "Quit"
        Me.cmdQuit.UseVisualStyleBackColor = True
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Enabled = False
        Me.Label9.Location = New System.Drawing.Point(290, 518)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(53, 13)
        Me.Label9.TabIndex = 155568
        Me.Label9.Text = "Password"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Enabled = False
        Me.Label10.Location = New System.Drawing.Point(290, 492)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(60, 13)
        Me.Label10.TabIndex = 155566
        Me.Label10.Text = "User Name"
        '
        'CmdImport
        '
        Me.CmdImport.Enabled = False
        Me.CmdImport.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CmdImport.Location = New System.Drawing.Point(360, 558)
        Me.CmdImport.Name = "CmdImport"
        Me.CmdImport.Size = New System.Drawing.Size(94, 25)
        Me.CmdImport.TabIndex = 9
        Me.CmdImport.Text = "Import"
        Me.CmdImport.UseVisualStyleBackColor = True
        '
        'Label11
        '
        Me.Label11.Enabled = False
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.ForeColor = System.Drawing.Color.Purple
        Me.Label11.Location = New System.Drawing.Point(293, 451)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(304, 22)
        Me.Label11.TabIndex = 155570
        Me.Label11.Text = "Company"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cmdChange
        '
        Me.cmdChange.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdChange.Location = New System.Drawing.Point(450, 400)
        Me.cmdChange.Name = "cmdChange"
        Me.cmdChange.Size = New System.Drawing.Size(93, 23)
        Me.cmdChange.TabIndex = 11
        Me.cmdChange.Text = "Change"
        Me.cmdChange.UseVisualStyleBackColor = True
        '
        'txtPassword
        '
        Me.txtPassword.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtPassword.Enabled = False
        Me.txtPassword.Location = New System.Drawing.Point(382, 514)
        Me.txtPassword.Name = "txtPassword"
        Me.txtPassword.Size = New System.Drawing.Size(215, 22)
        Me.txtPassword.TabIndex = 8
        Me.txtPassword.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtPassword.TextControl = ""
        Me.txtPassword.TextDecimalLen = 2
        Me.txtPassword.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtPassword.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtPassword.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtPassword.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtPassword.TextLoadType = CybeVia.TextLoadType.UpperCase
        Me.txtPassword.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtPassword.TextMaxLength = 0
        Me.txtPassword.TextPasswordChar = "*"
        '
        'txtUserName
        '
        Me.txtUserName.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtUserName.Enabled = False
        Me.txtUserName.Location = New System.Drawing.Point(382, 488)
        Me.txtUserName.Name = "txtUserName"
        Me.txtUserName.Size = New System.Drawing.Size(215, 22)
        Me.txtUserName.TabIndex = 7
        Me.txtUserName.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtUserName.TextControl = ""
        Me.txtUserName.TextDecimalLen = 2
        Me.txtUserName.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtUserName.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtUserName.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtUserName.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtUserName.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtUserName.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtUserName.TextMaxLength = 0
        Me.txtUserName.TextPasswordChar = Nothing
        '
        'KpGroup5
        '
        Me.KpGroup5.Enabled = False
        Me.KpGroup5.Location = New System.Drawing.Point(281, 429)
        Me.KpGroup5.Name = "KpGroup5"
        Me.KpGroup5.Size = New System.Drawing.Size(327, 121)
        Me.KpGroup5.TabIndex = 155564
        Me.KpGroup5.TextControl = "Specify User Name && Password"
        '
        'KpGroup4
        '
        Me.KpGroup4.Enabled = False
        Me.KpGroup4.Location = New System.Drawing.Point(5, 185)
        Me.KpGroup4.Name = "KpGroup4"
        Me.KpGroup4.Size = New System.Drawing.Size(867, 406)
        Me.KpGroup4.TabIndex = 155558
        Me.KpGroup4.TextControl = "Specify Data Path"
        '
        'txtSqlPassword
        '
        Me.txtSqlPassword.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtSqlPassword.Location = New System.Drawing.Point(710, 140)
        Me.txtSqlPassword.Name = "txtSqlPassword"
        Me.txtSqlPassword.Size = New System.Drawing.Size(215, 22)
        Me.txtSqlPassword.TabIndex = 3
        Me.txtSqlPassword.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtSqlPassword.TextControl = ""
        Me.txtSqlPassword.TextDecimalLen = 2
        Me.txtSqlPassword.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtSqlPassword.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtSqlPassword.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtSqlPassword.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtSqlPassword.TextLoadType = CybeVia.TextLoadType.NormalCase
        Me.txtSqlPassword.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtSqlPassword.TextMaxLength = 0
        Me.txtSqlPassword.TextPasswordChar = "*"
        '
        'txtSqlUserID
        '
        Me.txtSqlUserID.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtSqlUserID.Location = New System.Drawing.Point(710, 114)
        Me.txtSqlUserID.Name = "txtSqlUserID"
        Me.txtSqlUserID.Size = New System.Drawing.Size(215, 22)
        Me.txtSqlUserID.TabIndex = 2
        Me.txtSqlUserID.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtSqlUserID.TextControl = ""
        Me.txtSqlUserID.TextDecimalLen = 2
        Me.txtSqlUserID.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtSqlUserID.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtSqlUserID.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtSqlUserID.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtSqlUserID.TextLoadType = CybeVia.TextLoadType.NormalCase
        Me.txtSqlUserID.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtSqlUserID.TextMaxLength = 0
        Me.txtSqlUserID.TextPasswordChar = Nothing
        '
        'txtSqlServerName
        '
        Me.txtSqlServerName.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtSqlServerName.Location = New System.Drawing.Point(710, 88)
        Me.txtSqlServerName.Name = "txtSqlServerName"
        Me.txtSqlServerName.Size = New System.Drawing.Size(215, 22)
        Me.txtSqlServerName.TabIndex = 1
        Me.txtSqlServerName.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtSqlServerName.TextControl = ""
        Me.txtSqlServerName.TextDecimalLen = 2
        Me.txtSqlServerName.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtSqlServerName.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtSqlServerName.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtSqlServerName.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtSqlServerName.TextLoadType = CybeVia.TextLoadType.NormalCase
        Me.txtSqlServerName.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtSqlServerName.TextMaxLength = 0
        Me.txtSqlServerName.TextPasswordChar = Nothing
        '
        'KpTextBox2
        '
        Me.KpTextBox2.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.KpTextBox2.Location = New System.Drawing.Point(710, 62)
        Me.KpTextBox2.Name = "KpTextBox2"
        Me.KpTextBox2.Size = New System.Drawing.Size(215, 22)
        Me.KpTextBox2.TabIndex = 0
        Me.KpTextBox2.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.KpTextBox2.TextControl = ""
        Me.KpTextBox2.TextDecimalLen = 2
        Me.KpTextBox2.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.KpTextBox2.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.KpTextBox2.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.KpTextBox2.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.KpTextBox2.TextLoadType = CybeVia.TextLoadType.NormalCase
        Me.KpTextBox2.TextLocked = CybeVia.TextLocked.LockTrue
        Me.KpTextBox2.TextMaxLength = 0
        Me.KpTextBox2.TextPasswordChar = Nothing
        '
        'KpGroup3
        '
        Me.KpGroup3.Location = New System.Drawing.Point(604, 45)
        Me.KpGroup3.Name = "KpGroup3"
        Me.KpGroup3.Size = New System.Drawing.Size(333, 125)
        Me.KpGroup3.TabIndex = 12
        Me.KpGroup3.TextControl = "Sql"
        '
        'KpTextBox1
        '
        Me.KpTextBox1.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.KpTextBox1.Location = New System.Drawing.Point(117, 61)
        Me.KpTextBox1.Name = "KpTextBox1"
        Me.KpTextBox1.Size = New System.Drawing.Size(417, 22)
        Me.KpTextBox1.TabIndex = 0
        Me.KpTextBox1.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.KpTextBox1.TextControl = ""
        Me.KpTextBox1.TextDecimalLen = 2
        Me.KpTextBox1.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.KpTextBox1.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.KpTextBox1.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.KpTextBox1.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.KpTextBox1.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.KpTextBox1.TextLocked = CybeVia.TextLocked.LockFalse
        Me.KpTextBox1.TextMaxLength = 0
        Me.KpTextBox1.TextPasswordChar = Nothing
        '
        'KpGroup1
        '
        Me.KpGroup1.Location = New System.Drawing.Point(16, 45)
        Me.KpGroup1.Name = "KpGroup1"
        Me.KpGroup1.Size = New System.Drawing.Size(586, 47)
        Me.KpGroup1.TabIndex = 10
        Me.KpGroup1.TextControl = "Access"
        '
        'KpGroup2
        '
        Me.KpGroup2.Location = New System.Drawing.Point(5, 27)
        Me.KpGroup2.Name = "KpGroup2"
        Me.KpGroup2.Size = New System.Drawing.Size(993, 152)
        Me.KpGroup2.TabIndex = 11
        Me.KpGroup2.TextControl = "Specify Data Path"
        '
        'KpBackScreen1
        '
        Me.KpBackScreen1.BackColor = System.Drawing.Color.Silver
        Me.KpBackScreen1.Location = New System.Drawing.Point(0, 0)
        Me.KpBackScreen1.Name = "KpBackScreen1"
        Me.KpBackScreen1.Size = New System.Drawing.Size(1280, 658)
        Me.KpBackScreen1.TabIndex = 7
        Me.KpBackScreen1.TabStop = False
        '
        'ImportFromAcessSql
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1283, 718)
        Me.Controls.Add(Me.cmdDown)
        Me.Controls.Add(Me.cmdChange)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.CmdImport)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.txtPassword)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.txtUserName)
        Me.Controls.Add(Me.KpGroup5)
        Me.Controls.Add(Me.cmdSelect)
        Me.Controls.Add(Me.cmdQuit)
        Me.Controls.Add(Me.ListView1)
        Me.Controls.Add(Me.cmdUp)
        Me.Controls.Add(Me.KpGroup4)
        Me.Controls.Add(Me.cmdBrowseDataPath)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.txtSqlPassword)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.txtSqlUserID)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.txtSqlServerName)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.KpTextBox2)
        Me.Controls.Add(Me.KpGroup3)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.KpTextBox1)
        Me.Controls.Add(Me.KpGroup1)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.KpGroup2)
        Me.Controls.Add(Me.KpBackScreen1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.KeyPreview = True
        Me.Name = "ImportFromAcessSql"
        Me.ShowInTaskbar = False
        Me.Text = "ImportFromAcessSql"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents KpBackScreen1 As CybeVia.KPBackScreen
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents KpTextBox1 As KPTextBox
    Friend WithEvents KpGroup1 As CybeVia.KPGroup
    Friend WithEvents KpGroup2 As CybeVia.KPGroup
    Friend WithEvents KpGroup3 As CybeVia.KPGroup
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents KpTextBox2 As KPTextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtSqlServerName As KPTextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtSqlUserID As KPTextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents txtSqlPassword As KPTextBox
    Friend WithEvents cmdBrowseDataPath As System.Windows.Forms.Button
    Friend WithEvents KpGroup4 As CybeVia.KPGroup
    Friend WithEvents cmdDown As System.Windows.Forms.Button
    Friend WithEvents cmdUp As System.Windows.Forms.Button
    Friend WithEvents ListView1 As System.Windows.Forms.ListView
    Friend WithEvents cmdSelect As System.Windows.Forms.Button
    Friend WithEvents cmdQuit As System.Windows.Forms.Button
    Friend WithEvents KpGroup5 As CybeVia.KPGroup
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents txtPassword As CybeVia.KPTextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents txtUserName As CybeVia.KPTextBox
    Friend WithEvents CmdImport As System.Windows.Forms.Button
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents cmdChange As System.Windows.Forms.Button
End Class
