<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmModifyVch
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
        Me.cmdOk = New System.Windows.Forms.Button()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtSeries = New CybeVia.KPListBox()
        Me.txtVchNo = New CybeVia.KPTextBox()
        Me.txtDateNepali = New CybeVia.KPDate()
        Me.KpBackScreen1 = New CybeVia.KPBackScreen()
        Me.SuspendLayout()
        '
        'cmdOk
        '
        Me.cmdOk.Location = New System.Drawing.Point(137, 192)
        Me.cmdOk.Name = "cmdOk"
        Me.cmdOk.Size = New System.Drawing.Size(71, 23)
        Me.cmdOk.TabIndex = 3
        Me.cmdOk.Text = "OK"
        Me.cmdOk.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(27, 105)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(55, 16)
        Me.Label3.TabIndex = 15151
        Me.Label3.Text = "Vch No."
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(27, 147)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(37, 16)
        Me.Label2.TabIndex = 15150
        Me.Label2.Text = "Date"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(27, 66)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(47, 16)
        Me.Label1.TabIndex = 15149
        Me.Label1.Text = "Series"
        '
        'txtSeries
        '
        Me.txtSeries.BlockMasterType_CodeAllocate = CType(0, Long)
        Me.txtSeries.ListBinMC_CodeAllocate = CType(201, Long)
        Me.txtSeries.ListLoadType = CybeVia.ListLoadType.Series
        Me.txtSeries.ListParameterGrpCode_CodeAllocate = CType(-1, Long)
        Me.txtSeries.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.txtSeries.ListTextSeriesType = CybeVia.TextSeriesType.PaymentSeries
        Me.txtSeries.Location = New System.Drawing.Point(107, 66)
        Me.txtSeries.Name = "txtSeries"
        Me.txtSeries.Size = New System.Drawing.Size(147, 22)
        Me.txtSeries.TabIndex = 0
        Me.txtSeries.TextControl = ""
        Me.txtSeries.TextGridListName = ""
        Me.txtSeries.TextListBefore = ""
        Me.txtSeries.TextListHeight = 114
        Me.txtSeries.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtSeries.TextListValid = CybeVia.TextListValid.ValidTrue
        '
        'txtVchNo
        '
        Me.txtVchNo.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtVchNo.Location = New System.Drawing.Point(107, 105)
        Me.txtVchNo.Name = "txtVchNo"
        Me.txtVchNo.Size = New System.Drawing.Size(149, 25)
        Me.txtVchNo.TabIndex = 1
        Me.txtVchNo.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtVchNo.TextControl = ""
        Me.txtVchNo.TextDecimalLen = 2
        Me.txtVchNo.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtVchNo.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtVchNo.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtVchNo.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtVchNo.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtVchNo.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtVchNo.TextMaxLength = 25
        Me.txtVchNo.TextPasswordChar = Nothing
        '
        'txtDateNepali
        '
        Me.txtDateNepali.KPDateLoadType = CybeVia.KPDateLoadType.DateText
        Me.txtDateNepali.Location = New System.Drawing.Point(107, 147)
        Me.txtDateNepali.Name = "txtDateNepali"
        Me.txtDateNepali.NepaliDateFY_Start = New Date(2076, 12, 1, 0, 0, 0, 0)
        Me.txtDateNepali.NepaliDateText = "18-12-2079"
        Me.txtDateNepali.NepaliDay = CType(19, Long)
        Me.txtDateNepali.NepaliMonth = CType(12, Long)
        Me.txtDateNepali.NepaliYear = CType(2076, Long)
        Me.txtDateNepali.RomanDateText = "01-04-2020"
        Me.txtDateNepali.RomanDay = CType(1, Long)
        Me.txtDateNepali.RomanMonth = CType(4, Long)
        Me.txtDateNepali.RomanYear = CType(2020, Long)
        Me.txtDateNepali.Size = New System.Drawing.Size(101, 23)
        Me.txtDateNepali.TabIndex = 2
        Me.txtDateNepali.TextAlign = CybeVia.KPDateAlign.TextAlignLeft
        Me.txtDateNepali.TextControl = "01-04-2020"
        Me.txtDateNepali.TextDateBefore = New Date(2020, 4, 1, 0, 0, 0, 0)
        Me.txtDateNepali.TextDateDemo = New Date(2023, 2, 17, 13, 43, 52, 128)
        Me.txtDateNepali.TextDateEnd = New Date(2099, 4, 1, 0, 0, 0, 0)
        Me.txtDateNepali.TextDateStart = New Date(1947, 8, 15, 0, 0, 0, 0)
        Me.txtDateNepali.TextDateStyle = CybeVia.KPDateStyle.Roman
        Me.txtDateNepali.TextLoadDateFormat = CybeVia.KPDateFormat.DateDDMMYYYY
        Me.txtDateNepali.TextLoadDateType = CybeVia.KPDateType.DateFinYear
        Me.txtDateNepali.TextLocked = CybeVia.KPDateLocked.ModifyTrue
        '
        'KpBackScreen1
        '
        Me.KpBackScreen1.BackColor = System.Drawing.Color.Silver
        Me.KpBackScreen1.Location = New System.Drawing.Point(2, -1)
        Me.KpBackScreen1.Name = "KpBackScreen1"
        Me.KpBackScreen1.Size = New System.Drawing.Size(1280, 658)
        Me.KpBackScreen1.TabIndex = 15146
        Me.KpBackScreen1.TabStop = False
        '
        'frmModifyVch
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1122, 583)
        Me.Controls.Add(Me.txtSeries)
        Me.Controls.Add(Me.txtVchNo)
        Me.Controls.Add(Me.txtDateNepali)
        Me.Controls.Add(Me.cmdOk)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.KpBackScreen1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.KeyPreview = True
        Me.Name = "frmModifyVch"
        Me.ShowInTaskbar = False
        Me.Text = "frmModifyVch"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents txtSeries As CybeVia.KPListBox
    Friend WithEvents txtVchNo As CybeVia.KPTextBox
    Friend WithEvents cmdOk As System.Windows.Forms.Button
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents KpBackScreen1 As CybeVia.KPBackScreen
    Friend WithEvents txtDateNepali As CybeVia.KPDate
End Class
