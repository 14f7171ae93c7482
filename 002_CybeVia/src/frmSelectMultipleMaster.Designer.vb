<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSelectMultipleMaster
    Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
    <System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
        MyBase.New()
        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub
    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
        Try
            If Disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(Disposing)
        End Try
    End Sub
    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSelectMultipleMaster))
        Me.CmdQuit = New System.Windows.Forms.Button
        Me.CmdSave = New System.Windows.Forms.Button
        Me.CmdLeftAll = New System.Windows.Forms.Button
        Me.CmdRightAll = New System.Windows.Forms.Button
        Me.CmdLeft = New System.Windows.Forms.Button
        Me.CmdRight = New System.Windows.Forms.Button
        Me.ListBox2 = New System.Windows.Forms.ListBox
        Me.ListBox1 = New System.Windows.Forms.ListBox
        Me.txtSearch = New System.Windows.Forms.TextBox
        Me.ListBox3 = New System.Windows.Forms.ListBox
        Me.ListBox4 = New System.Windows.Forms.ListBox
        Me.Button1 = New System.Windows.Forms.Button
        Me.Button2 = New System.Windows.Forms.Button
        Me.KpBackScreen1 = New CybeVia.KPBackScreen
        Me.SuspendLayout()
        '
        'CmdQuit
        '
        Me.CmdQuit.Location = New System.Drawing.Point(889, 434)
        Me.CmdQuit.Name = "CmdQuit"
        Me.CmdQuit.Size = New System.Drawing.Size(75, 23)
        Me.CmdQuit.TabIndex = 15287
        Me.CmdQuit.Text = "Quit"
        Me.CmdQuit.UseVisualStyleBackColor = True
        '
        'CmdSave
        '
        Me.CmdSave.Location = New System.Drawing.Point(808, 434)
        Me.CmdSave.Name = "CmdSave"
        Me.CmdSave.Size = New System.Drawing.Size(75, 23)
        Me.CmdSave.TabIndex = 15286
        Me.CmdSave.Text = "Save"
        Me.CmdSave.UseVisualStyleBackColor = True
        '
        'CmdLeftAll
        '
        Me.CmdLeftAll.Image = CType(resources.GetObject("CmdLeftAll.Image"), System.Drawing.Image)
        Me.CmdLeftAll.Location = New System.Drawing.Point(430, 322)
        Me.CmdLeftAll.Name = "CmdLeftAll"
        Me.CmdLeftAll.Size = New System.Drawing.Size(71, 38)
        Me.CmdLeftAll.TabIndex = 15285
        Me.CmdLeftAll.UseVisualStyleBackColor = True
        '
        'CmdRightAll
        '
        Me.CmdRightAll.Image = CType(resources.GetObject("CmdRightAll.Image"), System.Drawing.Image)
        Me.CmdRightAll.Location = New System.Drawing.Point(430, 268)
        Me.CmdRightAll.Name = "CmdRightAll"
        Me.CmdRightAll.Size = New System.Drawing.Size(71, 38)
        Me.CmdRightAll.TabIndex = 15284
        Me.CmdRightAll.UseVisualStyleBackColor = True
        '
        'CmdLeft
        '
        Me.CmdLeft.Image = CType(resources.GetObject("CmdLeft.Image"), System.Drawing.Image)
        Me.CmdLeft.Location = New System.Drawing.Point(430, 211)
        Me.CmdLeft.Name = "CmdLeft"
        Me.CmdLeft.Size = New System.Drawing.Size(71, 38)
        Me.CmdLeft.TabIndex = 15283
        Me.CmdLeft.UseVisualStyleBackColor = True
        '
        'CmdRight
        '
        Me.CmdRight.Image = CType(resources.GetObject("CmdRight.Image"), System.Drawing.Image)
        Me.CmdRight.Location = New System.Drawing.Point(430, 156)
        Me.CmdRight.Name = "CmdRight"
        Me.CmdRight.Size = New System.Drawing.Size(71, 38)
        Me.CmdRight.TabIndex = 15282
        Me.CmdRight.UseVisualStyleBackColor = True
        '
        'ListBox2
        '
        Me.ListBox2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ListBox2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ListBox2.FormattingEnabled = True
        Me.ListBox2.ItemHeight = 16
        Me.ListBox2.Location = New System.Drawing.Point(528, 57)
        Me.ListBox2.Name = "ListBox2"
        Me.ListBox2.Size = New System.Drawing.Size(433, 370)
        Me.ListBox2.TabIndex = 15281
        '
        'ListBox1
        '
        Me.ListBox1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ListBox1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ListBox1.FormattingEnabled = True
        Me.ListBox1.ItemHeight = 16
        Me.ListBox1.Location = New System.Drawing.Point(12, 58)
        Me.ListBox1.Name = "ListBox1"
        Me.ListBox1.Size = New System.Drawing.Size(385, 370)
        Me.ListBox1.TabIndex = 15280
        '
        'txtSearch
        '
        Me.txtSearch.BackColor = System.Drawing.Color.Silver
        Me.txtSearch.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSearch.Location = New System.Drawing.Point(12, 31)
        Me.txtSearch.Name = "txtSearch"
        Me.txtSearch.Size = New System.Drawing.Size(385, 21)
        Me.txtSearch.TabIndex = 15279
        '
        'ListBox3
        '
        Me.ListBox3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ListBox3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ListBox3.FormattingEnabled = True
        Me.ListBox3.ItemHeight = 16
        Me.ListBox3.Location = New System.Drawing.Point(12, 58)
        Me.ListBox3.Name = "ListBox3"
        Me.ListBox3.Size = New System.Drawing.Size(385, 370)
        Me.ListBox3.TabIndex = 15288
        '
        'ListBox4
        '
        Me.ListBox4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ListBox4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ListBox4.FormattingEnabled = True
        Me.ListBox4.ItemHeight = 16
        Me.ListBox4.Location = New System.Drawing.Point(528, 57)
        Me.ListBox4.Name = "ListBox4"
        Me.ListBox4.Size = New System.Drawing.Size(433, 370)
        Me.ListBox4.TabIndex = 15289
        '
        'Button1
        '
        Me.Button1.Image = CType(resources.GetObject("Button1.Image"), System.Drawing.Image)
        Me.Button1.Location = New System.Drawing.Point(967, 171)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(50, 60)
        Me.Button1.TabIndex = 15290
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Button2
        '
        Me.Button2.Image = CType(resources.GetObject("Button2.Image"), System.Drawing.Image)
        Me.Button2.Location = New System.Drawing.Point(967, 237)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(50, 60)
        Me.Button2.TabIndex = 15291
        Me.Button2.UseVisualStyleBackColor = True
        '
        'KpBackScreen1
        '
        Me.KpBackScreen1.BackColor = System.Drawing.Color.Silver
        Me.KpBackScreen1.Location = New System.Drawing.Point(0, 0)
        Me.KpBackScreen1.Name = "KpBackScreen1"
        Me.KpBackScreen1.Size = New System.Drawing.Size(1280, 658)
        Me.KpBackScreen1.TabIndex = 15226
        Me.KpBackScreen1.TabStop = False
        '
        'frmSelectMultipleMaster
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1354, 710)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.CmdQuit)
        Me.Controls.Add(Me.CmdSave)
        Me.Controls.Add(Me.CmdLeftAll)
        Me.Controls.Add(Me.CmdRightAll)
        Me.Controls.Add(Me.CmdLeft)
        Me.Controls.Add(Me.CmdRight)
        Me.Controls.Add(Me.ListBox2)
        Me.Controls.Add(Me.ListBox1)
        Me.Controls.Add(Me.txtSearch)
        Me.Controls.Add(Me.ListBox4)
        Me.Controls.Add(Me.ListBox3)
        Me.Controls.Add(Me.KpBackScreen1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.KeyPreview = True
        Me.Name = "frmSelectMultipleMaster"
        Me.ShowInTaskbar = False
        Me.Text = "frmSelectMultipleMaster"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
#End Region
    Friend WithEvents KpBackScreen1 As CybeVia.KPBackScreen
    Friend WithEvents CmdQuit As System.Windows.Forms.Button
    Friend WithEvents CmdSave As System.Windows.Forms.Button
    Friend WithEvents CmdLeftAll As System.Windows.Forms.Button
    Friend WithEvents CmdRightAll As System.Windows.Forms.Button
    Friend WithEvents CmdLeft As System.Windows.Forms.Button
    Friend WithEvents CmdRight As System.Windows.Forms.Button
    Friend WithEvents ListBox2 As System.Windows.Forms.ListBox
    Friend WithEvents ListBox1 As System.Windows.Forms.ListBox
    Friend WithEvents txtSearch As System.Windows.Forms.TextBox
    Friend WithEvents ListBox3 As System.Windows.Forms.ListBox
    Friend WithEvents ListBox4 As System.Windows.Forms.ListBox
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
End Class
