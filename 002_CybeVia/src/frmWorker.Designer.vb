<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmWorker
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
        Me.lblUdrGrp = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.cmdSave = New System.Windows.Forms.Button()
        Me.cmdQuit = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.txtDefaultAcc = New CybeVia.KPListBox()
        Me.txtAddLine3 = New CybeVia.KPTextBox()
        Me.txtAddLine2 = New CybeVia.KPTextBox()
        Me.txtAddLine1 = New CybeVia.KPTextBox()
        Me.txtEmailId = New CybeVia.KPTextBox()
        Me.txtPhoneNo = New CybeVia.KPTextBox()
        Me.txtAddLine4 = New CybeVia.KPTextBox()
        Me.txtName = New CybeVia.KPTextBox()
        Me.txtAlias = New CybeVia.KPTextBox()
        Me.txtUnderGrp = New CybeVia.KPListBox()
        Me.KpGroup1 = New CybeVia.KPGroup()
        Me.KpBackScreen1 = New CybeVia.KPBackScreen()
        Me.SuspendLayout()
        '
        'lblUdrGrp
        '
        Me.lblUdrGrp.AutoSize = True
        Me.lblUdrGrp.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblUdrGrp.Location = New System.Drawing.Point(10, 93)
        Me.lblUdrGrp.Name = "lblUdrGrp"
        Me.lblUdrGrp.Size = New System.Drawing.Size(92, 16)
        Me.lblUdrGrp.TabIndex = 15069
        Me.lblUdrGrp.Text = "Worker Group"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(10, 68)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(38, 16)
        Me.Label2.TabIndex = 15068
        Me.Label2.Text = "Alias"
        '
        'cmdSave
        '
        Me.cmdSave.Location = New System.Drawing.Point(266, 373)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(93, 25)
        Me.cmdSave.TabIndex = 11
        Me.cmdSave.Text = "Save"
        Me.cmdSave.UseVisualStyleBackColor = True
        '
        'cmdQuit
        '
        Me.cmdQuit.Location = New System.Drawing.Point(365, 373)
        Me.cmdQuit.Name = "cmdQuit"
        Me.cmdQuit.Size = New System.Drawing.Size(94, 25)
        Me.cmdQuit.TabIndex = 12
        Me.cmdQuit.Text = "Quit"
        Me.cmdQuit.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(10, 43)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(45, 16)
        Me.Label1.TabIndex = 15067
        Me.Label1.Text = "Name"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(10, 305)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(97, 16)
        Me.Label3.TabIndex = 15071
        Me.Label3.Text = "Address Line 4"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(10, 174)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(68, 16)
        Me.Label4.TabIndex = 15073
        Me.Label4.Text = "Phone No"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(10, 200)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(42, 16)
        Me.Label5.TabIndex = 15075
        Me.Label5.Text = "Email"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(10, 227)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(97, 16)
        Me.Label6.TabIndex = 15077
        Me.Label6.Text = "Address Line 1"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(10, 253)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(97, 16)
        Me.Label7.TabIndex = 15079
        Me.Label7.Text = "Address Line 2"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(10, 279)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(97, 16)
        Me.Label8.TabIndex = 15081
        Me.Label8.Text = "Address Line 3"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(10, 148)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(101, 16)
        Me.Label9.TabIndex = 15083
        Me.Label9.Text = "Default Account"
        '
        'txtDefaultAcc
        '
        Me.txtDefaultAcc.BlockMasterType_CodeAllocate = 0
        Me.txtDefaultAcc.ListBinMC_CodeAllocate = 201
        Me.txtDefaultAcc.ListLoadType = CybeVia.ListLoadType.Account
        Me.txtDefaultAcc.ListParameterGrpCode_CodeAllocate = -1
        Me.txtDefaultAcc.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.txtDefaultAcc.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.txtDefaultAcc.Location = New System.Drawing.Point(170, 145)
        Me.txtDefaultAcc.Name = "txtDefaultAcc"
        Me.txtDefaultAcc.Size = New System.Drawing.Size(324, 22)
        Me.txtDefaultAcc.TabIndex = 4
        Me.txtDefaultAcc.TextControl = ""
        Me.txtDefaultAcc.TextGridListName = ""
        Me.txtDefaultAcc.TextListBefore = ""
        Me.txtDefaultAcc.TextListHeight = 114
        Me.txtDefaultAcc.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtDefaultAcc.TextListValid = CybeVia.TextListValid.ValidTrue
        '
        'txtAddLine3
        '
        Me.txtAddLine3.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtAddLine3.Location = New System.Drawing.Point(170, 276)
        Me.txtAddLine3.Name = "txtAddLine3"
        Me.txtAddLine3.Size = New System.Drawing.Size(553, 22)
        Me.txtAddLine3.TabIndex = 9
        Me.txtAddLine3.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtAddLine3.TextControl = ""
        Me.txtAddLine3.TextDecimalLen = 2
        Me.txtAddLine3.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtAddLine3.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtAddLine3.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtAddLine3.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtAddLine3.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtAddLine3.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtAddLine3.TextMaxLength = 50
        Me.txtAddLine3.TextPasswordChar = Nothing
        '
        'txtAddLine2
        '
        Me.txtAddLine2.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtAddLine2.Location = New System.Drawing.Point(170, 250)
        Me.txtAddLine2.Name = "txtAddLine2"
        Me.txtAddLine2.Size = New System.Drawing.Size(553, 22)
        Me.txtAddLine2.TabIndex = 8
        Me.txtAddLine2.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtAddLine2.TextControl = ""
        Me.txtAddLine2.TextDecimalLen = 2
        Me.txtAddLine2.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtAddLine2.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtAddLine2.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtAddLine2.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtAddLine2.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtAddLine2.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtAddLine2.TextMaxLength = 50
        Me.txtAddLine2.TextPasswordChar = Nothing
        '
        'txtAddLine1
        '
        Me.txtAddLine1.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtAddLine1.Location = New System.Drawing.Point(170, 224)
        Me.txtAddLine1.Name = "txtAddLine1"
        Me.txtAddLine1.Size = New System.Drawing.Size(553, 22)
        Me.txtAddLine1.TabIndex = 7
        Me.txtAddLine1.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtAddLine1.TextControl = ""
        Me.txtAddLine1.TextDecimalLen = 2
        Me.txtAddLine1.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtAddLine1.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtAddLine1.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtAddLine1.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtAddLine1.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtAddLine1.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtAddLine1.TextMaxLength = 50
        Me.txtAddLine1.TextPasswordChar = Nothing
        '
        'txtEmailId
        '
        Me.txtEmailId.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtEmailId.Location = New System.Drawing.Point(170, 197)
        Me.txtEmailId.Name = "txtEmailId"
        Me.txtEmailId.Size = New System.Drawing.Size(324, 22)
        Me.txtEmailId.TabIndex = 6
        Me.txtEmailId.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtEmailId.TextControl = ""
        Me.txtEmailId.TextDecimalLen = 2
        Me.txtEmailId.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtEmailId.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtEmailId.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtEmailId.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtEmailId.TextLoadType = CybeVia.TextLoadType.LowerCase
        Me.txtEmailId.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtEmailId.TextMaxLength = 50
        Me.txtEmailId.TextPasswordChar = Nothing
        '
        'txtPhoneNo
        '
        Me.txtPhoneNo.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtPhoneNo.Location = New System.Drawing.Point(170, 171)
        Me.txtPhoneNo.Name = "txtPhoneNo"
        Me.txtPhoneNo.Size = New System.Drawing.Size(324, 22)
        Me.txtPhoneNo.TabIndex = 5
        Me.txtPhoneNo.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtPhoneNo.TextControl = ""
        Me.txtPhoneNo.TextDecimalLen = 2
        Me.txtPhoneNo.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtPhoneNo.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtPhoneNo.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtPhoneNo.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtPhoneNo.TextLoadType = CybeVia.TextLoadType.NormalCase
        Me.txtPhoneNo.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtPhoneNo.TextMaxLength = 50
        Me.txtPhoneNo.TextPasswordChar = Nothing
        '
        'txtAddLine4
        '
        Me.txtAddLine4.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtAddLine4.Location = New System.Drawing.Point(170, 302)
        Me.txtAddLine4.Name = "txtAddLine4"
        Me.txtAddLine4.Size = New System.Drawing.Size(553, 22)
        Me.txtAddLine4.TabIndex = 10
        Me.txtAddLine4.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtAddLine4.TextControl = ""
        Me.txtAddLine4.TextDecimalLen = 2
        Me.txtAddLine4.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtAddLine4.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtAddLine4.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtAddLine4.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtAddLine4.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtAddLine4.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtAddLine4.TextMaxLength = 50
        Me.txtAddLine4.TextPasswordChar = Nothing
        '
        'txtName
        '
        Me.txtName.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtName.Location = New System.Drawing.Point(170, 40)
        Me.txtName.Name = "txtName"
        Me.txtName.Size = New System.Drawing.Size(324, 22)
        Me.txtName.TabIndex = 0
        Me.txtName.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtName.TextControl = ""
        Me.txtName.TextDecimalLen = 2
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
        Me.txtAlias.Location = New System.Drawing.Point(170, 65)
        Me.txtAlias.Name = "txtAlias"
        Me.txtAlias.Size = New System.Drawing.Size(324, 22)
        Me.txtAlias.TabIndex = 1
        Me.txtAlias.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtAlias.TextControl = ""
        Me.txtAlias.TextDecimalLen = 2
        Me.txtAlias.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtAlias.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtAlias.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtAlias.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtAlias.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtAlias.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtAlias.TextMaxLength = 50
        Me.txtAlias.TextPasswordChar = Nothing
        '
        'txtUnderGrp
        '
        Me.txtUnderGrp.BlockMasterType_CodeAllocate = 0
        Me.txtUnderGrp.ListBinMC_CodeAllocate = 201
        Me.txtUnderGrp.ListLoadType = CybeVia.ListLoadType.WorkerGroup
        Me.txtUnderGrp.ListParameterGrpCode_CodeAllocate = -1
        Me.txtUnderGrp.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.txtUnderGrp.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.txtUnderGrp.Location = New System.Drawing.Point(170, 90)
        Me.txtUnderGrp.Name = "txtUnderGrp"
        Me.txtUnderGrp.Size = New System.Drawing.Size(324, 22)
        Me.txtUnderGrp.TabIndex = 2
        Me.txtUnderGrp.TextControl = ""
        Me.txtUnderGrp.TextGridListName = ""
        Me.txtUnderGrp.TextListBefore = ""
        Me.txtUnderGrp.TextListHeight = 114
        Me.txtUnderGrp.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtUnderGrp.TextListValid = CybeVia.TextListValid.ValidTrue
        '
        'KpGroup1
        '
        Me.KpGroup1.Location = New System.Drawing.Point(1, 25)
        Me.KpGroup1.Name = "KpGroup1"
        Me.KpGroup1.Size = New System.Drawing.Size(836, 384)
        Me.KpGroup1.TabIndex = 15066
        Me.KpGroup1.TextControl = ""
        '
        'KpBackScreen1
        '
        Me.KpBackScreen1.BackColor = System.Drawing.Color.Silver
        Me.KpBackScreen1.Location = New System.Drawing.Point(0, 0)
        Me.KpBackScreen1.Name = "KpBackScreen1"
        Me.KpBackScreen1.Size = New System.Drawing.Size(1280, 658)
        Me.KpBackScreen1.TabIndex = 15041
        Me.KpBackScreen1.TabStop = False
        '
        'frmWorker
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1152, 589)
        Me.Controls.Add(Me.txtDefaultAcc)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.txtAddLine3)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.txtAddLine2)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.txtAddLine1)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.txtEmailId)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.txtPhoneNo)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.txtAddLine4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.txtName)
        Me.Controls.Add(Me.txtAlias)
        Me.Controls.Add(Me.txtUnderGrp)
        Me.Controls.Add(Me.lblUdrGrp)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.cmdQuit)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.KpGroup1)
        Me.Controls.Add(Me.KpBackScreen1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.KeyPreview = True
        Me.Name = "frmWorker"
        Me.ShowInTaskbar = False
        Me.Text = "frmWorker"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents KpBackScreen1 As CybeVia.KPBackScreen
    Friend WithEvents txtName As CybeVia.KPTextBox
    Friend WithEvents txtAlias As CybeVia.KPTextBox
    Friend WithEvents txtUnderGrp As CybeVia.KPListBox
    Friend WithEvents lblUdrGrp As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cmdSave As System.Windows.Forms.Button
    Friend WithEvents cmdQuit As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents KpGroup1 As CybeVia.KPGroup
    Friend WithEvents txtAddLine4 As CybeVia.KPTextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtPhoneNo As CybeVia.KPTextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtEmailId As CybeVia.KPTextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtAddLine1 As CybeVia.KPTextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtAddLine2 As CybeVia.KPTextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtAddLine3 As CybeVia.KPTextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents txtDefaultAcc As CybeVia.KPListBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
End Class
