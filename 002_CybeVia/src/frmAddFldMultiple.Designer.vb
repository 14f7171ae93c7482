<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAddFldMultiple
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lbl = New System.Windows.Forms.Label
        Me.lblClose = New System.Windows.Forms.Label
        Me.TopGrpBox = New System.Windows.Forms.PictureBox
        Me.lblBottom = New System.Windows.Forms.Label
        Me.PictureBottom = New System.Windows.Forms.PictureBox
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.lblTitle = New System.Windows.Forms.Label
        Me.cmdSave = New System.Windows.Forms.Button
        Me.Button1 = New System.Windows.Forms.Button
        Me.lblAddFld1 = New System.Windows.Forms.Label
        Me.lblAddFld2 = New System.Windows.Forms.Label
        Me.lblAddFld3 = New System.Windows.Forms.Label
        Me.lblCopyTo = New System.Windows.Forms.Label
        Me.lblResultTo = New System.Windows.Forms.Label
        Me.txtNumeric = New CybeVia.KPTextBox
        Me.KpGridW1 = New CybeVia.KPGridW
        Me.lblTitle2 = New System.Windows.Forms.Label
        CType(Me.TopGrpBox, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBottom, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lbl
        '
        Me.lbl.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.lbl.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl.ForeColor = System.Drawing.Color.White
        Me.lbl.Location = New System.Drawing.Point(12, 2)
        Me.lbl.Name = "lbl"
        Me.lbl.Size = New System.Drawing.Size(476, 17)
        Me.lbl.TabIndex = 15427
        Me.lbl.Text = "Item Addional Fields"
        Me.lbl.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblClose
        '
        Me.lblClose.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblClose.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblClose.Location = New System.Drawing.Point(494, 2)
        Me.lblClose.Name = "lblClose"
        Me.lblClose.Size = New System.Drawing.Size(18, 18)
        Me.lblClose.TabIndex = 15426
        Me.lblClose.Text = "X"
        Me.lblClose.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TopGrpBox
        '
        Me.TopGrpBox.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.TopGrpBox.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TopGrpBox.Location = New System.Drawing.Point(0, 0)
        Me.TopGrpBox.Name = "TopGrpBox"
        Me.TopGrpBox.Size = New System.Drawing.Size(514, 21)
        Me.TopGrpBox.TabIndex = 15425
        Me.TopGrpBox.TabStop = False
        '
        'lblBottom
        '
        Me.lblBottom.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.lblBottom.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBottom.ForeColor = System.Drawing.Color.White
        Me.lblBottom.Location = New System.Drawing.Point(18, 396)
        Me.lblBottom.Name = "lblBottom"
        Me.lblBottom.Size = New System.Drawing.Size(494, 14)
        Me.lblBottom.TabIndex = 15429
        Me.lblBottom.Text = "Esc==> Quit     F2==> Save"
        Me.lblBottom.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'PictureBottom
        '
        Me.PictureBottom.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.PictureBottom.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBottom.Location = New System.Drawing.Point(0, 394)
        Me.PictureBottom.Name = "PictureBottom"
        Me.PictureBottom.Size = New System.Drawing.Size(515, 21)
        Me.PictureBottom.TabIndex = 15428
        Me.PictureBottom.TabStop = False
        '
        'PictureBox1
        '
        Me.PictureBox1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PictureBox1.Location = New System.Drawing.Point(0, 0)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(516, 415)
        Me.PictureBox1.TabIndex = 15430
        Me.PictureBox1.TabStop = False
        '
        'lblTitle
        '
        Me.lblTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitle.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblTitle.Location = New System.Drawing.Point(12, 33)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(492, 20)
        Me.lblTitle.TabIndex = 15431
        Me.lblTitle.Text = "Item :"
        Me.lblTitle.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cmdSave
        '
        Me.cmdSave.Location = New System.Drawing.Point(200, 365)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(93, 23)
        Me.cmdSave.TabIndex = 15433
        Me.cmdSave.Text = "Ok"
        Me.cmdSave.UseVisualStyleBackColor = True
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(299, 365)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(93, 23)
        Me.Button1.TabIndex = 15434
        Me.Button1.Text = "Quit"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'lblAddFld1
        '
        Me.lblAddFld1.BackColor = System.Drawing.Color.Transparent
        Me.lblAddFld1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAddFld1.Location = New System.Drawing.Point(235, 309)
        Me.lblAddFld1.Name = "lblAddFld1"
        Me.lblAddFld1.Size = New System.Drawing.Size(32, 13)
        Me.lblAddFld1.TabIndex = 15435
        Me.lblAddFld1.Text = "0.00"
        Me.lblAddFld1.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblAddFld2
        '
        Me.lblAddFld2.BackColor = System.Drawing.Color.Transparent
        Me.lblAddFld2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAddFld2.Location = New System.Drawing.Point(303, 309)
        Me.lblAddFld2.Name = "lblAddFld2"
        Me.lblAddFld2.Size = New System.Drawing.Size(32, 13)
        Me.lblAddFld2.TabIndex = 15436
        Me.lblAddFld2.Text = "0.00"
        Me.lblAddFld2.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblAddFld3
        '
        Me.lblAddFld3.BackColor = System.Drawing.Color.Transparent
        Me.lblAddFld3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAddFld3.Location = New System.Drawing.Point(367, 309)
        Me.lblAddFld3.Name = "lblAddFld3"
        Me.lblAddFld3.Size = New System.Drawing.Size(32, 13)
        Me.lblAddFld3.TabIndex = 15437
        Me.lblAddFld3.Text = "0.00"
        Me.lblAddFld3.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblCopyTo
        '
        Me.lblCopyTo.BackColor = System.Drawing.Color.Transparent
        Me.lblCopyTo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCopyTo.Location = New System.Drawing.Point(419, 346)
        Me.lblCopyTo.Name = "lblCopyTo"
        Me.lblCopyTo.Size = New System.Drawing.Size(32, 13)
        Me.lblCopyTo.TabIndex = 15438
        Me.lblCopyTo.Text = "0.00"
        Me.lblCopyTo.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblCopyTo.Visible = False
        '
        'lblResultTo
        '
        Me.lblResultTo.AutoSize = True
        Me.lblResultTo.BackColor = System.Drawing.Color.Transparent
        Me.lblResultTo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblResultTo.Location = New System.Drawing.Point(12, 341)
        Me.lblResultTo.Name = "lblResultTo"
        Me.lblResultTo.Size = New System.Drawing.Size(32, 13)
        Me.lblResultTo.TabIndex = 15440
        Me.lblResultTo.Text = "0.00"
        Me.lblResultTo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtNumeric
        '
        Me.txtNumeric.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtNumeric.Location = New System.Drawing.Point(166, 129)
        Me.txtNumeric.Name = "txtNumeric"
        Me.txtNumeric.Size = New System.Drawing.Size(143, 22)
        Me.txtNumeric.TabIndex = 15439
        Me.txtNumeric.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtNumeric.TextControl = ""
        Me.txtNumeric.TextDecimalLen = 2
        Me.txtNumeric.TextFromGrid = CybeVia.TextFromGrid.GridText
        Me.txtNumeric.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtNumeric.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtNumeric.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtNumeric.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtNumeric.TextLoadType = CybeVia.TextLoadType.FormullaText
        Me.txtNumeric.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtNumeric.TextMaxLength = 0
        Me.txtNumeric.TextPasswordChar = Nothing
        Me.txtNumeric.Visible = False
        '
        'KpGridW1
        '
        Me.KpGridW1.BackColor = System.Drawing.Color.Transparent
        Me.KpGridW1.Location = New System.Drawing.Point(15, 82)
        Me.KpGridW1.Name = "KpGridW1"
        Me.KpGridW1.Size = New System.Drawing.Size(478, 224)
        Me.KpGridW1.TabIndex = 15432
        '
        'lblTitle2
        '
        Me.lblTitle2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitle2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblTitle2.Location = New System.Drawing.Point(12, 59)
        Me.lblTitle2.Name = "lblTitle2"
        Me.lblTitle2.Size = New System.Drawing.Size(492, 20)
        Me.lblTitle2.TabIndex = 15441
        Me.lblTitle2.Text = "Item :"
        Me.lblTitle2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'frmAddFldMultiple
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(516, 415)
        Me.Controls.Add(Me.lblTitle2)
        Me.Controls.Add(Me.lblResultTo)
        Me.Controls.Add(Me.txtNumeric)
        Me.Controls.Add(Me.lblCopyTo)
        Me.Controls.Add(Me.lblAddFld3)
        Me.Controls.Add(Me.lblAddFld2)
        Me.Controls.Add(Me.lblAddFld1)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.KpGridW1)
        Me.Controls.Add(Me.lblTitle)
        Me.Controls.Add(Me.lblBottom)
        Me.Controls.Add(Me.PictureBottom)
        Me.Controls.Add(Me.lbl)
        Me.Controls.Add(Me.lblClose)
        Me.Controls.Add(Me.TopGrpBox)
        Me.Controls.Add(Me.PictureBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.KeyPreview = True
        Me.Name = "frmAddFldMultiple"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "frmAddFldMultiple"
        CType(Me.TopGrpBox, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBottom, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lbl As System.Windows.Forms.Label
    Friend WithEvents lblClose As System.Windows.Forms.Label
    Friend WithEvents TopGrpBox As System.Windows.Forms.PictureBox
    Friend WithEvents lblBottom As System.Windows.Forms.Label
    Friend WithEvents PictureBottom As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents KpGridW1 As CybeVia.KPGridW
    Friend WithEvents cmdSave As System.Windows.Forms.Button
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents lblAddFld1 As System.Windows.Forms.Label
    Friend WithEvents lblAddFld2 As System.Windows.Forms.Label
    Friend WithEvents lblAddFld3 As System.Windows.Forms.Label
    Friend WithEvents lblCopyTo As System.Windows.Forms.Label
    Friend WithEvents txtNumeric As CybeVia.KPTextBox
    Friend WithEvents lblResultTo As System.Windows.Forms.Label
    Friend WithEvents lblTitle2 As System.Windows.Forms.Label
End Class
