<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmConfigAutoAliasBulk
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
        Me.cmdSave = New System.Windows.Forms.Button()
        Me.cmdQuit = New System.Windows.Forms.Button()
        Me.lblmaster = New System.Windows.Forms.Label()
        Me.lblUdrGrp = New System.Windows.Forms.Label()
        Me.txtGrpName = New CybeVia.KPListBox()
        Me.KpGroup1 = New CybeVia.KPGroup()
        Me.KpBackScreen1 = New CybeVia.KPBackScreen()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.KpListDefault1 = New CybeVia.KPListDefault()
        Me.SuspendLayout()
        '
        'cmdSave
        '
        Me.cmdSave.Location = New System.Drawing.Point(156, 254)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(93, 23)
        Me.cmdSave.TabIndex = 2
        Me.cmdSave.Text = "Generate"
        Me.cmdSave.UseVisualStyleBackColor = True
        '
        'cmdQuit
        '
        Me.cmdQuit.Location = New System.Drawing.Point(255, 252)
        Me.cmdQuit.Name = "cmdQuit"
        Me.cmdQuit.Size = New System.Drawing.Size(94, 25)
        Me.cmdQuit.TabIndex = 3
        Me.cmdQuit.Text = "Quit"
        Me.cmdQuit.UseVisualStyleBackColor = True
        '
        'lblmaster
        '
        Me.lblmaster.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblmaster.ForeColor = System.Drawing.Color.Fuchsia
        Me.lblmaster.Location = New System.Drawing.Point(12, 208)
        Me.lblmaster.Name = "lblmaster"
        Me.lblmaster.Size = New System.Drawing.Size(467, 24)
        Me.lblmaster.TabIndex = 15236
        Me.lblmaster.Text = "Master"
        Me.lblmaster.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblmaster.Visible = False
        '
        'lblUdrGrp
        '
        Me.lblUdrGrp.AutoSize = True
        Me.lblUdrGrp.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblUdrGrp.Location = New System.Drawing.Point(15, 69)
        Me.lblUdrGrp.Name = "lblUdrGrp"
        Me.lblUdrGrp.Size = New System.Drawing.Size(137, 16)
        Me.lblUdrGrp.TabIndex = 15237
        Me.lblUdrGrp.Text = "Select Account Group"
        '
        'txtGrpName
        '
        Me.txtGrpName.ListBinMC_CodeAllocate = CType(201, Long)
        Me.txtGrpName.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.txtGrpName.ListParameterGrpCode_CodeAllocate = CType(-1, Long)
        Me.txtGrpName.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.txtGrpName.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.txtGrpName.Location = New System.Drawing.Point(173, 67)
        Me.txtGrpName.Name = "txtGrpName"
        Me.txtGrpName.Size = New System.Drawing.Size(306, 24)
        Me.txtGrpName.TabIndex = 1
        Me.txtGrpName.TextControl = ""
        Me.txtGrpName.TextListHeight = 114
        Me.txtGrpName.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtGrpName.TextListValid = CybeVia.TextListValid.ValidTrue
        '
        'KpGroup1
        '
        Me.KpGroup1.Location = New System.Drawing.Point(3, 26)
        Me.KpGroup1.Name = "KpGroup1"
        Me.KpGroup1.Size = New System.Drawing.Size(489, 286)
        Me.KpGroup1.TabIndex = 15226
        Me.KpGroup1.TextControl = ""
        '
        'KpBackScreen1
        '
        Me.KpBackScreen1.BackColor = System.Drawing.Color.Silver
        Me.KpBackScreen1.Location = New System.Drawing.Point(2, 1)
        Me.KpBackScreen1.Name = "KpBackScreen1"
        Me.KpBackScreen1.Size = New System.Drawing.Size(1280, 658)
        Me.KpBackScreen1.TabIndex = 15225
        Me.KpBackScreen1.TabStop = False
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Fuchsia
        Me.Label1.Location = New System.Drawing.Point(15, 281)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(467, 19)
        Me.Label1.TabIndex = 15238
        Me.Label1.Text = "(Press Generate Button to Start The Process.)"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(15, 42)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(90, 16)
        Me.Label2.TabIndex = 15239
        Me.Label2.Text = "Select Range"
        '
        'KpListDefault1
        '
        Me.KpListDefault1.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.KpListDefault1.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.KpListDefault1.Location = New System.Drawing.Point(173, 40)
        Me.KpListDefault1.Name = "KpListDefault1"
        Me.KpListDefault1.Size = New System.Drawing.Size(209, 24)
        Me.KpListDefault1.TabIndex = 0
        Me.KpListDefault1.TextControl = ""
        Me.KpListDefault1.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.KpListDefault1.TextListHeight = 114
        '
        'frmConfigAutoAliasBulk
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1354, 710)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.KpListDefault1)
        Me.Controls.Add(Me.lblUdrGrp)
        Me.Controls.Add(Me.txtGrpName)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.lblmaster)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.cmdQuit)
        Me.Controls.Add(Me.KpGroup1)
        Me.Controls.Add(Me.KpBackScreen1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.KeyPreview = True
        Me.Name = "frmConfigAutoAliasBulk"
        Me.ShowInTaskbar = False
        Me.Text = "frmConfigAutoAliasBulk"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents KpBackScreen1 As KPBackScreen
    Friend WithEvents KpGroup1 As KPGroup
    Friend WithEvents cmdSave As System.Windows.Forms.Button
    Friend WithEvents cmdQuit As System.Windows.Forms.Button
    Friend WithEvents lblmaster As System.Windows.Forms.Label
    Friend WithEvents lblUdrGrp As System.Windows.Forms.Label
    Friend WithEvents txtGrpName As CybeVia.KPListBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents KpListDefault1 As CybeVia.KPListDefault
End Class
