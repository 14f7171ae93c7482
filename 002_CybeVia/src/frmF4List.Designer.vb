<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmF4List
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
        Me.lblBottom = New System.Windows.Forms.Label
        Me.PictureBottom = New System.Windows.Forms.PictureBox
        Me.lblTitle = New System.Windows.Forms.Label
        Me.lblClose = New System.Windows.Forms.Label
        Me.lblp = New System.Windows.Forms.PictureBox
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.cmdSave = New System.Windows.Forms.Button
        Me.lblBomQty = New System.Windows.Forms.Label
        Me.lblProcessBom = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.txtF4List = New CybeVia.KPListBox
        Me.txtBomQty = New CybeVia.KPTextBox
        Me.txtProcess = New CybeVia.KPListBox
        CType(Me.PictureBottom, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblp, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblBottom
        '
        Me.lblBottom.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.lblBottom.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBottom.ForeColor = System.Drawing.Color.White
        Me.lblBottom.Location = New System.Drawing.Point(18, 365)
        Me.lblBottom.Name = "lblBottom"
        Me.lblBottom.Size = New System.Drawing.Size(494, 19)
        Me.lblBottom.TabIndex = 15363
        Me.lblBottom.Text = "Esc==> Quit     F2==> Save"
        Me.lblBottom.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'PictureBottom
        '
        Me.PictureBottom.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.PictureBottom.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBottom.Location = New System.Drawing.Point(0, 364)
        Me.PictureBottom.Name = "PictureBottom"
        Me.PictureBottom.Size = New System.Drawing.Size(515, 21)
        Me.PictureBottom.TabIndex = 15362
        Me.PictureBottom.TabStop = False
        '
        'lblTitle
        '
        Me.lblTitle.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.lblTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitle.ForeColor = System.Drawing.Color.White
        Me.lblTitle.Location = New System.Drawing.Point(12, 2)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(476, 17)
        Me.lblTitle.TabIndex = 15361
        Me.lblTitle.Text = "Select From List"
        Me.lblTitle.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblClose
        '
        Me.lblClose.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblClose.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblClose.Location = New System.Drawing.Point(494, 0)
        Me.lblClose.Name = "lblClose"
        Me.lblClose.Size = New System.Drawing.Size(18, 18)
        Me.lblClose.TabIndex = 15360
        Me.lblClose.Text = "X"
        Me.lblClose.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblp
        '
        Me.lblp.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.lblp.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblp.Location = New System.Drawing.Point(0, 0)
        Me.lblp.Name = "lblp"
        Me.lblp.Size = New System.Drawing.Size(514, 21)
        Me.lblp.TabIndex = 15359
        Me.lblp.TabStop = False
        '
        'PictureBox1
        '
        Me.PictureBox1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PictureBox1.Location = New System.Drawing.Point(0, 0)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(516, 387)
        Me.PictureBox1.TabIndex = 15364
        Me.PictureBox1.TabStop = False
        '
        'cmdSave
        '
        Me.cmdSave.Location = New System.Drawing.Point(203, 321)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(93, 23)
        Me.cmdSave.TabIndex = 3
        Me.cmdSave.Text = "Ok"
        Me.cmdSave.UseVisualStyleBackColor = True
        '
        'lblBomQty
        '
        Me.lblBomQty.AutoSize = True
        Me.lblBomQty.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBomQty.Location = New System.Drawing.Point(18, 96)
        Me.lblBomQty.Name = "lblBomQty"
        Me.lblBomQty.Size = New System.Drawing.Size(59, 16)
        Me.lblBomQty.TabIndex = 15547
        Me.lblBomQty.Text = "Bom Qty"
        Me.lblBomQty.Visible = False
        '
        'lblProcessBom
        '
        Me.lblProcessBom.AutoSize = True
        Me.lblProcessBom.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblProcessBom.Location = New System.Drawing.Point(18, 142)
        Me.lblProcessBom.Name = "lblProcessBom"
        Me.lblProcessBom.Size = New System.Drawing.Size(98, 16)
        Me.lblProcessBom.TabIndex = 15548
        Me.lblProcessBom.Text = "Process Name"
        Me.lblProcessBom.Visible = False
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(18, 52)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(76, 16)
        Me.Label2.TabIndex = 15549
        Me.Label2.Text = "Bom Name"
        '
        'txtF4List
        '
        Me.txtF4List.BlockMasterType_CodeAllocate = 0
        Me.txtF4List.ListBinMC_CodeAllocate = 201
        Me.txtF4List.ListLoadType = CybeVia.ListLoadType.AccountSalePurchase
        Me.txtF4List.ListParameterGrpCode_CodeAllocate = -1
        Me.txtF4List.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.txtF4List.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.txtF4List.Location = New System.Drawing.Point(123, 52)
        Me.txtF4List.Name = "txtF4List"
        Me.txtF4List.Size = New System.Drawing.Size(365, 23)
        Me.txtF4List.TabIndex = 0
        Me.txtF4List.TextControl = ""
        Me.txtF4List.TextGridListName = ""
        Me.txtF4List.TextListBefore = ""
        Me.txtF4List.TextListHeight = 114
        Me.txtF4List.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtF4List.TextListValid = CybeVia.TextListValid.ValidTrue
        '
        'txtBomQty
        '
        Me.txtBomQty.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtBomQty.Location = New System.Drawing.Point(123, 96)
        Me.txtBomQty.Name = "txtBomQty"
        Me.txtBomQty.Size = New System.Drawing.Size(80, 22)
        Me.txtBomQty.TabIndex = 1
        Me.txtBomQty.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtBomQty.TextControl = "1.00"
        Me.txtBomQty.TextDecimalLen = 2
        Me.txtBomQty.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtBomQty.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtBomQty.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtBomQty.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtBomQty.TextLoadType = CybeVia.TextLoadType.NumbericDeci
        Me.txtBomQty.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtBomQty.TextMaxLength = 0
        Me.txtBomQty.TextPasswordChar = Nothing
        Me.txtBomQty.Visible = False
        '
        'txtProcess
        '
        Me.txtProcess.BlockMasterType_CodeAllocate = 0
        Me.txtProcess.ListBinMC_CodeAllocate = 201
        Me.txtProcess.ListLoadType = CybeVia.ListLoadType.ProcessMaster
        Me.txtProcess.ListParameterGrpCode_CodeAllocate = -1
        Me.txtProcess.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.txtProcess.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.txtProcess.Location = New System.Drawing.Point(122, 135)
        Me.txtProcess.Name = "txtProcess"
        Me.txtProcess.Size = New System.Drawing.Size(365, 23)
        Me.txtProcess.TabIndex = 2
        Me.txtProcess.TextControl = ""
        Me.txtProcess.TextGridListName = ""
        Me.txtProcess.TextListBefore = ""
        Me.txtProcess.TextListHeight = 114
        Me.txtProcess.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtProcess.TextListValid = CybeVia.TextListValid.ValidTrue
        Me.txtProcess.Visible = False
        '
        'frmF4List
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(516, 387)
        Me.Controls.Add(Me.txtF4List)
        Me.Controls.Add(Me.txtBomQty)
        Me.Controls.Add(Me.txtProcess)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.lblProcessBom)
        Me.Controls.Add(Me.lblBomQty)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.lblBottom)
        Me.Controls.Add(Me.PictureBottom)
        Me.Controls.Add(Me.lblTitle)
        Me.Controls.Add(Me.lblClose)
        Me.Controls.Add(Me.lblp)
        Me.Controls.Add(Me.PictureBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.KeyPreview = True
        Me.Name = "frmF4List"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "frmF4List"
        CType(Me.PictureBottom, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblp, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblBottom As System.Windows.Forms.Label
    Friend WithEvents PictureBottom As System.Windows.Forms.PictureBox
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents lblClose As System.Windows.Forms.Label
    Friend WithEvents lblp As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents cmdSave As System.Windows.Forms.Button
    Friend WithEvents txtF4List As CybeVia.KPListBox
    Friend WithEvents txtBomQty As CybeVia.KPTextBox
    Friend WithEvents lblBomQty As System.Windows.Forms.Label
    Friend WithEvents lblProcessBom As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtProcess As CybeVia.KPListBox
End Class
