<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmOpenOrderOpenQuote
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
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.lblBottom = New System.Windows.Forms.Label
        Me.lblTitle = New System.Windows.Forms.Label
        Me.cmdSave = New System.Windows.Forms.Button
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.PictureBottom = New System.Windows.Forms.PictureBox
        Me.lblp = New System.Windows.Forms.PictureBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.lblUnitApp = New System.Windows.Forms.Label
        Me.lblQty = New System.Windows.Forms.Label
        Me.lblPrice = New System.Windows.Forms.Label
        Me.txtQtyUnitApplied = New CybeVia.KPListDefault
        Me.txtPriceUnitApplied = New CybeVia.KPListDefault
        Me.txtQtyType = New CybeVia.KPListDefault
        Me.txtPriceType = New CybeVia.KPListDefault
        Me.txtQtyAppliedOn = New CybeVia.KPListDefault
        Me.txtPriceAppliedOn = New CybeVia.KPListDefault
        Me.txtQtyValue = New CybeVia.KPTextBox
        Me.txtPriceValue = New CybeVia.KPTextBox
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBottom, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblp, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(10, 28)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(80, 18)
        Me.Label2.TabIndex = 15412
        Me.Label2.Text = "Particular"
        '
        'Label4
        '
        Me.Label4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(880, 1)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(18, 18)
        Me.Label4.TabIndex = 15409
        Me.Label4.Text = "X"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblBottom
        '
        Me.lblBottom.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.lblBottom.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBottom.ForeColor = System.Drawing.Color.White
        Me.lblBottom.Location = New System.Drawing.Point(13, 190)
        Me.lblBottom.Name = "lblBottom"
        Me.lblBottom.Size = New System.Drawing.Size(885, 19)
        Me.lblBottom.TabIndex = 15411
        Me.lblBottom.Text = "Esc==> Quit     F2==> Save"
        Me.lblBottom.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblTitle
        '
        Me.lblTitle.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.lblTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitle.ForeColor = System.Drawing.Color.White
        Me.lblTitle.Location = New System.Drawing.Point(2, 3)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(241, 17)
        Me.lblTitle.TabIndex = 15410
        Me.lblTitle.Text = "Open Order and Open Qoutation"
        Me.lblTitle.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cmdSave
        '
        Me.cmdSave.Location = New System.Drawing.Point(409, 162)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(93, 23)
        Me.cmdSave.TabIndex = 15407
        Me.cmdSave.Text = "Ok"
        Me.cmdSave.UseVisualStyleBackColor = True
        '
        'PictureBox1
        '
        Me.PictureBox1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PictureBox1.Location = New System.Drawing.Point(0, 0)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(910, 209)
        Me.PictureBox1.TabIndex = 15408
        Me.PictureBox1.TabStop = False
        '
        'PictureBottom
        '
        Me.PictureBottom.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.PictureBottom.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.PictureBottom.Location = New System.Drawing.Point(0, 188)
        Me.PictureBottom.Name = "PictureBottom"
        Me.PictureBottom.Size = New System.Drawing.Size(910, 21)
        Me.PictureBottom.TabIndex = 15414
        Me.PictureBottom.TabStop = False
        '
        'lblp
        '
        Me.lblp.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.lblp.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblp.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblp.Location = New System.Drawing.Point(0, 0)
        Me.lblp.Name = "lblp"
        Me.lblp.Size = New System.Drawing.Size(910, 21)
        Me.lblp.TabIndex = 15413
        Me.lblp.TabStop = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(161, 28)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(44, 18)
        Me.Label1.TabIndex = 15415
        Me.Label1.Text = "Type"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(286, 28)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(89, 18)
        Me.Label3.TabIndex = 15416
        Me.Label3.Text = "Applied On"
        '
        'Label5
        '
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(418, 28)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(271, 18)
        Me.Label5.TabIndex = 15417
        Me.Label5.Text = "Percentage Value"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblUnitApp
        '
        Me.lblUnitApp.AutoSize = True
        Me.lblUnitApp.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblUnitApp.Location = New System.Drawing.Point(731, 28)
        Me.lblUnitApp.Name = "lblUnitApp"
        Me.lblUnitApp.Size = New System.Drawing.Size(124, 18)
        Me.lblUnitApp.TabIndex = 15418
        Me.lblUnitApp.Text = "Unit Applied On"
        '
        'lblQty
        '
        Me.lblQty.AutoSize = True
        Me.lblQty.Enabled = False
        Me.lblQty.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblQty.Location = New System.Drawing.Point(11, 65)
        Me.lblQty.Name = "lblQty"
        Me.lblQty.Size = New System.Drawing.Size(56, 16)
        Me.lblQty.TabIndex = 15421
        Me.lblQty.Text = "Quantity"
        '
        'lblPrice
        '
        Me.lblPrice.AutoSize = True
        Me.lblPrice.Enabled = False
        Me.lblPrice.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPrice.Location = New System.Drawing.Point(11, 91)
        Me.lblPrice.Name = "lblPrice"
        Me.lblPrice.Size = New System.Drawing.Size(39, 16)
        Me.lblPrice.TabIndex = 15422
        Me.lblPrice.Text = "Price"
        '
        'txtQtyUnitApplied
        '
        Me.txtQtyUnitApplied.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtQtyUnitApplied.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.txtQtyUnitApplied.Location = New System.Drawing.Point(695, 62)
        Me.txtQtyUnitApplied.Name = "txtQtyUnitApplied"
        Me.txtQtyUnitApplied.Size = New System.Drawing.Size(209, 24)
        Me.txtQtyUnitApplied.TabIndex = 9
        Me.txtQtyUnitApplied.TextControl = ""
        Me.txtQtyUnitApplied.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.txtQtyUnitApplied.TextListHeight = 114
        Me.txtQtyUnitApplied.Visible = False
        '
        'txtPriceUnitApplied
        '
        Me.txtPriceUnitApplied.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPriceUnitApplied.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.txtPriceUnitApplied.Location = New System.Drawing.Point(695, 88)
        Me.txtPriceUnitApplied.Name = "txtPriceUnitApplied"
        Me.txtPriceUnitApplied.Size = New System.Drawing.Size(209, 24)
        Me.txtPriceUnitApplied.TabIndex = 13
        Me.txtPriceUnitApplied.TextControl = ""
        Me.txtPriceUnitApplied.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.txtPriceUnitApplied.TextListHeight = 114
        Me.txtPriceUnitApplied.Visible = False
        '
        'txtQtyType
        '
        Me.txtQtyType.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtQtyType.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.txtQtyType.Location = New System.Drawing.Point(131, 62)
        Me.txtQtyType.Name = "txtQtyType"
        Me.txtQtyType.Size = New System.Drawing.Size(112, 24)
        Me.txtQtyType.TabIndex = 6
        Me.txtQtyType.TextControl = ""
        Me.txtQtyType.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.txtQtyType.TextListHeight = 114
        Me.txtQtyType.Visible = False
        '
        'txtPriceType
        '
        Me.txtPriceType.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPriceType.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.txtPriceType.Location = New System.Drawing.Point(131, 88)
        Me.txtPriceType.Name = "txtPriceType"
        Me.txtPriceType.Size = New System.Drawing.Size(112, 24)
        Me.txtPriceType.TabIndex = 10
        Me.txtPriceType.TextControl = ""
        Me.txtPriceType.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.txtPriceType.TextListHeight = 114
        Me.txtPriceType.Visible = False
        '
        'txtQtyAppliedOn
        '
        Me.txtQtyAppliedOn.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtQtyAppliedOn.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.txtQtyAppliedOn.Location = New System.Drawing.Point(251, 62)
        Me.txtQtyAppliedOn.Name = "txtQtyAppliedOn"
        Me.txtQtyAppliedOn.Size = New System.Drawing.Size(160, 24)
        Me.txtQtyAppliedOn.TabIndex = 7
        Me.txtQtyAppliedOn.TextControl = ""
        Me.txtQtyAppliedOn.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.txtQtyAppliedOn.TextListHeight = 114
        Me.txtQtyAppliedOn.Visible = False
        '
        'txtPriceAppliedOn
        '
        Me.txtPriceAppliedOn.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPriceAppliedOn.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.txtPriceAppliedOn.Location = New System.Drawing.Point(251, 88)
        Me.txtPriceAppliedOn.Name = "txtPriceAppliedOn"
        Me.txtPriceAppliedOn.Size = New System.Drawing.Size(160, 24)
        Me.txtPriceAppliedOn.TabIndex = 11
        Me.txtPriceAppliedOn.TextControl = ""
        Me.txtPriceAppliedOn.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.txtPriceAppliedOn.TextListHeight = 114
        Me.txtPriceAppliedOn.Visible = False
        '
        'txtQtyValue
        '
        Me.txtQtyValue.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtQtyValue.Location = New System.Drawing.Point(421, 62)
        Me.txtQtyValue.Name = "txtQtyValue"
        Me.txtQtyValue.Size = New System.Drawing.Size(268, 22)
        Me.txtQtyValue.TabIndex = 8
        Me.txtQtyValue.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtQtyValue.TextControl = ""
        Me.txtQtyValue.TextDecimalLen = 2
        Me.txtQtyValue.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtQtyValue.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtQtyValue.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtQtyValue.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtQtyValue.TextLoadType = CybeVia.TextLoadType.NumbericDeci
        Me.txtQtyValue.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtQtyValue.TextMaxLength = 0
        Me.txtQtyValue.TextPasswordChar = Nothing
        Me.txtQtyValue.Visible = False
        '
        'txtPriceValue
        '
        Me.txtPriceValue.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtPriceValue.Location = New System.Drawing.Point(421, 88)
        Me.txtPriceValue.Name = "txtPriceValue"
        Me.txtPriceValue.Size = New System.Drawing.Size(268, 22)
        Me.txtPriceValue.TabIndex = 12
        Me.txtPriceValue.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtPriceValue.TextControl = ""
        Me.txtPriceValue.TextDecimalLen = 2
        Me.txtPriceValue.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtPriceValue.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtPriceValue.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtPriceValue.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtPriceValue.TextLoadType = CybeVia.TextLoadType.NumbericDeci
        Me.txtPriceValue.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtPriceValue.TextMaxLength = 0
        Me.txtPriceValue.TextPasswordChar = Nothing
        Me.txtPriceValue.Visible = False
        '
        'frmOpenOrderOpenQuote
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(910, 209)
        Me.Controls.Add(Me.txtQtyUnitApplied)
        Me.Controls.Add(Me.txtPriceUnitApplied)
        Me.Controls.Add(Me.txtQtyType)
        Me.Controls.Add(Me.txtPriceType)
        Me.Controls.Add(Me.txtQtyAppliedOn)
        Me.Controls.Add(Me.txtPriceAppliedOn)
        Me.Controls.Add(Me.txtQtyValue)
        Me.Controls.Add(Me.txtPriceValue)
        Me.Controls.Add(Me.lblPrice)
        Me.Controls.Add(Me.lblQty)
        Me.Controls.Add(Me.lblUnitApp)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.lblBottom)
        Me.Controls.Add(Me.lblTitle)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.PictureBottom)
        Me.Controls.Add(Me.lblp)
        Me.Controls.Add(Me.PictureBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.KeyPreview = True
        Me.Name = "frmOpenOrderOpenQuote"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "frmOpenOrderOpenQuote"
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBottom, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblp, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents lblBottom As System.Windows.Forms.Label
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents cmdSave As System.Windows.Forms.Button
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBottom As System.Windows.Forms.PictureBox
    Friend WithEvents lblp As System.Windows.Forms.PictureBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents lblUnitApp As System.Windows.Forms.Label
    Friend WithEvents lblQty As System.Windows.Forms.Label
    Friend WithEvents lblPrice As System.Windows.Forms.Label
    Friend WithEvents txtQtyType As CybeVia.KPListDefault
    Friend WithEvents txtPriceType As CybeVia.KPListDefault
    Friend WithEvents txtQtyAppliedOn As CybeVia.KPListDefault
    Friend WithEvents txtPriceAppliedOn As CybeVia.KPListDefault
    Friend WithEvents txtPriceUnitApplied As CybeVia.KPListDefault
    Friend WithEvents txtQtyUnitApplied As CybeVia.KPListDefault
    Friend WithEvents txtQtyValue As CybeVia.KPTextBox
    Friend WithEvents txtPriceValue As CybeVia.KPTextBox
End Class
