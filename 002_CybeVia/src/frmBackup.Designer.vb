<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmBackup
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
        Me.ListBox1 = New System.Windows.Forms.ListBox()
        Me.KpGroup2 = New CybeVia.KPGroup()
        Me.KpGroup1 = New CybeVia.KPGroup()
        Me.txtDataDir = New CybeVia.KPTextBox()
        Me.lblTitle = New System.Windows.Forms.Label()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.cmdQuit = New System.Windows.Forms.Button()
        Me.cmdSave = New System.Windows.Forms.Button()
        Me.KpBackScreen1 = New CybeVia.KPBackScreen()
        Me.SuspendLayout()
        '
        'ListBox1
        '
        Me.ListBox1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ListBox1.FormattingEnabled = True
        Me.ListBox1.ItemHeight = 16
        Me.ListBox1.Location = New System.Drawing.Point(251, 313)
        Me.ListBox1.Name = "ListBox1"
        Me.ListBox1.Size = New System.Drawing.Size(196, 84)
        Me.ListBox1.TabIndex = 5
        Me.ListBox1.Visible = False
        '
        'KpGroup2
        '
        Me.KpGroup2.Location = New System.Drawing.Point(2, 28)
        Me.KpGroup2.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.KpGroup2.Name = "KpGroup2"
        Me.KpGroup2.Size = New System.Drawing.Size(627, 224)
        Me.KpGroup2.TabIndex = 18
        Me.KpGroup2.TextControl = ""
        '
        'KpGroup1
        '
        Me.KpGroup1.Location = New System.Drawing.Point(12, 98)
        Me.KpGroup1.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.KpGroup1.Name = "KpGroup1"
        Me.KpGroup1.Size = New System.Drawing.Size(596, 89)
        Me.KpGroup1.TabIndex = 23
        Me.KpGroup1.TextControl = "Backup Path"
        '
        'txtDataDir
        '
        Me.txtDataDir.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtDataDir.Location = New System.Drawing.Point(23, 140)
        Me.txtDataDir.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.txtDataDir.Name = "txtDataDir"
        Me.txtDataDir.Size = New System.Drawing.Size(517, 22)
        Me.txtDataDir.TabIndex = 0
        Me.txtDataDir.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtDataDir.TextControl = ""
        Me.txtDataDir.TextDecimalLen = 2
        Me.txtDataDir.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtDataDir.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtDataDir.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtDataDir.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtDataDir.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtDataDir.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtDataDir.TextMaxLength = 0
        Me.txtDataDir.TextPasswordChar = Nothing
        '
        'lblTitle
        '
        Me.lblTitle.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitle.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblTitle.Location = New System.Drawing.Point(115, 70)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(381, 25)
        Me.lblTitle.TabIndex = 22
        Me.lblTitle.Text = "Please specify the SuperUser Name and Password"
        Me.lblTitle.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(544, 133)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(50, 35)
        Me.Button1.TabIndex = 3
        Me.Button1.Text = "Browse"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label4.Location = New System.Drawing.Point(115, 45)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(381, 25)
        Me.Label4.TabIndex = 21
        Me.Label4.Text = "Please specify the SuperUser Name and Password"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Label4.Visible = False
        '
        'cmdQuit
        '
        Me.cmdQuit.Location = New System.Drawing.Point(514, 205)
        Me.cmdQuit.Name = "cmdQuit"
        Me.cmdQuit.Size = New System.Drawing.Size(94, 25)
        Me.cmdQuit.TabIndex = 2
        Me.cmdQuit.Text = "Quit"
        Me.cmdQuit.UseVisualStyleBackColor = True
        '
        'cmdSave
        '
        Me.cmdSave.Location = New System.Drawing.Point(415, 207)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(93, 23)
        Me.cmdSave.TabIndex = 1
        Me.cmdSave.Text = "Ok"
        Me.cmdSave.UseVisualStyleBackColor = True
        '
        'KpBackScreen1
        '
        Me.KpBackScreen1.BackColor = System.Drawing.Color.Silver
        Me.KpBackScreen1.Location = New System.Drawing.Point(0, 0)
        Me.KpBackScreen1.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.KpBackScreen1.Name = "KpBackScreen1"
        Me.KpBackScreen1.Size = New System.Drawing.Size(960, 535)
        Me.KpBackScreen1.TabIndex = 24
        Me.KpBackScreen1.TabStop = False
        '
        'frmBackup
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1002, 451)
        Me.Controls.Add(Me.cmdQuit)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.txtDataDir)
        Me.Controls.Add(Me.lblTitle)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.ListBox1)
        Me.Controls.Add(Me.KpGroup1)
        Me.Controls.Add(Me.KpGroup2)
        Me.Controls.Add(Me.KpBackScreen1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.KeyPreview = True
        Me.Name = "frmBackup"
        Me.ShowInTaskbar = False
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ListBox1 As System.Windows.Forms.ListBox
    Friend WithEvents KpGroup2 As CybeVia.KPGroup
    Friend WithEvents KpGroup1 As CybeVia.KPGroup
    Friend WithEvents txtDataDir As CybeVia.KPTextBox
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents cmdQuit As System.Windows.Forms.Button
    Friend WithEvents cmdSave As System.Windows.Forms.Button
    Friend WithEvents KpBackScreen1 As CybeVia.KPBackScreen
End Class
