<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmError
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmError))
        Me.lblMessage = New System.Windows.Forms.Label()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.LabelC = New System.Windows.Forms.PictureBox()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.lblCry = New System.Windows.Forms.PictureBox()
        Me.lblSmile = New System.Windows.Forms.PictureBox()
        Me.LblQuestion = New System.Windows.Forms.PictureBox()
        Me.lblTitle = New System.Windows.Forms.Label()
        CType(Me.LabelC, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblCry, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblSmile, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LblQuestion, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblMessage
        '
        Me.lblMessage.BackColor = System.Drawing.Color.White
        Me.lblMessage.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMessage.Location = New System.Drawing.Point(57, 32)
        Me.lblMessage.Name = "lblMessage"
        Me.lblMessage.Size = New System.Drawing.Size(345, 83)
        Me.lblMessage.TabIndex = 23
        Me.lblMessage.Text = "Format Name"
        '
        'Button3
        '
        Me.Button3.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button3.Location = New System.Drawing.Point(198, 118)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(69, 32)
        Me.Button3.TabIndex = 18
        Me.Button3.Text = "Exit"
        Me.Button3.UseVisualStyleBackColor = True
        '
        'LabelC
        '
        Me.LabelC.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LabelC.Image = CType(resources.GetObject("LabelC.Image"), System.Drawing.Image)
        Me.LabelC.Location = New System.Drawing.Point(420, 9)
        Me.LabelC.Name = "LabelC"
        Me.LabelC.Size = New System.Drawing.Size(17, 16)
        Me.LabelC.TabIndex = 21
        Me.LabelC.TabStop = False
        '
        'PictureBox2
        '
        Me.PictureBox2.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.PictureBox2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox2.Location = New System.Drawing.Point(0, 0)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(446, 29)
        Me.PictureBox2.TabIndex = 20
        Me.PictureBox2.TabStop = False
        '
        'PictureBox1
        '
        Me.PictureBox1.BackColor = System.Drawing.Color.White
        Me.PictureBox1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox1.Location = New System.Drawing.Point(0, 0)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(447, 175)
        Me.PictureBox1.TabIndex = 19
        Me.PictureBox1.TabStop = False
        '
        'lblCry
        '
        Me.lblCry.Image = CType(resources.GetObject("lblCry.Image"), System.Drawing.Image)
        Me.lblCry.Location = New System.Drawing.Point(12, 59)
        Me.lblCry.Name = "lblCry"
        Me.lblCry.Size = New System.Drawing.Size(39, 32)
        Me.lblCry.TabIndex = 24
        Me.lblCry.TabStop = False
        Me.lblCry.Visible = False
        '
        'lblSmile
        '
        Me.lblSmile.Image = CType(resources.GetObject("lblSmile.Image"), System.Drawing.Image)
        Me.lblSmile.Location = New System.Drawing.Point(12, 59)
        Me.lblSmile.Name = "lblSmile"
        Me.lblSmile.Size = New System.Drawing.Size(39, 32)
        Me.lblSmile.TabIndex = 25
        Me.lblSmile.TabStop = False
        Me.lblSmile.Visible = False
        '
        'LblQuestion
        '
        Me.LblQuestion.Image = CType(resources.GetObject("LblQuestion.Image"), System.Drawing.Image)
        Me.LblQuestion.Location = New System.Drawing.Point(12, 58)
        Me.LblQuestion.Name = "LblQuestion"
        Me.LblQuestion.Size = New System.Drawing.Size(36, 33)
        Me.LblQuestion.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.LblQuestion.TabIndex = 26
        Me.LblQuestion.TabStop = False
        Me.LblQuestion.Visible = False
        '
        'lblTitle
        '
        Me.lblTitle.AutoSize = True
        Me.lblTitle.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.lblTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitle.ForeColor = System.Drawing.Color.White
        Me.lblTitle.Location = New System.Drawing.Point(12, 9)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(122, 16)
        Me.lblTitle.TabIndex = 32
        Me.lblTitle.Text = "Add New Format"
        '
        'FrmError
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(449, 178)
        Me.Controls.Add(Me.lblTitle)
        Me.Controls.Add(Me.LblQuestion)
        Me.Controls.Add(Me.lblSmile)
        Me.Controls.Add(Me.lblCry)
        Me.Controls.Add(Me.lblMessage)
        Me.Controls.Add(Me.Button3)
        Me.Controls.Add(Me.LabelC)
        Me.Controls.Add(Me.PictureBox2)
        Me.Controls.Add(Me.PictureBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.KeyPreview = True
        Me.Name = "FrmError"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "FrmError"
        CType(Me.LabelC, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblCry, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblSmile, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LblQuestion, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblMessage As System.Windows.Forms.Label
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents LabelC As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents lblCry As System.Windows.Forms.PictureBox
    Friend WithEvents lblSmile As System.Windows.Forms.PictureBox
    Friend WithEvents LblQuestion As System.Windows.Forms.PictureBox
    Friend WithEvents lblTitle As System.Windows.Forms.Label
End Class
