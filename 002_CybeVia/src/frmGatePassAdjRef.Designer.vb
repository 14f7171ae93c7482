<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmGatePassAdjRef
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
        Me.txtRefFinishGoods = New System.Windows.Forms.TextBox()
        Me.FinishGoodsList = New System.Windows.Forms.ListView()
        Me.lblSubQty = New System.Windows.Forms.Label()
        Me.lblAltQty = New System.Windows.Forms.Label()
        Me.lblMainQty = New System.Windows.Forms.Label()
        Me.lblTitle = New System.Windows.Forms.Label()
        Me.lblClose = New System.Windows.Forms.Label()
        Me.lblBottom = New System.Windows.Forms.Label()
        Me.cmdQuit = New System.Windows.Forms.Button()
        Me.cmdSave = New System.Windows.Forms.Button()
        Me.lblItem = New System.Windows.Forms.Label()
        Me.PictureBottom = New System.Windows.Forms.PictureBox()
        Me.lblp = New System.Windows.Forms.PictureBox()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.lblApplyGatePass = New System.Windows.Forms.Label()
        Me.txtApplyGatePass = New CybeVia.KPTextBox()
        Me.ListMasters = New CybeVia.KPListBoxText()
        Me.KpGridW1 = New CybeVia.KPGridW()
        CType(Me.PictureBottom, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblp, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'txtRefFinishGoods
        '
        Me.txtRefFinishGoods.BackColor = System.Drawing.Color.Silver
        Me.txtRefFinishGoods.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtRefFinishGoods.Location = New System.Drawing.Point(669, 124)
        Me.txtRefFinishGoods.Name = "txtRefFinishGoods"
        Me.txtRefFinishGoods.Size = New System.Drawing.Size(214, 21)
        Me.txtRefFinishGoods.TabIndex = 15542
        Me.txtRefFinishGoods.Visible = False
        '
        'FinishGoodsList
        '
        Me.FinishGoodsList.BackColor = System.Drawing.Color.White
        Me.FinishGoodsList.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.FinishGoodsList.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FinishGoodsList.ForeColor = System.Drawing.Color.Black
        Me.FinishGoodsList.FullRowSelect = True
        Me.FinishGoodsList.GridLines = True
        Me.FinishGoodsList.Location = New System.Drawing.Point(668, 141)
        Me.FinishGoodsList.Name = "FinishGoodsList"
        Me.FinishGoodsList.Size = New System.Drawing.Size(215, 118)
        Me.FinishGoodsList.TabIndex = 15541
        Me.FinishGoodsList.UseCompatibleStateImageBehavior = False
        Me.FinishGoodsList.View = System.Windows.Forms.View.Details
        Me.FinishGoodsList.Visible = False
        '
        'lblSubQty
        '
        Me.lblSubQty.BackColor = System.Drawing.SystemColors.Control
        Me.lblSubQty.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSubQty.Location = New System.Drawing.Point(835, 284)
        Me.lblSubQty.Name = "lblSubQty"
        Me.lblSubQty.Size = New System.Drawing.Size(36, 16)
        Me.lblSubQty.TabIndex = 15537
        Me.lblSubQty.Text = "0.00"
        Me.lblSubQty.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblSubQty.Visible = False
        '
        'lblAltQty
        '
        Me.lblAltQty.BackColor = System.Drawing.SystemColors.Control
        Me.lblAltQty.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAltQty.Location = New System.Drawing.Point(778, 284)
        Me.lblAltQty.Name = "lblAltQty"
        Me.lblAltQty.Size = New System.Drawing.Size(36, 16)
        Me.lblAltQty.TabIndex = 15536
        Me.lblAltQty.Text = "0.00"
        Me.lblAltQty.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblAltQty.Visible = False
        '
        'lblMainQty
        '
        Me.lblMainQty.BackColor = System.Drawing.SystemColors.Control
        Me.lblMainQty.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMainQty.Location = New System.Drawing.Point(690, 284)
        Me.lblMainQty.Name = "lblMainQty"
        Me.lblMainQty.Size = New System.Drawing.Size(36, 16)
        Me.lblMainQty.TabIndex = 15535
        Me.lblMainQty.Text = "0.00"
        Me.lblMainQty.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblMainQty.Visible = False
        '
        'lblTitle
        '
        Me.lblTitle.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.lblTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitle.ForeColor = System.Drawing.Color.White
        Me.lblTitle.Location = New System.Drawing.Point(2, 2)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(940, 18)
        Me.lblTitle.TabIndex = 15533
        Me.lblTitle.Text = "Finished Goods to be Issued"
        Me.lblTitle.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblClose
        '
        Me.lblClose.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblClose.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblClose.Location = New System.Drawing.Point(948, 2)
        Me.lblClose.Name = "lblClose"
        Me.lblClose.Size = New System.Drawing.Size(18, 18)
        Me.lblClose.TabIndex = 15532
        Me.lblClose.Text = "X"
        Me.lblClose.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblBottom
        '
        Me.lblBottom.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.lblBottom.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBottom.ForeColor = System.Drawing.Color.White
        Me.lblBottom.Location = New System.Drawing.Point(13, 393)
        Me.lblBottom.Name = "lblBottom"
        Me.lblBottom.Size = New System.Drawing.Size(962, 19)
        Me.lblBottom.TabIndex = 15527
        Me.lblBottom.Text = "Esc==> Quit     F2==> Save"
        Me.lblBottom.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cmdQuit
        '
        Me.cmdQuit.Location = New System.Drawing.Point(504, 363)
        Me.cmdQuit.Name = "cmdQuit"
        Me.cmdQuit.Size = New System.Drawing.Size(93, 23)
        Me.cmdQuit.TabIndex = 3
        Me.cmdQuit.Text = "Quit"
        Me.cmdQuit.UseVisualStyleBackColor = True
        '
        'cmdSave
        '
        Me.cmdSave.Location = New System.Drawing.Point(406, 363)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(93, 23)
        Me.cmdSave.TabIndex = 2
        Me.cmdSave.Text = "OK"
        Me.cmdSave.UseVisualStyleBackColor = True
        '
        'lblItem
        '
        Me.lblItem.BackColor = System.Drawing.SystemColors.Control
        Me.lblItem.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblItem.ForeColor = System.Drawing.Color.Purple
        Me.lblItem.Location = New System.Drawing.Point(12, 24)
        Me.lblItem.Name = "lblItem"
        Me.lblItem.Size = New System.Drawing.Size(951, 22)
        Me.lblItem.TabIndex = 15523
        Me.lblItem.Text = "Job Id : , Dated : "
        Me.lblItem.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblItem.Visible = False
        '
        'PictureBottom
        '
        Me.PictureBottom.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.PictureBottom.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.PictureBottom.Location = New System.Drawing.Point(0, 392)
        Me.PictureBottom.Name = "PictureBottom"
        Me.PictureBottom.Size = New System.Drawing.Size(975, 21)
        Me.PictureBottom.TabIndex = 15522
        Me.PictureBottom.TabStop = False
        '
        'lblp
        '
        Me.lblp.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.lblp.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblp.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblp.Location = New System.Drawing.Point(0, 0)
        Me.lblp.Name = "lblp"
        Me.lblp.Size = New System.Drawing.Size(975, 21)
        Me.lblp.TabIndex = 15521
        Me.lblp.TabStop = False
        '
        'PictureBox1
        '
        Me.PictureBox1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PictureBox1.Location = New System.Drawing.Point(0, 0)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(975, 413)
        Me.PictureBox1.TabIndex = 15520
        Me.PictureBox1.TabStop = False
        '
        'lblApplyGatePass
        '
        Me.lblApplyGatePass.AutoSize = True
        Me.lblApplyGatePass.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblApplyGatePass.Location = New System.Drawing.Point(13, 30)
        Me.lblApplyGatePass.Name = "lblApplyGatePass"
        Me.lblApplyGatePass.Size = New System.Drawing.Size(106, 16)
        Me.lblApplyGatePass.TabIndex = 15544
        Me.lblApplyGatePass.Text = "Apply GatePass"
        '
        'txtApplyGatePass
        '
        Me.txtApplyGatePass.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtApplyGatePass.Location = New System.Drawing.Point(127, 30)
        Me.txtApplyGatePass.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.txtApplyGatePass.Name = "txtApplyGatePass"
        Me.txtApplyGatePass.Size = New System.Drawing.Size(39, 28)
        Me.txtApplyGatePass.TabIndex = 0
        Me.txtApplyGatePass.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtApplyGatePass.TextControl = "Y"
        Me.txtApplyGatePass.TextDecimalLen = 2
        Me.txtApplyGatePass.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtApplyGatePass.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtApplyGatePass.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtApplyGatePass.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtApplyGatePass.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtApplyGatePass.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtApplyGatePass.TextMaxLength = 0
        Me.txtApplyGatePass.TextPasswordChar = Nothing
        '
        'ListMasters
        '
        Me.ListMasters.BlockMasterType_CodeAllocate = 0
        Me.ListMasters.ListBinMC_CodeAllocate = 201
        Me.ListMasters.ListLoadType = CybeVia.ListLoadType.Item
        Me.ListMasters.ListParameterGrpCode_CodeAllocate = -1
        Me.ListMasters.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.ListMasters.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.ListMasters.Location = New System.Drawing.Point(668, 111)
        Me.ListMasters.Name = "ListMasters"
        Me.ListMasters.Size = New System.Drawing.Size(215, 24)
        Me.ListMasters.TabIndex = 15539
        Me.ListMasters.TextControl = ""
        Me.ListMasters.TextGridListName = ""
        Me.ListMasters.TextListBefore = ""
        Me.ListMasters.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.ListMasters.TextListValid = CybeVia.TextListValid.ValidTrue
        Me.ListMasters.Visible = False
        '
        'KpGridW1
        '
        Me.KpGridW1.BackColor = System.Drawing.Color.Transparent
        Me.KpGridW1.Location = New System.Drawing.Point(16, 60)
        Me.KpGridW1.Name = "KpGridW1"
        Me.KpGridW1.Size = New System.Drawing.Size(947, 221)
        Me.KpGridW1.TabIndex = 1
        '
        'frmGatePassAdjRef
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(975, 413)
        Me.Controls.Add(Me.txtApplyGatePass)
        Me.Controls.Add(Me.lblApplyGatePass)
        Me.Controls.Add(Me.txtRefFinishGoods)
        Me.Controls.Add(Me.FinishGoodsList)
        Me.Controls.Add(Me.ListMasters)
        Me.Controls.Add(Me.lblSubQty)
        Me.Controls.Add(Me.lblAltQty)
        Me.Controls.Add(Me.lblMainQty)
        Me.Controls.Add(Me.lblTitle)
        Me.Controls.Add(Me.lblClose)
        Me.Controls.Add(Me.lblBottom)
        Me.Controls.Add(Me.cmdQuit)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.KpGridW1)
        Me.Controls.Add(Me.lblItem)
        Me.Controls.Add(Me.PictureBottom)
        Me.Controls.Add(Me.lblp)
        Me.Controls.Add(Me.PictureBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.KeyPreview = True
        Me.Name = "frmGatePassAdjRef"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "frmGatePassAdjRef"
        CType(Me.PictureBottom, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblp, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents txtRefFinishGoods As System.Windows.Forms.TextBox
    Friend WithEvents FinishGoodsList As System.Windows.Forms.ListView
    Friend WithEvents ListMasters As CybeVia.KPListBoxText
    Friend WithEvents lblSubQty As System.Windows.Forms.Label
    Friend WithEvents lblAltQty As System.Windows.Forms.Label
    Friend WithEvents lblMainQty As System.Windows.Forms.Label
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents lblClose As System.Windows.Forms.Label
    Friend WithEvents lblBottom As System.Windows.Forms.Label
    Friend WithEvents cmdQuit As System.Windows.Forms.Button
    Friend WithEvents cmdSave As System.Windows.Forms.Button
    Friend WithEvents KpGridW1 As CybeVia.KPGridW
    Friend WithEvents lblItem As System.Windows.Forms.Label
    Friend WithEvents PictureBottom As System.Windows.Forms.PictureBox
    Friend WithEvents lblp As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents txtApplyGatePass As CybeVia.KPTextBox
    Friend WithEvents lblApplyGatePass As System.Windows.Forms.Label
End Class
