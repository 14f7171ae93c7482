<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmAskPrint
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.cmdQuit = New System.Windows.Forms.Button()
        Me.cmdSave = New System.Windows.Forms.Button()
        Me.lblBottom = New System.Windows.Forms.Label()
        Me.lblTitle = New System.Windows.Forms.Label()
        Me.lblClose = New System.Windows.Forms.Label()
        Me.lblp = New System.Windows.Forms.PictureBox()
        Me.PictureBottom = New System.Windows.Forms.PictureBox()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.lblWorkingArea = New System.Windows.Forms.Label()
        Me.lblProcessName = New System.Windows.Forms.Label()
        Me.txtProcess = New CybeVia.KPListDefault()
        Me.txtProcessName = New CybeVia.KPListBox()
        CType(Me.lblp, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBottom, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'cmdQuit
        '
        Me.cmdQuit.Location = New System.Drawing.Point(210, 117)
        Me.cmdQuit.Name = "cmdQuit"
        Me.cmdQuit.Size = New System.Drawing.Size(93, 23)
        Me.cmdQuit.TabIndex = 514
        Me.cmdQuit.Text = "Quit"
        Me.cmdQuit.UseVisualStyleBackColor = True
        '
        'cmdSave
        '
        Me.cmdSave.Location = New System.Drawing.Point(112, 117)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(93, 23)
        Me.cmdSave.TabIndex = 513
        Me.cmdSave.Text = "OK"
        Me.cmdSave.UseVisualStyleBackColor = True
        '
        'lblBottom
        '
        Me.lblBottom.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.lblBottom.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBottom.ForeColor = System.Drawing.Color.White
        Me.lblBottom.Location = New System.Drawing.Point(45, 375)
        Me.lblBottom.Name = "lblBottom"
        Me.lblBottom.Size = New System.Drawing.Size(767, 19)
        Me.lblBottom.TabIndex = 15526
        Me.lblBottom.Text = "Esc==> Quit     F2==> Save"
        Me.lblBottom.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblTitle
        '
        Me.lblTitle.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.lblTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitle.ForeColor = System.Drawing.Color.White
        Me.lblTitle.Location = New System.Drawing.Point(12, 3)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(465, 17)
        Me.lblTitle.TabIndex = 15525
        Me.lblTitle.Text = "Work Order Print Option"
        Me.lblTitle.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblClose
        '
        Me.lblClose.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblClose.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblClose.Location = New System.Drawing.Point(829, 39)
        Me.lblClose.Name = "lblClose"
        Me.lblClose.Size = New System.Drawing.Size(18, 18)
        Me.lblClose.TabIndex = 15524
        Me.lblClose.Text = "X"
        Me.lblClose.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblp
        '
        Me.lblp.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.lblp.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblp.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblp.Location = New System.Drawing.Point(0, 0)
        Me.lblp.Name = "lblp"
        Me.lblp.Size = New System.Drawing.Size(500, 21)
        Me.lblp.TabIndex = 15523
        Me.lblp.TabStop = False
        '
        'PictureBottom
        '
        Me.PictureBottom.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.PictureBottom.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.PictureBottom.Location = New System.Drawing.Point(0, 229)
        Me.PictureBottom.Name = "PictureBottom"
        Me.PictureBottom.Size = New System.Drawing.Size(500, 21)
        Me.PictureBottom.TabIndex = 15522
        Me.PictureBottom.TabStop = False
        '
        'PictureBox1
        '
        Me.PictureBox1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PictureBox1.Location = New System.Drawing.Point(0, 0)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(500, 250)
        Me.PictureBox1.TabIndex = 15521
        Me.PictureBox1.TabStop = False
        '
        'lblWorkingArea
        '
        Me.lblWorkingArea.AutoSize = True
        Me.lblWorkingArea.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblWorkingArea.Location = New System.Drawing.Point(12, 34)
        Me.lblWorkingArea.Name = "lblWorkingArea"
        Me.lblWorkingArea.Size = New System.Drawing.Size(94, 16)
        Me.lblWorkingArea.TabIndex = 15535
        Me.lblWorkingArea.Text = "Show Process"
        '
        'lblProcessName
        '
        Me.lblProcessName.AutoSize = True
        Me.lblProcessName.Enabled = False
        Me.lblProcessName.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblProcessName.Location = New System.Drawing.Point(12, 62)
        Me.lblProcessName.Name = "lblProcessName"
        Me.lblProcessName.Size = New System.Drawing.Size(98, 16)
        Me.lblProcessName.TabIndex = 15534
        Me.lblProcessName.Text = "Process Name"
        '
        'txtProcess
        '
        Me.txtProcess.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtProcess.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.txtProcess.Location = New System.Drawing.Point(112, 34)
        Me.txtProcess.Name = "txtProcess"
        Me.txtProcess.Size = New System.Drawing.Size(376, 22)
        Me.txtProcess.TabIndex = 511
        Me.txtProcess.TextControl = ""
        Me.txtProcess.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.txtProcess.TextListHeight = 114
        '
        'txtProcessName
        '
        Me.txtProcessName.BlockMasterType_CodeAllocate = CType(0, Long)
        Me.txtProcessName.Enabled = False
        Me.txtProcessName.ListBinMC_CodeAllocate = CType(201, Long)
        Me.txtProcessName.ListLoadType = CybeVia.ListLoadType.ProcessMaster
        Me.txtProcessName.ListParameterGrpCode_CodeAllocate = CType(-1, Long)
        Me.txtProcessName.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.txtProcessName.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.txtProcessName.Location = New System.Drawing.Point(112, 62)
        Me.txtProcessName.Name = "txtProcessName"
        Me.txtProcessName.Size = New System.Drawing.Size(376, 27)
        Me.txtProcessName.TabIndex = 512
        Me.txtProcessName.TextControl = ""
        Me.txtProcessName.TextGridListName = ""
        Me.txtProcessName.TextListBefore = ""
        Me.txtProcessName.TextListHeight = 114
        Me.txtProcessName.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtProcessName.TextListValid = CybeVia.TextListValid.ValidTrue
        '
        'FrmAskPrint
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(500, 250)
        Me.Controls.Add(Me.txtProcess)
        Me.Controls.Add(Me.txtProcessName)
        Me.Controls.Add(Me.lblWorkingArea)
        Me.Controls.Add(Me.lblProcessName)
        Me.Controls.Add(Me.cmdQuit)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.lblBottom)
        Me.Controls.Add(Me.lblTitle)
        Me.Controls.Add(Me.lblClose)
        Me.Controls.Add(Me.lblp)
        Me.Controls.Add(Me.PictureBottom)
        Me.Controls.Add(Me.PictureBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.KeyPreview = True
        Me.Name = "FrmAskPrint"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "FrmAskPrint"
        CType(Me.lblp, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBottom, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents cmdQuit As System.Windows.Forms.Button
    Friend WithEvents cmdSave As System.Windows.Forms.Button
    Friend WithEvents lblBottom As System.Windows.Forms.Label
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents lblClose As System.Windows.Forms.Label
    Friend WithEvents lblp As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBottom As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents txtProcessName As KPListBox
    Friend WithEvents txtProcess As KPListDefault
    Friend WithEvents lblWorkingArea As System.Windows.Forms.Label
    Friend WithEvents lblProcessName As System.Windows.Forms.Label
End Class
