<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmConfigVoucherGrouping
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmConfigVoucherGrouping))
        Me.CmdOk = New System.Windows.Forms.Button()
        Me.CmdQuit = New System.Windows.Forms.Button()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.KpListBox1 = New CybeVia.KPListBox()
        Me.KpBackScreen1 = New CybeVia.KPBackScreen()
        Me.CmdLeftAll = New System.Windows.Forms.Button()
        Me.CmdRightAll = New System.Windows.Forms.Button()
        Me.CmdLeft = New System.Windows.Forms.Button()
        Me.CmdRight = New System.Windows.Forms.Button()
        Me.ListBox2 = New System.Windows.Forms.ListBox()
        Me.ListBox1 = New System.Windows.Forms.ListBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'CmdOk
        '
        Me.CmdOk.Location = New System.Drawing.Point(833, 586)
        Me.CmdOk.Name = "CmdOk"
        Me.CmdOk.Size = New System.Drawing.Size(59, 23)
        Me.CmdOk.TabIndex = 3
        Me.CmdOk.Text = "Save"
        Me.CmdOk.UseVisualStyleBackColor = True
        '
        'CmdQuit
        '
        Me.CmdQuit.Location = New System.Drawing.Point(897, 586)
        Me.CmdQuit.Name = "CmdQuit"
        Me.CmdQuit.Size = New System.Drawing.Size(59, 23)
        Me.CmdQuit.TabIndex = 4
        Me.CmdQuit.Text = "Quit"
        Me.CmdQuit.UseVisualStyleBackColor = True
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(349, 31)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(78, 23)
        Me.Button1.TabIndex = 5
        Me.Button1.Text = "Add Format"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(14, 34)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(91, 16)
        Me.Label2.TabIndex = 15232
        Me.Label2.Text = "Select Format"
        '
        'KpListBox1
        '
        Me.KpListBox1.BlockMasterType_CodeAllocate = 0
        Me.KpListBox1.ListBinMC_CodeAllocate = 201
        Me.KpListBox1.ListLoadType = CybeVia.ListLoadType.VchSeriesGroup
        Me.KpListBox1.ListParameterGrpCode_CodeAllocate = -1
        Me.KpListBox1.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.KpListBox1.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.KpListBox1.Location = New System.Drawing.Point(108, 31)
        Me.KpListBox1.Name = "KpListBox1"
        Me.KpListBox1.Size = New System.Drawing.Size(233, 25)
        Me.KpListBox1.TabIndex = 0
        Me.KpListBox1.TextControl = ""
        Me.KpListBox1.TextGridListName = ""
        Me.KpListBox1.TextListBefore = ""
        Me.KpListBox1.TextListHeight = 114
        Me.KpListBox1.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.KpListBox1.TextListValid = CybeVia.TextListValid.ValidTrue
        '
        'KpBackScreen1
        '
        Me.KpBackScreen1.BackColor = System.Drawing.Color.Silver
        Me.KpBackScreen1.Location = New System.Drawing.Point(0, 0)
        Me.KpBackScreen1.Name = "KpBackScreen1"
        Me.KpBackScreen1.Size = New System.Drawing.Size(1280, 658)
        Me.KpBackScreen1.TabIndex = 15223
        Me.KpBackScreen1.TabStop = False
        '
        'CmdLeftAll
        '
        Me.CmdLeftAll.Image = CType(resources.GetObject("CmdLeftAll.Image"), System.Drawing.Image)
        Me.CmdLeftAll.Location = New System.Drawing.Point(426, 328)
        Me.CmdLeftAll.Name = "CmdLeftAll"
        Me.CmdLeftAll.Size = New System.Drawing.Size(71, 38)
        Me.CmdLeftAll.TabIndex = 15282
        Me.CmdLeftAll.UseVisualStyleBackColor = True
        '
        'CmdRightAll
        '
        Me.CmdRightAll.Image = CType(resources.GetObject("CmdRightAll.Image"), System.Drawing.Image)
        Me.CmdRightAll.Location = New System.Drawing.Point(426, 274)
        Me.CmdRightAll.Name = "CmdRightAll"
        Me.CmdRightAll.Size = New System.Drawing.Size(71, 38)
        Me.CmdRightAll.TabIndex = 15281
        Me.CmdRightAll.UseVisualStyleBackColor = True
        '
        'CmdLeft
        '
        Me.CmdLeft.Image = CType(resources.GetObject("CmdLeft.Image"), System.Drawing.Image)
        Me.CmdLeft.Location = New System.Drawing.Point(426, 217)
        Me.CmdLeft.Name = "CmdLeft"
        Me.CmdLeft.Size = New System.Drawing.Size(71, 38)
        Me.CmdLeft.TabIndex = 15280
        Me.CmdLeft.UseVisualStyleBackColor = True
        '
        'CmdRight
        '
        Me.CmdRight.Image = CType(resources.GetObject("CmdRight.Image"), System.Drawing.Image)
        Me.CmdRight.Location = New System.Drawing.Point(426, 162)
        Me.CmdRight.Name = "CmdRight"
        Me.CmdRight.Size = New System.Drawing.Size(71, 38)
        Me.CmdRight.TabIndex = 15279
        Me.CmdRight.UseVisualStyleBackColor = True
        '
        'ListBox2
        '
        Me.ListBox2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ListBox2.FormattingEnabled = True
        Me.ListBox2.ItemHeight = 16
        Me.ListBox2.Location = New System.Drawing.Point(524, 94)
        Me.ListBox2.Name = "ListBox2"
        Me.ListBox2.Size = New System.Drawing.Size(385, 468)
        Me.ListBox2.TabIndex = 2
        '
        'ListBox1
        '
        Me.ListBox1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ListBox1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ListBox1.FormattingEnabled = True
        Me.ListBox1.ItemHeight = 16
        Me.ListBox1.Location = New System.Drawing.Point(8, 94)
        Me.ListBox1.Name = "ListBox1"
        Me.ListBox1.Size = New System.Drawing.Size(385, 482)
        Me.ListBox1.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(8, 67)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(385, 23)
        Me.Label1.TabIndex = 15283
        Me.Label1.Text = "Un Tagged Series"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(524, 67)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(385, 23)
        Me.Label3.TabIndex = 15284
        Me.Label3.Text = "Tagged Series"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'FrmConfigVoucherGrouping
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1361, 708)
        Me.Controls.Add(Me.KpListBox1)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.ListBox1)
        Me.Controls.Add(Me.ListBox2)
        Me.Controls.Add(Me.CmdLeftAll)
        Me.Controls.Add(Me.CmdRightAll)
        Me.Controls.Add(Me.CmdLeft)
        Me.Controls.Add(Me.CmdRight)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.CmdOk)
        Me.Controls.Add(Me.CmdQuit)
        Me.Controls.Add(Me.KpBackScreen1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.KeyPreview = True
        Me.Name = "FrmConfigVoucherGrouping"
        Me.ShowInTaskbar = False
        Me.Text = "FrmConfigVoucherGrouping"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents KpBackScreen1 As KPBackScreen
    Friend WithEvents CmdOk As System.Windows.Forms.Button
    Friend WithEvents CmdQuit As System.Windows.Forms.Button
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents KpListBox1 As CybeVia.KPListBox
    Friend WithEvents CmdLeftAll As System.Windows.Forms.Button
    Friend WithEvents CmdRightAll As System.Windows.Forms.Button
    Friend WithEvents CmdLeft As System.Windows.Forms.Button
    Friend WithEvents CmdRight As System.Windows.Forms.Button
    Friend WithEvents ListBox2 As System.Windows.Forms.ListBox
    Friend WithEvents ListBox1 As System.Windows.Forms.ListBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
End Class
