<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPartyWiseItem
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
        Me.KpListBox1 = New CybeVia.KPListBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.KpGridW1 = New CybeVia.KPGridW()
        Me.KpListBox2 = New CybeVia.KPListBox()
        Me.KpTextBox1 = New CybeVia.KPTextBox()
        Me.CmdQuit = New System.Windows.Forms.Button()
        Me.CmdSave = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'KpBackScreen1
        '
        Me.KpBackScreen1.BackColor = System.Drawing.Color.Silver
        Me.KpBackScreen1.Location = New System.Drawing.Point(3, 2)
        Me.KpBackScreen1.Name = "KpBackScreen1"
        Me.KpBackScreen1.Size = New System.Drawing.Size(1280, 658)
        Me.KpBackScreen1.TabIndex = 2
        Me.KpBackScreen1.TabStop = False
        '
        'KpListBox1
        '
        Me.KpListBox1.ListBinMC_CodeAllocate = CType(201, Long)
        Me.KpListBox1.ListLoadType = CybeVia.ListLoadType.AccountSalePurchase
        Me.KpListBox1.ListParameterGrpCode_CodeAllocate = CType(-1, Long)
        Me.KpListBox1.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.KpListBox1.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.KpListBox1.Location = New System.Drawing.Point(129, 31)
        Me.KpListBox1.Name = "KpListBox1"
        Me.KpListBox1.Size = New System.Drawing.Size(368, 24)
        Me.KpListBox1.TabIndex = 15268
        Me.KpListBox1.TextControl = ""
        Me.KpListBox1.TextListHeight = 114
        Me.KpListBox1.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.KpListBox1.TextListValid = CybeVia.TextListValid.ValidTrue
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(12, 34)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(97, 16)
        Me.Label1.TabIndex = 15269
        Me.Label1.Text = "Select Account"
        '
        'KpGridW1
        '
        Me.KpGridW1.BackColor = System.Drawing.Color.Transparent
        Me.KpGridW1.Location = New System.Drawing.Point(12, 61)
        Me.KpGridW1.Name = "KpGridW1"
        Me.KpGridW1.Size = New System.Drawing.Size(590, 390)
        Me.KpGridW1.TabIndex = 15270
        '
        'KpListBox2
        '
        Me.KpListBox2.ListBinMC_CodeAllocate = CType(201, Long)
        Me.KpListBox2.ListLoadType = CybeVia.ListLoadType.Item
        Me.KpListBox2.ListParameterGrpCode_CodeAllocate = CType(-1, Long)
        Me.KpListBox2.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.KpListBox2.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.KpListBox2.Location = New System.Drawing.Point(211, 113)
        Me.KpListBox2.Name = "KpListBox2"
        Me.KpListBox2.Size = New System.Drawing.Size(209, 24)
        Me.KpListBox2.TabIndex = 15271
        Me.KpListBox2.TextControl = ""
        Me.KpListBox2.TextListHeight = 114
        Me.KpListBox2.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.KpListBox2.TextListValid = CybeVia.TextListValid.ValidTrue
        Me.KpListBox2.Visible = False
        '
        'KpTextBox1
        '
        Me.KpTextBox1.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.KpTextBox1.Location = New System.Drawing.Point(231, 161)
        Me.KpTextBox1.Name = "KpTextBox1"
        Me.KpTextBox1.Size = New System.Drawing.Size(143, 22)
        Me.KpTextBox1.TabIndex = 15272
        Me.KpTextBox1.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.KpTextBox1.TextControl = ""
        Me.KpTextBox1.TextDecimalLen = 2
        Me.KpTextBox1.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.KpTextBox1.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.KpTextBox1.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.KpTextBox1.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.KpTextBox1.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.KpTextBox1.TextLocked = CybeVia.TextLocked.LockFalse
        Me.KpTextBox1.TextMaxLength = 0
        Me.KpTextBox1.TextPasswordChar = Nothing
        Me.KpTextBox1.Visible = False
        '
        'CmdQuit
        '
        Me.CmdQuit.Location = New System.Drawing.Point(525, 457)
        Me.CmdQuit.Name = "CmdQuit"
        Me.CmdQuit.Size = New System.Drawing.Size(75, 23)
        Me.CmdQuit.TabIndex = 15274
        Me.CmdQuit.Text = "Quit"
        Me.CmdQuit.UseVisualStyleBackColor = True
        '
        'CmdSave
        '
        Me.CmdSave.Location = New System.Drawing.Point(444, 457)
        Me.CmdSave.Name = "CmdSave"
        Me.CmdSave.Size = New System.Drawing.Size(75, 23)
        Me.CmdSave.TabIndex = 15273
        Me.CmdSave.Text = "Save"
        Me.CmdSave.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(12, 460)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(16, 16)
        Me.Label2.TabIndex = 15275
        Me.Label2.Text = "--"
        '
        'frmPartyWiseItem
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1303, 724)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.KpListBox1)
        Me.Controls.Add(Me.CmdQuit)
        Me.Controls.Add(Me.CmdSave)
        Me.Controls.Add(Me.KpTextBox1)
        Me.Controls.Add(Me.KpListBox2)
        Me.Controls.Add(Me.KpGridW1)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.KpBackScreen1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.KeyPreview = True
        Me.Name = "frmPartyWiseItem"
        Me.ShowInTaskbar = False
        Me.Text = "frmPartyWiseItem"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents KpBackScreen1 As CybeVia.KPBackScreen
    Friend WithEvents KpListBox1 As CybeVia.KPListBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents KpGridW1 As CybeVia.KPGridW
    Friend WithEvents KpListBox2 As CybeVia.KPListBox
    Friend WithEvents KpTextBox1 As CybeVia.KPTextBox
    Friend WithEvents CmdQuit As System.Windows.Forms.Button
    Friend WithEvents CmdSave As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
End Class
