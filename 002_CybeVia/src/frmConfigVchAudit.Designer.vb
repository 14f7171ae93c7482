<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmConfigVchAudit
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
        Me.KpListVchType = New KPListDefault()
        Me.KpListBox1 = New KPListBox()
        Me.KpGridV1 = New KPGridV()
        Me.KpGroup1 = New KPGroup()
        Me.KpBackScreen1 = New KPBackScreen()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'KpListVchType
        '
        Me.KpListVchType.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.KpListVchType.ListLoadType = ListLoadType.AccCategory
        Me.KpListVchType.Location = New System.Drawing.Point(331, 199)
        Me.KpListVchType.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.KpListVchType.Name = "KpListVchType"
        Me.KpListVchType.Size = New System.Drawing.Size(279, 28)
        Me.KpListVchType.TabIndex = 5
        Me.KpListVchType.TextControl = ""
        Me.KpListVchType.TextListDefLocke = KPListDefault.TextListDefLock.LockFalse
        Me.KpListVchType.TextListHeight = 114
        Me.KpListVchType.Visible = False
        '
        'KpListBox1
        '
        Me.KpListBox1.BlockMasterType_CodeAllocate = 0
        Me.KpListBox1.ListBinMC_CodeAllocate = 201
        Me.KpListBox1.ListLoadType = ListLoadType.Series
        Me.KpListBox1.ListParameterGrpCode_CodeAllocate = -1
        Me.KpListBox1.ListTextCategoryType = TextCategoryType.CategoryBoth
        Me.KpListBox1.ListTextSeriesType = TextSeriesType.AllSeries
        Me.KpListBox1.Location = New System.Drawing.Point(331, 133)
        Me.KpListBox1.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Me.KpListBox1.Name = "KpListBox1"
        Me.KpListBox1.Size = New System.Drawing.Size(279, 30)
        Me.KpListBox1.TabIndex = 4
        Me.KpListBox1.TextControl = ""
        Me.KpListBox1.TextGridListName = ""
        Me.KpListBox1.TextListBefore = ""
        Me.KpListBox1.TextListHeight = 114
        Me.KpListBox1.TextListLocked = TextListLocked.LockFalse
        Me.KpListBox1.TextListValid = TextListValid.ValidTrue
        Me.KpListBox1.Visible = False
        '
        'KpGridV1
        '
        Me.KpGridV1.BackColor = System.Drawing.Color.Transparent
        Me.KpGridV1.Location = New System.Drawing.Point(31, 58)
        Me.KpGridV1.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Me.KpGridV1.Name = "KpGridV1"
        Me.KpGridV1.Size = New System.Drawing.Size(1044, 439)
        Me.KpGridV1.TabIndex = 3
        '
        'KpGroup1
        '
        Me.KpGroup1.Location = New System.Drawing.Point(4, 37)
        Me.KpGroup1.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Me.KpGroup1.Name = "KpGroup1"
        Me.KpGroup1.Size = New System.Drawing.Size(1092, 476)
        Me.KpGroup1.TabIndex = 2
        Me.KpGroup1.TextControl = ""
        '
        'KpBackScreen1
        '
        Me.KpBackScreen1.BackColor = System.Drawing.Color.Silver
        Me.KpBackScreen1.Location = New System.Drawing.Point(1, 5)
        Me.KpBackScreen1.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Me.KpBackScreen1.Name = "KpBackScreen1"
        Me.KpBackScreen1.Size = New System.Drawing.Size(1280, 658)
        Me.KpBackScreen1.TabIndex = 1
        Me.KpBackScreen1.TabStop = False
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(896, 519)
        Me.Button1.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(91, 26)
        Me.Button1.TabIndex = 6
        Me.Button1.Text = "Save"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(1005, 519)
        Me.Button2.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(91, 26)
        Me.Button2.TabIndex = 7
        Me.Button2.Text = "Quit"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'frmConfigVchAudit
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1592, 865)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.KpListVchType)
        Me.Controls.Add(Me.KpListBox1)
        Me.Controls.Add(Me.KpGridV1)
        Me.Controls.Add(Me.KpGroup1)
        Me.Controls.Add(Me.KpBackScreen1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.KeyPreview = True
        Me.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Name = "frmConfigVchAudit"
        Me.ShowInTaskbar = False
        Me.Text = "frmConfigVchAudit"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents KpBackScreen1 As KPBackScreen
    Friend WithEvents KpGroup1 As KPGroup
    Friend WithEvents KpGridV1 As KPGridV
    Friend WithEvents KpListBox1 As KPListBox
    Friend WithEvents KpListVchType As KPListDefault
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
End Class
