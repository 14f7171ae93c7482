<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDashBoard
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
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.DBC10 = New CybeVia.DashBoardC
        Me.DBC9 = New CybeVia.DashBoardC
        Me.DBC8 = New CybeVia.DashBoardC
        Me.DBC7 = New CybeVia.DashBoardC
        Me.DBC6 = New CybeVia.DashBoardC
        Me.DBC5 = New CybeVia.DashBoardC
        Me.DBC4 = New CybeVia.DashBoardC
        Me.DBC3 = New CybeVia.DashBoardC
        Me.DBC2 = New CybeVia.DashBoardC
        Me.DBC1 = New CybeVia.DashBoardC
        Me.KpBackScreen1 = New CybeVia.KPBackScreen
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox1.Controls.Add(Me.DBC10)
        Me.GroupBox1.Controls.Add(Me.DBC9)
        Me.GroupBox1.Controls.Add(Me.DBC8)
        Me.GroupBox1.Controls.Add(Me.DBC7)
        Me.GroupBox1.Controls.Add(Me.DBC6)
        Me.GroupBox1.Controls.Add(Me.DBC5)
        Me.GroupBox1.Controls.Add(Me.DBC4)
        Me.GroupBox1.Controls.Add(Me.DBC3)
        Me.GroupBox1.Controls.Add(Me.DBC2)
        Me.GroupBox1.Controls.Add(Me.DBC1)
        Me.GroupBox1.Location = New System.Drawing.Point(0, 25)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(1140, 611)
        Me.GroupBox1.TabIndex = 1
        Me.GroupBox1.TabStop = False
        '
        'DBC10
        '
        Me.DBC10.Location = New System.Drawing.Point(910, 160)
        Me.DBC10.Name = "DBC10"
        Me.DBC10.Size = New System.Drawing.Size(220, 130)
        Me.DBC10.TabIndex = 9
        '
        'DBC9
        '
        Me.DBC9.Location = New System.Drawing.Point(685, 160)
        Me.DBC9.Name = "DBC9"
        Me.DBC9.Size = New System.Drawing.Size(220, 130)
        Me.DBC9.TabIndex = 8
        '
        'DBC8
        '
        Me.DBC8.Location = New System.Drawing.Point(460, 160)
        Me.DBC8.Name = "DBC8"
        Me.DBC8.Size = New System.Drawing.Size(220, 130)
        Me.DBC8.TabIndex = 7
        '
        'DBC7
        '
        Me.DBC7.Location = New System.Drawing.Point(235, 160)
        Me.DBC7.Name = "DBC7"
        Me.DBC7.Size = New System.Drawing.Size(220, 130)
        Me.DBC7.TabIndex = 6
        '
        'DBC6
        '
        Me.DBC6.Location = New System.Drawing.Point(10, 160)
        Me.DBC6.Name = "DBC6"
        Me.DBC6.Size = New System.Drawing.Size(220, 130)
        Me.DBC6.TabIndex = 5
        '
        'DBC5
        '
        Me.DBC5.Location = New System.Drawing.Point(910, 20)
        Me.DBC5.Name = "DBC5"
        Me.DBC5.Size = New System.Drawing.Size(220, 130)
        Me.DBC5.TabIndex = 4
        '
        'DBC4
        '
        Me.DBC4.Location = New System.Drawing.Point(685, 20)
        Me.DBC4.Name = "DBC4"
        Me.DBC4.Size = New System.Drawing.Size(220, 130)
        Me.DBC4.TabIndex = 3
        '
        'DBC3
        '
        Me.DBC3.Location = New System.Drawing.Point(460, 20)
        Me.DBC3.Name = "DBC3"
        Me.DBC3.Size = New System.Drawing.Size(220, 130)
        Me.DBC3.TabIndex = 2
        '
        'DBC2
        '
        Me.DBC2.Location = New System.Drawing.Point(235, 20)
        Me.DBC2.Name = "DBC2"
        Me.DBC2.Size = New System.Drawing.Size(220, 130)
        Me.DBC2.TabIndex = 1
        '
        'DBC1
        '
        Me.DBC1.Location = New System.Drawing.Point(10, 20)
        Me.DBC1.Name = "DBC1"
        Me.DBC1.Size = New System.Drawing.Size(220, 130)
        Me.DBC1.TabIndex = 0
        '
        'KpBackScreen1
        '
        Me.KpBackScreen1.BackColor = System.Drawing.Color.Silver
        Me.KpBackScreen1.Location = New System.Drawing.Point(0, 0)
        Me.KpBackScreen1.Name = "KpBackScreen1"
        Me.KpBackScreen1.Size = New System.Drawing.Size(1280, 658)
        Me.KpBackScreen1.TabIndex = 0
        Me.KpBackScreen1.TabStop = False
        '
        'frmDashBoard
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(1386, 644)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.KpBackScreen1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.KeyPreview = True
        Me.Name = "frmDashBoard"
        Me.ShowInTaskbar = False
        Me.Text = "frmDashBoard"
        Me.GroupBox1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents KpBackScreen1 As CybeVia.KPBackScreen
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents DBC10 As CybeVia.DashBoardC
    Friend WithEvents DBC9 As CybeVia.DashBoardC
    Friend WithEvents DBC8 As CybeVia.DashBoardC
    Friend WithEvents DBC7 As CybeVia.DashBoardC
    Friend WithEvents DBC6 As CybeVia.DashBoardC
    Friend WithEvents DBC5 As CybeVia.DashBoardC
    Friend WithEvents DBC4 As CybeVia.DashBoardC
    Friend WithEvents DBC3 As CybeVia.DashBoardC
    Friend WithEvents DBC2 As CybeVia.DashBoardC
    Friend WithEvents DBC1 As CybeVia.DashBoardC

End Class
