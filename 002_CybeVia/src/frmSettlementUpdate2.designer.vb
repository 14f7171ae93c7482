Partial Class frmSettlementUpdate2
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lblAccParty = New System.Windows.Forms.Label()
        Me.lblAccCheque = New System.Windows.Forms.Label()
        Me.lblAccCard3 = New System.Windows.Forms.Label()
        Me.lblAccCard2 = New System.Windows.Forms.Label()
        Me.lblAccCard1 = New System.Windows.Forms.Label()
        Me.lblAccCash = New System.Windows.Forms.Label()
        Me.lblAdjust = New System.Windows.Forms.Label()
        Me.cmdSave = New System.Windows.Forms.Button()
        Me.cmdQuit = New System.Windows.Forms.Button()
        Me.lblNarrCheque = New System.Windows.Forms.Label()
        Me.lblNarrCard3 = New System.Windows.Forms.Label()
        Me.lblNarrCard2 = New System.Windows.Forms.Label()
        Me.lblNarrCard1 = New System.Windows.Forms.Label()
        Me.lblNarrCash = New System.Windows.Forms.Label()
        Me.lblCaptionParty = New System.Windows.Forms.Label()
        Me.lblCaptionCheque = New System.Windows.Forms.Label()
        Me.lblCaptionCard3 = New System.Windows.Forms.Label()
        Me.lblCaptionCard2 = New System.Windows.Forms.Label()
        Me.lblCaptionCard1 = New System.Windows.Forms.Label()
        Me.lblTotalAmt = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.lblTitle = New System.Windows.Forms.Label()
        Me.lblCaptionCash = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.lblAccCard6 = New System.Windows.Forms.Label()
        Me.lblAccCard5 = New System.Windows.Forms.Label()
        Me.lblAccCard4 = New System.Windows.Forms.Label()
        Me.lblNarrCard6 = New System.Windows.Forms.Label()
        Me.lblNarrCard5 = New System.Windows.Forms.Label()
        Me.lblNarrCard4 = New System.Windows.Forms.Label()
        Me.lblCaptionCard6 = New System.Windows.Forms.Label()
        Me.lblCaptionCard5 = New System.Windows.Forms.Label()
        Me.lblCaptionCard4 = New System.Windows.Forms.Label()
        Me.lblAccCard9 = New System.Windows.Forms.Label()
        Me.lblAccCard8 = New System.Windows.Forms.Label()
        Me.lblAccCard7 = New System.Windows.Forms.Label()
        Me.lblNarrCard9 = New System.Windows.Forms.Label()
        Me.lblNarrCard8 = New System.Windows.Forms.Label()
        Me.lblNarrCard7 = New System.Windows.Forms.Label()
        Me.lblCaptionCard9 = New System.Windows.Forms.Label()
        Me.lblCaptionCard8 = New System.Windows.Forms.Label()
        Me.lblCaptionCard7 = New System.Windows.Forms.Label()
        Me.lblAccCard10 = New System.Windows.Forms.Label()
        Me.lblNarrCard10 = New System.Windows.Forms.Label()
        Me.lblCaptionCard10 = New System.Windows.Forms.Label()
        Me.txtAccCash = New CybeVia.KPListBox()
        Me.txtAccCard1 = New CybeVia.KPListBox()
        Me.txtAccCard2 = New CybeVia.KPListBox()
        Me.txtAccCard3 = New CybeVia.KPListBox()
        Me.txtAccCard4 = New CybeVia.KPListBox()
        Me.txtAccCard5 = New CybeVia.KPListBox()
        Me.txtAccCard6 = New CybeVia.KPListBox()
        Me.txtAccCard7 = New CybeVia.KPListBox()
        Me.txtAccCard8 = New CybeVia.KPListBox()
        Me.txtAccCard9 = New CybeVia.KPListBox()
        Me.txtAccCard10 = New CybeVia.KPListBox()
        Me.txtAccCheque = New CybeVia.KPListBox()
        Me.txtAccParty = New CybeVia.KPListBox()
        Me.txtCashAmt = New CybeVia.KPTextBox()
        Me.txtCardAmt = New CybeVia.KPTextBox()
        Me.txtCard2Amt = New CybeVia.KPTextBox()
        Me.txtCard3Amt = New CybeVia.KPTextBox()
        Me.txtCard4Amt = New CybeVia.KPTextBox()
        Me.txtCard5Amt = New CybeVia.KPTextBox()
        Me.txtCard6Amt = New CybeVia.KPTextBox()
        Me.txtCard7Amt = New CybeVia.KPTextBox()
        Me.txtCard8Amt = New CybeVia.KPTextBox()
        Me.txtCard9Amt = New CybeVia.KPTextBox()
        Me.txtCard10Amt = New CybeVia.KPTextBox()
        Me.txtChequeAmt = New CybeVia.KPTextBox()
        Me.txtPartyAmt = New CybeVia.KPTextBox()
        Me.txtNarrCard10 = New CybeVia.KPTextBox()
        Me.txtNarrCard9 = New CybeVia.KPTextBox()
        Me.txtNarrCard8 = New CybeVia.KPTextBox()
        Me.txtNarrCard7 = New CybeVia.KPTextBox()
        Me.txtNarrCard6 = New CybeVia.KPTextBox()
        Me.txtNarrCard5 = New CybeVia.KPTextBox()
        Me.txtNarrCard4 = New CybeVia.KPTextBox()
        Me.txtNarrCheque = New CybeVia.KPTextBox()
        Me.txtNarrCard3 = New CybeVia.KPTextBox()
        Me.txtNarrCard2 = New CybeVia.KPTextBox()
        Me.txtNarrCard1 = New CybeVia.KPTextBox()
        Me.txtNarrCash = New CybeVia.KPTextBox()
        Me.KpGroup2 = New CybeVia.KPGroup()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        'lblAccParty
        Me.lblAccParty.AutoSize = True
        Me.lblAccParty.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAccParty.Location = New System.Drawing.Point(152, 370)
        Me.lblAccParty.Name = "lblAccParty"
        Me.lblAccParty.Size = New System.Drawing.Size(102, 16)
        Me.lblAccParty.TabIndex = 15249
        Me.lblAccParty.Text = "Party Amt. Dr."
        'lblAccCheque
        Me.lblAccCheque.AutoSize = True
        Me.lblAccCheque.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAccCheque.Location = New System.Drawing.Point(152, 345)
        Me.lblAccCheque.Name = "lblAccCheque"
        Me.lblAccCheque.Size = New System.Drawing.Size(61, 16)
        Me.lblAccCheque.TabIndex = 15248
        Me.lblAccCheque.Text = "Cheque"
        'lblAccCard3
        Me.lblAccCard3.AutoSize = True
        Me.lblAccCard3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAccCard3.Location = New System.Drawing.Point(152, 140)
        Me.lblAccCard3.Name = "lblAccCard3"
        Me.lblAccCard3.Size = New System.Drawing.Size(53, 16)
        Me.lblAccCard3.TabIndex = 15247
        Me.lblAccCard3.Text = "Card 3"
        'lblAccCard2
        Me.lblAccCard2.AutoSize = True
        Me.lblAccCard2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAccCard2.Location = New System.Drawing.Point(152, 115)
        Me.lblAccCard2.Name = "lblAccCard2"
        Me.lblAccCard2.Size = New System.Drawing.Size(53, 16)
        Me.lblAccCard2.TabIndex = 15246
        Me.lblAccCard2.Text = "Card 2"
        'lblAccCard1
        Me.lblAccCard1.AutoSize = True
        Me.lblAccCard1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAccCard1.Location = New System.Drawing.Point(152, 90)
        Me.lblAccCard1.Name = "lblAccCard1"
        Me.lblAccCard1.Size = New System.Drawing.Size(53, 16)
        Me.lblAccCard1.TabIndex = 15245
        Me.lblAccCard1.Text = "Card 1"
        'lblAccCash
        Me.lblAccCash.AutoSize = True
        Me.lblAccCash.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAccCash.Location = New System.Drawing.Point(152, 66)
        Me.lblAccCash.Name = "lblAccCash"
        Me.lblAccCash.Size = New System.Drawing.Size(43, 16)
        Me.lblAccCash.TabIndex = 15244
        Me.lblAccCash.Text = "Cash"
        'lblAdjust
        Me.lblAdjust.AutoSize = True
        Me.lblAdjust.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAdjust.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblAdjust.Location = New System.Drawing.Point(47, 415)
        Me.lblAdjust.Name = "lblAdjust"
        Me.lblAdjust.Size = New System.Drawing.Size(80, 16)
        Me.lblAdjust.TabIndex = 15243
        Me.lblAdjust.Text = "Invoice Amt."
        'cmdSave
        Me.cmdSave.Location = New System.Drawing.Point(461, 440)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(93, 23)
        Me.cmdSave.TabIndex = 39
        Me.cmdSave.Text = "Save"
        Me.cmdSave.UseVisualStyleBackColor = True
        'cmdQuit
        Me.cmdQuit.Location = New System.Drawing.Point(579, 440)
        Me.cmdQuit.Name = "cmdQuit"
        Me.cmdQuit.Size = New System.Drawing.Size(94, 25)
        Me.cmdQuit.TabIndex = 40
        Me.cmdQuit.Text = "Quit"
        Me.cmdQuit.UseVisualStyleBackColor = True
        'lblNarrCheque
        Me.lblNarrCheque.AutoSize = True
        Me.lblNarrCheque.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNarrCheque.Location = New System.Drawing.Point(590, 345)
        Me.lblNarrCheque.Name = "lblNarrCheque"
        Me.lblNarrCheque.Size = New System.Drawing.Size(63, 16)
        Me.lblNarrCheque.TabIndex = 15242
        Me.lblNarrCheque.Text = "Narration"
        'lblNarrCard3
        Me.lblNarrCard3.AutoSize = True
        Me.lblNarrCard3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNarrCard3.Location = New System.Drawing.Point(590, 140)
        Me.lblNarrCard3.Name = "lblNarrCard3"
        Me.lblNarrCard3.Size = New System.Drawing.Size(63, 16)
        Me.lblNarrCard3.TabIndex = 15241
        Me.lblNarrCard3.Text = "Narration"
        'lblNarrCard2
        Me.lblNarrCard2.AutoSize = True
        Me.lblNarrCard2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNarrCard2.Location = New System.Drawing.Point(590, 115)
        Me.lblNarrCard2.Name = "lblNarrCard2"
        Me.lblNarrCard2.Size = New System.Drawing.Size(63, 16)
        Me.lblNarrCard2.TabIndex = 15240
        Me.lblNarrCard2.Text = "Narration"
        'lblNarrCard1
        Me.lblNarrCard1.AutoSize = True
        Me.lblNarrCard1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNarrCard1.Location = New System.Drawing.Point(590, 90)
        Me.lblNarrCard1.Name = "lblNarrCard1"
        Me.lblNarrCard1.Size = New System.Drawing.Size(63, 16)
        Me.lblNarrCard1.TabIndex = 15239
        Me.lblNarrCard1.Text = "Narration"
        'lblNarrCash
        Me.lblNarrCash.AutoSize = True
        Me.lblNarrCash.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNarrCash.Location = New System.Drawing.Point(590, 66)
        Me.lblNarrCash.Name = "lblNarrCash"
        Me.lblNarrCash.Size = New System.Drawing.Size(63, 16)
        Me.lblNarrCash.TabIndex = 15238
        Me.lblNarrCash.Text = "Narration"
        'lblCaptionParty
        Me.lblCaptionParty.AutoSize = True
        Me.lblCaptionParty.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCaptionParty.Location = New System.Drawing.Point(47, 370)
        Me.lblCaptionParty.Name = "lblCaptionParty"
        Me.lblCaptionParty.Size = New System.Drawing.Size(88, 16)
        Me.lblCaptionParty.TabIndex = 15237
        Me.lblCaptionParty.Text = "Party Amt. Dr."
        'lblCaptionCheque
        Me.lblCaptionCheque.AutoSize = True
        Me.lblCaptionCheque.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCaptionCheque.Location = New System.Drawing.Point(47, 345)
        Me.lblCaptionCheque.Name = "lblCaptionCheque"
        Me.lblCaptionCheque.Size = New System.Drawing.Size(55, 16)
        Me.lblCaptionCheque.TabIndex = 15236
        Me.lblCaptionCheque.Text = "Cheque"
        'lblCaptionCard3
        Me.lblCaptionCard3.AutoSize = True
        Me.lblCaptionCard3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCaptionCard3.Location = New System.Drawing.Point(47, 140)
        Me.lblCaptionCard3.Name = "lblCaptionCard3"
        Me.lblCaptionCard3.Size = New System.Drawing.Size(85, 16)
        Me.lblCaptionCard3.TabIndex = 15235
        Me.lblCaptionCard3.Text = "Credit Card 3"
        'lblCaptionCard2
        Me.lblCaptionCard2.AutoSize = True
        Me.lblCaptionCard2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCaptionCard2.Location = New System.Drawing.Point(47, 115)
        Me.lblCaptionCard2.Name = "lblCaptionCard2"
        Me.lblCaptionCard2.Size = New System.Drawing.Size(85, 16)
        Me.lblCaptionCard2.TabIndex = 15234
        Me.lblCaptionCard2.Text = "Credit Card 2"
        'lblCaptionCard1
        Me.lblCaptionCard1.AutoSize = True
        Me.lblCaptionCard1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCaptionCard1.Location = New System.Drawing.Point(47, 90)
        Me.lblCaptionCard1.Name = "lblCaptionCard1"
        Me.lblCaptionCard1.Size = New System.Drawing.Size(85, 16)
        Me.lblCaptionCard1.TabIndex = 15233
        Me.lblCaptionCard1.Text = "Credit Card 1"
        'lblTotalAmt
        Me.lblTotalAmt.AutoSize = True
        Me.lblTotalAmt.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTotalAmt.Location = New System.Drawing.Point(23, 20)
        Me.lblTotalAmt.Name = "lblTotalAmt"
        Me.lblTotalAmt.Size = New System.Drawing.Size(116, 20)
        Me.lblTotalAmt.TabIndex = 15231
        Me.lblTotalAmt.Text = "Total Amt.  = "
        'Label4
        Me.Label4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(992, 1)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(18, 18)
        Me.Label4.TabIndex = 15230
        Me.Label4.Text = "X"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        'lblTitle
        Me.lblTitle.BackColor = System.Drawing.SystemColors.ControlDark
        Me.lblTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitle.ForeColor = System.Drawing.Color.White
        Me.lblTitle.Location = New System.Drawing.Point(0, 0)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(986, 19)
        Me.lblTitle.TabIndex = 15229
        Me.lblTitle.Text = "Amount Settlement Details"
        Me.lblTitle.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        'lblCaptionCash
        Me.lblCaptionCash.AutoSize = True
        Me.lblCaptionCash.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCaptionCash.Location = New System.Drawing.Point(47, 66)
        Me.lblCaptionCash.Name = "lblCaptionCash"
        Me.lblCaptionCash.Size = New System.Drawing.Size(39, 16)
        Me.lblCaptionCash.TabIndex = 15226
        Me.lblCaptionCash.Text = "Cash"
        'Label2
        Me.Label2.BackColor = System.Drawing.SystemColors.ControlDark
        Me.Label2.Location = New System.Drawing.Point(-1, -2)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(1011, 22)
        Me.Label2.TabIndex = 15228
        'PictureBox1
        Me.PictureBox1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PictureBox1.Location = New System.Drawing.Point(0, 0)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(1012, 480)
        Me.PictureBox1.TabIndex = 15250
        Me.PictureBox1.TabStop = False
        'lblAccCard6
        Me.lblAccCard6.AutoSize = True
        Me.lblAccCard6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAccCard6.Location = New System.Drawing.Point(152, 215)
        Me.lblAccCard6.Name = "lblAccCard6"
        Me.lblAccCard6.Size = New System.Drawing.Size(53, 16)
        Me.lblAccCard6.TabIndex = 15364
        Me.lblAccCard6.Text = "Card 6"
        'lblAccCard5
        Me.lblAccCard5.AutoSize = True
        Me.lblAccCard5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAccCard5.Location = New System.Drawing.Point(152, 190)
        Me.lblAccCard5.Name = "lblAccCard5"
        Me.lblAccCard5.Size = New System.Drawing.Size(53, 16)
        Me.lblAccCard5.TabIndex = 15363
        Me.lblAccCard5.Text = "Card 5"
        'lblAccCard4
        Me.lblAccCard4.AutoSize = True
        Me.lblAccCard4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAccCard4.Location = New System.Drawing.Point(152, 165)
        Me.lblAccCard4.Name = "lblAccCard4"
        Me.lblAccCard4.Size = New System.Drawing.Size(53, 16)
        Me.lblAccCard4.TabIndex = 15362
        Me.lblAccCard4.Text = "Card 4"
        'lblNarrCard6
        Me.lblNarrCard6.AutoSize = True
        Me.lblNarrCard6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNarrCard6.Location = New System.Drawing.Point(590, 215)
        Me.lblNarrCard6.Name = "lblNarrCard6"
        Me.lblNarrCard6.Size = New System.Drawing.Size(63, 16)
        Me.lblNarrCard6.TabIndex = 15361
        Me.lblNarrCard6.Text = "Narration"
        'lblNarrCard5
        Me.lblNarrCard5.AutoSize = True
        Me.lblNarrCard5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNarrCard5.Location = New System.Drawing.Point(590, 190)
        Me.lblNarrCard5.Name = "lblNarrCard5"
        Me.lblNarrCard5.Size = New System.Drawing.Size(63, 16)
        Me.lblNarrCard5.TabIndex = 15360
        Me.lblNarrCard5.Text = "Narration"
        'lblNarrCard4
        Me.lblNarrCard4.AutoSize = True
        Me.lblNarrCard4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNarrCard4.Location = New System.Drawing.Point(590, 165)
        Me.lblNarrCard4.Name = "lblNarrCard4"
        Me.lblNarrCard4.Size = New System.Drawing.Size(63, 16)
        Me.lblNarrCard4.TabIndex = 15359
        Me.lblNarrCard4.Text = "Narration"
        'lblCaptionCard6
        Me.lblCaptionCard6.AutoSize = True
        Me.lblCaptionCard6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCaptionCard6.Location = New System.Drawing.Point(47, 215)
        Me.lblCaptionCard6.Name = "lblCaptionCard6"
        Me.lblCaptionCard6.Size = New System.Drawing.Size(85, 16)
        Me.lblCaptionCard6.TabIndex = 15358
        Me.lblCaptionCard6.Text = "Credit Card 6"
        'lblCaptionCard5
        Me.lblCaptionCard5.AutoSize = True
        Me.lblCaptionCard5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCaptionCard5.Location = New System.Drawing.Point(47, 190)
        Me.lblCaptionCard5.Name = "lblCaptionCard5"
        Me.lblCaptionCard5.Size = New System.Drawing.Size(85, 16)
        Me.lblCaptionCard5.TabIndex = 15357
        Me.lblCaptionCard5.Text = "Credit Card 5"
        'lblCaptionCard4
        Me.lblCaptionCard4.AutoSize = True
        Me.lblCaptionCard4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCaptionCard4.Location = New System.Drawing.Point(47, 165)
        Me.lblCaptionCard4.Name = "lblCaptionCard4"
        Me.lblCaptionCard4.Size = New System.Drawing.Size(85, 16)
        Me.lblCaptionCard4.TabIndex = 15356
        Me.lblCaptionCard4.Text = "Credit Card 4"
        'lblAccCard9
        Me.lblAccCard9.AutoSize = True
        Me.lblAccCard9.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAccCard9.Location = New System.Drawing.Point(152, 293)
        Me.lblAccCard9.Name = "lblAccCard9"
        Me.lblAccCard9.Size = New System.Drawing.Size(53, 16)
        Me.lblAccCard9.TabIndex = 15382
        Me.lblAccCard9.Text = "Card 9"
        'lblAccCard8
        Me.lblAccCard8.AutoSize = True
        Me.lblAccCard8.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAccCard8.Location = New System.Drawing.Point(152, 268)
        Me.lblAccCard8.Name = "lblAccCard8"
        Me.lblAccCard8.Size = New System.Drawing.Size(53, 16)
        Me.lblAccCard8.TabIndex = 15381
        Me.lblAccCard8.Text = "Card 8"
        'lblAccCard7
        Me.lblAccCard7.AutoSize = True
        Me.lblAccCard7.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAccCard7.Location = New System.Drawing.Point(152, 243)
        Me.lblAccCard7.Name = "lblAccCard7"
        Me.lblAccCard7.Size = New System.Drawing.Size(53, 16)
        Me.lblAccCard7.TabIndex = 15380
        Me.lblAccCard7.Text = "Card 7"
        'lblNarrCard9
        Me.lblNarrCard9.AutoSize = True
        Me.lblNarrCard9.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNarrCard9.Location = New System.Drawing.Point(590, 293)
        Me.lblNarrCard9.Name = "lblNarrCard9"
        Me.lblNarrCard9.Size = New System.Drawing.Size(63, 16)
        Me.lblNarrCard9.TabIndex = 15379
        Me.lblNarrCard9.Text = "Narration"
        'lblNarrCard8
        Me.lblNarrCard8.AutoSize = True
        Me.lblNarrCard8.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNarrCard8.Location = New System.Drawing.Point(590, 268)
        Me.lblNarrCard8.Name = "lblNarrCard8"
        Me.lblNarrCard8.Size = New System.Drawing.Size(63, 16)
        Me.lblNarrCard8.TabIndex = 15378
        Me.lblNarrCard8.Text = "Narration"
        'lblNarrCard7
        Me.lblNarrCard7.AutoSize = True
        Me.lblNarrCard7.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNarrCard7.Location = New System.Drawing.Point(590, 243)
        Me.lblNarrCard7.Name = "lblNarrCard7"
        Me.lblNarrCard7.Size = New System.Drawing.Size(63, 16)
        Me.lblNarrCard7.TabIndex = 15377
        Me.lblNarrCard7.Text = "Narration"
        'lblCaptionCard9
        Me.lblCaptionCard9.AutoSize = True
        Me.lblCaptionCard9.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCaptionCard9.Location = New System.Drawing.Point(47, 293)
        Me.lblCaptionCard9.Name = "lblCaptionCard9"
        Me.lblCaptionCard9.Size = New System.Drawing.Size(85, 16)
        Me.lblCaptionCard9.TabIndex = 15376
        Me.lblCaptionCard9.Text = "Credit Card 9"
        'lblCaptionCard8
        Me.lblCaptionCard8.AutoSize = True
        Me.lblCaptionCard8.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCaptionCard8.Location = New System.Drawing.Point(47, 268)
        Me.lblCaptionCard8.Name = "lblCaptionCard8"
        Me.lblCaptionCard8.Size = New System.Drawing.Size(85, 16)
        Me.lblCaptionCard8.TabIndex = 15375
        Me.lblCaptionCard8.Text = "Credit Card 8"
        'lblCaptionCard7
        Me.lblCaptionCard7.AutoSize = True
        Me.lblCaptionCard7.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCaptionCard7.Location = New System.Drawing.Point(47, 243)
        Me.lblCaptionCard7.Name = "lblCaptionCard7"
        Me.lblCaptionCard7.Size = New System.Drawing.Size(85, 16)
        Me.lblCaptionCard7.TabIndex = 15374
        Me.lblCaptionCard7.Text = "Credit Card 7"
        'lblAccCard10
        Me.lblAccCard10.AutoSize = True
        Me.lblAccCard10.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAccCard10.Location = New System.Drawing.Point(152, 320)
        Me.lblAccCard10.Name = "lblAccCard10"
        Me.lblAccCard10.Size = New System.Drawing.Size(61, 16)
        Me.lblAccCard10.TabIndex = 15388
        Me.lblAccCard10.Text = "Card 10"
        'lblNarrCard10
        Me.lblNarrCard10.AutoSize = True
        Me.lblNarrCard10.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNarrCard10.Location = New System.Drawing.Point(590, 320)
        Me.lblNarrCard10.Name = "lblNarrCard10"
        Me.lblNarrCard10.Size = New System.Drawing.Size(63, 16)
        Me.lblNarrCard10.TabIndex = 15387
        Me.lblNarrCard10.Text = "Narration"
        'lblCaptionCard10
        Me.lblCaptionCard10.AutoSize = True
        Me.lblCaptionCard10.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCaptionCard10.Location = New System.Drawing.Point(47, 320)
        Me.lblCaptionCard10.Name = "lblCaptionCard10"
        Me.lblCaptionCard10.Size = New System.Drawing.Size(84, 16)
        Me.lblCaptionCard10.TabIndex = 15386
        Me.lblCaptionCard10.Text = "Default Cash"
        'txtAccCash
        Me.txtAccCash.BlockMasterType_CodeAllocate = CType(0, Long)
        Me.txtAccCash.ListBinMC_CodeAllocate = CType(201, Long)
        Me.txtAccCash.ListLoadType = CybeVia.ListLoadType.Account
        Me.txtAccCash.ListParameterGrpCode_CodeAllocate = CType(-1, Long)
        Me.txtAccCash.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.txtAccCash.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.txtAccCash.Location = New System.Drawing.Point(155, 63)
        Me.txtAccCash.Name = "txtAccCash"
        Me.txtAccCash.Size = New System.Drawing.Size(288, 22)
        Me.txtAccCash.TabIndex = 0
        Me.txtAccCash.TextControl = ""
        Me.txtAccCash.TextGridListName = ""
        Me.txtAccCash.TextListBefore = ""
        Me.txtAccCash.TextListHeight = 114
        Me.txtAccCash.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtAccCash.TextListValid = CybeVia.TextListValid.ValidTrue
        Me.txtAccCash.Visible = False
        'txtAccCard1
        Me.txtAccCard1.BlockMasterType_CodeAllocate = CType(0, Long)
        Me.txtAccCard1.ListBinMC_CodeAllocate = CType(201, Long)
        Me.txtAccCard1.ListLoadType = CybeVia.ListLoadType.Account
        Me.txtAccCard1.ListParameterGrpCode_CodeAllocate = CType(-1, Long)
        Me.txtAccCard1.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.txtAccCard1.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.txtAccCard1.Location = New System.Drawing.Point(155, 90)
        Me.txtAccCard1.Name = "txtAccCard1"
        Me.txtAccCard1.Size = New System.Drawing.Size(288, 22)
        Me.txtAccCard1.TabIndex = 3
        Me.txtAccCard1.TextControl = ""
        Me.txtAccCard1.TextGridListName = ""
        Me.txtAccCard1.TextListBefore = ""
        Me.txtAccCard1.TextListHeight = 114
        Me.txtAccCard1.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtAccCard1.TextListValid = CybeVia.TextListValid.ValidTrue
        Me.txtAccCard1.Visible = False
        'txtAccCard2
        Me.txtAccCard2.BlockMasterType_CodeAllocate = CType(0, Long)
        Me.txtAccCard2.ListBinMC_CodeAllocate = CType(201, Long)
        Me.txtAccCard2.ListLoadType = CybeVia.ListLoadType.Account
        Me.txtAccCard2.ListParameterGrpCode_CodeAllocate = CType(-1, Long)
        Me.txtAccCard2.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.txtAccCard2.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.txtAccCard2.Location = New System.Drawing.Point(155, 115)
        Me.txtAccCard2.Name = "txtAccCard2"
        Me.txtAccCard2.Size = New System.Drawing.Size(288, 22)
        Me.txtAccCard2.TabIndex = 6
        Me.txtAccCard2.TextControl = ""
        Me.txtAccCard2.TextGridListName = ""
        Me.txtAccCard2.TextListBefore = ""
        Me.txtAccCard2.TextListHeight = 114
        Me.txtAccCard2.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtAccCard2.TextListValid = CybeVia.TextListValid.ValidTrue
        Me.txtAccCard2.Visible = False
        'txtAccCard3
        Me.txtAccCard3.BlockMasterType_CodeAllocate = CType(0, Long)
        Me.txtAccCard3.ListBinMC_CodeAllocate = CType(201, Long)
        Me.txtAccCard3.ListLoadType = CybeVia.ListLoadType.Account
        Me.txtAccCard3.ListParameterGrpCode_CodeAllocate = CType(-1, Long)
        Me.txtAccCard3.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.txtAccCard3.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.txtAccCard3.Location = New System.Drawing.Point(155, 140)
        Me.txtAccCard3.Name = "txtAccCard3"
        Me.txtAccCard3.Size = New System.Drawing.Size(288, 22)
        Me.txtAccCard3.TabIndex = 9
        Me.txtAccCard3.TextControl = ""
        Me.txtAccCard3.TextGridListName = ""
        Me.txtAccCard3.TextListBefore = ""
        Me.txtAccCard3.TextListHeight = 114
        Me.txtAccCard3.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtAccCard3.TextListValid = CybeVia.TextListValid.ValidTrue
        Me.txtAccCard3.Visible = False
        'txtAccCard4
        Me.txtAccCard4.BlockMasterType_CodeAllocate = CType(0, Long)
        Me.txtAccCard4.ListBinMC_CodeAllocate = CType(201, Long)
        Me.txtAccCard4.ListLoadType = CybeVia.ListLoadType.Account
        Me.txtAccCard4.ListParameterGrpCode_CodeAllocate = CType(-1, Long)
        Me.txtAccCard4.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.txtAccCard4.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.txtAccCard4.Location = New System.Drawing.Point(155, 165)
        Me.txtAccCard4.Name = "txtAccCard4"
        Me.txtAccCard4.Size = New System.Drawing.Size(288, 22)
        Me.txtAccCard4.TabIndex = 12
        Me.txtAccCard4.TextControl = ""
        Me.txtAccCard4.TextGridListName = ""
        Me.txtAccCard4.TextListBefore = ""
        Me.txtAccCard4.TextListHeight = 114
        Me.txtAccCard4.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtAccCard4.TextListValid = CybeVia.TextListValid.ValidTrue
        Me.txtAccCard4.Visible = False
        'txtAccCard5
        Me.txtAccCard5.BlockMasterType_CodeAllocate = CType(0, Long)
        Me.txtAccCard5.ListBinMC_CodeAllocate = CType(201, Long)
        Me.txtAccCard5.ListLoadType = CybeVia.ListLoadType.Account
        Me.txtAccCard5.ListParameterGrpCode_CodeAllocate = CType(-1, Long)
        Me.txtAccCard5.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.txtAccCard5.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.txtAccCard5.Location = New System.Drawing.Point(155, 190)
        Me.txtAccCard5.Name = "txtAccCard5"
        Me.txtAccCard5.Size = New System.Drawing.Size(288, 22)
        Me.txtAccCard5.TabIndex = 15
        Me.txtAccCard5.TextControl = ""
        Me.txtAccCard5.TextGridListName = ""
        Me.txtAccCard5.TextListBefore = ""
        Me.txtAccCard5.TextListHeight = 114
        Me.txtAccCard5.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtAccCard5.TextListValid = CybeVia.TextListValid.ValidTrue
        Me.txtAccCard5.Visible = False
        'txtAccCard6
        Me.txtAccCard6.BlockMasterType_CodeAllocate = CType(0, Long)
        Me.txtAccCard6.ListBinMC_CodeAllocate = CType(201, Long)
        Me.txtAccCard6.ListLoadType = CybeVia.ListLoadType.Account
        Me.txtAccCard6.ListParameterGrpCode_CodeAllocate = CType(-1, Long)
        Me.txtAccCard6.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.txtAccCard6.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.txtAccCard6.Location = New System.Drawing.Point(155, 215)
        Me.txtAccCard6.Name = "txtAccCard6"
        Me.txtAccCard6.Size = New System.Drawing.Size(288, 22)
        Me.txtAccCard6.TabIndex = 18
        Me.txtAccCard6.TextControl = ""
        Me.txtAccCard6.TextGridListName = ""
        Me.txtAccCard6.TextListBefore = ""
        Me.txtAccCard6.TextListHeight = 114
        Me.txtAccCard6.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtAccCard6.TextListValid = CybeVia.TextListValid.ValidTrue
        Me.txtAccCard6.Visible = False
        'txtAccCard7
        Me.txtAccCard7.BlockMasterType_CodeAllocate = CType(0, Long)
        Me.txtAccCard7.ListBinMC_CodeAllocate = CType(201, Long)
        Me.txtAccCard7.ListLoadType = CybeVia.ListLoadType.Account
        Me.txtAccCard7.ListParameterGrpCode_CodeAllocate = CType(-1, Long)
        Me.txtAccCard7.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.txtAccCard7.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.txtAccCard7.Location = New System.Drawing.Point(155, 243)
        Me.txtAccCard7.Name = "txtAccCard7"
        Me.txtAccCard7.Size = New System.Drawing.Size(288, 22)
        Me.txtAccCard7.TabIndex = 21
        Me.txtAccCard7.TextControl = ""
        Me.txtAccCard7.TextGridListName = ""
        Me.txtAccCard7.TextListBefore = ""
        Me.txtAccCard7.TextListHeight = 114
        Me.txtAccCard7.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtAccCard7.TextListValid = CybeVia.TextListValid.ValidTrue
        Me.txtAccCard7.Visible = False
        'txtAccCard8
        Me.txtAccCard8.BlockMasterType_CodeAllocate = CType(0, Long)
        Me.txtAccCard8.ListBinMC_CodeAllocate = CType(201, Long)
        Me.txtAccCard8.ListLoadType = CybeVia.ListLoadType.Account
        Me.txtAccCard8.ListParameterGrpCode_CodeAllocate = CType(-1, Long)
        Me.txtAccCard8.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.txtAccCard8.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.txtAccCard8.Location = New System.Drawing.Point(155, 268)
        Me.txtAccCard8.Name = "txtAccCard8"
        Me.txtAccCard8.Size = New System.Drawing.Size(288, 22)
        Me.txtAccCard8.TabIndex = 24
        Me.txtAccCard8.TextControl = ""
        Me.txtAccCard8.TextGridListName = ""
        Me.txtAccCard8.TextListBefore = ""
        Me.txtAccCard8.TextListHeight = 114
        Me.txtAccCard8.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtAccCard8.TextListValid = CybeVia.TextListValid.ValidTrue
        Me.txtAccCard8.Visible = False
        'txtAccCard9
        Me.txtAccCard9.BlockMasterType_CodeAllocate = CType(0, Long)
        Me.txtAccCard9.ListBinMC_CodeAllocate = CType(201, Long)
        Me.txtAccCard9.ListLoadType = CybeVia.ListLoadType.Account
        Me.txtAccCard9.ListParameterGrpCode_CodeAllocate = CType(-1, Long)
        Me.txtAccCard9.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.txtAccCard9.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.txtAccCard9.Location = New System.Drawing.Point(155, 293)
        Me.txtAccCard9.Name = "txtAccCard9"
        Me.txtAccCard9.Size = New System.Drawing.Size(288, 22)
        Me.txtAccCard9.TabIndex = 27
        Me.txtAccCard9.TextControl = ""
        Me.txtAccCard9.TextGridListName = ""
        Me.txtAccCard9.TextListBefore = ""
        Me.txtAccCard9.TextListHeight = 114
        Me.txtAccCard9.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtAccCard9.TextListValid = CybeVia.TextListValid.ValidTrue
        Me.txtAccCard9.Visible = False
        'txtAccCard10
        Me.txtAccCard10.BlockMasterType_CodeAllocate = CType(0, Long)
        Me.txtAccCard10.ListBinMC_CodeAllocate = CType(201, Long)
        Me.txtAccCard10.ListLoadType = CybeVia.ListLoadType.Account
        Me.txtAccCard10.ListParameterGrpCode_CodeAllocate = CType(-1, Long)
        Me.txtAccCard10.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.txtAccCard10.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.txtAccCard10.Location = New System.Drawing.Point(155, 320)
        Me.txtAccCard10.Name = "txtAccCard10"
        Me.txtAccCard10.Size = New System.Drawing.Size(288, 22)
        Me.txtAccCard10.TabIndex = 30
        Me.txtAccCard10.TextControl = ""
        Me.txtAccCard10.TextGridListName = ""
        Me.txtAccCard10.TextListBefore = ""
        Me.txtAccCard10.TextListHeight = 114
        Me.txtAccCard10.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtAccCard10.TextListValid = CybeVia.TextListValid.ValidTrue
        Me.txtAccCard10.Visible = False
        'txtAccCheque
        Me.txtAccCheque.BlockMasterType_CodeAllocate = CType(0, Long)
        Me.txtAccCheque.ListBinMC_CodeAllocate = CType(201, Long)
        Me.txtAccCheque.ListLoadType = CybeVia.ListLoadType.Account
        Me.txtAccCheque.ListParameterGrpCode_CodeAllocate = CType(-1, Long)
        Me.txtAccCheque.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.txtAccCheque.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.txtAccCheque.Location = New System.Drawing.Point(155, 345)
        Me.txtAccCheque.Name = "txtAccCheque"
        Me.txtAccCheque.Size = New System.Drawing.Size(288, 22)
        Me.txtAccCheque.TabIndex = 33
        Me.txtAccCheque.TextControl = ""
        Me.txtAccCheque.TextGridListName = ""
        Me.txtAccCheque.TextListBefore = ""
        Me.txtAccCheque.TextListHeight = 114
        Me.txtAccCheque.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtAccCheque.TextListValid = CybeVia.TextListValid.ValidTrue
        Me.txtAccCheque.Visible = False
        'txtAccParty
        Me.txtAccParty.BlockMasterType_CodeAllocate = CType(0, Long)
        Me.txtAccParty.ListBinMC_CodeAllocate = CType(201, Long)
        Me.txtAccParty.ListLoadType = CybeVia.ListLoadType.Account
        Me.txtAccParty.ListParameterGrpCode_CodeAllocate = CType(-1, Long)
        Me.txtAccParty.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.txtAccParty.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.txtAccParty.Location = New System.Drawing.Point(177, 370)
        Me.txtAccParty.Name = "txtAccParty"
        Me.txtAccParty.Size = New System.Drawing.Size(288, 22)
        Me.txtAccParty.TabIndex = 36
        Me.txtAccParty.TextControl = ""
        Me.txtAccParty.TextGridListName = ""
        Me.txtAccParty.TextListBefore = ""
        Me.txtAccParty.TextListHeight = 114
        Me.txtAccParty.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtAccParty.TextListValid = CybeVia.TextListValid.ValidTrue
        Me.txtAccParty.Visible = False
        'txtCashAmt
        Me.txtCashAmt.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtCashAmt.Location = New System.Drawing.Point(458, 66)
        Me.txtCashAmt.Name = "txtCashAmt"
        Me.txtCashAmt.Size = New System.Drawing.Size(116, 25)
        Me.txtCashAmt.TabIndex = 1
        Me.txtCashAmt.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtCashAmt.TextControl = "0.00"
        Me.txtCashAmt.TextDecimalLen = 2
        Me.txtCashAmt.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtCashAmt.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtCashAmt.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtCashAmt.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtCashAmt.TextLoadType = CybeVia.TextLoadType.NumbericDeci
        Me.txtCashAmt.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtCashAmt.TextMaxLength = 0
        Me.txtCashAmt.TextPasswordChar = Nothing
        'txtCardAmt
        Me.txtCardAmt.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtCardAmt.Location = New System.Drawing.Point(458, 90)
        Me.txtCardAmt.Name = "txtCardAmt"
        Me.txtCardAmt.Size = New System.Drawing.Size(116, 25)
        Me.txtCardAmt.TabIndex = 4
        Me.txtCardAmt.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtCardAmt.TextControl = "0.00"
        Me.txtCardAmt.TextDecimalLen = 2
        Me.txtCardAmt.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtCardAmt.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtCardAmt.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtCardAmt.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtCardAmt.TextLoadType = CybeVia.TextLoadType.NumbericDeci
        Me.txtCardAmt.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtCardAmt.TextMaxLength = 0
        Me.txtCardAmt.TextPasswordChar = Nothing
        'txtCard2Amt
        Me.txtCard2Amt.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtCard2Amt.Location = New System.Drawing.Point(458, 115)
        Me.txtCard2Amt.Name = "txtCard2Amt"
        Me.txtCard2Amt.Size = New System.Drawing.Size(116, 25)
        Me.txtCard2Amt.TabIndex = 7
        Me.txtCard2Amt.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtCard2Amt.TextControl = "0.00"
        Me.txtCard2Amt.TextDecimalLen = 2
        Me.txtCard2Amt.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtCard2Amt.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtCard2Amt.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtCard2Amt.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtCard2Amt.TextLoadType = CybeVia.TextLoadType.NumbericDeci
        Me.txtCard2Amt.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtCard2Amt.TextMaxLength = 0
        Me.txtCard2Amt.TextPasswordChar = Nothing
        'txtCard3Amt
        Me.txtCard3Amt.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtCard3Amt.Location = New System.Drawing.Point(458, 140)
        Me.txtCard3Amt.Name = "txtCard3Amt"
        Me.txtCard3Amt.Size = New System.Drawing.Size(116, 25)
        Me.txtCard3Amt.TabIndex = 10
        Me.txtCard3Amt.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtCard3Amt.TextControl = "0.00"
        Me.txtCard3Amt.TextDecimalLen = 2
        Me.txtCard3Amt.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtCard3Amt.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtCard3Amt.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtCard3Amt.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtCard3Amt.TextLoadType = CybeVia.TextLoadType.NumbericDeci
        Me.txtCard3Amt.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtCard3Amt.TextMaxLength = 0
        Me.txtCard3Amt.TextPasswordChar = Nothing
        'txtCard4Amt
        Me.txtCard4Amt.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtCard4Amt.Location = New System.Drawing.Point(458, 165)
        Me.txtCard4Amt.Name = "txtCard4Amt"
        Me.txtCard4Amt.Size = New System.Drawing.Size(116, 25)
        Me.txtCard4Amt.TabIndex = 13
        Me.txtCard4Amt.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtCard4Amt.TextControl = "0.00"
        Me.txtCard4Amt.TextDecimalLen = 2
        Me.txtCard4Amt.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtCard4Amt.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtCard4Amt.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtCard4Amt.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtCard4Amt.TextLoadType = CybeVia.TextLoadType.NumbericDeci
        Me.txtCard4Amt.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtCard4Amt.TextMaxLength = 0
        Me.txtCard4Amt.TextPasswordChar = Nothing
        'txtCard5Amt
        Me.txtCard5Amt.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtCard5Amt.Location = New System.Drawing.Point(458, 190)
        Me.txtCard5Amt.Name = "txtCard5Amt"
        Me.txtCard5Amt.Size = New System.Drawing.Size(116, 25)
        Me.txtCard5Amt.TabIndex = 16
        Me.txtCard5Amt.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtCard5Amt.TextControl = "0.00"
        Me.txtCard5Amt.TextDecimalLen = 2
        Me.txtCard5Amt.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtCard5Amt.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtCard5Amt.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtCard5Amt.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtCard5Amt.TextLoadType = CybeVia.TextLoadType.NumbericDeci
        Me.txtCard5Amt.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtCard5Amt.TextMaxLength = 0
        Me.txtCard5Amt.TextPasswordChar = Nothing
        'txtCard6Amt
        Me.txtCard6Amt.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtCard6Amt.Location = New System.Drawing.Point(458, 215)
        Me.txtCard6Amt.Name = "txtCard6Amt"
        Me.txtCard6Amt.Size = New System.Drawing.Size(116, 25)
        Me.txtCard6Amt.TabIndex = 19
        Me.txtCard6Amt.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtCard6Amt.TextControl = "0.00"
        Me.txtCard6Amt.TextDecimalLen = 2
        Me.txtCard6Amt.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtCard6Amt.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtCard6Amt.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtCard6Amt.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtCard6Amt.TextLoadType = CybeVia.TextLoadType.NumbericDeci
        Me.txtCard6Amt.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtCard6Amt.TextMaxLength = 0
        Me.txtCard6Amt.TextPasswordChar = Nothing
        'txtCard7Amt
        Me.txtCard7Amt.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtCard7Amt.Location = New System.Drawing.Point(458, 243)
        Me.txtCard7Amt.Name = "txtCard7Amt"
        Me.txtCard7Amt.Size = New System.Drawing.Size(116, 25)
        Me.txtCard7Amt.TabIndex = 22
        Me.txtCard7Amt.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtCard7Amt.TextControl = "0.00"
        Me.txtCard7Amt.TextDecimalLen = 2
        Me.txtCard7Amt.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtCard7Amt.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtCard7Amt.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtCard7Amt.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtCard7Amt.TextLoadType = CybeVia.TextLoadType.NumbericDeci
        Me.txtCard7Amt.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtCard7Amt.TextMaxLength = 0
        Me.txtCard7Amt.TextPasswordChar = Nothing
        'txtCard8Amt
        Me.txtCard8Amt.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtCard8Amt.Location = New System.Drawing.Point(458, 268)
        Me.txtCard8Amt.Name = "txtCard8Amt"
        Me.txtCard8Amt.Size = New System.Drawing.Size(116, 25)
        Me.txtCard8Amt.TabIndex = 25
        Me.txtCard8Amt.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtCard8Amt.TextControl = "0.00"
        Me.txtCard8Amt.TextDecimalLen = 2
        Me.txtCard8Amt.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtCard8Amt.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtCard8Amt.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtCard8Amt.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtCard8Amt.TextLoadType = CybeVia.TextLoadType.NumbericDeci
        Me.txtCard8Amt.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtCard8Amt.TextMaxLength = 0
        Me.txtCard8Amt.TextPasswordChar = Nothing
        'txtCard9Amt
        Me.txtCard9Amt.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtCard9Amt.Location = New System.Drawing.Point(458, 293)
        Me.txtCard9Amt.Name = "txtCard9Amt"
        Me.txtCard9Amt.Size = New System.Drawing.Size(116, 25)
        Me.txtCard9Amt.TabIndex = 28
        Me.txtCard9Amt.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtCard9Amt.TextControl = "0.00"
        Me.txtCard9Amt.TextDecimalLen = 2
        Me.txtCard9Amt.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtCard9Amt.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtCard9Amt.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtCard9Amt.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtCard9Amt.TextLoadType = CybeVia.TextLoadType.NumbericDeci
        Me.txtCard9Amt.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtCard9Amt.TextMaxLength = 0
        Me.txtCard9Amt.TextPasswordChar = Nothing
        'txtCard10Amt
        Me.txtCard10Amt.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtCard10Amt.Location = New System.Drawing.Point(458, 320)
        Me.txtCard10Amt.Name = "txtCard10Amt"
        Me.txtCard10Amt.Size = New System.Drawing.Size(116, 25)
        Me.txtCard10Amt.TabIndex = 31
        Me.txtCard10Amt.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtCard10Amt.TextControl = "0.00"
        Me.txtCard10Amt.TextDecimalLen = 2
        Me.txtCard10Amt.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtCard10Amt.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtCard10Amt.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtCard10Amt.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtCard10Amt.TextLoadType = CybeVia.TextLoadType.NumbericDeci
        Me.txtCard10Amt.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtCard10Amt.TextMaxLength = 0
        Me.txtCard10Amt.TextPasswordChar = Nothing
        'txtChequeAmt
        Me.txtChequeAmt.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtChequeAmt.Location = New System.Drawing.Point(458, 345)
        Me.txtChequeAmt.Name = "txtChequeAmt"
        Me.txtChequeAmt.Size = New System.Drawing.Size(116, 25)
        Me.txtChequeAmt.TabIndex = 34
        Me.txtChequeAmt.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtChequeAmt.TextControl = "0.00"
        Me.txtChequeAmt.TextDecimalLen = 2
        Me.txtChequeAmt.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtChequeAmt.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtChequeAmt.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtChequeAmt.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtChequeAmt.TextLoadType = CybeVia.TextLoadType.NumbericDeci
        Me.txtChequeAmt.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtChequeAmt.TextMaxLength = 0
        Me.txtChequeAmt.TextPasswordChar = Nothing
        'txtPartyAmt
        Me.txtPartyAmt.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtPartyAmt.Location = New System.Drawing.Point(458, 367)
        Me.txtPartyAmt.Name = "txtPartyAmt"
        Me.txtPartyAmt.Size = New System.Drawing.Size(116, 25)
        Me.txtPartyAmt.TabIndex = 37
        Me.txtPartyAmt.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtPartyAmt.TextControl = "0.00"
        Me.txtPartyAmt.TextDecimalLen = 2
        Me.txtPartyAmt.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtPartyAmt.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtPartyAmt.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtPartyAmt.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtPartyAmt.TextLoadType = CybeVia.TextLoadType.NumbericDeci
        Me.txtPartyAmt.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtPartyAmt.TextMaxLength = 0
        Me.txtPartyAmt.TextPasswordChar = Nothing
        'txtNarrCard10
        Me.txtNarrCard10.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtNarrCard10.Location = New System.Drawing.Point(697, 320)
        Me.txtNarrCard10.Name = "txtNarrCard10"
        Me.txtNarrCard10.Size = New System.Drawing.Size(290, 25)
        Me.txtNarrCard10.TabIndex = 32
        Me.txtNarrCard10.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtNarrCard10.TextControl = ""
        Me.txtNarrCard10.TextDecimalLen = 2
        Me.txtNarrCard10.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtNarrCard10.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtNarrCard10.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtNarrCard10.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtNarrCard10.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtNarrCard10.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtNarrCard10.TextMaxLength = 0
        Me.txtNarrCard10.TextPasswordChar = Nothing
        'txtNarrCard9
        Me.txtNarrCard9.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtNarrCard9.Location = New System.Drawing.Point(697, 293)
        Me.txtNarrCard9.Name = "txtNarrCard9"
        Me.txtNarrCard9.Size = New System.Drawing.Size(290, 25)
        Me.txtNarrCard9.TabIndex = 29
        Me.txtNarrCard9.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtNarrCard9.TextControl = ""
        Me.txtNarrCard9.TextDecimalLen = 2
        Me.txtNarrCard9.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtNarrCard9.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtNarrCard9.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtNarrCard9.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtNarrCard9.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtNarrCard9.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtNarrCard9.TextMaxLength = 0
        Me.txtNarrCard9.TextPasswordChar = Nothing
        'txtNarrCard8
        Me.txtNarrCard8.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtNarrCard8.Location = New System.Drawing.Point(697, 268)
        Me.txtNarrCard8.Name = "txtNarrCard8"
        Me.txtNarrCard8.Size = New System.Drawing.Size(290, 25)
        Me.txtNarrCard8.TabIndex = 26
        Me.txtNarrCard8.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtNarrCard8.TextControl = ""
        Me.txtNarrCard8.TextDecimalLen = 2
        Me.txtNarrCard8.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtNarrCard8.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtNarrCard8.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtNarrCard8.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtNarrCard8.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtNarrCard8.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtNarrCard8.TextMaxLength = 0
        Me.txtNarrCard8.TextPasswordChar = Nothing
        'txtNarrCard7
        Me.txtNarrCard7.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtNarrCard7.Location = New System.Drawing.Point(697, 243)
        Me.txtNarrCard7.Name = "txtNarrCard7"
        Me.txtNarrCard7.Size = New System.Drawing.Size(290, 25)
        Me.txtNarrCard7.TabIndex = 23
        Me.txtNarrCard7.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtNarrCard7.TextControl = ""
        Me.txtNarrCard7.TextDecimalLen = 2
        Me.txtNarrCard7.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtNarrCard7.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtNarrCard7.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtNarrCard7.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtNarrCard7.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtNarrCard7.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtNarrCard7.TextMaxLength = 0
        Me.txtNarrCard7.TextPasswordChar = Nothing
        'txtNarrCard6
        Me.txtNarrCard6.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtNarrCard6.Location = New System.Drawing.Point(697, 215)
        Me.txtNarrCard6.Name = "txtNarrCard6"
        Me.txtNarrCard6.Size = New System.Drawing.Size(290, 25)
        Me.txtNarrCard6.TabIndex = 20
        Me.txtNarrCard6.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtNarrCard6.TextControl = ""
        Me.txtNarrCard6.TextDecimalLen = 2
        Me.txtNarrCard6.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtNarrCard6.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtNarrCard6.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtNarrCard6.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtNarrCard6.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtNarrCard6.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtNarrCard6.TextMaxLength = 0
        Me.txtNarrCard6.TextPasswordChar = Nothing
        'txtNarrCard5
        Me.txtNarrCard5.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtNarrCard5.Location = New System.Drawing.Point(697, 190)
        Me.txtNarrCard5.Name = "txtNarrCard5"
        Me.txtNarrCard5.Size = New System.Drawing.Size(290, 25)
        Me.txtNarrCard5.TabIndex = 17
        Me.txtNarrCard5.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtNarrCard5.TextControl = ""
        Me.txtNarrCard5.TextDecimalLen = 2
        Me.txtNarrCard5.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtNarrCard5.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtNarrCard5.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtNarrCard5.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtNarrCard5.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtNarrCard5.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtNarrCard5.TextMaxLength = 0
        Me.txtNarrCard5.TextPasswordChar = Nothing
        'txtNarrCard4
        Me.txtNarrCard4.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtNarrCard4.Location = New System.Drawing.Point(697, 165)
        Me.txtNarrCard4.Name = "txtNarrCard4"
        Me.txtNarrCard4.Size = New System.Drawing.Size(290, 25)
        Me.txtNarrCard4.TabIndex = 14
        Me.txtNarrCard4.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtNarrCard4.TextControl = ""
        Me.txtNarrCard4.TextDecimalLen = 2
        Me.txtNarrCard4.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtNarrCard4.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtNarrCard4.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtNarrCard4.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtNarrCard4.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtNarrCard4.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtNarrCard4.TextMaxLength = 0
        Me.txtNarrCard4.TextPasswordChar = Nothing
        'txtNarrCheque
        Me.txtNarrCheque.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtNarrCheque.Location = New System.Drawing.Point(697, 345)
        Me.txtNarrCheque.Name = "txtNarrCheque"
        Me.txtNarrCheque.Size = New System.Drawing.Size(290, 25)
        Me.txtNarrCheque.TabIndex = 35
        Me.txtNarrCheque.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtNarrCheque.TextControl = ""
        Me.txtNarrCheque.TextDecimalLen = 2
        Me.txtNarrCheque.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtNarrCheque.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtNarrCheque.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtNarrCheque.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtNarrCheque.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtNarrCheque.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtNarrCheque.TextMaxLength = 0
        Me.txtNarrCheque.TextPasswordChar = Nothing
        'txtNarrCard3
        Me.txtNarrCard3.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtNarrCard3.Location = New System.Drawing.Point(697, 140)
        Me.txtNarrCard3.Name = "txtNarrCard3"
        Me.txtNarrCard3.Size = New System.Drawing.Size(290, 25)
        Me.txtNarrCard3.TabIndex = 11
        Me.txtNarrCard3.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtNarrCard3.TextControl = ""
        Me.txtNarrCard3.TextDecimalLen = 2
        Me.txtNarrCard3.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtNarrCard3.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtNarrCard3.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtNarrCard3.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtNarrCard3.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtNarrCard3.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtNarrCard3.TextMaxLength = 0
        Me.txtNarrCard3.TextPasswordChar = Nothing
        'txtNarrCard2
        Me.txtNarrCard2.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtNarrCard2.Location = New System.Drawing.Point(697, 115)
        Me.txtNarrCard2.Name = "txtNarrCard2"
        Me.txtNarrCard2.Size = New System.Drawing.Size(290, 25)
        Me.txtNarrCard2.TabIndex = 8
        Me.txtNarrCard2.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtNarrCard2.TextControl = ""
        Me.txtNarrCard2.TextDecimalLen = 2
        Me.txtNarrCard2.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtNarrCard2.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtNarrCard2.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtNarrCard2.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtNarrCard2.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtNarrCard2.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtNarrCard2.TextMaxLength = 0
        Me.txtNarrCard2.TextPasswordChar = Nothing
        'txtNarrCard1
        Me.txtNarrCard1.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtNarrCard1.Location = New System.Drawing.Point(697, 90)
        Me.txtNarrCard1.Name = "txtNarrCard1"
        Me.txtNarrCard1.Size = New System.Drawing.Size(290, 25)
        Me.txtNarrCard1.TabIndex = 5
        Me.txtNarrCard1.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtNarrCard1.TextControl = ""
        Me.txtNarrCard1.TextDecimalLen = 2
        Me.txtNarrCard1.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtNarrCard1.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtNarrCard1.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtNarrCard1.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtNarrCard1.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtNarrCard1.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtNarrCard1.TextMaxLength = 0
        Me.txtNarrCard1.TextPasswordChar = Nothing
        'txtNarrCash
        Me.txtNarrCash.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtNarrCash.Location = New System.Drawing.Point(697, 66)
        Me.txtNarrCash.Name = "txtNarrCash"
        Me.txtNarrCash.Size = New System.Drawing.Size(290, 25)
        Me.txtNarrCash.TabIndex = 2
        Me.txtNarrCash.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtNarrCash.TextControl = ""
        Me.txtNarrCash.TextDecimalLen = 2
        Me.txtNarrCash.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtNarrCash.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtNarrCash.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtNarrCash.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtNarrCash.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtNarrCash.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtNarrCash.TextMaxLength = 0
        Me.txtNarrCash.TextPasswordChar = Nothing
        'KpGroup2
        Me.KpGroup2.Location = New System.Drawing.Point(27, 43)
        Me.KpGroup2.Name = "KpGroup2"
        Me.KpGroup2.Size = New System.Drawing.Size(972, 370)
        Me.KpGroup2.TabIndex = 15232
        Me.KpGroup2.TextControl = "Settlement Details"
        'frmSettlementUpdate2
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1012, 480)
        Me.Controls.Add(Me.txtAccCash)
        Me.Controls.Add(Me.txtAccCard1)
        Me.Controls.Add(Me.txtAccCard2)
        Me.Controls.Add(Me.txtAccCard3)
        Me.Controls.Add(Me.txtAccCard4)
        Me.Controls.Add(Me.txtAccCard5)
        Me.Controls.Add(Me.txtAccCard6)
        Me.Controls.Add(Me.txtAccCard7)
        Me.Controls.Add(Me.txtAccCard8)
        Me.Controls.Add(Me.txtAccCard9)
        Me.Controls.Add(Me.txtAccCard10)
        Me.Controls.Add(Me.txtAccCheque)
        Me.Controls.Add(Me.txtAccParty)
        Me.Controls.Add(Me.txtCashAmt)
        Me.Controls.Add(Me.txtCardAmt)
        Me.Controls.Add(Me.txtCard2Amt)
        Me.Controls.Add(Me.txtCard3Amt)
        Me.Controls.Add(Me.txtCard4Amt)
        Me.Controls.Add(Me.txtCard5Amt)
        Me.Controls.Add(Me.txtCard6Amt)
        Me.Controls.Add(Me.txtCard7Amt)
        Me.Controls.Add(Me.txtCard8Amt)
        Me.Controls.Add(Me.txtCard9Amt)
        Me.Controls.Add(Me.txtCard10Amt)
        Me.Controls.Add(Me.txtChequeAmt)
        Me.Controls.Add(Me.txtPartyAmt)
        Me.Controls.Add(Me.lblAccCash)
        Me.Controls.Add(Me.lblAccCard10)
        Me.Controls.Add(Me.txtNarrCard10)
        Me.Controls.Add(Me.lblNarrCard10)
        Me.Controls.Add(Me.lblCaptionCard10)
        Me.Controls.Add(Me.lblAccCard9)
        Me.Controls.Add(Me.lblAccCard8)
        Me.Controls.Add(Me.lblAccCard7)
        Me.Controls.Add(Me.txtNarrCard9)
        Me.Controls.Add(Me.lblNarrCard9)
        Me.Controls.Add(Me.txtNarrCard8)
        Me.Controls.Add(Me.lblNarrCard8)
        Me.Controls.Add(Me.txtNarrCard7)
        Me.Controls.Add(Me.lblNarrCard7)
        Me.Controls.Add(Me.lblCaptionCard9)
        Me.Controls.Add(Me.lblCaptionCard8)
        Me.Controls.Add(Me.lblCaptionCard7)
        Me.Controls.Add(Me.lblAccCard6)
        Me.Controls.Add(Me.lblAccCard5)
        Me.Controls.Add(Me.lblAccCard4)
        Me.Controls.Add(Me.txtNarrCard6)
        Me.Controls.Add(Me.lblNarrCard6)
        Me.Controls.Add(Me.txtNarrCard5)
        Me.Controls.Add(Me.lblNarrCard5)
        Me.Controls.Add(Me.txtNarrCard4)
        Me.Controls.Add(Me.lblNarrCard4)
        Me.Controls.Add(Me.lblCaptionCard6)
        Me.Controls.Add(Me.lblCaptionCard5)
        Me.Controls.Add(Me.lblCaptionCard4)
        Me.Controls.Add(Me.lblAccParty)
        Me.Controls.Add(Me.lblAccCheque)
        Me.Controls.Add(Me.lblAccCard3)
        Me.Controls.Add(Me.lblAccCard2)
        Me.Controls.Add(Me.lblAccCard1)
        Me.Controls.Add(Me.lblAdjust)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.cmdQuit)
        Me.Controls.Add(Me.txtNarrCheque)
        Me.Controls.Add(Me.lblNarrCheque)
        Me.Controls.Add(Me.txtNarrCard3)
        Me.Controls.Add(Me.lblNarrCard3)
        Me.Controls.Add(Me.txtNarrCard2)
        Me.Controls.Add(Me.lblNarrCard2)
        Me.Controls.Add(Me.txtNarrCard1)
        Me.Controls.Add(Me.lblNarrCard1)
        Me.Controls.Add(Me.txtNarrCash)
        Me.Controls.Add(Me.lblNarrCash)
        Me.Controls.Add(Me.lblCaptionParty)
        Me.Controls.Add(Me.lblCaptionCheque)
        Me.Controls.Add(Me.lblCaptionCard3)
        Me.Controls.Add(Me.lblCaptionCard2)
        Me.Controls.Add(Me.lblCaptionCard1)
        Me.Controls.Add(Me.lblTotalAmt)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.lblTitle)
        Me.Controls.Add(Me.lblCaptionCash)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.KpGroup2)
        Me.Controls.Add(Me.PictureBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.KeyPreview = True
        Me.Name = "frmSettlementUpdate2"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "frmVchSettlement"
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
