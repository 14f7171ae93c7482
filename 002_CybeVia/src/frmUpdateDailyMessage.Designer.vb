<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmUpdateDailyMessage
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
        Me.lbl1 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.cmdQuit = New System.Windows.Forms.Button()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.lblDate = New System.Windows.Forms.Label()
        Me.txtVchType = New CybeVia.KPListDefault()
        Me.txtVchSeries = New CybeVia.KPListBox()
        Me.txtMsg1 = New CybeVia.KPTextBox()
        Me.txtMsg2 = New CybeVia.KPTextBox()
        Me.txtValidDays = New CybeVia.KPTextBox()
        Me.KpGroup1 = New CybeVia.KPGroup()
        Me.KpBackScreen1 = New CybeVia.KPBackScreen()
        Me.cmdDelete = New System.Windows.Forms.Button()
        Me.txtDate = New CybeVia.KPTextBox()
        Me.SuspendLayout()
        '
        'cmdSave
        '
        Me.cmdSave.Location = New System.Drawing.Point(523, 209)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(75, 23)
        Me.cmdSave.TabIndex = 6
        Me.cmdSave.Text = "Save"
        Me.cmdSave.UseVisualStyleBackColor = True
        '
        'lbl1
        '
        Me.lbl1.AutoSize = True
        Me.lbl1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl1.Location = New System.Drawing.Point(12, 33)
        Me.lbl1.Name = "lbl1"
        Me.lbl1.Size = New System.Drawing.Size(37, 16)
        Me.lbl1.TabIndex = 15383
        Me.lbl1.Text = "Date"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(13, 59)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(93, 16)
        Me.Label1.TabIndex = 15384
        Me.Label1.Text = "Voucher Type"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(357, 59)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(100, 16)
        Me.Label2.TabIndex = 15385
        Me.Label2.Text = "Voucher Series"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(13, 184)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(62, 16)
        Me.Label3.TabIndex = 15387
        Me.Label3.Text = "Valid For"
        '
        'cmdQuit
        '
        Me.cmdQuit.Location = New System.Drawing.Point(601, 209)
        Me.cmdQuit.Name = "cmdQuit"
        Me.cmdQuit.Size = New System.Drawing.Size(75, 23)
        Me.cmdQuit.TabIndex = 7
        Me.cmdQuit.Text = "Quit"
        Me.cmdQuit.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.DeepPink
        Me.Label4.Location = New System.Drawing.Point(204, 184)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(40, 16)
        Me.Label4.TabIndex = 15389
        Me.Label4.Text = "Days"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.DeepPink
        Me.Label5.Location = New System.Drawing.Point(13, 213)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(355, 16)
        Me.Label5.TabIndex = 15390
        Me.Label5.Text = "(Leave '0' to use till the last day of the current financial year)"
        '
        'lblDate
        '
        Me.lblDate.AutoSize = True
        Me.lblDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDate.Location = New System.Drawing.Point(379, 186)
        Me.lblDate.Name = "lblDate"
        Me.lblDate.Size = New System.Drawing.Size(72, 16)
        Me.lblDate.TabIndex = 15391
        Me.lblDate.Text = "01-04-2019"
        '
        'txtVchType
        '
        Me.txtVchType.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtVchType.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.txtVchType.Location = New System.Drawing.Point(138, 56)
        Me.txtVchType.Name = "txtVchType"
        Me.txtVchType.Size = New System.Drawing.Size(209, 24)
        Me.txtVchType.TabIndex = 1
        Me.txtVchType.TextControl = ""
        Me.txtVchType.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.txtVchType.TextListHeight = 114
        '
        'txtVchSeries
        '
        Me.txtVchSeries.ListLoadType = CybeVia.ListLoadType.AllSeries
        Me.txtVchSeries.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.txtVchSeries.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.txtVchSeries.Location = New System.Drawing.Point(468, 56)
        Me.txtVchSeries.Name = "txtVchSeries"
        Me.txtVchSeries.Size = New System.Drawing.Size(209, 24)
        Me.txtVchSeries.TabIndex = 2
        Me.txtVchSeries.TextControl = ""
        Me.txtVchSeries.TextListHeight = 114
        Me.txtVchSeries.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtVchSeries.TextListValid = CybeVia.TextListValid.ValidTrue
        '
        'txtMsg1
        '
        Me.txtMsg1.Location = New System.Drawing.Point(23, 111)
        Me.txtMsg1.Name = "txtMsg1"
        Me.txtMsg1.Size = New System.Drawing.Size(645, 25)
        Me.txtMsg1.TabIndex = 3
        Me.txtMsg1.TextControl = ""
        Me.txtMsg1.TextDecimalLen = 2
        Me.txtMsg1.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtMsg1.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtMsg1.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtMsg1.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtMsg1.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtMsg1.TextMaxLength = 0
        Me.txtMsg1.TextPasswordChar = Nothing
        '
        'txtMsg2
        '
        Me.txtMsg2.Location = New System.Drawing.Point(24, 137)
        Me.txtMsg2.Name = "txtMsg2"
        Me.txtMsg2.Size = New System.Drawing.Size(645, 25)
        Me.txtMsg2.TabIndex = 4
        Me.txtMsg2.TextControl = ""
        Me.txtMsg2.TextDecimalLen = 2
        Me.txtMsg2.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtMsg2.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtMsg2.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtMsg2.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtMsg2.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtMsg2.TextMaxLength = 0
        Me.txtMsg2.TextPasswordChar = Nothing
        '
        'txtValidDays
        '
        Me.txtValidDays.Location = New System.Drawing.Point(138, 181)
        Me.txtValidDays.Name = "txtValidDays"
        Me.txtValidDays.Size = New System.Drawing.Size(45, 22)
        Me.txtValidDays.TabIndex = 5
        Me.txtValidDays.TextControl = "1"
        Me.txtValidDays.TextDecimalLen = 2
        Me.txtValidDays.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtValidDays.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtValidDays.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtValidDays.TextLoadType = CybeVia.TextLoadType.NumbericOnly
        Me.txtValidDays.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtValidDays.TextMaxLength = 0
        Me.txtValidDays.TextPasswordChar = Nothing
        '
        'KpGroup1
        '
        Me.KpGroup1.Location = New System.Drawing.Point(11, 87)
        Me.KpGroup1.Name = "KpGroup1"
        Me.KpGroup1.Size = New System.Drawing.Size(666, 91)
        Me.KpGroup1.TabIndex = 15386
        Me.KpGroup1.TextControl = "Daily Message"
        '
        'KpBackScreen1
        '
        Me.KpBackScreen1.BackColor = System.Drawing.Color.Silver
        Me.KpBackScreen1.Location = New System.Drawing.Point(0, 0)
        Me.KpBackScreen1.Name = "KpBackScreen1"
        Me.KpBackScreen1.Size = New System.Drawing.Size(1280, 658)
        Me.KpBackScreen1.TabIndex = 15388
        Me.KpBackScreen1.TabStop = False
        '
        'cmdDelete
        '
        Me.cmdDelete.Location = New System.Drawing.Point(442, 209)
        Me.cmdDelete.Name = "cmdDelete"
        Me.cmdDelete.Size = New System.Drawing.Size(75, 23)
        Me.cmdDelete.TabIndex = 15392
        Me.cmdDelete.Text = "Delete"
        Me.cmdDelete.UseVisualStyleBackColor = True
        '
        'txtDate
        '
        Me.txtDate.Location = New System.Drawing.Point(138, 28)
        Me.txtDate.Name = "txtDate"
        Me.txtDate.Size = New System.Drawing.Size(143, 22)
        Me.txtDate.TabIndex = 0
        Me.txtDate.TextControl = "17-08-2019"
        Me.txtDate.TextDecimalLen = 2
        Me.txtDate.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtDate.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateAnyYear
        Me.txtDate.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtDate.TextLoadType = CybeVia.TextLoadType.DateText
        Me.txtDate.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtDate.TextMaxLength = 0
        Me.txtDate.TextPasswordChar = Nothing
        '
        'frmUpdateDailyMessage
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1357, 667)
        Me.Controls.Add(Me.txtDate)
        Me.Controls.Add(Me.cmdDelete)
        Me.Controls.Add(Me.lblDate)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.txtVchType)
        Me.Controls.Add(Me.txtVchSeries)
        Me.Controls.Add(Me.txtMsg1)
        Me.Controls.Add(Me.txtMsg2)
        Me.Controls.Add(Me.txtValidDays)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.cmdQuit)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.KpGroup1)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.lbl1)
        Me.Controls.Add(Me.KpBackScreen1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.KeyPreview = True
        Me.Name = "frmUpdateDailyMessage"
        Me.ShowInTaskbar = False
        Me.Text = "UpdateDailyMessage"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents cmdSave As System.Windows.Forms.Button
    Friend WithEvents lbl1 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents KpGroup1 As KPGroup
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtVchType As KPListDefault
    Friend WithEvents txtVchSeries As KPListBox
    Friend WithEvents txtValidDays As KPTextBox
    Friend WithEvents txtMsg1 As KPTextBox
    Friend WithEvents txtMsg2 As KPTextBox
    Friend WithEvents cmdQuit As System.Windows.Forms.Button
    Friend WithEvents KpBackScreen1 As KPBackScreen
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents lblDate As System.Windows.Forms.Label
    Friend WithEvents cmdDelete As System.Windows.Forms.Button
    Friend WithEvents txtDate As KPTextBox
End Class
