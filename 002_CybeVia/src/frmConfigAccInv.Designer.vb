<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmConfigAccInv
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
        Me.lblBottom = New System.Windows.Forms.Label()
        Me.PictureBottom = New System.Windows.Forms.PictureBox()
        Me.lblTitle = New System.Windows.Forms.Label()
        Me.lblClose = New System.Windows.Forms.Label()
        Me.lblp = New System.Windows.Forms.PictureBox()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.cmdSave = New System.Windows.Forms.Button()
        Me.txtFormat1 = New CybeVia.KPListBox()
        Me.txtNumCopies1 = New CybeVia.KPTextBox()
        Me.txtShowPrintOpt1 = New CybeVia.KPTextBox()
        Me.txtDefCopies1 = New CybeVia.KPTextBox()
        Me.txtCanChangeCopies1 = New CybeVia.KPTextBox()
        Me.txtPrintAfterSave1 = New CybeVia.KPTextBox()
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
        Me.lblBottom.Location = New System.Drawing.Point(0, 234)
        Me.lblBottom.Name = "lblBottom"
        Me.lblBottom.Size = New System.Drawing.Size(414, 19)
        Me.lblBottom.TabIndex = 15370
        Me.lblBottom.Text = "Esc==> Quit     F2==> Save"
        Me.lblBottom.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'PictureBottom
        '
        Me.PictureBottom.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.PictureBottom.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.PictureBottom.Location = New System.Drawing.Point(0, 233)
        Me.PictureBottom.Name = "PictureBottom"
        Me.PictureBottom.Size = New System.Drawing.Size(414, 21)
        Me.PictureBottom.TabIndex = 15369
        Me.PictureBottom.TabStop = False
        '
        'lblTitle
        '
        Me.lblTitle.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.lblTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitle.ForeColor = System.Drawing.Color.White
        Me.lblTitle.Location = New System.Drawing.Point(87, 3)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(241, 17)
        Me.lblTitle.TabIndex = 15368
        Me.lblTitle.Text = "Printing Detail"
        Me.lblTitle.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblClose
        '
        Me.lblClose.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblClose.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblClose.Location = New System.Drawing.Point(388, 2)
        Me.lblClose.Name = "lblClose"
        Me.lblClose.Size = New System.Drawing.Size(18, 18)
        Me.lblClose.TabIndex = 15367
        Me.lblClose.Text = "X"
        Me.lblClose.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblp
        '
        Me.lblp.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.lblp.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblp.Location = New System.Drawing.Point(1, 0)
        Me.lblp.Name = "lblp"
        Me.lblp.Size = New System.Drawing.Size(412, 21)
        Me.lblp.TabIndex = 15366
        Me.lblp.TabStop = False
        '
        'PictureBox1
        '
        Me.PictureBox1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PictureBox1.Location = New System.Drawing.Point(0, 0)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(414, 254)
        Me.PictureBox1.TabIndex = 15365
        Me.PictureBox1.TabStop = False
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(6, 24)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(406, 18)
        Me.Label1.TabIndex = 15371
        Me.Label1.Text = "Vch Series"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(7, 131)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(182, 16)
        Me.Label2.TabIndex = 15372
        Me.Label2.Text = "Specify Default No. of Copies"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(7, 105)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(130, 16)
        Me.Label3.TabIndex = 15373
        Me.Label3.Text = "Show Printing Option"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(7, 79)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(183, 16)
        Me.Label4.TabIndex = 15374
        Me.Label4.Text = "Promt for Printing After Saving"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(7, 52)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(135, 16)
        Me.Label5.TabIndex = 15375
        Me.Label5.Text = "Default Format Name"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Enabled = False
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(7, 183)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(166, 16)
        Me.Label6.TabIndex = 15376
        Me.Label6.Text = "Can Change No. of Copies"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Enabled = False
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(7, 157)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(89, 16)
        Me.Label7.TabIndex = 15377
        Me.Label7.Text = "No. of Copies"
        '
        'cmdSave
        '
        Me.cmdSave.Location = New System.Drawing.Point(170, 207)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(75, 23)
        Me.cmdSave.TabIndex = 6
        Me.cmdSave.Text = "OK"
        Me.cmdSave.UseVisualStyleBackColor = True
        '
        'txtFormat1
        '
        Me.txtFormat1.ListBinMC_CodeAllocate = CType(201, Long)
        Me.txtFormat1.ListLoadType = CybeVia.ListLoadType.PrintFormatSaleAcc
        Me.txtFormat1.ListParameterGrpCode_CodeAllocate = CType(-1, Long)
        Me.txtFormat1.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.txtFormat1.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.txtFormat1.Location = New System.Drawing.Point(197, 49)
        Me.txtFormat1.Name = "txtFormat1"
        Me.txtFormat1.Size = New System.Drawing.Size(184, 22)
        Me.txtFormat1.TabIndex = 0
        Me.txtFormat1.TextControl = ""
        Me.txtFormat1.TextListHeight = 114
        Me.txtFormat1.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtFormat1.TextListValid = CybeVia.TextListValid.ValidTrue
        '
        'txtNumCopies1
        '
        Me.txtNumCopies1.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtNumCopies1.Enabled = False
        Me.txtNumCopies1.Location = New System.Drawing.Point(197, 154)
        Me.txtNumCopies1.Name = "txtNumCopies1"
        Me.txtNumCopies1.Size = New System.Drawing.Size(35, 22)
        Me.txtNumCopies1.TabIndex = 4
        Me.txtNumCopies1.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtNumCopies1.TextControl = "1"
        Me.txtNumCopies1.TextDecimalLen = 2
        Me.txtNumCopies1.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtNumCopies1.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtNumCopies1.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtNumCopies1.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtNumCopies1.TextLoadType = CybeVia.TextLoadType.NumbericOnly
        Me.txtNumCopies1.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtNumCopies1.TextMaxLength = 2
        Me.txtNumCopies1.TextPasswordChar = Nothing
        '
        'txtShowPrintOpt1
        '
        Me.txtShowPrintOpt1.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtShowPrintOpt1.Location = New System.Drawing.Point(197, 102)
        Me.txtShowPrintOpt1.Name = "txtShowPrintOpt1"
        Me.txtShowPrintOpt1.Size = New System.Drawing.Size(25, 22)
        Me.txtShowPrintOpt1.TabIndex = 2
        Me.txtShowPrintOpt1.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtShowPrintOpt1.TextControl = "N"
        Me.txtShowPrintOpt1.TextDecimalLen = 2
        Me.txtShowPrintOpt1.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtShowPrintOpt1.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtShowPrintOpt1.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtShowPrintOpt1.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtShowPrintOpt1.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtShowPrintOpt1.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtShowPrintOpt1.TextMaxLength = 0
        Me.txtShowPrintOpt1.TextPasswordChar = Nothing
        '
        'txtDefCopies1
        '
        Me.txtDefCopies1.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtDefCopies1.Location = New System.Drawing.Point(197, 128)
        Me.txtDefCopies1.Name = "txtDefCopies1"
        Me.txtDefCopies1.Size = New System.Drawing.Size(25, 22)
        Me.txtDefCopies1.TabIndex = 3
        Me.txtDefCopies1.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtDefCopies1.TextControl = "N"
        Me.txtDefCopies1.TextDecimalLen = 2
        Me.txtDefCopies1.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtDefCopies1.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtDefCopies1.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtDefCopies1.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtDefCopies1.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtDefCopies1.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtDefCopies1.TextMaxLength = 0
        Me.txtDefCopies1.TextPasswordChar = Nothing
        '
        'txtCanChangeCopies1
        '
        Me.txtCanChangeCopies1.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtCanChangeCopies1.Enabled = False
        Me.txtCanChangeCopies1.Location = New System.Drawing.Point(197, 180)
        Me.txtCanChangeCopies1.Name = "txtCanChangeCopies1"
        Me.txtCanChangeCopies1.Size = New System.Drawing.Size(25, 22)
        Me.txtCanChangeCopies1.TabIndex = 5
        Me.txtCanChangeCopies1.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtCanChangeCopies1.TextControl = "N"
        Me.txtCanChangeCopies1.TextDecimalLen = 2
        Me.txtCanChangeCopies1.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtCanChangeCopies1.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtCanChangeCopies1.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtCanChangeCopies1.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtCanChangeCopies1.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtCanChangeCopies1.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtCanChangeCopies1.TextMaxLength = 0
        Me.txtCanChangeCopies1.TextPasswordChar = Nothing
        '
        'txtPrintAfterSave1
        '
        Me.txtPrintAfterSave1.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtPrintAfterSave1.Location = New System.Drawing.Point(197, 76)
        Me.txtPrintAfterSave1.Name = "txtPrintAfterSave1"
        Me.txtPrintAfterSave1.Size = New System.Drawing.Size(25, 22)
        Me.txtPrintAfterSave1.TabIndex = 1
        Me.txtPrintAfterSave1.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtPrintAfterSave1.TextControl = "N"
        Me.txtPrintAfterSave1.TextDecimalLen = 2
        Me.txtPrintAfterSave1.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtPrintAfterSave1.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtPrintAfterSave1.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtPrintAfterSave1.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtPrintAfterSave1.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtPrintAfterSave1.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtPrintAfterSave1.TextMaxLength = 0
        Me.txtPrintAfterSave1.TextPasswordChar = Nothing
        '
        'frmConfigAccInv
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(414, 254)
        Me.Controls.Add(Me.txtFormat1)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.txtNumCopies1)
        Me.Controls.Add(Me.txtShowPrintOpt1)
        Me.Controls.Add(Me.txtDefCopies1)
        Me.Controls.Add(Me.txtCanChangeCopies1)
        Me.Controls.Add(Me.txtPrintAfterSave1)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.lblBottom)
        Me.Controls.Add(Me.PictureBottom)
        Me.Controls.Add(Me.lblTitle)
        Me.Controls.Add(Me.lblClose)
        Me.Controls.Add(Me.lblp)
        Me.Controls.Add(Me.PictureBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.KeyPreview = True
        Me.Name = "frmConfigAccInv"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "frmConfigAccountsInventory"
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
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtPrintAfterSave1 As CybeVia.KPTextBox
    Friend WithEvents txtCanChangeCopies1 As CybeVia.KPTextBox
    Friend WithEvents txtDefCopies1 As CybeVia.KPTextBox
    Friend WithEvents txtShowPrintOpt1 As CybeVia.KPTextBox
    Friend WithEvents txtNumCopies1 As CybeVia.KPTextBox
    Friend WithEvents cmdSave As System.Windows.Forms.Button
    Friend WithEvents txtFormat1 As CybeVia.KPListBox
End Class
