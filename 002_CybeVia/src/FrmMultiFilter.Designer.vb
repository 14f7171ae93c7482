<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmMultiFilter
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lblAccount = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.cmdSave = New System.Windows.Forms.Button
        Me.lblTitle = New System.Windows.Forms.Label
        Me.CmdQuit = New System.Windows.Forms.Button
        Me.Label11 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.ListMaster = New KPListDefault
        Me.ListFields = New KPListDefault
        Me.KpTextBox1 = New KPTextBox
        Me.KpGridV1 = New KPGridV
        Me.KpGroup1 = New KPGroup
        Me.SuspendLayout()
        '
        'lblAccount
        '
        Me.lblAccount.BackColor = System.Drawing.Color.White
        Me.lblAccount.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAccount.Location = New System.Drawing.Point(12, 38)
        Me.lblAccount.Name = "lblAccount"
        Me.lblAccount.Size = New System.Drawing.Size(802, 27)
        Me.lblAccount.TabIndex = 15203
        Me.lblAccount.Text = "Configure Multiple Filters"
        Me.lblAccount.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label4
        '
        Me.Label4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(1160, 4)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(18, 18)
        Me.Label4.TabIndex = 15202
        Me.Label4.Text = "X"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.SystemColors.ControlDark
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(12, 9)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(179, 16)
        Me.Label3.TabIndex = 15201
        Me.Label3.Text = "Configure Multiple Filters"
        '
        'cmdSave
        '
        Me.cmdSave.Location = New System.Drawing.Point(298, 372)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(93, 23)
        Me.cmdSave.TabIndex = 1003
        Me.cmdSave.Text = "Save"
        Me.cmdSave.UseVisualStyleBackColor = True
        '
        'lblTitle
        '
        Me.lblTitle.BackColor = System.Drawing.SystemColors.ControlDark
        Me.lblTitle.Location = New System.Drawing.Point(2, 3)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(1176, 22)
        Me.lblTitle.TabIndex = 15200
        '
        'CmdQuit
        '
        Me.CmdQuit.Location = New System.Drawing.Point(406, 372)
        Me.CmdQuit.Name = "CmdQuit"
        Me.CmdQuit.Size = New System.Drawing.Size(93, 23)
        Me.CmdQuit.TabIndex = 1004
        Me.CmdQuit.Text = "Quit"
        Me.CmdQuit.UseVisualStyleBackColor = True
        '
        'Label11
        '
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(12, 308)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(110, 20)
        Me.Label11.TabIndex = 15377
        Me.Label11.Text = "Formula for Filter"
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label1.Location = New System.Drawing.Point(263, 331)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(298, 20)
        Me.Label1.TabIndex = 15379
        Me.Label1.Text = "Example  :  (F1 or F2);(F1 And  (F1 or F2))"
        '
        'ListMaster
        '
        Me.ListMaster.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ListMaster.ListLoadType = ListLoadType.AccCategory
        Me.ListMaster.Location = New System.Drawing.Point(221, 134)
        Me.ListMaster.Name = "ListMaster"
        Me.ListMaster.Size = New System.Drawing.Size(209, 26)
        Me.ListMaster.TabIndex = 15380
        Me.ListMaster.TextControl = ""
        Me.ListMaster.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.ListMaster.Visible = False
        '
        'ListFields
        '
        Me.ListFields.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ListFields.ListLoadType = ListLoadType.AccCategory
        Me.ListFields.Location = New System.Drawing.Point(221, 176)
        Me.ListFields.Name = "ListFields"
        Me.ListFields.Size = New System.Drawing.Size(209, 26)
        Me.ListFields.TabIndex = 15211
        Me.ListFields.TextControl = ""
        Me.ListFields.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.ListFields.Visible = False
        '
        'KpTextBox1
        '
        Me.KpTextBox1.Location = New System.Drawing.Point(128, 303)
        Me.KpTextBox1.Name = "KpTextBox1"
        Me.KpTextBox1.Size = New System.Drawing.Size(696, 25)
        Me.KpTextBox1.TabIndex = 1002
        Me.KpTextBox1.TextControl = ""
        Me.KpTextBox1.TextDecimalLen = 2
        Me.KpTextBox1.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.KpTextBox1.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.KpTextBox1.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.KpTextBox1.TextLocked = CybeVia.TextLocked.LockFalse
        Me.KpTextBox1.TextMaxLength = 40
        Me.KpTextBox1.TextPasswordChar = Nothing
        '
        'KpGridV1
        '
        Me.KpGridV1.BackColor = System.Drawing.Color.Transparent
        Me.KpGridV1.Location = New System.Drawing.Point(15, 68)
        Me.KpGridV1.Name = "KpGridV1"
        Me.KpGridV1.Size = New System.Drawing.Size(760, 225)
        Me.KpGridV1.TabIndex = 1001
        '
        'KpGroup1
        '
        Me.KpGroup1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.KpGroup1.Location = New System.Drawing.Point(3, 3)
        Me.KpGroup1.Name = "KpGroup1"
        Me.KpGroup1.Size = New System.Drawing.Size(833, 404)
        Me.KpGroup1.TabIndex = 15199
        Me.KpGroup1.TextControl = ""
        '
        'FrmMultiFilter
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(836, 407)
        Me.Controls.Add(Me.ListMaster)
        Me.Controls.Add(Me.ListFields)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.KpTextBox1)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.CmdQuit)
        Me.Controls.Add(Me.KpGridV1)
        Me.Controls.Add(Me.lblAccount)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.lblTitle)
        Me.Controls.Add(Me.KpGroup1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "FrmMultiFilter"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "FrmMultiFilter"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ListFields As KPListDefault
    Friend WithEvents KpGridV1 As KPGridV
    Friend WithEvents lblAccount As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents cmdSave As System.Windows.Forms.Button
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents KpGroup1 As KPGroup
    Friend WithEvents CmdQuit As System.Windows.Forms.Button
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents KpTextBox1 As KPTextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents ListMaster As KPListDefault
End Class
