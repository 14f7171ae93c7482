<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSelnoviaGST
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
        Me.cmdQuit = New System.Windows.Forms.Button()
        Me.SGST8 = New System.Windows.Forms.Label()
        Me.IGST8 = New System.Windows.Forms.Label()
        Me.TAmt8 = New System.Windows.Forms.Label()
        Me.TRate8 = New System.Windows.Forms.Label()
        Me.SGST7 = New System.Windows.Forms.Label()
        Me.IGST7 = New System.Windows.Forms.Label()
        Me.TAmt7 = New System.Windows.Forms.Label()
        Me.TRate7 = New System.Windows.Forms.Label()
        Me.SGST6 = New System.Windows.Forms.Label()
        Me.IGST6 = New System.Windows.Forms.Label()
        Me.TAmt6 = New System.Windows.Forms.Label()
        Me.TRate6 = New System.Windows.Forms.Label()
        Me.SGST5 = New System.Windows.Forms.Label()
        Me.IGST5 = New System.Windows.Forms.Label()
        Me.TAmt5 = New System.Windows.Forms.Label()
        Me.TRate5 = New System.Windows.Forms.Label()
        Me.SGST4 = New System.Windows.Forms.Label()
        Me.IGST4 = New System.Windows.Forms.Label()
        Me.TAmt4 = New System.Windows.Forms.Label()
        Me.TRate4 = New System.Windows.Forms.Label()
        Me.SGST3 = New System.Windows.Forms.Label()
        Me.IGST3 = New System.Windows.Forms.Label()
        Me.TAmt3 = New System.Windows.Forms.Label()
        Me.TRate3 = New System.Windows.Forms.Label()
        Me.SGST2 = New System.Windows.Forms.Label()
        Me.IGST2 = New System.Windows.Forms.Label()
        Me.TAmt2 = New System.Windows.Forms.Label()
        Me.TRate2 = New System.Windows.Forms.Label()
        Me.SGST1 = New System.Windows.Forms.Label()
        Me.IGST1 = New System.Windows.Forms.Label()
        Me.TAmt1 = New System.Windows.Forms.Label()
        Me.TRate1 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.lblAdvance = New System.Windows.Forms.Label()
        Me.lblCrDr_Amt = New System.Windows.Forms.Label()
        Me.lblRegion = New System.Windows.Forms.Label()
        Me.lblAccount = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.cmdSave = New System.Windows.Forms.Button()
        Me.lblTitle = New System.Windows.Forms.Label()
        Me.T8 = New System.Windows.Forms.Label()
        Me.T7 = New System.Windows.Forms.Label()
        Me.T6 = New System.Windows.Forms.Label()
        Me.T5 = New System.Windows.Forms.Label()
        Me.T4 = New System.Windows.Forms.Label()
        Me.T3 = New System.Windows.Forms.Label()
        Me.T2 = New System.Windows.Forms.Label()
        Me.T1 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.KpTextBox1 = New CybeVia.KPTextBox()
        Me.txtqty = New CybeVia.KPTextBox()
        Me.KpGridW1 = New CybeVia.KPGridW()
        Me.KpGroup2 = New CybeVia.KPGroup()
        Me.KpGroup1 = New CybeVia.KPGroup()
        Me.SuspendLayout()
        '
        'cmdQuit
        '
        Me.cmdQuit.Location = New System.Drawing.Point(683, 450)
        Me.cmdQuit.Name = "cmdQuit"
        Me.cmdQuit.Size = New System.Drawing.Size(94, 25)
        Me.cmdQuit.TabIndex = 2
        Me.cmdQuit.Text = "Quit"
        Me.cmdQuit.UseVisualStyleBackColor = True
        '
        'SGST8
        '
        Me.SGST8.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SGST8.Location = New System.Drawing.Point(350, 447)
        Me.SGST8.Name = "SGST8"
        Me.SGST8.Size = New System.Drawing.Size(77, 15)
        Me.SGST8.TabIndex = 15258
        Me.SGST8.Text = "SGST"
        Me.SGST8.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.SGST8.Visible = False
        '
        'IGST8
        '
        Me.IGST8.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IGST8.Location = New System.Drawing.Point(240, 447)
        Me.IGST8.Name = "IGST8"
        Me.IGST8.Size = New System.Drawing.Size(77, 15)
        Me.IGST8.TabIndex = 15257
        Me.IGST8.Text = "IGST"
        Me.IGST8.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.IGST8.Visible = False
        '
        'TAmt8
        '
        Me.TAmt8.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TAmt8.Location = New System.Drawing.Point(114, 447)
        Me.TAmt8.Name = "TAmt8"
        Me.TAmt8.Size = New System.Drawing.Size(106, 15)
        Me.TAmt8.TabIndex = 15256
        Me.TAmt8.Text = "Taxable Amount"
        Me.TAmt8.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.TAmt8.Visible = False
        '
        'TRate8
        '
        Me.TRate8.AutoSize = True
        Me.TRate8.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TRate8.Location = New System.Drawing.Point(35, 447)
        Me.TRate8.Name = "TRate8"
        Me.TRate8.Size = New System.Drawing.Size(56, 15)
        Me.TRate8.TabIndex = 15255
        Me.TRate8.Text = "Tax Rate"
        Me.TRate8.Visible = False
        '
        'SGST7
        '
        Me.SGST7.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SGST7.Location = New System.Drawing.Point(350, 432)
        Me.SGST7.Name = "SGST7"
        Me.SGST7.Size = New System.Drawing.Size(77, 15)
        Me.SGST7.TabIndex = 15254
        Me.SGST7.Text = "SGST"
        Me.SGST7.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.SGST7.Visible = False
        '
        'IGST7
        '
        Me.IGST7.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IGST7.Location = New System.Drawing.Point(240, 432)
        Me.IGST7.Name = "IGST7"
        Me.IGST7.Size = New System.Drawing.Size(77, 15)
        Me.IGST7.TabIndex = 15253
        Me.IGST7.Text = "IGST"
        Me.IGST7.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.IGST7.Visible = False
        '
        'TAmt7
        '
        Me.TAmt7.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TAmt7.Location = New System.Drawing.Point(114, 432)
        Me.TAmt7.Name = "TAmt7"
        Me.TAmt7.Size = New System.Drawing.Size(106, 15)
        Me.TAmt7.TabIndex = 15252
        Me.TAmt7.Text = "Taxable Amount"
        Me.TAmt7.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.TAmt7.Visible = False
        '
        'TRate7
        '
        Me.TRate7.AutoSize = True
        Me.TRate7.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TRate7.Location = New System.Drawing.Point(35, 432)
        Me.TRate7.Name = "TRate7"
        Me.TRate7.Size = New System.Drawing.Size(56, 15)
        Me.TRate7.TabIndex = 15251
        Me.TRate7.Text = "Tax Rate"
        Me.TRate7.Visible = False
        '
        'SGST6
        '
        Me.SGST6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SGST6.Location = New System.Drawing.Point(350, 417)
        Me.SGST6.Name = "SGST6"
        Me.SGST6.Size = New System.Drawing.Size(77, 15)
        Me.SGST6.TabIndex = 15250
        Me.SGST6.Text = "SGST"
        Me.SGST6.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.SGST6.Visible = False
        '
        'IGST6
        '
        Me.IGST6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IGST6.Location = New System.Drawing.Point(240, 417)
        Me.IGST6.Name = "IGST6"
        Me.IGST6.Size = New System.Drawing.Size(77, 15)
        Me.IGST6.TabIndex = 15249
        Me.IGST6.Text = "IGST"
        Me.IGST6.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.IGST6.Visible = False
        '
        'TAmt6
        '
        Me.TAmt6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TAmt6.Location = New System.Drawing.Point(114, 417)
        Me.TAmt6.Name = "TAmt6"
        Me.TAmt6.Size = New System.Drawing.Size(106, 15)
        Me.TAmt6.TabIndex = 15248
        Me.TAmt6.Text = "Taxable Amount"
        Me.TAmt6.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.TAmt6.Visible = False
        '
        'TRate6
        '
        Me.TRate6.AutoSize = True
        Me.TRate6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TRate6.Location = New System.Drawing.Point(35, 417)
        Me.TRate6.Name = "TRate6"
        Me.TRate6.Size = New System.Drawing.Size(56, 15)
        Me.TRate6.TabIndex = 15247
        Me.TRate6.Text = "Tax Rate"
        Me.TRate6.Visible = False
        '
        'SGST5
        '
        Me.SGST5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SGST5.Location = New System.Drawing.Point(350, 402)
        Me.SGST5.Name = "SGST5"
        Me.SGST5.Size = New System.Drawing.Size(77, 15)
        Me.SGST5.TabIndex = 15246
        Me.SGST5.Text = "SGST"
        Me.SGST5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.SGST5.Visible = False
        '
        'IGST5
        '
        Me.IGST5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IGST5.Location = New System.Drawing.Point(240, 402)
        Me.IGST5.Name = "IGST5"
        Me.IGST5.Size = New System.Drawing.Size(77, 15)
        Me.IGST5.TabIndex = 15245
        Me.IGST5.Text = "IGST"
        Me.IGST5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.IGST5.Visible = False
        '
        'TAmt5
        '
        Me.TAmt5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TAmt5.Location = New System.Drawing.Point(114, 402)
        Me.TAmt5.Name = "TAmt5"
        Me.TAmt5.Size = New System.Drawing.Size(106, 15)
        Me.TAmt5.TabIndex = 15244
        Me.TAmt5.Text = "Taxable Amount"
        Me.TAmt5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.TAmt5.Visible = False
        '
        'TRate5
        '
        Me.TRate5.AutoSize = True
        Me.TRate5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TRate5.Location = New System.Drawing.Point(35, 402)
        Me.TRate5.Name = "TRate5"
        Me.TRate5.Size = New System.Drawing.Size(56, 15)
        Me.TRate5.TabIndex = 15243
        Me.TRate5.Text = "Tax Rate"
        Me.TRate5.Visible = False
        '
        'SGST4
        '
        Me.SGST4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SGST4.Location = New System.Drawing.Point(350, 387)
        Me.SGST4.Name = "SGST4"
        Me.SGST4.Size = New System.Drawing.Size(77, 15)
        Me.SGST4.TabIndex = 15242
        Me.SGST4.Text = "SGST"
        Me.SGST4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.SGST4.Visible = False
        '
        'IGST4
        '
        Me.IGST4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IGST4.Location = New System.Drawing.Point(240, 387)
        Me.IGST4.Name = "IGST4"
        Me.IGST4.Size = New System.Drawing.Size(77, 15)
        Me.IGST4.TabIndex = 15241
        Me.IGST4.Text = "IGST"
        Me.IGST4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.IGST4.Visible = False
        '
        'TAmt4
        '
        Me.TAmt4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TAmt4.Location = New System.Drawing.Point(114, 387)
        Me.TAmt4.Name = "TAmt4"
        Me.TAmt4.Size = New System.Drawing.Size(106, 15)
        Me.TAmt4.TabIndex = 15240
        Me.TAmt4.Text = "Taxable Amount"
        Me.TAmt4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.TAmt4.Visible = False
        '
        'TRate4
        '
        Me.TRate4.AutoSize = True
        Me.TRate4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TRate4.Location = New System.Drawing.Point(35, 387)
        Me.TRate4.Name = "TRate4"
        Me.TRate4.Size = New System.Drawing.Size(56, 15)
        Me.TRate4.TabIndex = 15239
        Me.TRate4.Text = "Tax Rate"
        Me.TRate4.Visible = False
        '
        'SGST3
        '
        Me.SGST3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SGST3.Location = New System.Drawing.Point(350, 372)
        Me.SGST3.Name = "SGST3"
        Me.SGST3.Size = New System.Drawing.Size(77, 15)
        Me.SGST3.TabIndex = 15238
        Me.SGST3.Text = "SGST"
        Me.SGST3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.SGST3.Visible = False
        '
        'IGST3
        '
        Me.IGST3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IGST3.Location = New System.Drawing.Point(240, 372)
        Me.IGST3.Name = "IGST3"
        Me.IGST3.Size = New System.Drawing.Size(77, 15)
        Me.IGST3.TabIndex = 15237
        Me.IGST3.Text = "IGST"
        Me.IGST3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.IGST3.Visible = False
        '
        'TAmt3
        '
        Me.TAmt3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TAmt3.Location = New System.Drawing.Point(114, 372)
        Me.TAmt3.Name = "TAmt3"
        Me.TAmt3.Size = New System.Drawing.Size(106, 15)
        Me.TAmt3.TabIndex = 15236
        Me.TAmt3.Text = "Taxable Amount"
        Me.TAmt3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.TAmt3.Visible = False
        '
        'TRate3
        '
        Me.TRate3.AutoSize = True
        Me.TRate3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TRate3.Location = New System.Drawing.Point(35, 372)
        Me.TRate3.Name = "TRate3"
        Me.TRate3.Size = New System.Drawing.Size(56, 15)
        Me.TRate3.TabIndex = 15235
        Me.TRate3.Text = "Tax Rate"
        Me.TRate3.Visible = False
        '
        'SGST2
        '
        Me.SGST2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SGST2.Location = New System.Drawing.Point(350, 357)
        Me.SGST2.Name = "SGST2"
        Me.SGST2.Size = New System.Drawing.Size(77, 15)
        Me.SGST2.TabIndex = 15234
        Me.SGST2.Text = "SGST"
        Me.SGST2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.SGST2.Visible = False
        '
        'IGST2
        '
        Me.IGST2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IGST2.Location = New System.Drawing.Point(240, 357)
        Me.IGST2.Name = "IGST2"
        Me.IGST2.Size = New System.Drawing.Size(77, 15)
        Me.IGST2.TabIndex = 15233
        Me.IGST2.Text = "IGST"
        Me.IGST2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.IGST2.Visible = False
        '
        'TAmt2
        '
        Me.TAmt2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TAmt2.Location = New System.Drawing.Point(114, 357)
        Me.TAmt2.Name = "TAmt2"
        Me.TAmt2.Size = New System.Drawing.Size(106, 15)
        Me.TAmt2.TabIndex = 15232
        Me.TAmt2.Text = "Taxable Amount"
        Me.TAmt2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.TAmt2.Visible = False
        '
        'TRate2
        '
        Me.TRate2.AutoSize = True
        Me.TRate2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TRate2.Location = New System.Drawing.Point(35, 357)
        Me.TRate2.Name = "TRate2"
        Me.TRate2.Size = New System.Drawing.Size(56, 15)
        Me.TRate2.TabIndex = 15231
        Me.TRate2.Text = "Tax Rate"
        Me.TRate2.Visible = False
        '
        'SGST1
        '
        Me.SGST1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SGST1.Location = New System.Drawing.Point(350, 342)
        Me.SGST1.Name = "SGST1"
        Me.SGST1.Size = New System.Drawing.Size(77, 15)
        Me.SGST1.TabIndex = 15230
        Me.SGST1.Text = "SGST"
        Me.SGST1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.SGST1.Visible = False
        '
        'IGST1
        '
        Me.IGST1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IGST1.Location = New System.Drawing.Point(240, 342)
        Me.IGST1.Name = "IGST1"
        Me.IGST1.Size = New System.Drawing.Size(77, 15)
        Me.IGST1.TabIndex = 15229
        Me.IGST1.Text = "IGST"
        Me.IGST1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.IGST1.Visible = False
        '
        'TAmt1
        '
        Me.TAmt1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TAmt1.Location = New System.Drawing.Point(114, 342)
        Me.TAmt1.Name = "TAmt1"
        Me.TAmt1.Size = New System.Drawing.Size(106, 15)
        Me.TAmt1.TabIndex = 15228
        Me.TAmt1.Text = "Taxable Amount"
        Me.TAmt1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.TAmt1.Visible = False
        '
        'TRate1
        '
        Me.TRate1.AutoSize = True
        Me.TRate1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TRate1.Location = New System.Drawing.Point(35, 342)
        Me.TRate1.Name = "TRate1"
        Me.TRate1.Size = New System.Drawing.Size(56, 15)
        Me.TRate1.TabIndex = 15227
        Me.TRate1.Text = "Tax Rate"
        Me.TRate1.Visible = False
        '
        'Label6
        '
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(350, 323)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(77, 15)
        Me.Label6.TabIndex = 15226
        Me.Label6.Text = "SGST"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Label6.Visible = False
        '
        'Label5
        '
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(240, 323)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(77, 15)
        Me.Label5.TabIndex = 15225
        Me.Label5.Text = "IGST"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(114, 323)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(106, 15)
        Me.Label1.TabIndex = 15224
        Me.Label1.Text = "Taxable Amount"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(35, 323)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(63, 16)
        Me.Label2.TabIndex = 15223
        Me.Label2.Text = "Tax Rate"
        '
        'lblAdvance
        '
        Me.lblAdvance.BackColor = System.Drawing.SystemColors.Control
        Me.lblAdvance.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAdvance.Location = New System.Drawing.Point(12, 86)
        Me.lblAdvance.Name = "lblAdvance"
        Me.lblAdvance.Size = New System.Drawing.Size(764, 27)
        Me.lblAdvance.TabIndex = 15221
        Me.lblAdvance.Text = "Advance Amount to be Allocated : Rs. "
        Me.lblAdvance.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblCrDr_Amt
        '
        Me.lblCrDr_Amt.BackColor = System.Drawing.SystemColors.Control
        Me.lblCrDr_Amt.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCrDr_Amt.Location = New System.Drawing.Point(358, 259)
        Me.lblCrDr_Amt.Name = "lblCrDr_Amt"
        Me.lblCrDr_Amt.Size = New System.Drawing.Size(127, 25)
        Me.lblCrDr_Amt.TabIndex = 15220
        Me.lblCrDr_Amt.Text = "0.00"
        Me.lblCrDr_Amt.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblRegion
        '
        Me.lblRegion.BackColor = System.Drawing.SystemColors.Control
        Me.lblRegion.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRegion.Location = New System.Drawing.Point(12, 61)
        Me.lblRegion.Name = "lblRegion"
        Me.lblRegion.Size = New System.Drawing.Size(764, 25)
        Me.lblRegion.TabIndex = 15219
        Me.lblRegion.Text = "Region : "
        Me.lblRegion.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblAccount
        '
        Me.lblAccount.BackColor = System.Drawing.SystemColors.Control
        Me.lblAccount.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAccount.Location = New System.Drawing.Point(12, 34)
        Me.lblAccount.Name = "lblAccount"
        Me.lblAccount.Size = New System.Drawing.Size(764, 27)
        Me.lblAccount.TabIndex = 15218
        Me.lblAccount.Text = "Party Name : "
        Me.lblAccount.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label4
        '
        Me.Label4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(767, 3)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(18, 18)
        Me.Label4.TabIndex = 15217
        Me.Label4.Text = "X"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.SystemColors.ControlDark
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(11, 3)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(224, 16)
        Me.Label3.TabIndex = 15216
        Me.Label3.Text = "Allocation of Advance with GST"
        '
        'cmdSave
        '
        Me.cmdSave.Location = New System.Drawing.Point(584, 452)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(93, 23)
        Me.cmdSave.TabIndex = 1
        Me.cmdSave.Text = "Save"
        Me.cmdSave.UseVisualStyleBackColor = True
        '
        'lblTitle
        '
        Me.lblTitle.BackColor = System.Drawing.SystemColors.ControlDark
        Me.lblTitle.Location = New System.Drawing.Point(1, -1)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(784, 22)
        Me.lblTitle.TabIndex = 15215
        '
        'T8
        '
        Me.T8.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.T8.Location = New System.Drawing.Point(450, 448)
        Me.T8.Name = "T8"
        Me.T8.Size = New System.Drawing.Size(77, 15)
        Me.T8.TabIndex = 15406
        Me.T8.Text = "T8"
        Me.T8.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.T8.Visible = False
        '
        'T7
        '
        Me.T7.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.T7.Location = New System.Drawing.Point(450, 433)
        Me.T7.Name = "T7"
        Me.T7.Size = New System.Drawing.Size(77, 15)
        Me.T7.TabIndex = 15405
        Me.T7.Text = "T7"
        Me.T7.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.T7.Visible = False
        '
        'T6
        '
        Me.T6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.T6.Location = New System.Drawing.Point(450, 418)
        Me.T6.Name = "T6"
        Me.T6.Size = New System.Drawing.Size(77, 15)
        Me.T6.TabIndex = 15404
        Me.T6.Text = "T6"
        Me.T6.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.T6.Visible = False
        '
        'T5
        '
        Me.T5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.T5.Location = New System.Drawing.Point(450, 403)
        Me.T5.Name = "T5"
        Me.T5.Size = New System.Drawing.Size(77, 15)
        Me.T5.TabIndex = 15403
        Me.T5.Text = "T5"
        Me.T5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.T5.Visible = False
        '
        'T4
        '
        Me.T4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.T4.Location = New System.Drawing.Point(450, 388)
        Me.T4.Name = "T4"
        Me.T4.Size = New System.Drawing.Size(77, 15)
        Me.T4.TabIndex = 15402
        Me.T4.Text = "T4"
        Me.T4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.T4.Visible = False
        '
        'T3
        '
        Me.T3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.T3.Location = New System.Drawing.Point(450, 373)
        Me.T3.Name = "T3"
        Me.T3.Size = New System.Drawing.Size(77, 15)
        Me.T3.TabIndex = 15401
        Me.T3.Text = "T3"
        Me.T3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.T3.Visible = False
        '
        'T2
        '
        Me.T2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.T2.Location = New System.Drawing.Point(450, 358)
        Me.T2.Name = "T2"
        Me.T2.Size = New System.Drawing.Size(77, 15)
        Me.T2.TabIndex = 15400
        Me.T2.Text = "T2"
        Me.T2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.T2.Visible = False
        '
        'T1
        '
        Me.T1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.T1.Location = New System.Drawing.Point(450, 343)
        Me.T1.Name = "T1"
        Me.T1.Size = New System.Drawing.Size(77, 15)
        Me.T1.TabIndex = 15399
        Me.T1.Text = "T1"
        Me.T1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.T1.Visible = False
        '
        'Label15
        '
        Me.Label15.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.Location = New System.Drawing.Point(450, 324)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(77, 15)
        Me.Label15.TabIndex = 15398
        Me.Label15.Text = "Total"
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'KpTextBox1
        '
        Me.KpTextBox1.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.KpTextBox1.Location = New System.Drawing.Point(323, 173)
        Me.KpTextBox1.Name = "KpTextBox1"
        Me.KpTextBox1.Size = New System.Drawing.Size(143, 22)
        Me.KpTextBox1.TabIndex = 15397
        Me.KpTextBox1.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.KpTextBox1.TextControl = ""
        Me.KpTextBox1.TextDecimalLen = 2
        Me.KpTextBox1.TextFromGrid = CybeVia.TextFromGrid.GridText
        Me.KpTextBox1.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.KpTextBox1.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.KpTextBox1.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.KpTextBox1.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.KpTextBox1.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.KpTextBox1.TextLocked = CybeVia.TextLocked.LockFalse
        Me.KpTextBox1.TextMaxLength = 0
        Me.KpTextBox1.TextPasswordChar = Nothing
        Me.KpTextBox1.Visible = False
        '
        'txtqty
        '
        Me.txtqty.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtqty.Location = New System.Drawing.Point(323, 217)
        Me.txtqty.Name = "txtqty"
        Me.txtqty.Size = New System.Drawing.Size(143, 22)
        Me.txtqty.TabIndex = 15396
        Me.txtqty.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtqty.TextControl = ""
        Me.txtqty.TextDecimalLen = 2
        Me.txtqty.TextFromGrid = CybeVia.TextFromGrid.GridText
        Me.txtqty.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtqty.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtqty.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtqty.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtqty.TextLoadType = CybeVia.TextLoadType.NumbericDeci
        Me.txtqty.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtqty.TextMaxLength = 0
        Me.txtqty.TextPasswordChar = Nothing
        Me.txtqty.Visible = False
        '
        'KpGridW1
        '
        Me.KpGridW1.BackColor = System.Drawing.Color.Transparent
        Me.KpGridW1.Location = New System.Drawing.Point(21, 116)
        Me.KpGridW1.Name = "KpGridW1"
        Me.KpGridW1.Size = New System.Drawing.Size(755, 137)
        Me.KpGridW1.TabIndex = 0
        '
        'KpGroup2
        '
        Me.KpGroup2.Location = New System.Drawing.Point(21, 298)
        Me.KpGroup2.Name = "KpGroup2"
        Me.KpGroup2.Size = New System.Drawing.Size(535, 177)
        Me.KpGroup2.TabIndex = 15222
        Me.KpGroup2.TextControl = "Tax Summary"
        '
        'KpGroup1
        '
        Me.KpGroup1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.KpGroup1.Location = New System.Drawing.Point(2, -1)
        Me.KpGroup1.Name = "KpGroup1"
        Me.KpGroup1.Size = New System.Drawing.Size(783, 487)
        Me.KpGroup1.TabIndex = 15214
        Me.KpGroup1.TextControl = ""
        '
        'frmSelnoviaGST
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(788, 491)
        Me.Controls.Add(Me.T8)
        Me.Controls.Add(Me.T7)
        Me.Controls.Add(Me.T6)
        Me.Controls.Add(Me.T5)
        Me.Controls.Add(Me.T4)
        Me.Controls.Add(Me.T3)
        Me.Controls.Add(Me.T2)
        Me.Controls.Add(Me.T1)
        Me.Controls.Add(Me.Label15)
        Me.Controls.Add(Me.KpTextBox1)
        Me.Controls.Add(Me.txtqty)
        Me.Controls.Add(Me.KpGridW1)
        Me.Controls.Add(Me.cmdQuit)
        Me.Controls.Add(Me.SGST8)
        Me.Controls.Add(Me.IGST8)
        Me.Controls.Add(Me.TAmt8)
        Me.Controls.Add(Me.TRate8)
        Me.Controls.Add(Me.SGST7)
        Me.Controls.Add(Me.IGST7)
        Me.Controls.Add(Me.TAmt7)
        Me.Controls.Add(Me.TRate7)
        Me.Controls.Add(Me.SGST6)
        Me.Controls.Add(Me.IGST6)
        Me.Controls.Add(Me.TAmt6)
        Me.Controls.Add(Me.TRate6)
        Me.Controls.Add(Me.SGST5)
        Me.Controls.Add(Me.IGST5)
        Me.Controls.Add(Me.TAmt5)
        Me.Controls.Add(Me.TRate5)
        Me.Controls.Add(Me.SGST4)
        Me.Controls.Add(Me.IGST4)
        Me.Controls.Add(Me.TAmt4)
        Me.Controls.Add(Me.TRate4)
        Me.Controls.Add(Me.SGST3)
        Me.Controls.Add(Me.IGST3)
        Me.Controls.Add(Me.TAmt3)
        Me.Controls.Add(Me.TRate3)
        Me.Controls.Add(Me.SGST2)
        Me.Controls.Add(Me.IGST2)
        Me.Controls.Add(Me.TAmt2)
        Me.Controls.Add(Me.TRate2)
        Me.Controls.Add(Me.SGST1)
        Me.Controls.Add(Me.IGST1)
        Me.Controls.Add(Me.TAmt1)
        Me.Controls.Add(Me.TRate1)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.KpGroup2)
        Me.Controls.Add(Me.lblAdvance)
        Me.Controls.Add(Me.lblCrDr_Amt)
        Me.Controls.Add(Me.lblRegion)
        Me.Controls.Add(Me.lblAccount)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.lblTitle)
        Me.Controls.Add(Me.KpGroup1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.KeyPreview = True
        Me.Name = "frmSelnoviaGST"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "frmSelnoviaGST"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents cmdQuit As System.Windows.Forms.Button
    Friend WithEvents SGST8 As System.Windows.Forms.Label
    Friend WithEvents IGST8 As System.Windows.Forms.Label
    Friend WithEvents TAmt8 As System.Windows.Forms.Label
    Friend WithEvents TRate8 As System.Windows.Forms.Label
    Friend WithEvents SGST7 As System.Windows.Forms.Label
    Friend WithEvents IGST7 As System.Windows.Forms.Label
    Friend WithEvents TAmt7 As System.Windows.Forms.Label
    Friend WithEvents TRate7 As System.Windows.Forms.Label
    Friend WithEvents SGST6 As System.Windows.Forms.Label
    Friend WithEvents IGST6 As System.Windows.Forms.Label
    Friend WithEvents TAmt6 As System.Windows.Forms.Label
    Friend WithEvents TRate6 As System.Windows.Forms.Label
    Friend WithEvents SGST5 As System.Windows.Forms.Label
    Friend WithEvents IGST5 As System.Windows.Forms.Label
    Friend WithEvents TAmt5 As System.Windows.Forms.Label
    Friend WithEvents TRate5 As System.Windows.Forms.Label
    Friend WithEvents SGST4 As System.Windows.Forms.Label
    Friend WithEvents IGST4 As System.Windows.Forms.Label
    Friend WithEvents TAmt4 As System.Windows.Forms.Label
    Friend WithEvents TRate4 As System.Windows.Forms.Label
    Friend WithEvents SGST3 As System.Windows.Forms.Label
    Friend WithEvents IGST3 As System.Windows.Forms.Label
    Friend WithEvents TAmt3 As System.Windows.Forms.Label
    Friend WithEvents TRate3 As System.Windows.Forms.Label
    Friend WithEvents SGST2 As System.Windows.Forms.Label
    Friend WithEvents IGST2 As System.Windows.Forms.Label
    Friend WithEvents TAmt2 As System.Windows.Forms.Label
    Friend WithEvents TRate2 As System.Windows.Forms.Label
    Friend WithEvents SGST1 As System.Windows.Forms.Label
    Friend WithEvents IGST1 As System.Windows.Forms.Label
    Friend WithEvents TAmt1 As System.Windows.Forms.Label
    Friend WithEvents TRate1 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents KpGroup2 As KPGroup
    Friend WithEvents lblAdvance As System.Windows.Forms.Label
    Friend WithEvents lblCrDr_Amt As System.Windows.Forms.Label
    Friend WithEvents lblRegion As System.Windows.Forms.Label
    Friend WithEvents lblAccount As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents cmdSave As System.Windows.Forms.Button
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents KpGroup1 As KPGroup
    Friend WithEvents KpGridW1 As KPGridW
    Friend WithEvents txtqty As KPTextBox
    Friend WithEvents KpTextBox1 As KPTextBox
    Friend WithEvents T8 As System.Windows.Forms.Label
    Friend WithEvents T7 As System.Windows.Forms.Label
    Friend WithEvents T6 As System.Windows.Forms.Label
    Friend WithEvents T5 As System.Windows.Forms.Label
    Friend WithEvents T4 As System.Windows.Forms.Label
    Friend WithEvents T3 As System.Windows.Forms.Label
    Friend WithEvents T2 As System.Windows.Forms.Label
    Friend WithEvents T1 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
End Class
