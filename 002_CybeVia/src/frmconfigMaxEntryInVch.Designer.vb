<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmconfigMaxEntryInVch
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
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.KpTextBox9 = New CybeVia.KPTextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.KpTextBox8 = New CybeVia.KPTextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.KpTextBox7 = New CybeVia.KPTextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.KpTextBox6 = New CybeVia.KPTextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.KpTextBox5 = New CybeVia.KPTextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.KpTextBox4 = New CybeVia.KPTextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.KpTextBox3 = New CybeVia.KPTextBox()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'KpBackScreen1
        '
        Me.KpBackScreen1.BackColor = System.Drawing.Color.Silver
        Me.KpBackScreen1.Location = New System.Drawing.Point(-9, 3)
        Me.KpBackScreen1.Name = "KpBackScreen1"
        Me.KpBackScreen1.Size = New System.Drawing.Size(1280, 658)
        Me.KpBackScreen1.TabIndex = 15254
        Me.KpBackScreen1.TabStop = False
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Button2)
        Me.GroupBox1.Controls.Add(Me.Button1)
        Me.GroupBox1.Controls.Add(Me.Label10)
        Me.GroupBox1.Controls.Add(Me.Label9)
        Me.GroupBox1.Controls.Add(Me.KpTextBox9)
        Me.GroupBox1.Controls.Add(Me.Label8)
        Me.GroupBox1.Controls.Add(Me.KpTextBox8)
        Me.GroupBox1.Controls.Add(Me.Label7)
        Me.GroupBox1.Controls.Add(Me.KpTextBox7)
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Controls.Add(Me.KpTextBox6)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.KpTextBox5)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.KpTextBox4)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.KpTextBox3)
        Me.GroupBox1.Controls.Add(Me.Label17)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 41)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(440, 403)
        Me.GroupBox1.TabIndex = 15255
        Me.GroupBox1.TabStop = False
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(241, 355)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(75, 23)
        Me.Button2.TabIndex = 8
        Me.Button2.Text = "Quit"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(138, 355)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(75, 23)
        Me.Button1.TabIndex = 7
        Me.Button1.Text = "Save"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(29, 32)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(40, 16)
        Me.Label10.TabIndex = 15288
        Me.Label10.Text = "Type"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(29, 78)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(77, 16)
        Me.Label9.TabIndex = 15286
        Me.Label9.Text = "Item Entries"
        '
        'KpTextBox9
        '
        Me.KpTextBox9.Location = New System.Drawing.Point(310, 68)
        Me.KpTextBox9.Name = "KpTextBox9"
        Me.KpTextBox9.Size = New System.Drawing.Size(88, 26)
        Me.KpTextBox9.TabIndex = 0
        Me.KpTextBox9.Tag = ""
        Me.KpTextBox9.TextControl = "0"
        Me.KpTextBox9.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.KpTextBox9.TextLoadType = CybeVia.TextLoadType.NumbericOnly
        Me.KpTextBox9.TextLocked = CybeVia.TextLocked.LockFalse
        Me.KpTextBox9.TextMaxLength = 0
        Me.KpTextBox9.TextPasswordChar = Nothing
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(29, 113)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(107, 16)
        Me.Label8.TabIndex = 15284
        Me.Label8.Text = "Accounts Entries"
        '
        'KpTextBox8
        '
        Me.KpTextBox8.Location = New System.Drawing.Point(310, 103)
        Me.KpTextBox8.Name = "KpTextBox8"
        Me.KpTextBox8.Size = New System.Drawing.Size(88, 26)
        Me.KpTextBox8.TabIndex = 1
        Me.KpTextBox8.Tag = ""
        Me.KpTextBox8.TextControl = "0"
        Me.KpTextBox8.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.KpTextBox8.TextLoadType = CybeVia.TextLoadType.NumbericOnly
        Me.KpTextBox8.TextLocked = CybeVia.TextLocked.LockFalse
        Me.KpTextBox8.TextMaxLength = 0
        Me.KpTextBox8.TextPasswordChar = Nothing
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(29, 151)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(115, 16)
        Me.Label7.TabIndex = 15282
        Me.Label7.Text = "Bill Sundry Entries"
        '
        'KpTextBox7
        '
        Me.KpTextBox7.Location = New System.Drawing.Point(310, 141)
        Me.KpTextBox7.Name = "KpTextBox7"
        Me.KpTextBox7.Size = New System.Drawing.Size(88, 26)
        Me.KpTextBox7.TabIndex = 2
        Me.KpTextBox7.Tag = ""
        Me.KpTextBox7.TextControl = "0"
        Me.KpTextBox7.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.KpTextBox7.TextLoadType = CybeVia.TextLoadType.NumbericOnly
        Me.KpTextBox7.TextLocked = CybeVia.TextLocked.LockFalse
        Me.KpTextBox7.TextMaxLength = 0
        Me.KpTextBox7.TextPasswordChar = Nothing
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(29, 188)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(121, 16)
        Me.Label6.TabIndex = 15280
        Me.Label6.Text = "Cost Center Entries"
        '
        'KpTextBox6
        '
        Me.KpTextBox6.Location = New System.Drawing.Point(310, 178)
        Me.KpTextBox6.Name = "KpTextBox6"
        Me.KpTextBox6.Size = New System.Drawing.Size(88, 26)
        Me.KpTextBox6.TabIndex = 3
        Me.KpTextBox6.Tag = ""
        Me.KpTextBox6.TextControl = "0"
        Me.KpTextBox6.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.KpTextBox6.TextLoadType = CybeVia.TextLoadType.NumbericOnly
        Me.KpTextBox6.TextLocked = CybeVia.TextLocked.LockFalse
        Me.KpTextBox6.TextMaxLength = 0
        Me.KpTextBox6.TextPasswordChar = Nothing
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(29, 222)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(111, 16)
        Me.Label5.TabIndex = 15278
        Me.Label5.Text = "Bill-by-Bill Entries"
        '
        'KpTextBox5
        '
        Me.KpTextBox5.Location = New System.Drawing.Point(310, 212)
        Me.KpTextBox5.Name = "KpTextBox5"
        Me.KpTextBox5.Size = New System.Drawing.Size(88, 26)
        Me.KpTextBox5.TabIndex = 4
        Me.KpTextBox5.Tag = ""
        Me.KpTextBox5.TextControl = "0"
        Me.KpTextBox5.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.KpTextBox5.TextLoadType = CybeVia.TextLoadType.NumbericOnly
        Me.KpTextBox5.TextLocked = CybeVia.TextLocked.LockFalse
        Me.KpTextBox5.TextMaxLength = 0
        Me.KpTextBox5.TextPasswordChar = Nothing
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(29, 255)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(184, 16)
        Me.Label4.TabIndex = 15276
        Me.Label4.Text = "Batch/Parameter-wise Entries"
        '
        'KpTextBox4
        '
        Me.KpTextBox4.Location = New System.Drawing.Point(310, 245)
        Me.KpTextBox4.Name = "KpTextBox4"
        Me.KpTextBox4.Size = New System.Drawing.Size(88, 26)
        Me.KpTextBox4.TabIndex = 5
        Me.KpTextBox4.Tag = ""
        Me.KpTextBox4.TextControl = "0"
        Me.KpTextBox4.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.KpTextBox4.TextLoadType = CybeVia.TextLoadType.NumbericOnly
        Me.KpTextBox4.TextLocked = CybeVia.TextLocked.LockFalse
        Me.KpTextBox4.TextMaxLength = 0
        Me.KpTextBox4.TextPasswordChar = Nothing
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(29, 287)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(108, 16)
        Me.Label3.TabIndex = 15274
        Me.Label3.Text = "Order Reference"
        '
        'KpTextBox3
        '
        Me.KpTextBox3.Location = New System.Drawing.Point(310, 277)
        Me.KpTextBox3.Name = "KpTextBox3"
        Me.KpTextBox3.Size = New System.Drawing.Size(88, 26)
        Me.KpTextBox3.TabIndex = 6
        Me.KpTextBox3.Tag = ""
        Me.KpTextBox3.TextControl = "0"
        Me.KpTextBox3.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.KpTextBox3.TextLoadType = CybeVia.TextLoadType.NumbericOnly
        Me.KpTextBox3.TextLocked = CybeVia.TextLocked.LockFalse
        Me.KpTextBox3.TextMaxLength = 0
        Me.KpTextBox3.TextPasswordChar = Nothing
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label17.Location = New System.Drawing.Point(307, 32)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(109, 16)
        Me.Label17.TabIndex = 15268
        Me.Label17.Text = "Maximum Entries"
        '
        'frmconfigMaxEntryInVch
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1320, 645)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.KpBackScreen1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "frmconfigMaxEntryInVch"
        Me.Text = "frmconfigMaxEntryInVch"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents KpBackScreen1 As CybeVia.KPBackScreen
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents KpTextBox9 As CybeVia.KPTextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents KpTextBox8 As CybeVia.KPTextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents KpTextBox7 As CybeVia.KPTextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents KpTextBox6 As CybeVia.KPTextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents KpTextBox5 As CybeVia.KPTextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents KpTextBox4 As CybeVia.KPTextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents KpTextBox3 As CybeVia.KPTextBox
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Button1 As System.Windows.Forms.Button
End Class
