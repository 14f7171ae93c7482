<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmVchBSAccounts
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
        Me.lblTitle = New System.Windows.Forms.Label()
        Me.lblClose = New System.Windows.Forms.Label()
        Me.lblp = New System.Windows.Forms.PictureBox()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.lblSalesAcc = New System.Windows.Forms.Label()
        Me.lblPartyAcc = New System.Windows.Forms.Label()
        Me.cmdQuit = New System.Windows.Forms.Button()
        Me.cmdSave = New System.Windows.Forms.Button()
        Me.txtSalesAccount = New CybeVia.KPListBox()
        Me.txtPartyAccount = New CybeVia.KPListBox()
        CType(Me.lblp, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblTitle
        '
        Me.lblTitle.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.lblTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitle.ForeColor = System.Drawing.Color.White
        Me.lblTitle.Location = New System.Drawing.Point(12, 2)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(486, 17)
        Me.lblTitle.TabIndex = 15242
        Me.lblTitle.Text = "Bill Sundry : Discount ; Srno : 1"
        Me.lblTitle.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblClose
        '
        Me.lblClose.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblClose.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblClose.Location = New System.Drawing.Point(511, 2)
        Me.lblClose.Name = "lblClose"
        Me.lblClose.Size = New System.Drawing.Size(18, 18)
        Me.lblClose.TabIndex = 15241
        Me.lblClose.Text = "X"
        Me.lblClose.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblp
        '
        Me.lblp.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.lblp.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblp.Location = New System.Drawing.Point(0, 0)
        Me.lblp.Name = "lblp"
        Me.lblp.Size = New System.Drawing.Size(529, 21)
        Me.lblp.TabIndex = 15240
        Me.lblp.TabStop = False
        '
        'PictureBox1
        '
        Me.PictureBox1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox1.Location = New System.Drawing.Point(1, 23)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(528, 210)
        Me.PictureBox1.TabIndex = 15246
        Me.PictureBox1.TabStop = False
        '
        'lblSalesAcc
        '
        Me.lblSalesAcc.AutoSize = True
        Me.lblSalesAcc.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSalesAcc.Location = New System.Drawing.Point(12, 47)
        Me.lblSalesAcc.Name = "lblSalesAcc"
        Me.lblSalesAcc.Size = New System.Drawing.Size(141, 16)
        Me.lblSalesAcc.TabIndex = 15350
        Me.lblSalesAcc.Text = "Select Account to Post"
        '
        'lblPartyAcc
        '
        Me.lblPartyAcc.AutoSize = True
        Me.lblPartyAcc.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPartyAcc.Location = New System.Drawing.Point(12, 76)
        Me.lblPartyAcc.Name = "lblPartyAcc"
        Me.lblPartyAcc.Size = New System.Drawing.Size(137, 16)
        Me.lblPartyAcc.TabIndex = 15352
        Me.lblPartyAcc.Text = "Party Acc to Post (Dr.)"
        '
        'cmdQuit
        '
        Me.cmdQuit.Location = New System.Drawing.Point(319, 184)
        Me.cmdQuit.Name = "cmdQuit"
        Me.cmdQuit.Size = New System.Drawing.Size(94, 25)
        Me.cmdQuit.TabIndex = 15354
        Me.cmdQuit.Text = "Quit"
        Me.cmdQuit.UseVisualStyleBackColor = True
        '
        'cmdSave
        '
        Me.cmdSave.Location = New System.Drawing.Point(220, 185)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(93, 23)
        Me.cmdSave.TabIndex = 15353
        Me.cmdSave.Text = "Save"
        Me.cmdSave.UseVisualStyleBackColor = True
        '
        'txtSalesAccount
        '
        Me.txtSalesAccount.ListLoadType = CybeVia.ListLoadType.Account
        Me.txtSalesAccount.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.txtSalesAccount.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.txtSalesAccount.Location = New System.Drawing.Point(159, 47)
        Me.txtSalesAccount.Name = "txtSalesAccount"
        Me.txtSalesAccount.Size = New System.Drawing.Size(347, 23)
        Me.txtSalesAccount.TabIndex = 15349
        Me.txtSalesAccount.TextControl = ""
        Me.txtSalesAccount.TextListHeight = 114
        Me.txtSalesAccount.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtSalesAccount.TextListValid = CybeVia.TextListValid.ValidTrue
        '
        'txtPartyAccount
        '
        Me.txtPartyAccount.ListLoadType = CybeVia.ListLoadType.Account
        Me.txtPartyAccount.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.txtPartyAccount.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.txtPartyAccount.Location = New System.Drawing.Point(159, 76)
        Me.txtPartyAccount.Name = "txtPartyAccount"
        Me.txtPartyAccount.Size = New System.Drawing.Size(347, 23)
        Me.txtPartyAccount.TabIndex = 15351
        Me.txtPartyAccount.TextControl = ""
        Me.txtPartyAccount.TextListHeight = 114
        Me.txtPartyAccount.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtPartyAccount.TextListValid = CybeVia.TextListValid.ValidTrue
        '
        'frmVchBSAccounts
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(529, 233)
        Me.Controls.Add(Me.txtSalesAccount)
        Me.Controls.Add(Me.txtPartyAccount)
        Me.Controls.Add(Me.cmdQuit)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.lblPartyAcc)
        Me.Controls.Add(Me.lblSalesAcc)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.lblTitle)
        Me.Controls.Add(Me.lblClose)
        Me.Controls.Add(Me.lblp)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(1, 10)
        Me.Name = "frmVchBSAccounts"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "frmVchBSAccounts"
        CType(Me.lblp, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents lblClose As System.Windows.Forms.Label
    Friend WithEvents lblp As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents txtSalesAccount As CybeVia.KPListBox
    Friend WithEvents lblSalesAcc As System.Windows.Forms.Label
    Friend WithEvents txtPartyAccount As CybeVia.KPListBox
    Friend WithEvents lblPartyAcc As System.Windows.Forms.Label
    Friend WithEvents cmdQuit As System.Windows.Forms.Button
    Friend WithEvents cmdSave As System.Windows.Forms.Button
End Class
