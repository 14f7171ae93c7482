<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmFeedback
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
        Me.lblTransport = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.lblState = New System.Windows.Forms.Label()
        Me.lblCountry = New System.Windows.Forms.Label()
        Me.cmdSave = New System.Windows.Forms.Button()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.DataGridView1 = New System.Windows.Forms.DataGridView()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.KpTextBox1 = New CybeVia.KPTextBox()
        Me.txtWhatsappNo = New CybeVia.KPTextBox()
        Me.txtOrganization = New CybeVia.KPTextBox()
        Me.txtContactPerson = New CybeVia.KPTextBox()
        Me.txtEmail = New CybeVia.KPTextBox()
        Me.txtCountry = New CybeVia.KPListBox()
        Me.txtState = New CybeVia.KPListBox()
        Me.txtCity = New CybeVia.KPTextBox()
        Me.txtCategory = New CybeVia.KPListDefault()
        Me.txtSubCategory = New CybeVia.KPListDefault()
        Me.txtFeedback = New CybeVia.KPTextBox()
        Me.txtFeedbackType = New CybeVia.KPListDefault()
        Me.KpBackScreen1 = New CybeVia.KPBackScreen()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblTransport
        '
        Me.lblTransport.AutoSize = True
        Me.lblTransport.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTransport.Location = New System.Drawing.Point(5, 37)
        Me.lblTransport.Name = "lblTransport"
        Me.lblTransport.Size = New System.Drawing.Size(99, 16)
        Me.lblTransport.TabIndex = 15436
        Me.lblTransport.Text = "Whatsapp No *"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(5, 63)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(91, 16)
        Me.Label1.TabIndex = 15437
        Me.Label1.Text = "Organization *"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(5, 91)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(107, 16)
        Me.Label2.TabIndex = 15438
        Me.Label2.Text = "Contact Person *"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(5, 119)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(50, 16)
        Me.Label3.TabIndex = 15439
        Me.Label3.Text = "Email *"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(5, 229)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(63, 16)
        Me.Label4.TabIndex = 15440
        Me.Label4.Text = "Category"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(5, 257)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(90, 16)
        Me.Label5.TabIndex = 15441
        Me.Label5.Text = "Sub Category"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(5, 201)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(30, 16)
        Me.Label6.TabIndex = 15442
        Me.Label6.Text = "City"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(5, 284)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(104, 16)
        Me.Label7.TabIndex = 15443
        Me.Label7.Text = "Feedback / Bug"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(5, 312)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(105, 16)
        Me.Label8.TabIndex = 15444
        Me.Label8.Text = "Feedback Type"
        '
        'lblState
        '
        Me.lblState.AutoSize = True
        Me.lblState.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblState.Location = New System.Drawing.Point(5, 174)
        Me.lblState.Name = "lblState"
        Me.lblState.Size = New System.Drawing.Size(39, 16)
        Me.lblState.TabIndex = 15451
        Me.lblState.Text = "State"
        '
        'lblCountry
        '
        Me.lblCountry.AutoSize = True
        Me.lblCountry.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCountry.Location = New System.Drawing.Point(5, 146)
        Me.lblCountry.Name = "lblCountry"
        Me.lblCountry.Size = New System.Drawing.Size(53, 16)
        Me.lblCountry.TabIndex = 15450
        Me.lblCountry.Text = "Country"
        '
        'cmdSave
        '
        Me.cmdSave.Location = New System.Drawing.Point(147, 338)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(93, 23)
        Me.cmdSave.TabIndex = 11
        Me.cmdSave.Text = "Submit"
        Me.cmdSave.UseVisualStyleBackColor = True
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(255, 338)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(93, 23)
        Me.Button1.TabIndex = 12
        Me.Button1.Text = "Quit"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'DataGridView1
        '
        Me.DataGridView1.AllowUserToAddRows = False
        Me.DataGridView1.AllowUserToDeleteRows = False
        Me.DataGridView1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView1.Location = New System.Drawing.Point(8, 400)
        Me.DataGridView1.Name = "DataGridView1"
        Me.DataGridView1.ReadOnly = True
        Me.DataGridView1.Size = New System.Drawing.Size(1106, 212)
        Me.DataGridView1.TabIndex = 15452
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(387, 370)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(93, 23)
        Me.Button2.TabIndex = 15453
        Me.Button2.Text = "Load"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(11, 375)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(99, 16)
        Me.Label9.TabIndex = 15455
        Me.Label9.Text = "Whatsapp No *"
        '
        'KpTextBox1
        '
        Me.KpTextBox1.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.KpTextBox1.Location = New System.Drawing.Point(131, 371)
        Me.KpTextBox1.Name = "KpTextBox1"
        Me.KpTextBox1.Size = New System.Drawing.Size(250, 22)
        Me.KpTextBox1.TabIndex = 15454
        Me.KpTextBox1.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.KpTextBox1.TextControl = ""
        Me.KpTextBox1.TextDecimalLen = 2
        Me.KpTextBox1.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.KpTextBox1.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.KpTextBox1.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.KpTextBox1.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.KpTextBox1.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.KpTextBox1.TextLocked = CybeVia.TextLocked.LockFalse
        Me.KpTextBox1.TextMaxLength = CType(0, Short)
        Me.KpTextBox1.TextPasswordChar = Nothing
        '
        'txtWhatsappNo
        '
        Me.txtWhatsappNo.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtWhatsappNo.Location = New System.Drawing.Point(125, 34)
        Me.txtWhatsappNo.Name = "txtWhatsappNo"
        Me.txtWhatsappNo.Size = New System.Drawing.Size(250, 22)
        Me.txtWhatsappNo.TabIndex = 0
        Me.txtWhatsappNo.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtWhatsappNo.TextControl = ""
        Me.txtWhatsappNo.TextDecimalLen = 2
        Me.txtWhatsappNo.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtWhatsappNo.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtWhatsappNo.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtWhatsappNo.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtWhatsappNo.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtWhatsappNo.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtWhatsappNo.TextMaxLength = CType(0, Short)
        Me.txtWhatsappNo.TextPasswordChar = Nothing
        '
        'txtOrganization
        '
        Me.txtOrganization.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtOrganization.Location = New System.Drawing.Point(125, 61)
        Me.txtOrganization.Name = "txtOrganization"
        Me.txtOrganization.Size = New System.Drawing.Size(360, 22)
        Me.txtOrganization.TabIndex = 1
        Me.txtOrganization.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtOrganization.TextControl = ""
        Me.txtOrganization.TextDecimalLen = 2
        Me.txtOrganization.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtOrganization.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtOrganization.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtOrganization.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtOrganization.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtOrganization.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtOrganization.TextMaxLength = CType(0, Short)
        Me.txtOrganization.TextPasswordChar = Nothing
        '
        'txtContactPerson
        '
        Me.txtContactPerson.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtContactPerson.Location = New System.Drawing.Point(125, 88)
        Me.txtContactPerson.Name = "txtContactPerson"
        Me.txtContactPerson.Size = New System.Drawing.Size(360, 22)
        Me.txtContactPerson.TabIndex = 2
        Me.txtContactPerson.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtContactPerson.TextControl = ""
        Me.txtContactPerson.TextDecimalLen = 2
        Me.txtContactPerson.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtContactPerson.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtContactPerson.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtContactPerson.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtContactPerson.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtContactPerson.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtContactPerson.TextMaxLength = CType(0, Short)
        Me.txtContactPerson.TextPasswordChar = Nothing
        '
        'txtEmail
        '
        Me.txtEmail.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtEmail.Location = New System.Drawing.Point(125, 116)
        Me.txtEmail.Name = "txtEmail"
        Me.txtEmail.Size = New System.Drawing.Size(360, 22)
        Me.txtEmail.TabIndex = 3
        Me.txtEmail.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtEmail.TextControl = ""
        Me.txtEmail.TextDecimalLen = 2
        Me.txtEmail.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtEmail.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtEmail.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtEmail.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtEmail.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtEmail.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtEmail.TextMaxLength = CType(0, Short)
        Me.txtEmail.TextPasswordChar = Nothing
        '
        'txtCountry
        '
        Me.txtCountry.BlockMasterType_CodeAllocate = 0
        Me.txtCountry.ListBinMC_CodeAllocate = CType(201, Long)
        Me.txtCountry.ListLoadType = CybeVia.ListLoadType.CountryCompany
        Me.txtCountry.ListParameterGrpCode_CodeAllocate = CType(-1, Long)
        Me.txtCountry.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.txtCountry.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.txtCountry.Location = New System.Drawing.Point(125, 143)
        Me.txtCountry.Margin = New System.Windows.Forms.Padding(4)
        Me.txtCountry.Name = "txtCountry"
        Me.txtCountry.Size = New System.Drawing.Size(360, 22)
        Me.txtCountry.TabIndex = 4
        Me.txtCountry.TextControl = "India"
        Me.txtCountry.TextGridListName = ""
        Me.txtCountry.TextListBefore = ""
        Me.txtCountry.TextListHeight = 114
        Me.txtCountry.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtCountry.TextListValid = CybeVia.TextListValid.ValidTrue
        '
        'txtState
        '
        Me.txtState.BlockMasterType_CodeAllocate = 0
        Me.txtState.ListBinMC_CodeAllocate = CType(201, Long)
        Me.txtState.ListLoadType = CybeVia.ListLoadType.StateCompany
        Me.txtState.ListParameterGrpCode_CodeAllocate = CType(-1, Long)
        Me.txtState.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.txtState.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.txtState.Location = New System.Drawing.Point(125, 171)
        Me.txtState.Margin = New System.Windows.Forms.Padding(4)
        Me.txtState.Name = "txtState"
        Me.txtState.Size = New System.Drawing.Size(360, 22)
        Me.txtState.TabIndex = 5
        Me.txtState.TextControl = "Chandigarh"
        Me.txtState.TextGridListName = ""
        Me.txtState.TextListBefore = ""
        Me.txtState.TextListHeight = 114
        Me.txtState.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtState.TextListValid = CybeVia.TextListValid.ValidTrue
        '
        'txtCity
        '
        Me.txtCity.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtCity.Location = New System.Drawing.Point(125, 198)
        Me.txtCity.Name = "txtCity"
        Me.txtCity.Size = New System.Drawing.Size(360, 22)
        Me.txtCity.TabIndex = 6
        Me.txtCity.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtCity.TextControl = ""
        Me.txtCity.TextDecimalLen = 2
        Me.txtCity.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtCity.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtCity.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtCity.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtCity.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtCity.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtCity.TextMaxLength = CType(0, Short)
        Me.txtCity.TextPasswordChar = Nothing
        '
        'txtCategory
        '
        Me.txtCategory.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCategory.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.txtCategory.Location = New System.Drawing.Point(125, 226)
        Me.txtCategory.Name = "txtCategory"
        Me.txtCategory.Size = New System.Drawing.Size(360, 22)
        Me.txtCategory.TabIndex = 7
        Me.txtCategory.TextControl = ""
        Me.txtCategory.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.txtCategory.TextListHeight = 114
        '
        'txtSubCategory
        '
        Me.txtSubCategory.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSubCategory.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.txtSubCategory.Location = New System.Drawing.Point(125, 254)
        Me.txtSubCategory.Name = "txtSubCategory"
        Me.txtSubCategory.Size = New System.Drawing.Size(360, 22)
        Me.txtSubCategory.TabIndex = 8
        Me.txtSubCategory.TextControl = ""
        Me.txtSubCategory.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.txtSubCategory.TextListHeight = 114
        '
        'txtFeedback
        '
        Me.txtFeedback.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtFeedback.Location = New System.Drawing.Point(125, 281)
        Me.txtFeedback.Name = "txtFeedback"
        Me.txtFeedback.Size = New System.Drawing.Size(931, 22)
        Me.txtFeedback.TabIndex = 9
        Me.txtFeedback.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtFeedback.TextControl = ""
        Me.txtFeedback.TextDecimalLen = 2
        Me.txtFeedback.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtFeedback.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtFeedback.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtFeedback.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtFeedback.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtFeedback.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtFeedback.TextMaxLength = CType(0, Short)
        Me.txtFeedback.TextPasswordChar = Nothing
        '
        'txtFeedbackType
        '
        Me.txtFeedbackType.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFeedbackType.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.txtFeedbackType.Location = New System.Drawing.Point(125, 309)
        Me.txtFeedbackType.Name = "txtFeedbackType"
        Me.txtFeedbackType.Size = New System.Drawing.Size(250, 22)
        Me.txtFeedbackType.TabIndex = 10
        Me.txtFeedbackType.TextControl = ""
        Me.txtFeedbackType.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.txtFeedbackType.TextListHeight = 114
        '
        'KpBackScreen1
        '
        Me.KpBackScreen1.BackColor = System.Drawing.Color.Silver
        Me.KpBackScreen1.Location = New System.Drawing.Point(0, 0)
        Me.KpBackScreen1.Name = "KpBackScreen1"
        Me.KpBackScreen1.Size = New System.Drawing.Size(1280, 658)
        Me.KpBackScreen1.TabIndex = 15037
        Me.KpBackScreen1.TabStop = False
        '
        'FrmFeedback
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1309, 738)
        Me.Controls.Add(Me.KpTextBox1)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.DataGridView1)
        Me.Controls.Add(Me.txtWhatsappNo)
        Me.Controls.Add(Me.txtOrganization)
        Me.Controls.Add(Me.txtContactPerson)
        Me.Controls.Add(Me.txtEmail)
        Me.Controls.Add(Me.txtCountry)
        Me.Controls.Add(Me.txtState)
        Me.Controls.Add(Me.txtCity)
        Me.Controls.Add(Me.txtCategory)
        Me.Controls.Add(Me.txtSubCategory)
        Me.Controls.Add(Me.txtFeedback)
        Me.Controls.Add(Me.txtFeedbackType)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.lblState)
        Me.Controls.Add(Me.lblCountry)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.lblTransport)
        Me.Controls.Add(Me.KpBackScreen1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "FrmFeedback"
        Me.ShowInTaskbar = False
        Me.Text = "FrmFeedback"
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents KpBackScreen1 As CybeVia.KPBackScreen
    Friend WithEvents txtCategory As CybeVia.KPListDefault
    Friend WithEvents txtWhatsappNo As CybeVia.KPTextBox
    Friend WithEvents txtOrganization As CybeVia.KPTextBox
    Friend WithEvents txtContactPerson As CybeVia.KPTextBox
    Friend WithEvents txtEmail As CybeVia.KPTextBox
    Friend WithEvents txtSubCategory As CybeVia.KPListDefault
    Friend WithEvents txtFeedbackType As CybeVia.KPListDefault
    Friend WithEvents txtCity As CybeVia.KPTextBox
    Friend WithEvents lblTransport As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents txtCountry As CybeVia.KPListBox
    Friend WithEvents txtState As CybeVia.KPListBox
    Friend WithEvents lblState As System.Windows.Forms.Label
    Friend WithEvents lblCountry As System.Windows.Forms.Label
    Friend WithEvents txtFeedback As CybeVia.KPTextBox
    Friend WithEvents cmdSave As System.Windows.Forms.Button
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents DataGridView1 As System.Windows.Forms.DataGridView
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents KpTextBox1 As CybeVia.KPTextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
End Class
