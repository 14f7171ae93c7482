<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAccountRefSaleman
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
        Me.BackTab2 = New System.Windows.Forms.Button()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.BackTab3 = New System.Windows.Forms.Button()
        Me.cmdTabNext3 = New System.Windows.Forms.Button()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.lblName3 = New System.Windows.Forms.Label()
        Me.txtSpcSalesman3 = New CybeVia.KPTextBox()
        Me.txtSalesMan3 = New CybeVia.KPListBox()
        Me.cmdSave = New System.Windows.Forms.Button()
        Me.lblClose = New System.Windows.Forms.Label()
        Me.cmdQuit = New System.Windows.Forms.Button()
        Me.lblTitle = New System.Windows.Forms.Label()
        Me.lblp = New System.Windows.Forms.PictureBox()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.txtSalesMan1 = New CybeVia.KPListBox()
        Me.txtSpcSalesman1 = New CybeVia.KPTextBox()
        Me.cmdTabNext1 = New System.Windows.Forms.Button()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.lblName1 = New System.Windows.Forms.Label()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.cmdTabNext2 = New System.Windows.Forms.Button()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.lblName2 = New System.Windows.Forms.Label()
        Me.txtSpcSalesman2 = New CybeVia.KPTextBox()
        Me.txtSalesMan2 = New CybeVia.KPListBox()
        Me.TabPage3.SuspendLayout()
        CType(Me.lblp, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.SuspendLayout()
        '
        'BackTab2
        '
        Me.BackTab2.Location = New System.Drawing.Point(14, 191)
        Me.BackTab2.Name = "BackTab2"
        Me.BackTab2.Size = New System.Drawing.Size(93, 23)
        Me.BackTab2.TabIndex = 3
        Me.BackTab2.Text = "<<= F1 - Back"
        Me.BackTab2.UseVisualStyleBackColor = True
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.BackTab3)
        Me.TabPage3.Controls.Add(Me.cmdTabNext3)
        Me.TabPage3.Controls.Add(Me.Label13)
        Me.TabPage3.Controls.Add(Me.lblName3)
        Me.TabPage3.Controls.Add(Me.txtSpcSalesman3)
        Me.TabPage3.Controls.Add(Me.txtSalesMan3)
        Me.TabPage3.Location = New System.Drawing.Point(4, 22)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Size = New System.Drawing.Size(488, 220)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "TabPage3"
        Me.TabPage3.UseVisualStyleBackColor = True
        '
        'BackTab3
        '
        Me.BackTab3.Location = New System.Drawing.Point(7, 185)
        Me.BackTab3.Name = "BackTab3"
        Me.BackTab3.Size = New System.Drawing.Size(93, 23)
        Me.BackTab3.TabIndex = 7
        Me.BackTab3.Text = "<<= F1 - Back"
        Me.BackTab3.UseVisualStyleBackColor = True
        '
        'cmdTabNext3
        '
        Me.cmdTabNext3.Location = New System.Drawing.Point(382, 185)
        Me.cmdTabNext3.Name = "cmdTabNext3"
        Me.cmdTabNext3.Size = New System.Drawing.Size(93, 23)
        Me.cmdTabNext3.TabIndex = 10
        Me.cmdTabNext3.Text = "Next - F2 =>>"
        Me.cmdTabNext3.UseVisualStyleBackColor = True
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.Location = New System.Drawing.Point(15, 20)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(117, 16)
        Me.Label13.TabIndex = 15254
        Me.Label13.Text = "Specify Salesman"
        '
        'lblName3
        '
        Me.lblName3.AutoSize = True
        Me.lblName3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblName3.Location = New System.Drawing.Point(12, 58)
        Me.lblName3.Name = "lblName3"
        Me.lblName3.Size = New System.Drawing.Size(109, 16)
        Me.lblName3.TabIndex = 15255
        Me.lblName3.Text = "Salesman Name"
        '
        'txtSpcSalesman3
        '
        Me.txtSpcSalesman3.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtSpcSalesman3.Location = New System.Drawing.Point(139, 21)
        Me.txtSpcSalesman3.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.txtSpcSalesman3.Name = "txtSpcSalesman3"
        Me.txtSpcSalesman3.Size = New System.Drawing.Size(37, 28)
        Me.txtSpcSalesman3.TabIndex = 8
        Me.txtSpcSalesman3.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtSpcSalesman3.TextControl = "N"
        Me.txtSpcSalesman3.TextDecimalLen = 2
        Me.txtSpcSalesman3.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtSpcSalesman3.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtSpcSalesman3.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtSpcSalesman3.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtSpcSalesman3.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtSpcSalesman3.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtSpcSalesman3.TextMaxLength = 0
        Me.txtSpcSalesman3.TextPasswordChar = Nothing
        '
        'txtSalesMan3
        '
        Me.txtSalesMan3.ListBinMC_CodeAllocate = CType(201, Long)
        Me.txtSalesMan3.ListLoadType = CybeVia.ListLoadType.SalesMan
        Me.txtSalesMan3.ListParameterGrpCode_CodeAllocate = CType(-1, Long)
        Me.txtSalesMan3.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.txtSalesMan3.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.txtSalesMan3.Location = New System.Drawing.Point(139, 52)
        Me.txtSalesMan3.Name = "txtSalesMan3"
        Me.txtSalesMan3.Size = New System.Drawing.Size(311, 27)
        Me.txtSalesMan3.TabIndex = 9
        Me.txtSalesMan3.TextControl = ""
        Me.txtSalesMan3.TextListHeight = 114
        Me.txtSalesMan3.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtSalesMan3.TextListValid = CybeVia.TextListValid.ValidTrue
        '
        'cmdSave
        '
        Me.cmdSave.Location = New System.Drawing.Point(176, 291)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(93, 23)
        Me.cmdSave.TabIndex = 11
        Me.cmdSave.Text = "Save"
        Me.cmdSave.UseVisualStyleBackColor = True
        '
        'lblClose
        '
        Me.lblClose.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblClose.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblClose.Location = New System.Drawing.Point(530, 2)
        Me.lblClose.Name = "lblClose"
        Me.lblClose.Size = New System.Drawing.Size(18, 18)
        Me.lblClose.TabIndex = 15253
        Me.lblClose.Text = "X"
        Me.lblClose.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cmdQuit
        '
        Me.cmdQuit.Location = New System.Drawing.Point(275, 290)
        Me.cmdQuit.Name = "cmdQuit"
        Me.cmdQuit.Size = New System.Drawing.Size(94, 25)
        Me.cmdQuit.TabIndex = 12
        Me.cmdQuit.Text = "Quit"
        Me.cmdQuit.UseVisualStyleBackColor = True
        '
        'lblTitle
        '
        Me.lblTitle.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.lblTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitle.ForeColor = System.Drawing.Color.White
        Me.lblTitle.Location = New System.Drawing.Point(10, 2)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(514, 19)
        Me.lblTitle.TabIndex = 15254
        Me.lblTitle.Text = "Salesman Details"
        Me.lblTitle.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblp
        '
        Me.lblp.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.lblp.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblp.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblp.Location = New System.Drawing.Point(0, 0)
        Me.lblp.Name = "lblp"
        Me.lblp.Size = New System.Drawing.Size(551, 22)
        Me.lblp.TabIndex = 15252
        Me.lblp.TabStop = False
        '
        'PictureBox1
        '
        Me.PictureBox1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PictureBox1.Location = New System.Drawing.Point(0, 0)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(551, 327)
        Me.PictureBox1.TabIndex = 15255
        Me.PictureBox1.TabStop = False
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.TabPage3)
        Me.TabControl1.Location = New System.Drawing.Point(24, 38)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(496, 246)
        Me.TabControl1.TabIndex = 0
        Me.TabControl1.TabStop = False
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.txtSalesMan1)
        Me.TabPage1.Controls.Add(Me.txtSpcSalesman1)
        Me.TabPage1.Controls.Add(Me.cmdTabNext1)
        Me.TabPage1.Controls.Add(Me.Label3)
        Me.TabPage1.Controls.Add(Me.lblName1)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(488, 220)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "TabPage1"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'txtSalesMan1
        '
        Me.txtSalesMan1.ListBinMC_CodeAllocate = CType(201, Long)
        Me.txtSalesMan1.ListLoadType = CybeVia.ListLoadType.SalesMan
        Me.txtSalesMan1.ListParameterGrpCode_CodeAllocate = CType(-1, Long)
        Me.txtSalesMan1.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.txtSalesMan1.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.txtSalesMan1.Location = New System.Drawing.Point(139, 56)
        Me.txtSalesMan1.Name = "txtSalesMan1"
        Me.txtSalesMan1.Size = New System.Drawing.Size(311, 27)
        Me.txtSalesMan1.TabIndex = 1
        Me.txtSalesMan1.TextControl = ""
        Me.txtSalesMan1.TextListHeight = 114
        Me.txtSalesMan1.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtSalesMan1.TextListValid = CybeVia.TextListValid.ValidTrue
        '
        'txtSpcSalesman1
        '
        Me.txtSpcSalesman1.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtSpcSalesman1.Location = New System.Drawing.Point(139, 21)
        Me.txtSpcSalesman1.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.txtSpcSalesman1.Name = "txtSpcSalesman1"
        Me.txtSpcSalesman1.Size = New System.Drawing.Size(37, 28)
        Me.txtSpcSalesman1.TabIndex = 0
        Me.txtSpcSalesman1.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtSpcSalesman1.TextControl = "N"
        Me.txtSpcSalesman1.TextDecimalLen = 2
        Me.txtSpcSalesman1.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtSpcSalesman1.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtSpcSalesman1.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtSpcSalesman1.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtSpcSalesman1.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtSpcSalesman1.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtSpcSalesman1.TextMaxLength = 0
        Me.txtSpcSalesman1.TextPasswordChar = Nothing
        '
        'cmdTabNext1
        '
        Me.cmdTabNext1.Location = New System.Drawing.Point(389, 191)
        Me.cmdTabNext1.Name = "cmdTabNext1"
        Me.cmdTabNext1.Size = New System.Drawing.Size(93, 23)
        Me.cmdTabNext1.TabIndex = 2
        Me.cmdTabNext1.Text = "Next - F2 =>>"
        Me.cmdTabNext1.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(15, 20)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(117, 16)
        Me.Label3.TabIndex = 15240
        Me.Label3.Text = "Specify Salesman"
        '
        'lblName1
        '
        Me.lblName1.AutoSize = True
        Me.lblName1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblName1.Location = New System.Drawing.Point(12, 62)
        Me.lblName1.Name = "lblName1"
        Me.lblName1.Size = New System.Drawing.Size(109, 16)
        Me.lblName1.TabIndex = 15242
        Me.lblName1.Text = "Salesman Name"
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.BackTab2)
        Me.TabPage2.Controls.Add(Me.cmdTabNext2)
        Me.TabPage2.Controls.Add(Me.Label4)
        Me.TabPage2.Controls.Add(Me.lblName2)
        Me.TabPage2.Controls.Add(Me.txtSpcSalesman2)
        Me.TabPage2.Controls.Add(Me.txtSalesMan2)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(488, 220)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "TabPage2"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'cmdTabNext2
        '
        Me.cmdTabNext2.Location = New System.Drawing.Point(389, 191)
        Me.cmdTabNext2.Name = "cmdTabNext2"
        Me.cmdTabNext2.Size = New System.Drawing.Size(93, 23)
        Me.cmdTabNext2.TabIndex = 6
        Me.cmdTabNext2.Text = "Next - F2 =>>"
        Me.cmdTabNext2.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(15, 20)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(117, 16)
        Me.Label4.TabIndex = 15254
        Me.Label4.Text = "Specify Salesman"
        '
        'lblName2
        '
        Me.lblName2.AutoSize = True
        Me.lblName2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblName2.Location = New System.Drawing.Point(12, 51)
        Me.lblName2.Name = "lblName2"
        Me.lblName2.Size = New System.Drawing.Size(109, 16)
        Me.lblName2.TabIndex = 15255
        Me.lblName2.Text = "Salesman Name"
        '
        'txtSpcSalesman2
        '
        Me.txtSpcSalesman2.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtSpcSalesman2.Location = New System.Drawing.Point(139, 21)
        Me.txtSpcSalesman2.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.txtSpcSalesman2.Name = "txtSpcSalesman2"
        Me.txtSpcSalesman2.Size = New System.Drawing.Size(37, 28)
        Me.txtSpcSalesman2.TabIndex = 4
        Me.txtSpcSalesman2.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtSpcSalesman2.TextControl = "N"
        Me.txtSpcSalesman2.TextDecimalLen = 2
        Me.txtSpcSalesman2.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtSpcSalesman2.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtSpcSalesman2.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtSpcSalesman2.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtSpcSalesman2.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtSpcSalesman2.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtSpcSalesman2.TextMaxLength = 0
        Me.txtSpcSalesman2.TextPasswordChar = Nothing
        '
        'txtSalesMan2
        '
        Me.txtSalesMan2.ListBinMC_CodeAllocate = CType(201, Long)
        Me.txtSalesMan2.ListLoadType = CybeVia.ListLoadType.SalesMan
        Me.txtSalesMan2.ListParameterGrpCode_CodeAllocate = CType(-1, Long)
        Me.txtSalesMan2.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.txtSalesMan2.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.txtSalesMan2.Location = New System.Drawing.Point(139, 51)
        Me.txtSalesMan2.Name = "txtSalesMan2"
        Me.txtSalesMan2.Size = New System.Drawing.Size(311, 27)
        Me.txtSalesMan2.TabIndex = 5
        Me.txtSalesMan2.TextControl = ""
        Me.txtSalesMan2.TextListHeight = 114
        Me.txtSalesMan2.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtSalesMan2.TextListValid = CybeVia.TextListValid.ValidTrue
        '
        'frmAccountRefSaleman
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(551, 327)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.lblClose)
        Me.Controls.Add(Me.cmdQuit)
        Me.Controls.Add(Me.lblTitle)
        Me.Controls.Add(Me.lblp)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.PictureBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.KeyPreview = True
        Me.Name = "frmAccountRefSaleman"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "frmAccountRefSaleman"
        Me.TabPage3.ResumeLayout(False)
        Me.TabPage3.PerformLayout()
        CType(Me.lblp, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage2.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents txtSpcSalesman1 As CybeVia.KPTextBox
    Friend WithEvents BackTab2 As System.Windows.Forms.Button
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents BackTab3 As System.Windows.Forms.Button
    Friend WithEvents txtSpcSalesman3 As CybeVia.KPTextBox
    Friend WithEvents txtSalesMan3 As CybeVia.KPListBox
    Friend WithEvents cmdTabNext3 As System.Windows.Forms.Button
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents lblName3 As System.Windows.Forms.Label
    Friend WithEvents txtSalesMan1 As CybeVia.KPListBox
    Friend WithEvents cmdSave As System.Windows.Forms.Button
    Friend WithEvents lblClose As System.Windows.Forms.Label
    Friend WithEvents cmdQuit As System.Windows.Forms.Button
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents lblp As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents cmdTabNext1 As System.Windows.Forms.Button
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents lblName1 As System.Windows.Forms.Label
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents txtSpcSalesman2 As CybeVia.KPTextBox
    Friend WithEvents txtSalesMan2 As CybeVia.KPListBox
    Friend WithEvents cmdTabNext2 As System.Windows.Forms.Button
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents lblName2 As System.Windows.Forms.Label
End Class
