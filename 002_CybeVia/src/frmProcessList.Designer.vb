<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmProcessList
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
        Me.cmdSave = New System.Windows.Forms.Button
        Me.lblBottom = New System.Windows.Forms.Label
        Me.PictureBottom = New System.Windows.Forms.PictureBox
        Me.lblTitle = New System.Windows.Forms.Label
        Me.lblClose = New System.Windows.Forms.Label
        Me.lblp = New System.Windows.Forms.PictureBox
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.txtProcessList = New CybeVia.KPListDefault
        Me.lblProcessName = New System.Windows.Forms.Label
        Me.lblProcessRange = New System.Windows.Forms.Label
        Me.lblProcessGrp = New System.Windows.Forms.Label
        Me.txtProcessGrp = New CybeVia.KPListDefault
        Me.txtProcessRange = New CybeVia.KPListDefault
        CType(Me.PictureBottom, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblp, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'cmdSave
        '
        Me.cmdSave.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSave.Location = New System.Drawing.Point(112, 175)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(64, 23)
        Me.cmdSave.TabIndex = 3
        Me.cmdSave.Text = "Ok"
        Me.cmdSave.UseVisualStyleBackColor = True
        '
        'lblBottom
        '
        Me.lblBottom.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.lblBottom.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBottom.ForeColor = System.Drawing.Color.White
        Me.lblBottom.Location = New System.Drawing.Point(5, 223)
        Me.lblBottom.Name = "lblBottom"
        Me.lblBottom.Size = New System.Drawing.Size(273, 19)
        Me.lblBottom.TabIndex = 15555
        Me.lblBottom.Text = "Esc==> Quit     F2==> Save"
        Me.lblBottom.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'PictureBottom
        '
        Me.PictureBottom.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.PictureBottom.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBottom.Location = New System.Drawing.Point(0, 222)
        Me.PictureBottom.Name = "PictureBottom"
        Me.PictureBottom.Size = New System.Drawing.Size(282, 21)
        Me.PictureBottom.TabIndex = 15554
        Me.PictureBottom.TabStop = False
        '
        'lblTitle
        '
        Me.lblTitle.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.lblTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitle.ForeColor = System.Drawing.Color.White
        Me.lblTitle.Location = New System.Drawing.Point(29, 1)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(223, 17)
        Me.lblTitle.TabIndex = 15553
        Me.lblTitle.Text = "Select Process From List"
        Me.lblTitle.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblClose
        '
        Me.lblClose.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblClose.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblClose.Location = New System.Drawing.Point(263, 2)
        Me.lblClose.Name = "lblClose"
        Me.lblClose.Size = New System.Drawing.Size(18, 18)
        Me.lblClose.TabIndex = 15552
        Me.lblClose.Text = "X"
        Me.lblClose.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblp
        '
        Me.lblp.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.lblp.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblp.Location = New System.Drawing.Point(0, 0)
        Me.lblp.Name = "lblp"
        Me.lblp.Size = New System.Drawing.Size(282, 21)
        Me.lblp.TabIndex = 15551
        Me.lblp.TabStop = False
        '
        'PictureBox1
        '
        Me.PictureBox1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox1.Location = New System.Drawing.Point(0, 0)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(282, 243)
        Me.PictureBox1.TabIndex = 15558
        Me.PictureBox1.TabStop = False
        '
        'txtProcessList
        '
        Me.txtProcessList.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtProcessList.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.txtProcessList.Location = New System.Drawing.Point(107, 127)
        Me.txtProcessList.Name = "txtProcessList"
        Me.txtProcessList.Size = New System.Drawing.Size(167, 24)
        Me.txtProcessList.TabIndex = 2
        Me.txtProcessList.TextControl = ""
        Me.txtProcessList.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.txtProcessList.TextListHeight = 114
        '
        'lblProcessName
        '
        Me.lblProcessName.AutoSize = True
        Me.lblProcessName.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.lblProcessName.Location = New System.Drawing.Point(5, 129)
        Me.lblProcessName.Name = "lblProcessName"
        Me.lblProcessName.Size = New System.Drawing.Size(100, 17)
        Me.lblProcessName.TabIndex = 15559
        Me.lblProcessName.Text = "Process Name"
        '
        'lblProcessRange
        '
        Me.lblProcessRange.AutoSize = True
        Me.lblProcessRange.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.lblProcessRange.Location = New System.Drawing.Point(4, 90)
        Me.lblProcessRange.Name = "lblProcessRange"
        Me.lblProcessRange.Size = New System.Drawing.Size(105, 17)
        Me.lblProcessRange.TabIndex = 15560
        Me.lblProcessRange.Text = "Process Range"
        '
        'lblProcessGrp
        '
        Me.lblProcessGrp.AutoSize = True
        Me.lblProcessGrp.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.lblProcessGrp.Location = New System.Drawing.Point(4, 50)
        Me.lblProcessGrp.Name = "lblProcessGrp"
        Me.lblProcessGrp.Size = New System.Drawing.Size(89, 17)
        Me.lblProcessGrp.TabIndex = 15561
        Me.lblProcessGrp.Text = "Group Name"
        '
        'txtProcessGrp
        '
        Me.txtProcessGrp.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtProcessGrp.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.txtProcessGrp.Location = New System.Drawing.Point(106, 49)
        Me.txtProcessGrp.Name = "txtProcessGrp"
        Me.txtProcessGrp.Size = New System.Drawing.Size(167, 24)
        Me.txtProcessGrp.TabIndex = 0
        Me.txtProcessGrp.TextControl = ""
        Me.txtProcessGrp.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.txtProcessGrp.TextListHeight = 114
        '
        'txtProcessRange
        '
        Me.txtProcessRange.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtProcessRange.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.txtProcessRange.Location = New System.Drawing.Point(107, 89)
        Me.txtProcessRange.Name = "txtProcessRange"
        Me.txtProcessRange.Size = New System.Drawing.Size(167, 24)
        Me.txtProcessRange.TabIndex = 1
        Me.txtProcessRange.TextControl = ""
        Me.txtProcessRange.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.txtProcessRange.TextListHeight = 114
        '
        'frmProcessList
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(282, 243)
        Me.Controls.Add(Me.txtProcessRange)
        Me.Controls.Add(Me.txtProcessGrp)
        Me.Controls.Add(Me.lblProcessGrp)
        Me.Controls.Add(Me.lblProcessRange)
        Me.Controls.Add(Me.lblProcessName)
        Me.Controls.Add(Me.txtProcessList)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.lblBottom)
        Me.Controls.Add(Me.PictureBottom)
        Me.Controls.Add(Me.lblTitle)
        Me.Controls.Add(Me.lblClose)
        Me.Controls.Add(Me.lblp)
        Me.Controls.Add(Me.PictureBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.KeyPreview = True
        Me.Name = "frmProcessList"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "frmProcessList"
        CType(Me.PictureBottom, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblp, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents cmdSave As System.Windows.Forms.Button
    Friend WithEvents lblBottom As System.Windows.Forms.Label
    Friend WithEvents PictureBottom As System.Windows.Forms.PictureBox
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents lblClose As System.Windows.Forms.Label
    Friend WithEvents lblp As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents txtProcessList As CybeVia.KPListDefault
    Friend WithEvents lblProcessName As System.Windows.Forms.Label
    Friend WithEvents lblProcessRange As System.Windows.Forms.Label
    Friend WithEvents lblProcessGrp As System.Windows.Forms.Label
    Friend WithEvents txtProcessGrp As CybeVia.KPListDefault
    Friend WithEvents txtProcessRange As CybeVia.KPListDefault
End Class
