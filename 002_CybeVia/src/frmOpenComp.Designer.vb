<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmOpenComp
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
        Me.lblDirServer = New System.Windows.Forms.Label()
        Me.cmdSave = New System.Windows.Forms.Button()
        Me.cmdQuit = New System.Windows.Forms.Button()
        Me.ListView1 = New System.Windows.Forms.ListView()
        Me.EnableDataSize = New System.Windows.Forms.CheckBox()
        Me.EnableFinacialYear = New System.Windows.Forms.CheckBox()
        Me.KpBackScreen1 = New CybeVia.KPBackScreen()
        Me.SuspendLayout()
        '
        'lblDirServer
        '
        Me.lblDirServer.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDirServer.ForeColor = System.Drawing.Color.Purple
        Me.lblDirServer.Location = New System.Drawing.Point(12, 35)
        Me.lblDirServer.Name = "lblDirServer"
        Me.lblDirServer.Size = New System.Drawing.Size(823, 25)
        Me.lblDirServer.TabIndex = 15
        Me.lblDirServer.Text = "( Data Directory : C:\dollar\DATA )"
        Me.lblDirServer.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cmdSave
        '
        Me.cmdSave.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdSave.Location = New System.Drawing.Point(616, 458)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(93, 23)
        Me.cmdSave.TabIndex = 1
        Me.cmdSave.Text = "Select"
        Me.cmdSave.UseVisualStyleBackColor = True
        '
        'cmdQuit
        '
        Me.cmdQuit.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdQuit.Location = New System.Drawing.Point(715, 456)
        Me.cmdQuit.Name = "cmdQuit"
        Me.cmdQuit.Size = New System.Drawing.Size(94, 25)
        Me.cmdQuit.TabIndex = 2
        Me.cmdQuit.Text = "Quit"
        Me.cmdQuit.UseVisualStyleBackColor = True
        '
        'ListView1
        '
        Me.ListView1.BackColor = System.Drawing.Color.White
        Me.ListView1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ListView1.Font = New System.Drawing.Font("Verdana", 12.0!)
        Me.ListView1.ForeColor = System.Drawing.Color.Black
        Me.ListView1.FullRowSelect = True
        Me.ListView1.GridLines = True
        Me.ListView1.Location = New System.Drawing.Point(13, 63)
        Me.ListView1.Name = "ListView1"
        Me.ListView1.Size = New System.Drawing.Size(796, 379)
        Me.ListView1.TabIndex = 0
        Me.ListView1.UseCompatibleStateImageBehavior = False
        Me.ListView1.View = System.Windows.Forms.View.Details
        '
        'EnableDataSize
        '
        Me.EnableDataSize.AutoSize = True
        Me.EnableDataSize.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold)
        Me.EnableDataSize.Location = New System.Drawing.Point(15, 461)
        Me.EnableDataSize.Name = "EnableDataSize"
        Me.EnableDataSize.Size = New System.Drawing.Size(135, 20)
        Me.EnableDataSize.TabIndex = 16
        Me.EnableDataSize.Text = "Show Data Size"
        Me.EnableDataSize.UseVisualStyleBackColor = True
        '
        'EnableFinacialYear
        '
        Me.EnableFinacialYear.AutoSize = True
        Me.EnableFinacialYear.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.EnableFinacialYear.Location = New System.Drawing.Point(165, 461)
        Me.EnableFinacialYear.Name = "EnableFinacialYear"
        Me.EnableFinacialYear.Size = New System.Drawing.Size(186, 20)
        Me.EnableFinacialYear.TabIndex = 17
        Me.EnableFinacialYear.Text = "Show Financial Year(s)"
        Me.EnableFinacialYear.UseVisualStyleBackColor = True
        '
        'KpBackScreen1
        '
        Me.KpBackScreen1.BackColor = System.Drawing.Color.Silver
        Me.KpBackScreen1.Location = New System.Drawing.Point(0, 1)
        Me.KpBackScreen1.Name = "KpBackScreen1"
        Me.KpBackScreen1.Size = New System.Drawing.Size(1280, 658)
        Me.KpBackScreen1.TabIndex = 0
        Me.KpBackScreen1.TabStop = False
        '
        'frmOpenComp
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1264, 617)
        Me.Controls.Add(Me.EnableFinacialYear)
        Me.Controls.Add(Me.EnableDataSize)
        Me.Controls.Add(Me.lblDirServer)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.cmdQuit)
        Me.Controls.Add(Me.ListView1)
        Me.Controls.Add(Me.KpBackScreen1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.KeyPreview = True
        Me.Name = "frmOpenComp"
        Me.ShowInTaskbar = False
        Me.Text = "frmOpenComp"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents KpBackScreen1 As KPBackScreen
    Friend WithEvents lblDirServer As System.Windows.Forms.Label
    Friend WithEvents cmdSave As System.Windows.Forms.Button
    Friend WithEvents cmdQuit As System.Windows.Forms.Button
    Friend WithEvents ListView1 As System.Windows.Forms.ListView
    Friend WithEvents EnableDataSize As System.Windows.Forms.CheckBox
    Friend WithEvents EnableFinacialYear As System.Windows.Forms.CheckBox
End Class
