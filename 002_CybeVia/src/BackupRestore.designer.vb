<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class BackupRestore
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
        Me.cmdSave = New System.Windows.Forms.Button()
        Me.cmdSqlBackup = New System.Windows.Forms.Button()
        Me.cmdAcessBackup = New System.Windows.Forms.Button()
        Me.cmdSQLRestore = New System.Windows.Forms.Button()
        Me.cmdAcessRestore = New System.Windows.Forms.Button()
        Me.lblTitle = New System.Windows.Forms.Label()
        Me.KpTextBox1 = New CybeVia.KPTextBox()
        Me.KpTextBox2 = New CybeVia.KPTextBox()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'cmdSave
        '
        Me.cmdSave.Location = New System.Drawing.Point(151, 116)
        Me.cmdSave.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(124, 28)
        Me.cmdSave.TabIndex = 2
        Me.cmdSave.Text = "Browse"
        Me.cmdSave.UseVisualStyleBackColor = True
        '
        'cmdSqlBackup
        '
        Me.cmdSqlBackup.Location = New System.Drawing.Point(151, 80)
        Me.cmdSqlBackup.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdSqlBackup.Name = "cmdSqlBackup"
        Me.cmdSqlBackup.Size = New System.Drawing.Size(124, 28)
        Me.cmdSqlBackup.TabIndex = 3
        Me.cmdSqlBackup.Text = "Backup Sql"
        Me.cmdSqlBackup.UseVisualStyleBackColor = True
        '
        'cmdAcessBackup
        '
        Me.cmdAcessBackup.Location = New System.Drawing.Point(151, 44)
        Me.cmdAcessBackup.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdAcessBackup.Name = "cmdAcessBackup"
        Me.cmdAcessBackup.Size = New System.Drawing.Size(124, 28)
        Me.cmdAcessBackup.TabIndex = 4
        Me.cmdAcessBackup.Text = "Backup Access"
        Me.cmdAcessBackup.UseVisualStyleBackColor = True
        '
        'cmdSQLRestore
        '
        Me.cmdSQLRestore.Location = New System.Drawing.Point(464, 80)
        Me.cmdSQLRestore.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdSQLRestore.Name = "cmdSQLRestore"
        Me.cmdSQLRestore.Size = New System.Drawing.Size(124, 28)
        Me.cmdSQLRestore.TabIndex = 5
        Me.cmdSQLRestore.Text = "Restore Sql"
        Me.cmdSQLRestore.UseVisualStyleBackColor = True
        '
        'cmdAcessRestore
        '
        Me.cmdAcessRestore.Location = New System.Drawing.Point(464, 44)
        Me.cmdAcessRestore.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdAcessRestore.Name = "cmdAcessRestore"
        Me.cmdAcessRestore.Size = New System.Drawing.Size(124, 28)
        Me.cmdAcessRestore.TabIndex = 6
        Me.cmdAcessRestore.Text = "Restore Acess"
        Me.cmdAcessRestore.UseVisualStyleBackColor = True
        '
        'lblTitle
        '
        Me.lblTitle.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitle.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblTitle.Location = New System.Drawing.Point(112, 166)
        Me.lblTitle.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(508, 31)
        Me.lblTitle.TabIndex = 23
        Me.lblTitle.Text = "Please specify the SuperUser Name and Password"
        Me.lblTitle.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'KpTextBox1
        '
        Me.KpTextBox1.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.KpTextBox1.Location = New System.Drawing.Point(13, 9)
        Me.KpTextBox1.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.KpTextBox1.Name = "KpTextBox1"
        Me.KpTextBox1.Size = New System.Drawing.Size(368, 27)
        Me.KpTextBox1.TabIndex = 24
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
        'KpTextBox2
        '
        Me.KpTextBox2.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.KpTextBox2.Location = New System.Drawing.Point(389, 9)
        Me.KpTextBox2.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.KpTextBox2.Name = "KpTextBox2"
        Me.KpTextBox2.Size = New System.Drawing.Size(368, 27)
        Me.KpTextBox2.TabIndex = 25
        Me.KpTextBox2.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.KpTextBox2.TextControl = ""
        Me.KpTextBox2.TextDecimalLen = 2
        Me.KpTextBox2.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.KpTextBox2.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.KpTextBox2.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.KpTextBox2.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.KpTextBox2.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.KpTextBox2.TextLocked = CybeVia.TextLocked.LockFalse
        Me.KpTextBox2.TextMaxLength = 0
        Me.KpTextBox2.TextPasswordChar = Nothing
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(464, 116)
        Me.Button1.Margin = New System.Windows.Forms.Padding(4)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(124, 28)
        Me.Button1.TabIndex = 26
        Me.Button1.Text = "Browse"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'BackupRestore
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(767, 279)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.KpTextBox2)
        Me.Controls.Add(Me.KpTextBox1)
        Me.Controls.Add(Me.lblTitle)
        Me.Controls.Add(Me.cmdAcessRestore)
        Me.Controls.Add(Me.cmdSQLRestore)
        Me.Controls.Add(Me.cmdAcessBackup)
        Me.Controls.Add(Me.cmdSqlBackup)
        Me.Controls.Add(Me.cmdSave)
        Me.Name = "BackupRestore"
        Me.Text = "BackupRestore"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents cmdSave As System.Windows.Forms.Button
    Friend WithEvents cmdSqlBackup As System.Windows.Forms.Button
    Friend WithEvents cmdAcessBackup As System.Windows.Forms.Button
    Friend WithEvents cmdSQLRestore As System.Windows.Forms.Button
    Friend WithEvents cmdAcessRestore As System.Windows.Forms.Button
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents KpTextBox1 As CybeVia.KPTextBox
    Friend WithEvents KpTextBox2 As CybeVia.KPTextBox
    Friend WithEvents Button1 As System.Windows.Forms.Button
End Class
