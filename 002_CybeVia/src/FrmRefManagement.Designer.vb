<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmRefManagement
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
        Me.KpBackScreen1 = New CybeVia.KPBackScreen()
        Me.KpGroup1 = New CybeVia.KPGroup()
        Me.KpListAccountRange = New CybeVia.KPListDefault()
        Me.KpListAccountGroup = New CybeVia.KPListBox()
        Me.KpListBoxAccountName = New CybeVia.KPListBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.cmdSave = New System.Windows.Forms.Button()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'KpBackScreen1
        '
        Me.KpBackScreen1.BackColor = System.Drawing.Color.Silver
        Me.KpBackScreen1.Location = New System.Drawing.Point(0, 0)
        Me.KpBackScreen1.Name = "KpBackScreen1"
        Me.KpBackScreen1.Size = New System.Drawing.Size(1280, 658)
        Me.KpBackScreen1.TabIndex = 15257
        Me.KpBackScreen1.TabStop = False
        '
        'KpGroup1
        '
        Me.KpGroup1.Location = New System.Drawing.Point(1, 26)
        Me.KpGroup1.Name = "KpGroup1"
        Me.KpGroup1.Size = New System.Drawing.Size(510, 214)
        Me.KpGroup1.TabIndex = 15258
        Me.KpGroup1.Tag = "SSSS"
        Me.KpGroup1.TextControl = ""
        '
        'KpListAccountRange
        '
        Me.KpListAccountRange.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.KpListAccountRange.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.KpListAccountRange.Location = New System.Drawing.Point(252, 39)
        Me.KpListAccountRange.Name = "KpListAccountRange"
        Me.KpListAccountRange.Size = New System.Drawing.Size(242, 25)
        Me.KpListAccountRange.TabIndex = 0
        Me.KpListAccountRange.TextControl = ""
        Me.KpListAccountRange.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.KpListAccountRange.TextListHeight = 114
        '
        'KpListAccountGroup
        '
        Me.KpListAccountGroup.BlockMasterType_CodeAllocate = CType(0, Long)
        Me.KpListAccountGroup.ListBinMC_CodeAllocate = CType(201, Long)
        Me.KpListAccountGroup.ListLoadType = CybeVia.ListLoadType.AccountGrp
        Me.KpListAccountGroup.ListParameterGrpCode_CodeAllocate = CType(-1, Long)
        Me.KpListAccountGroup.ListTextCategoryType = CybeVia.TextCategoryType.CategoryBoth
        Me.KpListAccountGroup.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.KpListAccountGroup.Location = New System.Drawing.Point(252, 67)
        Me.KpListAccountGroup.Name = "KpListAccountGroup"
        Me.KpListAccountGroup.Size = New System.Drawing.Size(242, 22)
        Me.KpListAccountGroup.TabIndex = 1
        Me.KpListAccountGroup.TextControl = ""
        Me.KpListAccountGroup.TextGridListName = ""
        Me.KpListAccountGroup.TextListBefore = ""
        Me.KpListAccountGroup.TextListHeight = 114
        Me.KpListAccountGroup.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.KpListAccountGroup.TextListValid = CybeVia.TextListValid.ValidTrue
        Me.KpListAccountGroup.Visible = False
        '
        'KpListBoxAccountName
        '
        Me.KpListBoxAccountName.BlockMasterType_CodeAllocate = CType(0, Long)
        Me.KpListBoxAccountName.ListBinMC_CodeAllocate = CType(201, Long)
        Me.KpListBoxAccountName.ListLoadType = CybeVia.ListLoadType.AccountSalePurchase
        Me.KpListBoxAccountName.ListParameterGrpCode_CodeAllocate = CType(-1, Long)
        Me.KpListBoxAccountName.ListTextCategoryType = CybeVia.TextCategoryType.CategoryBoth
        Me.KpListBoxAccountName.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.KpListBoxAccountName.Location = New System.Drawing.Point(252, 95)
        Me.KpListBoxAccountName.Name = "KpListBoxAccountName"
        Me.KpListBoxAccountName.Size = New System.Drawing.Size(243, 25)
        Me.KpListBoxAccountName.TabIndex = 2
        Me.KpListBoxAccountName.TextControl = ""
        Me.KpListBoxAccountName.TextGridListName = ""
        Me.KpListBoxAccountName.TextListBefore = ""
        Me.KpListBoxAccountName.TextListHeight = 114
        Me.KpListBoxAccountName.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.KpListBoxAccountName.TextListValid = CybeVia.TextListValid.ValidTrue
        Me.KpListBoxAccountName.Visible = False
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(12, 42)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(100, 16)
        Me.Label6.TabIndex = 15269
        Me.Label6.Text = "Account Range"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Enabled = False
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(12, 70)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(137, 16)
        Me.Label5.TabIndex = 15268
        Me.Label5.Text = "Select Account Group"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Enabled = False
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(12, 98)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(137, 16)
        Me.Label4.TabIndex = 15267
        Me.Label4.Text = "Select Account Name"
        '
        'cmdSave
        '
        Me.cmdSave.Location = New System.Drawing.Point(129, 204)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(112, 21)
        Me.cmdSave.TabIndex = 3
        Me.cmdSave.Text = "Ok"
        Me.cmdSave.UseVisualStyleBackColor = True
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(247, 204)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(112, 21)
        Me.Button1.TabIndex = 15270
        Me.Button1.Text = "Quit"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'FrmRefManagement
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1278, 659)
        Me.Controls.Add(Me.KpListAccountRange)
        Me.Controls.Add(Me.KpListAccountGroup)
        Me.Controls.Add(Me.KpListBoxAccountName)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.KpGroup1)
        Me.Controls.Add(Me.KpBackScreen1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.KeyPreview = True
        Me.Name = "FrmRefManagement"
        Me.ShowInTaskbar = False
        Me.Text = "FrmRefManagement"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents KpBackScreen1 As CybeVia.KPBackScreen
    Friend WithEvents KpGroup1 As CybeVia.KPGroup
    Friend WithEvents KpListAccountRange As CybeVia.KPListDefault
    Friend WithEvents KpListAccountGroup As CybeVia.KPListBox
    Friend WithEvents KpListBoxAccountName As CybeVia.KPListBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents cmdSave As System.Windows.Forms.Button
    Friend WithEvents Button1 As System.Windows.Forms.Button
End Class
