<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmRawMaterialItemLevel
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
        Me.PictureBottom = New System.Windows.Forms.PictureBox()
        Me.lblp = New System.Windows.Forms.PictureBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.lblTitle = New System.Windows.Forms.Label()
        Me.cmdSave = New System.Windows.Forms.Button()
        Me.lblBottom = New System.Windows.Forms.Label()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.lbltitleQty = New System.Windows.Forms.Label()
        Me.lblJobID = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtDueDate = New KPText()
        Me.txtProcessMaster = New KPListBox()
        Me.txtJobID = New KPTextBox()
        Me.txtRefCode = New KPTextBox()
        CType(Me.PictureBottom, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblp, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'PictureBottom
        '
        Me.PictureBottom.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.PictureBottom.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.PictureBottom.Location = New System.Drawing.Point(0, 199)
        Me.PictureBottom.Name = "PictureBottom"
        Me.PictureBottom.Size = New System.Drawing.Size(315, 21)
        Me.PictureBottom.TabIndex = 15399
        Me.PictureBottom.TabStop = False
        '
        'lblp
        '
        Me.lblp.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.lblp.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblp.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblp.Location = New System.Drawing.Point(0, 0)
        Me.lblp.Name = "lblp"
        Me.lblp.Size = New System.Drawing.Size(315, 21)
        Me.lblp.TabIndex = 15400
        Me.lblp.TabStop = False
        '
        'Label4
        '
        Me.Label4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(295, 2)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(18, 18)
        Me.Label4.TabIndex = 15402
        Me.Label4.Text = "X"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblTitle
        '
        Me.lblTitle.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.lblTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitle.ForeColor = System.Drawing.Color.White
        Me.lblTitle.Location = New System.Drawing.Point(4, 2)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(281, 17)
        Me.lblTitle.TabIndex = 15403
        Me.lblTitle.Text = "Raw Material Required For Job Work"
        Me.lblTitle.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cmdSave
        '
        Me.cmdSave.Location = New System.Drawing.Point(130, 159)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(93, 23)
        Me.cmdSave.TabIndex = 4
        Me.cmdSave.Text = "Ok"
        Me.cmdSave.UseVisualStyleBackColor = True
        '
        'lblBottom
        '
        Me.lblBottom.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.lblBottom.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBottom.ForeColor = System.Drawing.Color.White
        Me.lblBottom.Location = New System.Drawing.Point(-3, 199)
        Me.lblBottom.Name = "lblBottom"
        Me.lblBottom.Size = New System.Drawing.Size(318, 19)
        Me.lblBottom.TabIndex = 15404
        Me.lblBottom.Text = "Esc==> Quit     F2==> Save"
        Me.lblBottom.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'PictureBox1
        '
        Me.PictureBox1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PictureBox1.Location = New System.Drawing.Point(0, 0)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(315, 220)
        Me.PictureBox1.TabIndex = 15413
        Me.PictureBox1.TabStop = False
        '
        'lbltitleQty
        '
        Me.lbltitleQty.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbltitleQty.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lbltitleQty.Location = New System.Drawing.Point(12, 24)
        Me.lbltitleQty.Name = "lbltitleQty"
        Me.lbltitleQty.Size = New System.Drawing.Size(301, 22)
        Me.lbltitleQty.TabIndex = 15415
        Me.lbltitleQty.Text = "Main Qty."
        Me.lbltitleQty.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblJobID
        '
        Me.lblJobID.AutoSize = True
        Me.lblJobID.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblJobID.Location = New System.Drawing.Point(38, 63)
        Me.lblJobID.Name = "lblJobID"
        Me.lblJobID.Size = New System.Drawing.Size(47, 16)
        Me.lblJobID.TabIndex = 15417
        Me.lblJobID.Text = "Job ID"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(37, 91)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(65, 16)
        Me.Label2.TabIndex = 15419
        Me.Label2.Text = "Due Date"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(44, 121)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(58, 16)
        Me.Label1.TabIndex = 15421
        Me.Label1.Text = "Process"
        '
        'txtDueDate
        '
        Me.txtDueDate.Location = New System.Drawing.Point(108, 91)
        Me.txtDueDate.Name = "txtDueDate"
        Me.txtDueDate.Size = New System.Drawing.Size(97, 24)
        Me.txtDueDate.TabIndex = 1
        Me.txtDueDate.TextAlign = TextEAlign.TextAlignLeft
        Me.txtDueDate.TextControl = "01-04-2020"
        Me.txtDueDate.TextDateBefore = New Date(2020, 4, 1, 0, 0, 0, 0)
        Me.txtDueDate.TextDateDemo = New Date(2021, 4, 10, 11, 59, 1, 364)
        Me.txtDueDate.TextDateEnd = New Date(2099, 4, 1, 0, 0, 0, 0)
        Me.txtDueDate.TextDateStart = New Date(1947, 8, 15, 0, 0, 0, 0)
        Me.txtDueDate.TextDrCrBefore = "D"
        Me.txtDueDate.TextEDecimalLen = 2
        Me.txtDueDate.TextELoadNumericType = TextELoadNumericType.NumericQty
        Me.txtDueDate.TextELoadType = TextELoadType.DateText
        Me.txtDueDate.TextLoadDateFormat = TextELoadDateFormat.DateDDMMYYYY
        Me.txtDueDate.TextLoadDateType = TextELoadDateType.DateAnyYear
        Me.txtDueDate.TextLocked = TextELocked.LockFalse
        Me.txtDueDate.TextYesNoBefore = "Y"
        '
        'txtProcessMaster
        '
        Me.txtProcessMaster.ListBinMC_CodeAllocate = 201
        Me.txtProcessMaster.ListLoadType = ListLoadType.ProcessMaster
        Me.txtProcessMaster.ListParameterGrpCode_CodeAllocate = -1
        Me.txtProcessMaster.ListTextCategoryType = TextCategoryType.Category1
        Me.txtProcessMaster.ListTextSeriesType = TextSeriesType.AllSeries
        Me.txtProcessMaster.Location = New System.Drawing.Point(108, 121)
        Me.txtProcessMaster.Name = "txtProcessMaster"
        Me.txtProcessMaster.Size = New System.Drawing.Size(153, 23)
        Me.txtProcessMaster.TabIndex = 2
        Me.txtProcessMaster.TextControl = ""
        Me.txtProcessMaster.TextListHeight = 114
        Me.txtProcessMaster.TextListLocked = TextListLocked.LockFalse
        Me.txtProcessMaster.TextListValid = TextListValid.ValidTrue
        Me.txtProcessMaster.Visible = False
        '
        'txtJobID
        '
        Me.txtJobID.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtJobID.Location = New System.Drawing.Point(108, 61)
        Me.txtJobID.Name = "txtJobID"
        Me.txtJobID.Size = New System.Drawing.Size(146, 25)
        Me.txtJobID.TabIndex = 0
        Me.txtJobID.TextAlign = TextAlign.TextAlignLeft
        Me.txtJobID.TextControl = ""
        Me.txtJobID.TextDecimalLen = 2
        Me.txtJobID.TextListLocked = TextListLocked.LockFalse
        Me.txtJobID.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtJobID.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtJobID.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.txtJobID.TextLoadType = TextLoadType.ProperCase
        Me.txtJobID.TextLocked = TextLocked.LockFalse
        Me.txtJobID.TextMaxLength = 25
        Me.txtJobID.TextPasswordChar = Nothing
        '
        'txtRefCode
        '
        Me.txtRefCode.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtRefCode.Location = New System.Drawing.Point(233, 159)
        Me.txtRefCode.Name = "txtRefCode"
        Me.txtRefCode.Size = New System.Drawing.Size(82, 25)
        Me.txtRefCode.TabIndex = 15422
        Me.txtRefCode.TextAlign = TextAlign.TextAlignLeft
        Me.txtRefCode.TextControl = ""
        Me.txtRefCode.TextDecimalLen = 2
        Me.txtRefCode.TextListLocked = TextListLocked.LockFalse
        Me.txtRefCode.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtRefCode.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtRefCode.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.txtRefCode.TextLoadType = TextLoadType.ProperCase
        Me.txtRefCode.TextLocked = TextLocked.LockFalse
        Me.txtRefCode.TextMaxLength = 25
        Me.txtRefCode.TextPasswordChar = Nothing
        Me.txtRefCode.Visible = False
        '
        'frmRawMaterialItemLevel
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(315, 220)
        Me.Controls.Add(Me.txtRefCode)
        Me.Controls.Add(Me.txtDueDate)
        Me.Controls.Add(Me.txtProcessMaster)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.txtJobID)
        Me.Controls.Add(Me.lblJobID)
        Me.Controls.Add(Me.lbltitleQty)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.lblBottom)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.lblTitle)
        Me.Controls.Add(Me.lblp)
        Me.Controls.Add(Me.PictureBottom)
        Me.Controls.Add(Me.PictureBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.KeyPreview = True
        Me.Name = "frmRawMaterialItemLevel"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "frmRawMaterial"
        CType(Me.PictureBottom, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblp, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents PictureBottom As PictureBox
    Friend WithEvents lblp As PictureBox
    Friend WithEvents Label4 As Label
    Friend WithEvents lblTitle As Label
    Friend WithEvents cmdSave As Button
    Friend WithEvents lblBottom As Label
    Friend WithEvents PictureBox1 As PictureBox
    Friend WithEvents lbltitleQty As Label
    Friend WithEvents txtJobID As KPTextBox
    Friend WithEvents lblJobID As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents txtProcessMaster As KPListBox
    Friend WithEvents Label1 As Label
    Friend WithEvents txtDueDate As KPText
    Friend WithEvents txtRefCode As KPTextBox
End Class
