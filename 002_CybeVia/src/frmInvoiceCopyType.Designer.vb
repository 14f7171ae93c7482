<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmInvoiceCopyType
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
        Me.lblBottom = New System.Windows.Forms.Label
        Me.PictureBottom = New System.Windows.Forms.PictureBox
        Me.lblTitle = New System.Windows.Forms.Label
        Me.lblClose = New System.Windows.Forms.Label
        Me.lblp = New System.Windows.Forms.PictureBox
        Me.Button2 = New System.Windows.Forms.Button
        Me.Label1 = New System.Windows.Forms.Label
        Me.Button1 = New System.Windows.Forms.Button
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.txtFifthCopy = New CybeVia.KPTextBox
        Me.txtFourthCopy = New CybeVia.KPTextBox
        Me.txtThirdCopy = New CybeVia.KPTextBox
        Me.txtSecondCopy = New CybeVia.KPTextBox
        Me.txtFirstCopy = New CybeVia.KPTextBox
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
        Me.PictureBox1.Size = New System.Drawing.Size(471, 236)
        Me.PictureBox1.TabIndex = 15377
        Me.PictureBox1.TabStop = False
        '
        'lblBottom
        '
        Me.lblBottom.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.lblBottom.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBottom.ForeColor = System.Drawing.Color.White
        Me.lblBottom.Location = New System.Drawing.Point(118, 214)
        Me.lblBottom.Name = "lblBottom"
        Me.lblBottom.Size = New System.Drawing.Size(196, 19)
        Me.lblBottom.TabIndex = 15386
        Me.lblBottom.Text = "Esc==> Quit     F2==> Save"
        Me.lblBottom.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'PictureBottom
        '
        Me.PictureBottom.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.PictureBottom.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBottom.Location = New System.Drawing.Point(0, 213)
        Me.PictureBottom.Name = "PictureBottom"
        Me.PictureBottom.Size = New System.Drawing.Size(470, 21)
        Me.PictureBottom.TabIndex = 15385
        Me.PictureBottom.TabStop = False
        '
        'lblTitle
        '
        Me.lblTitle.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.lblTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitle.ForeColor = System.Drawing.Color.White
        Me.lblTitle.Location = New System.Drawing.Point(117, 4)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(216, 17)
        Me.lblTitle.TabIndex = 15384
        Me.lblTitle.Text = "Invoice Copy Type"
        Me.lblTitle.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblClose
        '
        Me.lblClose.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblClose.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblClose.Location = New System.Drawing.Point(450, 2)
        Me.lblClose.Name = "lblClose"
        Me.lblClose.Size = New System.Drawing.Size(18, 18)
        Me.lblClose.TabIndex = 15383
        Me.lblClose.Text = "X"
        Me.lblClose.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblp
        '
        Me.lblp.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.lblp.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblp.Location = New System.Drawing.Point(1, 1)
        Me.lblp.Name = "lblp"
        Me.lblp.Size = New System.Drawing.Size(469, 21)
        Me.lblp.TabIndex = 15382
        Me.lblp.TabStop = False
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(221, 179)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(75, 23)
        Me.Button2.TabIndex = 15388
        Me.Button2.Text = "Quit"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(6, 33)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(68, 16)
        Me.Label1.TabIndex = 15389
        Me.Label1.Text = "First Copy"
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(135, 179)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(75, 23)
        Me.Button1.TabIndex = 15387
        Me.Button1.Text = "OK"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(6, 60)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(90, 16)
        Me.Label2.TabIndex = 15390
        Me.Label2.Text = "Second Copy"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(6, 87)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(74, 16)
        Me.Label3.TabIndex = 15391
        Me.Label3.Text = "Third Copy"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(6, 114)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(80, 16)
        Me.Label4.TabIndex = 15392
        Me.Label4.Text = "Fourth Copy"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(6, 140)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(136, 16)
        Me.Label5.TabIndex = 15393
        Me.Label5.Text = "Fifth Copy and Above"
        '
        'txtFifthCopy
        '
        Me.txtFifthCopy.Location = New System.Drawing.Point(160, 137)
        Me.txtFifthCopy.Name = "txtFifthCopy"
        Me.txtFifthCopy.Size = New System.Drawing.Size(294, 22)
        Me.txtFifthCopy.TabIndex = 4
        Me.txtFifthCopy.TextControl = "Extra Copy"
        Me.txtFifthCopy.TextDecimalLen = 2
        Me.txtFifthCopy.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtFifthCopy.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtFifthCopy.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtFifthCopy.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtFifthCopy.TextMaxLength = 0
        Me.txtFifthCopy.TextPasswordChar = Nothing
        '
        'txtFourthCopy
        '
        Me.txtFourthCopy.Location = New System.Drawing.Point(160, 111)
        Me.txtFourthCopy.Name = "txtFourthCopy"
        Me.txtFourthCopy.Size = New System.Drawing.Size(294, 22)
        Me.txtFourthCopy.TabIndex = 3
        Me.txtFourthCopy.TextControl = "Quadruplicate Copy"
        Me.txtFourthCopy.TextDecimalLen = 2
        Me.txtFourthCopy.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtFourthCopy.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtFourthCopy.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtFourthCopy.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtFourthCopy.TextMaxLength = 0
        Me.txtFourthCopy.TextPasswordChar = Nothing
        '
        'txtThirdCopy
        '
        Me.txtThirdCopy.Location = New System.Drawing.Point(160, 84)
        Me.txtThirdCopy.Name = "txtThirdCopy"
        Me.txtThirdCopy.Size = New System.Drawing.Size(294, 22)
        Me.txtThirdCopy.TabIndex = 2
        Me.txtThirdCopy.TextControl = "Triplicate Copy"
        Me.txtThirdCopy.TextDecimalLen = 2
        Me.txtThirdCopy.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtThirdCopy.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtThirdCopy.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtThirdCopy.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtThirdCopy.TextMaxLength = 0
        Me.txtThirdCopy.TextPasswordChar = Nothing
        '
        'txtSecondCopy
        '
        Me.txtSecondCopy.Location = New System.Drawing.Point(160, 57)
        Me.txtSecondCopy.Name = "txtSecondCopy"
        Me.txtSecondCopy.Size = New System.Drawing.Size(294, 22)
        Me.txtSecondCopy.TabIndex = 1
        Me.txtSecondCopy.TextControl = "Duplicate Copy"
        Me.txtSecondCopy.TextDecimalLen = 2
        Me.txtSecondCopy.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtSecondCopy.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtSecondCopy.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtSecondCopy.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtSecondCopy.TextMaxLength = 0
        Me.txtSecondCopy.TextPasswordChar = Nothing
        '
        'txtFirstCopy
        '
        Me.txtFirstCopy.Location = New System.Drawing.Point(160, 30)
        Me.txtFirstCopy.Name = "txtFirstCopy"
        Me.txtFirstCopy.Size = New System.Drawing.Size(294, 22)
        Me.txtFirstCopy.TabIndex = 0
        Me.txtFirstCopy.TextControl = "Original Copy"
        Me.txtFirstCopy.TextDecimalLen = 2
        Me.txtFirstCopy.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtFirstCopy.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtFirstCopy.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtFirstCopy.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtFirstCopy.TextMaxLength = 0
        Me.txtFirstCopy.TextPasswordChar = Nothing
        '
        'frmInvoiceCopyType
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(471, 236)
        Me.Controls.Add(Me.txtFifthCopy)
        Me.Controls.Add(Me.txtFourthCopy)
        Me.Controls.Add(Me.txtThirdCopy)
        Me.Controls.Add(Me.txtSecondCopy)
        Me.Controls.Add(Me.txtFirstCopy)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.lblBottom)
        Me.Controls.Add(Me.PictureBottom)
        Me.Controls.Add(Me.lblTitle)
        Me.Controls.Add(Me.lblClose)
        Me.Controls.Add(Me.lblp)
        Me.Controls.Add(Me.PictureBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.KeyPreview = True
        Me.Name = "frmInvoiceCopyType"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "frmInvoiceCopyType"
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBottom, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblp, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents lblBottom As System.Windows.Forms.Label
    Friend WithEvents PictureBottom As System.Windows.Forms.PictureBox
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents lblClose As System.Windows.Forms.Label
    Friend WithEvents lblp As System.Windows.Forms.PictureBox
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtFirstCopy As CybeVia.KPTextBox
    Friend WithEvents txtSecondCopy As CybeVia.KPTextBox
    Friend WithEvents txtThirdCopy As CybeVia.KPTextBox
    Friend WithEvents txtFourthCopy As CybeVia.KPTextBox
    Friend WithEvents txtFifthCopy As CybeVia.KPTextBox
End Class
