<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmConfigEInvoice
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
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
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.lblp = New System.Windows.Forms.PictureBox()
        Me.PictureBottom = New System.Windows.Forms.PictureBox()
        Me.lblBottom = New System.Windows.Forms.Label()
        Me.lblTitle = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtCompDelPlace = New CybeVia.KPTextBox()
        Me.cmdSave = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtPinCode = New CybeVia.KPTextBox()
        Me.txtGSPUserID = New CybeVia.KPTextBox()
        Me.txtGSPPassword = New CybeVia.KPTextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txtRistrictSubUser = New CybeVia.KPTextBox()
        Me.Label7 = New System.Windows.Forms.Label()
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
        Me.PictureBox1.Size = New System.Drawing.Size(744, 302)
        Me.PictureBox1.TabIndex = 15385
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
        Me.lblp.Size = New System.Drawing.Size(744, 25)
        Me.lblp.TabIndex = 15391
        Me.lblp.TabStop = False
        '
        'PictureBottom
        '
        Me.PictureBottom.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.PictureBottom.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.PictureBottom.Location = New System.Drawing.Point(0, 277)
        Me.PictureBottom.Margin = New System.Windows.Forms.Padding(4)
        Me.PictureBottom.Name = "PictureBottom"
        Me.PictureBottom.Size = New System.Drawing.Size(744, 25)
        Me.PictureBottom.TabIndex = 15393
        Me.PictureBottom.TabStop = False
        '
        'lblBottom
        '
        Me.lblBottom.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.lblBottom.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBottom.ForeColor = System.Drawing.Color.White
        Me.lblBottom.Location = New System.Drawing.Point(31, 279)
        Me.lblBottom.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblBottom.Name = "lblBottom"
        Me.lblBottom.Size = New System.Drawing.Size(660, 23)
        Me.lblBottom.TabIndex = 15394
        Me.lblBottom.Text = "Esc==> Quit     F2==> Save"
        Me.lblBottom.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblTitle
        '
        Me.lblTitle.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.lblTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitle.ForeColor = System.Drawing.Color.White
        Me.lblTitle.Location = New System.Drawing.Point(3, 1)
        Me.lblTitle.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(676, 22)
        Me.lblTitle.TabIndex = 15395
        Me.lblTitle.Text = "E-Invoice Configuration"
        Me.lblTitle.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label4
        '
        Me.Label4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(711, 1)
        Me.Label4.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(23, 22)
        Me.Label4.TabIndex = 15397
        Me.Label4.Text = "X"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(13, 37)
        Me.Label2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(249, 20)
        Me.Label2.TabIndex = 15398
        Me.Label2.Text = "Company's Delivery From Place"
        '
        'txtCompDelPlace
        '
        Me.txtCompDelPlace.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtCompDelPlace.Location = New System.Drawing.Point(380, 33)
        Me.txtCompDelPlace.Margin = New System.Windows.Forms.Padding(5)
        Me.txtCompDelPlace.Name = "txtCompDelPlace"
        Me.txtCompDelPlace.Size = New System.Drawing.Size(352, 27)
        Me.txtCompDelPlace.TabIndex = 0
        Me.txtCompDelPlace.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtCompDelPlace.TextControl = " "
        Me.txtCompDelPlace.TextDecimalLen = 2
        Me.txtCompDelPlace.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtCompDelPlace.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtCompDelPlace.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtCompDelPlace.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtCompDelPlace.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtCompDelPlace.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtCompDelPlace.TextMaxLength = 0
        Me.txtCompDelPlace.TextPasswordChar = Nothing
        '
        'cmdSave
        '
        Me.cmdSave.Location = New System.Drawing.Point(319, 247)
        Me.cmdSave.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(124, 28)
        Me.cmdSave.TabIndex = 5
        Me.cmdSave.Text = "OK"
        Me.cmdSave.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(13, 70)
        Me.Label1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(80, 20)
        Me.Label1.TabIndex = 15403
        Me.Label1.Text = "PIN Code"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(13, 105)
        Me.Label3.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(107, 20)
        Me.Label3.TabIndex = 15404
        Me.Label3.Text = "GSP User ID"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(13, 140)
        Me.Label5.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(123, 20)
        Me.Label5.TabIndex = 15405
        Me.Label5.Text = "GSP Password"
        '
        'txtPinCode
        '
        Me.txtPinCode.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtPinCode.Location = New System.Drawing.Point(380, 66)
        Me.txtPinCode.Margin = New System.Windows.Forms.Padding(5)
        Me.txtPinCode.Name = "txtPinCode"
        Me.txtPinCode.Size = New System.Drawing.Size(352, 27)
        Me.txtPinCode.TabIndex = 1
        Me.txtPinCode.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtPinCode.TextControl = " "
        Me.txtPinCode.TextDecimalLen = 2
        Me.txtPinCode.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtPinCode.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtPinCode.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtPinCode.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtPinCode.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtPinCode.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtPinCode.TextMaxLength = 0
        Me.txtPinCode.TextPasswordChar = Nothing
        '
        'txtGSPUserID
        '
        Me.txtGSPUserID.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtGSPUserID.Location = New System.Drawing.Point(380, 101)
        Me.txtGSPUserID.Margin = New System.Windows.Forms.Padding(5)
        Me.txtGSPUserID.Name = "txtGSPUserID"
        Me.txtGSPUserID.Size = New System.Drawing.Size(352, 27)
        Me.txtGSPUserID.TabIndex = 2
        Me.txtGSPUserID.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtGSPUserID.TextControl = " "
        Me.txtGSPUserID.TextDecimalLen = 2
        Me.txtGSPUserID.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtGSPUserID.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtGSPUserID.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtGSPUserID.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtGSPUserID.TextLoadType = CybeVia.TextLoadType.NormalCase
        Me.txtGSPUserID.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtGSPUserID.TextMaxLength = 0
        Me.txtGSPUserID.TextPasswordChar = Nothing
        '
        'txtGSPPassword
        '
        Me.txtGSPPassword.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtGSPPassword.Location = New System.Drawing.Point(380, 137)
        Me.txtGSPPassword.Margin = New System.Windows.Forms.Padding(5)
        Me.txtGSPPassword.Name = "txtGSPPassword"
        Me.txtGSPPassword.Size = New System.Drawing.Size(352, 27)
        Me.txtGSPPassword.TabIndex = 3
        Me.txtGSPPassword.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtGSPPassword.TextControl = " "
        Me.txtGSPPassword.TextDecimalLen = 2
        Me.txtGSPPassword.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtGSPPassword.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtGSPPassword.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtGSPPassword.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtGSPPassword.TextLoadType = CybeVia.TextLoadType.NormalCase
        Me.txtGSPPassword.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtGSPPassword.TextMaxLength = 0
        Me.txtGSPPassword.TextPasswordChar = Nothing
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.Color.Red
        Me.Label6.Location = New System.Drawing.Point(13, 203)
        Me.Label6.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(520, 20)
        Me.Label6.TabIndex = 15419
        Me.Label6.Text = "( This service is not available with Expired Annual Renewal Service )"
        '
        'txtRistrictSubUser
        '
        Me.txtRistrictSubUser.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtRistrictSubUser.Location = New System.Drawing.Point(703, 169)
        Me.txtRistrictSubUser.Margin = New System.Windows.Forms.Padding(5)
        Me.txtRistrictSubUser.Name = "txtRistrictSubUser"
        Me.txtRistrictSubUser.Size = New System.Drawing.Size(29, 27)
        Me.txtRistrictSubUser.TabIndex = 4
        Me.txtRistrictSubUser.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtRistrictSubUser.TextControl = "N"
        Me.txtRistrictSubUser.TextDecimalLen = 2
        Me.txtRistrictSubUser.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtRistrictSubUser.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtRistrictSubUser.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtRistrictSubUser.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtRistrictSubUser.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtRistrictSubUser.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtRistrictSubUser.TextMaxLength = 0
        Me.txtRistrictSubUser.TextPasswordChar = Nothing
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(13, 172)
        Me.Label7.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(637, 20)
        Me.Label7.TabIndex = 15422
        Me.Label7.Text = "Restrict Sub-Users to Modify/Delete vouchers Where E-Invoice has been Generated"
        '
        'frmConfigEInvoice
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(744, 302)
        Me.Controls.Add(Me.txtCompDelPlace)
        Me.Controls.Add(Me.txtPinCode)
        Me.Controls.Add(Me.txtGSPUserID)
        Me.Controls.Add(Me.txtGSPPassword)
        Me.Controls.Add(Me.txtRistrictSubUser)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.lblTitle)
        Me.Controls.Add(Me.lblBottom)
        Me.Controls.Add(Me.PictureBottom)
        Me.Controls.Add(Me.lblp)
        Me.Controls.Add(Me.PictureBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.KeyPreview = True
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.Name = "frmConfigEInvoice"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "frmConfigEInvoice"
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblp, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBottom, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents PictureBox1 As PictureBox
    Friend WithEvents lblp As PictureBox
    Friend WithEvents PictureBottom As PictureBox
    Friend WithEvents lblBottom As Label
    Friend WithEvents lblTitle As Label
    Friend WithEvents Label4 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents txtCompDelPlace As KPTextBox
    Friend WithEvents cmdSave As Button
    Friend WithEvents Label1 As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents Label5 As Label
    Friend WithEvents txtPinCode As KPTextBox
    Friend WithEvents txtGSPUserID As KPTextBox
    Friend WithEvents txtGSPPassword As KPTextBox
    Friend WithEvents Label6 As Label
    Friend WithEvents txtRistrictSubUser As KPTextBox
    Friend WithEvents Label7 As Label
End Class
