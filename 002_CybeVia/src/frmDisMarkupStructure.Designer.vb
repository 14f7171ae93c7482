<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDisMarkupStructure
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
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.lblNoOf = New System.Windows.Forms.Label()
        Me.cmdSave = New System.Windows.Forms.Button()
        Me.cmdQuit = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.ListYesNo2 = New CybeVia.KPListDefault()
        Me.ListMaster = New CybeVia.KPListBox()
        Me.ListYesNo = New CybeVia.KPListDefault()
        Me.ItemCalOn = New CybeVia.KPListDefault()
        Me.NatureList = New CybeVia.KPListDefault()
        Me.txtMaxNo = New CybeVia.KPTextBox()
        Me.txtName = New CybeVia.KPTextBox()
        Me.KpGroup1 = New CybeVia.KPGroup()
        Me.KpBackScreen1 = New CybeVia.KPBackScreen()
        Me.KpGridW1 = New CybeVia.KPGridW()
        Me.txtCaption = New CybeVia.KPTextBox()
        Me.LblCheckListDetail = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.BackColor = System.Drawing.SystemColors.Control
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label4.Location = New System.Drawing.Point(613, 63)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(83, 16)
        Me.Label4.TabIndex = 15070
        Me.Label4.Text = "(Maximum 5)"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(26, 63)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(100, 16)
        Me.Label3.TabIndex = 15069
        Me.Label3.Text = "Structrue Name"
        '
        'lblNoOf
        '
        Me.lblNoOf.AutoSize = True
        Me.lblNoOf.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNoOf.Location = New System.Drawing.Point(456, 63)
        Me.lblNoOf.Name = "lblNoOf"
        Me.lblNoOf.Size = New System.Drawing.Size(97, 16)
        Me.lblNoOf.TabIndex = 15068
        Me.lblNoOf.Text = "No.Of Markups"
        '
        'cmdSave
        '
        Me.cmdSave.Location = New System.Drawing.Point(672, 278)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(93, 23)
        Me.cmdSave.TabIndex = 3
        Me.cmdSave.Text = "Save"
        Me.cmdSave.UseVisualStyleBackColor = True
        '
        'cmdQuit
        '
        Me.cmdQuit.Location = New System.Drawing.Point(781, 276)
        Me.cmdQuit.Name = "cmdQuit"
        Me.cmdQuit.Size = New System.Drawing.Size(94, 25)
        Me.cmdQuit.TabIndex = 4
        Me.cmdQuit.Text = "Quit"
        Me.cmdQuit.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(26, 86)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(0, 16)
        Me.Label1.TabIndex = 15064
        '
        'ListYesNo2
        '
        Me.ListYesNo2.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ListYesNo2.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.ListYesNo2.Location = New System.Drawing.Point(669, 148)
        Me.ListYesNo2.Name = "ListYesNo2"
        Me.ListYesNo2.Size = New System.Drawing.Size(114, 26)
        Me.ListYesNo2.TabIndex = 15071
        Me.ListYesNo2.TextControl = ""
        Me.ListYesNo2.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.ListYesNo2.TextListHeight = 114
        Me.ListYesNo2.Visible = False
        '
        'ListMaster
        '
        Me.ListMaster.BlockMasterType_CodeAllocate = CType(0, Long)
        Me.ListMaster.ListBinMC_CodeAllocate = CType(201, Long)
        Me.ListMaster.ListLoadType = CybeVia.ListLoadType.Account
        Me.ListMaster.ListParameterGrpCode_CodeAllocate = CType(-1, Long)
        Me.ListMaster.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.ListMaster.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.ListMaster.Location = New System.Drawing.Point(456, 148)
        Me.ListMaster.Name = "ListMaster"
        Me.ListMaster.Size = New System.Drawing.Size(194, 23)
        Me.ListMaster.TabIndex = 15056
        Me.ListMaster.TextControl = ""
        Me.ListMaster.TextGridListName = ""
        Me.ListMaster.TextListBefore = ""
        Me.ListMaster.TextListHeight = 114
        Me.ListMaster.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.ListMaster.TextListValid = CybeVia.TextListValid.ValidTrue
        Me.ListMaster.Visible = False
        '
        'ListYesNo
        '
        Me.ListYesNo.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ListYesNo.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.ListYesNo.Location = New System.Drawing.Point(336, 145)
        Me.ListYesNo.Name = "ListYesNo"
        Me.ListYesNo.Size = New System.Drawing.Size(114, 26)
        Me.ListYesNo.TabIndex = 15057
        Me.ListYesNo.TextControl = ""
        Me.ListYesNo.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.ListYesNo.TextListHeight = 114
        Me.ListYesNo.Visible = False
        '
        'ItemCalOn
        '
        Me.ItemCalOn.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ItemCalOn.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.ItemCalOn.Location = New System.Drawing.Point(216, 145)
        Me.ItemCalOn.Name = "ItemCalOn"
        Me.ItemCalOn.Size = New System.Drawing.Size(114, 26)
        Me.ItemCalOn.TabIndex = 15058
        Me.ItemCalOn.TextControl = ""
        Me.ItemCalOn.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.ItemCalOn.TextListHeight = 114
        Me.ItemCalOn.Visible = False
        '
        'NatureList
        '
        Me.NatureList.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.NatureList.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.NatureList.Location = New System.Drawing.Point(96, 145)
        Me.NatureList.Name = "NatureList"
        Me.NatureList.Size = New System.Drawing.Size(114, 26)
        Me.NatureList.TabIndex = 15059
        Me.NatureList.TextControl = ""
        Me.NatureList.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.NatureList.TextListHeight = 114
        Me.NatureList.Visible = False
        '
        'txtMaxNo
        '
        Me.txtMaxNo.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtMaxNo.Location = New System.Drawing.Point(571, 63)
        Me.txtMaxNo.Name = "txtMaxNo"
        Me.txtMaxNo.Size = New System.Drawing.Size(36, 26)
        Me.txtMaxNo.TabIndex = 1
        Me.txtMaxNo.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtMaxNo.TextControl = "1"
        Me.txtMaxNo.TextDecimalLen = 2
        Me.txtMaxNo.TextFromGrid = CybeVia.TextFromGrid.NormalText
        Me.txtMaxNo.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtMaxNo.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtMaxNo.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtMaxNo.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtMaxNo.TextLoadType = CybeVia.TextLoadType.NumbericOnly
        Me.txtMaxNo.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtMaxNo.TextMaxLength = 1
        Me.txtMaxNo.TextPasswordChar = Nothing
        '
        'txtName
        '
        Me.txtName.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtName.Location = New System.Drawing.Point(132, 63)
        Me.txtName.Name = "txtName"
        Me.txtName.Size = New System.Drawing.Size(318, 26)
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
        Me.txtName.TextMaxLength = 40
        Me.txtName.TextPasswordChar = Nothing
        '
        'KpGroup1
        '
        Me.KpGroup1.Location = New System.Drawing.Point(1, 29)
        Me.KpGroup1.Name = "KpGroup1"
        Me.KpGroup1.Size = New System.Drawing.Size(892, 294)
        Me.KpGroup1.TabIndex = 15063
        Me.KpGroup1.TabStop = False
        Me.KpGroup1.TextControl = ""
        '
        'KpBackScreen1
        '
        Me.KpBackScreen1.BackColor = System.Drawing.Color.Silver
        Me.KpBackScreen1.Location = New System.Drawing.Point(0, 0)
        Me.KpBackScreen1.Name = "KpBackScreen1"
        Me.KpBackScreen1.Size = New System.Drawing.Size(1280, 658)
        Me.KpBackScreen1.TabIndex = 15072
        Me.KpBackScreen1.TabStop = False
        '
        'KpGridW1
        '
        Me.KpGridW1.BackColor = System.Drawing.Color.Transparent
        Me.KpGridW1.Location = New System.Drawing.Point(29, 95)
        Me.KpGridW1.Name = "KpGridW1"
        Me.KpGridW1.Size = New System.Drawing.Size(830, 161)
        Me.KpGridW1.TabIndex = 2
        '
        'txtCaption
        '
        Me.txtCaption.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtCaption.Location = New System.Drawing.Point(325, 195)
        Me.txtCaption.Name = "txtCaption"
        Me.txtCaption.Size = New System.Drawing.Size(143, 22)
        Me.txtCaption.TabIndex = 15074
        Me.txtCaption.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtCaption.TextControl = ""
        Me.txtCaption.TextDecimalLen = 2
        Me.txtCaption.TextFromGrid = CybeVia.TextFromGrid.GridText
        Me.txtCaption.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtCaption.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtCaption.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtCaption.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtCaption.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtCaption.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtCaption.TextMaxLength = 25
        Me.txtCaption.TextPasswordChar = Nothing
        Me.txtCaption.Visible = False
        '
        'LblCheckListDetail
        '
        Me.LblCheckListDetail.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblCheckListDetail.ForeColor = System.Drawing.Color.DarkCyan
        Me.LblCheckListDetail.Location = New System.Drawing.Point(26, 280)
        Me.LblCheckListDetail.Name = "LblCheckListDetail"
        Me.LblCheckListDetail.Size = New System.Drawing.Size(600, 16)
        Me.LblCheckListDetail.TabIndex = 15244
        Me.LblCheckListDetail.Text = "(--------------------)"
        Me.LblCheckListDetail.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.LblCheckListDetail.Visible = False
        '
        'frmDisMarkupStructure
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1123, 582)
        Me.Controls.Add(Me.LblCheckListDetail)
        Me.Controls.Add(Me.txtCaption)
        Me.Controls.Add(Me.ListYesNo2)
        Me.Controls.Add(Me.ListMaster)
        Me.Controls.Add(Me.ListYesNo)
        Me.Controls.Add(Me.ItemCalOn)
        Me.Controls.Add(Me.NatureList)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.txtMaxNo)
        Me.Controls.Add(Me.lblNoOf)
        Me.Controls.Add(Me.txtName)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.cmdQuit)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.KpGridW1)
        Me.Controls.Add(Me.KpGroup1)
        Me.Controls.Add(Me.KpBackScreen1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.KeyPreview = True
        Me.Name = "frmDisMarkupStructure"
        Me.ShowInTaskbar = False
        Me.Text = "frmDisMarkupStructure"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ListYesNo2 As KPListDefault
    Friend WithEvents ListMaster As KPListBox
    Friend WithEvents ListYesNo As KPListDefault
    Friend WithEvents ItemCalOn As KPListDefault
    Friend WithEvents NatureList As KPListDefault
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtMaxNo As KPTextBox
    Friend WithEvents lblNoOf As System.Windows.Forms.Label
    Friend WithEvents txtName As KPTextBox
    Friend WithEvents cmdSave As System.Windows.Forms.Button
    Friend WithEvents cmdQuit As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents KpGroup1 As KPGroup
    Friend WithEvents KpBackScreen1 As KPBackScreen
    Friend WithEvents KpGridW1 As KPGridW
    Friend WithEvents txtCaption As KPTextBox
    Friend WithEvents LblCheckListDetail As System.Windows.Forms.Label
End Class
