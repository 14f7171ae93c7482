<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmModel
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
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.RadBasic = New System.Windows.Forms.RadioButton()
        Me.RadPrem = New System.Windows.Forms.RadioButton()
        Me.RadStandard = New System.Windows.Forms.RadioButton()
        Me.RadEntrprise = New System.Windows.Forms.RadioButton()
        Me.RadNano = New System.Windows.Forms.RadioButton()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.RadMsSQL = New System.Windows.Forms.RadioButton()
        Me.RadAccess = New System.Windows.Forms.RadioButton()
        Me.cmdQuit = New System.Windows.Forms.Button()
        Me.cmdSave = New System.Windows.Forms.Button()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.RadMultiUser = New System.Windows.Forms.RadioButton()
        Me.RadSingleUser = New System.Windows.Forms.RadioButton()
        Me.KpBackScreen1 = New KPBackScreen()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox3
        '
        Me.GroupBox3.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox3.Controls.Add(Me.RadBasic)
        Me.GroupBox3.Controls.Add(Me.RadPrem)
        Me.GroupBox3.Controls.Add(Me.RadStandard)
        Me.GroupBox3.Controls.Add(Me.RadEntrprise)
        Me.GroupBox3.Controls.Add(Me.RadNano)
        Me.GroupBox3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.GroupBox3.Location = New System.Drawing.Point(18, 129)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(415, 108)
        Me.GroupBox3.TabIndex = 13
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Select Edition"
        '
        'RadBasic
        '
        Me.RadBasic.AutoSize = True
        Me.RadBasic.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RadBasic.ForeColor = System.Drawing.Color.Black
        Me.RadBasic.Location = New System.Drawing.Point(22, 25)
        Me.RadBasic.Name = "RadBasic"
        Me.RadBasic.Size = New System.Drawing.Size(119, 24)
        Me.RadBasic.TabIndex = 7
        Me.RadBasic.Text = "Basic Edition"
        Me.RadBasic.UseVisualStyleBackColor = True
        '
        'RadPrem
        '
        Me.RadPrem.AutoSize = True
        Me.RadPrem.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RadPrem.ForeColor = System.Drawing.Color.Black
        Me.RadPrem.Location = New System.Drawing.Point(234, 108)
        Me.RadPrem.Name = "RadPrem"
        Me.RadPrem.Size = New System.Drawing.Size(142, 24)
        Me.RadPrem.TabIndex = 6
        Me.RadPrem.Text = "Premium Edition"
        Me.RadPrem.UseVisualStyleBackColor = True
        Me.RadPrem.Visible = False
        '
        'RadStandard
        '
        Me.RadStandard.AutoSize = True
        Me.RadStandard.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RadStandard.ForeColor = System.Drawing.Color.Black
        Me.RadStandard.Location = New System.Drawing.Point(227, 25)
        Me.RadStandard.Name = "RadStandard"
        Me.RadStandard.Size = New System.Drawing.Size(146, 24)
        Me.RadStandard.TabIndex = 5
        Me.RadStandard.Text = "Standard Edition"
        Me.RadStandard.UseVisualStyleBackColor = True
        '
        'RadEntrprise
        '
        Me.RadEntrprise.AutoSize = True
        Me.RadEntrprise.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RadEntrprise.ForeColor = System.Drawing.Color.Black
        Me.RadEntrprise.Location = New System.Drawing.Point(227, 63)
        Me.RadEntrprise.Name = "RadEntrprise"
        Me.RadEntrprise.Size = New System.Drawing.Size(113, 24)
        Me.RadEntrprise.TabIndex = 4
        Me.RadEntrprise.Text = "ERP Edition"
        Me.RadEntrprise.UseVisualStyleBackColor = True
        '
        'RadNano
        '
        Me.RadNano.AutoSize = True
        Me.RadNano.Checked = True
        Me.RadNano.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RadNano.ForeColor = System.Drawing.Color.Black
        Me.RadNano.Location = New System.Drawing.Point(100, 108)
        Me.RadNano.Name = "RadNano"
        Me.RadNano.Size = New System.Drawing.Size(118, 24)
        Me.RadNano.TabIndex = 2
        Me.RadNano.TabStop = True
        Me.RadNano.Text = "Nano Edition"
        Me.RadNano.UseVisualStyleBackColor = True
        Me.RadNano.Visible = False
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox1.Controls.Add(Me.RadMsSQL)
        Me.GroupBox1.Controls.Add(Me.RadAccess)
        Me.GroupBox1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.GroupBox1.Location = New System.Drawing.Point(18, 34)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(415, 80)
        Me.GroupBox1.TabIndex = 16
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Database Type"
        '
        'RadMsSQL
        '
        Me.RadMsSQL.AutoSize = True
        Me.RadMsSQL.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RadMsSQL.ForeColor = System.Drawing.Color.Black
        Me.RadMsSQL.Location = New System.Drawing.Point(227, 29)
        Me.RadMsSQL.Name = "RadMsSQL"
        Me.RadMsSQL.Size = New System.Drawing.Size(137, 24)
        Me.RadMsSQL.TabIndex = 3
        Me.RadMsSQL.Text = "MS SQL Server"
        Me.RadMsSQL.UseVisualStyleBackColor = True
        Me.RadMsSQL.Visible = False
        '
        'RadAccess
        '
        Me.RadAccess.AutoSize = True
        Me.RadAccess.Checked = True
        Me.RadAccess.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RadAccess.ForeColor = System.Drawing.Color.Black
        Me.RadAccess.Location = New System.Drawing.Point(22, 29)
        Me.RadAccess.Name = "RadAccess"
        Me.RadAccess.Size = New System.Drawing.Size(107, 24)
        Me.RadAccess.TabIndex = 2
        Me.RadAccess.TabStop = True
        Me.RadAccess.Text = "MS Access"
        Me.RadAccess.UseVisualStyleBackColor = True
        '
        'cmdQuit
        '
        Me.cmdQuit.Location = New System.Drawing.Point(344, 402)
        Me.cmdQuit.Name = "cmdQuit"
        Me.cmdQuit.Size = New System.Drawing.Size(94, 33)
        Me.cmdQuit.TabIndex = 15
        Me.cmdQuit.Text = "Quit"
        Me.cmdQuit.UseVisualStyleBackColor = True
        '
        'cmdSave
        '
        Me.cmdSave.Location = New System.Drawing.Point(245, 404)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(93, 31)
        Me.cmdSave.TabIndex = 14
        Me.cmdSave.Text = "Save"
        Me.cmdSave.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.GroupBox4)
        Me.GroupBox2.Controls.Add(Me.GroupBox1)
        Me.GroupBox2.Controls.Add(Me.cmdQuit)
        Me.GroupBox2.Controls.Add(Me.cmdSave)
        Me.GroupBox2.Controls.Add(Me.GroupBox3)
        Me.GroupBox2.Location = New System.Drawing.Point(2, 25)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(460, 441)
        Me.GroupBox2.TabIndex = 17
        Me.GroupBox2.TabStop = False
        '
        'GroupBox4
        '
        Me.GroupBox4.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox4.Controls.Add(Me.RadMultiUser)
        Me.GroupBox4.Controls.Add(Me.RadSingleUser)
        Me.GroupBox4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.GroupBox4.Location = New System.Drawing.Point(17, 247)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(415, 80)
        Me.GroupBox4.TabIndex = 17
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "User Type"
        '
        'RadMultiUser
        '
        Me.RadMultiUser.AutoSize = True
        Me.RadMultiUser.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RadMultiUser.ForeColor = System.Drawing.Color.Black
        Me.RadMultiUser.Location = New System.Drawing.Point(234, 29)
        Me.RadMultiUser.Name = "RadMultiUser"
        Me.RadMultiUser.Size = New System.Drawing.Size(98, 24)
        Me.RadMultiUser.TabIndex = 3
        Me.RadMultiUser.Text = "Multi User"
        Me.RadMultiUser.UseVisualStyleBackColor = True
        '
        'RadSingleUser
        '
        Me.RadSingleUser.AutoSize = True
        Me.RadSingleUser.Checked = True
        Me.RadSingleUser.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RadSingleUser.ForeColor = System.Drawing.Color.Black
        Me.RadSingleUser.Location = New System.Drawing.Point(22, 29)
        Me.RadSingleUser.Name = "RadSingleUser"
        Me.RadSingleUser.Size = New System.Drawing.Size(109, 24)
        Me.RadSingleUser.TabIndex = 2
        Me.RadSingleUser.TabStop = True
        Me.RadSingleUser.Text = "Single User"
        Me.RadSingleUser.UseVisualStyleBackColor = True
        '
        'KpBackScreen1
        '
        Me.KpBackScreen1.BackColor = System.Drawing.Color.Silver
        Me.KpBackScreen1.Location = New System.Drawing.Point(0, 0)
        Me.KpBackScreen1.Name = "KpBackScreen1"
        Me.KpBackScreen1.Size = New System.Drawing.Size(1280, 658)
        Me.KpBackScreen1.TabIndex = 0
        Me.KpBackScreen1.TabStop = False
        '
        'frmModel
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1280, 656)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.KpBackScreen1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.KeyPreview = True
        Me.Name = "frmModel"
        Me.ShowInTaskbar = False
        Me.Text = "frmModel"
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents KpBackScreen1 As CybeVia.KPBackScreen
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents RadEntrprise As System.Windows.Forms.RadioButton
    Friend WithEvents RadNano As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents RadMsSQL As System.Windows.Forms.RadioButton
    Friend WithEvents RadAccess As System.Windows.Forms.RadioButton
    Friend WithEvents cmdQuit As System.Windows.Forms.Button
    Friend WithEvents cmdSave As System.Windows.Forms.Button
    Friend WithEvents RadPrem As System.Windows.Forms.RadioButton
    Friend WithEvents RadStandard As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents RadBasic As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents RadMultiUser As System.Windows.Forms.RadioButton
    Friend WithEvents RadSingleUser As System.Windows.Forms.RadioButton
End Class
