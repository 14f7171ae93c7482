<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmLabour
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
        Me.lblTitle = New System.Windows.Forms.Label()
        Me.lblp = New System.Windows.Forms.PictureBox()
        Me.PictureBottom = New System.Windows.Forms.PictureBox()
        Me.lblBottom = New System.Windows.Forms.Label()
        Me.KpGridW1 = New CybeVia.KPGridW()
        Me.lblSubTitle = New System.Windows.Forms.Label()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.lblQty = New System.Windows.Forms.Label()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.cmdSave = New System.Windows.Forms.Button()
        Me.txtGrid1Qty = New CybeVia.KPTextBox()
        Me.txtUnit = New CybeVia.KPListDefault()
        Me.txtProcess = New CybeVia.KPListBox()
        Me.txtWorker = New CybeVia.KPListBox()
        Me.Label6 = New System.Windows.Forms.Label()
        CType(Me.lblp, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBottom, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblTitle
        '
        Me.lblTitle.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.lblTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitle.ForeColor = System.Drawing.Color.White
        Me.lblTitle.Location = New System.Drawing.Point(5, 1)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(597, 19)
        Me.lblTitle.TabIndex = 15400
        Me.lblTitle.Text = "Labour"
        Me.lblTitle.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblp
        '
        Me.lblp.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.lblp.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblp.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblp.Location = New System.Drawing.Point(0, 0)
        Me.lblp.Name = "lblp"
        Me.lblp.Size = New System.Drawing.Size(602, 21)
        Me.lblp.TabIndex = 15401
        Me.lblp.TabStop = False
        '
        'PictureBottom
        '
        Me.PictureBottom.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.PictureBottom.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.PictureBottom.Location = New System.Drawing.Point(0, 353)
        Me.PictureBottom.Name = "PictureBottom"
        Me.PictureBottom.Size = New System.Drawing.Size(602, 21)
        Me.PictureBottom.TabIndex = 15402
        Me.PictureBottom.TabStop = False
        '
        'lblBottom
        '
        Me.lblBottom.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.lblBottom.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBottom.ForeColor = System.Drawing.Color.White
        Me.lblBottom.Location = New System.Drawing.Point(4, 354)
        Me.lblBottom.Name = "lblBottom"
        Me.lblBottom.Size = New System.Drawing.Size(594, 19)
        Me.lblBottom.TabIndex = 15403
        Me.lblBottom.Text = "Esc==> Quit     F2==> Save"
        Me.lblBottom.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'KpGridW1
        '
        Me.KpGridW1.BackColor = System.Drawing.Color.Transparent
        Me.KpGridW1.Location = New System.Drawing.Point(8, 44)
        Me.KpGridW1.Name = "KpGridW1"
        Me.KpGridW1.Size = New System.Drawing.Size(585, 226)
        Me.KpGridW1.TabIndex = 15411
        '
        'lblSubTitle
        '
        Me.lblSubTitle.BackColor = System.Drawing.SystemColors.Control
        Me.lblSubTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSubTitle.ForeColor = System.Drawing.Color.Purple
        Me.lblSubTitle.Location = New System.Drawing.Point(5, 22)
        Me.lblSubTitle.Name = "lblSubTitle"
        Me.lblSubTitle.Size = New System.Drawing.Size(588, 19)
        Me.lblSubTitle.TabIndex = 15412
        Me.lblSubTitle.Text = "Item Name Qty Unit"
        Me.lblSubTitle.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'PictureBox1
        '
        Me.PictureBox1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PictureBox1.Location = New System.Drawing.Point(0, 0)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(602, 374)
        Me.PictureBox1.TabIndex = 15388
        Me.PictureBox1.TabStop = False
        '
        'lblQty
        '
        Me.lblQty.BackColor = System.Drawing.SystemColors.Control
        Me.lblQty.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblQty.Location = New System.Drawing.Point(451, 274)
        Me.lblQty.Name = "lblQty"
        Me.lblQty.Size = New System.Drawing.Size(36, 16)
        Me.lblQty.TabIndex = 15417
        Me.lblQty.Text = "0.00"
        Me.lblQty.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(301, 324)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(93, 23)
        Me.Button1.TabIndex = 15416
        Me.Button1.Text = "Cancel"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'cmdSave
        '
        Me.cmdSave.Location = New System.Drawing.Point(202, 324)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(93, 23)
        Me.cmdSave.TabIndex = 15415
        Me.cmdSave.Text = "Save"
        Me.cmdSave.UseVisualStyleBackColor = True
        '
        'txtGrid1Qty
        '
        Me.txtGrid1Qty.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtGrid1Qty.Location = New System.Drawing.Point(350, 127)
        Me.txtGrid1Qty.Name = "txtGrid1Qty"
        Me.txtGrid1Qty.Size = New System.Drawing.Size(65, 22)
        Me.txtGrid1Qty.TabIndex = 15418
        Me.txtGrid1Qty.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtGrid1Qty.TextControl = "0"
        Me.txtGrid1Qty.TextDecimalLen = 2
        Me.txtGrid1Qty.TextFromGrid = CybeVia.TextFromGrid.GridText
        Me.txtGrid1Qty.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtGrid1Qty.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtGrid1Qty.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtGrid1Qty.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtGrid1Qty.TextLoadType = CybeVia.TextLoadType.NumbericDeci
        Me.txtGrid1Qty.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtGrid1Qty.TextMaxLength = 0
        Me.txtGrid1Qty.TextPasswordChar = Nothing
        Me.txtGrid1Qty.Visible = False
        '
        'txtUnit
        '
        Me.txtUnit.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtUnit.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.txtUnit.Location = New System.Drawing.Point(207, 127)
        Me.txtUnit.Name = "txtUnit"
        Me.txtUnit.Size = New System.Drawing.Size(137, 22)
        Me.txtUnit.TabIndex = 15419
        Me.txtUnit.TextControl = ""
        Me.txtUnit.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.txtUnit.TextListHeight = 114
        Me.txtUnit.Visible = False
        '
        'txtProcess
        '
        Me.txtProcess.BlockMasterType_CodeAllocate = CType(0, Long)
        Me.txtProcess.ListBinMC_CodeAllocate = CType(201, Long)
        Me.txtProcess.ListLoadType = CybeVia.ListLoadType.ProcessMaster
        Me.txtProcess.ListParameterGrpCode_CodeAllocate = CType(-1, Long)
        Me.txtProcess.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.txtProcess.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.txtProcess.Location = New System.Drawing.Point(207, 96)
        Me.txtProcess.Name = "txtProcess"
        Me.txtProcess.Size = New System.Drawing.Size(212, 25)
        Me.txtProcess.TabIndex = 15420
        Me.txtProcess.TextControl = ""
        Me.txtProcess.TextGridListName = ""
        Me.txtProcess.TextListBefore = ""
        Me.txtProcess.TextListHeight = 114
        Me.txtProcess.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtProcess.TextListValid = CybeVia.TextListValid.ValidTrue
        Me.txtProcess.Visible = False
        '
        'txtWorker
        '
        Me.txtWorker.BlockMasterType_CodeAllocate = CType(0, Long)
        Me.txtWorker.ListBinMC_CodeAllocate = CType(201, Long)
        Me.txtWorker.ListLoadType = CybeVia.ListLoadType.Worker
        Me.txtWorker.ListParameterGrpCode_CodeAllocate = CType(-1, Long)
        Me.txtWorker.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.txtWorker.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.txtWorker.Location = New System.Drawing.Point(207, 65)
        Me.txtWorker.Name = "txtWorker"
        Me.txtWorker.Size = New System.Drawing.Size(212, 25)
        Me.txtWorker.TabIndex = 15421
        Me.txtWorker.TextControl = ""
        Me.txtWorker.TextGridListName = ""
        Me.txtWorker.TextListBefore = ""
        Me.txtWorker.TextListHeight = 114
        Me.txtWorker.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtWorker.TextListValid = CybeVia.TextListValid.ValidTrue
        Me.txtWorker.Visible = False
        '
        'Label6
        '
        Me.Label6.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(580, 1)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(18, 18)
        Me.Label6.TabIndex = 15422
        Me.Label6.Text = "X"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'FrmLabour
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(602, 374)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.txtGrid1Qty)
        Me.Controls.Add(Me.txtUnit)
        Me.Controls.Add(Me.txtProcess)
        Me.Controls.Add(Me.txtWorker)
        Me.Controls.Add(Me.lblQty)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.KpGridW1)
        Me.Controls.Add(Me.lblSubTitle)
        Me.Controls.Add(Me.lblBottom)
        Me.Controls.Add(Me.PictureBottom)
        Me.Controls.Add(Me.lblTitle)
        Me.Controls.Add(Me.lblp)
        Me.Controls.Add(Me.PictureBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.KeyPreview = True
        Me.Name = "FrmLabour"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "FrmLabour"
        CType(Me.lblp, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBottom, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents lblp As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBottom As System.Windows.Forms.PictureBox
    Friend WithEvents lblBottom As System.Windows.Forms.Label
    Friend WithEvents KpGridW1 As CybeVia.KPGridW
    Friend WithEvents lblSubTitle As System.Windows.Forms.Label
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents lblQty As System.Windows.Forms.Label
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents cmdSave As System.Windows.Forms.Button
    Friend WithEvents txtGrid1Qty As CybeVia.KPTextBox
    Friend WithEvents txtUnit As CybeVia.KPListDefault
    Friend WithEvents txtProcess As CybeVia.KPListBox
    Friend WithEvents txtWorker As CybeVia.KPListBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
End Class
