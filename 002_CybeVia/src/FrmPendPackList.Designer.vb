<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmPendPackList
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
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.lblp = New System.Windows.Forms.PictureBox()
        Me.PictureBottom = New System.Windows.Forms.PictureBox()
        Me.lblBottom = New System.Windows.Forms.Label()
        Me.lblTitle = New System.Windows.Forms.Label()
        Me.lblClose = New System.Windows.Forms.Label()
        Me.lblItem = New System.Windows.Forms.Label()
        Me.txtRefList = New System.Windows.Forms.TextBox()
        Me.ParameterList = New System.Windows.Forms.ListView()
        Me.cmdQuit = New System.Windows.Forms.Button()
        Me.cmdSave = New System.Windows.Forms.Button()
        Me.lblSubQty = New System.Windows.Forms.Label()
        Me.lblAltQty = New System.Windows.Forms.Label()
        Me.lblMainQty = New System.Windows.Forms.Label()
        Me.KpGridW1 = New CybeVia.KPGridW()
        Me.lblAmount = New System.Windows.Forms.Label()
        Me.txtNumber = New CybeVia.KPTextBox()
        Me.lblStk = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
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
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(892, 340)
        Me.PictureBox1.TabIndex = 15484
        Me.PictureBox1.TabStop = False
        '
        'lblp
        '
        Me.lblp.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.lblp.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblp.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblp.Location = New System.Drawing.Point(0, 0)
        Me.lblp.Name = "lblp"
        Me.lblp.Size = New System.Drawing.Size(892, 21)
        Me.lblp.TabIndex = 15485
        Me.lblp.TabStop = False
        '
        'PictureBottom
        '
        Me.PictureBottom.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.PictureBottom.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.PictureBottom.Location = New System.Drawing.Point(0, 319)
        Me.PictureBottom.Name = "PictureBottom"
        Me.PictureBottom.Size = New System.Drawing.Size(892, 21)
        Me.PictureBottom.TabIndex = 15487
        Me.PictureBottom.TabStop = False
        '
        'lblBottom
        '
        Me.lblBottom.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.lblBottom.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBottom.ForeColor = System.Drawing.Color.White
        Me.lblBottom.Location = New System.Drawing.Point(37, 320)
        Me.lblBottom.Name = "lblBottom"
        Me.lblBottom.Size = New System.Drawing.Size(767, 19)
        Me.lblBottom.TabIndex = 15488
        Me.lblBottom.Text = "Esc==> Quit     F2==> Save"
        Me.lblBottom.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblTitle
        '
        Me.lblTitle.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.lblTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitle.ForeColor = System.Drawing.Color.White
        Me.lblTitle.Location = New System.Drawing.Point(3, 1)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(841, 18)
        Me.lblTitle.TabIndex = 15489
        Me.lblTitle.Text = "Packing List"
        Me.lblTitle.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblClose
        '
        Me.lblClose.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblClose.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblClose.Location = New System.Drawing.Point(858, 1)
        Me.lblClose.Name = "lblClose"
        Me.lblClose.Size = New System.Drawing.Size(18, 18)
        Me.lblClose.TabIndex = 15490
        Me.lblClose.Text = "X"
        Me.lblClose.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblItem
        '
        Me.lblItem.BackColor = System.Drawing.SystemColors.Control
        Me.lblItem.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblItem.ForeColor = System.Drawing.Color.Purple
        Me.lblItem.Location = New System.Drawing.Point(12, 24)
        Me.lblItem.Name = "lblItem"
        Me.lblItem.Size = New System.Drawing.Size(859, 22)
        Me.lblItem.TabIndex = 15491
        Me.lblItem.Text = "Vch No : "
        Me.lblItem.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtRefList
        '
        Me.txtRefList.BackColor = System.Drawing.Color.Silver
        Me.txtRefList.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtRefList.Location = New System.Drawing.Point(204, 93)
        Me.txtRefList.Name = "txtRefList"
        Me.txtRefList.Size = New System.Drawing.Size(145, 21)
        Me.txtRefList.TabIndex = 15504
        Me.txtRefList.Visible = False
        '
        'ParameterList
        '
        Me.ParameterList.BackColor = System.Drawing.Color.White
        Me.ParameterList.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ParameterList.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ParameterList.ForeColor = System.Drawing.Color.Black
        Me.ParameterList.FullRowSelect = True
        Me.ParameterList.GridLines = True
        Me.ParameterList.Location = New System.Drawing.Point(203, 117)
        Me.ParameterList.Name = "ParameterList"
        Me.ParameterList.Size = New System.Drawing.Size(146, 145)
        Me.ParameterList.TabIndex = 15517
        Me.ParameterList.UseCompatibleStateImageBehavior = False
        Me.ParameterList.View = System.Windows.Forms.View.Details
        Me.ParameterList.Visible = False
        '
        'cmdQuit
        '
        Me.cmdQuit.Location = New System.Drawing.Point(410, 293)
        Me.cmdQuit.Name = "cmdQuit"
        Me.cmdQuit.Size = New System.Drawing.Size(93, 23)
        Me.cmdQuit.TabIndex = 15519
        Me.cmdQuit.Text = "Quit"
        Me.cmdQuit.UseVisualStyleBackColor = True
        '
        'cmdSave
        '
        Me.cmdSave.Location = New System.Drawing.Point(312, 293)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(93, 23)
        Me.cmdSave.TabIndex = 15518
        Me.cmdSave.Text = "OK"
        Me.cmdSave.UseVisualStyleBackColor = True
        '
        'lblSubQty
        '
        Me.lblSubQty.BackColor = System.Drawing.SystemColors.Control
        Me.lblSubQty.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSubQty.Location = New System.Drawing.Point(369, 276)
        Me.lblSubQty.Name = "lblSubQty"
        Me.lblSubQty.Size = New System.Drawing.Size(36, 16)
        Me.lblSubQty.TabIndex = 15522
        Me.lblSubQty.Text = "0.00"
        Me.lblSubQty.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblAltQty
        '
        Me.lblAltQty.BackColor = System.Drawing.SystemColors.Control
        Me.lblAltQty.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAltQty.Location = New System.Drawing.Point(295, 275)
        Me.lblAltQty.Name = "lblAltQty"
        Me.lblAltQty.Size = New System.Drawing.Size(36, 16)
        Me.lblAltQty.TabIndex = 15521
        Me.lblAltQty.Text = "0.00"
        Me.lblAltQty.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblMainQty
        '
        Me.lblMainQty.BackColor = System.Drawing.SystemColors.Control
        Me.lblMainQty.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMainQty.Location = New System.Drawing.Point(226, 275)
        Me.lblMainQty.Name = "lblMainQty"
        Me.lblMainQty.Size = New System.Drawing.Size(36, 16)
        Me.lblMainQty.TabIndex = 15520
        Me.lblMainQty.Text = "0.00"
        Me.lblMainQty.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'KpGridW1
        '
        Me.KpGridW1.BackColor = System.Drawing.Color.Transparent
        Me.KpGridW1.Location = New System.Drawing.Point(8, 76)
        Me.KpGridW1.Margin = New System.Windows.Forms.Padding(4)
        Me.KpGridW1.Name = "KpGridW1"
        Me.KpGridW1.Size = New System.Drawing.Size(878, 196)
        Me.KpGridW1.TabIndex = 15492
        '
        'lblAmount
        '
        Me.lblAmount.BackColor = System.Drawing.SystemColors.Control
        Me.lblAmount.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAmount.Location = New System.Drawing.Point(599, 275)
        Me.lblAmount.Name = "lblAmount"
        Me.lblAmount.Size = New System.Drawing.Size(36, 16)
        Me.lblAmount.TabIndex = 15523
        Me.lblAmount.Text = "0.00"
        Me.lblAmount.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtNumber
        '
        Me.txtNumber.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtNumber.Location = New System.Drawing.Point(410, 87)
        Me.txtNumber.Name = "txtNumber"
        Me.txtNumber.Size = New System.Drawing.Size(153, 22)
        Me.txtNumber.TabIndex = 15524
        Me.txtNumber.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtNumber.TextControl = ""
        Me.txtNumber.TextDecimalLen = 2
        Me.txtNumber.TextFromGrid = CybeVia.TextFromGrid.GridText
        Me.txtNumber.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtNumber.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtNumber.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtNumber.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtNumber.TextLoadType = CybeVia.TextLoadType.NumbericDeci
        Me.txtNumber.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtNumber.TextMaxLength = 0
        Me.txtNumber.TextPasswordChar = Nothing
        Me.txtNumber.Visible = False
        '
        'lblStk
        '
        Me.lblStk.AutoSize = True
        Me.lblStk.BackColor = System.Drawing.Color.Transparent
        Me.lblStk.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblStk.ForeColor = System.Drawing.Color.Magenta
        Me.lblStk.Location = New System.Drawing.Point(5, 276)
        Me.lblStk.Name = "lblStk"
        Me.lblStk.Size = New System.Drawing.Size(138, 16)
        Me.lblStk.TabIndex = 15525
        Me.lblStk.Text = "(Cur. Balance. 0.00 Cr)"
        Me.lblStk.Visible = False
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.SystemColors.Control
        Me.Label1.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Purple
        Me.Label1.Location = New System.Drawing.Point(12, 47)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(859, 22)
        Me.Label1.TabIndex = 15526
        Me.Label1.Text = "Vch No : "
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'FrmPendPackList
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(892, 340)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.lblStk)
        Me.Controls.Add(Me.txtNumber)
        Me.Controls.Add(Me.lblAmount)
        Me.Controls.Add(Me.lblSubQty)
        Me.Controls.Add(Me.lblAltQty)
        Me.Controls.Add(Me.lblMainQty)
        Me.Controls.Add(Me.cmdQuit)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.ParameterList)
        Me.Controls.Add(Me.txtRefList)
        Me.Controls.Add(Me.KpGridW1)
        Me.Controls.Add(Me.lblItem)
        Me.Controls.Add(Me.lblClose)
        Me.Controls.Add(Me.lblTitle)
        Me.Controls.Add(Me.lblBottom)
        Me.Controls.Add(Me.PictureBottom)
        Me.Controls.Add(Me.lblp)
        Me.Controls.Add(Me.PictureBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.KeyPreview = True
        Me.Name = "FrmPendPackList"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "FrmPendPackList"
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblp, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBottom, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents lblp As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBottom As System.Windows.Forms.PictureBox
    Friend WithEvents lblBottom As System.Windows.Forms.Label
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents lblClose As System.Windows.Forms.Label
    Friend WithEvents lblItem As System.Windows.Forms.Label
    Friend WithEvents KpGridW1 As CybeVia.KPGridW
    Friend WithEvents txtRefList As System.Windows.Forms.TextBox
    Friend WithEvents ParameterList As System.Windows.Forms.ListView
    Friend WithEvents cmdQuit As System.Windows.Forms.Button
    Friend WithEvents cmdSave As System.Windows.Forms.Button
    Friend WithEvents lblSubQty As System.Windows.Forms.Label
    Friend WithEvents lblAltQty As System.Windows.Forms.Label
    Friend WithEvents lblMainQty As System.Windows.Forms.Label
    Friend WithEvents lblAmount As System.Windows.Forms.Label
    Friend WithEvents txtNumber As CybeVia.KPTextBox
    Friend WithEvents lblStk As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
End Class
