<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmCancelEInvoice
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents PrintDocument1 As System.Drawing.Printing.PrintDocument
    Friend WithEvents PrintPreviewDialog1 As PrintPreviewDialog
    Friend WithEvents lblnorecord As Label
    Friend WithEvents lblAckDate As Label
    Friend WithEvents lblAck As Label
    Friend WithEvents BtnQuit As Button
    Friend WithEvents BtnCancel As Button
    Friend WithEvents lblInvAcc As Label
    Friend WithEvents lblTitle As Label
    Friend WithEvents lblCGSTPer As Label
    Friend WithEvents lblClose As Label
    Friend WithEvents lblp As PictureBox
    Friend WithEvents PictureBox1 As PictureBox
    Friend WithEvents lblIRN As Label
    Friend WithEvents Label2 As Label
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmCancelEInvoice))
        Me.PrintDocument1 = New System.Drawing.Printing.PrintDocument()
        Me.PrintPreviewDialog1 = New System.Windows.Forms.PrintPreviewDialog()
        Me.lblnorecord = New System.Windows.Forms.Label()
        Me.lblAckDate = New System.Windows.Forms.Label()
        Me.lblAck = New System.Windows.Forms.Label()
        Me.BtnQuit = New System.Windows.Forms.Button()
        Me.BtnCancel = New System.Windows.Forms.Button()
        Me.lblInvAcc = New System.Windows.Forms.Label()
        Me.lblTitle = New System.Windows.Forms.Label()
        Me.lblCGSTPer = New System.Windows.Forms.Label()
        Me.lblClose = New System.Windows.Forms.Label()
        Me.lblp = New System.Windows.Forms.PictureBox()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.lblIRN = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        CType(Me.lblp, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'PrintDocument1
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
        'lblnorecord
        '
        Me.lblnorecord.AutoSize = True
        Me.lblnorecord.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblnorecord.ForeColor = System.Drawing.Color.Purple
        Me.lblnorecord.Location = New System.Drawing.Point(94, 169)
        Me.lblnorecord.Name = "lblnorecord"
        Me.lblnorecord.Size = New System.Drawing.Size(302, 16)
        Me.lblnorecord.TabIndex = 15265
        Me.lblnorecord.Text = "(  No E Invoice Details Founds For This Voucher  )"
        Me.lblnorecord.Visible = False
        '
        'lblAckDate
        '
        Me.lblAckDate.AutoSize = True
        Me.lblAckDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAckDate.Location = New System.Drawing.Point(164, 93)
        Me.lblAckDate.Name = "lblAckDate"
        Me.lblAckDate.Size = New System.Drawing.Size(60, 16)
        Me.lblAckDate.TabIndex = 15264
        Me.lblAckDate.Text = "AckDate"
        '
        'lblAck
        '
        Me.lblAck.AutoSize = True
        Me.lblAck.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAck.Location = New System.Drawing.Point(164, 65)
        Me.lblAck.Name = "lblAck"
        Me.lblAck.Size = New System.Drawing.Size(55, 16)
        Me.lblAck.TabIndex = 15263
        Me.lblAck.Text = "Ack No."
        '
        'BtnQuit
        '
        Me.BtnQuit.Location = New System.Drawing.Point(245, 120)
        Me.BtnQuit.Name = "BtnQuit"
        Me.BtnQuit.Size = New System.Drawing.Size(74, 23)
        Me.BtnQuit.TabIndex = 15258
        Me.BtnQuit.Text = "Quit"
        Me.BtnQuit.UseVisualStyleBackColor = True
        '
        'BtnCancel
        '
        Me.BtnCancel.Location = New System.Drawing.Point(165, 120)
        Me.BtnCancel.Name = "BtnCancel"
        Me.BtnCancel.Size = New System.Drawing.Size(74, 23)
        Me.BtnCancel.TabIndex = 15256
        Me.BtnCancel.Text = "Cancel"
        Me.BtnCancel.UseVisualStyleBackColor = True
        '
        'lblInvAcc
        '
        Me.lblInvAcc.AutoSize = True
        Me.lblInvAcc.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblInvAcc.Location = New System.Drawing.Point(12, 65)
        Me.lblInvAcc.Name = "lblInvAcc"
        Me.lblInvAcc.Size = New System.Drawing.Size(58, 16)
        Me.lblInvAcc.TabIndex = 15262
        Me.lblInvAcc.Text = "Ack. No."
        '
        'lblTitle
        '
        Me.lblTitle.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.lblTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitle.ForeColor = System.Drawing.Color.White
        Me.lblTitle.Location = New System.Drawing.Point(12, 0)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(466, 18)
        Me.lblTitle.TabIndex = 15261
        Me.lblTitle.Text = "Cancel E Invoice"
        Me.lblTitle.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblCGSTPer
        '
        Me.lblCGSTPer.AutoSize = True
        Me.lblCGSTPer.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCGSTPer.Location = New System.Drawing.Point(12, 93)
        Me.lblCGSTPer.Name = "lblCGSTPer"
        Me.lblCGSTPer.Size = New System.Drawing.Size(66, 16)
        Me.lblCGSTPer.TabIndex = 15259
        Me.lblCGSTPer.Text = "Ack. Date"
        '
        'lblClose
        '
        Me.lblClose.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblClose.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblClose.Location = New System.Drawing.Point(480, 0)
        Me.lblClose.Name = "lblClose"
        Me.lblClose.Size = New System.Drawing.Size(18, 18)
        Me.lblClose.TabIndex = 15257
        Me.lblClose.Text = "X"
        Me.lblClose.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblp
        '
        Me.lblp.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.lblp.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblp.Location = New System.Drawing.Point(0, -2)
        Me.lblp.Name = "lblp"
        Me.lblp.Size = New System.Drawing.Size(502, 21)
        Me.lblp.TabIndex = 15255
        Me.lblp.TabStop = False
        '
        'PictureBox1
        '
        Me.PictureBox1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox1.Location = New System.Drawing.Point(0, -2)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(498, 207)
        Me.PictureBox1.TabIndex = 15260
        Me.PictureBox1.TabStop = False
        '
        'lblIRN
        '
        Me.lblIRN.AutoSize = True
        Me.lblIRN.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblIRN.Location = New System.Drawing.Point(164, 38)
        Me.lblIRN.Name = "lblIRN"
        Me.lblIRN.Size = New System.Drawing.Size(31, 16)
        Me.lblIRN.TabIndex = 15267
        Me.lblIRN.Text = "IRN"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(12, 38)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(55, 16)
        Me.Label2.TabIndex = 15266
        Me.Label2.Text = "IRN No."
        '
        'FrmCancelEInvoice
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(498, 207)
        Me.Controls.Add(Me.lblIRN)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.lblnorecord)
        Me.Controls.Add(Me.lblAckDate)
        Me.Controls.Add(Me.lblAck)
        Me.Controls.Add(Me.BtnQuit)
        Me.Controls.Add(Me.BtnCancel)
        Me.Controls.Add(Me.lblInvAcc)
        Me.Controls.Add(Me.lblTitle)
        Me.Controls.Add(Me.lblCGSTPer)
        Me.Controls.Add(Me.lblClose)
        Me.Controls.Add(Me.lblp)
        Me.Controls.Add(Me.PictureBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "FrmCancelEInvoice"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "FrmCancelEInvoice"
        CType(Me.lblp, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
