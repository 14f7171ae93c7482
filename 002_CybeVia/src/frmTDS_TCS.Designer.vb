<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmTDS_TCS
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
        Me.lblMaxCrLmt = New System.Windows.Forms.Label()
        Me.cmdSave = New System.Windows.Forms.Button()
        Me.cmdQuit = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtDate = New CybeVia.KPTextBox()
        Me.txtAmt = New CybeVia.KPTextBox()
        Me.LstPayeeCategory = New CybeVia.KPListDefault()
        Me.KpGridW1 = New CybeVia.KPGridW()
        Me.txtSectionCode = New CybeVia.KPTextBox()
        Me.txtName = New CybeVia.KPTextBox()
        Me.KpGroup1 = New CybeVia.KPGroup()
        Me.KpBackScreen1 = New CybeVia.KPBackScreen()
        Me.LblCheckListDetail = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'lblMaxCrLmt
        '
        Me.lblMaxCrLmt.AutoSize = True
        Me.lblMaxCrLmt.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMaxCrLmt.Location = New System.Drawing.Point(11, 44)
        Me.lblMaxCrLmt.Name = "lblMaxCrLmt"
        Me.lblMaxCrLmt.Size = New System.Drawing.Size(134, 16)
        Me.lblMaxCrLmt.TabIndex = 15238
        Me.lblMaxCrLmt.Text = "TDS Category Name"
        '
        'cmdSave
        '
        Me.cmdSave.Location = New System.Drawing.Point(603, 432)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(93, 23)
        Me.cmdSave.TabIndex = 4
        Me.cmdSave.Text = "Save"
        Me.cmdSave.UseVisualStyleBackColor = True
        '
        'cmdQuit
        '
        Me.cmdQuit.Location = New System.Drawing.Point(702, 432)
        Me.cmdQuit.Name = "cmdQuit"
        Me.cmdQuit.Size = New System.Drawing.Size(94, 22)
        Me.cmdQuit.TabIndex = 5
        Me.cmdQuit.Text = "Quit"
        Me.cmdQuit.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(12, 71)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(89, 16)
        Me.Label1.TabIndex = 15240
        Me.Label1.Text = "Section Code"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(17, 98)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(74, 16)
        Me.Label2.TabIndex = 15242
        Me.Label2.Text = "Date (w.e.f)"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(388, 126)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(110, 20)
        Me.Label3.TabIndex = 15243
        Me.Label3.Text = "( TDS Rate )"
        '
        'txtDate
        '
        Me.txtDate.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtDate.Location = New System.Drawing.Point(148, 95)
        Me.txtDate.Name = "txtDate"
        Me.txtDate.Size = New System.Drawing.Size(92, 22)
        Me.txtDate.TabIndex = 2
        Me.txtDate.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtDate.TextControl = "01-04-2020"
        Me.txtDate.TextDecimalLen = 2
        Me.txtDate.TextFromGrid = CybeVia.TextFromGrid.NormalText
        Me.txtDate.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtDate.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateAnyYear
        Me.txtDate.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtDate.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtDate.TextLoadType = CybeVia.TextLoadType.DateDDMMText
        Me.txtDate.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtDate.TextMaxLength = 0
        Me.txtDate.TextPasswordChar = Nothing
        '
        'txtAmt
        '
        Me.txtAmt.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtAmt.Location = New System.Drawing.Point(272, 237)
        Me.txtAmt.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.txtAmt.Name = "txtAmt"
        Me.txtAmt.Size = New System.Drawing.Size(122, 22)
        Me.txtAmt.TabIndex = 3
        Me.txtAmt.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtAmt.TextControl = "0.00"
        Me.txtAmt.TextDecimalLen = 2
        Me.txtAmt.TextFromGrid = CybeVia.TextFromGrid.GridText
        Me.txtAmt.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtAmt.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtAmt.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtAmt.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtAmt.TextLoadType = CybeVia.TextLoadType.NumbericDeci
        Me.txtAmt.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtAmt.TextMaxLength = 0
        Me.txtAmt.TextPasswordChar = Nothing
        Me.txtAmt.Visible = False
        '
        'LstPayeeCategory
        '
        Me.LstPayeeCategory.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LstPayeeCategory.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.LstPayeeCategory.Location = New System.Drawing.Point(233, 192)
        Me.LstPayeeCategory.Name = "LstPayeeCategory"
        Me.LstPayeeCategory.Size = New System.Drawing.Size(209, 24)
        Me.LstPayeeCategory.TabIndex = 3
        Me.LstPayeeCategory.TextControl = ""
        Me.LstPayeeCategory.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.LstPayeeCategory.TextListHeight = 114
        Me.LstPayeeCategory.Visible = False
        '
        'KpGridW1
        '
        Me.KpGridW1.BackColor = System.Drawing.Color.Transparent
        Me.KpGridW1.Location = New System.Drawing.Point(12, 158)
        Me.KpGridW1.Name = "KpGridW1"
        Me.KpGridW1.Size = New System.Drawing.Size(784, 268)
        Me.KpGridW1.TabIndex = 3
        '
        'txtSectionCode
        '
        Me.txtSectionCode.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtSectionCode.Location = New System.Drawing.Point(147, 68)
        Me.txtSectionCode.Name = "txtSectionCode"
        Me.txtSectionCode.Size = New System.Drawing.Size(144, 23)
        Me.txtSectionCode.TabIndex = 1
        Me.txtSectionCode.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtSectionCode.TextControl = ""
        Me.txtSectionCode.TextDecimalLen = 2
        Me.txtSectionCode.TextFromGrid = CybeVia.TextFromGrid.NormalText
        Me.txtSectionCode.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtSectionCode.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtSectionCode.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtSectionCode.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtSectionCode.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtSectionCode.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtSectionCode.TextMaxLength = 50
        Me.txtSectionCode.TextPasswordChar = Nothing
        '
        'txtName
        '
        Me.txtName.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtName.Location = New System.Drawing.Point(147, 41)
        Me.txtName.Name = "txtName"
        Me.txtName.Size = New System.Drawing.Size(299, 22)
        Me.txtName.TabIndex = 0
        Me.txtName.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtName.TextControl = ""
        Me.txtName.TextDecimalLen = 2
        Me.txtName.TextFromGrid = CybeVia.TextFromGrid.NormalText
        Me.txtName.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtName.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtName.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtName.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtName.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtName.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtName.TextMaxLength = 50
        Me.txtName.TextPasswordChar = Nothing
        '
        'KpGroup1
        '
        Me.KpGroup1.Location = New System.Drawing.Point(1, 27)
        Me.KpGroup1.Name = "KpGroup1"
        Me.KpGroup1.Size = New System.Drawing.Size(840, 452)
        Me.KpGroup1.TabIndex = 15237
        Me.KpGroup1.TextControl = ""
        '
        'KpBackScreen1
        '
        Me.KpBackScreen1.BackColor = System.Drawing.Color.Silver
        Me.KpBackScreen1.Location = New System.Drawing.Point(0, 2)
        Me.KpBackScreen1.Name = "KpBackScreen1"
        Me.KpBackScreen1.Size = New System.Drawing.Size(1280, 658)
        Me.KpBackScreen1.TabIndex = 15225
        Me.KpBackScreen1.TabStop = False
        '
        'LblCheckListDetail
        '
        Me.LblCheckListDetail.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblCheckListDetail.ForeColor = System.Drawing.Color.DarkCyan
        Me.LblCheckListDetail.Location = New System.Drawing.Point(14, 436)
        Me.LblCheckListDetail.Name = "LblCheckListDetail"
        Me.LblCheckListDetail.Size = New System.Drawing.Size(583, 16)
        Me.LblCheckListDetail.TabIndex = 15244
        Me.LblCheckListDetail.Text = "(--------------------)"
        Me.LblCheckListDetail.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.LblCheckListDetail.Visible = False
        '
        'frmTDS_TCS
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1304, 749)
        Me.Controls.Add(Me.LblCheckListDetail)
        Me.Controls.Add(Me.txtDate)
        Me.Controls.Add(Me.txtAmt)
        Me.Controls.Add(Me.LstPayeeCategory)
        Me.Controls.Add(Me.KpGridW1)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.txtSectionCode)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.txtName)
        Me.Controls.Add(Me.lblMaxCrLmt)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.cmdQuit)
        Me.Controls.Add(Me.KpGroup1)
        Me.Controls.Add(Me.KpBackScreen1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.KeyPreview = True
        Me.Name = "frmTDS_TCS"
        Me.ShowInTaskbar = False
        Me.Text = "frmTDS_TCS"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents KpBackScreen1 As CybeVia.KPBackScreen
    Friend WithEvents lblMaxCrLmt As System.Windows.Forms.Label
    Friend WithEvents cmdSave As System.Windows.Forms.Button
    Friend WithEvents cmdQuit As System.Windows.Forms.Button
    Friend WithEvents KpGroup1 As CybeVia.KPGroup
    Friend WithEvents txtName As CybeVia.KPTextBox
    Friend WithEvents txtSectionCode As CybeVia.KPTextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents KpGridW1 As CybeVia.KPGridW
    Friend WithEvents LstPayeeCategory As CybeVia.KPListDefault
    Friend WithEvents txtAmt As CybeVia.KPTextBox
    Friend WithEvents txtDate As CybeVia.KPTextBox
    Friend WithEvents LblCheckListDetail As System.Windows.Forms.Label
End Class
