<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmChequeDepositedIssued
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
        Me.lblTitle = New System.Windows.Forms.Label
        Me.lblClose = New System.Windows.Forms.Label
        Me.lblp = New System.Windows.Forms.PictureBox
        Me.lblBottom = New System.Windows.Forms.Label
        Me.PictureBottom = New System.Windows.Forms.PictureBox
        Me.lblAccName = New System.Windows.Forms.Label
        Me.cmdSave = New System.Windows.Forms.Button
        Me.Button2 = New System.Windows.Forms.Button
        Me.ListInstType = New CybeVia.KPListDefault
        Me.txtShortNarration = New CybeVia.KPTextBox
        Me.txtAmt = New CybeVia.KPTextBox
        Me.txtVchno = New CybeVia.KPTextBox
        Me.txtDate = New CybeVia.KPTextBox
        Me.ListMaster = New CybeVia.KPListBox
        Me.KpGridW1 = New CybeVia.KPGridW
        Me.Label1 = New System.Windows.Forms.Label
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
        Me.PictureBox1.Size = New System.Drawing.Size(1020, 339)
        Me.PictureBox1.TabIndex = 15377
        Me.PictureBox1.TabStop = False
        '
        'lblTitle
        '
        Me.lblTitle.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.lblTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitle.ForeColor = System.Drawing.Color.White
        Me.lblTitle.Location = New System.Drawing.Point(2, 2)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(993, 17)
        Me.lblTitle.TabIndex = 15382
        Me.lblTitle.Text = "Cheque Recieved But Not Cleared In Bank"
        Me.lblTitle.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblClose
        '
        Me.lblClose.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblClose.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblClose.Location = New System.Drawing.Point(998, 1)
        Me.lblClose.Name = "lblClose"
        Me.lblClose.Size = New System.Drawing.Size(18, 18)
        Me.lblClose.TabIndex = 15381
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
        Me.lblp.Size = New System.Drawing.Size(1020, 21)
        Me.lblp.TabIndex = 15380
        Me.lblp.TabStop = False
        '
        'lblBottom
        '
        Me.lblBottom.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.lblBottom.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBottom.ForeColor = System.Drawing.Color.White
        Me.lblBottom.Location = New System.Drawing.Point(5, 319)
        Me.lblBottom.Name = "lblBottom"
        Me.lblBottom.Size = New System.Drawing.Size(1000, 19)
        Me.lblBottom.TabIndex = 15384
        Me.lblBottom.Text = "Esc==> Quit     F2==> Save"
        Me.lblBottom.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'PictureBottom
        '
        Me.PictureBottom.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.PictureBottom.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.PictureBottom.Location = New System.Drawing.Point(0, 318)
        Me.PictureBottom.Name = "PictureBottom"
        Me.PictureBottom.Size = New System.Drawing.Size(1020, 21)
        Me.PictureBottom.TabIndex = 15383
        Me.PictureBottom.TabStop = False
        '
        'lblAccName
        '
        Me.lblAccName.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAccName.Location = New System.Drawing.Point(12, 24)
        Me.lblAccName.Name = "lblAccName"
        Me.lblAccName.Size = New System.Drawing.Size(905, 23)
        Me.lblAccName.TabIndex = 15385
        Me.lblAccName.Text = "Account Name :"
        Me.lblAccName.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cmdSave
        '
        Me.cmdSave.Location = New System.Drawing.Point(851, 273)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(75, 23)
        Me.cmdSave.TabIndex = 1
        Me.cmdSave.Text = "Save"
        Me.cmdSave.UseVisualStyleBackColor = True
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(932, 273)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(75, 23)
        Me.Button2.TabIndex = 2
        Me.Button2.Text = "Quit"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'ListInstType
        '
        Me.ListInstType.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ListInstType.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.ListInstType.Location = New System.Drawing.Point(379, 158)
        Me.ListInstType.Name = "ListInstType"
        Me.ListInstType.Size = New System.Drawing.Size(209, 23)
        Me.ListInstType.TabIndex = 15396
        Me.ListInstType.TextControl = ""
        Me.ListInstType.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.ListInstType.TextListHeight = 114
        Me.ListInstType.Visible = False
        '
        'txtShortNarration
        '
        Me.txtShortNarration.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtShortNarration.Location = New System.Drawing.Point(541, 111)
        Me.txtShortNarration.Name = "txtShortNarration"
        Me.txtShortNarration.Size = New System.Drawing.Size(143, 22)
        Me.txtShortNarration.TabIndex = 15395
        Me.txtShortNarration.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtShortNarration.TextControl = ""
        Me.txtShortNarration.TextDecimalLen = 2
        Me.txtShortNarration.TextFromGrid = CybeVia.TextFromGrid.GridText
        Me.txtShortNarration.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtShortNarration.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtShortNarration.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtShortNarration.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtShortNarration.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtShortNarration.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtShortNarration.TextMaxLength = 25
        Me.txtShortNarration.TextPasswordChar = Nothing
        Me.txtShortNarration.Visible = False
        '
        'txtAmt
        '
        Me.txtAmt.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtAmt.Location = New System.Drawing.Point(392, 111)
        Me.txtAmt.Name = "txtAmt"
        Me.txtAmt.Size = New System.Drawing.Size(143, 22)
        Me.txtAmt.TabIndex = 15394
        Me.txtAmt.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtAmt.TextControl = ""
        Me.txtAmt.TextDecimalLen = 2
        Me.txtAmt.TextFromGrid = CybeVia.TextFromGrid.GridText
        Me.txtAmt.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtAmt.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtAmt.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtAmt.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtAmt.TextLoadType = CybeVia.TextLoadType.NumbericDeci
        Me.txtAmt.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtAmt.TextMaxLength = 0
        Me.txtAmt.TextPasswordChar = Nothing
        Me.txtAmt.Visible = False
        '
        'txtVchno
        '
        Me.txtVchno.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtVchno.Location = New System.Drawing.Point(228, 109)
        Me.txtVchno.Name = "txtVchno"
        Me.txtVchno.Size = New System.Drawing.Size(143, 22)
        Me.txtVchno.TabIndex = 15393
        Me.txtVchno.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtVchno.TextControl = ""
        Me.txtVchno.TextDecimalLen = 2
        Me.txtVchno.TextFromGrid = CybeVia.TextFromGrid.GridText
        Me.txtVchno.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtVchno.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtVchno.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtVchno.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtVchno.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtVchno.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtVchno.TextMaxLength = 25
        Me.txtVchno.TextPasswordChar = Nothing
        Me.txtVchno.Visible = False
        '
        'txtDate
        '
        Me.txtDate.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtDate.Location = New System.Drawing.Point(228, 81)
        Me.txtDate.Name = "txtDate"
        Me.txtDate.Size = New System.Drawing.Size(143, 22)
        Me.txtDate.TabIndex = 15392
        Me.txtDate.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtDate.TextControl = "03-12-2019"
        Me.txtDate.TextDecimalLen = 2
        Me.txtDate.TextFromGrid = CybeVia.TextFromGrid.GridText
        Me.txtDate.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtDate.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateAnyYear
        Me.txtDate.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtDate.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtDate.TextLoadType = CybeVia.TextLoadType.DateText
        Me.txtDate.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtDate.TextMaxLength = 0
        Me.txtDate.TextPasswordChar = Nothing
        Me.txtDate.Visible = False
        '
        'ListMaster
        '
        Me.ListMaster.BlockMasterType_CodeAllocate = 0
        Me.ListMaster.ListBinMC_CodeAllocate = CType(201, Long)
        Me.ListMaster.ListLoadType = CybeVia.ListLoadType.Account
        Me.ListMaster.ListParameterGrpCode_CodeAllocate = CType(-1, Long)
        Me.ListMaster.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.ListMaster.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.ListMaster.Location = New System.Drawing.Point(392, 81)
        Me.ListMaster.Name = "ListMaster"
        Me.ListMaster.Size = New System.Drawing.Size(209, 24)
        Me.ListMaster.TabIndex = 15391
        Me.ListMaster.TextControl = ""
        Me.ListMaster.TextGridListName = ""
        Me.ListMaster.TextListBefore = ""
        Me.ListMaster.TextListHeight = 114
        Me.ListMaster.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.ListMaster.TextListValid = CybeVia.TextListValid.ValidTrue
        Me.ListMaster.Visible = False
        '
        'KpGridW1
        '
        Me.KpGridW1.BackColor = System.Drawing.Color.Transparent
        Me.KpGridW1.Location = New System.Drawing.Point(12, 50)
        Me.KpGridW1.Name = "KpGridW1"
        Me.KpGridW1.Size = New System.Drawing.Size(1000, 221)
        Me.KpGridW1.TabIndex = 0
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(620, 276)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(52, 16)
        Me.Label1.TabIndex = 15397
        Me.Label1.Text = "000.00"
        '
        'frmChequeDepositedIssued
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1020, 339)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.ListInstType)
        Me.Controls.Add(Me.txtShortNarration)
        Me.Controls.Add(Me.txtAmt)
        Me.Controls.Add(Me.txtVchno)
        Me.Controls.Add(Me.txtDate)
        Me.Controls.Add(Me.ListMaster)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.lblAccName)
        Me.Controls.Add(Me.lblBottom)
        Me.Controls.Add(Me.PictureBottom)
        Me.Controls.Add(Me.lblTitle)
        Me.Controls.Add(Me.lblClose)
        Me.Controls.Add(Me.lblp)
        Me.Controls.Add(Me.KpGridW1)
        Me.Controls.Add(Me.PictureBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.KeyPreview = True
        Me.Name = "frmChequeDepositedIssued"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "frmChequeDeposited"
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblp, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBottom, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents lblClose As System.Windows.Forms.Label
    Friend WithEvents lblp As System.Windows.Forms.PictureBox
    Friend WithEvents lblBottom As System.Windows.Forms.Label
    Friend WithEvents PictureBottom As System.Windows.Forms.PictureBox
    Friend WithEvents lblAccName As System.Windows.Forms.Label
    Friend WithEvents cmdSave As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents KpGridW1 As CybeVia.KPGridW
    Friend WithEvents ListMaster As CybeVia.KPListBox
    Friend WithEvents txtDate As CybeVia.KPTextBox
    Friend WithEvents txtVchno As CybeVia.KPTextBox
    Friend WithEvents txtAmt As CybeVia.KPTextBox
    Friend WithEvents txtShortNarration As CybeVia.KPTextBox
    Friend WithEvents ListInstType As CybeVia.KPListDefault
    Friend WithEvents Label1 As System.Windows.Forms.Label
End Class
