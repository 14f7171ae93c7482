<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMPriceListMaster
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
        Me.cmdQuit = New System.Windows.Forms.Button()
        Me.lblItemName = New System.Windows.Forms.Label()
        Me.KpGridW1 = New CybeVia.KPGridW()
        Me.KpGroup1 = New CybeVia.KPGroup()
        Me.KpBackScreen1 = New CybeVia.KPBackScreen()
        Me.lblDate = New System.Windows.Forms.Label()
        Me.txtDate = New CybeVia.KPTextBox()
        Me.txtPriceName = New CybeVia.KPTextBox()
        Me.txtMarkup = New CybeVia.KPTextBox()
        Me.SuspendLayout()
        '
        'cmdSave
        '
        Me.cmdSave.Location = New System.Drawing.Point(934, 599)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(93, 23)
        Me.cmdSave.TabIndex = 3
        Me.cmdSave.Text = "Save"
        Me.cmdSave.UseVisualStyleBackColor = True
        '
        'cmdQuit
        '
        Me.cmdQuit.Location = New System.Drawing.Point(1033, 597)
        Me.cmdQuit.Name = "cmdQuit"
        Me.cmdQuit.Size = New System.Drawing.Size(94, 25)
        Me.cmdQuit.TabIndex = 4
        Me.cmdQuit.Text = "Quit"
        Me.cmdQuit.UseVisualStyleBackColor = True
        '
        'lblItemName
        '
        Me.lblItemName.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblItemName.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblItemName.Location = New System.Drawing.Point(28, 43)
        Me.lblItemName.Name = "lblItemName"
        Me.lblItemName.Size = New System.Drawing.Size(1099, 22)
        Me.lblItemName.TabIndex = 15062
        Me.lblItemName.Text = "Item Name : "
        Me.lblItemName.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'KpGridW1
        '
        Me.KpGridW1.BackColor = System.Drawing.Color.Transparent
        Me.KpGridW1.Location = New System.Drawing.Point(12, 92)
        Me.KpGridW1.Name = "KpGridW1"
        Me.KpGridW1.Size = New System.Drawing.Size(1060, 407)
        Me.KpGridW1.TabIndex = 0
        '
        'KpGroup1
        '
        Me.KpGroup1.Location = New System.Drawing.Point(2, 25)
        Me.KpGroup1.Name = "KpGroup1"
        Me.KpGroup1.Size = New System.Drawing.Size(1140, 608)
        Me.KpGroup1.TabIndex = 15061
        Me.KpGroup1.TextControl = ""
        '
        'KpBackScreen1
        '
        Me.KpBackScreen1.BackColor = System.Drawing.Color.Silver
        Me.KpBackScreen1.Location = New System.Drawing.Point(2, 0)
        Me.KpBackScreen1.Name = "KpBackScreen1"
        Me.KpBackScreen1.Size = New System.Drawing.Size(1280, 658)
        Me.KpBackScreen1.TabIndex = 15050
        Me.KpBackScreen1.TabStop = False
        '
        'lblDate
        '
        Me.lblDate.AutoSize = True
        Me.lblDate.Location = New System.Drawing.Point(16, 69)
        Me.lblDate.Name = "lblDate"
        Me.lblDate.Size = New System.Drawing.Size(33, 13)
        Me.lblDate.TabIndex = 15292
        Me.lblDate.Text = "Date "
        '
        'txtDate
        '
        Me.txtDate.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtDate.Location = New System.Drawing.Point(52, 65)
        Me.txtDate.Name = "txtDate"
        Me.txtDate.Size = New System.Drawing.Size(88, 22)
        Me.txtDate.TabIndex = 15291
        Me.txtDate.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtDate.TextControl = "20-04-2019"
        Me.txtDate.TextDecimalLen = 2
        Me.txtDate.TextFromGrid = CybeVia.TextFromGrid.NormalText
        Me.txtDate.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtDate.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtDate.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtDate.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtDate.TextLoadType = CybeVia.TextLoadType.DateText
        Me.txtDate.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtDate.TextMaxLength = 0
        Me.txtDate.TextPasswordChar = Nothing
        '
        'txtPriceName
        '
        Me.txtPriceName.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtPriceName.Location = New System.Drawing.Point(538, 327)
        Me.txtPriceName.Name = "txtPriceName"
        Me.txtPriceName.Size = New System.Drawing.Size(143, 22)
        Me.txtPriceName.TabIndex = 2
        Me.txtPriceName.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtPriceName.TextControl = "0.00"
        Me.txtPriceName.TextDecimalLen = 2
        Me.txtPriceName.TextFromGrid = CybeVia.TextFromGrid.GridText
        Me.txtPriceName.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtPriceName.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtPriceName.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtPriceName.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericCurrency
        Me.txtPriceName.TextLoadType = CybeVia.TextLoadType.NumbericDeci
        Me.txtPriceName.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtPriceName.TextMaxLength = 0
        Me.txtPriceName.TextPasswordChar = Nothing
        Me.txtPriceName.Visible = False
        '
        'txtMarkup
        '
        Me.txtMarkup.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtMarkup.Location = New System.Drawing.Point(561, 270)
        Me.txtMarkup.Name = "txtMarkup"
        Me.txtMarkup.Size = New System.Drawing.Size(143, 22)
        Me.txtMarkup.TabIndex = 15293
        Me.txtMarkup.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtMarkup.TextControl = "0.00"
        Me.txtMarkup.TextDecimalLen = 2
        Me.txtMarkup.TextFromGrid = CybeVia.TextFromGrid.GridText
        Me.txtMarkup.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtMarkup.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtMarkup.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtMarkup.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtMarkup.TextLoadType = CybeVia.TextLoadType.DisountMarkup
        Me.txtMarkup.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtMarkup.TextMaxLength = 0
        Me.txtMarkup.TextPasswordChar = Nothing
        Me.txtMarkup.Visible = False
        '
        'frmMPriceListMaster
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1218, 676)
        Me.Controls.Add(Me.txtMarkup)
        Me.Controls.Add(Me.lblDate)
        Me.Controls.Add(Me.txtDate)
        Me.Controls.Add(Me.txtPriceName)
        Me.Controls.Add(Me.KpGridW1)
        Me.Controls.Add(Me.lblItemName)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.cmdQuit)
        Me.Controls.Add(Me.KpGroup1)
        Me.Controls.Add(Me.KpBackScreen1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.KeyPreview = True
        Me.Name = "frmMPriceListMaster"
        Me.ShowInTaskbar = False
        Me.Text = "frmMPriceListMaster"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents cmdSave As System.Windows.Forms.Button
    Friend WithEvents cmdQuit As System.Windows.Forms.Button
    Friend WithEvents KpGroup1 As CybeVia.KPGroup
    Friend WithEvents KpBackScreen1 As CybeVia.KPBackScreen
    Friend WithEvents lblItemName As System.Windows.Forms.Label
    Friend WithEvents KpGridW1 As CybeVia.KPGridW
    Friend WithEvents txtPriceName As CybeVia.KPTextBox
    Friend WithEvents txtDate As CybeVia.KPTextBox
    Friend WithEvents lblDate As System.Windows.Forms.Label
    Friend WithEvents txtMarkup As CybeVia.KPTextBox
End Class
