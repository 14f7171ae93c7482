<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmConfigItmMinLvl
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
        Me.txtMaterialWise = New CybeVia.KPTextBox()
        Me.KpGridView1 = New CybeVia.KPGridView()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.txtGroupMRPSale = New CybeVia.KPTextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txtShowMRPZeroQty = New CybeVia.KPTextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.TextBox2 = New System.Windows.Forms.TextBox()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.cmdSave = New System.Windows.Forms.Button()
        Me.txtMainSaleMRP = New CybeVia.KPTextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.KpGroup1 = New CybeVia.KPGroup()
        Me.SuspendLayout()
        '
        'txtMaterialWise
        '
        Me.txtMaterialWise.Location = New System.Drawing.Point(167, 102)
        Me.txtMaterialWise.Name = "txtMaterialWise"
        Me.txtMaterialWise.Size = New System.Drawing.Size(23, 26)
        Me.txtMaterialWise.TabIndex = 15195
        Me.txtMaterialWise.TextControl = "N"
        Me.txtMaterialWise.TextDecimalLen = 2
        Me.txtMaterialWise.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtMaterialWise.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtMaterialWise.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtMaterialWise.TextMaxLength = 0
        Me.txtMaterialWise.TextPasswordChar = Nothing
        '
        'KpGridView1
        '
        Me.KpGridView1.Location = New System.Drawing.Point(22, 143)
        Me.KpGridView1.Name = "KpGridView1"
        Me.KpGridView1.Size = New System.Drawing.Size(587, 129)
        Me.KpGridView1.TabIndex = 15196
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(544, 37)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(125, 16)
        Me.Label8.TabIndex = 15208
        Me.Label8.Text = "Reorder Level (Qty)"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(364, 37)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(132, 16)
        Me.Label7.TabIndex = 15207
        Me.Label7.Text = "Maximum Level (Qty)"
        '
        'txtGroupMRPSale
        '
        Me.txtGroupMRPSale.Location = New System.Drawing.Point(547, 70)
        Me.txtGroupMRPSale.Name = "txtGroupMRPSale"
        Me.txtGroupMRPSale.Size = New System.Drawing.Size(122, 26)
        Me.txtGroupMRPSale.TabIndex = 15194
        Me.txtGroupMRPSale.TextControl = "0.00"
        Me.txtGroupMRPSale.TextDecimalLen = 2
        Me.txtGroupMRPSale.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtGroupMRPSale.TextLoadType = CybeVia.TextLoadType.NumbericDeci
        Me.txtGroupMRPSale.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtGroupMRPSale.TextMaxLength = 0
        Me.txtGroupMRPSale.TextPasswordChar = Nothing
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(19, 108)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(126, 16)
        Me.Label6.TabIndex = 15206
        Me.Label6.Text = "Material Wise Level"
        '
        'txtShowMRPZeroQty
        '
        Me.txtShowMRPZeroQty.Location = New System.Drawing.Point(367, 70)
        Me.txtShowMRPZeroQty.Name = "txtShowMRPZeroQty"
        Me.txtShowMRPZeroQty.Size = New System.Drawing.Size(129, 26)
        Me.txtShowMRPZeroQty.TabIndex = 15193
        Me.txtShowMRPZeroQty.TextControl = "0.00"
        Me.txtShowMRPZeroQty.TextDecimalLen = 2
        Me.txtShowMRPZeroQty.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtShowMRPZeroQty.TextLoadType = CybeVia.TextLoadType.NumbericDeci
        Me.txtShowMRPZeroQty.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtShowMRPZeroQty.TextMaxLength = 0
        Me.txtShowMRPZeroQty.TextPasswordChar = Nothing
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(164, 37)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(128, 16)
        Me.Label5.TabIndex = 15205
        Me.Label5.Text = "Minimum Level (Qty)"
        '
        'TextBox2
        '
        Me.TextBox2.Location = New System.Drawing.Point(261, 278)
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox2.Size = New System.Drawing.Size(85, 20)
        Me.TextBox2.TabIndex = 15204
        Me.TextBox2.Visible = False
        '
        'TextBox1
        '
        Me.TextBox1.Location = New System.Drawing.Point(137, 281)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(93, 20)
        Me.TextBox1.TabIndex = 15203
        Me.TextBox1.Visible = False
        '
        'Label4
        '
        Me.Label4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(671, -1)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(18, 18)
        Me.Label4.TabIndex = 15198
        Me.Label4.Text = "X"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.SystemColors.ControlDark
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(8, 5)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(131, 16)
        Me.Label3.TabIndex = 15202
        Me.Label3.Text = "Item Critical Level"
        '
        'cmdSave
        '
        Me.cmdSave.Location = New System.Drawing.Point(352, 279)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(93, 23)
        Me.cmdSave.TabIndex = 15197
        Me.cmdSave.Text = "Ok"
        Me.cmdSave.UseVisualStyleBackColor = True
        '
        'txtMainSaleMRP
        '
        Me.txtMainSaleMRP.Location = New System.Drawing.Point(167, 70)
        Me.txtMainSaleMRP.Name = "txtMainSaleMRP"
        Me.txtMainSaleMRP.Size = New System.Drawing.Size(125, 26)
        Me.txtMainSaleMRP.TabIndex = 15192
        Me.txtMainSaleMRP.TextControl = "0.00"
        Me.txtMainSaleMRP.TextDecimalLen = 2
        Me.txtMainSaleMRP.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtMainSaleMRP.TextLoadType = CybeVia.TextLoadType.NumbericDeci
        Me.txtMainSaleMRP.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtMainSaleMRP.TextMaxLength = 0
        Me.txtMainSaleMRP.TextPasswordChar = Nothing
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(19, 70)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(139, 16)
        Me.Label1.TabIndex = 15199
        Me.Label1.Text = "Company Wise Level "
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.SystemColors.ControlDark
        Me.Label2.Location = New System.Drawing.Point(0, -1)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(689, 22)
        Me.Label2.TabIndex = 15201
        '
        'KpGroup1
        '
        Me.KpGroup1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.KpGroup1.Location = New System.Drawing.Point(-1, -1)
        Me.KpGroup1.Name = "KpGroup1"
        Me.KpGroup1.Size = New System.Drawing.Size(690, 311)
        Me.KpGroup1.TabIndex = 15200
        Me.KpGroup1.TextControl = ""
        '
        'frmConfigItmMinLvl
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(692, 310)
        Me.Controls.Add(Me.txtMaterialWise)
        Me.Controls.Add(Me.KpGridView1)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.txtGroupMRPSale)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.txtShowMRPZeroQty)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.TextBox2)
        Me.Controls.Add(Me.TextBox1)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.txtMainSaleMRP)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.KpGroup1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "frmConfigItmMinLvl"
        Me.ShowInTaskbar = False
        Me.Text = "frmConfigItmMinLvl"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents txtMaterialWise As CybeVia.KPTextBox
    Friend WithEvents KpGridView1 As CybeVia.KPGridView
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtGroupMRPSale As CybeVia.KPTextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtShowMRPZeroQty As CybeVia.KPTextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents TextBox2 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents cmdSave As System.Windows.Forms.Button
    Friend WithEvents txtMainSaleMRP As CybeVia.KPTextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents KpGroup1 As CybeVia.KPGroup
End Class
