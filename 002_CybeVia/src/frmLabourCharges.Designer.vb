<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmLabourCharges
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
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.lblp = New System.Windows.Forms.PictureBox()
        Me.PictureBottom = New System.Windows.Forms.PictureBox()
        Me.lblBottom = New System.Windows.Forms.Label()
        Me.lblTitle = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.lblSubTitle = New System.Windows.Forms.Label()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.cmdSave = New System.Windows.Forms.Button()
        Me.lblTotalAmt = New System.Windows.Forms.Label()
        Me.lblQty = New System.Windows.Forms.Label()
        Me.lblApplyLabour = New System.Windows.Forms.Label()
        Me.txtApplyLabour = New CybeVia.KPTextBox()
        Me.txtGrid1Qty = New CybeVia.KPTextBox()
        Me.txtUnit = New CybeVia.KPListDefault()
        Me.txtProcess = New CybeVia.KPListBox()
        Me.txtWorker = New CybeVia.KPListBox()
        Me.KpGridW1 = New CybeVia.KPGridW()
        Me.txtDescription = New CybeVia.KPTextBox()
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
        Me.PictureBox1.Size = New System.Drawing.Size(800, 358)
        Me.PictureBox1.TabIndex = 15387
        Me.PictureBox1.TabStop = False
        '
        'lblp
        '
        Me.lblp.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.lblp.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblp.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblp.Location = New System.Drawing.Point(0, 0)
        Me.lblp.Name = "lblp"
        Me.lblp.Size = New System.Drawing.Size(800, 21)
        Me.lblp.TabIndex = 15393
        Me.lblp.TabStop = False
        '
        'PictureBottom
        '
        Me.PictureBottom.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.PictureBottom.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.PictureBottom.Location = New System.Drawing.Point(0, 337)
        Me.PictureBottom.Name = "PictureBottom"
        Me.PictureBottom.Size = New System.Drawing.Size(800, 21)
        Me.PictureBottom.TabIndex = 15394
        Me.PictureBottom.TabStop = False
        '
        'lblBottom
        '
        Me.lblBottom.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.lblBottom.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBottom.ForeColor = System.Drawing.Color.White
        Me.lblBottom.Location = New System.Drawing.Point(3, 338)
        Me.lblBottom.Name = "lblBottom"
        Me.lblBottom.Size = New System.Drawing.Size(794, 19)
        Me.lblBottom.TabIndex = 15398
        Me.lblBottom.Text = "Esc==> Quit     F2==> Save"
        Me.lblBottom.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblTitle
        '
        Me.lblTitle.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.lblTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitle.ForeColor = System.Drawing.Color.White
        Me.lblTitle.Location = New System.Drawing.Point(3, 1)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(797, 19)
        Me.lblTitle.TabIndex = 15399
        Me.lblTitle.Text = "Labour Charges"
        Me.lblTitle.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label6
        '
        Me.Label6.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(770, 1)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(18, 18)
        Me.Label6.TabIndex = 15409
        Me.Label6.Text = "X"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblSubTitle
        '
        Me.lblSubTitle.BackColor = System.Drawing.SystemColors.Control
        Me.lblSubTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSubTitle.ForeColor = System.Drawing.Color.Purple
        Me.lblSubTitle.Location = New System.Drawing.Point(8, 24)
        Me.lblSubTitle.Name = "lblSubTitle"
        Me.lblSubTitle.Size = New System.Drawing.Size(781, 19)
        Me.lblSubTitle.TabIndex = 15410
        Me.lblSubTitle.Text = "Item Name Qty Unit"
        Me.lblSubTitle.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(389, 308)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(93, 23)
        Me.Button1.TabIndex = 3
        Me.Button1.Text = "Cancel"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'cmdSave
        '
        Me.cmdSave.Location = New System.Drawing.Point(290, 308)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(93, 23)
        Me.cmdSave.TabIndex = 2
        Me.cmdSave.Text = "Save"
        Me.cmdSave.UseVisualStyleBackColor = True
        '
        'lblTotalAmt
        '
        Me.lblTotalAmt.BackColor = System.Drawing.SystemColors.Control
        Me.lblTotalAmt.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTotalAmt.Location = New System.Drawing.Point(548, 275)
        Me.lblTotalAmt.Name = "lblTotalAmt"
        Me.lblTotalAmt.Size = New System.Drawing.Size(36, 16)
        Me.lblTotalAmt.TabIndex = 15415
        Me.lblTotalAmt.Text = "0.00"
        Me.lblTotalAmt.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblQty
        '
        Me.lblQty.BackColor = System.Drawing.SystemColors.Control
        Me.lblQty.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblQty.Location = New System.Drawing.Point(490, 275)
        Me.lblQty.Name = "lblQty"
        Me.lblQty.Size = New System.Drawing.Size(36, 16)
        Me.lblQty.TabIndex = 15414
        Me.lblQty.Text = "0.00"
        Me.lblQty.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblApplyLabour
        '
        Me.lblApplyLabour.AutoSize = True
        Me.lblApplyLabour.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblApplyLabour.Location = New System.Drawing.Point(8, 43)
        Me.lblApplyLabour.Name = "lblApplyLabour"
        Me.lblApplyLabour.Size = New System.Drawing.Size(88, 16)
        Me.lblApplyLabour.TabIndex = 15417
        Me.lblApplyLabour.Text = "Apply Labour"
        '
        'txtApplyLabour
        '
        Me.txtApplyLabour.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtApplyLabour.Location = New System.Drawing.Point(104, 43)
        Me.txtApplyLabour.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.txtApplyLabour.Name = "txtApplyLabour"
        Me.txtApplyLabour.Size = New System.Drawing.Size(39, 28)
        Me.txtApplyLabour.TabIndex = 0
        Me.txtApplyLabour.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtApplyLabour.TextControl = "Y"
        Me.txtApplyLabour.TextDecimalLen = 2
        Me.txtApplyLabour.TextFromGrid = CybeVia.TextFromGrid.NormalText
        Me.txtApplyLabour.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtApplyLabour.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtApplyLabour.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtApplyLabour.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtApplyLabour.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtApplyLabour.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtApplyLabour.TextMaxLength = 0
        Me.txtApplyLabour.TextPasswordChar = Nothing
        '
        'txtGrid1Qty
        '
        Me.txtGrid1Qty.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtGrid1Qty.Location = New System.Drawing.Point(371, 158)
        Me.txtGrid1Qty.Name = "txtGrid1Qty"
        Me.txtGrid1Qty.Size = New System.Drawing.Size(65, 22)
        Me.txtGrid1Qty.TabIndex = 1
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
        Me.txtUnit.Location = New System.Drawing.Point(228, 158)
        Me.txtUnit.Name = "txtUnit"
        Me.txtUnit.Size = New System.Drawing.Size(137, 22)
        Me.txtUnit.TabIndex = 1
        Me.txtUnit.TextControl = ""
        Me.txtUnit.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.txtUnit.TextListHeight = 114
        Me.txtUnit.Visible = False
        '
        'txtProcess
        '
        Me.txtProcess.BlockMasterType_CodeAllocate = 0L
        Me.txtProcess.ListBinMC_CodeAllocate = 201L
        Me.txtProcess.ListLoadType = CybeVia.ListLoadType.ProcessMaster
        Me.txtProcess.ListParameterGrpCode_CodeAllocate = -1L
        Me.txtProcess.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.txtProcess.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.txtProcess.Location = New System.Drawing.Point(228, 127)
        Me.txtProcess.Name = "txtProcess"
        Me.txtProcess.Size = New System.Drawing.Size(212, 25)
        Me.txtProcess.TabIndex = 1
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
        Me.txtWorker.BlockMasterType_CodeAllocate = 0L
        Me.txtWorker.ListBinMC_CodeAllocate = 201L
        Me.txtWorker.ListLoadType = CybeVia.ListLoadType.Worker
        Me.txtWorker.ListParameterGrpCode_CodeAllocate = -1L
        Me.txtWorker.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.txtWorker.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.txtWorker.Location = New System.Drawing.Point(228, 96)
        Me.txtWorker.Name = "txtWorker"
        Me.txtWorker.Size = New System.Drawing.Size(212, 25)
        Me.txtWorker.TabIndex = 1
        Me.txtWorker.TextControl = ""
        Me.txtWorker.TextGridListName = ""
        Me.txtWorker.TextListBefore = ""
        Me.txtWorker.TextListHeight = 114
        Me.txtWorker.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtWorker.TextListValid = CybeVia.TextListValid.ValidTrue
        Me.txtWorker.Visible = False
        '
        'KpGridW1
        '
        Me.KpGridW1.BackColor = System.Drawing.Color.Transparent
        Me.KpGridW1.Location = New System.Drawing.Point(6, 71)
        Me.KpGridW1.Name = "KpGridW1"
        Me.KpGridW1.Size = New System.Drawing.Size(785, 201)
        Me.KpGridW1.TabIndex = 1
        '
        'txtDescription
        '
        Me.txtDescription.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtDescription.Location = New System.Drawing.Point(471, 96)
        Me.txtDescription.Name = "txtDescription"
        Me.txtDescription.Size = New System.Drawing.Size(153, 22)
        Me.txtDescription.TabIndex = 15418
        Me.txtDescription.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtDescription.TextControl = ""
        Me.txtDescription.TextDecimalLen = 2
        Me.txtDescription.TextFromGrid = CybeVia.TextFromGrid.GridText
        Me.txtDescription.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtDescription.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtDescription.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtDescription.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtDescription.TextLoadType = CybeVia.TextLoadType.NormalCase
        Me.txtDescription.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtDescription.TextMaxLength = 50
        Me.txtDescription.TextPasswordChar = Nothing
        Me.txtDescription.Visible = False
        '
        'frmLabourCharges
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(800, 358)
        Me.Controls.Add(Me.txtDescription)
        Me.Controls.Add(Me.txtApplyLabour)
        Me.Controls.Add(Me.lblApplyLabour)
        Me.Controls.Add(Me.txtGrid1Qty)
        Me.Controls.Add(Me.txtUnit)
        Me.Controls.Add(Me.txtProcess)
        Me.Controls.Add(Me.txtWorker)
        Me.Controls.Add(Me.lblTotalAmt)
        Me.Controls.Add(Me.lblQty)
        Me.Controls.Add(Me.KpGridW1)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.lblSubTitle)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.lblTitle)
        Me.Controls.Add(Me.lblBottom)
        Me.Controls.Add(Me.PictureBottom)
        Me.Controls.Add(Me.lblp)
        Me.Controls.Add(Me.PictureBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.KeyPreview = True
        Me.Name = "frmLabourCharges"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "frmLabourCharges"
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblp, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBottom, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents lblp As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBottom As System.Windows.Forms.PictureBox
    Friend WithEvents lblBottom As System.Windows.Forms.Label
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents lblSubTitle As System.Windows.Forms.Label
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents cmdSave As System.Windows.Forms.Button
    Friend WithEvents KpGridW1 As CybeVia.KPGridW
    Friend WithEvents lblTotalAmt As System.Windows.Forms.Label
    Friend WithEvents lblQty As System.Windows.Forms.Label
    Friend WithEvents txtWorker As CybeVia.KPListBox
    Friend WithEvents txtProcess As CybeVia.KPListBox
    Friend WithEvents txtUnit As CybeVia.KPListDefault
    Friend WithEvents txtGrid1Qty As CybeVia.KPTextBox
    Friend WithEvents txtApplyLabour As CybeVia.KPTextBox
    Friend WithEvents lblApplyLabour As System.Windows.Forms.Label
    Friend WithEvents txtDescription As CybeVia.KPTextBox
End Class
