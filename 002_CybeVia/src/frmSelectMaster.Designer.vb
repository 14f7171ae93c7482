<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSelectMaster
    Inherits System.Windows.Forms.Form

    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.CheckedListBox1 = New System.Windows.Forms.CheckedListBox
        Me.CmdQuit = New System.Windows.Forms.Button
        Me.CmdSelectAll = New System.Windows.Forms.Button
        Me.RadioButton1 = New System.Windows.Forms.RadioButton
        Me.RadioButton2 = New System.Windows.Forms.RadioButton
        Me.CmdShowList = New System.Windows.Forms.Button
        Me.CmdOk = New System.Windows.Forms.Button
        Me.txtGrpName = New CybeVia.KPListBox
        Me.KpGroup3 = New CybeVia.KPGroup
        Me.KpGroup2 = New CybeVia.KPGroup
        Me.KpGroup1 = New CybeVia.KPGroup
        Me.KpBackScreen1 = New CybeVia.KPBackScreen
        Me.SuspendLayout()
        '
        'CheckedListBox1
        '
        Me.CheckedListBox1.CheckOnClick = True
        Me.CheckedListBox1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CheckedListBox1.FormattingEnabled = True
        Me.CheckedListBox1.Location = New System.Drawing.Point(21, 126)
        Me.CheckedListBox1.Name = "CheckedListBox1"
        Me.CheckedListBox1.Size = New System.Drawing.Size(368, 344)
        Me.CheckedListBox1.TabIndex = 4
        '
        'CmdQuit
        '
        Me.CmdQuit.Location = New System.Drawing.Point(221, 522)
        Me.CmdQuit.Name = "CmdQuit"
        Me.CmdQuit.Size = New System.Drawing.Size(61, 24)
        Me.CmdQuit.TabIndex = 6
        Me.CmdQuit.Text = "Quit"
        Me.CmdQuit.UseVisualStyleBackColor = True
        '
        'CmdSelectAll
        '
        Me.CmdSelectAll.Location = New System.Drawing.Point(21, 483)
        Me.CmdSelectAll.Name = "CmdSelectAll"
        Me.CmdSelectAll.Size = New System.Drawing.Size(69, 23)
        Me.CmdSelectAll.TabIndex = 7
        Me.CmdSelectAll.Text = "Select All"
        Me.CmdSelectAll.UseVisualStyleBackColor = True
        '
        'RadioButton1
        '
        Me.RadioButton1.AutoSize = True
        Me.RadioButton1.Checked = True
        Me.RadioButton1.Location = New System.Drawing.Point(28, 59)
        Me.RadioButton1.Name = "RadioButton1"
        Me.RadioButton1.Size = New System.Drawing.Size(84, 17)
        Me.RadioButton1.TabIndex = 0
        Me.RadioButton1.TabStop = True
        Me.RadioButton1.Text = "All Accounts"
        Me.RadioButton1.UseVisualStyleBackColor = True
        '
        'RadioButton2
        '
        Me.RadioButton2.AutoSize = True
        Me.RadioButton2.Location = New System.Drawing.Point(28, 84)
        Me.RadioButton2.Name = "RadioButton2"
        Me.RadioButton2.Size = New System.Drawing.Size(97, 17)
        Me.RadioButton2.TabIndex = 1
        Me.RadioButton2.Text = "Account Group"
        Me.RadioButton2.UseVisualStyleBackColor = True
        '
        'CmdShowList
        '
        Me.CmdShowList.Location = New System.Drawing.Point(325, 55)
        Me.CmdShowList.Name = "CmdShowList"
        Me.CmdShowList.Size = New System.Drawing.Size(64, 23)
        Me.CmdShowList.TabIndex = 3
        Me.CmdShowList.Text = "Show List"
        Me.CmdShowList.UseVisualStyleBackColor = True
        '
        'CmdOk
        '
        Me.CmdOk.Location = New System.Drawing.Point(157, 522)
        Me.CmdOk.Name = "CmdOk"
        Me.CmdOk.Size = New System.Drawing.Size(59, 25)
        Me.CmdOk.TabIndex = 5
        Me.CmdOk.Text = "Ok"
        Me.CmdOk.UseVisualStyleBackColor = True
        '
        'txtGrpName
        '
        Me.txtGrpName.ListLoadType = CybeVia.ListLoadType.AccountGrp
        Me.txtGrpName.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.txtGrpName.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.txtGrpName.Location = New System.Drawing.Point(135, 82)
        Me.txtGrpName.Name = "txtGrpName"
        Me.txtGrpName.Size = New System.Drawing.Size(256, 22)
        Me.txtGrpName.TabIndex = 2
        Me.txtGrpName.TextControl = ""
        Me.txtGrpName.TextListHeight = 114
        Me.txtGrpName.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtGrpName.TextListValid = CybeVia.TextListValid.ValidTrue
        Me.txtGrpName.Visible = False
        '
        'KpGroup3
        '
        Me.KpGroup3.Location = New System.Drawing.Point(10, 111)
        Me.KpGroup3.Name = "KpGroup3"
        Me.KpGroup3.Size = New System.Drawing.Size(391, 405)
        Me.KpGroup3.TabIndex = 15232
        Me.KpGroup3.TextControl = ""
        '
        'KpGroup2
        '
        Me.KpGroup2.Location = New System.Drawing.Point(10, 40)
        Me.KpGroup2.Name = "KpGroup2"
        Me.KpGroup2.Size = New System.Drawing.Size(391, 73)
        Me.KpGroup2.TabIndex = 15230
        Me.KpGroup2.TextControl = ""
        '
        'KpGroup1
        '
        Me.KpGroup1.Location = New System.Drawing.Point(3, 26)
        Me.KpGroup1.Name = "KpGroup1"
        Me.KpGroup1.Size = New System.Drawing.Size(412, 540)
        Me.KpGroup1.TabIndex = 15223
        Me.KpGroup1.TextControl = ""
        '
        'KpBackScreen1
        '
        Me.KpBackScreen1.BackColor = System.Drawing.Color.Silver
        Me.KpBackScreen1.Location = New System.Drawing.Point(2, 1)
        Me.KpBackScreen1.Name = "KpBackScreen1"
        Me.KpBackScreen1.Size = New System.Drawing.Size(1280, 658)
        Me.KpBackScreen1.TabIndex = 15222
        Me.KpBackScreen1.TabStop = False
        '
        'frmSelectMaster
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1195, 782)
        Me.Controls.Add(Me.CmdShowList)
        Me.Controls.Add(Me.txtGrpName)
        Me.Controls.Add(Me.CheckedListBox1)
        Me.Controls.Add(Me.CmdSelectAll)
        Me.Controls.Add(Me.CmdOk)
        Me.Controls.Add(Me.CmdQuit)
        Me.Controls.Add(Me.KpGroup3)
        Me.Controls.Add(Me.RadioButton2)
        Me.Controls.Add(Me.RadioButton1)
        Me.Controls.Add(Me.KpGroup2)
        Me.Controls.Add(Me.KpGroup1)
        Me.Controls.Add(Me.KpBackScreen1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.KeyPreview = True
        Me.Name = "frmSelectMaster"
        Me.ShowInTaskbar = False
        Me.Text = "frmSelectMaster"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents CheckedListBox1 As System.Windows.Forms.CheckedListBox
    Friend WithEvents CmdQuit As System.Windows.Forms.Button
    Friend WithEvents CmdSelectAll As System.Windows.Forms.Button
    Friend WithEvents KpBackScreen1 As CybeVia.KPBackScreen
    Friend WithEvents KpGroup1 As CybeVia.KPGroup
    Friend WithEvents RadioButton1 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton2 As System.Windows.Forms.RadioButton
    Friend WithEvents txtGrpName As CybeVia.KPListBox
    Friend WithEvents KpGroup2 As CybeVia.KPGroup
    Friend WithEvents CmdShowList As System.Windows.Forms.Button
    Friend WithEvents KpGroup3 As CybeVia.KPGroup
    Friend WithEvents CmdOk As System.Windows.Forms.Button
End Class
