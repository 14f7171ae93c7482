<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmPendPackVchList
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
        Me.lblp = New System.Windows.Forms.PictureBox
        Me.PictureBottom = New System.Windows.Forms.PictureBox
        Me.ListPendingVch = New System.Windows.Forms.ListView
        Me.cmdQuit = New System.Windows.Forms.Button
        Me.cmdSave = New System.Windows.Forms.Button
        Me.lblClose = New System.Windows.Forms.Label
        Me.lblTitle = New System.Windows.Forms.Label
        Me.lblBottom = New System.Windows.Forms.Label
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
        Me.PictureBox1.Size = New System.Drawing.Size(320, 392)
        Me.PictureBox1.TabIndex = 15373
        Me.PictureBox1.TabStop = False
        '
        'lblp
        '
        Me.lblp.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.lblp.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblp.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblp.Location = New System.Drawing.Point(0, 0)
        Me.lblp.Name = "lblp"
        Me.lblp.Size = New System.Drawing.Size(320, 21)
        Me.lblp.TabIndex = 15374
        Me.lblp.TabStop = False
        '
        'PictureBottom
        '
        Me.PictureBottom.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.PictureBottom.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.PictureBottom.Location = New System.Drawing.Point(0, 371)
        Me.PictureBottom.Name = "PictureBottom"
        Me.PictureBottom.Size = New System.Drawing.Size(320, 21)
        Me.PictureBottom.TabIndex = 15375
        Me.PictureBottom.TabStop = False
        '
        'ListPendingVch
        '
        Me.ListPendingVch.BackColor = System.Drawing.Color.White
        Me.ListPendingVch.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ListPendingVch.Font = New System.Drawing.Font("Verdana", 12.0!)
        Me.ListPendingVch.ForeColor = System.Drawing.Color.Black
        Me.ListPendingVch.FullRowSelect = True
        Me.ListPendingVch.GridLines = True
        Me.ListPendingVch.Location = New System.Drawing.Point(12, 27)
        Me.ListPendingVch.Name = "ListPendingVch"
        Me.ListPendingVch.Size = New System.Drawing.Size(304, 309)
        Me.ListPendingVch.TabIndex = 0
        Me.ListPendingVch.UseCompatibleStateImageBehavior = False
        Me.ListPendingVch.View = System.Windows.Forms.View.Details
        '
        'cmdQuit
        '
        Me.cmdQuit.Location = New System.Drawing.Point(159, 342)
        Me.cmdQuit.Name = "cmdQuit"
        Me.cmdQuit.Size = New System.Drawing.Size(93, 23)
        Me.cmdQuit.TabIndex = 2
        Me.cmdQuit.Text = "Quit"
        Me.cmdQuit.UseVisualStyleBackColor = True
        '
        'cmdSave
        '
        Me.cmdSave.Location = New System.Drawing.Point(60, 342)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(93, 23)
        Me.cmdSave.TabIndex = 1
        Me.cmdSave.Text = "Ok"
        Me.cmdSave.UseVisualStyleBackColor = True
        '
        'lblClose
        '
        Me.lblClose.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblClose.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblClose.Location = New System.Drawing.Point(298, 2)
        Me.lblClose.Name = "lblClose"
        Me.lblClose.Size = New System.Drawing.Size(18, 18)
        Me.lblClose.TabIndex = 15379
        Me.lblClose.Text = "X"
        Me.lblClose.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblTitle
        '
        Me.lblTitle.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.lblTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitle.ForeColor = System.Drawing.Color.White
        Me.lblTitle.Location = New System.Drawing.Point(4, 2)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(288, 17)
        Me.lblTitle.TabIndex = 15380
        Me.lblTitle.Text = "Select Voucher No."
        Me.lblTitle.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblBottom
        '
        Me.lblBottom.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.lblBottom.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBottom.ForeColor = System.Drawing.Color.White
        Me.lblBottom.Location = New System.Drawing.Point(4, 372)
        Me.lblBottom.Name = "lblBottom"
        Me.lblBottom.Size = New System.Drawing.Size(312, 19)
        Me.lblBottom.TabIndex = 15381
        Me.lblBottom.Text = "Esc==> Quit     F2==> Save"
        Me.lblBottom.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'FrmPendPackVchList
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(320, 392)
        Me.Controls.Add(Me.lblBottom)
        Me.Controls.Add(Me.lblTitle)
        Me.Controls.Add(Me.lblClose)
        Me.Controls.Add(Me.cmdQuit)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.ListPendingVch)
        Me.Controls.Add(Me.PictureBottom)
        Me.Controls.Add(Me.lblp)
        Me.Controls.Add(Me.PictureBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.KeyPreview = True
        Me.Name = "FrmPendPackVchList"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "FrmPendPackVchList"
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblp, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBottom, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents lblp As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBottom As System.Windows.Forms.PictureBox
    Friend WithEvents ListPendingVch As System.Windows.Forms.ListView
    Friend WithEvents cmdQuit As System.Windows.Forms.Button
    Friend WithEvents cmdSave As System.Windows.Forms.Button
    Friend WithEvents lblClose As System.Windows.Forms.Label
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents lblBottom As System.Windows.Forms.Label
End Class
