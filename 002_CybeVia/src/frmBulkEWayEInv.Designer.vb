<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmBulkEWayEInv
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
        Me.CheckBox1 = New System.Windows.Forms.CheckBox()
        Me.Lbl_Header2 = New System.Windows.Forms.Label()
        Me.Lbl_Header4 = New System.Windows.Forms.Label()
        Me.Lbl_Header5 = New System.Windows.Forms.Label()
        Me.Lbl_Header3 = New System.Windows.Forms.Label()
        Me.KpBackScreen1 = New CybeVia.KPBackScreen()
        Me.MastList = New System.Windows.Forms.ListView()
        Me.SuspendLayout()
        '
        'CheckBox1
        '
        Me.CheckBox1.AutoSize = True
        Me.CheckBox1.Location = New System.Drawing.Point(16, 616)
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.Size = New System.Drawing.Size(70, 17)
        Me.CheckBox1.TabIndex = 15471
        Me.CheckBox1.Text = "Select All"
        Me.CheckBox1.UseVisualStyleBackColor = True
        '
        'Lbl_Header2
        '
        Me.Lbl_Header2.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl_Header2.Location = New System.Drawing.Point(16, 38)
        Me.Lbl_Header2.Name = "Lbl_Header2"
        Me.Lbl_Header2.Size = New System.Drawing.Size(493, 19)
        Me.Lbl_Header2.TabIndex = 15478
        Me.Lbl_Header2.Text = "Lbl_Header2"
        '
        'Lbl_Header4
        '
        Me.Lbl_Header4.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl_Header4.Location = New System.Drawing.Point(16, 60)
        Me.Lbl_Header4.Name = "Lbl_Header4"
        Me.Lbl_Header4.Size = New System.Drawing.Size(493, 19)
        Me.Lbl_Header4.TabIndex = 15480
        Me.Lbl_Header4.Text = "Lbl_Header4"
        '
        'Lbl_Header5
        '
        Me.Lbl_Header5.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl_Header5.Location = New System.Drawing.Point(625, 60)
        Me.Lbl_Header5.Name = "Lbl_Header5"
        Me.Lbl_Header5.Size = New System.Drawing.Size(481, 19)
        Me.Lbl_Header5.TabIndex = 15481
        Me.Lbl_Header5.Text = "Lbl_Header5"
        Me.Lbl_Header5.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Lbl_Header3
        '
        Me.Lbl_Header3.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl_Header3.Location = New System.Drawing.Point(625, 38)
        Me.Lbl_Header3.Name = "Lbl_Header3"
        Me.Lbl_Header3.Size = New System.Drawing.Size(480, 19)
        Me.Lbl_Header3.TabIndex = 15479
        Me.Lbl_Header3.Text = "Lbl_Header3"
        Me.Lbl_Header3.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'KpBackScreen1
        '
        Me.KpBackScreen1.BackColor = System.Drawing.Color.Silver
        Me.KpBackScreen1.Location = New System.Drawing.Point(0, 0)
        Me.KpBackScreen1.Name = "KpBackScreen1"
        Me.KpBackScreen1.Size = New System.Drawing.Size(1280, 658)
        Me.KpBackScreen1.TabIndex = 15036
        Me.KpBackScreen1.TabStop = False
        '
        'MastList
        '
        Me.MastList.BackColor = System.Drawing.Color.White
        Me.MastList.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.MastList.Font = New System.Drawing.Font("Verdana", 12.0!)
        Me.MastList.ForeColor = System.Drawing.Color.Black
        Me.MastList.FullRowSelect = True
        Me.MastList.GridLines = True
        Me.MastList.Location = New System.Drawing.Point(17, 87)
        Me.MastList.Name = "MastList"
        Me.MastList.Size = New System.Drawing.Size(1089, 522)
        Me.MastList.TabIndex = 15482
        Me.MastList.UseCompatibleStateImageBehavior = False
        Me.MastList.View = System.Windows.Forms.View.Details
        '
        'frmBulkEWayEInv
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1162, 659)
        Me.Controls.Add(Me.MastList)
        Me.Controls.Add(Me.Lbl_Header2)
        Me.Controls.Add(Me.Lbl_Header4)
        Me.Controls.Add(Me.Lbl_Header5)
        Me.Controls.Add(Me.Lbl_Header3)
        Me.Controls.Add(Me.CheckBox1)
        Me.Controls.Add(Me.KpBackScreen1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.KeyPreview = True
        Me.Name = "frmBulkEWayEInv"
        Me.ShowInTaskbar = False
        Me.Text = "frmBulkEWayEInv"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents KpBackScreen1 As KPBackScreen
    Friend WithEvents CheckBox1 As System.Windows.Forms.CheckBox
    Friend WithEvents Lbl_Header2 As System.Windows.Forms.Label
    Friend WithEvents Lbl_Header4 As System.Windows.Forms.Label
    Friend WithEvents Lbl_Header5 As System.Windows.Forms.Label
    Friend WithEvents Lbl_Header3 As System.Windows.Forms.Label
    Friend WithEvents MastList As System.Windows.Forms.ListView
End Class
