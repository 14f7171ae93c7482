<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmVchPrint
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmVchPrint))
        Me.txtPageCoding = New System.Windows.Forms.TextBox()
        Me.ListBox2 = New System.Windows.Forms.ListBox()
        Me.ListBox1 = New System.Windows.Forms.ListBox()
        Me.CmdPrint = New System.Windows.Forms.Button()
        Me.lblInvAcc = New System.Windows.Forms.Label()
        Me.lblTitle = New System.Windows.Forms.Label()
        Me.lblType = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.lblSGSTPer = New System.Windows.Forms.Label()
        Me.lblCGSTPer = New System.Windows.Forms.Label()
        Me.lblClose = New System.Windows.Forms.Label()
        Me.lblp = New System.Windows.Forms.PictureBox()
        Me.cmdPreview = New System.Windows.Forms.Button()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.txtChecking = New System.Windows.Forms.TextBox()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.CmdPreviewDotNet = New System.Windows.Forms.Button()
        Me.PrintDocument1 = New System.Drawing.Printing.PrintDocument()
        Me.PrintPreviewDialog1 = New System.Windows.Forms.PrintPreviewDialog()
        Me.Button4 = New System.Windows.Forms.Button()
        Me.Button5 = New System.Windows.Forms.Button()
        Me.Button6 = New System.Windows.Forms.Button()
        Me.Button7 = New System.Windows.Forms.Button()
        Me.Button8 = New System.Windows.Forms.Button()
        Me.BtnEmail = New System.Windows.Forms.Button()
        Me.txtInvAcc = New CybeVia.KPListDefault()
        Me.txtFormat = New CybeVia.KPListDefault()
        Me.txtPrinterDriver = New CybeVia.KPListDefault()
        Me.txtNoOfCopies = New CybeVia.KPTextBox()
        Me.txtPrintTitleNo = New CybeVia.KPTextBox()
        Me.BtnRALBETO = New System.Windows.Forms.Button()
        CType(Me.lblp, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'txtPageCoding
        '
        Me.txtPageCoding.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPageCoding.Location = New System.Drawing.Point(268, 185)
        Me.txtPageCoding.Multiline = True
        Me.txtPageCoding.Name = "txtPageCoding"
        Me.txtPageCoding.Size = New System.Drawing.Size(210, 48)
        Me.txtPageCoding.TabIndex = 15224
        Me.txtPageCoding.Text = "{HORIZ_LINE_FULL}" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "{TEXT,JOHN PAUL SMITH,20,L}{VLINE}{AMOUNT,520,5,R}{VLINE}" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "{TEXT,MARK ALAN JONES,20,R}{VLINE}{AMOUNT,200,5,L}{VLINE}" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "{HORIZ_LINE_FULL}"
        Me.txtPageCoding.Visible = False
        Me.txtPageCoding.WordWrap = False
        '
        'ListBox2
        '
        Me.ListBox2.FormattingEnabled = True
        Me.ListBox2.Location = New System.Drawing.Point(371, 142)
        Me.ListBox2.Name = "ListBox2"
        Me.ListBox2.Size = New System.Drawing.Size(91, 108)
        Me.ListBox2.TabIndex = 15223
        Me.ListBox2.Visible = False
        '
        'ListBox1
        '
        Me.ListBox1.FormattingEnabled = True
        Me.ListBox1.Location = New System.Drawing.Point(274, 141)
        Me.ListBox1.Name = "ListBox1"
        Me.ListBox1.Size = New System.Drawing.Size(80, 121)
        Me.ListBox1.TabIndex = 15222
        Me.ListBox1.Visible = False
        '
        'CmdPrint
        '
        Me.CmdPrint.Location = New System.Drawing.Point(15, 242)
        Me.CmdPrint.Name = "CmdPrint"
        Me.CmdPrint.Size = New System.Drawing.Size(78, 23)
        Me.CmdPrint.TabIndex = 15211
        Me.CmdPrint.Text = "Print"
        Me.CmdPrint.UseVisualStyleBackColor = True
        '
        'lblInvAcc
        '
        Me.lblInvAcc.AutoSize = True
        Me.lblInvAcc.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblInvAcc.Location = New System.Drawing.Point(10, 30)
        Me.lblInvAcc.Name = "lblInvAcc"
        Me.lblInvAcc.Size = New System.Drawing.Size(197, 16)
        Me.lblInvAcc.TabIndex = 15221
        Me.lblInvAcc.Text = "Select Invoice / Accounting Vch."
        Me.lblInvAcc.Visible = False
        '
        'lblTitle
        '
        Me.lblTitle.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.lblTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitle.ForeColor = System.Drawing.Color.White
        Me.lblTitle.Location = New System.Drawing.Point(12, 0)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(466, 18)
        Me.lblTitle.TabIndex = 15220
        Me.lblTitle.Text = "Select Invoice Voucher to Print"
        Me.lblTitle.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblType
        '
        Me.lblType.AutoSize = True
        Me.lblType.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblType.Location = New System.Drawing.Point(10, 139)
        Me.lblType.Name = "lblType"
        Me.lblType.Size = New System.Drawing.Size(145, 16)
        Me.lblType.TabIndex = 15218
        Me.lblType.Text = "Print Title For Copy No."
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(10, 85)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(85, 16)
        Me.Label2.TabIndex = 15217
        Me.Label2.Text = "Printer Driver"
        '
        'lblSGSTPer
        '
        Me.lblSGSTPer.AutoSize = True
        Me.lblSGSTPer.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSGSTPer.Location = New System.Drawing.Point(10, 112)
        Me.lblSGSTPer.Name = "lblSGSTPer"
        Me.lblSGSTPer.Size = New System.Drawing.Size(89, 16)
        Me.lblSGSTPer.TabIndex = 15216
        Me.lblSGSTPer.Text = "No. of Copies"
        '
        'lblCGSTPer
        '
        Me.lblCGSTPer.AutoSize = True
        Me.lblCGSTPer.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCGSTPer.Location = New System.Drawing.Point(10, 58)
        Me.lblCGSTPer.Name = "lblCGSTPer"
        Me.lblCGSTPer.Size = New System.Drawing.Size(161, 16)
        Me.lblCGSTPer.TabIndex = 15215
        Me.lblCGSTPer.Text = "Format for Invoice Printing"
        '
        'lblClose
        '
        Me.lblClose.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblClose.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblClose.Location = New System.Drawing.Point(484, 2)
        Me.lblClose.Name = "lblClose"
        Me.lblClose.Size = New System.Drawing.Size(18, 18)
        Me.lblClose.TabIndex = 15214
        Me.lblClose.Text = "X"
        Me.lblClose.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblp
        '
        Me.lblp.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.lblp.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblp.Location = New System.Drawing.Point(0, -1)
        Me.lblp.Name = "lblp"
        Me.lblp.Size = New System.Drawing.Size(502, 21)
        Me.lblp.TabIndex = 15213
        Me.lblp.TabStop = False
        '
        'cmdPreview
        '
        Me.cmdPreview.Location = New System.Drawing.Point(15, 210)
        Me.cmdPreview.Name = "cmdPreview"
        Me.cmdPreview.Size = New System.Drawing.Size(158, 23)
        Me.cmdPreview.TabIndex = 15212
        Me.cmdPreview.Text = "Preview Old PDF"
        Me.cmdPreview.UseVisualStyleBackColor = True
        Me.cmdPreview.Visible = False
        '
        'PictureBox1
        '
        Me.PictureBox1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox1.Location = New System.Drawing.Point(0, -1)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(502, 284)
        Me.PictureBox1.TabIndex = 15219
        Me.PictureBox1.TabStop = False
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(417, 185)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(75, 23)
        Me.Button1.TabIndex = 15225
        Me.Button1.Text = "Check"
        Me.Button1.UseVisualStyleBackColor = True
        Me.Button1.Visible = False
        '
        'txtChecking
        '
        Me.txtChecking.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtChecking.Location = New System.Drawing.Point(280, 106)
        Me.txtChecking.Multiline = True
        Me.txtChecking.Name = "txtChecking"
        Me.txtChecking.Size = New System.Drawing.Size(222, 50)
        Me.txtChecking.TabIndex = 15226
        Me.txtChecking.Text = resources.GetString("txtChecking.Text")
        Me.txtChecking.Visible = False
        Me.txtChecking.WordWrap = False
        '
        'Button3
        '
        Me.Button3.Location = New System.Drawing.Point(418, 210)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(75, 23)
        Me.Button3.TabIndex = 15227
        Me.Button3.Text = "Multi"
        Me.Button3.UseVisualStyleBackColor = True
        Me.Button3.Visible = False
        '
        'CmdPreviewDotNet
        '
        Me.CmdPreviewDotNet.Location = New System.Drawing.Point(99, 242)
        Me.CmdPreviewDotNet.Name = "CmdPreviewDotNet"
        Me.CmdPreviewDotNet.Size = New System.Drawing.Size(74, 23)
        Me.CmdPreviewDotNet.TabIndex = 15212
        Me.CmdPreviewDotNet.Text = "Preview"
        Me.CmdPreviewDotNet.UseVisualStyleBackColor = True
        '
        'PrintPreviewDialog1
        '
        Me.PrintPreviewDialog1.AutoScrollMargin = New System.Drawing.Size(0, 0)
        Me.PrintPreviewDialog1.AutoScrollMinSize = New System.Drawing.Size(0, 0)
        Me.PrintPreviewDialog1.ClientSize = New System.Drawing.Size(400, 300)
        Me.PrintPreviewDialog1.Enabled = True
        Me.PrintPreviewDialog1.Icon = CType(resources.GetObject("PrintPreviewDialog1.Icon"), System.Drawing.Icon)
        Me.PrintPreviewDialog1.Name = "PrintPreviewDialog1"
        Me.PrintPreviewDialog1.Visible = False
        '
        'Button4
        '
        Me.Button4.Location = New System.Drawing.Point(475, 147)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(17, 20)
        Me.Button4.TabIndex = 15229
        Me.Button4.Text = "Button4"
        Me.Button4.UseVisualStyleBackColor = True
        Me.Button4.Visible = False
        '
        'Button5
        '
        Me.Button5.Location = New System.Drawing.Point(179, 242)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(74, 23)
        Me.Button5.TabIndex = 15213
        Me.Button5.Text = "Export"
        Me.Button5.UseVisualStyleBackColor = True
        '
        'Button6
        '
        Me.Button6.Location = New System.Drawing.Point(83, 188)
        Me.Button6.Name = "Button6"
        Me.Button6.Size = New System.Drawing.Size(74, 23)
        Me.Button6.TabIndex = 15231
        Me.Button6.Text = "E-Mail"
        Me.Button6.UseVisualStyleBackColor = True
        Me.Button6.Visible = False
        '
        'Button7
        '
        Me.Button7.Location = New System.Drawing.Point(163, 188)
        Me.Button7.Name = "Button7"
        Me.Button7.Size = New System.Drawing.Size(74, 23)
        Me.Button7.TabIndex = 15232
        Me.Button7.Text = "Whatsapp"
        Me.Button7.UseVisualStyleBackColor = True
        Me.Button7.Visible = False
        '
        'Button8
        '
        Me.Button8.Location = New System.Drawing.Point(419, 242)
        Me.Button8.Name = "Button8"
        Me.Button8.Size = New System.Drawing.Size(74, 23)
        Me.Button8.TabIndex = 15216
        Me.Button8.Text = "Cancel"
        Me.Button8.UseVisualStyleBackColor = True
        '
        'BtnEmail
        '
        Me.BtnEmail.Location = New System.Drawing.Point(259, 242)
        Me.BtnEmail.Name = "BtnEmail"
        Me.BtnEmail.Size = New System.Drawing.Size(74, 23)
        Me.BtnEmail.TabIndex = 15214
        Me.BtnEmail.Text = "E-Mail"
        Me.BtnEmail.UseVisualStyleBackColor = True
        '
        'txtInvAcc
        '
        Me.txtInvAcc.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtInvAcc.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.txtInvAcc.Location = New System.Drawing.Point(210, 27)
        Me.txtInvAcc.Name = "txtInvAcc"
        Me.txtInvAcc.Size = New System.Drawing.Size(283, 26)
        Me.txtInvAcc.TabIndex = 15206
        Me.txtInvAcc.TextControl = ""
        Me.txtInvAcc.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.txtInvAcc.TextListHeight = 114
        Me.txtInvAcc.Visible = True
        '
        'txtFormat
        '
        Me.txtFormat.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFormat.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.txtFormat.Location = New System.Drawing.Point(210, 55)
        Me.txtFormat.Name = "txtFormat"
        Me.txtFormat.Size = New System.Drawing.Size(283, 26)
        Me.txtFormat.TabIndex = 15207
        Me.txtFormat.TextControl = ""
        Me.txtFormat.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.txtFormat.TextListHeight = 114
        '
        'txtPrinterDriver
        '
        Me.txtPrinterDriver.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPrinterDriver.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.txtPrinterDriver.Location = New System.Drawing.Point(210, 82)
        Me.txtPrinterDriver.Name = "txtPrinterDriver"
        Me.txtPrinterDriver.Size = New System.Drawing.Size(283, 26)
        Me.txtPrinterDriver.TabIndex = 15208
        Me.txtPrinterDriver.TextControl = ""
        Me.txtPrinterDriver.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.txtPrinterDriver.TextListHeight = 114
        '
        'txtNoOfCopies
        '
        Me.txtNoOfCopies.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtNoOfCopies.Location = New System.Drawing.Point(210, 109)
        Me.txtNoOfCopies.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.txtNoOfCopies.Name = "txtNoOfCopies"
        Me.txtNoOfCopies.Size = New System.Drawing.Size(37, 23)
        Me.txtNoOfCopies.TabIndex = 15209
        Me.txtNoOfCopies.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtNoOfCopies.TextControl = "1"
        Me.txtNoOfCopies.TextDecimalLen = 2
        Me.txtNoOfCopies.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtNoOfCopies.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtNoOfCopies.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtNoOfCopies.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtNoOfCopies.TextLoadType = CybeVia.TextLoadType.NumbericOnly
        Me.txtNoOfCopies.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtNoOfCopies.TextMaxLength = 0
        Me.txtNoOfCopies.TextPasswordChar = Nothing
        '
        'txtPrintTitleNo
        '
        Me.txtPrintTitleNo.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtPrintTitleNo.Location = New System.Drawing.Point(210, 136)
        Me.txtPrintTitleNo.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.txtPrintTitleNo.Name = "txtPrintTitleNo"
        Me.txtPrintTitleNo.Size = New System.Drawing.Size(37, 28)
        Me.txtPrintTitleNo.TabIndex = 15210
        Me.txtPrintTitleNo.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtPrintTitleNo.TextControl = "0"
        Me.txtPrintTitleNo.TextDecimalLen = 2
        Me.txtPrintTitleNo.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtPrintTitleNo.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtPrintTitleNo.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtPrintTitleNo.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtPrintTitleNo.TextLoadType = CybeVia.TextLoadType.NumbericOnly
        Me.txtPrintTitleNo.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtPrintTitleNo.TextMaxLength = 0
        Me.txtPrintTitleNo.TextPasswordChar = Nothing
        '
        'BtnRALBETO
        '
        Me.BtnRALBETO.Location = New System.Drawing.Point(339, 242)
        Me.BtnRALBETO.Name = "BtnRALBETO"
        Me.BtnRALBETO.Size = New System.Drawing.Size(74, 23)
        Me.BtnRALBETO.TabIndex = 15215
        Me.BtnRALBETO.Text = "RALBETO"
        Me.BtnRALBETO.UseVisualStyleBackColor = True
        '
        'frmVchPrint
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(504, 285)
        Me.Controls.Add(Me.BtnRALBETO)
        Me.Controls.Add(Me.BtnEmail)
        Me.Controls.Add(Me.Button8)
        Me.Controls.Add(Me.Button7)
        Me.Controls.Add(Me.Button6)
        Me.Controls.Add(Me.Button5)
        Me.Controls.Add(Me.Button4)
        Me.Controls.Add(Me.CmdPreviewDotNet)
        Me.Controls.Add(Me.Button3)
        Me.Controls.Add(Me.txtChecking)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.txtInvAcc)
        Me.Controls.Add(Me.txtFormat)
        Me.Controls.Add(Me.txtPrinterDriver)
        Me.Controls.Add(Me.txtPageCoding)
        Me.Controls.Add(Me.ListBox2)
        Me.Controls.Add(Me.ListBox1)
        Me.Controls.Add(Me.txtNoOfCopies)
        Me.Controls.Add(Me.txtPrintTitleNo)
        Me.Controls.Add(Me.CmdPrint)
        Me.Controls.Add(Me.lblInvAcc)
        Me.Controls.Add(Me.lblTitle)
        Me.Controls.Add(Me.lblType)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.lblSGSTPer)
        Me.Controls.Add(Me.lblCGSTPer)
        Me.Controls.Add(Me.lblClose)
        Me.Controls.Add(Me.lblp)
        Me.Controls.Add(Me.cmdPreview)
        Me.Controls.Add(Me.PictureBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.KeyPreview = True
        Me.Name = "frmVchPrint"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "frmVchPrint"
        CType(Me.lblp, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents txtInvAcc As KPListDefault
    Friend WithEvents txtFormat As KPListDefault
    Friend WithEvents txtPrinterDriver As KPListDefault
    Friend WithEvents txtPageCoding As System.Windows.Forms.TextBox
    Friend WithEvents ListBox2 As System.Windows.Forms.ListBox
    Friend WithEvents ListBox1 As System.Windows.Forms.ListBox
    Friend WithEvents txtNoOfCopies As KPTextBox
    Friend WithEvents txtPrintTitleNo As KPTextBox
    Friend WithEvents CmdPrint As System.Windows.Forms.Button
    Friend WithEvents lblInvAcc As System.Windows.Forms.Label
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents lblType As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents lblSGSTPer As System.Windows.Forms.Label
    Friend WithEvents lblCGSTPer As System.Windows.Forms.Label
    Friend WithEvents lblClose As System.Windows.Forms.Label
    Friend WithEvents lblp As System.Windows.Forms.PictureBox
    Friend WithEvents cmdPreview As System.Windows.Forms.Button
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents txtChecking As System.Windows.Forms.TextBox
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents CmdPreviewDotNet As System.Windows.Forms.Button
    Friend WithEvents PrintDocument1 As System.Drawing.Printing.PrintDocument
    Friend WithEvents PrintPreviewDialog1 As System.Windows.Forms.PrintPreviewDialog
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents Button5 As System.Windows.Forms.Button
    Friend WithEvents Button6 As System.Windows.Forms.Button
    Friend WithEvents Button7 As System.Windows.Forms.Button
    Friend WithEvents Button8 As System.Windows.Forms.Button
    Friend WithEvents BtnEmail As System.Windows.Forms.Button
    Friend WithEvents BtnRALBETO As System.Windows.Forms.Button
End Class
