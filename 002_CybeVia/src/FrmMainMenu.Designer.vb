<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMainMenu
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMainMenu))
        Me.lblTitle = New System.Windows.Forms.Label()
        Me.lblClose = New System.Windows.Forms.Label()
        Me.lblp = New System.Windows.Forms.PictureBox()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.ImageList2 = New System.Windows.Forms.ImageList(Me.components)
        Me.AdminTV = New System.Windows.Forms.TreeView()
        Me.cmdMaster = New System.Windows.Forms.Button()
        Me.cmdTransactions = New System.Windows.Forms.Button()
        Me.cmdReports = New System.Windows.Forms.Button()
        Me.cmdAdministration = New System.Windows.Forms.Button()
        Me.cmdExit = New System.Windows.Forms.Button()
        Me.MasterTV = New System.Windows.Forms.TreeView()
        Me.TransTV = New System.Windows.Forms.TreeView()
        Me.DispTV = New System.Windows.Forms.TreeView()
        CType(Me.lblp, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblTitle
        '
        Me.lblTitle.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.lblTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitle.ForeColor = System.Drawing.Color.White
        Me.lblTitle.Location = New System.Drawing.Point(12, 2)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(317, 18)
        Me.lblTitle.TabIndex = 15239
        Me.lblTitle.Text = "Select Menu"
        Me.lblTitle.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblClose
        '
        Me.lblClose.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblClose.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblClose.Location = New System.Drawing.Point(355, 2)
        Me.lblClose.Name = "lblClose"
        Me.lblClose.Size = New System.Drawing.Size(18, 18)
        Me.lblClose.TabIndex = 15233
        Me.lblClose.Text = "X"
        Me.lblClose.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblp
        '
        Me.lblp.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.lblp.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblp.Location = New System.Drawing.Point(0, 0)
        Me.lblp.Name = "lblp"
        Me.lblp.Size = New System.Drawing.Size(375, 21)
        Me.lblp.TabIndex = 15232
        Me.lblp.TabStop = False
        '
        'PictureBox1
        '
        Me.PictureBox1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PictureBox1.Location = New System.Drawing.Point(0, 0)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(375, 217)
        Me.PictureBox1.TabIndex = 15238
        Me.PictureBox1.TabStop = False
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "Side-Green Arrow1.bmp")
        Me.ImageList1.Images.SetKeyName(1, "Side-Green Arrow.bmp")
        Me.ImageList1.Images.SetKeyName(2, "Dollar2.ico")
        Me.ImageList1.Images.SetKeyName(3, "Red Ball.bmp")
        Me.ImageList1.Images.SetKeyName(4, "expand.gif")
        Me.ImageList1.Images.SetKeyName(5, "collapse.gif")
        '
        'ImageList2
        '
        Me.ImageList2.ImageStream = CType(resources.GetObject("ImageList2.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList2.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList2.Images.SetKeyName(0, "expand.gif")
        Me.ImageList2.Images.SetKeyName(1, "Dollar2.ico")
        Me.ImageList2.Images.SetKeyName(2, "Dollar2.ico")
        '
        'AdminTV
        '
        Me.AdminTV.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.AdminTV.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.AdminTV.FullRowSelect = True
        Me.AdminTV.ImageIndex = 0
        Me.AdminTV.ImageList = Me.ImageList2
        Me.AdminTV.Indent = 11
        Me.AdminTV.ItemHeight = 18
        Me.AdminTV.LineColor = System.Drawing.Color.White
        Me.AdminTV.Location = New System.Drawing.Point(17, 138)
        Me.AdminTV.Name = "AdminTV"
        Me.AdminTV.SelectedImageIndex = 0
        Me.AdminTV.ShowPlusMinus = False
        Me.AdminTV.Size = New System.Drawing.Size(348, 10)
        Me.AdminTV.TabIndex = 0
        Me.AdminTV.Visible = False
        '
        'cmdMaster
        '
        Me.cmdMaster.AutoSize = True
        Me.cmdMaster.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!)
        Me.cmdMaster.Location = New System.Drawing.Point(15, 30)
        Me.cmdMaster.Name = "cmdMaster"
        Me.cmdMaster.Size = New System.Drawing.Size(348, 30)
        Me.cmdMaster.TabIndex = 0
        Me.cmdMaster.Text = "Master"
        Me.cmdMaster.UseVisualStyleBackColor = False
        '
        'cmdTransactions
        '
        Me.cmdTransactions.AutoSize = True
        Me.cmdTransactions.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!)
        Me.cmdTransactions.Location = New System.Drawing.Point(15, 66)
        Me.cmdTransactions.Name = "cmdTransactions"
        Me.cmdTransactions.Size = New System.Drawing.Size(348, 30)
        Me.cmdTransactions.TabIndex = 1
        Me.cmdTransactions.Text = "Transactions"
        Me.cmdTransactions.UseVisualStyleBackColor = False
        '
        'cmdReports
        '
        Me.cmdReports.AutoSize = True
        Me.cmdReports.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!)
        Me.cmdReports.Location = New System.Drawing.Point(15, 102)
        Me.cmdReports.Name = "cmdReports"
        Me.cmdReports.Size = New System.Drawing.Size(348, 30)
        Me.cmdReports.TabIndex = 2
        Me.cmdReports.Text = "Reports"
        Me.cmdReports.UseVisualStyleBackColor = False
        '
        'cmdAdministration
        '
        Me.cmdAdministration.AutoSize = True
        Me.cmdAdministration.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!)
        Me.cmdAdministration.Location = New System.Drawing.Point(17, 138)
        Me.cmdAdministration.Name = "cmdAdministration"
        Me.cmdAdministration.Size = New System.Drawing.Size(348, 30)
        Me.cmdAdministration.TabIndex = 3
        Me.cmdAdministration.Text = "Administration"
        Me.cmdAdministration.UseVisualStyleBackColor = False
        '
        'cmdExit
        '
        Me.cmdExit.AutoSize = True
        Me.cmdExit.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!)
        Me.cmdExit.Location = New System.Drawing.Point(17, 174)
        Me.cmdExit.Name = "cmdExit"
        Me.cmdExit.Size = New System.Drawing.Size(348, 30)
        Me.cmdExit.TabIndex = 4
        Me.cmdExit.Text = "Exit (Esc)"
        Me.cmdExit.UseVisualStyleBackColor = False
        '
        'MasterTV
        '
        Me.MasterTV.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.MasterTV.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MasterTV.FullRowSelect = True
        Me.MasterTV.ImageIndex = 0
        Me.MasterTV.ImageList = Me.ImageList2
        Me.MasterTV.Indent = 11
        Me.MasterTV.ItemHeight = 18
        Me.MasterTV.LineColor = System.Drawing.Color.White
        Me.MasterTV.Location = New System.Drawing.Point(15, 49)
        Me.MasterTV.Name = "MasterTV"
        Me.MasterTV.SelectedImageIndex = 0
        Me.MasterTV.ShowPlusMinus = False
        Me.MasterTV.Size = New System.Drawing.Size(346, 11)
        Me.MasterTV.TabIndex = 15240
        Me.MasterTV.Visible = False
        '
        'TransTV
        '
        Me.TransTV.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TransTV.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TransTV.FullRowSelect = True
        Me.TransTV.ImageIndex = 0
        Me.TransTV.ImageList = Me.ImageList2
        Me.TransTV.Indent = 11
        Me.TransTV.ItemHeight = 18
        Me.TransTV.LineColor = System.Drawing.Color.White
        Me.TransTV.Location = New System.Drawing.Point(17, 83)
        Me.TransTV.Name = "TransTV"
        Me.TransTV.SelectedImageIndex = 0
        Me.TransTV.ShowPlusMinus = False
        Me.TransTV.Size = New System.Drawing.Size(346, 13)
        Me.TransTV.TabIndex = 15241
        Me.TransTV.Visible = False
        '
        'DispTV
        '
        Me.DispTV.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.DispTV.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DispTV.FullRowSelect = True
        Me.DispTV.ImageIndex = 0
        Me.DispTV.ImageList = Me.ImageList2
        Me.DispTV.Indent = 11
        Me.DispTV.ItemHeight = 18
        Me.DispTV.LineColor = System.Drawing.Color.White
        Me.DispTV.Location = New System.Drawing.Point(15, 112)
        Me.DispTV.Name = "DispTV"
        Me.DispTV.SelectedImageIndex = 0
        Me.DispTV.ShowPlusMinus = False
        Me.DispTV.Size = New System.Drawing.Size(343, 10)
        Me.DispTV.TabIndex = 15242
        Me.DispTV.Visible = False
        '
        'frmMainMenu
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(375, 217)
        Me.Controls.Add(Me.DispTV)
        Me.Controls.Add(Me.TransTV)
        Me.Controls.Add(Me.MasterTV)
        Me.Controls.Add(Me.cmdExit)
        Me.Controls.Add(Me.cmdReports)
        Me.Controls.Add(Me.cmdTransactions)
        Me.Controls.Add(Me.cmdMaster)
        Me.Controls.Add(Me.AdminTV)
        Me.Controls.Add(Me.lblTitle)
        Me.Controls.Add(Me.lblClose)
        Me.Controls.Add(Me.lblp)
        Me.Controls.Add(Me.cmdAdministration)
        Me.Controls.Add(Me.PictureBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.KeyPreview = True
        Me.Name = "frmMainMenu"
        Me.ShowInTaskbar = False
        Me.Text = "frmShortCut"
        CType(Me.lblp, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents lblClose As System.Windows.Forms.Label
    Friend WithEvents lblp As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents ImageList2 As System.Windows.Forms.ImageList
    Friend WithEvents AdminTV As System.Windows.Forms.TreeView
    Friend WithEvents cmdMaster As System.Windows.Forms.Button
    Friend WithEvents cmdTransactions As System.Windows.Forms.Button
    Friend WithEvents cmdReports As System.Windows.Forms.Button
    Friend WithEvents cmdAdministration As System.Windows.Forms.Button
    Friend WithEvents cmdExit As System.Windows.Forms.Button
    Friend WithEvents MasterTV As System.Windows.Forms.TreeView
    Friend WithEvents TransTV As System.Windows.Forms.TreeView
    Friend WithEvents DispTV As System.Windows.Forms.TreeView
End Class
