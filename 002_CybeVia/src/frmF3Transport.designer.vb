<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmF3Transport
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
        Me.txtName = New CybeVia.KPTextBox()
        Me.cmdSave = New System.Windows.Forms.Button()
        Me.cmdQuit = New System.Windows.Forms.Button()
        Me.lblTitle = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.KpGroup1 = New CybeVia.KPGroup()
        Me.KpBackScreen1 = New CybeVia.KPBackScreen()
        Me.Label36 = New System.Windows.Forms.Label()
        Me.txtGST = New CybeVia.KPTextBox()
        Me.LblCheckListDetail = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'txtName
        '
        Me.txtName.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtName.Location = New System.Drawing.Point(137, 70)
        Me.txtName.Name = "txtName"
        Me.txtName.Size = New System.Drawing.Size(324, 26)
        Me.txtName.TabIndex = 0
        Me.txtName.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtName.TextControl = ""
        Me.txtName.TextDecimalLen = 2
        Me.txtName.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtName.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtName.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtName.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtName.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtName.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtName.TextMaxLength = 50
        Me.txtName.TextPasswordChar = Nothing
        '
        'cmdSave
        '
        Me.cmdSave.Location = New System.Drawing.Point(177, 125)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(93, 25)
        Me.cmdSave.TabIndex = 2
        Me.cmdSave.Text = "Save"
        Me.cmdSave.UseVisualStyleBackColor = True
        '
        'cmdQuit
        '
        Me.cmdQuit.Location = New System.Drawing.Point(276, 125)
        Me.cmdQuit.Name = "cmdQuit"
        Me.cmdQuit.Size = New System.Drawing.Size(94, 25)
        Me.cmdQuit.TabIndex = 3
        Me.cmdQuit.Text = "Quit"
        Me.cmdQuit.UseVisualStyleBackColor = True
        '
        'lblTitle
        '
        Me.lblTitle.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitle.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblTitle.Location = New System.Drawing.Point(27, 39)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(411, 25)
        Me.lblTitle.TabIndex = 15044
        Me.lblTitle.Text = "City Master - Add"
        Me.lblTitle.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(15, 72)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(45, 16)
        Me.Label1.TabIndex = 15041
        Me.Label1.Text = "Name"
        '
        'KpGroup1
        '
        Me.KpGroup1.Location = New System.Drawing.Point(2, 26)
        Me.KpGroup1.Name = "KpGroup1"
        Me.KpGroup1.Size = New System.Drawing.Size(553, 156)
        Me.KpGroup1.TabIndex = 15047
        Me.KpGroup1.TextControl = ""
        '
        'KpBackScreen1
        '
        Me.KpBackScreen1.BackColor = System.Drawing.Color.Silver
        Me.KpBackScreen1.Location = New System.Drawing.Point(1, -1)
        Me.KpBackScreen1.Name = "KpBackScreen1"
        Me.KpBackScreen1.Size = New System.Drawing.Size(1280, 658)
        Me.KpBackScreen1.TabIndex = 15048
        Me.KpBackScreen1.TabStop = False
        '
        'Label36
        '
        Me.Label36.AutoSize = True
        Me.Label36.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label36.Location = New System.Drawing.Point(15, 97)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(82, 16)
        Me.Label36.TabIndex = 15111
        Me.Label36.Text = "GSTIN / UIN"
        '
        'txtGST
        '
        Me.txtGST.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtGST.Location = New System.Drawing.Point(137, 95)
        Me.txtGST.Margin = New System.Windows.Forms.Padding(2)
        Me.txtGST.Name = "txtGST"
        Me.txtGST.Size = New System.Drawing.Size(324, 26)
        Me.txtGST.TabIndex = 1
        Me.txtGST.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtGST.TextControl = ""
        Me.txtGST.TextDecimalLen = 2
        Me.txtGST.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtGST.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtGST.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtGST.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtGST.TextLoadType = CybeVia.TextLoadType.UpperCase
        Me.txtGST.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtGST.TextMaxLength = 25
        Me.txtGST.TextPasswordChar = Nothing
        '
        'LblCheckListDetail
        '
        Me.LblCheckListDetail.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblCheckListDetail.ForeColor = System.Drawing.Color.DarkCyan
        Me.LblCheckListDetail.Location = New System.Drawing.Point(12, 153)
        Me.LblCheckListDetail.Name = "LblCheckListDetail"
        Me.LblCheckListDetail.Size = New System.Drawing.Size(530, 16)
        Me.LblCheckListDetail.TabIndex = 15244
        Me.LblCheckListDetail.Text = "(--------------------)"
        Me.LblCheckListDetail.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.LblCheckListDetail.Visible = False
        '
        'frmF3Transport
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1102, 524)
        Me.Controls.Add(Me.LblCheckListDetail)
        Me.Controls.Add(Me.Label36)
        Me.Controls.Add(Me.txtGST)
        Me.Controls.Add(Me.txtName)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.cmdQuit)
        Me.Controls.Add(Me.lblTitle)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.KpGroup1)
        Me.Controls.Add(Me.KpBackScreen1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.KeyPreview = True
        Me.Name = "frmF3Transport"
        Me.ShowInTaskbar = False
        Me.Text = "frmF3Transport"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents txtName As KPTextBox
    Friend WithEvents cmdSave As System.Windows.Forms.Button
    Friend WithEvents cmdQuit As System.Windows.Forms.Button
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents KpGroup1 As KPGroup
    Friend WithEvents KpBackScreen1 As KPBackScreen
    Friend WithEvents Label36 As System.Windows.Forms.Label
    Friend WithEvents txtGST As CybeVia.KPTextBox
    Friend WithEvents LblCheckListDetail As System.Windows.Forms.Label
End Class
