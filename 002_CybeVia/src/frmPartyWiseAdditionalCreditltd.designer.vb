<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPartyWiseAdditionalCreditltd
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
        Me.BtnGradedaySave = New System.Windows.Forms.Button()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.PartyGraceDayList = New System.Windows.Forms.ListView()
        Me.txtParty = New CybeVia.KPListBox()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.KpTextBox1 = New CybeVia.KPTextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txtExpiryDate = New CybeVia.KPTextBox()
        Me.txtGraceDays = New CybeVia.KPTextBox()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.PartyGraceCreditlist = New System.Windows.Forms.ListView()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.KpListBox1 = New CybeVia.KPListBox()
        Me.KpTextBox2 = New CybeVia.KPTextBox()
        Me.KpTextBox3 = New CybeVia.KPTextBox()
        Me.KpBackScreen1 = New CybeVia.KPBackScreen()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.SuspendLayout()
        '
        'BtnGradedaySave
        '
        Me.BtnGradedaySave.Location = New System.Drawing.Point(490, 61)
        Me.BtnGradedaySave.Name = "BtnGradedaySave"
        Me.BtnGradedaySave.Size = New System.Drawing.Size(69, 20)
        Me.BtnGradedaySave.TabIndex = 4
        Me.BtnGradedaySave.Tag = ""
        Me.BtnGradedaySave.Text = "Save"
        Me.BtnGradedaySave.UseVisualStyleBackColor = True
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(544, 23)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(77, 16)
        Me.Label5.TabIndex = 15267
        Me.Label5.Text = "Expiry Date"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label17.Location = New System.Drawing.Point(404, 23)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(80, 16)
        Me.Label17.TabIndex = 15266
        Me.Label17.Text = "Grace Days"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(10, 22)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(79, 16)
        Me.Label1.TabIndex = 15265
        Me.Label1.Text = "Party Name"
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Location = New System.Drawing.Point(1, 30)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(1065, 578)
        Me.TabControl1.TabIndex = 15268
        '
        'TabPage1
        '
        Me.TabPage1.BackColor = System.Drawing.Color.Silver
        Me.TabPage1.Controls.Add(Me.PartyGraceDayList)
        Me.TabPage1.Controls.Add(Me.txtParty)
        Me.TabPage1.Controls.Add(Me.Button3)
        Me.TabPage1.Controls.Add(Me.KpTextBox1)
        Me.TabPage1.Controls.Add(Me.Label6)
        Me.TabPage1.Controls.Add(Me.Label1)
        Me.TabPage1.Controls.Add(Me.BtnGradedaySave)
        Me.TabPage1.Controls.Add(Me.Label17)
        Me.TabPage1.Controls.Add(Me.txtExpiryDate)
        Me.TabPage1.Controls.Add(Me.txtGraceDays)
        Me.TabPage1.Controls.Add(Me.Label5)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(1057, 552)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Days"
        '
        'PartyGraceDayList
        '
        Me.PartyGraceDayList.BackColor = System.Drawing.Color.White
        Me.PartyGraceDayList.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PartyGraceDayList.Font = New System.Drawing.Font("Verdana", 12.0!)
        Me.PartyGraceDayList.ForeColor = System.Drawing.Color.Black
        Me.PartyGraceDayList.FullRowSelect = True
        Me.PartyGraceDayList.GridLines = True
        Me.PartyGraceDayList.Location = New System.Drawing.Point(13, 125)
        Me.PartyGraceDayList.Name = "PartyGraceDayList"
        Me.PartyGraceDayList.Size = New System.Drawing.Size(1009, 401)
        Me.PartyGraceDayList.TabIndex = 15278
        Me.PartyGraceDayList.UseCompatibleStateImageBehavior = False
        Me.PartyGraceDayList.View = System.Windows.Forms.View.Details
        '
        'txtParty
        '
        Me.txtParty.ListLoadType = CybeVia.ListLoadType.Account
        Me.txtParty.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.txtParty.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.txtParty.Location = New System.Drawing.Point(94, 16)
        Me.txtParty.Name = "txtParty"
        Me.txtParty.Size = New System.Drawing.Size(304, 22)
        Me.txtParty.TabIndex = 0
        Me.txtParty.Tag = ""
        Me.txtParty.TextControl = ""
        Me.txtParty.TextListHeight = 114
        Me.txtParty.TextListLocked = CybeVia.TextListLocked.LockFalse
        '
        'Button3
        '
        Me.Button3.Location = New System.Drawing.Point(580, 61)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(69, 20)
        Me.Button3.TabIndex = 5
        Me.Button3.Tag = ""
        Me.Button3.Text = "Quit"
        Me.Button3.UseVisualStyleBackColor = True
        '
        'KpTextBox1
        '
        Me.KpTextBox1.Location = New System.Drawing.Point(867, 18)
        Me.KpTextBox1.Name = "KpTextBox1"
        Me.KpTextBox1.Size = New System.Drawing.Size(42, 26)
        Me.KpTextBox1.TabIndex = 3
        Me.KpTextBox1.Tag = ""
        Me.KpTextBox1.TextControl = "0"
        Me.KpTextBox1.TextDecimalLen = 2
        Me.KpTextBox1.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.KpTextBox1.TextLoadType = CybeVia.TextLoadType.NumbericOnly
        Me.KpTextBox1.TextLocked = CybeVia.TextLocked.LockFalse
        Me.KpTextBox1.TextMaxLength = 0
        Me.KpTextBox1.TextPasswordChar = Nothing
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(722, 25)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(126, 16)
        Me.Label6.TabIndex = 15269
        Me.Label6.Text = "Number of Bill Allow"
        '
        'txtExpiryDate
        '
        Me.txtExpiryDate.Location = New System.Drawing.Point(627, 19)
        Me.txtExpiryDate.Name = "txtExpiryDate"
        Me.txtExpiryDate.Size = New System.Drawing.Size(90, 23)
        Me.txtExpiryDate.TabIndex = 2
        Me.txtExpiryDate.Tag = ""
        Me.txtExpiryDate.TextControl = "01-01-2019"
        Me.txtExpiryDate.TextDecimalLen = 2
        Me.txtExpiryDate.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtExpiryDate.TextLoadType = CybeVia.TextLoadType.DateText
        Me.txtExpiryDate.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtExpiryDate.TextMaxLength = 0
        Me.txtExpiryDate.TextPasswordChar = Nothing
        '
        'txtGraceDays
        '
        Me.txtGraceDays.Location = New System.Drawing.Point(490, 18)
        Me.txtGraceDays.Name = "txtGraceDays"
        Me.txtGraceDays.Size = New System.Drawing.Size(38, 26)
        Me.txtGraceDays.TabIndex = 1
        Me.txtGraceDays.Tag = ""
        Me.txtGraceDays.TextControl = "0"
        Me.txtGraceDays.TextDecimalLen = 2
        Me.txtGraceDays.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtGraceDays.TextLoadType = CybeVia.TextLoadType.NumbericOnly
        Me.txtGraceDays.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtGraceDays.TextMaxLength = 0
        Me.txtGraceDays.TextPasswordChar = Nothing
        '
        'TabPage2
        '
        Me.TabPage2.BackColor = System.Drawing.Color.Silver
        Me.TabPage2.Controls.Add(Me.PartyGraceCreditlist)
        Me.TabPage2.Controls.Add(Me.Button2)
        Me.TabPage2.Controls.Add(Me.Label2)
        Me.TabPage2.Controls.Add(Me.Button1)
        Me.TabPage2.Controls.Add(Me.Label3)
        Me.TabPage2.Controls.Add(Me.Label4)
        Me.TabPage2.Controls.Add(Me.KpListBox1)
        Me.TabPage2.Controls.Add(Me.KpTextBox2)
        Me.TabPage2.Controls.Add(Me.KpTextBox3)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(1057, 552)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Credit Limit"
        '
        'PartyGraceCreditlist
        '
        Me.PartyGraceCreditlist.BackColor = System.Drawing.Color.White
        Me.PartyGraceCreditlist.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PartyGraceCreditlist.Font = New System.Drawing.Font("Verdana", 12.0!)
        Me.PartyGraceCreditlist.ForeColor = System.Drawing.Color.Black
        Me.PartyGraceCreditlist.FullRowSelect = True
        Me.PartyGraceCreditlist.GridLines = True
        Me.PartyGraceCreditlist.Location = New System.Drawing.Point(13, 125)
        Me.PartyGraceCreditlist.Name = "PartyGraceCreditlist"
        Me.PartyGraceCreditlist.Size = New System.Drawing.Size(1009, 401)
        Me.PartyGraceCreditlist.TabIndex = 15279
        Me.PartyGraceCreditlist.UseCompatibleStateImageBehavior = False
        Me.PartyGraceCreditlist.View = System.Windows.Forms.View.Details
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(580, 61)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(69, 20)
        Me.Button2.TabIndex = 4
        Me.Button2.Tag = ""
        Me.Button2.Text = "Quit"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(10, 22)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(79, 16)
        Me.Label2.TabIndex = 15272
        Me.Label2.Text = "Party Name"
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(490, 61)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(69, 20)
        Me.Button1.TabIndex = 3
        Me.Button1.Tag = ""
        Me.Button1.Text = "Save"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(404, 23)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(184, 16)
        Me.Label3.TabIndex = 15273
        Me.Label3.Text = "Additional Credit Limit Amount"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(716, 23)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(60, 16)
        Me.Label4.TabIndex = 15274
        Me.Label4.Text = "Valid Till"
        '
        'KpListBox1
        '
        Me.KpListBox1.ListLoadType = CybeVia.ListLoadType.Account
        Me.KpListBox1.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.KpListBox1.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.KpListBox1.Location = New System.Drawing.Point(94, 16)
        Me.KpListBox1.Name = "KpListBox1"
        Me.KpListBox1.Size = New System.Drawing.Size(304, 22)
        Me.KpListBox1.TabIndex = 0
        Me.KpListBox1.Tag = ""
        Me.KpListBox1.TextControl = ""
        Me.KpListBox1.TextListHeight = 114
        Me.KpListBox1.TextListLocked = CybeVia.TextListLocked.LockFalse
        '
        'KpTextBox2
        '
        Me.KpTextBox2.Location = New System.Drawing.Point(791, 17)
        Me.KpTextBox2.Name = "KpTextBox2"
        Me.KpTextBox2.Size = New System.Drawing.Size(92, 23)
        Me.KpTextBox2.TabIndex = 2
        Me.KpTextBox2.Tag = ""
        Me.KpTextBox2.TextControl = "01-01-2019"
        Me.KpTextBox2.TextDecimalLen = 2
        Me.KpTextBox2.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.KpTextBox2.TextLoadType = CybeVia.TextLoadType.DateText
        Me.KpTextBox2.TextLocked = CybeVia.TextLocked.LockFalse
        Me.KpTextBox2.TextMaxLength = 0
        Me.KpTextBox2.TextPasswordChar = Nothing
        '
        'KpTextBox3
        '
        Me.KpTextBox3.Location = New System.Drawing.Point(594, 17)
        Me.KpTextBox3.Name = "KpTextBox3"
        Me.KpTextBox3.Size = New System.Drawing.Size(102, 26)
        Me.KpTextBox3.TabIndex = 1
        Me.KpTextBox3.Tag = ""
        Me.KpTextBox3.TextControl = "0"
        Me.KpTextBox3.TextDecimalLen = 2
        Me.KpTextBox3.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.KpTextBox3.TextLoadType = CybeVia.TextLoadType.NumbericOnly
        Me.KpTextBox3.TextLocked = CybeVia.TextLocked.LockFalse
        Me.KpTextBox3.TextMaxLength = 0
        Me.KpTextBox3.TextPasswordChar = Nothing
        '
        'KpBackScreen1
        '
        Me.KpBackScreen1.BackColor = System.Drawing.Color.Silver
        Me.KpBackScreen1.Location = New System.Drawing.Point(1, 2)
        Me.KpBackScreen1.Name = "KpBackScreen1"
        Me.KpBackScreen1.Size = New System.Drawing.Size(1280, 658)
        Me.KpBackScreen1.TabIndex = 15253
        Me.KpBackScreen1.TabStop = False
        '
        'frmPartyWiseAdditionalCreditltd
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1175, 694)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.KpBackScreen1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "frmPartyWiseAdditionalCreditltd"
        Me.ShowInTaskbar = False
        Me.Text = "frmPartyWiseAdditionalCreditltd"
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage2.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents KpBackScreen1 As CybeVia.KPBackScreen
    Friend WithEvents txtParty As CybeVia.KPListBox
    Friend WithEvents BtnGradedaySave As System.Windows.Forms.Button
    Friend WithEvents txtExpiryDate As CybeVia.KPTextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtGraceDays As CybeVia.KPTextBox
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents KpTextBox1 As CybeVia.KPTextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents KpListBox1 As CybeVia.KPListBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents KpTextBox2 As CybeVia.KPTextBox
    Friend WithEvents KpTextBox3 As CybeVia.KPTextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents PartyGraceDayList As System.Windows.Forms.ListView
    Friend WithEvents PartyGraceCreditlist As System.Windows.Forms.ListView
End Class
