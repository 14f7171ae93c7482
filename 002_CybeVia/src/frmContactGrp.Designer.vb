<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmContactGrp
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
        Me.lblDefGroup = New System.Windows.Forms.Label()
        Me.cmdSave = New System.Windows.Forms.Button()
        Me.cmdQuit = New System.Windows.Forms.Button()
        Me.lblUdrGrp = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtOptFldConfig = New CybeVia.KPListDefault()
        Me.txtAccount = New CybeVia.KPTextBox()
        Me.txtName = New CybeVia.KPTextBox()
        Me.txtAlias = New CybeVia.KPTextBox()
        Me.txtPrimary = New CybeVia.KPTextBox()
        Me.txtUnderGrp = New CybeVia.KPListBox()
        Me.KpGroup1 = New CybeVia.KPGroup()
        Me.KpBackScreen1 = New CybeVia.KPBackScreen()
        Me.ListYesNo = New CybeVia.KPListDefault()
        Me.ListType = New CybeVia.KPListDefault()
        Me.txtNameGrid = New CybeVia.KPTextBox()
        Me.KpGridW1 = New CybeVia.KPGridW()
        Me.LblCheckListDetail = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'lblDefGroup
        '
        Me.lblDefGroup.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDefGroup.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblDefGroup.Location = New System.Drawing.Point(12, 523)
        Me.lblDefGroup.Name = "lblDefGroup"
        Me.lblDefGroup.Size = New System.Drawing.Size(508, 25)
        Me.lblDefGroup.TabIndex = 15240
        Me.lblDefGroup.Text = "(Original Name for this group is  : - "
        Me.lblDefGroup.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblDefGroup.Visible = False
        '
        'cmdSave
        '
        Me.cmdSave.Location = New System.Drawing.Point(447, 552)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(93, 23)
        Me.cmdSave.TabIndex = 10
        Me.cmdSave.Text = "Save"
        Me.cmdSave.UseVisualStyleBackColor = True
        '
        'cmdQuit
        '
        Me.cmdQuit.Location = New System.Drawing.Point(546, 552)
        Me.cmdQuit.Name = "cmdQuit"
        Me.cmdQuit.Size = New System.Drawing.Size(94, 23)
        Me.cmdQuit.TabIndex = 11
        Me.cmdQuit.Text = "Quit"
        Me.cmdQuit.UseVisualStyleBackColor = True
        '
        'lblUdrGrp
        '
        Me.lblUdrGrp.AutoSize = True
        Me.lblUdrGrp.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblUdrGrp.Location = New System.Drawing.Point(12, 122)
        Me.lblUdrGrp.Name = "lblUdrGrp"
        Me.lblUdrGrp.Size = New System.Drawing.Size(85, 16)
        Me.lblUdrGrp.TabIndex = 15235
        Me.lblUdrGrp.Text = "Under Group"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(12, 97)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(128, 16)
        Me.Label3.TabIndex = 15234
        Me.Label3.Text = "Primary Group (Y/N)"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(12, 72)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(38, 16)
        Me.Label2.TabIndex = 15233
        Me.Label2.Text = "Alias"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(12, 47)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(45, 16)
        Me.Label1.TabIndex = 15232
        Me.Label1.Text = "Group"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(12, 149)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(223, 16)
        Me.Label8.TabIndex = 15313
        Me.Label8.Text = "Account Optional Field Configuration"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(405, 153)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(174, 16)
        Me.Label4.TabIndex = 15312
        Me.Label4.Text = "No. Of  Opt. Fields Required"
        '
        'txtOptFldConfig
        '
        Me.txtOptFldConfig.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtOptFldConfig.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.txtOptFldConfig.Location = New System.Drawing.Point(241, 149)
        Me.txtOptFldConfig.Name = "txtOptFldConfig"
        Me.txtOptFldConfig.Size = New System.Drawing.Size(159, 23)
        Me.txtOptFldConfig.TabIndex = 4
        Me.txtOptFldConfig.TextControl = ""
        Me.txtOptFldConfig.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.txtOptFldConfig.TextListHeight = 114
        '
        'txtAccount
        '
        Me.txtAccount.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtAccount.Location = New System.Drawing.Point(585, 149)
        Me.txtAccount.Name = "txtAccount"
        Me.txtAccount.Size = New System.Drawing.Size(23, 26)
        Me.txtAccount.TabIndex = 5
        Me.txtAccount.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtAccount.TextControl = "0"
        Me.txtAccount.TextDecimalLen = 2
        Me.txtAccount.TextFromGrid = CybeVia.TextFromGrid.NormalText
        Me.txtAccount.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtAccount.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtAccount.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtAccount.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtAccount.TextLoadType = CybeVia.TextLoadType.NumbericOnly
        Me.txtAccount.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtAccount.TextMaxLength = 0
        Me.txtAccount.TextPasswordChar = Nothing
        '
        'txtName
        '
        Me.txtName.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtName.Location = New System.Drawing.Point(170, 45)
        Me.txtName.Name = "txtName"
        Me.txtName.Size = New System.Drawing.Size(357, 23)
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
        'txtAlias
        '
        Me.txtAlias.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtAlias.Location = New System.Drawing.Point(170, 70)
        Me.txtAlias.Name = "txtAlias"
        Me.txtAlias.Size = New System.Drawing.Size(357, 24)
        Me.txtAlias.TabIndex = 1
        Me.txtAlias.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtAlias.TextControl = ""
        Me.txtAlias.TextDecimalLen = 2
        Me.txtAlias.TextFromGrid = CybeVia.TextFromGrid.NormalText
        Me.txtAlias.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtAlias.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtAlias.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtAlias.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtAlias.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtAlias.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtAlias.TextMaxLength = 50
        Me.txtAlias.TextPasswordChar = Nothing
        '
        'txtPrimary
        '
        Me.txtPrimary.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtPrimary.Location = New System.Drawing.Point(170, 95)
        Me.txtPrimary.Name = "txtPrimary"
        Me.txtPrimary.Size = New System.Drawing.Size(22, 24)
        Me.txtPrimary.TabIndex = 2
        Me.txtPrimary.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtPrimary.TextControl = "N"
        Me.txtPrimary.TextDecimalLen = 2
        Me.txtPrimary.TextFromGrid = CybeVia.TextFromGrid.NormalText
        Me.txtPrimary.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtPrimary.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtPrimary.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtPrimary.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtPrimary.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtPrimary.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtPrimary.TextMaxLength = 0
        Me.txtPrimary.TextPasswordChar = Nothing
        '
        'txtUnderGrp
        '
        Me.txtUnderGrp.BlockMasterType_CodeAllocate = CType(0, Long)
        Me.txtUnderGrp.ListBinMC_CodeAllocate = CType(201, Long)
        Me.txtUnderGrp.ListLoadType = CybeVia.ListLoadType.ContactGrp
        Me.txtUnderGrp.ListParameterGrpCode_CodeAllocate = CType(-1, Long)
        Me.txtUnderGrp.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.txtUnderGrp.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.txtUnderGrp.Location = New System.Drawing.Point(170, 120)
        Me.txtUnderGrp.Name = "txtUnderGrp"
        Me.txtUnderGrp.Size = New System.Drawing.Size(357, 26)
        Me.txtUnderGrp.TabIndex = 3
        Me.txtUnderGrp.TextControl = ""
        Me.txtUnderGrp.TextGridListName = ""
        Me.txtUnderGrp.TextListBefore = ""
        Me.txtUnderGrp.TextListHeight = 114
        Me.txtUnderGrp.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtUnderGrp.TextListValid = CybeVia.TextListValid.ValidTrue
        '
        'KpGroup1
        '
        Me.KpGroup1.Location = New System.Drawing.Point(3, 27)
        Me.KpGroup1.Name = "KpGroup1"
        Me.KpGroup1.Size = New System.Drawing.Size(718, 605)
        Me.KpGroup1.TabIndex = 15236
        Me.KpGroup1.TextControl = ""
        '
        'KpBackScreen1
        '
        Me.KpBackScreen1.BackColor = System.Drawing.Color.Silver
        Me.KpBackScreen1.Location = New System.Drawing.Point(2, 1)
        Me.KpBackScreen1.Name = "KpBackScreen1"
        Me.KpBackScreen1.Size = New System.Drawing.Size(1280, 658)
        Me.KpBackScreen1.TabIndex = 15239
        Me.KpBackScreen1.TabStop = False
        '
        'ListYesNo
        '
        Me.ListYesNo.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ListYesNo.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.ListYesNo.Location = New System.Drawing.Point(450, 411)
        Me.ListYesNo.Name = "ListYesNo"
        Me.ListYesNo.Size = New System.Drawing.Size(161, 26)
        Me.ListYesNo.TabIndex = 9
        Me.ListYesNo.TextControl = ""
        Me.ListYesNo.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.ListYesNo.TextListHeight = 114
        Me.ListYesNo.Visible = False
        '
        'ListType
        '
        Me.ListType.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ListType.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.ListType.Location = New System.Drawing.Point(450, 379)
        Me.ListType.Name = "ListType"
        Me.ListType.Size = New System.Drawing.Size(161, 26)
        Me.ListType.TabIndex = 8
        Me.ListType.TextControl = ""
        Me.ListType.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.ListType.TextListHeight = 114
        Me.ListType.Visible = False
        '
        'txtNameGrid
        '
        Me.txtNameGrid.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtNameGrid.Location = New System.Drawing.Point(450, 351)
        Me.txtNameGrid.Name = "txtNameGrid"
        Me.txtNameGrid.Size = New System.Drawing.Size(143, 22)
        Me.txtNameGrid.TabIndex = 7
        Me.txtNameGrid.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtNameGrid.TextControl = ""
        Me.txtNameGrid.TextDecimalLen = 2
        Me.txtNameGrid.TextFromGrid = CybeVia.TextFromGrid.GridText
        Me.txtNameGrid.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtNameGrid.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtNameGrid.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtNameGrid.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtNameGrid.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtNameGrid.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtNameGrid.TextMaxLength = 0
        Me.txtNameGrid.TextPasswordChar = Nothing
        Me.txtNameGrid.Visible = False
        '
        'KpGridW1
        '
        Me.KpGridW1.BackColor = System.Drawing.Color.Transparent
        Me.KpGridW1.Location = New System.Drawing.Point(15, 240)
        Me.KpGridW1.Name = "KpGridW1"
        Me.KpGridW1.Size = New System.Drawing.Size(621, 273)
        Me.KpGridW1.TabIndex = 6
        '
        'LblCheckListDetail
        '
        Me.LblCheckListDetail.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblCheckListDetail.ForeColor = System.Drawing.Color.DarkCyan
        Me.LblCheckListDetail.Location = New System.Drawing.Point(11, 594)
        Me.LblCheckListDetail.Name = "LblCheckListDetail"
        Me.LblCheckListDetail.Size = New System.Drawing.Size(670, 16)
        Me.LblCheckListDetail.TabIndex = 15314
        Me.LblCheckListDetail.Text = "(--------------------)"
        Me.LblCheckListDetail.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.LblCheckListDetail.Visible = False
        '
        'frmContactGrp
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1107, 678)
        Me.Controls.Add(Me.LblCheckListDetail)
        Me.Controls.Add(Me.txtNameGrid)
        Me.Controls.Add(Me.ListYesNo)
        Me.Controls.Add(Me.ListType)
        Me.Controls.Add(Me.txtName)
        Me.Controls.Add(Me.txtAlias)
        Me.Controls.Add(Me.txtPrimary)
        Me.Controls.Add(Me.txtUnderGrp)
        Me.Controls.Add(Me.txtAccount)
        Me.Controls.Add(Me.txtOptFldConfig)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.lblDefGroup)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.cmdQuit)
        Me.Controls.Add(Me.lblUdrGrp)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.KpGridW1)
        Me.Controls.Add(Me.KpGroup1)
        Me.Controls.Add(Me.KpBackScreen1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.KeyPreview = True
        Me.Name = "frmContactGrp"
        Me.Text = "frmContactGrp"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents txtName As KPTextBox
    Friend WithEvents txtAlias As KPTextBox
    Friend WithEvents txtPrimary As KPTextBox
    Friend WithEvents txtUnderGrp As KPListBox
    Friend WithEvents lblDefGroup As System.Windows.Forms.Label
    Friend WithEvents cmdSave As System.Windows.Forms.Button
    Friend WithEvents cmdQuit As System.Windows.Forms.Button
    Friend WithEvents lblUdrGrp As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents KpGroup1 As KPGroup
    Friend WithEvents KpBackScreen1 As KPBackScreen
    Friend WithEvents txtOptFldConfig As KPListDefault
    Friend WithEvents txtAccount As KPTextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents ListYesNo As KPListDefault
    Friend WithEvents ListType As KPListDefault
    Friend WithEvents txtNameGrid As KPTextBox
    Friend WithEvents KpGridW1 As KPGridW
    Friend WithEvents LblCheckListDetail As System.Windows.Forms.Label
End Class
