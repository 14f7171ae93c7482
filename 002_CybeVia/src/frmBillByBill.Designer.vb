<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmBillByBill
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
        Me.lblCrDayPur = New System.Windows.Forms.Label()
        Me.lblCrDaySale = New System.Windows.Forms.Label()
        Me.lblCrDr_Nature = New System.Windows.Forms.Label()
        Me.lblCrDr_Amt = New System.Windows.Forms.Label()
        Me.lblOnAccount = New System.Windows.Forms.Label()
        Me.lblAmount = New System.Windows.Forms.Label()
        Me.lblAccount = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.cmdSave = New System.Windows.Forms.Button()
        Me.lblTitle = New System.Windows.Forms.Label()
        Me.KpGroup1 = New KPGroup()
        Me.KpGridV1 = New KPGridV()
        Me.SuspendLayout()
        '
        'lblCrDayPur
        '
        Me.lblCrDayPur.AutoSize = True
        Me.lblCrDayPur.BackColor = System.Drawing.SystemColors.Control
        Me.lblCrDayPur.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCrDayPur.ForeColor = System.Drawing.Color.Purple
        Me.lblCrDayPur.Location = New System.Drawing.Point(18, 67)
        Me.lblCrDayPur.Name = "lblCrDayPur"
        Me.lblCrDayPur.Size = New System.Drawing.Size(128, 16)
        Me.lblCrDayPur.TabIndex = 15172
        Me.lblCrDayPur.Text = "Credit Days Pur : "
        Me.lblCrDayPur.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblCrDayPur.Visible = False
        '
        'lblCrDaySale
        '
        Me.lblCrDaySale.AutoSize = True
        Me.lblCrDaySale.BackColor = System.Drawing.SystemColors.Control
        Me.lblCrDaySale.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCrDaySale.ForeColor = System.Drawing.Color.Purple
        Me.lblCrDaySale.Location = New System.Drawing.Point(18, 45)
        Me.lblCrDaySale.Name = "lblCrDaySale"
        Me.lblCrDaySale.Size = New System.Drawing.Size(137, 16)
        Me.lblCrDaySale.TabIndex = 15171
        Me.lblCrDaySale.Text = "Credit Days Sale : "
        Me.lblCrDaySale.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblCrDaySale.Visible = False
        '
        'lblCrDr_Nature
        '
        Me.lblCrDr_Nature.AutoSize = True
        Me.lblCrDr_Nature.BackColor = System.Drawing.SystemColors.Control
        Me.lblCrDr_Nature.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCrDr_Nature.Location = New System.Drawing.Point(460, 253)
        Me.lblCrDr_Nature.Name = "lblCrDr_Nature"
        Me.lblCrDr_Nature.Size = New System.Drawing.Size(24, 16)
        Me.lblCrDr_Nature.TabIndex = 15170
        Me.lblCrDr_Nature.Text = "Dr"
        Me.lblCrDr_Nature.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblCrDr_Amt
        '
        Me.lblCrDr_Amt.BackColor = System.Drawing.SystemColors.Control
        Me.lblCrDr_Amt.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCrDr_Amt.Location = New System.Drawing.Point(385, 252)
        Me.lblCrDr_Amt.Name = "lblCrDr_Amt"
        Me.lblCrDr_Amt.Size = New System.Drawing.Size(36, 16)
        Me.lblCrDr_Amt.TabIndex = 15169
        Me.lblCrDr_Amt.Text = "0.00"
        Me.lblCrDr_Amt.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblOnAccount
        '
        Me.lblOnAccount.AutoSize = True
        Me.lblOnAccount.ForeColor = System.Drawing.Color.Purple
        Me.lblOnAccount.Location = New System.Drawing.Point(40, 255)
        Me.lblOnAccount.Name = "lblOnAccount"
        Me.lblOnAccount.Size = New System.Drawing.Size(79, 13)
        Me.lblOnAccount.TabIndex = 15168
        Me.lblOnAccount.Text = "( On Account : "
        '
        'lblAmount
        '
        Me.lblAmount.BackColor = System.Drawing.SystemColors.Control
        Me.lblAmount.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAmount.Location = New System.Drawing.Point(12, 63)
        Me.lblAmount.Name = "lblAmount"
        Me.lblAmount.Size = New System.Drawing.Size(931, 25)
        Me.lblAmount.TabIndex = 15167
        Me.lblAmount.Text = "Amount : "
        Me.lblAmount.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblAccount
        '
        Me.lblAccount.BackColor = System.Drawing.SystemColors.Control
        Me.lblAccount.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAccount.Location = New System.Drawing.Point(12, 36)
        Me.lblAccount.Name = "lblAccount"
        Me.lblAccount.Size = New System.Drawing.Size(931, 27)
        Me.lblAccount.TabIndex = 15166
        Me.lblAccount.Text = "Account : "
        Me.lblAccount.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label4
        '
        Me.Label4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(943, 2)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(18, 18)
        Me.Label4.TabIndex = 15165
        Me.Label4.Text = "X"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.SystemColors.ControlDark
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(11, 7)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(271, 16)
        Me.Label3.TabIndex = 15164
        Me.Label3.Text = "Bill By Bill Details of Opening Balance"
        '
        'cmdSave
        '
        Me.cmdSave.Location = New System.Drawing.Point(421, 284)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(93, 23)
        Me.cmdSave.TabIndex = 15161
        Me.cmdSave.Text = "Ok"
        Me.cmdSave.UseVisualStyleBackColor = True
        '
        'lblTitle
        '
        Me.lblTitle.BackColor = System.Drawing.SystemColors.ControlDark
        Me.lblTitle.Location = New System.Drawing.Point(1, 1)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(961, 22)
        Me.lblTitle.TabIndex = 15163
        '
        'KpGroup1
        '
        Me.KpGroup1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.KpGroup1.Location = New System.Drawing.Point(2, 1)
        Me.KpGroup1.Name = "KpGroup1"
        Me.KpGroup1.Size = New System.Drawing.Size(962, 352)
        Me.KpGroup1.TabIndex = 15162
        Me.KpGroup1.TextControl = ""
        '
        'KpGridV1
        '
        Me.KpGridV1.BackColor = System.Drawing.Color.Transparent
        Me.KpGridV1.Location = New System.Drawing.Point(21, 86)
        Me.KpGridV1.Name = "KpGridV1"
        Me.KpGridV1.Size = New System.Drawing.Size(910, 163)
        Me.KpGridV1.TabIndex = 15173
        '
        'frmBillByBill
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(968, 355)
        Me.Controls.Add(Me.KpGridV1)
        Me.Controls.Add(Me.lblCrDayPur)
        Me.Controls.Add(Me.lblCrDaySale)
        Me.Controls.Add(Me.lblCrDr_Nature)
        Me.Controls.Add(Me.lblCrDr_Amt)
        Me.Controls.Add(Me.lblOnAccount)
        Me.Controls.Add(Me.lblAmount)
        Me.Controls.Add(Me.lblAccount)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.lblTitle)
        Me.Controls.Add(Me.KpGroup1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.KeyPreview = True
        Me.Name = "frmBillByBill"
        Me.ShowInTaskbar = False
        Me.Text = "frmBillByBill"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblCrDayPur As System.Windows.Forms.Label
    Friend WithEvents lblCrDaySale As System.Windows.Forms.Label
    Friend WithEvents lblCrDr_Nature As System.Windows.Forms.Label
    Friend WithEvents lblCrDr_Amt As System.Windows.Forms.Label
    Friend WithEvents lblOnAccount As System.Windows.Forms.Label
    Friend WithEvents lblAmount As System.Windows.Forms.Label
    Friend WithEvents lblAccount As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents cmdSave As System.Windows.Forms.Button
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents KpGroup1 As CybeVia.KPGroup
    Friend WithEvents KpGridV1 As CybeVia.KPGridV
End Class
