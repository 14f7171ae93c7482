<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCurrencyConversion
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
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cmdSave = New System.Windows.Forms.Button()
        Me.cmdQuit = New System.Windows.Forms.Button()
        Me.Curr = New System.Windows.Forms.Label()
        Me.StdRate = New System.Windows.Forms.Label()
        Me.SellRate = New System.Windows.Forms.Label()
        Me.BuyRate = New System.Windows.Forms.Label()
        Me.DD = New System.Windows.Forms.Label()
        Me.txtDate = New CybeVia.KPTextBox()
        Me.txtListMaster = New CybeVia.KPListBox()
        Me.txtNumeric = New CybeVia.KPTextBox()
        Me.KpGridW1 = New CybeVia.KPGridW()
        Me.KpGroup1 = New CybeVia.KPGroup()
        Me.KpBackScreen1 = New CybeVia.KPBackScreen()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(19, 47)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(37, 16)
        Me.Label1.TabIndex = 15393
        Me.Label1.Text = "Date"
        '
        'cmdSave
        '
        Me.cmdSave.Location = New System.Drawing.Point(504, 527)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(93, 23)
        Me.cmdSave.TabIndex = 15397
        Me.cmdSave.Text = "Save"
        Me.cmdSave.UseVisualStyleBackColor = True
        '
        'cmdQuit
        '
        Me.cmdQuit.Location = New System.Drawing.Point(607, 525)
        Me.cmdQuit.Name = "cmdQuit"
        Me.cmdQuit.Size = New System.Drawing.Size(94, 25)
        Me.cmdQuit.TabIndex = 15398
        Me.cmdQuit.Text = "Quit"
        Me.cmdQuit.UseVisualStyleBackColor = True
        '
        'Curr
        '
        Me.Curr.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Curr.Location = New System.Drawing.Point(85, 499)
        Me.Curr.Name = "Curr"
        Me.Curr.Size = New System.Drawing.Size(95, 20)
        Me.Curr.TabIndex = 15406
        Me.Curr.Text = "-"
        Me.Curr.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'StdRate
        '
        Me.StdRate.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.StdRate.Location = New System.Drawing.Point(185, 499)
        Me.StdRate.Name = "StdRate"
        Me.StdRate.Size = New System.Drawing.Size(145, 20)
        Me.StdRate.TabIndex = 15407
        Me.StdRate.Text = "-"
        Me.StdRate.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'SellRate
        '
        Me.SellRate.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SellRate.Location = New System.Drawing.Point(335, 499)
        Me.SellRate.Name = "SellRate"
        Me.SellRate.Size = New System.Drawing.Size(145, 20)
        Me.SellRate.TabIndex = 15408
        Me.SellRate.Text = "-"
        Me.SellRate.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'BuyRate
        '
        Me.BuyRate.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BuyRate.Location = New System.Drawing.Point(485, 499)
        Me.BuyRate.Name = "BuyRate"
        Me.BuyRate.Size = New System.Drawing.Size(145, 20)
        Me.BuyRate.TabIndex = 15409
        Me.BuyRate.Text = "-"
        Me.BuyRate.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'DD
        '
        Me.DD.AutoSize = True
        Me.DD.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DD.Location = New System.Drawing.Point(10, 500)
        Me.DD.Name = "DD"
        Me.DD.Size = New System.Drawing.Size(12, 16)
        Me.DD.TabIndex = 15411
        Me.DD.Text = "-"
        '
        'txtDate
        '
        Me.txtDate.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtDate.Location = New System.Drawing.Point(66, 44)
        Me.txtDate.Name = "txtDate"
        Me.txtDate.Size = New System.Drawing.Size(101, 25)
        Me.txtDate.TabIndex = 0
        Me.txtDate.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtDate.TextControl = "04-01-2018"
        Me.txtDate.TextDecimalLen = 2
        Me.txtDate.TextFromGrid = CybeVia.TextFromGrid.NormalText
        Me.txtDate.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtDate.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateAnyYear
        Me.txtDate.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtDate.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtDate.TextLoadType = CybeVia.TextLoadType.DateText
        Me.txtDate.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtDate.TextMaxLength = 0
        Me.txtDate.TextPasswordChar = Nothing
        '
        'txtListMaster
        '
        Me.txtListMaster.BlockMasterType_CodeAllocate = 0
        Me.txtListMaster.ListBinMC_CodeAllocate = CType(201, Long)
        Me.txtListMaster.ListLoadType = CybeVia.ListLoadType.Currency
        Me.txtListMaster.ListParameterGrpCode_CodeAllocate = CType(-1, Long)
        Me.txtListMaster.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.txtListMaster.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.txtListMaster.Location = New System.Drawing.Point(210, 137)
        Me.txtListMaster.Name = "txtListMaster"
        Me.txtListMaster.Size = New System.Drawing.Size(209, 24)
        Me.txtListMaster.TabIndex = 15401
        Me.txtListMaster.TextControl = ""
        Me.txtListMaster.TextGridListName = ""
        Me.txtListMaster.TextListBefore = ""
        Me.txtListMaster.TextListHeight = 114
        Me.txtListMaster.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtListMaster.TextListValid = CybeVia.TextListValid.ValidTrue
        Me.txtListMaster.Visible = False
        '
        'txtNumeric
        '
        Me.txtNumeric.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtNumeric.Location = New System.Drawing.Point(258, 250)
        Me.txtNumeric.Name = "txtNumeric"
        Me.txtNumeric.Size = New System.Drawing.Size(143, 22)
        Me.txtNumeric.TabIndex = 15400
        Me.txtNumeric.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtNumeric.TextControl = "0.000000"
        Me.txtNumeric.TextDecimalLen = 6
        Me.txtNumeric.TextFromGrid = CybeVia.TextFromGrid.GridText
        Me.txtNumeric.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtNumeric.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtNumeric.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtNumeric.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtNumeric.TextLoadType = CybeVia.TextLoadType.NumbericDeci
        Me.txtNumeric.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtNumeric.TextMaxLength = 0
        Me.txtNumeric.TextPasswordChar = Nothing
        Me.txtNumeric.Visible = False
        '
        'KpGridW1
        '
        Me.KpGridW1.BackColor = System.Drawing.Color.Transparent
        Me.KpGridW1.Location = New System.Drawing.Point(22, 84)
        Me.KpGridW1.Name = "KpGridW1"
        Me.KpGridW1.Size = New System.Drawing.Size(679, 381)
        Me.KpGridW1.TabIndex = 1
        '
        'KpGroup1
        '
        Me.KpGroup1.Location = New System.Drawing.Point(4, 28)
        Me.KpGroup1.Name = "KpGroup1"
        Me.KpGroup1.Size = New System.Drawing.Size(715, 536)
        Me.KpGroup1.TabIndex = 15392
        Me.KpGroup1.TextControl = ""
        '
        'KpBackScreen1
        '
        Me.KpBackScreen1.BackColor = System.Drawing.Color.Silver
        Me.KpBackScreen1.Location = New System.Drawing.Point(2, 1)
        Me.KpBackScreen1.Name = "KpBackScreen1"
        Me.KpBackScreen1.Size = New System.Drawing.Size(1280, 658)
        Me.KpBackScreen1.TabIndex = 15391
        Me.KpBackScreen1.TabStop = False
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(12, 472)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(258, 16)
        Me.Label2.TabIndex = 15412
        Me.Label2.Text = "Previous Added Conversion Price Details "
        '
        'frmCurrencyConversion
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1318, 643)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.DD)
        Me.Controls.Add(Me.BuyRate)
        Me.Controls.Add(Me.SellRate)
        Me.Controls.Add(Me.StdRate)
        Me.Controls.Add(Me.Curr)
        Me.Controls.Add(Me.txtDate)
        Me.Controls.Add(Me.txtListMaster)
        Me.Controls.Add(Me.txtNumeric)
        Me.Controls.Add(Me.KpGridW1)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.cmdQuit)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.KpGroup1)
        Me.Controls.Add(Me.KpBackScreen1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.KeyPreview = True
        Me.Name = "frmCurrencyConversion"
        Me.ShowInTaskbar = False
        Me.Text = "frmCurrencyConversion"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents KpBackScreen1 As KPBackScreen
    Friend WithEvents KpGroup1 As KPGroup
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cmdSave As System.Windows.Forms.Button
    Friend WithEvents cmdQuit As System.Windows.Forms.Button
    Friend WithEvents KpGridW1 As KPGridW
    Friend WithEvents txtNumeric As KPTextBox
    Friend WithEvents txtListMaster As KPListBox
    Friend WithEvents txtDate As KPTextBox
    Friend WithEvents Curr As System.Windows.Forms.Label
    Friend WithEvents StdRate As System.Windows.Forms.Label
    Friend WithEvents SellRate As System.Windows.Forms.Label
    Friend WithEvents BuyRate As System.Windows.Forms.Label
    Friend WithEvents DD As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
End Class
