<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmGSTInfo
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
        Me.Lbl_Totals10 = New System.Windows.Forms.Label()
        Me.Lbl_Totals9 = New System.Windows.Forms.Label()
        Me.Lbl_Totals8 = New System.Windows.Forms.Label()
        Me.Lbl_Totals7 = New System.Windows.Forms.Label()
        Me.Lbl_Totals6 = New System.Windows.Forms.Label()
        Me.Lbl_Totals5 = New System.Windows.Forms.Label()
        Me.Lbl_Totals4 = New System.Windows.Forms.Label()
        Me.Lbl_Totals3 = New System.Windows.Forms.Label()
        Me.Lbl_Totals2 = New System.Windows.Forms.Label()
        Me.Lbl_Totals1 = New System.Windows.Forms.Label()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.MastList = New System.Windows.Forms.ListView()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.lblTitle = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Lbl_Totals10
        '
        Me.Lbl_Totals10.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Lbl_Totals10.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl_Totals10.Location = New System.Drawing.Point(119, 347)
        Me.Lbl_Totals10.Name = "Lbl_Totals10"
        Me.Lbl_Totals10.Size = New System.Drawing.Size(80, 13)
        Me.Lbl_Totals10.TabIndex = 15257
        Me.Lbl_Totals10.Text = "Lbl_Totals10"
        '
        'Lbl_Totals9
        '
        Me.Lbl_Totals9.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Lbl_Totals9.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl_Totals9.Location = New System.Drawing.Point(209, 372)
        Me.Lbl_Totals9.Name = "Lbl_Totals9"
        Me.Lbl_Totals9.Size = New System.Drawing.Size(73, 13)
        Me.Lbl_Totals9.TabIndex = 15256
        Me.Lbl_Totals9.Text = "Lbl_Totals9"
        '
        'Lbl_Totals8
        '
        Me.Lbl_Totals8.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Lbl_Totals8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl_Totals8.Location = New System.Drawing.Point(29, 372)
        Me.Lbl_Totals8.Name = "Lbl_Totals8"
        Me.Lbl_Totals8.Size = New System.Drawing.Size(73, 13)
        Me.Lbl_Totals8.TabIndex = 15255
        Me.Lbl_Totals8.Text = "Lbl_Totals8"
        '
        'Lbl_Totals7
        '
        Me.Lbl_Totals7.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Lbl_Totals7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl_Totals7.Location = New System.Drawing.Point(119, 372)
        Me.Lbl_Totals7.Name = "Lbl_Totals7"
        Me.Lbl_Totals7.Size = New System.Drawing.Size(73, 13)
        Me.Lbl_Totals7.TabIndex = 15254
        Me.Lbl_Totals7.Text = "Lbl_Totals7"
        '
        'Lbl_Totals6
        '
        Me.Lbl_Totals6.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Lbl_Totals6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl_Totals6.Location = New System.Drawing.Point(457, 347)
        Me.Lbl_Totals6.Name = "Lbl_Totals6"
        Me.Lbl_Totals6.Size = New System.Drawing.Size(73, 13)
        Me.Lbl_Totals6.TabIndex = 15253
        Me.Lbl_Totals6.Text = "Lbl_Totals6"
        '
        'Lbl_Totals5
        '
        Me.Lbl_Totals5.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Lbl_Totals5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl_Totals5.Location = New System.Drawing.Point(536, 347)
        Me.Lbl_Totals5.Name = "Lbl_Totals5"
        Me.Lbl_Totals5.Size = New System.Drawing.Size(73, 13)
        Me.Lbl_Totals5.TabIndex = 15252
        Me.Lbl_Totals5.Text = "Lbl_Totals5"
        '
        'Lbl_Totals4
        '
        Me.Lbl_Totals4.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Lbl_Totals4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl_Totals4.Location = New System.Drawing.Point(378, 347)
        Me.Lbl_Totals4.Name = "Lbl_Totals4"
        Me.Lbl_Totals4.Size = New System.Drawing.Size(73, 13)
        Me.Lbl_Totals4.TabIndex = 15251
        Me.Lbl_Totals4.Text = "Lbl_Totals4"
        '
        'Lbl_Totals3
        '
        Me.Lbl_Totals3.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Lbl_Totals3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl_Totals3.Location = New System.Drawing.Point(29, 347)
        Me.Lbl_Totals3.Name = "Lbl_Totals3"
        Me.Lbl_Totals3.Size = New System.Drawing.Size(73, 13)
        Me.Lbl_Totals3.TabIndex = 15250
        Me.Lbl_Totals3.Text = "Lbl_Totals3"
        '
        'Lbl_Totals2
        '
        Me.Lbl_Totals2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Lbl_Totals2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl_Totals2.Location = New System.Drawing.Point(290, 347)
        Me.Lbl_Totals2.Name = "Lbl_Totals2"
        Me.Lbl_Totals2.Size = New System.Drawing.Size(73, 13)
        Me.Lbl_Totals2.TabIndex = 15249
        Me.Lbl_Totals2.Text = "Lbl_Totals2"
        '
        'Lbl_Totals1
        '
        Me.Lbl_Totals1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Lbl_Totals1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl_Totals1.Location = New System.Drawing.Point(205, 347)
        Me.Lbl_Totals1.Name = "Lbl_Totals1"
        Me.Lbl_Totals1.Size = New System.Drawing.Size(73, 13)
        Me.Lbl_Totals1.TabIndex = 15248
        Me.Lbl_Totals1.Text = "Lbl_Totals1"
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(288, 372)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(75, 23)
        Me.Button1.TabIndex = 15247
        Me.Button1.Text = "OK"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'MastList
        '
        Me.MastList.BackColor = System.Drawing.Color.White
        Me.MastList.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.MastList.Font = New System.Drawing.Font("Verdana", 12.0!)
        Me.MastList.ForeColor = System.Drawing.Color.Black
        Me.MastList.FullRowSelect = True
        Me.MastList.GridLines = True
        Me.MastList.Location = New System.Drawing.Point(8, 29)
        Me.MastList.Name = "MastList"
        Me.MastList.Size = New System.Drawing.Size(650, 302)
        Me.MastList.TabIndex = 15246
        Me.MastList.UseCompatibleStateImageBehavior = False
        Me.MastList.View = System.Windows.Forms.View.Details
        '
        'Label4
        '
        Me.Label4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(653, 2)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(18, 18)
        Me.Label4.TabIndex = 15244
        Me.Label4.Text = "X"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblTitle
        '
        Me.lblTitle.AutoSize = True
        Me.lblTitle.BackColor = System.Drawing.SystemColors.ControlDark
        Me.lblTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitle.ForeColor = System.Drawing.Color.White
        Me.lblTitle.Location = New System.Drawing.Point(214, 4)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(175, 16)
        Me.lblTitle.TabIndex = 15243
        Me.lblTitle.Text = "GST Posting Information"
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.SystemColors.ControlDark
        Me.Label2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label2.Location = New System.Drawing.Point(0, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(676, 22)
        Me.Label2.TabIndex = 15242
        '
        'PictureBox1
        '
        Me.PictureBox1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PictureBox1.Location = New System.Drawing.Point(0, 0)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(676, 405)
        Me.PictureBox1.TabIndex = 15245
        Me.PictureBox1.TabStop = False
        '
        'frmGSTInfo
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(676, 405)
        Me.Controls.Add(Me.Lbl_Totals10)
        Me.Controls.Add(Me.Lbl_Totals9)
        Me.Controls.Add(Me.Lbl_Totals8)
        Me.Controls.Add(Me.Lbl_Totals7)
        Me.Controls.Add(Me.Lbl_Totals6)
        Me.Controls.Add(Me.Lbl_Totals5)
        Me.Controls.Add(Me.Lbl_Totals4)
        Me.Controls.Add(Me.Lbl_Totals3)
        Me.Controls.Add(Me.Lbl_Totals2)
        Me.Controls.Add(Me.Lbl_Totals1)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.MastList)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.lblTitle)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.PictureBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.KeyPreview = True
        Me.Name = "frmGSTInfo"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "frmGSTInfo"
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Lbl_Totals10 As System.Windows.Forms.Label
    Friend WithEvents Lbl_Totals9 As System.Windows.Forms.Label
    Friend WithEvents Lbl_Totals8 As System.Windows.Forms.Label
    Friend WithEvents Lbl_Totals7 As System.Windows.Forms.Label
    Friend WithEvents Lbl_Totals6 As System.Windows.Forms.Label
    Friend WithEvents Lbl_Totals5 As System.Windows.Forms.Label
    Friend WithEvents Lbl_Totals4 As System.Windows.Forms.Label
    Friend WithEvents Lbl_Totals3 As System.Windows.Forms.Label
    Friend WithEvents Lbl_Totals2 As System.Windows.Forms.Label
    Friend WithEvents Lbl_Totals1 As System.Windows.Forms.Label
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents MastList As System.Windows.Forms.ListView
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
End Class
