<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAccOpnRefBillByBill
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
        Me.KpGroup1 = New CybeVia.KPGroup()
        Me.KpGridV1 = New CybeVia.KPGridV()
        Me.ListMaster = New CybeVia.KPListBox()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.TextBox2 = New System.Windows.Forms.TextBox()
        Me.ListMasterCurr = New CybeVia.KPListBox()
        Me.SuspendLayout()
        '
        'lblCrDayPur
        '
        Me.lblCrDayPur.AutoSize = True
        Me.lblCrDayPur.BackColor = System.Drawing.SystemColors.Control
        Me.lblCrDayPur.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCrDayPur.ForeColor = System.Drawing.Color.Purple
        Me.lblCrDayPur.Location = New System.Drawing.Point(30, 60)
        Me.lblCrDayPur.Name = "lblCrDayPur"
        Me.lblCrDayPur.Size = New System.Drawing.Size(128, 16)
        Me.lblCrDayPur.TabIndex = 15151
        Me.lblCrDayPur.Text = "Credit Days Pur : "
        Me.lblCrDayPur.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblCrDaySale
        '
        Me.lblCrDaySale.AutoSize = True
        Me.lblCrDaySale.BackColor = System.Drawing.SystemColors.Control
        Me.lblCrDaySale.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCrDaySale.ForeColor = System.Drawing.Color.Purple
        Me.lblCrDaySale.Location = New System.Drawing.Point(30, 38)
        Me.lblCrDaySale.Name = "lblCrDaySale"
        Me.lblCrDaySale.Size = New System.Drawing.Size(137, 16)
        Me.lblCrDaySale.TabIndex = 15150
        Me.lblCrDaySale.Text = "Credit Days Sale : "
        Me.lblCrDaySale.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblCrDr_Nature
        '
        Me.lblCrDr_Nature.AutoSize = True
        Me.lblCrDr_Nature.BackColor = System.Drawing.SystemColors.Control
        Me.lblCrDr_Nature.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCrDr_Nature.Location = New System.Drawing.Point(461, 268)
        Me.lblCrDr_Nature.Name = "lblCrDr_Nature"
        Me.lblCrDr_Nature.Size = New System.Drawing.Size(24, 16)
        Me.lblCrDr_Nature.TabIndex = 15149
        Me.lblCrDr_Nature.Text = "Dr"
        Me.lblCrDr_Nature.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblCrDr_Amt
        '
        Me.lblCrDr_Amt.BackColor = System.Drawing.SystemColors.Control
        Me.lblCrDr_Amt.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCrDr_Amt.Location = New System.Drawing.Point(386, 267)
        Me.lblCrDr_Amt.Name = "lblCrDr_Amt"
        Me.lblCrDr_Amt.Size = New System.Drawing.Size(36, 16)
        Me.lblCrDr_Amt.TabIndex = 15148
        Me.lblCrDr_Amt.Text = "0.00"
        Me.lblCrDr_Amt.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblOnAccount
        '
        Me.lblOnAccount.AutoSize = True
        Me.lblOnAccount.ForeColor = System.Drawing.Color.Purple
        Me.lblOnAccount.Location = New System.Drawing.Point(41, 270)
        Me.lblOnAccount.Name = "lblOnAccount"
        Me.lblOnAccount.Size = New System.Drawing.Size(79, 13)
        Me.lblOnAccount.TabIndex = 15147
        Me.lblOnAccount.Text = "( On Account : "
        '
        'lblAmount
        '
        Me.lblAmount.BackColor = System.Drawing.SystemColors.Control
        Me.lblAmount.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAmount.Location = New System.Drawing.Point(13, 65)
        Me.lblAmount.Name = "lblAmount"
        Me.lblAmount.Size = New System.Drawing.Size(1008, 25)
        Me.lblAmount.TabIndex = 15146
        Me.lblAmount.Text = "Amount : "
        Me.lblAmount.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblAccount
        '
        Me.lblAccount.BackColor = System.Drawing.SystemColors.Control
        Me.lblAccount.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAccount.Location = New System.Drawing.Point(13, 38)
        Me.lblAccount.Name = "lblAccount"
        Me.lblAccount.Size = New System.Drawing.Size(1008, 27)
        Me.lblAccount.TabIndex = 15145
        Me.lblAccount.Text = "Account : "
        Me.lblAccount.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label4
        '
        Me.Label4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(1161, 3)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(17, 18)
        Me.Label4.TabIndex = 15144
        Me.Label4.Text = "X"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.SystemColors.ControlDark
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(12, 9)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(271, 16)
        Me.Label3.TabIndex = 15143
        Me.Label3.Text = "Bill By Bill Details of Opening Balance"
        '
        'cmdSave
        '
        Me.cmdSave.Location = New System.Drawing.Point(535, 309)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(93, 23)
        Me.cmdSave.TabIndex = 1
        Me.cmdSave.Text = "Ok"
        Me.cmdSave.UseVisualStyleBackColor = True
        '
        'lblTitle
        '
        Me.lblTitle.BackColor = System.Drawing.SystemColors.ControlDark
        Me.lblTitle.Location = New System.Drawing.Point(-708, 3)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(1886, 22)
        Me.lblTitle.TabIndex = 15142
        '
        'KpGroup1
        '
        Me.KpGroup1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.KpGroup1.Location = New System.Drawing.Point(3, 3)
        Me.KpGroup1.Name = "KpGroup1"
        Me.KpGroup1.Size = New System.Drawing.Size(1175, 352)
        Me.KpGroup1.TabIndex = 15141
        Me.KpGroup1.TextControl = ""
        '
        'KpGridV1
        '
        Me.KpGridV1.BackColor = System.Drawing.Color.Transparent
        Me.KpGridV1.Location = New System.Drawing.Point(16, 93)
        Me.KpGridV1.Name = "KpGridV1"
        Me.KpGridV1.Size = New System.Drawing.Size(1107, 171)
        Me.KpGridV1.TabIndex = 0
        '
        'ListMaster
        '
        Me.ListMaster.ListLoadType = CybeVia.ListLoadType.RefGrp
        Me.ListMaster.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.ListMaster.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.ListMaster.Location = New System.Drawing.Point(376, 167)
        Me.ListMaster.Name = "ListMaster"
        Me.ListMaster.Size = New System.Drawing.Size(215, 23)
        Me.ListMaster.TabIndex = 15175
        Me.ListMaster.TextControl = ""
        Me.ListMaster.TextListHeight = 114
        Me.ListMaster.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.ListMaster.Visible = False
        '
        'TextBox1
        '
        Me.TextBox1.Location = New System.Drawing.Point(37, 312)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(129, 20)
        Me.TextBox1.TabIndex = 15176
        Me.TextBox1.Visible = False
        '
        'TextBox2
        '
        Me.TextBox2.Location = New System.Drawing.Point(197, 309)
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox2.Size = New System.Drawing.Size(140, 20)
        Me.TextBox2.TabIndex = 15177
        Me.TextBox2.Visible = False
        '
        'ListMasterCurr
        '
        Me.ListMasterCurr.ListLoadType = CybeVia.ListLoadType.Currency
        Me.ListMasterCurr.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.ListMasterCurr.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.ListMasterCurr.Location = New System.Drawing.Point(636, 167)
        Me.ListMasterCurr.Name = "ListMasterCurr"
        Me.ListMasterCurr.Size = New System.Drawing.Size(215, 23)
        Me.ListMasterCurr.TabIndex = 15178
        Me.ListMasterCurr.TextControl = ""
        Me.ListMasterCurr.TextListHeight = 114
        Me.ListMasterCurr.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.ListMasterCurr.Visible = False
        '
        'frmAccOpnRefBillByBill
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1180, 356)
        Me.Controls.Add(Me.ListMasterCurr)
        Me.Controls.Add(Me.TextBox2)
        Me.Controls.Add(Me.TextBox1)
        Me.Controls.Add(Me.ListMaster)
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
        Me.Name = "frmAccOpnRefBillByBill"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "frmAccOpnRefBillByBill"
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
    Friend WithEvents ListMaster As CybeVia.KPListBox
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox2 As System.Windows.Forms.TextBox
    Friend WithEvents ListMasterCurr As CybeVia.KPListBox
End Class
