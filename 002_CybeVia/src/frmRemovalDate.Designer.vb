<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmRemovalDate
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
        Me.Label2 = New System.Windows.Forms.Label()
        Me.lblClose = New System.Windows.Forms.Label()
        Me.lblBottom = New System.Windows.Forms.Label()
        Me.PictureBottom = New System.Windows.Forms.PictureBox()
        Me.lblTitle = New System.Windows.Forms.Label()
        Me.lblp = New System.Windows.Forms.PictureBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cmdOk = New System.Windows.Forms.Button()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.LstR = New CybeVia.KPListDefault()
        Me.txtRTime = New CybeVia.KPTextBox()
        Me.txtRDate = New CybeVia.KPTextBox()
        Me.LstP = New CybeVia.KPListDefault()
        Me.txtPTime = New CybeVia.KPTextBox()
        Me.txtPDate = New CybeVia.KPTextBox()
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
        Me.PictureBox1.Size = New System.Drawing.Size(524, 169)
        Me.PictureBox1.TabIndex = 15383
        Me.PictureBox1.TabStop = False
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(4, 31)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(218, 16)
        Me.Label2.TabIndex = 15393
        Me.Label2.Text = "Preparation Date && Time Of Invoice"
        '
        'lblClose
        '
        Me.lblClose.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblClose.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblClose.Location = New System.Drawing.Point(501, 2)
        Me.lblClose.Name = "lblClose"
        Me.lblClose.Size = New System.Drawing.Size(18, 18)
        Me.lblClose.TabIndex = 15396
        Me.lblClose.Text = "X"
        Me.lblClose.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblBottom
        '
        Me.lblBottom.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.lblBottom.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBottom.ForeColor = System.Drawing.Color.White
        Me.lblBottom.Location = New System.Drawing.Point(175, 148)
        Me.lblBottom.Name = "lblBottom"
        Me.lblBottom.Size = New System.Drawing.Size(196, 19)
        Me.lblBottom.TabIndex = 15402
        Me.lblBottom.Text = "Esc==> Quit     F2==> Save"
        Me.lblBottom.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'PictureBottom
        '
        Me.PictureBottom.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.PictureBottom.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBottom.Location = New System.Drawing.Point(0, 147)
        Me.PictureBottom.Name = "PictureBottom"
        Me.PictureBottom.Size = New System.Drawing.Size(523, 21)
        Me.PictureBottom.TabIndex = 15401
        Me.PictureBottom.TabStop = False
        '
        'lblTitle
        '
        Me.lblTitle.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.lblTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitle.ForeColor = System.Drawing.Color.White
        Me.lblTitle.Location = New System.Drawing.Point(94, 2)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(349, 19)
        Me.lblTitle.TabIndex = 15400
        Me.lblTitle.Text = "Invoice Preparation And Removal Date Time"
        Me.lblTitle.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblp
        '
        Me.lblp.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.lblp.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblp.Location = New System.Drawing.Point(0, 1)
        Me.lblp.Name = "lblp"
        Me.lblp.Size = New System.Drawing.Size(524, 21)
        Me.lblp.TabIndex = 15398
        Me.lblp.TabStop = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(4, 58)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(203, 16)
        Me.Label1.TabIndex = 15403
        Me.Label1.Text = "Removal Date && Time Of Invoice"
        '
        'cmdOk
        '
        Me.cmdOk.Location = New System.Drawing.Point(244, 121)
        Me.cmdOk.Name = "cmdOk"
        Me.cmdOk.Size = New System.Drawing.Size(75, 23)
        Me.cmdOk.TabIndex = 4
        Me.cmdOk.Text = "OK"
        Me.cmdOk.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label3.Location = New System.Drawing.Point(5, 94)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(452, 15)
        Me.Label3.TabIndex = 15404
        Me.Label3.Text = "(Note : Input Should be in DD-MM-YYYY,HH:MM:SS  for Proper Printing in Invoice)"
        '
        'LstR
        '
        Me.LstR.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LstR.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.LstR.Location = New System.Drawing.Point(425, 55)
        Me.LstR.Name = "LstR"
        Me.LstR.Size = New System.Drawing.Size(35, 24)
        Me.LstR.TabIndex = 5
        Me.LstR.TextControl = ""
        Me.LstR.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.LstR.TextListHeight = 114
        Me.LstR.Visible = False
        '
        'txtRTime
        '
        Me.txtRTime.Location = New System.Drawing.Point(340, 55)
        Me.txtRTime.Name = "txtRTime"
        Me.txtRTime.Size = New System.Drawing.Size(80, 22)
        Me.txtRTime.TabIndex = 3
        Me.txtRTime.TextControl = ""
        Me.txtRTime.TextDecimalLen = 2
        Me.txtRTime.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtRTime.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtRTime.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtRTime.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtRTime.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtRTime.TextMaxLength = 0
        Me.txtRTime.TextPasswordChar = Nothing
        '
        'txtRDate
        '
        Me.txtRDate.Location = New System.Drawing.Point(235, 55)
        Me.txtRDate.Name = "txtRDate"
        Me.txtRDate.Size = New System.Drawing.Size(100, 22)
        Me.txtRDate.TabIndex = 2
        Me.txtRDate.TextControl = ""
        Me.txtRDate.TextDecimalLen = 2
        Me.txtRDate.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtRDate.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateAnyYear
        Me.txtRDate.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtRDate.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtRDate.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtRDate.TextMaxLength = 0
        Me.txtRDate.TextPasswordChar = Nothing
        '
        'LstP
        '
        Me.LstP.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LstP.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.LstP.Location = New System.Drawing.Point(425, 28)
        Me.LstP.Name = "LstP"
        Me.LstP.Size = New System.Drawing.Size(35, 24)
        Me.LstP.TabIndex = 2
        Me.LstP.TextControl = ""
        Me.LstP.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.LstP.TextListHeight = 114
        Me.LstP.Visible = False
        '
        'txtPTime
        '
        Me.txtPTime.Location = New System.Drawing.Point(340, 28)
        Me.txtPTime.Name = "txtPTime"
        Me.txtPTime.Size = New System.Drawing.Size(80, 22)
        Me.txtPTime.TabIndex = 1
        Me.txtPTime.TextControl = ""
        Me.txtPTime.TextDecimalLen = 2
        Me.txtPTime.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtPTime.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtPTime.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtPTime.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtPTime.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtPTime.TextMaxLength = 0
        Me.txtPTime.TextPasswordChar = Nothing
        '
        'txtPDate
        '
        Me.txtPDate.Location = New System.Drawing.Point(235, 28)
        Me.txtPDate.Name = "txtPDate"
        Me.txtPDate.Size = New System.Drawing.Size(100, 22)
        Me.txtPDate.TabIndex = 0
        Me.txtPDate.TextControl = ""
        Me.txtPDate.TextDecimalLen = 2
        Me.txtPDate.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtPDate.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateAnyYear
        Me.txtPDate.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtPDate.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtPDate.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtPDate.TextMaxLength = 0
        Me.txtPDate.TextPasswordChar = Nothing
        '
        'frmRemovalDate
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(524, 169)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.cmdOk)
        Me.Controls.Add(Me.LstR)
        Me.Controls.Add(Me.txtRTime)
        Me.Controls.Add(Me.txtRDate)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.lblClose)
        Me.Controls.Add(Me.lblBottom)
        Me.Controls.Add(Me.PictureBottom)
        Me.Controls.Add(Me.lblTitle)
        Me.Controls.Add(Me.lblp)
        Me.Controls.Add(Me.LstP)
        Me.Controls.Add(Me.txtPTime)
        Me.Controls.Add(Me.txtPDate)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.PictureBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.KeyPreview = True
        Me.Name = "frmRemovalDate"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "frmRecoveryDate"
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBottom, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblp, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtPDate As CybeVia.KPTextBox
    Friend WithEvents txtPTime As CybeVia.KPTextBox
    Friend WithEvents lblClose As System.Windows.Forms.Label
    Friend WithEvents LstP As CybeVia.KPListDefault
    Friend WithEvents lblBottom As System.Windows.Forms.Label
    Friend WithEvents PictureBottom As System.Windows.Forms.PictureBox
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents lblp As System.Windows.Forms.PictureBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtRTime As CybeVia.KPTextBox
    Friend WithEvents txtRDate As CybeVia.KPTextBox
    Friend WithEvents LstR As CybeVia.KPListDefault
    Friend WithEvents cmdOk As System.Windows.Forms.Button
    Friend WithEvents Label3 As System.Windows.Forms.Label
End Class
