<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmConfigPrint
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
        Me.FormatTV = New System.Windows.Forms.TreeView()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtFormatName = New CybeVia.KPTextBox()
        Me.cmdAdd = New System.Windows.Forms.Button()
        Me.cmdFormat = New System.Windows.Forms.Button()
        Me.KpBackScreen1 = New CybeVia.KPBackScreen()
        Me.SuspendLayout()
        '
        'FormatTV
        '
        Me.FormatTV.BackColor = System.Drawing.Color.LightSteelBlue
        Me.FormatTV.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormatTV.HideSelection = False
        Me.FormatTV.Indent = 11
        Me.FormatTV.ItemHeight = 18
        Me.FormatTV.LineColor = System.Drawing.Color.White
        Me.FormatTV.Location = New System.Drawing.Point(24, 49)
        Me.FormatTV.Name = "FormatTV"
        Me.FormatTV.Size = New System.Drawing.Size(315, 452)
        Me.FormatTV.TabIndex = 0
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(370, 60)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(93, 16)
        Me.Label1.TabIndex = 5
        Me.Label1.Text = "Format Name "
        '
        'txtFormatName
        '
        Me.txtFormatName.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtFormatName.Location = New System.Drawing.Point(480, 57)
        Me.txtFormatName.Name = "txtFormatName"
        Me.txtFormatName.Size = New System.Drawing.Size(200, 26)
        Me.txtFormatName.TabIndex = 1
        Me.txtFormatName.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtFormatName.TextControl = ""
        Me.txtFormatName.TextDecimalLen = 2
        Me.txtFormatName.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtFormatName.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtFormatName.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtFormatName.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtFormatName.TextLoadType = CybeVia.TextLoadType.NormalCase
        Me.txtFormatName.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtFormatName.TextMaxLength = 30
        Me.txtFormatName.TextPasswordChar = Nothing
        '
        'cmdAdd
        '
        Me.cmdAdd.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdAdd.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdAdd.Location = New System.Drawing.Point(480, 100)
        Me.cmdAdd.Name = "cmdAdd"
        Me.cmdAdd.Size = New System.Drawing.Size(169, 37)
        Me.cmdAdd.TabIndex = 2
        Me.cmdAdd.Text = "&Add Format"
        Me.cmdAdd.UseVisualStyleBackColor = True
        '
        'cmdFormat
        '
        Me.cmdFormat.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdFormat.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdFormat.Location = New System.Drawing.Point(480, 156)
        Me.cmdFormat.Name = "cmdFormat"
        Me.cmdFormat.Size = New System.Drawing.Size(169, 37)
        Me.cmdFormat.TabIndex = 3
        Me.cmdFormat.Text = "&Config Format"
        Me.cmdFormat.UseVisualStyleBackColor = True
        '
        'KpBackScreen1
        '
        Me.KpBackScreen1.BackColor = System.Drawing.Color.Silver
        Me.KpBackScreen1.Location = New System.Drawing.Point(1, 1)
        Me.KpBackScreen1.Name = "KpBackScreen1"
        Me.KpBackScreen1.Size = New System.Drawing.Size(1280, 658)
        Me.KpBackScreen1.TabIndex = 15220
        Me.KpBackScreen1.TabStop = False
        '
        'frmConfigPrint
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1280, 658)
        Me.Controls.Add(Me.FormatTV)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.txtFormatName)
        Me.Controls.Add(Me.cmdAdd)
        Me.Controls.Add(Me.cmdFormat)
        Me.Controls.Add(Me.KpBackScreen1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.KeyPreview = True
        Me.Name = "frmConfigPrint"
        Me.ShowInTaskbar = False
        Me.Text = "frmConfigPrint"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents KpBackScreen1 As CybeVia.KPBackScreen
    Friend WithEvents FormatTV As System.Windows.Forms.TreeView
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtFormatName As CybeVia.KPTextBox
    Friend WithEvents cmdAdd As System.Windows.Forms.Button
    Friend WithEvents cmdFormat As System.Windows.Forms.Button
End Class
