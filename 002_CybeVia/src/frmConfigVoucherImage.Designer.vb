<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmConfigVoucherImage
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
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.lblBottom = New System.Windows.Forms.Label()
        Me.PictureBottom = New System.Windows.Forms.PictureBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.lblTitle = New System.Windows.Forms.Label()
        Me.lblp = New System.Windows.Forms.PictureBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtVchImage = New CybeVia.KPTextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cmdBrowseImg1 = New System.Windows.Forms.Button()
        Me.txtImg1 = New CybeVia.KPTextBox()
        Me.lblAccFolder = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.cmdBrowseImg2 = New System.Windows.Forms.Button()
        Me.txtImg2 = New CybeVia.KPTextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.cmdBrowseImg3 = New System.Windows.Forms.Button()
        Me.txtImg3 = New CybeVia.KPTextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.cmdSave = New System.Windows.Forms.Button()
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
        Me.PictureBox1.Size = New System.Drawing.Size(646, 214)
        Me.PictureBox1.TabIndex = 15386
        Me.PictureBox1.TabStop = False
        '
        'lblBottom
        '
        Me.lblBottom.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.lblBottom.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBottom.ForeColor = System.Drawing.Color.White
        Me.lblBottom.Location = New System.Drawing.Point(1, 194)
        Me.lblBottom.Name = "lblBottom"
        Me.lblBottom.Size = New System.Drawing.Size(643, 19)
        Me.lblBottom.TabIndex = 15397
        Me.lblBottom.Text = "Esc==> Quit     F2==> Save"
        Me.lblBottom.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'PictureBottom
        '
        Me.PictureBottom.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.PictureBottom.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.PictureBottom.Location = New System.Drawing.Point(0, 193)
        Me.PictureBottom.Name = "PictureBottom"
        Me.PictureBottom.Size = New System.Drawing.Size(646, 21)
        Me.PictureBottom.TabIndex = 15396
        Me.PictureBottom.TabStop = False
        '
        'Label4
        '
        Me.Label4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(623, 1)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(18, 18)
        Me.Label4.TabIndex = 15398
        Me.Label4.Text = "X"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblTitle
        '
        Me.lblTitle.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.lblTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitle.ForeColor = System.Drawing.Color.White
        Me.lblTitle.Location = New System.Drawing.Point(2, 3)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(615, 17)
        Me.lblTitle.TabIndex = 15400
        Me.lblTitle.Text = "Voucher Image"
        Me.lblTitle.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblp
        '
        Me.lblp.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.lblp.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblp.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblp.Location = New System.Drawing.Point(0, 0)
        Me.lblp.Name = "lblp"
        Me.lblp.Size = New System.Drawing.Size(646, 21)
        Me.lblp.TabIndex = 15399
        Me.lblp.TabStop = False
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(8, 32)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(144, 16)
        Me.Label2.TabIndex = 15419
        Me.Label2.Text = "No. of Voucher Images"
        '
        'txtVchImage
        '
        Me.txtVchImage.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtVchImage.Location = New System.Drawing.Point(179, 29)
        Me.txtVchImage.Name = "txtVchImage"
        Me.txtVchImage.Size = New System.Drawing.Size(34, 22)
        Me.txtVchImage.TabIndex = 0
        Me.txtVchImage.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtVchImage.TextControl = "1"
        Me.txtVchImage.TextDecimalLen = 2
        Me.txtVchImage.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtVchImage.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtVchImage.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtVchImage.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtVchImage.TextLoadType = CybeVia.TextLoadType.NumbericOnly
        Me.txtVchImage.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtVchImage.TextMaxLength = CType(0, Long)
        Me.txtVchImage.TextPasswordChar = Nothing
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(223, 33)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(54, 16)
        Me.Label1.TabIndex = 15420
        Me.Label1.Text = "(Max. 3)"
        '
        'cmdBrowseImg1
        '
        Me.cmdBrowseImg1.Location = New System.Drawing.Point(70, 61)
        Me.cmdBrowseImg1.Name = "cmdBrowseImg1"
        Me.cmdBrowseImg1.Size = New System.Drawing.Size(93, 23)
        Me.cmdBrowseImg1.TabIndex = 1
        Me.cmdBrowseImg1.Text = "Browse"
        Me.cmdBrowseImg1.UseVisualStyleBackColor = True
        '
        'txtImg1
        '
        Me.txtImg1.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtImg1.Location = New System.Drawing.Point(272, 62)
        Me.txtImg1.Name = "txtImg1"
        Me.txtImg1.Size = New System.Drawing.Size(356, 22)
        Me.txtImg1.TabIndex = 2
        Me.txtImg1.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtImg1.TextControl = ""
        Me.txtImg1.TextDecimalLen = 2
        Me.txtImg1.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtImg1.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtImg1.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtImg1.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtImg1.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtImg1.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtImg1.TextMaxLength = CType(0, Long)
        Me.txtImg1.TextPasswordChar = Nothing
        '
        'lblAccFolder
        '
        Me.lblAccFolder.AutoSize = True
        Me.lblAccFolder.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAccFolder.Location = New System.Drawing.Point(175, 65)
        Me.lblAccFolder.Name = "lblAccFolder"
        Me.lblAccFolder.Size = New System.Drawing.Size(77, 16)
        Me.lblAccFolder.TabIndex = 155557
        Me.lblAccFolder.Text = "Folder Path"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(8, 64)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(56, 16)
        Me.Label3.TabIndex = 155559
        Me.Label3.Text = "Image 1"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(8, 92)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(56, 16)
        Me.Label5.TabIndex = 155563
        Me.Label5.Text = "Image 2"
        Me.Label5.Visible = False
        '
        'cmdBrowseImg2
        '
        Me.cmdBrowseImg2.Location = New System.Drawing.Point(70, 89)
        Me.cmdBrowseImg2.Name = "cmdBrowseImg2"
        Me.cmdBrowseImg2.Size = New System.Drawing.Size(93, 23)
        Me.cmdBrowseImg2.TabIndex = 3
        Me.cmdBrowseImg2.Text = "Browse"
        Me.cmdBrowseImg2.UseVisualStyleBackColor = True
        Me.cmdBrowseImg2.Visible = False
        '
        'txtImg2
        '
        Me.txtImg2.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtImg2.Location = New System.Drawing.Point(272, 90)
        Me.txtImg2.Name = "txtImg2"
        Me.txtImg2.Size = New System.Drawing.Size(356, 22)
        Me.txtImg2.TabIndex = 4
        Me.txtImg2.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtImg2.TextControl = ""
        Me.txtImg2.TextDecimalLen = 2
        Me.txtImg2.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtImg2.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtImg2.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtImg2.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtImg2.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtImg2.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtImg2.TextMaxLength = CType(0, Long)
        Me.txtImg2.TextPasswordChar = Nothing
        Me.txtImg2.Visible = False
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(175, 93)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(77, 16)
        Me.Label6.TabIndex = 155561
        Me.Label6.Text = "Folder Path"
        Me.Label6.Visible = False
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(8, 120)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(56, 16)
        Me.Label7.TabIndex = 155567
        Me.Label7.Text = "Image 3"
        Me.Label7.Visible = False
        '
        'cmdBrowseImg3
        '
        Me.cmdBrowseImg3.Location = New System.Drawing.Point(70, 117)
        Me.cmdBrowseImg3.Name = "cmdBrowseImg3"
        Me.cmdBrowseImg3.Size = New System.Drawing.Size(93, 23)
        Me.cmdBrowseImg3.TabIndex = 5
        Me.cmdBrowseImg3.Text = "Browse"
        Me.cmdBrowseImg3.UseVisualStyleBackColor = True
        Me.cmdBrowseImg3.Visible = False
        '
        'txtImg3
        '
        Me.txtImg3.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtImg3.Location = New System.Drawing.Point(272, 118)
        Me.txtImg3.Name = "txtImg3"
        Me.txtImg3.Size = New System.Drawing.Size(356, 22)
        Me.txtImg3.TabIndex = 6
        Me.txtImg3.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtImg3.TextControl = ""
        Me.txtImg3.TextDecimalLen = 2
        Me.txtImg3.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtImg3.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtImg3.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtImg3.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtImg3.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtImg3.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtImg3.TextMaxLength = CType(0, Long)
        Me.txtImg3.TextPasswordChar = Nothing
        Me.txtImg3.Visible = False
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(175, 121)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(77, 16)
        Me.Label8.TabIndex = 155565
        Me.Label8.Text = "Folder Path"
        Me.Label8.Visible = False
        '
        'cmdSave
        '
        Me.cmdSave.Location = New System.Drawing.Point(249, 159)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(93, 23)
        Me.cmdSave.TabIndex = 7
        Me.cmdSave.Text = "OK"
        Me.cmdSave.UseVisualStyleBackColor = True
        '
        'frmConfigVoucherImage
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(646, 214)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.cmdBrowseImg3)
        Me.Controls.Add(Me.txtImg3)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.cmdBrowseImg2)
        Me.Controls.Add(Me.txtImg2)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.cmdBrowseImg1)
        Me.Controls.Add(Me.txtImg1)
        Me.Controls.Add(Me.lblAccFolder)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.txtVchImage)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.lblTitle)
        Me.Controls.Add(Me.lblp)
        Me.Controls.Add(Me.lblBottom)
        Me.Controls.Add(Me.PictureBottom)
        Me.Controls.Add(Me.PictureBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.KeyPreview = True
        Me.Name = "frmConfigVoucherImage"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "frmConfigVoucherImage"
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBottom, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblp, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents lblBottom As System.Windows.Forms.Label
    Friend WithEvents PictureBottom As System.Windows.Forms.PictureBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents lblp As System.Windows.Forms.PictureBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtVchImage As CybeVia.KPTextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cmdBrowseImg1 As System.Windows.Forms.Button
    Friend WithEvents txtImg1 As CybeVia.KPTextBox
    Friend WithEvents lblAccFolder As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents cmdBrowseImg2 As System.Windows.Forms.Button
    Friend WithEvents txtImg2 As CybeVia.KPTextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents cmdBrowseImg3 As System.Windows.Forms.Button
    Friend WithEvents txtImg3 As CybeVia.KPTextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents cmdSave As System.Windows.Forms.Button
End Class
