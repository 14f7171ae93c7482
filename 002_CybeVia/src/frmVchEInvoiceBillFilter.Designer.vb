<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmVchEInvoiceBillFilter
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
        Me.Button2 = New System.Windows.Forms.Button()
        Me.KpTextBox1 = New CybeVia.KPTextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.cmdSave = New System.Windows.Forms.Button()
        Me.KpListDefault1 = New CybeVia.KPListDefault()
        Me.KpListDefault2 = New CybeVia.KPListDefault()
        Me.txtPickAdressFromMC = New CybeVia.KPTextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.KpBackScreen1 = New CybeVia.KPBackScreen()
        Me.KpGroup1 = New CybeVia.KPGroup()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.KpListDefault3 = New CybeVia.KPListDefault()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(459, 242)
        Me.Button2.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(147, 32)
        Me.Button2.TabIndex = 6
        Me.Button2.Text = "Generate E-Invoice"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'KpTextBox1
        '
        Me.KpTextBox1.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.KpTextBox1.Location = New System.Drawing.Point(287, 193)
        Me.KpTextBox1.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Me.KpTextBox1.Name = "KpTextBox1"
        Me.KpTextBox1.Size = New System.Drawing.Size(504, 27)
        Me.KpTextBox1.TabIndex = 5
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
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(13, 195)
        Me.Label3.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(177, 20)
        Me.Label3.TabIndex = 15046
        Me.Label3.Text = "E-Way Bill JSON Path"
        '
        'cmdSave
        '
        Me.cmdSave.Location = New System.Drawing.Point(800, 193)
        Me.cmdSave.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(67, 28)
        Me.cmdSave.TabIndex = 4
        Me.cmdSave.Text = "Browse"
        Me.cmdSave.UseVisualStyleBackColor = True
        '
        'KpListDefault1
        '
        Me.KpListDefault1.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.KpListDefault1.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.KpListDefault1.Location = New System.Drawing.Point(287, 50)
        Me.KpListDefault1.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.KpListDefault1.Name = "KpListDefault1"
        Me.KpListDefault1.Size = New System.Drawing.Size(279, 30)
        Me.KpListDefault1.TabIndex = 0
        Me.KpListDefault1.TextControl = ""
        Me.KpListDefault1.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.KpListDefault1.TextListHeight = 114
        '
        'KpListDefault2
        '
        Me.KpListDefault2.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.KpListDefault2.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.KpListDefault2.Location = New System.Drawing.Point(287, 86)
        Me.KpListDefault2.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.KpListDefault2.Name = "KpListDefault2"
        Me.KpListDefault2.Size = New System.Drawing.Size(279, 30)
        Me.KpListDefault2.TabIndex = 1
        Me.KpListDefault2.TextControl = ""
        Me.KpListDefault2.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.KpListDefault2.TextListHeight = 114
        '
        'txtPickAdressFromMC
        '
        Me.txtPickAdressFromMC.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtPickAdressFromMC.Location = New System.Drawing.Point(287, 157)
        Me.txtPickAdressFromMC.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Me.txtPickAdressFromMC.Name = "txtPickAdressFromMC"
        Me.txtPickAdressFromMC.Size = New System.Drawing.Size(31, 28)
        Me.txtPickAdressFromMC.TabIndex = 3
        Me.txtPickAdressFromMC.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtPickAdressFromMC.TextControl = "N"
        Me.txtPickAdressFromMC.TextDecimalLen = 2
        Me.txtPickAdressFromMC.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtPickAdressFromMC.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtPickAdressFromMC.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtPickAdressFromMC.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtPickAdressFromMC.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtPickAdressFromMC.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtPickAdressFromMC.TextMaxLength = 0
        Me.txtPickAdressFromMC.TextPasswordChar = Nothing
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(13, 161)
        Me.Label6.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(260, 20)
        Me.Label6.TabIndex = 15431
        Me.Label6.Text = "Pick Dispatch Address From MC "
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(13, 90)
        Me.Label2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(163, 20)
        Me.Label2.TabIndex = 15430
        Me.Label2.Text = "Item to be Shown By"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(13, 54)
        Me.Label1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(192, 20)
        Me.Label1.TabIndex = 15429
        Me.Label1.Text = "Account to be Shown By"
        '
        'KpBackScreen1
        '
        Me.KpBackScreen1.BackColor = System.Drawing.Color.Silver
        Me.KpBackScreen1.Location = New System.Drawing.Point(0, 0)
        Me.KpBackScreen1.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Me.KpBackScreen1.Name = "KpBackScreen1"
        Me.KpBackScreen1.Size = New System.Drawing.Size(1707, 810)
        Me.KpBackScreen1.TabIndex = 15432
        Me.KpBackScreen1.TabStop = False
        '
        'KpGroup1
        '
        Me.KpGroup1.Location = New System.Drawing.Point(3, 32)
        Me.KpGroup1.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Me.KpGroup1.Name = "KpGroup1"
        Me.KpGroup1.Size = New System.Drawing.Size(891, 266)
        Me.KpGroup1.TabIndex = 15433
        Me.KpGroup1.TabStop = False
        Me.KpGroup1.TextControl = ""
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(325, 242)
        Me.Button1.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(124, 32)
        Me.Button1.TabIndex = 7
        Me.Button1.Text = "Check Error"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'KpListDefault3
        '
        Me.KpListDefault3.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.KpListDefault3.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.KpListDefault3.Location = New System.Drawing.Point(287, 120)
        Me.KpListDefault3.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.KpListDefault3.Name = "KpListDefault3"
        Me.KpListDefault3.Size = New System.Drawing.Size(279, 30)
        Me.KpListDefault3.TabIndex = 2
        Me.KpListDefault3.TextControl = ""
        Me.KpListDefault3.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.KpListDefault3.TextListHeight = 114
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(13, 124)
        Me.Label4.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(126, 20)
        Me.Label4.TabIndex = 15435
        Me.Label4.Text = "Pick HSN From"
        '
        'frmVchEInvoiceBillFilter
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1387, 788)
        Me.Controls.Add(Me.KpListDefault1)
        Me.Controls.Add(Me.KpListDefault2)
        Me.Controls.Add(Me.KpListDefault3)
        Me.Controls.Add(Me.txtPickAdressFromMC)
        Me.Controls.Add(Me.KpTextBox1)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.KpGroup1)
        Me.Controls.Add(Me.KpBackScreen1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.KeyPreview = True
        Me.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.Name = "frmVchEInvoiceBillFilter"
        Me.ShowInTaskbar = False
        Me.Text = "frmVchEInvoiceBillFilter"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents KpTextBox1 As CybeVia.KPTextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents cmdSave As System.Windows.Forms.Button
    Friend WithEvents KpListDefault1 As CybeVia.KPListDefault
    Friend WithEvents KpListDefault2 As CybeVia.KPListDefault
    Friend WithEvents txtPickAdressFromMC As CybeVia.KPTextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents KpBackScreen1 As CybeVia.KPBackScreen
    Friend WithEvents KpGroup1 As CybeVia.KPGroup
    Friend WithEvents Button1 As Button
    Friend WithEvents KpListDefault3 As CybeVia.KPListDefault
    Friend WithEvents Label4 As System.Windows.Forms.Label
End Class
