<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCostCenterDetail
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.PictureBottom = New System.Windows.Forms.PictureBox()
        Me.lblp = New System.Windows.Forms.PictureBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.lblTitle = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.cmdSave = New System.Windows.Forms.Button()
        Me.lblBottom = New System.Windows.Forms.Label()
        Me.lblExpAmt = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.GridSNarr = New CybeVia.KPTextBox()
        Me.lstDC = New CybeVia.KPListDefault()
        Me.GridAcc = New CybeVia.KPListBox()
        Me.GridOpnBal = New CybeVia.KPTextBox()
        Me.KpGridW1 = New CybeVia.KPGridW()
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
        Me.PictureBox1.Size = New System.Drawing.Size(771, 305)
        Me.PictureBox1.TabIndex = 15385
        Me.PictureBox1.TabStop = False
        '
        'PictureBottom
        '
        Me.PictureBottom.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.PictureBottom.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.PictureBottom.Location = New System.Drawing.Point(0, 284)
        Me.PictureBottom.Name = "PictureBottom"
        Me.PictureBottom.Size = New System.Drawing.Size(771, 21)
        Me.PictureBottom.TabIndex = 15391
        Me.PictureBottom.TabStop = False
        '
        'lblp
        '
        Me.lblp.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.lblp.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblp.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblp.Location = New System.Drawing.Point(0, 0)
        Me.lblp.Name = "lblp"
        Me.lblp.Size = New System.Drawing.Size(771, 21)
        Me.lblp.TabIndex = 15390
        Me.lblp.TabStop = False
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.DeepPink
        Me.Label2.Location = New System.Drawing.Point(7, 24)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(753, 19)
        Me.Label2.TabIndex = 15403
        Me.Label2.Text = "--"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblTitle
        '
        Me.lblTitle.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.lblTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitle.ForeColor = System.Drawing.Color.White
        Me.lblTitle.Location = New System.Drawing.Point(2, 1)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(729, 19)
        Me.lblTitle.TabIndex = 15404
        Me.lblTitle.Text = "Cost Center Details"
        Me.lblTitle.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label4
        '
        Me.Label4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(742, 3)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(18, 18)
        Me.Label4.TabIndex = 15405
        Me.Label4.Text = "X"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cmdSave
        '
        Me.cmdSave.Location = New System.Drawing.Point(324, 259)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(93, 23)
        Me.cmdSave.TabIndex = 2
        Me.cmdSave.Text = "OK"
        Me.cmdSave.UseVisualStyleBackColor = True
        '
        'lblBottom
        '
        Me.lblBottom.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.lblBottom.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBottom.ForeColor = System.Drawing.Color.White
        Me.lblBottom.Location = New System.Drawing.Point(3, 285)
        Me.lblBottom.Name = "lblBottom"
        Me.lblBottom.Size = New System.Drawing.Size(757, 19)
        Me.lblBottom.TabIndex = 15407
        Me.lblBottom.Text = "Esc==> Quit     F2==> Save"
        Me.lblBottom.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblExpAmt
        '
        Me.lblExpAmt.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblExpAmt.Location = New System.Drawing.Point(296, 225)
        Me.lblExpAmt.Name = "lblExpAmt"
        Me.lblExpAmt.Size = New System.Drawing.Size(100, 16)
        Me.lblExpAmt.TabIndex = 15444
        Me.lblExpAmt.Text = "0.00"
        Me.lblExpAmt.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.DeepPink
        Me.Label1.Location = New System.Drawing.Point(11, 227)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(270, 19)
        Me.Label1.TabIndex = 15445
        Me.Label1.Text = "-"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'GridSNarr
        '
        Me.GridSNarr.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.GridSNarr.Location = New System.Drawing.Point(337, 141)
        Me.GridSNarr.Name = "GridSNarr"
        Me.GridSNarr.Size = New System.Drawing.Size(221, 22)
        Me.GridSNarr.TabIndex = 0
        Me.GridSNarr.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.GridSNarr.TextControl = ""
        Me.GridSNarr.TextDecimalLen = 2
        Me.GridSNarr.TextFromGrid = CybeVia.TextFromGrid.GridText
        Me.GridSNarr.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.GridSNarr.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.GridSNarr.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.GridSNarr.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.GridSNarr.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.GridSNarr.TextLocked = CybeVia.TextLocked.LockFalse
        Me.GridSNarr.TextMaxLength = 0
        Me.GridSNarr.TextPasswordChar = Nothing
        Me.GridSNarr.Visible = False
        '
        'lstDC
        '
        Me.lstDC.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstDC.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.lstDC.Location = New System.Drawing.Point(230, 138)
        Me.lstDC.Name = "lstDC"
        Me.lstDC.Size = New System.Drawing.Size(95, 24)
        Me.lstDC.TabIndex = 0
        Me.lstDC.TextControl = ""
        Me.lstDC.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.lstDC.TextListHeight = 114
        Me.lstDC.Visible = False
        '
        'GridAcc
        '
        Me.GridAcc.BlockMasterType_CodeAllocate = CType(0, Long)
        Me.GridAcc.ListBinMC_CodeAllocate = CType(201, Long)
        Me.GridAcc.ListLoadType = CybeVia.ListLoadType.CostCenter
        Me.GridAcc.ListParameterGrpCode_CodeAllocate = CType(-1, Long)
        Me.GridAcc.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.GridAcc.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.GridAcc.Location = New System.Drawing.Point(212, 77)
        Me.GridAcc.Name = "GridAcc"
        Me.GridAcc.Size = New System.Drawing.Size(277, 22)
        Me.GridAcc.TabIndex = 0
        Me.GridAcc.TextControl = ""
        Me.GridAcc.TextGridListName = ""
        Me.GridAcc.TextListBefore = ""
        Me.GridAcc.TextListHeight = 114
        Me.GridAcc.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.GridAcc.TextListValid = CybeVia.TextListValid.ValidTrue
        Me.GridAcc.Visible = False
        '
        'GridOpnBal
        '
        Me.GridOpnBal.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.GridOpnBal.Location = New System.Drawing.Point(242, 106)
        Me.GridOpnBal.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.GridOpnBal.Name = "GridOpnBal"
        Me.GridOpnBal.Size = New System.Drawing.Size(123, 25)
        Me.GridOpnBal.TabIndex = 0
        Me.GridOpnBal.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.GridOpnBal.TextControl = "0.00"
        Me.GridOpnBal.TextDecimalLen = 2
        Me.GridOpnBal.TextFromGrid = CybeVia.TextFromGrid.GridText
        Me.GridOpnBal.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.GridOpnBal.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.GridOpnBal.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.GridOpnBal.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericCurrency
        Me.GridOpnBal.TextLoadType = CybeVia.TextLoadType.NumbericDeci
        Me.GridOpnBal.TextLocked = CybeVia.TextLocked.LockFalse
        Me.GridOpnBal.TextMaxLength = 0
        Me.GridOpnBal.TextPasswordChar = Nothing
        Me.GridOpnBal.Visible = False
        '
        'KpGridW1
        '
        Me.KpGridW1.BackColor = System.Drawing.Color.Transparent
        Me.KpGridW1.Location = New System.Drawing.Point(10, 46)
        Me.KpGridW1.Name = "KpGridW1"
        Me.KpGridW1.Size = New System.Drawing.Size(750, 176)
        Me.KpGridW1.TabIndex = 0
        '
        'frmCostCenterDetail
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(771, 305)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.GridSNarr)
        Me.Controls.Add(Me.lblExpAmt)
        Me.Controls.Add(Me.lstDC)
        Me.Controls.Add(Me.GridAcc)
        Me.Controls.Add(Me.GridOpnBal)
        Me.Controls.Add(Me.KpGridW1)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.lblBottom)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.lblTitle)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.PictureBottom)
        Me.Controls.Add(Me.lblp)
        Me.Controls.Add(Me.PictureBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.KeyPreview = True
        Me.Name = "frmCostCenterDetail"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "frmCostCenterDetail"
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBottom, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblp, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBottom As System.Windows.Forms.PictureBox
    Friend WithEvents lblp As System.Windows.Forms.PictureBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents cmdSave As System.Windows.Forms.Button
    Friend WithEvents lblBottom As System.Windows.Forms.Label
    Friend WithEvents lstDC As CybeVia.KPListDefault
    Friend WithEvents GridAcc As CybeVia.KPListBox
    Friend WithEvents GridOpnBal As CybeVia.KPTextBox
    Friend WithEvents KpGridW1 As CybeVia.KPGridW
    Friend WithEvents lblExpAmt As System.Windows.Forms.Label
    Friend WithEvents GridSNarr As CybeVia.KPTextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
End Class
