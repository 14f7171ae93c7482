<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmBlendModify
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
        Me.txtVchNo = New CybeVia.KPText()
        Me.lblVchno = New System.Windows.Forms.Label()
        Me.txtDate = New CybeVia.KPDate()
        Me.cmdSave = New System.Windows.Forms.Button()
        Me.cmdQuit = New System.Windows.Forms.Button()
        Me.lblItem = New System.Windows.Forms.Label()
        Me.KpBackScreen1 = New CybeVia.KPBackScreen()
        Me.SuspendLayout()
        '
        'txtVchNo
        '
        Me.txtVchNo.Location = New System.Drawing.Point(101, 34)
        Me.txtVchNo.Name = "txtVchNo"
        Me.txtVchNo.Size = New System.Drawing.Size(189, 23)
        Me.txtVchNo.TabIndex = 0
        Me.txtVchNo.TextAlign = CybeVia.TextEAlign.TextAlignLeft
        Me.txtVchNo.TextControl = ""
        Me.txtVchNo.TextDateBefore = New Date(2020, 4, 1, 0, 0, 0, 0)
        Me.txtVchNo.TextDateDemo = New Date(2023, 7, 7, 15, 17, 45, 961)
        Me.txtVchNo.TextDateEnd = New Date(2099, 4, 1, 0, 0, 0, 0)
        Me.txtVchNo.TextDateStart = New Date(1947, 8, 15, 0, 0, 0, 0)
        Me.txtVchNo.TextDrCrBefore = "D"
        Me.txtVchNo.TextEDecimalLen = CybeVia.TextEDecimalLen.Two
        Me.txtVchNo.TextELoadNumericType = CybeVia.TextELoadNumericType.NumericQty
        Me.txtVchNo.TextELoadType = CybeVia.TextELoadType.ProperCase
        Me.txtVchNo.TextLoadDateFormat = CybeVia.TextELoadDateFormat.DateDDMMYYYY
        Me.txtVchNo.TextLoadDateType = CybeVia.TextELoadDateType.DateFinYear
        Me.txtVchNo.TextLocked = CybeVia.TextELocked.LockFalse
        Me.txtVchNo.TextYesNoBefore = "Y"
        '
        'lblVchno
        '
        Me.lblVchno.AutoSize = True
        Me.lblVchno.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblVchno.Location = New System.Drawing.Point(12, 37)
        Me.lblVchno.Name = "lblVchno"
        Me.lblVchno.Size = New System.Drawing.Size(49, 16)
        Me.lblVchno.TabIndex = 15614
        Me.lblVchno.Text = "VchNo"
        '
        'txtDate
        '
        Me.txtDate.KPDateLoadType = CybeVia.KPDateLoadType.DateText
        Me.txtDate.Location = New System.Drawing.Point(100, 72)
        Me.txtDate.Name = "txtDate"
        Me.txtDate.NepaliDateFY_Start = New Date(2076, 12, 1, 0, 0, 0, 0)
        Me.txtDate.NepaliDateText = "18-12-2079"
        Me.txtDate.NepaliDay = CType(19, Long)
        Me.txtDate.NepaliMonth = CType(12, Long)
        Me.txtDate.NepaliYear = CType(2076, Long)
        Me.txtDate.RomanDateText = "01-04-2020"
        Me.txtDate.RomanDay = CType(1, Long)
        Me.txtDate.RomanMonth = CType(4, Long)
        Me.txtDate.RomanYear = CType(2020, Long)
        Me.txtDate.Size = New System.Drawing.Size(190, 22)
        Me.txtDate.TabIndex = 1
        Me.txtDate.TextAlign = CybeVia.KPDateAlign.TextAlignLeft
        Me.txtDate.TextControl = "01-Apr-2023"
        Me.txtDate.TextDateBefore = New Date(2020, 4, 1, 0, 0, 0, 0)
        Me.txtDate.TextDateDemo = New Date(2023, 7, 11, 11, 25, 6, 848)
        Me.txtDate.TextDateEnd = New Date(2099, 4, 1, 0, 0, 0, 0)
        Me.txtDate.TextDateStart = New Date(1947, 8, 15, 0, 0, 0, 0)
        Me.txtDate.TextDateStyle = CybeVia.KPDateStyle.Roman
        Me.txtDate.TextLoadDateFormat = CybeVia.KPDateFormat.DateDDMMYYYY
        Me.txtDate.TextLoadDateType = CybeVia.KPDateType.DateFinYear
        Me.txtDate.TextLocked = CybeVia.KPDateLocked.LockFalse
        '
        'cmdSave
        '
        Me.cmdSave.Location = New System.Drawing.Point(100, 112)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(93, 23)
        Me.cmdSave.TabIndex = 2
        Me.cmdSave.Text = "OK"
        Me.cmdSave.UseVisualStyleBackColor = True
        '
        'cmdQuit
        '
        Me.cmdQuit.Location = New System.Drawing.Point(199, 112)
        Me.cmdQuit.Name = "cmdQuit"
        Me.cmdQuit.Size = New System.Drawing.Size(94, 25)
        Me.cmdQuit.TabIndex = 3
        Me.cmdQuit.Text = "Quit"
        Me.cmdQuit.UseVisualStyleBackColor = True
        '
        'lblItem
        '
        Me.lblItem.AutoSize = True
        Me.lblItem.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblItem.Location = New System.Drawing.Point(16, 72)
        Me.lblItem.Name = "lblItem"
        Me.lblItem.Size = New System.Drawing.Size(45, 16)
        Me.lblItem.TabIndex = 15591
        Me.lblItem.Text = "Dated"
        '
        'KpBackScreen1
        '
        Me.KpBackScreen1.BackColor = System.Drawing.Color.Silver
        Me.KpBackScreen1.Location = New System.Drawing.Point(0, 0)
        Me.KpBackScreen1.Margin = New System.Windows.Forms.Padding(4)
        Me.KpBackScreen1.Name = "KpBackScreen1"
        Me.KpBackScreen1.Size = New System.Drawing.Size(1280, 658)
        Me.KpBackScreen1.TabIndex = 15590
        Me.KpBackScreen1.TabStop = False
        '
        'FrmBlendModify
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1350, 743)
        Me.Controls.Add(Me.txtVchNo)
        Me.Controls.Add(Me.lblVchno)
        Me.Controls.Add(Me.txtDate)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.cmdQuit)
        Me.Controls.Add(Me.lblItem)
        Me.Controls.Add(Me.KpBackScreen1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.KeyPreview = True
        Me.Name = "FrmBlendModify"
        Me.ShowInTaskbar = False
        Me.Text = "FrmBlendModify"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents txtVchNo As CybeVia.KPText
    Friend WithEvents lblVchno As System.Windows.Forms.Label
    Friend WithEvents txtDate As CybeVia.KPDate
    Friend WithEvents cmdSave As System.Windows.Forms.Button
    Friend WithEvents cmdQuit As System.Windows.Forms.Button
    Friend WithEvents lblItem As System.Windows.Forms.Label
    Friend WithEvents KpBackScreen1 As KPBackScreen
End Class
