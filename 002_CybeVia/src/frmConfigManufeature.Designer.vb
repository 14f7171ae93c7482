<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmConfigManufeature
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
        Me.lblp = New System.Windows.Forms.PictureBox
        Me.PictureBottom = New System.Windows.Forms.PictureBox
        Me.lblBottom = New System.Windows.Forms.Label
        Me.lblTitle = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.cmdSave = New System.Windows.Forms.Button
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label25 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.txtStandardWastage = New CybeVia.KPTextBox
        Me.txtTagInBom = New CybeVia.KPTextBox
        Me.txtProduction = New CybeVia.KPTextBox
        Me.txtBOMMarkup = New CybeVia.KPTextBox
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
        Me.PictureBox1.Margin = New System.Windows.Forms.Padding(4)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(477, 263)
        Me.PictureBox1.TabIndex = 15388
        Me.PictureBox1.TabStop = False
        '
        'lblp
        '
        Me.lblp.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.lblp.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblp.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblp.Location = New System.Drawing.Point(0, 0)
        Me.lblp.Margin = New System.Windows.Forms.Padding(4)
        Me.lblp.Name = "lblp"
        Me.lblp.Size = New System.Drawing.Size(477, 25)
        Me.lblp.TabIndex = 15398
        Me.lblp.TabStop = False
        '
        'PictureBottom
        '
        Me.PictureBottom.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.PictureBottom.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.PictureBottom.Location = New System.Drawing.Point(0, 238)
        Me.PictureBottom.Margin = New System.Windows.Forms.Padding(4)
        Me.PictureBottom.Name = "PictureBottom"
        Me.PictureBottom.Size = New System.Drawing.Size(477, 25)
        Me.PictureBottom.TabIndex = 15399
        Me.PictureBottom.TabStop = False
        '
        'lblBottom
        '
        Me.lblBottom.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.lblBottom.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBottom.ForeColor = System.Drawing.Color.White
        Me.lblBottom.Location = New System.Drawing.Point(16, 239)
        Me.lblBottom.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblBottom.Name = "lblBottom"
        Me.lblBottom.Size = New System.Drawing.Size(457, 23)
        Me.lblBottom.TabIndex = 15401
        Me.lblBottom.Text = "Esc==> Quit     F2==> Save"
        Me.lblBottom.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblTitle
        '
        Me.lblTitle.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.lblTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitle.ForeColor = System.Drawing.Color.White
        Me.lblTitle.Location = New System.Drawing.Point(5, 4)
        Me.lblTitle.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(236, 21)
        Me.lblTitle.TabIndex = 15402
        Me.lblTitle.Text = "Manufacturing Features"
        Me.lblTitle.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label4
        '
        Me.Label4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(449, 1)
        Me.Label4.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(23, 22)
        Me.Label4.TabIndex = 15403
        Me.Label4.Text = "X"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cmdSave
        '
        Me.cmdSave.Location = New System.Drawing.Point(180, 204)
        Me.cmdSave.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(124, 28)
        Me.cmdSave.TabIndex = 7
        Me.cmdSave.Text = "Ok"
        Me.cmdSave.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(7, 36)
        Me.Label1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(182, 20)
        Me.Label1.TabIndex = 15405
        Me.Label1.Text = "Enable Markup in BOM"
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label25.Location = New System.Drawing.Point(7, 69)
        Me.Label25.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(214, 20)
        Me.Label25.TabIndex = 15409
        Me.Label25.Text = "Enable Production Planning"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(7, 101)
        Me.Label3.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(304, 20)
        Me.Label3.TabIndex = 15411
        Me.Label3.Text = "Enable Alternate Items Tagging in BOM"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(8, 133)
        Me.Label5.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(203, 20)
        Me.Label5.TabIndex = 15415
        Me.Label5.Text = "Enable Standard Wastage"
        '
        'txtStandardWastage
        '
        Me.txtStandardWastage.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtStandardWastage.Location = New System.Drawing.Point(341, 129)
        Me.txtStandardWastage.Margin = New System.Windows.Forms.Padding(5)
        Me.txtStandardWastage.Name = "txtStandardWastage"
        Me.txtStandardWastage.Size = New System.Drawing.Size(29, 27)
        Me.txtStandardWastage.TabIndex = 5
        Me.txtStandardWastage.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtStandardWastage.TextControl = "N"
        Me.txtStandardWastage.TextDecimalLen = 2
        Me.txtStandardWastage.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtStandardWastage.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtStandardWastage.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtStandardWastage.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtStandardWastage.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtStandardWastage.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtStandardWastage.TextMaxLength = 0
        Me.txtStandardWastage.TextPasswordChar = Nothing
        '
        'txtTagInBom
        '
        Me.txtTagInBom.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtTagInBom.Location = New System.Drawing.Point(341, 97)
        Me.txtTagInBom.Margin = New System.Windows.Forms.Padding(5)
        Me.txtTagInBom.Name = "txtTagInBom"
        Me.txtTagInBom.Size = New System.Drawing.Size(29, 27)
        Me.txtTagInBom.TabIndex = 3
        Me.txtTagInBom.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtTagInBom.TextControl = "N"
        Me.txtTagInBom.TextDecimalLen = 2
        Me.txtTagInBom.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtTagInBom.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtTagInBom.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtTagInBom.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtTagInBom.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtTagInBom.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtTagInBom.TextMaxLength = 0
        Me.txtTagInBom.TextPasswordChar = Nothing
        '
        'txtProduction
        '
        Me.txtProduction.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtProduction.Location = New System.Drawing.Point(341, 65)
        Me.txtProduction.Margin = New System.Windows.Forms.Padding(5)
        Me.txtProduction.Name = "txtProduction"
        Me.txtProduction.Size = New System.Drawing.Size(29, 27)
        Me.txtProduction.TabIndex = 2
        Me.txtProduction.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtProduction.TextControl = "N"
        Me.txtProduction.TextDecimalLen = 2
        Me.txtProduction.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtProduction.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtProduction.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtProduction.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtProduction.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtProduction.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtProduction.TextMaxLength = 0
        Me.txtProduction.TextPasswordChar = Nothing
        '
        'txtBOMMarkup
        '
        Me.txtBOMMarkup.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtBOMMarkup.Location = New System.Drawing.Point(341, 33)
        Me.txtBOMMarkup.Margin = New System.Windows.Forms.Padding(5)
        Me.txtBOMMarkup.Name = "txtBOMMarkup"
        Me.txtBOMMarkup.Size = New System.Drawing.Size(31, 32)
        Me.txtBOMMarkup.TabIndex = 0
        Me.txtBOMMarkup.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtBOMMarkup.TextControl = "N"
        Me.txtBOMMarkup.TextDecimalLen = 2
        Me.txtBOMMarkup.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtBOMMarkup.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtBOMMarkup.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtBOMMarkup.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtBOMMarkup.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtBOMMarkup.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtBOMMarkup.TextMaxLength = 0
        Me.txtBOMMarkup.TextPasswordChar = Nothing
        '
        'frmConfigManufeature
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(477, 263)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.txtStandardWastage)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.txtTagInBom)
        Me.Controls.Add(Me.Label25)
        Me.Controls.Add(Me.txtProduction)
        Me.Controls.Add(Me.txtBOMMarkup)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.lblTitle)
        Me.Controls.Add(Me.lblBottom)
        Me.Controls.Add(Me.PictureBottom)
        Me.Controls.Add(Me.lblp)
        Me.Controls.Add(Me.PictureBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.KeyPreview = True
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.Name = "frmConfigManufeature"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "frmConfigManufeature"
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
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents cmdSave As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtBOMMarkup As CybeVia.KPTextBox
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents txtProduction As CybeVia.KPTextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtTagInBom As CybeVia.KPTextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtStandardWastage As CybeVia.KPTextBox
End Class
