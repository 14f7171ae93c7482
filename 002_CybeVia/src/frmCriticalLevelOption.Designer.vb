<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCriticalLevelOption
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.PictureBottom = New System.Windows.Forms.PictureBox()
        Me.lblp = New System.Windows.Forms.PictureBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.lblTitle = New System.Windows.Forms.Label()
        Me.cmdSave = New System.Windows.Forms.Button()
        Me.lblShortPer = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.lblBottom = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.lblTargetMC = New System.Windows.Forms.Label()
        Me.lblTargetBin = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtDate = New CybeVia.KPText()
        Me.txtSeries = New CybeVia.KPListBox()
        Me.KpListDefault2 = New CybeVia.KPListDefault()
        Me.txtTargetMC = New CybeVia.KPListBox()
        Me.txtTargetBin = New CybeVia.KPListBox()
        Me.txtShortPercent = New CybeVia.KPTextBox()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBottom, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblp, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'PictureBox1
        '
        Me.PictureBox1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PictureBox1.Location = New System.Drawing.Point(0, 0)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(482, 326)
        Me.PictureBox1.TabIndex = 15392
        Me.PictureBox1.TabStop = False
        '
        'PictureBottom
        '
        Me.PictureBottom.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.PictureBottom.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.PictureBottom.Location = New System.Drawing.Point(0, 305)
        Me.PictureBottom.Name = "PictureBottom"
        Me.PictureBottom.Size = New System.Drawing.Size(482, 21)
        Me.PictureBottom.TabIndex = 15403
        Me.PictureBottom.TabStop = False
        '
        'lblp
        '
        Me.lblp.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.lblp.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblp.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblp.Location = New System.Drawing.Point(0, 0)
        Me.lblp.Name = "lblp"
        Me.lblp.Size = New System.Drawing.Size(482, 21)
        Me.lblp.TabIndex = 15404
        Me.lblp.TabStop = False
        '
        'Label4
        '
        Me.Label4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(458, 1)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(18, 18)
        Me.Label4.TabIndex = 15429
        Me.Label4.Text = "X"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblTitle
        '
        Me.lblTitle.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.lblTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitle.ForeColor = System.Drawing.Color.White
        Me.lblTitle.Location = New System.Drawing.Point(0, 1)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(452, 18)
        Me.lblTitle.TabIndex = 15428
        Me.lblTitle.Text = "Generate Purchase Orders"
        Me.lblTitle.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cmdSave
        '
        Me.cmdSave.Location = New System.Drawing.Point(223, 243)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(93, 23)
        Me.cmdSave.TabIndex = 6
        Me.cmdSave.Text = "Ok"
        Me.cmdSave.UseVisualStyleBackColor = True
        '
        'lblShortPer
        '
        Me.lblShortPer.AutoSize = True
        Me.lblShortPer.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblShortPer.Location = New System.Drawing.Point(12, 105)
        Me.lblShortPer.Name = "lblShortPer"
        Me.lblShortPer.Size = New System.Drawing.Size(136, 16)
        Me.lblShortPer.TabIndex = 15433
        Me.lblShortPer.Text = "Shortage Percentage"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(9, 130)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(172, 16)
        Me.Label2.TabIndex = 15434
        Me.Label2.Text = "Orders to be Generated For"
        '
        'lblBottom
        '
        Me.lblBottom.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.lblBottom.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBottom.ForeColor = System.Drawing.Color.White
        Me.lblBottom.Location = New System.Drawing.Point(9, 305)
        Me.lblBottom.Name = "lblBottom"
        Me.lblBottom.Size = New System.Drawing.Size(467, 19)
        Me.lblBottom.TabIndex = 15438
        Me.lblBottom.Text = "Esc==> Quit     F2==> Save"
        Me.lblBottom.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(12, 75)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(88, 16)
        Me.Label5.TabIndex = 15439
        Me.Label5.Text = "Select Series"
        '
        'lblTargetMC
        '
        Me.lblTargetMC.AutoSize = True
        Me.lblTargetMC.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTargetMC.Location = New System.Drawing.Point(12, 157)
        Me.lblTargetMC.Name = "lblTargetMC"
        Me.lblTargetMC.Size = New System.Drawing.Size(141, 16)
        Me.lblTargetMC.TabIndex = 15441
        Me.lblTargetMC.Text = "Target Material Center"
        '
        'lblTargetBin
        '
        Me.lblTargetBin.AutoSize = True
        Me.lblTargetBin.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTargetBin.Location = New System.Drawing.Point(12, 185)
        Me.lblTargetBin.Name = "lblTargetBin"
        Me.lblTargetBin.Size = New System.Drawing.Size(70, 16)
        Me.lblTargetBin.TabIndex = 15443
        Me.lblTargetBin.Text = "Target Bin"
        Me.lblTargetBin.Visible = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(12, 38)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(37, 16)
        Me.Label1.TabIndex = 15445
        Me.Label1.Text = "Date"
        '
        'txtDate
        '
        Me.txtDate.Location = New System.Drawing.Point(223, 38)
        Me.txtDate.Name = "txtDate"
        Me.txtDate.Size = New System.Drawing.Size(101, 25)
        Me.txtDate.TabIndex = 0
        Me.txtDate.TextAlign = CybeVia.TextEAlign.TextAlignLeft
        Me.txtDate.TextControl = "01-Apr-2021"
        Me.txtDate.TextDateBefore = New Date(2020, 4, 1, 0, 0, 0, 0)
        Me.txtDate.TextDateDemo = New Date(2021, 2, 5, 13, 36, 13, 56)
        Me.txtDate.TextDateEnd = New Date(2099, 4, 1, 0, 0, 0, 0)
        Me.txtDate.TextDateStart = New Date(1947, 8, 15, 0, 0, 0, 0)
        Me.txtDate.TextDrCrBefore = "D"
        Me.txtDate.TextEDecimalLen = 2
        Me.txtDate.TextELoadNumericType = CybeVia.TextELoadNumericType.NumericQty
        Me.txtDate.TextELoadType = CybeVia.TextELoadType.DateText
        Me.txtDate.TextLoadDateFormat = CybeVia.TextELoadDateFormat.DateDDMMYYYY
        Me.txtDate.TextLoadDateType = CybeVia.TextELoadDateType.DateFinYear
        Me.txtDate.TextLocked = CybeVia.TextELocked.LockFalse
        Me.txtDate.TextYesNoBefore = "Y"
        '
        'txtSeries
        '
        Me.txtSeries.BlockMasterType_CodeAllocate = CType(0, Long)
        Me.txtSeries.ListBinMC_CodeAllocate = CType(201, Long)
        Me.txtSeries.ListLoadType = CybeVia.ListLoadType.Series
        Me.txtSeries.ListParameterGrpCode_CodeAllocate = CType(-1, Long)
        Me.txtSeries.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.txtSeries.ListTextSeriesType = CybeVia.TextSeriesType.PurchaseOrderSeries
        Me.txtSeries.Location = New System.Drawing.Point(223, 69)
        Me.txtSeries.Name = "txtSeries"
        Me.txtSeries.Size = New System.Drawing.Size(147, 22)
        Me.txtSeries.TabIndex = 1
        Me.txtSeries.TextControl = ""
        Me.txtSeries.TextGridListName = ""
        Me.txtSeries.TextListBefore = ""
        Me.txtSeries.TextListHeight = 114
        Me.txtSeries.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtSeries.TextListValid = CybeVia.TextListValid.ValidTrue
        '
        'KpListDefault2
        '
        Me.KpListDefault2.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.KpListDefault2.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.KpListDefault2.Location = New System.Drawing.Point(223, 124)
        Me.KpListDefault2.Margin = New System.Windows.Forms.Padding(2)
        Me.KpListDefault2.Name = "KpListDefault2"
        Me.KpListDefault2.Size = New System.Drawing.Size(204, 22)
        Me.KpListDefault2.TabIndex = 3
        Me.KpListDefault2.TextControl = ""
        Me.KpListDefault2.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.KpListDefault2.TextListHeight = 114
        '
        'txtTargetMC
        '
        Me.txtTargetMC.BlockMasterType_CodeAllocate = CType(0, Long)
        Me.txtTargetMC.ListBinMC_CodeAllocate = CType(201, Long)
        Me.txtTargetMC.ListLoadType = CybeVia.ListLoadType.MC
        Me.txtTargetMC.ListParameterGrpCode_CodeAllocate = CType(-1, Long)
        Me.txtTargetMC.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.txtTargetMC.ListTextSeriesType = CybeVia.TextSeriesType.PurchaseOrderSeries
        Me.txtTargetMC.Location = New System.Drawing.Point(223, 151)
        Me.txtTargetMC.Name = "txtTargetMC"
        Me.txtTargetMC.Size = New System.Drawing.Size(147, 22)
        Me.txtTargetMC.TabIndex = 4
        Me.txtTargetMC.TextControl = ""
        Me.txtTargetMC.TextGridListName = ""
        Me.txtTargetMC.TextListBefore = ""
        Me.txtTargetMC.TextListHeight = 114
        Me.txtTargetMC.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtTargetMC.TextListValid = CybeVia.TextListValid.ValidTrue
        '
        'txtTargetBin
        '
        Me.txtTargetBin.BlockMasterType_CodeAllocate = CType(0, Long)
        Me.txtTargetBin.ListBinMC_CodeAllocate = CType(201, Long)
        Me.txtTargetBin.ListLoadType = CybeVia.ListLoadType.BinAllocateMC
        Me.txtTargetBin.ListParameterGrpCode_CodeAllocate = CType(-1, Long)
        Me.txtTargetBin.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.txtTargetBin.ListTextSeriesType = CybeVia.TextSeriesType.IndentSeries
        Me.txtTargetBin.Location = New System.Drawing.Point(223, 179)
        Me.txtTargetBin.Name = "txtTargetBin"
        Me.txtTargetBin.Size = New System.Drawing.Size(147, 22)
        Me.txtTargetBin.TabIndex = 5
        Me.txtTargetBin.TextControl = ""
        Me.txtTargetBin.TextGridListName = ""
        Me.txtTargetBin.TextListBefore = ""
        Me.txtTargetBin.TextListHeight = 114
        Me.txtTargetBin.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtTargetBin.TextListValid = CybeVia.TextListValid.ValidTrue
        Me.txtTargetBin.Visible = False
        '
        'txtShortPercent
        '
        Me.txtShortPercent.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtShortPercent.Location = New System.Drawing.Point(223, 97)
        Me.txtShortPercent.Name = "txtShortPercent"
        Me.txtShortPercent.Size = New System.Drawing.Size(97, 22)
        Me.txtShortPercent.TabIndex = 2
        Me.txtShortPercent.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtShortPercent.TextControl = "100.00"
        Me.txtShortPercent.TextDecimalLen = 2
        Me.txtShortPercent.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtShortPercent.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtShortPercent.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtShortPercent.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtShortPercent.TextLoadType = CybeVia.TextLoadType.NumbericDeci
        Me.txtShortPercent.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtShortPercent.TextMaxLength = 0
        Me.txtShortPercent.TextPasswordChar = Nothing
        '
        'frmCriticalLevelOption
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(482, 326)
        Me.Controls.Add(Me.txtDate)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.txtSeries)
        Me.Controls.Add(Me.KpListDefault2)
        Me.Controls.Add(Me.txtTargetMC)
        Me.Controls.Add(Me.txtTargetBin)
        Me.Controls.Add(Me.lblTargetBin)
        Me.Controls.Add(Me.lblTargetMC)
        Me.Controls.Add(Me.txtShortPercent)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.lblBottom)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.lblShortPer)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.lblTitle)
        Me.Controls.Add(Me.lblp)
        Me.Controls.Add(Me.PictureBottom)
        Me.Controls.Add(Me.PictureBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.KeyPreview = True
        Me.Margin = New System.Windows.Forms.Padding(2)
        Me.Name = "frmCriticalLevelOption"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "frmCriticalLevelOption"
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBottom, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblp, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBottom As System.Windows.Forms.PictureBox
    Friend WithEvents lblp As System.Windows.Forms.PictureBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents cmdSave As System.Windows.Forms.Button
    Friend WithEvents lblShortPer As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtShortPercent As KPTextBox
    Friend WithEvents KpListDefault2 As KPListDefault
    Friend WithEvents lblBottom As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtSeries As KPListBox
    Friend WithEvents txtTargetMC As KPListBox
    Friend WithEvents lblTargetMC As System.Windows.Forms.Label
    Friend WithEvents txtTargetBin As KPListBox
    Friend WithEvents lblTargetBin As System.Windows.Forms.Label
    Friend WithEvents txtDate As KPText
    Friend WithEvents Label1 As System.Windows.Forms.Label
End Class
