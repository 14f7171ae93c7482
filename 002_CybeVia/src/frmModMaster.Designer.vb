<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmModMaster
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
        Me.cmdSelect = New System.Windows.Forms.Button()
        Me.cmdQuit = New System.Windows.Forms.Button()
        Me.txtMasteName = New CybeVia.KPListBox()
        Me.KpGroup1 = New CybeVia.KPGroup()
        Me.KpBackScreen1 = New CybeVia.KPBackScreen()
        Me.SuspendLayout()
        '
        'cmdSelect
        '
        Me.cmdSelect.Location = New System.Drawing.Point(168, 239)
        Me.cmdSelect.Name = "cmdSelect"
        Me.cmdSelect.Size = New System.Drawing.Size(93, 23)
        Me.cmdSelect.TabIndex = 1
        Me.cmdSelect.Text = "Select"
        Me.cmdSelect.UseVisualStyleBackColor = True
        '
        'cmdQuit
        '
        Me.cmdQuit.Location = New System.Drawing.Point(267, 237)
        Me.cmdQuit.Name = "cmdQuit"
        Me.cmdQuit.Size = New System.Drawing.Size(94, 25)
        Me.cmdQuit.TabIndex = 2
        Me.cmdQuit.Text = "Quit"
        Me.cmdQuit.UseVisualStyleBackColor = True
        '
        'txtMasteName
        '
        Me.txtMasteName.BlockMasterType_CodeAllocate = 0
        Me.txtMasteName.ListBinMC_CodeAllocate = 201
        Me.txtMasteName.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.txtMasteName.ListParameterGrpCode_CodeAllocate = -1
        Me.txtMasteName.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.txtMasteName.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.txtMasteName.Location = New System.Drawing.Point(21, 53)
        Me.txtMasteName.Name = "txtMasteName"
        Me.txtMasteName.Size = New System.Drawing.Size(482, 180)
        Me.txtMasteName.TabIndex = 0
        Me.txtMasteName.TextControl = ""
        Me.txtMasteName.TextGridListName = ""
        Me.txtMasteName.TextListBefore = ""
        Me.txtMasteName.TextListHeight = 150
        Me.txtMasteName.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtMasteName.TextListValid = CybeVia.TextListValid.ValidTrue
        '
        'KpGroup1
        '
        Me.KpGroup1.Location = New System.Drawing.Point(2, 26)
        Me.KpGroup1.Name = "KpGroup1"
        Me.KpGroup1.Size = New System.Drawing.Size(525, 247)
        Me.KpGroup1.TabIndex = 10
        Me.KpGroup1.TextControl = ""
        '
        'KpBackScreen1
        '
        Me.KpBackScreen1.BackColor = System.Drawing.Color.Silver
        Me.KpBackScreen1.Location = New System.Drawing.Point(1, 0)
        Me.KpBackScreen1.Name = "KpBackScreen1"
        Me.KpBackScreen1.Size = New System.Drawing.Size(1280, 658)
        Me.KpBackScreen1.TabIndex = 10
        Me.KpBackScreen1.TabStop = False
        '
        'frmModMaster
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(889, 542)
        Me.Controls.Add(Me.cmdSelect)
        Me.Controls.Add(Me.cmdQuit)
        Me.Controls.Add(Me.txtMasteName)
        Me.Controls.Add(Me.KpGroup1)
        Me.Controls.Add(Me.KpBackScreen1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.KeyPreview = True
        Me.Name = "frmModMaster"
        Me.ShowInTaskbar = False
        Me.Text = "frmModMaster"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents KpBackScreen1 As CybeVia.KPBackScreen
    Friend WithEvents KpGroup1 As CybeVia.KPGroup
    Friend WithEvents txtMasteName As CybeVia.KPListBox
    Friend WithEvents cmdSelect As System.Windows.Forms.Button
    Friend WithEvents cmdQuit As System.Windows.Forms.Button
End Class
