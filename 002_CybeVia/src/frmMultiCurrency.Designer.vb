<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMultiCurrency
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
        Me.lblClose = New System.Windows.Forms.Label
        Me.lblTitle = New System.Windows.Forms.Label
        Me.lblp = New System.Windows.Forms.PictureBox
        Me.cmdSave = New System.Windows.Forms.Button
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.TextBox2 = New System.Windows.Forms.TextBox
        Me.lblAccount = New System.Windows.Forms.Label
        Me.lblTotal = New System.Windows.Forms.Label
        Me.lblDrCr = New System.Windows.Forms.Label
        Me.txtDC = New CybeVia.KPListDefault
        Me.txtNumeric = New CybeVia.KPTextBox
        Me.txtCurrency = New CybeVia.KPListBox
        Me.KpGridW1 = New CybeVia.KPGridW
        Me.Label1 = New System.Windows.Forms.Label
        CType(Me.lblp, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblClose
        '
        Me.lblClose.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblClose.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblClose.Location = New System.Drawing.Point(492, 2)
        Me.lblClose.Name = "lblClose"
        Me.lblClose.Size = New System.Drawing.Size(18, 18)
        Me.lblClose.TabIndex = 15256
        Me.lblClose.Text = "X"
        Me.lblClose.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblTitle
        '
        Me.lblTitle.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.lblTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitle.ForeColor = System.Drawing.Color.White
        Me.lblTitle.Location = New System.Drawing.Point(12, 1)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(474, 19)
        Me.lblTitle.TabIndex = 15257
        Me.lblTitle.Text = "Currency-wise Opening Balance"
        Me.lblTitle.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblp
        '
        Me.lblp.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.lblp.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblp.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblp.Location = New System.Drawing.Point(0, 0)
        Me.lblp.Name = "lblp"
        Me.lblp.Size = New System.Drawing.Size(514, 22)
        Me.lblp.TabIndex = 15255
        Me.lblp.TabStop = False
        '
        'cmdSave
        '
        Me.cmdSave.Location = New System.Drawing.Point(214, 271)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(93, 23)
        Me.cmdSave.TabIndex = 15259
        Me.cmdSave.Text = "Ok"
        Me.cmdSave.UseVisualStyleBackColor = True
        '
        'PictureBox1
        '
        Me.PictureBox1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PictureBox1.Location = New System.Drawing.Point(0, 0)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(514, 306)
        Me.PictureBox1.TabIndex = 15260
        Me.PictureBox1.TabStop = False
        '
        'TextBox2
        '
        Me.TextBox2.Location = New System.Drawing.Point(324, 271)
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox2.Size = New System.Drawing.Size(70, 20)
        Me.TextBox2.TabIndex = 15262
        Me.TextBox2.Visible = False
        '
        'lblAccount
        '
        Me.lblAccount.AutoSize = True
        Me.lblAccount.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAccount.Location = New System.Drawing.Point(141, 25)
        Me.lblAccount.Name = "lblAccount"
        Me.lblAccount.Size = New System.Drawing.Size(56, 16)
        Me.lblAccount.TabIndex = 15263
        Me.lblAccount.Text = "Account"
        '
        'lblTotal
        '
        Me.lblTotal.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTotal.Location = New System.Drawing.Point(344, 258)
        Me.lblTotal.Name = "lblTotal"
        Me.lblTotal.Size = New System.Drawing.Size(125, 16)
        Me.lblTotal.TabIndex = 15267
        Me.lblTotal.Text = "0.00"
        Me.lblTotal.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblDrCr
        '
        Me.lblDrCr.AutoSize = True
        Me.lblDrCr.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDrCr.Location = New System.Drawing.Point(466, 258)
        Me.lblDrCr.Name = "lblDrCr"
        Me.lblDrCr.Size = New System.Drawing.Size(24, 16)
        Me.lblDrCr.TabIndex = 15268
        Me.lblDrCr.Text = "Dr"
        Me.lblDrCr.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtDC
        '
        Me.txtDC.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDC.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.txtDC.Location = New System.Drawing.Point(272, 128)
        Me.txtDC.Name = "txtDC"
        Me.txtDC.Size = New System.Drawing.Size(106, 24)
        Me.txtDC.TabIndex = 15266
        Me.txtDC.TextControl = ""
        Me.txtDC.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.txtDC.TextListHeight = 114
        Me.txtDC.Visible = False
        '
        'txtNumeric
        '
        Me.txtNumeric.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtNumeric.Location = New System.Drawing.Point(272, 100)
        Me.txtNumeric.Name = "txtNumeric"
        Me.txtNumeric.Size = New System.Drawing.Size(143, 22)
        Me.txtNumeric.TabIndex = 15265
        Me.txtNumeric.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtNumeric.TextControl = ""
        Me.txtNumeric.TextDecimalLen = 2
        Me.txtNumeric.TextFromGrid = CybeVia.TextFromGrid.GridText
        Me.txtNumeric.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtNumeric.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtNumeric.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtNumeric.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtNumeric.TextLoadType = CybeVia.TextLoadType.NumbericDeci
        Me.txtNumeric.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtNumeric.TextMaxLength = 0
        Me.txtNumeric.TextPasswordChar = Nothing
        Me.txtNumeric.Visible = False
        '
        'txtCurrency
        '
        Me.txtCurrency.BlockMasterType_CodeAllocate = 0
        Me.txtCurrency.ListBinMC_CodeAllocate = 201
        Me.txtCurrency.ListLoadType = CybeVia.ListLoadType.Currency
        Me.txtCurrency.ListParameterGrpCode_CodeAllocate = -1
        Me.txtCurrency.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.txtCurrency.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.txtCurrency.Location = New System.Drawing.Point(272, 70)
        Me.txtCurrency.Name = "txtCurrency"
        Me.txtCurrency.Size = New System.Drawing.Size(144, 24)
        Me.txtCurrency.TabIndex = 15264
        Me.txtCurrency.TextControl = ""
        Me.txtCurrency.TextGridListName = ""
        Me.txtCurrency.TextListBefore = ""
        Me.txtCurrency.TextListHeight = 114
        Me.txtCurrency.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtCurrency.TextListValid = CybeVia.TextListValid.ValidTrue
        Me.txtCurrency.Visible = False
        '
        'KpGridW1
        '
        Me.KpGridW1.BackColor = System.Drawing.Color.Transparent
        Me.KpGridW1.Location = New System.Drawing.Point(15, 53)
        Me.KpGridW1.Name = "KpGridW1"
        Me.KpGridW1.Size = New System.Drawing.Size(487, 202)
        Me.KpGridW1.TabIndex = 0
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(18, 260)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(117, 16)
        Me.Label1.TabIndex = 15269
        Me.Label1.Text = "Conversion Rate : "
        '
        'frmMultiCurrency
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(514, 306)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.lblDrCr)
        Me.Controls.Add(Me.lblTotal)
        Me.Controls.Add(Me.txtDC)
        Me.Controls.Add(Me.txtNumeric)
        Me.Controls.Add(Me.txtCurrency)
        Me.Controls.Add(Me.lblAccount)
        Me.Controls.Add(Me.TextBox2)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.KpGridW1)
        Me.Controls.Add(Me.lblClose)
        Me.Controls.Add(Me.lblTitle)
        Me.Controls.Add(Me.lblp)
        Me.Controls.Add(Me.PictureBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.KeyPreview = True
        Me.Name = "frmMultiCurrency"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "frmMultiCurrency"
        CType(Me.lblp, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblClose As System.Windows.Forms.Label
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents lblp As System.Windows.Forms.PictureBox
    Friend WithEvents KpGridW1 As CybeVia.KPGridW
    Friend WithEvents cmdSave As System.Windows.Forms.Button
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents TextBox2 As System.Windows.Forms.TextBox
    Friend WithEvents lblAccount As System.Windows.Forms.Label
    Friend WithEvents txtCurrency As CybeVia.KPListBox
    Friend WithEvents txtNumeric As CybeVia.KPTextBox
    Friend WithEvents txtDC As CybeVia.KPListDefault
    Friend WithEvents lblTotal As System.Windows.Forms.Label
    Friend WithEvents lblDrCr As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
End Class
