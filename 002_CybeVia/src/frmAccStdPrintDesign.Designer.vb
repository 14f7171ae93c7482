Partial Class frmAccStdPrintDesign
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.Button5 = New System.Windows.Forms.Button()
        Me.CmdDefHeader = New System.Windows.Forms.Button()
        Me.txtPageNumber = New CybeVia.KPTextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.txtLandscape = New CybeVia.KPTextBox()
        Me.Button8 = New System.Windows.Forms.Button()
        Me.TabControl2 = New System.Windows.Forms.TabControl()
        Me.TabPage4 = New System.Windows.Forms.TabPage()
        Me.Label73 = New System.Windows.Forms.Label()
        Me.KpTextBox8 = New CybeVia.KPTextBox()
        Me.KpTextBox2 = New CybeVia.KPTextBox()
        Me.Label82 = New System.Windows.Forms.Label()
        Me.Label80 = New System.Windows.Forms.Label()
        Me.KpTextBox7 = New CybeVia.KPTextBox()
        Me.Label78 = New System.Windows.Forms.Label()
        Me.Label81 = New System.Windows.Forms.Label()
        Me.Label77 = New System.Windows.Forms.Label()
        Me.KpTextBox3 = New CybeVia.KPTextBox()
        Me.Label76 = New System.Windows.Forms.Label()
        Me.Label75 = New System.Windows.Forms.Label()
        Me.KpTextBox6 = New CybeVia.KPTextBox()
        Me.KpTextBox4 = New CybeVia.KPTextBox()
        Me.KpTextBox5 = New CybeVia.KPTextBox()
        Me.KpTextBox9 = New CybeVia.KPTextBox()
        Me.KpTextBox1 = New CybeVia.KPTextBox()
        Me.txtEnableDesc2 = New CybeVia.KPTextBox()
        Me.txtEnableDesc1 = New CybeVia.KPTextBox()
        Me.txtEnableStaturary = New CybeVia.KPTextBox()
        Me.txtEnableMobile = New CybeVia.KPTextBox()
        Me.txtEnableAdd2 = New CybeVia.KPTextBox()
        Me.txtEnableAdd1 = New CybeVia.KPTextBox()
        Me.txtTopCenterHeading = New CybeVia.KPListDefault()
        Me.EnableTopRight = New CybeVia.KPTextBox()
        Me.Label86 = New System.Windows.Forms.Label()
        Me.EnableTopCenter = New CybeVia.KPTextBox()
        Me.Label85 = New System.Windows.Forms.Label()
        Me.EnableTopLeft = New CybeVia.KPTextBox()
        Me.Label83 = New System.Windows.Forms.Label()
        Me.Label105 = New System.Windows.Forms.Label()
        Me.txtCompanyDes2 = New CybeVia.KPTextBox()
        Me.txtCompanyDes1 = New CybeVia.KPTextBox()
        Me.txtCompanyName = New CybeVia.KPTextBox()
        Me.txtAdd2 = New CybeVia.KPTextBox()
        Me.txtAdd1 = New CybeVia.KPTextBox()
        Me.txtMobile = New CybeVia.KPTextBox()
        Me.txtStaturaryDetails = New CybeVia.KPTextBox()
        Me.txtTopLeftCaption = New CybeVia.KPTextBox()
        Me.txtFixedTax = New CybeVia.KPTextBox()
        Me.txtInvcopytype = New CybeVia.KPTextBox()
        Me.cmdCopyType = New System.Windows.Forms.Button()
        Me.cmdFontStyle1 = New System.Windows.Forms.Button()
        Me.txtTopLogoLeft = New CybeVia.KPTextBox()
        Me.txtLogoPath1 = New CybeVia.KPTextBox()
        Me.cmdLogoBrowse1 = New System.Windows.Forms.Button()
        Me.txtHeightLogo1 = New CybeVia.KPTextBox()
        Me.txtWidthLogo1 = New CybeVia.KPTextBox()
        Me.txtTopRightLogo = New CybeVia.KPTextBox()
        Me.txtLogoPath2 = New CybeVia.KPTextBox()
        Me.cmdLogoBrowse2 = New System.Windows.Forms.Button()
        Me.txtHeightLogo2 = New CybeVia.KPTextBox()
        Me.txtWidthLogo2 = New CybeVia.KPTextBox()
        Me.txtPrePrinted = New CybeVia.KPTextBox()
        Me.txtNoLineSkip = New CybeVia.KPTextBox()
        Me.cmdFontStyle2 = New System.Windows.Forms.Button()
        Me.cmdFontStyle4 = New System.Windows.Forms.Button()
        Me.cmdFontStyle5 = New System.Windows.Forms.Button()
        Me.cmdFontStyle6 = New System.Windows.Forms.Button()
        Me.cmdFontStyle7 = New System.Windows.Forms.Button()
        Me.cmdFontStyle8 = New System.Windows.Forms.Button()
        Me.Label111 = New System.Windows.Forms.Label()
        Me.Label110 = New System.Windows.Forms.Label()
        Me.Label109 = New System.Windows.Forms.Label()
        Me.Label108 = New System.Windows.Forms.Label()
        Me.Label107 = New System.Windows.Forms.Label()
        Me.Label106 = New System.Windows.Forms.Label()
        Me.cmdFontStyle3 = New System.Windows.Forms.Button()
        Me.Label104 = New System.Windows.Forms.Label()
        Me.Label103 = New System.Windows.Forms.Label()
        Me.Label98 = New System.Windows.Forms.Label()
        Me.Label99 = New System.Windows.Forms.Label()
        Me.Label100 = New System.Windows.Forms.Label()
        Me.Label101 = New System.Windows.Forms.Label()
        Me.Label93 = New System.Windows.Forms.Label()
        Me.Label94 = New System.Windows.Forms.Label()
        Me.Label95 = New System.Windows.Forms.Label()
        Me.Label96 = New System.Windows.Forms.Label()
        Me.Label92 = New System.Windows.Forms.Label()
        Me.Label91 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.KpGroup4 = New CybeVia.KPGroup()
        Me.KpGroup3 = New CybeVia.KPGroup()
        Me.KpGroup2 = New CybeVia.KPGroup()
        Me.KpGroup5 = New CybeVia.KPGroup()
        Me.KpGroup1 = New CybeVia.KPGroup()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.KpTextBox12 = New CybeVia.KPTextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtOuter = New CybeVia.KPTextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.KpTextBox17 = New CybeVia.KPTextBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.KpTextBox16 = New CybeVia.KPTextBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.KpTextBox15 = New CybeVia.KPTextBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.KpTextBox14 = New CybeVia.KPTextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.KpTextBox11 = New CybeVia.KPTextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.KpTextBox10 = New CybeVia.KPTextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.CmdDefFooter = New System.Windows.Forms.Button()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Label125 = New System.Windows.Forms.Label()
        Me.Label97 = New System.Windows.Forms.Label()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.Label70 = New System.Windows.Forms.Label()
        Me.Label71 = New System.Windows.Forms.Label()
        Me.Label41 = New System.Windows.Forms.Label()
        Me.Label48 = New System.Windows.Forms.Label()
        Me.cmdFontStyle20 = New System.Windows.Forms.Button()
        Me.cmdFontStyle19 = New System.Windows.Forms.Button()
        Me.cmdFontStyle18 = New System.Windows.Forms.Button()
        Me.cmdFontStyle17 = New System.Windows.Forms.Button()
        Me.cmdFontStyle16 = New System.Windows.Forms.Button()
        Me.cmdFontStyle15 = New System.Windows.Forms.Button()
        Me.cmdFontStyle22 = New System.Windows.Forms.Button()
        Me.cmdFontStyle21 = New System.Windows.Forms.Button()
        Me.Label40 = New System.Windows.Forms.Label()
        Me.Button17 = New System.Windows.Forms.Button()
        Me.Label89 = New System.Windows.Forms.Label()
        Me.Button16 = New System.Windows.Forms.Button()
        Me.Label84 = New System.Windows.Forms.Label()
        Me.Button15 = New System.Windows.Forms.Button()
        Me.Label79 = New System.Windows.Forms.Label()
        Me.Button14 = New System.Windows.Forms.Button()
        Me.Label74 = New System.Windows.Forms.Label()
        Me.Button13 = New System.Windows.Forms.Button()
        Me.Label68 = New System.Windows.Forms.Label()
        Me.Label69 = New System.Windows.Forms.Label()
        Me.Label66 = New System.Windows.Forms.Label()
        Me.Label67 = New System.Windows.Forms.Label()
        Me.Label65 = New System.Windows.Forms.Label()
        Me.Label64 = New System.Windows.Forms.Label()
        Me.Label63 = New System.Windows.Forms.Label()
        Me.Label62 = New System.Windows.Forms.Label()
        Me.Label61 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.CheckBoxTermsCondition = New CybeVia.KPTextBox()
        Me.CheckBoxSignatory = New CybeVia.KPTextBox()
        Me.txtFooterLogoLeft5 = New CybeVia.KPTextBox()
        Me.txtFooterLogoLeft4 = New CybeVia.KPTextBox()
        Me.txtFooterLogoLeft3 = New CybeVia.KPTextBox()
        Me.txtFooterLogoLeft2 = New CybeVia.KPTextBox()
        Me.txtFooterLogoTop5 = New CybeVia.KPTextBox()
        Me.txtFooterLogoTop4 = New CybeVia.KPTextBox()
        Me.txtFooterLogoTop3 = New CybeVia.KPTextBox()
        Me.txtFooterLogoTop2 = New CybeVia.KPTextBox()
        Me.txtFooterLogoLeft1 = New CybeVia.KPTextBox()
        Me.txtFooterLogoTop1 = New CybeVia.KPTextBox()
        Me.txtDailyMessageCaption = New CybeVia.KPListDefault()
        Me.txtFooterLogoPath5 = New CybeVia.KPTextBox()
        Me.txtFooterLogoPath3 = New CybeVia.KPTextBox()
        Me.txtFooterLogoPath2 = New CybeVia.KPTextBox()
        Me.txtFooterLogoPath1 = New CybeVia.KPTextBox()
        Me.txtFooterLogoPath4 = New CybeVia.KPTextBox()
        Me.txtPrintReceiver = New CybeVia.KPTextBox()
        Me.txtFooterLogoWidth5 = New CybeVia.KPTextBox()
        Me.txtFooterLogoHeight4 = New CybeVia.KPTextBox()
        Me.txtFooterLogoWidth4 = New CybeVia.KPTextBox()
        Me.txtFooterLogoHeight3 = New CybeVia.KPTextBox()
        Me.txtFooterLogoWidth3 = New CybeVia.KPTextBox()
        Me.txtFooterLogoHeight5 = New CybeVia.KPTextBox()
        Me.txtFooterLogoWidth2 = New CybeVia.KPTextBox()
        Me.txtFooterLogoHeight2 = New CybeVia.KPTextBox()
        Me.txtFooterLogoWidth1 = New CybeVia.KPTextBox()
        Me.txtFooterLogoHeight1 = New CybeVia.KPTextBox()
        Me.txtFooterNoOfLogo = New CybeVia.KPTextBox()
        Me.txtLogoBottom = New CybeVia.KPTextBox()
        Me.txtDailyMessage = New CybeVia.KPTextBox()
        Me.txtFooterSign2 = New CybeVia.KPTextBox()
        Me.txtFooterSign1 = New CybeVia.KPTextBox()
        Me.txtFooterTerms6 = New CybeVia.KPTextBox()
        Me.txtFooterTerms5 = New CybeVia.KPTextBox()
        Me.txtFooterTerms4 = New CybeVia.KPTextBox()
        Me.txtFooterTerms3 = New CybeVia.KPTextBox()
        Me.txtFooterTerms2 = New CybeVia.KPTextBox()
        Me.txtFooterTerms1 = New CybeVia.KPTextBox()
        Me.KpGroup16 = New CybeVia.KPGroup()
        Me.KpGroup15 = New CybeVia.KPGroup()
        Me.KpTextBox13 = New CybeVia.KPTextBox()
        Me.CmdQuit = New System.Windows.Forms.Button()
        Me.CmdSave = New System.Windows.Forms.Button()
        Me.cmdPreview = New System.Windows.Forms.Button()
        Me.KpBackScreen1 = New CybeVia.KPBackScreen()
        Me.txtBillByBillLevel = New CybeVia.KPListDefault()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TabControl2.SuspendLayout()
        Me.TabPage4.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.SuspendLayout()
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Location = New System.Drawing.Point(4, 29)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(1137, 569)
        Me.TabControl1.TabIndex = 15391
        '
        'TabPage1
        '
        Me.TabPage1.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.TabPage1.Controls.Add(Me.Button5)
        Me.TabPage1.Controls.Add(Me.CmdDefHeader)
        Me.TabPage1.Controls.Add(Me.txtPageNumber)
        Me.TabPage1.Controls.Add(Me.Label8)
        Me.TabPage1.Controls.Add(Me.txtLandscape)
        Me.TabPage1.Controls.Add(Me.Button8)
        Me.TabPage1.Controls.Add(Me.TabControl2)
        Me.TabPage1.Controls.Add(Me.KpTextBox1)
        Me.TabPage1.Controls.Add(Me.txtEnableDesc2)
        Me.TabPage1.Controls.Add(Me.txtEnableDesc1)
        Me.TabPage1.Controls.Add(Me.txtEnableStaturary)
        Me.TabPage1.Controls.Add(Me.txtEnableMobile)
        Me.TabPage1.Controls.Add(Me.txtEnableAdd2)
        Me.TabPage1.Controls.Add(Me.txtEnableAdd1)
        Me.TabPage1.Controls.Add(Me.txtTopCenterHeading)
        Me.TabPage1.Controls.Add(Me.EnableTopRight)
        Me.TabPage1.Controls.Add(Me.Label86)
        Me.TabPage1.Controls.Add(Me.EnableTopCenter)
        Me.TabPage1.Controls.Add(Me.Label85)
        Me.TabPage1.Controls.Add(Me.EnableTopLeft)
        Me.TabPage1.Controls.Add(Me.Label83)
        Me.TabPage1.Controls.Add(Me.Label105)
        Me.TabPage1.Controls.Add(Me.txtCompanyDes2)
        Me.TabPage1.Controls.Add(Me.txtCompanyDes1)
        Me.TabPage1.Controls.Add(Me.txtCompanyName)
        Me.TabPage1.Controls.Add(Me.txtAdd2)
        Me.TabPage1.Controls.Add(Me.txtAdd1)
        Me.TabPage1.Controls.Add(Me.txtMobile)
        Me.TabPage1.Controls.Add(Me.txtStaturaryDetails)
        Me.TabPage1.Controls.Add(Me.txtTopLeftCaption)
        Me.TabPage1.Controls.Add(Me.txtFixedTax)
        Me.TabPage1.Controls.Add(Me.txtInvcopytype)
        Me.TabPage1.Controls.Add(Me.cmdCopyType)
        Me.TabPage1.Controls.Add(Me.cmdFontStyle1)
        Me.TabPage1.Controls.Add(Me.txtTopLogoLeft)
        Me.TabPage1.Controls.Add(Me.txtLogoPath1)
        Me.TabPage1.Controls.Add(Me.cmdLogoBrowse1)
        Me.TabPage1.Controls.Add(Me.txtHeightLogo1)
        Me.TabPage1.Controls.Add(Me.txtWidthLogo1)
        Me.TabPage1.Controls.Add(Me.txtTopRightLogo)
        Me.TabPage1.Controls.Add(Me.txtLogoPath2)
        Me.TabPage1.Controls.Add(Me.cmdLogoBrowse2)
        Me.TabPage1.Controls.Add(Me.txtHeightLogo2)
        Me.TabPage1.Controls.Add(Me.txtWidthLogo2)
        Me.TabPage1.Controls.Add(Me.txtPrePrinted)
        Me.TabPage1.Controls.Add(Me.txtNoLineSkip)
        Me.TabPage1.Controls.Add(Me.cmdFontStyle2)
        Me.TabPage1.Controls.Add(Me.cmdFontStyle4)
        Me.TabPage1.Controls.Add(Me.cmdFontStyle5)
        Me.TabPage1.Controls.Add(Me.cmdFontStyle6)
        Me.TabPage1.Controls.Add(Me.cmdFontStyle7)
        Me.TabPage1.Controls.Add(Me.cmdFontStyle8)
        Me.TabPage1.Controls.Add(Me.Label111)
        Me.TabPage1.Controls.Add(Me.Label110)
        Me.TabPage1.Controls.Add(Me.Label109)
        Me.TabPage1.Controls.Add(Me.Label108)
        Me.TabPage1.Controls.Add(Me.Label107)
        Me.TabPage1.Controls.Add(Me.Label106)
        Me.TabPage1.Controls.Add(Me.cmdFontStyle3)
        Me.TabPage1.Controls.Add(Me.Label104)
        Me.TabPage1.Controls.Add(Me.Label103)
        Me.TabPage1.Controls.Add(Me.Label98)
        Me.TabPage1.Controls.Add(Me.Label99)
        Me.TabPage1.Controls.Add(Me.Label100)
        Me.TabPage1.Controls.Add(Me.Label101)
        Me.TabPage1.Controls.Add(Me.Label93)
        Me.TabPage1.Controls.Add(Me.Label94)
        Me.TabPage1.Controls.Add(Me.Label95)
        Me.TabPage1.Controls.Add(Me.Label96)
        Me.TabPage1.Controls.Add(Me.Label92)
        Me.TabPage1.Controls.Add(Me.Label91)
        Me.TabPage1.Controls.Add(Me.Label3)
        Me.TabPage1.Controls.Add(Me.Label2)
        Me.TabPage1.Controls.Add(Me.Label1)
        Me.TabPage1.Controls.Add(Me.KpGroup4)
        Me.TabPage1.Controls.Add(Me.KpGroup3)
        Me.TabPage1.Controls.Add(Me.KpGroup2)
        Me.TabPage1.Controls.Add(Me.KpGroup5)
        Me.TabPage1.Controls.Add(Me.KpGroup1)
        Me.TabPage1.Controls.Add(Me.Label7)
        Me.TabPage1.Controls.Add(Me.KpTextBox12)
        Me.TabPage1.Controls.Add(Me.Label5)
        Me.TabPage1.Controls.Add(Me.txtOuter)
        Me.TabPage1.Controls.Add(Me.Label4)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(1129, 543)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Invoice Header"
        '
        'Button5
        '
        Me.Button5.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Button5.Location = New System.Drawing.Point(446, 154)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(162, 28)
        Me.Button5.TabIndex = 300101
        Me.Button5.Text = "Set Default Fonts"
        Me.Button5.UseVisualStyleBackColor = False
        Me.Button5.Visible = False
        '
        'CmdDefHeader
        '
        Me.CmdDefHeader.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.CmdDefHeader.Location = New System.Drawing.Point(260, 13)
        Me.CmdDefHeader.Name = "CmdDefHeader"
        Me.CmdDefHeader.Size = New System.Drawing.Size(162, 28)
        Me.CmdDefHeader.TabIndex = 300100
        Me.CmdDefHeader.Text = "Set Default Header"
        Me.CmdDefHeader.UseVisualStyleBackColor = False
        '
        'txtPageNumber
        '
        Me.txtPageNumber.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtPageNumber.Location = New System.Drawing.Point(147, 472)
        Me.txtPageNumber.Name = "txtPageNumber"
        Me.txtPageNumber.Size = New System.Drawing.Size(21, 23)
        Me.txtPageNumber.TabIndex = 44
        Me.txtPageNumber.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtPageNumber.TextControl = "N"
        Me.txtPageNumber.TextDecimalLen = 2
        Me.txtPageNumber.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtPageNumber.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtPageNumber.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtPageNumber.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtPageNumber.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtPageNumber.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtPageNumber.TextMaxLength = 0
        Me.txtPageNumber.TextPasswordChar = Nothing
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(20, 471)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(94, 16)
        Me.Label8.TabIndex = 300099
        Me.Label8.Text = "Print Page No."
        '
        'txtLandscape
        '
        Me.txtLandscape.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtLandscape.Location = New System.Drawing.Point(113, 505)
        Me.txtLandscape.Name = "txtLandscape"
        Me.txtLandscape.Size = New System.Drawing.Size(21, 23)
        Me.txtLandscape.TabIndex = 300098
        Me.txtLandscape.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtLandscape.TextControl = "N"
        Me.txtLandscape.TextDecimalLen = 2
        Me.txtLandscape.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtLandscape.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtLandscape.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtLandscape.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtLandscape.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtLandscape.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtLandscape.TextMaxLength = 0
        Me.txtLandscape.TextPasswordChar = Nothing
        Me.txtLandscape.Visible = False
        '
        'Button8
        '
        Me.Button8.Location = New System.Drawing.Point(1030, 514)
        Me.Button8.Name = "Button8"
        Me.Button8.Size = New System.Drawing.Size(93, 23)
        Me.Button8.TabIndex = 52
        Me.Button8.Text = "Next =>>"
        Me.Button8.UseVisualStyleBackColor = True
        '
        'TabControl2
        '
        Me.TabControl2.Controls.Add(Me.TabPage4)
        Me.TabControl2.Location = New System.Drawing.Point(211, 393)
        Me.TabControl2.Name = "TabControl2"
        Me.TabControl2.SelectedIndex = 0
        Me.TabControl2.Size = New System.Drawing.Size(320, 135)
        Me.TabControl2.TabIndex = 300097
        Me.TabControl2.TabStop = False
        '
        'TabPage4
        '
        Me.TabPage4.Controls.Add(Me.Label73)
        Me.TabPage4.Controls.Add(Me.KpTextBox8)
        Me.TabPage4.Controls.Add(Me.KpTextBox2)
        Me.TabPage4.Controls.Add(Me.Label82)
        Me.TabPage4.Controls.Add(Me.Label80)
        Me.TabPage4.Controls.Add(Me.KpTextBox7)
        Me.TabPage4.Controls.Add(Me.Label78)
        Me.TabPage4.Controls.Add(Me.Label81)
        Me.TabPage4.Controls.Add(Me.Label77)
        Me.TabPage4.Controls.Add(Me.KpTextBox3)
        Me.TabPage4.Controls.Add(Me.Label76)
        Me.TabPage4.Controls.Add(Me.Label75)
        Me.TabPage4.Controls.Add(Me.KpTextBox6)
        Me.TabPage4.Controls.Add(Me.KpTextBox4)
        Me.TabPage4.Controls.Add(Me.KpTextBox5)
        Me.TabPage4.Controls.Add(Me.KpTextBox9)
        Me.TabPage4.Location = New System.Drawing.Point(4, 22)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage4.Size = New System.Drawing.Size(312, 109)
        Me.TabPage4.TabIndex = 0
        Me.TabPage4.Text = "PartyDetails"
        Me.TabPage4.UseVisualStyleBackColor = True
        '
        'Label73
        '
        Me.Label73.AutoSize = True
        Me.Label73.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label73.Location = New System.Drawing.Point(6, 6)
        Me.Label73.Name = "Label73"
        Me.Label73.Size = New System.Drawing.Size(106, 16)
        Me.Label73.TabIndex = 300002
        Me.Label73.Text = "Print Party Detail"
        '
        'KpTextBox8
        '
        Me.KpTextBox8.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.KpTextBox8.Location = New System.Drawing.Point(280, 83)
        Me.KpTextBox8.Name = "KpTextBox8"
        Me.KpTextBox8.Size = New System.Drawing.Size(23, 23)
        Me.KpTextBox8.TabIndex = 52
        Me.KpTextBox8.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.KpTextBox8.TextControl = "N"
        Me.KpTextBox8.TextDecimalLen = 2
        Me.KpTextBox8.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.KpTextBox8.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.KpTextBox8.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.KpTextBox8.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.KpTextBox8.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.KpTextBox8.TextLocked = CybeVia.TextLocked.LockFalse
        Me.KpTextBox8.TextMaxLength = 0
        Me.KpTextBox8.TextPasswordChar = Nothing
        '
        'KpTextBox2
        '
        Me.KpTextBox2.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.KpTextBox2.Location = New System.Drawing.Point(120, 3)
        Me.KpTextBox2.Name = "KpTextBox2"
        Me.KpTextBox2.Size = New System.Drawing.Size(23, 23)
        Me.KpTextBox2.TabIndex = 45
        Me.KpTextBox2.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.KpTextBox2.TextControl = "N"
        Me.KpTextBox2.TextDecimalLen = 2
        Me.KpTextBox2.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.KpTextBox2.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.KpTextBox2.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.KpTextBox2.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.KpTextBox2.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.KpTextBox2.TextLocked = CybeVia.TextLocked.LockFalse
        Me.KpTextBox2.TextMaxLength = 0
        Me.KpTextBox2.TextPasswordChar = Nothing
        '
        'Label82
        '
        Me.Label82.AutoSize = True
        Me.Label82.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label82.Location = New System.Drawing.Point(170, 86)
        Me.Label82.Name = "Label82"
        Me.Label82.Size = New System.Drawing.Size(62, 16)
        Me.Label82.TabIndex = 300016
        Me.Label82.Text = "Saleman"
        '
        'Label80
        '
        Me.Label80.AutoSize = True
        Me.Label80.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label80.Location = New System.Drawing.Point(6, 32)
        Me.Label80.Name = "Label80"
        Me.Label80.Size = New System.Drawing.Size(85, 16)
        Me.Label80.TabIndex = 300007
        Me.Label80.Text = "Pan Card No"
        '
        'KpTextBox7
        '
        Me.KpTextBox7.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.KpTextBox7.Location = New System.Drawing.Point(280, 56)
        Me.KpTextBox7.Name = "KpTextBox7"
        Me.KpTextBox7.Size = New System.Drawing.Size(23, 23)
        Me.KpTextBox7.TabIndex = 51
        Me.KpTextBox7.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.KpTextBox7.TextControl = "N"
        Me.KpTextBox7.TextDecimalLen = 2
        Me.KpTextBox7.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.KpTextBox7.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.KpTextBox7.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.KpTextBox7.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.KpTextBox7.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.KpTextBox7.TextLocked = CybeVia.TextLocked.LockFalse
        Me.KpTextBox7.TextMaxLength = 0
        Me.KpTextBox7.TextPasswordChar = Nothing
        '
        'Label78
        '
        Me.Label78.AutoSize = True
        Me.Label78.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label78.Location = New System.Drawing.Point(6, 59)
        Me.Label78.Name = "Label78"
        Me.Label78.Size = New System.Drawing.Size(94, 16)
        Me.Label78.TabIndex = 300008
        Me.Label78.Text = "Party Aadhaar"
        '
        'Label81
        '
        Me.Label81.AutoSize = True
        Me.Label81.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label81.Location = New System.Drawing.Point(170, 59)
        Me.Label81.Name = "Label81"
        Me.Label81.Size = New System.Drawing.Size(104, 16)
        Me.Label81.TabIndex = 300014
        Me.Label81.Text = "Party Mobile No"
        '
        'Label77
        '
        Me.Label77.AutoSize = True
        Me.Label77.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label77.Location = New System.Drawing.Point(6, 86)
        Me.Label77.Name = "Label77"
        Me.Label77.Size = New System.Drawing.Size(73, 16)
        Me.Label77.TabIndex = 300009
        Me.Label77.Text = "Party State"
        '
        'KpTextBox3
        '
        Me.KpTextBox3.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.KpTextBox3.Location = New System.Drawing.Point(280, 29)
        Me.KpTextBox3.Name = "KpTextBox3"
        Me.KpTextBox3.Size = New System.Drawing.Size(23, 23)
        Me.KpTextBox3.TabIndex = 50
        Me.KpTextBox3.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.KpTextBox3.TextControl = "N"
        Me.KpTextBox3.TextDecimalLen = 2
        Me.KpTextBox3.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.KpTextBox3.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.KpTextBox3.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.KpTextBox3.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.KpTextBox3.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.KpTextBox3.TextLocked = CybeVia.TextLocked.LockFalse
        Me.KpTextBox3.TextMaxLength = 0
        Me.KpTextBox3.TextPasswordChar = Nothing
        '
        'Label76
        '
        Me.Label76.AutoSize = True
        Me.Label76.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label76.Location = New System.Drawing.Point(170, 6)
        Me.Label76.Name = "Label76"
        Me.Label76.Size = New System.Drawing.Size(64, 16)
        Me.Label76.TabIndex = 300010
        Me.Label76.Text = "Party PIN"
        '
        'Label75
        '
        Me.Label75.AutoSize = True
        Me.Label75.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label75.Location = New System.Drawing.Point(170, 32)
        Me.Label75.Name = "Label75"
        Me.Label75.Size = New System.Drawing.Size(76, 16)
        Me.Label75.TabIndex = 300012
        Me.Label75.Text = "Party Email"
        '
        'KpTextBox6
        '
        Me.KpTextBox6.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.KpTextBox6.Location = New System.Drawing.Point(280, 3)
        Me.KpTextBox6.Name = "KpTextBox6"
        Me.KpTextBox6.Size = New System.Drawing.Size(23, 23)
        Me.KpTextBox6.TabIndex = 49
        Me.KpTextBox6.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.KpTextBox6.TextControl = "N"
        Me.KpTextBox6.TextDecimalLen = 2
        Me.KpTextBox6.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.KpTextBox6.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.KpTextBox6.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.KpTextBox6.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.KpTextBox6.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.KpTextBox6.TextLocked = CybeVia.TextLocked.LockFalse
        Me.KpTextBox6.TextMaxLength = 0
        Me.KpTextBox6.TextPasswordChar = Nothing
        '
        'KpTextBox4
        '
        Me.KpTextBox4.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.KpTextBox4.Location = New System.Drawing.Point(120, 29)
        Me.KpTextBox4.Name = "KpTextBox4"
        Me.KpTextBox4.Size = New System.Drawing.Size(23, 23)
        Me.KpTextBox4.TabIndex = 46
        Me.KpTextBox4.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.KpTextBox4.TextControl = "N"
        Me.KpTextBox4.TextDecimalLen = 2
        Me.KpTextBox4.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.KpTextBox4.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.KpTextBox4.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.KpTextBox4.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.KpTextBox4.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.KpTextBox4.TextLocked = CybeVia.TextLocked.LockFalse
        Me.KpTextBox4.TextMaxLength = 0
        Me.KpTextBox4.TextPasswordChar = Nothing
        '
        'KpTextBox5
        '
        Me.KpTextBox5.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.KpTextBox5.Location = New System.Drawing.Point(120, 83)
        Me.KpTextBox5.Name = "KpTextBox5"
        Me.KpTextBox5.Size = New System.Drawing.Size(23, 23)
        Me.KpTextBox5.TabIndex = 48
        Me.KpTextBox5.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.KpTextBox5.TextControl = "N"
        Me.KpTextBox5.TextDecimalLen = 2
        Me.KpTextBox5.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.KpTextBox5.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.KpTextBox5.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.KpTextBox5.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.KpTextBox5.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.KpTextBox5.TextLocked = CybeVia.TextLocked.LockFalse
        Me.KpTextBox5.TextMaxLength = 0
        Me.KpTextBox5.TextPasswordChar = Nothing
        '
        'KpTextBox9
        '
        Me.KpTextBox9.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.KpTextBox9.Location = New System.Drawing.Point(120, 56)
        Me.KpTextBox9.Name = "KpTextBox9"
        Me.KpTextBox9.Size = New System.Drawing.Size(23, 23)
        Me.KpTextBox9.TabIndex = 47
        Me.KpTextBox9.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.KpTextBox9.TextControl = "N"
        Me.KpTextBox9.TextDecimalLen = 2
        Me.KpTextBox9.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.KpTextBox9.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.KpTextBox9.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.KpTextBox9.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.KpTextBox9.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.KpTextBox9.TextLocked = CybeVia.TextLocked.LockFalse
        Me.KpTextBox9.TextMaxLength = 0
        Me.KpTextBox9.TextPasswordChar = Nothing
        '
        'KpTextBox1
        '
        Me.KpTextBox1.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.KpTextBox1.Location = New System.Drawing.Point(148, 391)
        Me.KpTextBox1.Name = "KpTextBox1"
        Me.KpTextBox1.Size = New System.Drawing.Size(21, 23)
        Me.KpTextBox1.TabIndex = 41
        Me.KpTextBox1.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.KpTextBox1.TextControl = "N"
        Me.KpTextBox1.TextDecimalLen = 2
        Me.KpTextBox1.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.KpTextBox1.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.KpTextBox1.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.KpTextBox1.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.KpTextBox1.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.KpTextBox1.TextLocked = CybeVia.TextLocked.LockFalse
        Me.KpTextBox1.TextMaxLength = 0
        Me.KpTextBox1.TextPasswordChar = Nothing
        '
        'txtEnableDesc2
        '
        Me.txtEnableDesc2.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtEnableDesc2.Location = New System.Drawing.Point(148, 341)
        Me.txtEnableDesc2.Name = "txtEnableDesc2"
        Me.txtEnableDesc2.Size = New System.Drawing.Size(23, 26)
        Me.txtEnableDesc2.TabIndex = 38
        Me.txtEnableDesc2.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtEnableDesc2.TextControl = "N"
        Me.txtEnableDesc2.TextDecimalLen = 2
        Me.txtEnableDesc2.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtEnableDesc2.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtEnableDesc2.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtEnableDesc2.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtEnableDesc2.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtEnableDesc2.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtEnableDesc2.TextMaxLength = 0
        Me.txtEnableDesc2.TextPasswordChar = Nothing
        '
        'txtEnableDesc1
        '
        Me.txtEnableDesc1.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtEnableDesc1.Location = New System.Drawing.Point(148, 317)
        Me.txtEnableDesc1.Name = "txtEnableDesc1"
        Me.txtEnableDesc1.Size = New System.Drawing.Size(23, 26)
        Me.txtEnableDesc1.TabIndex = 35
        Me.txtEnableDesc1.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtEnableDesc1.TextControl = "N"
        Me.txtEnableDesc1.TextDecimalLen = 2
        Me.txtEnableDesc1.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtEnableDesc1.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtEnableDesc1.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtEnableDesc1.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtEnableDesc1.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtEnableDesc1.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtEnableDesc1.TextMaxLength = 0
        Me.txtEnableDesc1.TextPasswordChar = Nothing
        '
        'txtEnableStaturary
        '
        Me.txtEnableStaturary.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtEnableStaturary.Location = New System.Drawing.Point(148, 294)
        Me.txtEnableStaturary.Name = "txtEnableStaturary"
        Me.txtEnableStaturary.Size = New System.Drawing.Size(23, 26)
        Me.txtEnableStaturary.TabIndex = 32
        Me.txtEnableStaturary.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtEnableStaturary.TextControl = "N"
        Me.txtEnableStaturary.TextDecimalLen = 2
        Me.txtEnableStaturary.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtEnableStaturary.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtEnableStaturary.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtEnableStaturary.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtEnableStaturary.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtEnableStaturary.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtEnableStaturary.TextMaxLength = 0
        Me.txtEnableStaturary.TextPasswordChar = Nothing
        '
        'txtEnableMobile
        '
        Me.txtEnableMobile.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtEnableMobile.Location = New System.Drawing.Point(148, 270)
        Me.txtEnableMobile.Name = "txtEnableMobile"
        Me.txtEnableMobile.Size = New System.Drawing.Size(23, 26)
        Me.txtEnableMobile.TabIndex = 29
        Me.txtEnableMobile.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtEnableMobile.TextControl = "N"
        Me.txtEnableMobile.TextDecimalLen = 2
        Me.txtEnableMobile.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtEnableMobile.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtEnableMobile.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtEnableMobile.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtEnableMobile.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtEnableMobile.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtEnableMobile.TextMaxLength = 0
        Me.txtEnableMobile.TextPasswordChar = Nothing
        '
        'txtEnableAdd2
        '
        Me.txtEnableAdd2.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtEnableAdd2.Location = New System.Drawing.Point(148, 246)
        Me.txtEnableAdd2.Name = "txtEnableAdd2"
        Me.txtEnableAdd2.Size = New System.Drawing.Size(23, 26)
        Me.txtEnableAdd2.TabIndex = 26
        Me.txtEnableAdd2.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtEnableAdd2.TextControl = "N"
        Me.txtEnableAdd2.TextDecimalLen = 2
        Me.txtEnableAdd2.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtEnableAdd2.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtEnableAdd2.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtEnableAdd2.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtEnableAdd2.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtEnableAdd2.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtEnableAdd2.TextMaxLength = 0
        Me.txtEnableAdd2.TextPasswordChar = Nothing
        '
        'txtEnableAdd1
        '
        Me.txtEnableAdd1.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtEnableAdd1.Location = New System.Drawing.Point(148, 223)
        Me.txtEnableAdd1.Name = "txtEnableAdd1"
        Me.txtEnableAdd1.Size = New System.Drawing.Size(23, 26)
        Me.txtEnableAdd1.TabIndex = 23
        Me.txtEnableAdd1.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtEnableAdd1.TextControl = "N"
        Me.txtEnableAdd1.TextDecimalLen = 2
        Me.txtEnableAdd1.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtEnableAdd1.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtEnableAdd1.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtEnableAdd1.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtEnableAdd1.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtEnableAdd1.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtEnableAdd1.TextMaxLength = 0
        Me.txtEnableAdd1.TextPasswordChar = Nothing
        '
        'txtTopCenterHeading
        '
        Me.txtTopCenterHeading.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTopCenterHeading.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.txtTopCenterHeading.Location = New System.Drawing.Point(431, 59)
        Me.txtTopCenterHeading.Name = "txtTopCenterHeading"
        Me.txtTopCenterHeading.Size = New System.Drawing.Size(135, 24)
        Me.txtTopCenterHeading.TabIndex = 3
        Me.txtTopCenterHeading.TextControl = ""
        Me.txtTopCenterHeading.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.txtTopCenterHeading.TextListHeight = 114
        '
        'EnableTopRight
        '
        Me.EnableTopRight.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.EnableTopRight.Location = New System.Drawing.Point(933, 17)
        Me.EnableTopRight.Name = "EnableTopRight"
        Me.EnableTopRight.Size = New System.Drawing.Size(23, 22)
        Me.EnableTopRight.TabIndex = 5
        Me.EnableTopRight.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.EnableTopRight.TextControl = "N"
        Me.EnableTopRight.TextDecimalLen = 2
        Me.EnableTopRight.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.EnableTopRight.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.EnableTopRight.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.EnableTopRight.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.EnableTopRight.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.EnableTopRight.TextLocked = CybeVia.TextLocked.LockFalse
        Me.EnableTopRight.TextMaxLength = 0
        Me.EnableTopRight.TextPasswordChar = Nothing
        '
        'Label86
        '
        Me.Label86.AutoSize = True
        Me.Label86.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label86.Location = New System.Drawing.Point(739, 16)
        Me.Label86.Name = "Label86"
        Me.Label86.Size = New System.Drawing.Size(161, 16)
        Me.Label86.TabIndex = 300095
        Me.Label86.Text = "Enable Top Right Column"
        '
        'EnableTopCenter
        '
        Me.EnableTopCenter.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.EnableTopCenter.Location = New System.Drawing.Point(622, 16)
        Me.EnableTopCenter.Name = "EnableTopCenter"
        Me.EnableTopCenter.Size = New System.Drawing.Size(23, 22)
        Me.EnableTopCenter.TabIndex = 2
        Me.EnableTopCenter.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.EnableTopCenter.TextControl = "N"
        Me.EnableTopCenter.TextDecimalLen = 2
        Me.EnableTopCenter.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.EnableTopCenter.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.EnableTopCenter.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.EnableTopCenter.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.EnableTopCenter.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.EnableTopCenter.TextLocked = CybeVia.TextLocked.LockFalse
        Me.EnableTopCenter.TextMaxLength = 0
        Me.EnableTopCenter.TextPasswordChar = Nothing
        '
        'Label85
        '
        Me.Label85.AutoSize = True
        Me.Label85.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label85.Location = New System.Drawing.Point(428, 16)
        Me.Label85.Name = "Label85"
        Me.Label85.Size = New System.Drawing.Size(180, 16)
        Me.Label85.TabIndex = 300094
        Me.Label85.Text = "Enable Top Invoice Heading"
        '
        'EnableTopLeft
        '
        Me.EnableTopLeft.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.EnableTopLeft.Location = New System.Drawing.Point(211, 17)
        Me.EnableTopLeft.Name = "EnableTopLeft"
        Me.EnableTopLeft.Size = New System.Drawing.Size(23, 22)
        Me.EnableTopLeft.TabIndex = 0
        Me.EnableTopLeft.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.EnableTopLeft.TextControl = "N"
        Me.EnableTopLeft.TextDecimalLen = 2
        Me.EnableTopLeft.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.EnableTopLeft.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.EnableTopLeft.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.EnableTopLeft.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.EnableTopLeft.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.EnableTopLeft.TextLocked = CybeVia.TextLocked.LockFalse
        Me.EnableTopLeft.TextMaxLength = 0
        Me.EnableTopLeft.TextPasswordChar = Nothing
        '
        'Label83
        '
        Me.Label83.AutoSize = True
        Me.Label83.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label83.Location = New System.Drawing.Point(17, 19)
        Me.Label83.Name = "Label83"
        Me.Label83.Size = New System.Drawing.Size(151, 16)
        Me.Label83.TabIndex = 300093
        Me.Label83.Text = "Enable Top Left Column"
        '
        'Label105
        '
        Me.Label105.AutoSize = True
        Me.Label105.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label105.Location = New System.Drawing.Point(17, 202)
        Me.Label105.Name = "Label105"
        Me.Label105.Size = New System.Drawing.Size(106, 16)
        Me.Label105.TabIndex = 300085
        Me.Label105.Text = "Company Name"
        '
        'txtCompanyDes2
        '
        Me.txtCompanyDes2.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtCompanyDes2.Location = New System.Drawing.Point(171, 343)
        Me.txtCompanyDes2.Name = "txtCompanyDes2"
        Me.txtCompanyDes2.Size = New System.Drawing.Size(804, 24)
        Me.txtCompanyDes2.TabIndex = 39
        Me.txtCompanyDes2.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtCompanyDes2.TextControl = ""
        Me.txtCompanyDes2.TextDecimalLen = 2
        Me.txtCompanyDes2.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtCompanyDes2.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtCompanyDes2.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtCompanyDes2.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtCompanyDes2.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtCompanyDes2.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtCompanyDes2.TextMaxLength = 180
        Me.txtCompanyDes2.TextPasswordChar = Nothing
        Me.txtCompanyDes2.Visible = False
        '
        'txtCompanyDes1
        '
        Me.txtCompanyDes1.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtCompanyDes1.Location = New System.Drawing.Point(171, 319)
        Me.txtCompanyDes1.Name = "txtCompanyDes1"
        Me.txtCompanyDes1.Size = New System.Drawing.Size(804, 24)
        Me.txtCompanyDes1.TabIndex = 36
        Me.txtCompanyDes1.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtCompanyDes1.TextControl = ""
        Me.txtCompanyDes1.TextDecimalLen = 2
        Me.txtCompanyDes1.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtCompanyDes1.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtCompanyDes1.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtCompanyDes1.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtCompanyDes1.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtCompanyDes1.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtCompanyDes1.TextMaxLength = 180
        Me.txtCompanyDes1.TextPasswordChar = Nothing
        Me.txtCompanyDes1.Visible = False
        '
        'txtCompanyName
        '
        Me.txtCompanyName.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtCompanyName.Location = New System.Drawing.Point(148, 199)
        Me.txtCompanyName.Name = "txtCompanyName"
        Me.txtCompanyName.Size = New System.Drawing.Size(827, 24)
        Me.txtCompanyName.TabIndex = 21
        Me.txtCompanyName.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtCompanyName.TextControl = ""
        Me.txtCompanyName.TextDecimalLen = 2
        Me.txtCompanyName.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtCompanyName.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtCompanyName.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtCompanyName.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtCompanyName.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtCompanyName.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtCompanyName.TextMaxLength = 180
        Me.txtCompanyName.TextPasswordChar = Nothing
        '
        'txtAdd2
        '
        Me.txtAdd2.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtAdd2.Location = New System.Drawing.Point(171, 247)
        Me.txtAdd2.Name = "txtAdd2"
        Me.txtAdd2.Size = New System.Drawing.Size(804, 24)
        Me.txtAdd2.TabIndex = 27
        Me.txtAdd2.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtAdd2.TextControl = ""
        Me.txtAdd2.TextDecimalLen = 2
        Me.txtAdd2.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtAdd2.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtAdd2.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtAdd2.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtAdd2.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtAdd2.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtAdd2.TextMaxLength = 180
        Me.txtAdd2.TextPasswordChar = Nothing
        Me.txtAdd2.Visible = False
        '
        'txtAdd1
        '
        Me.txtAdd1.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtAdd1.Location = New System.Drawing.Point(171, 223)
        Me.txtAdd1.Name = "txtAdd1"
        Me.txtAdd1.Size = New System.Drawing.Size(804, 24)
        Me.txtAdd1.TabIndex = 24
        Me.txtAdd1.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtAdd1.TextControl = ""
        Me.txtAdd1.TextDecimalLen = 2
        Me.txtAdd1.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtAdd1.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtAdd1.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtAdd1.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtAdd1.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtAdd1.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtAdd1.TextMaxLength = 180
        Me.txtAdd1.TextPasswordChar = Nothing
        Me.txtAdd1.Visible = False
        '
        'txtMobile
        '
        Me.txtMobile.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtMobile.Location = New System.Drawing.Point(171, 271)
        Me.txtMobile.Name = "txtMobile"
        Me.txtMobile.Size = New System.Drawing.Size(804, 24)
        Me.txtMobile.TabIndex = 30
        Me.txtMobile.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtMobile.TextControl = ""
        Me.txtMobile.TextDecimalLen = 2
        Me.txtMobile.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtMobile.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtMobile.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtMobile.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtMobile.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtMobile.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtMobile.TextMaxLength = 180
        Me.txtMobile.TextPasswordChar = Nothing
        Me.txtMobile.Visible = False
        '
        'txtStaturaryDetails
        '
        Me.txtStaturaryDetails.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtStaturaryDetails.Location = New System.Drawing.Point(171, 295)
        Me.txtStaturaryDetails.Name = "txtStaturaryDetails"
        Me.txtStaturaryDetails.Size = New System.Drawing.Size(804, 24)
        Me.txtStaturaryDetails.TabIndex = 33
        Me.txtStaturaryDetails.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtStaturaryDetails.TextControl = ""
        Me.txtStaturaryDetails.TextDecimalLen = 2
        Me.txtStaturaryDetails.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtStaturaryDetails.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtStaturaryDetails.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtStaturaryDetails.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtStaturaryDetails.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtStaturaryDetails.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtStaturaryDetails.TextMaxLength = 180
        Me.txtStaturaryDetails.TextPasswordChar = Nothing
        Me.txtStaturaryDetails.Visible = False
        '
        'txtTopLeftCaption
        '
        Me.txtTopLeftCaption.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtTopLeftCaption.Location = New System.Drawing.Point(88, 59)
        Me.txtTopLeftCaption.Name = "txtTopLeftCaption"
        Me.txtTopLeftCaption.Size = New System.Drawing.Size(327, 24)
        Me.txtTopLeftCaption.TabIndex = 1
        Me.txtTopLeftCaption.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtTopLeftCaption.TextControl = ""
        Me.txtTopLeftCaption.TextDecimalLen = 2
        Me.txtTopLeftCaption.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtTopLeftCaption.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtTopLeftCaption.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtTopLeftCaption.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtTopLeftCaption.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtTopLeftCaption.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtTopLeftCaption.TextMaxLength = 0
        Me.txtTopLeftCaption.TextPasswordChar = Nothing
        '
        'txtFixedTax
        '
        Me.txtFixedTax.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtFixedTax.Location = New System.Drawing.Point(569, 59)
        Me.txtFixedTax.Name = "txtFixedTax"
        Me.txtFixedTax.Size = New System.Drawing.Size(157, 23)
        Me.txtFixedTax.TabIndex = 4
        Me.txtFixedTax.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtFixedTax.TextControl = ""
        Me.txtFixedTax.TextDecimalLen = 2
        Me.txtFixedTax.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtFixedTax.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtFixedTax.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtFixedTax.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtFixedTax.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtFixedTax.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtFixedTax.TextMaxLength = 0
        Me.txtFixedTax.TextPasswordChar = Nothing
        '
        'txtInvcopytype
        '
        Me.txtInvcopytype.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtInvcopytype.Location = New System.Drawing.Point(895, 56)
        Me.txtInvcopytype.Name = "txtInvcopytype"
        Me.txtInvcopytype.Size = New System.Drawing.Size(23, 26)
        Me.txtInvcopytype.TabIndex = 6
        Me.txtInvcopytype.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtInvcopytype.TextControl = "N"
        Me.txtInvcopytype.TextDecimalLen = 2
        Me.txtInvcopytype.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtInvcopytype.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtInvcopytype.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtInvcopytype.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtInvcopytype.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtInvcopytype.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtInvcopytype.TextMaxLength = 0
        Me.txtInvcopytype.TextPasswordChar = Nothing
        '
        'cmdCopyType
        '
        Me.cmdCopyType.Location = New System.Drawing.Point(921, 54)
        Me.cmdCopyType.Name = "cmdCopyType"
        Me.cmdCopyType.Size = New System.Drawing.Size(70, 25)
        Me.cmdCopyType.TabIndex = 7
        Me.cmdCopyType.Text = "Config"
        Me.cmdCopyType.UseVisualStyleBackColor = True
        Me.cmdCopyType.Visible = False
        '
        'cmdFontStyle1
        '
        Me.cmdFontStyle1.Location = New System.Drawing.Point(1014, 55)
        Me.cmdFontStyle1.Name = "cmdFontStyle1"
        Me.cmdFontStyle1.Size = New System.Drawing.Size(70, 25)
        Me.cmdFontStyle1.TabIndex = 8
        Me.cmdFontStyle1.Text = "Font Style"
        Me.cmdFontStyle1.UseVisualStyleBackColor = True
        '
        'txtTopLogoLeft
        '
        Me.txtTopLogoLeft.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtTopLogoLeft.Location = New System.Drawing.Point(205, 104)
        Me.txtTopLogoLeft.Name = "txtTopLogoLeft"
        Me.txtTopLogoLeft.Size = New System.Drawing.Size(23, 26)
        Me.txtTopLogoLeft.TabIndex = 9
        Me.txtTopLogoLeft.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtTopLogoLeft.TextControl = "N"
        Me.txtTopLogoLeft.TextDecimalLen = 2
        Me.txtTopLogoLeft.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtTopLogoLeft.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtTopLogoLeft.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtTopLogoLeft.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtTopLogoLeft.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtTopLogoLeft.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtTopLogoLeft.TextMaxLength = 0
        Me.txtTopLogoLeft.TextPasswordChar = Nothing
        '
        'txtLogoPath1
        '
        Me.txtLogoPath1.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtLogoPath1.Location = New System.Drawing.Point(241, 105)
        Me.txtLogoPath1.Name = "txtLogoPath1"
        Me.txtLogoPath1.Size = New System.Drawing.Size(451, 24)
        Me.txtLogoPath1.TabIndex = 10
        Me.txtLogoPath1.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtLogoPath1.TextControl = ""
        Me.txtLogoPath1.TextDecimalLen = 2
        Me.txtLogoPath1.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtLogoPath1.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtLogoPath1.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtLogoPath1.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtLogoPath1.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtLogoPath1.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtLogoPath1.TextMaxLength = 0
        Me.txtLogoPath1.TextPasswordChar = Nothing
        Me.txtLogoPath1.Visible = False
        '
        'cmdLogoBrowse1
        '
        Me.cmdLogoBrowse1.Location = New System.Drawing.Point(701, 103)
        Me.cmdLogoBrowse1.Name = "cmdLogoBrowse1"
        Me.cmdLogoBrowse1.Size = New System.Drawing.Size(69, 23)
        Me.cmdLogoBrowse1.TabIndex = 11
        Me.cmdLogoBrowse1.Text = "Logo Path"
        Me.cmdLogoBrowse1.UseVisualStyleBackColor = True
        Me.cmdLogoBrowse1.Visible = False
        '
        'txtHeightLogo1
        '
        Me.txtHeightLogo1.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtHeightLogo1.Location = New System.Drawing.Point(831, 103)
        Me.txtHeightLogo1.Name = "txtHeightLogo1"
        Me.txtHeightLogo1.Size = New System.Drawing.Size(61, 24)
        Me.txtHeightLogo1.TabIndex = 12
        Me.txtHeightLogo1.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtHeightLogo1.TextControl = "0.00"
        Me.txtHeightLogo1.TextDecimalLen = 2
        Me.txtHeightLogo1.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtHeightLogo1.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtHeightLogo1.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtHeightLogo1.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtHeightLogo1.TextLoadType = CybeVia.TextLoadType.NumbericDeci
        Me.txtHeightLogo1.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtHeightLogo1.TextMaxLength = 0
        Me.txtHeightLogo1.TextPasswordChar = Nothing
        Me.txtHeightLogo1.Visible = False
        '
        'txtWidthLogo1
        '
        Me.txtWidthLogo1.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtWidthLogo1.Location = New System.Drawing.Point(974, 102)
        Me.txtWidthLogo1.Name = "txtWidthLogo1"
        Me.txtWidthLogo1.Size = New System.Drawing.Size(61, 24)
        Me.txtWidthLogo1.TabIndex = 13
        Me.txtWidthLogo1.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtWidthLogo1.TextControl = "0.00"
        Me.txtWidthLogo1.TextDecimalLen = 2
        Me.txtWidthLogo1.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtWidthLogo1.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtWidthLogo1.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtWidthLogo1.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtWidthLogo1.TextLoadType = CybeVia.TextLoadType.NumbericDeci
        Me.txtWidthLogo1.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtWidthLogo1.TextMaxLength = 0
        Me.txtWidthLogo1.TextPasswordChar = Nothing
        Me.txtWidthLogo1.Visible = False
        '
        'txtTopRightLogo
        '
        Me.txtTopRightLogo.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtTopRightLogo.Location = New System.Drawing.Point(205, 130)
        Me.txtTopRightLogo.Name = "txtTopRightLogo"
        Me.txtTopRightLogo.Size = New System.Drawing.Size(24, 26)
        Me.txtTopRightLogo.TabIndex = 14
        Me.txtTopRightLogo.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtTopRightLogo.TextControl = "N"
        Me.txtTopRightLogo.TextDecimalLen = 2
        Me.txtTopRightLogo.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtTopRightLogo.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtTopRightLogo.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtTopRightLogo.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtTopRightLogo.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtTopRightLogo.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtTopRightLogo.TextMaxLength = 0
        Me.txtTopRightLogo.TextPasswordChar = Nothing
        '
        'txtLogoPath2
        '
        Me.txtLogoPath2.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtLogoPath2.Location = New System.Drawing.Point(241, 129)
        Me.txtLogoPath2.Name = "txtLogoPath2"
        Me.txtLogoPath2.Size = New System.Drawing.Size(451, 24)
        Me.txtLogoPath2.TabIndex = 15
        Me.txtLogoPath2.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtLogoPath2.TextControl = ""
        Me.txtLogoPath2.TextDecimalLen = 2
        Me.txtLogoPath2.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtLogoPath2.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtLogoPath2.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtLogoPath2.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtLogoPath2.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtLogoPath2.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtLogoPath2.TextMaxLength = 0
        Me.txtLogoPath2.TextPasswordChar = Nothing
        Me.txtLogoPath2.Visible = False
        '
        'cmdLogoBrowse2
        '
        Me.cmdLogoBrowse2.Location = New System.Drawing.Point(702, 130)
        Me.cmdLogoBrowse2.Name = "cmdLogoBrowse2"
        Me.cmdLogoBrowse2.Size = New System.Drawing.Size(69, 23)
        Me.cmdLogoBrowse2.TabIndex = 16
        Me.cmdLogoBrowse2.Text = "Logo Path"
        Me.cmdLogoBrowse2.UseVisualStyleBackColor = True
        Me.cmdLogoBrowse2.Visible = False
        '
        'txtHeightLogo2
        '
        Me.txtHeightLogo2.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtHeightLogo2.Location = New System.Drawing.Point(831, 129)
        Me.txtHeightLogo2.Name = "txtHeightLogo2"
        Me.txtHeightLogo2.Size = New System.Drawing.Size(61, 24)
        Me.txtHeightLogo2.TabIndex = 17
        Me.txtHeightLogo2.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtHeightLogo2.TextControl = "0.00"
        Me.txtHeightLogo2.TextDecimalLen = 2
        Me.txtHeightLogo2.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtHeightLogo2.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtHeightLogo2.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtHeightLogo2.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtHeightLogo2.TextLoadType = CybeVia.TextLoadType.NumbericDeci
        Me.txtHeightLogo2.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtHeightLogo2.TextMaxLength = 0
        Me.txtHeightLogo2.TextPasswordChar = Nothing
        Me.txtHeightLogo2.Visible = False
        '
        'txtWidthLogo2
        '
        Me.txtWidthLogo2.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtWidthLogo2.Location = New System.Drawing.Point(974, 128)
        Me.txtWidthLogo2.Name = "txtWidthLogo2"
        Me.txtWidthLogo2.Size = New System.Drawing.Size(61, 24)
        Me.txtWidthLogo2.TabIndex = 18
        Me.txtWidthLogo2.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtWidthLogo2.TextControl = "0.00"
        Me.txtWidthLogo2.TextDecimalLen = 2
        Me.txtWidthLogo2.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtWidthLogo2.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtWidthLogo2.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtWidthLogo2.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtWidthLogo2.TextLoadType = CybeVia.TextLoadType.NumbericDeci
        Me.txtWidthLogo2.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtWidthLogo2.TextMaxLength = 0
        Me.txtWidthLogo2.TextPasswordChar = Nothing
        Me.txtWidthLogo2.Visible = False
        '
        'txtPrePrinted
        '
        Me.txtPrePrinted.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtPrePrinted.Location = New System.Drawing.Point(205, 156)
        Me.txtPrePrinted.Name = "txtPrePrinted"
        Me.txtPrePrinted.Size = New System.Drawing.Size(23, 26)
        Me.txtPrePrinted.TabIndex = 19
        Me.txtPrePrinted.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtPrePrinted.TextControl = "N"
        Me.txtPrePrinted.TextDecimalLen = 2
        Me.txtPrePrinted.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtPrePrinted.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtPrePrinted.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtPrePrinted.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtPrePrinted.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtPrePrinted.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtPrePrinted.TextMaxLength = 0
        Me.txtPrePrinted.TextPasswordChar = Nothing
        '
        'txtNoLineSkip
        '
        Me.txtNoLineSkip.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtNoLineSkip.Location = New System.Drawing.Point(375, 156)
        Me.txtNoLineSkip.Name = "txtNoLineSkip"
        Me.txtNoLineSkip.Size = New System.Drawing.Size(40, 24)
        Me.txtNoLineSkip.TabIndex = 20
        Me.txtNoLineSkip.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtNoLineSkip.TextControl = "0"
        Me.txtNoLineSkip.TextDecimalLen = 2
        Me.txtNoLineSkip.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtNoLineSkip.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtNoLineSkip.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtNoLineSkip.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtNoLineSkip.TextLoadType = CybeVia.TextLoadType.NumbericOnly
        Me.txtNoLineSkip.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtNoLineSkip.TextMaxLength = 0
        Me.txtNoLineSkip.TextPasswordChar = Nothing
        '
        'cmdFontStyle2
        '
        Me.cmdFontStyle2.Location = New System.Drawing.Point(992, 198)
        Me.cmdFontStyle2.Name = "cmdFontStyle2"
        Me.cmdFontStyle2.Size = New System.Drawing.Size(74, 23)
        Me.cmdFontStyle2.TabIndex = 22
        Me.cmdFontStyle2.Text = "Font Style"
        Me.cmdFontStyle2.UseVisualStyleBackColor = True
        '
        'cmdFontStyle4
        '
        Me.cmdFontStyle4.Location = New System.Drawing.Point(992, 246)
        Me.cmdFontStyle4.Name = "cmdFontStyle4"
        Me.cmdFontStyle4.Size = New System.Drawing.Size(74, 23)
        Me.cmdFontStyle4.TabIndex = 28
        Me.cmdFontStyle4.Text = "Font Style"
        Me.cmdFontStyle4.UseVisualStyleBackColor = True
        '
        'cmdFontStyle5
        '
        Me.cmdFontStyle5.Location = New System.Drawing.Point(992, 270)
        Me.cmdFontStyle5.Name = "cmdFontStyle5"
        Me.cmdFontStyle5.Size = New System.Drawing.Size(74, 23)
        Me.cmdFontStyle5.TabIndex = 31
        Me.cmdFontStyle5.Text = "Font Style"
        Me.cmdFontStyle5.UseVisualStyleBackColor = True
        '
        'cmdFontStyle6
        '
        Me.cmdFontStyle6.Location = New System.Drawing.Point(992, 294)
        Me.cmdFontStyle6.Name = "cmdFontStyle6"
        Me.cmdFontStyle6.Size = New System.Drawing.Size(74, 23)
        Me.cmdFontStyle6.TabIndex = 34
        Me.cmdFontStyle6.Text = "Font Style"
        Me.cmdFontStyle6.UseVisualStyleBackColor = True
        '
        'cmdFontStyle7
        '
        Me.cmdFontStyle7.Location = New System.Drawing.Point(992, 318)
        Me.cmdFontStyle7.Name = "cmdFontStyle7"
        Me.cmdFontStyle7.Size = New System.Drawing.Size(74, 23)
        Me.cmdFontStyle7.TabIndex = 37
        Me.cmdFontStyle7.Text = "Font Style"
        Me.cmdFontStyle7.UseVisualStyleBackColor = True
        '
        'cmdFontStyle8
        '
        Me.cmdFontStyle8.Location = New System.Drawing.Point(992, 342)
        Me.cmdFontStyle8.Name = "cmdFontStyle8"
        Me.cmdFontStyle8.Size = New System.Drawing.Size(74, 23)
        Me.cmdFontStyle8.TabIndex = 40
        Me.cmdFontStyle8.Text = "Font Style"
        Me.cmdFontStyle8.UseVisualStyleBackColor = True
        '
        'Label111
        '
        Me.Label111.AutoSize = True
        Me.Label111.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label111.Location = New System.Drawing.Point(17, 345)
        Me.Label111.Name = "Label111"
        Me.Label111.Size = New System.Drawing.Size(108, 16)
        Me.Label111.TabIndex = 300091
        Me.Label111.Text = "Company Desc2"
        '
        'Label110
        '
        Me.Label110.AutoSize = True
        Me.Label110.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label110.Location = New System.Drawing.Point(17, 321)
        Me.Label110.Name = "Label110"
        Me.Label110.Size = New System.Drawing.Size(108, 16)
        Me.Label110.TabIndex = 300090
        Me.Label110.Text = "Company Desc1"
        '
        'Label109
        '
        Me.Label109.AutoSize = True
        Me.Label109.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label109.Location = New System.Drawing.Point(17, 297)
        Me.Label109.Name = "Label109"
        Me.Label109.Size = New System.Drawing.Size(98, 16)
        Me.Label109.TabIndex = 300089
        Me.Label109.Text = "Statutory Detail"
        '
        'Label108
        '
        Me.Label108.AutoSize = True
        Me.Label108.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label108.Location = New System.Drawing.Point(17, 273)
        Me.Label108.Name = "Label108"
        Me.Label108.Size = New System.Drawing.Size(135, 16)
        Me.Label108.TabIndex = 300088
        Me.Label108.Text = "Mobile No && Email ID"
        '
        'Label107
        '
        Me.Label107.AutoSize = True
        Me.Label107.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label107.Location = New System.Drawing.Point(17, 249)
        Me.Label107.Name = "Label107"
        Me.Label107.Size = New System.Drawing.Size(66, 16)
        Me.Label107.TabIndex = 300087
        Me.Label107.Text = "Address2"
        '
        'Label106
        '
        Me.Label106.AutoSize = True
        Me.Label106.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label106.Location = New System.Drawing.Point(17, 225)
        Me.Label106.Name = "Label106"
        Me.Label106.Size = New System.Drawing.Size(66, 16)
        Me.Label106.TabIndex = 300086
        Me.Label106.Text = "Address1"
        '
        'cmdFontStyle3
        '
        Me.cmdFontStyle3.Location = New System.Drawing.Point(992, 222)
        Me.cmdFontStyle3.Name = "cmdFontStyle3"
        Me.cmdFontStyle3.Size = New System.Drawing.Size(74, 23)
        Me.cmdFontStyle3.TabIndex = 25
        Me.cmdFontStyle3.Text = "Font Style"
        Me.cmdFontStyle3.UseVisualStyleBackColor = True
        '
        'Label104
        '
        Me.Label104.AutoSize = True
        Me.Label104.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label104.Location = New System.Drawing.Point(236, 160)
        Me.Label104.Name = "Label104"
        Me.Label104.Size = New System.Drawing.Size(122, 16)
        Me.Label104.TabIndex = 300083
        Me.Label104.Text = "No. of Lines to Skip"
        '
        'Label103
        '
        Me.Label103.AutoSize = True
        Me.Label103.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label103.Location = New System.Drawing.Point(11, 160)
        Me.Label103.Name = "Label103"
        Me.Label103.Size = New System.Drawing.Size(123, 16)
        Me.Label103.TabIndex = 300082
        Me.Label103.Text = "Pre Printed Header"
        '
        'Label98
        '
        Me.Label98.AutoSize = True
        Me.Label98.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label98.ForeColor = System.Drawing.Color.Crimson
        Me.Label98.Location = New System.Drawing.Point(1036, 131)
        Me.Label98.Name = "Label98"
        Me.Label98.Size = New System.Drawing.Size(32, 16)
        Me.Label98.TabIndex = 300081
        Me.Label98.Text = "inch"
        Me.Label98.Visible = False
        '
        'Label99
        '
        Me.Label99.AutoSize = True
        Me.Label99.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label99.Location = New System.Drawing.Point(930, 132)
        Me.Label99.Name = "Label99"
        Me.Label99.Size = New System.Drawing.Size(42, 16)
        Me.Label99.TabIndex = 300080
        Me.Label99.Text = "Width"
        Me.Label99.Visible = False
        '
        'Label100
        '
        Me.Label100.AutoSize = True
        Me.Label100.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label100.ForeColor = System.Drawing.Color.Crimson
        Me.Label100.Location = New System.Drawing.Point(893, 132)
        Me.Label100.Name = "Label100"
        Me.Label100.Size = New System.Drawing.Size(32, 16)
        Me.Label100.TabIndex = 300079
        Me.Label100.Text = "inch"
        Me.Label100.Visible = False
        '
        'Label101
        '
        Me.Label101.AutoSize = True
        Me.Label101.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label101.Location = New System.Drawing.Point(780, 132)
        Me.Label101.Name = "Label101"
        Me.Label101.Size = New System.Drawing.Size(47, 16)
        Me.Label101.TabIndex = 300078
        Me.Label101.Text = "Height"
        Me.Label101.Visible = False
        '
        'Label93
        '
        Me.Label93.AutoSize = True
        Me.Label93.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label93.ForeColor = System.Drawing.Color.Crimson
        Me.Label93.Location = New System.Drawing.Point(1036, 105)
        Me.Label93.Name = "Label93"
        Me.Label93.Size = New System.Drawing.Size(32, 16)
        Me.Label93.TabIndex = 300077
        Me.Label93.Text = "inch"
        Me.Label93.Visible = False
        '
        'Label94
        '
        Me.Label94.AutoSize = True
        Me.Label94.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label94.Location = New System.Drawing.Point(928, 106)
        Me.Label94.Name = "Label94"
        Me.Label94.Size = New System.Drawing.Size(42, 16)
        Me.Label94.TabIndex = 300076
        Me.Label94.Text = "Width"
        Me.Label94.Visible = False
        '
        'Label95
        '
        Me.Label95.AutoSize = True
        Me.Label95.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label95.ForeColor = System.Drawing.Color.Crimson
        Me.Label95.Location = New System.Drawing.Point(893, 106)
        Me.Label95.Name = "Label95"
        Me.Label95.Size = New System.Drawing.Size(32, 16)
        Me.Label95.TabIndex = 300075
        Me.Label95.Text = "inch"
        Me.Label95.Visible = False
        '
        'Label96
        '
        Me.Label96.AutoSize = True
        Me.Label96.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label96.Location = New System.Drawing.Point(779, 106)
        Me.Label96.Name = "Label96"
        Me.Label96.Size = New System.Drawing.Size(47, 16)
        Me.Label96.TabIndex = 300074
        Me.Label96.Text = "Height"
        Me.Label96.Visible = False
        '
        'Label92
        '
        Me.Label92.AutoSize = True
        Me.Label92.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label92.Location = New System.Drawing.Point(11, 133)
        Me.Label92.Name = "Label92"
        Me.Label92.Size = New System.Drawing.Size(192, 16)
        Me.Label92.TabIndex = 300073
        Me.Label92.Text = "Print Logo on Right Left Column"
        '
        'Label91
        '
        Me.Label91.AutoSize = True
        Me.Label91.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label91.Location = New System.Drawing.Point(11, 107)
        Me.Label91.Name = "Label91"
        Me.Label91.Size = New System.Drawing.Size(186, 16)
        Me.Label91.TabIndex = 300072
        Me.Label91.Text = "Print Logo on Top Left Column"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(743, 59)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(150, 16)
        Me.Label3.TabIndex = 300071
        Me.Label3.Text = "Print Invoice Copy Type"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(16, 69)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(69, 16)
        Me.Label2.TabIndex = 300070
        Me.Label2.Text = "and Value"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(14, 52)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(54, 16)
        Me.Label1.TabIndex = 300069
        Me.Label1.Text = "Caption"
        '
        'KpGroup4
        '
        Me.KpGroup4.Location = New System.Drawing.Point(420, 33)
        Me.KpGroup4.Name = "KpGroup4"
        Me.KpGroup4.Size = New System.Drawing.Size(313, 71)
        Me.KpGroup4.TabIndex = 300092
        Me.KpGroup4.TabStop = False
        Me.KpGroup4.TextControl = "Value On Top Invoice Heading"
        '
        'KpGroup3
        '
        Me.KpGroup3.Location = New System.Drawing.Point(735, 33)
        Me.KpGroup3.Name = "KpGroup3"
        Me.KpGroup3.Size = New System.Drawing.Size(270, 70)
        Me.KpGroup3.TabIndex = 300029
        Me.KpGroup3.TabStop = False
        Me.KpGroup3.TextControl = "Value On Top Right Column"
        '
        'KpGroup2
        '
        Me.KpGroup2.Location = New System.Drawing.Point(8, 33)
        Me.KpGroup2.Name = "KpGroup2"
        Me.KpGroup2.Size = New System.Drawing.Size(414, 71)
        Me.KpGroup2.TabIndex = 300026
        Me.KpGroup2.TabStop = False
        Me.KpGroup2.TextControl = "Value On Top Left Column "
        '
        'KpGroup5
        '
        Me.KpGroup5.Location = New System.Drawing.Point(9, 181)
        Me.KpGroup5.Name = "KpGroup5"
        Me.KpGroup5.Size = New System.Drawing.Size(1067, 197)
        Me.KpGroup5.TabIndex = 300084
        Me.KpGroup5.TabStop = False
        Me.KpGroup5.TextControl = "Invoice Header Information"
        '
        'KpGroup1
        '
        Me.KpGroup1.Location = New System.Drawing.Point(3, 4)
        Me.KpGroup1.Name = "KpGroup1"
        Me.KpGroup1.Size = New System.Drawing.Size(1087, 383)
        Me.KpGroup1.TabIndex = 300068
        Me.KpGroup1.TabStop = False
        Me.KpGroup1.TextControl = "Invoice Header"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(17, 394)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(92, 16)
        Me.Label7.TabIndex = 15375
        Me.Label7.Text = "Print Narration"
        '
        'KpTextBox12
        '
        Me.KpTextBox12.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.KpTextBox12.Location = New System.Drawing.Point(148, 417)
        Me.KpTextBox12.Name = "KpTextBox12"
        Me.KpTextBox12.Size = New System.Drawing.Size(21, 22)
        Me.KpTextBox12.TabIndex = 42
        Me.KpTextBox12.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.KpTextBox12.TextControl = "N"
        Me.KpTextBox12.TextDecimalLen = 2
        Me.KpTextBox12.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.KpTextBox12.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.KpTextBox12.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.KpTextBox12.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.KpTextBox12.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.KpTextBox12.TextLocked = CybeVia.TextLocked.LockFalse
        Me.KpTextBox12.TextMaxLength = 0
        Me.KpTextBox12.TextPasswordChar = Nothing
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(17, 420)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(127, 16)
        Me.Label5.TabIndex = 15371
        Me.Label5.Text = "Print Optional Fields"
        '
        'txtOuter
        '
        Me.txtOuter.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtOuter.Location = New System.Drawing.Point(148, 443)
        Me.txtOuter.Name = "txtOuter"
        Me.txtOuter.Size = New System.Drawing.Size(21, 23)
        Me.txtOuter.TabIndex = 43
        Me.txtOuter.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtOuter.TextControl = "N"
        Me.txtOuter.TextDecimalLen = 2
        Me.txtOuter.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtOuter.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtOuter.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtOuter.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtOuter.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtOuter.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtOuter.TextMaxLength = 0
        Me.txtOuter.TextPasswordChar = Nothing
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(17, 446)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(95, 16)
        Me.Label4.TabIndex = 15369
        Me.Label4.Text = "Print Outer Box"
        '
        'TabPage2
        '
        Me.TabPage2.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.TabPage2.Controls.Add(Me.txtBillByBillLevel)
        Me.TabPage2.Controls.Add(Me.txtDailyMessageCaption)
        Me.TabPage2.Controls.Add(Me.txtFooterNoOfLogo)
        Me.TabPage2.Controls.Add(Me.txtFooterLogoPath1)
        Me.TabPage2.Controls.Add(Me.txtFooterLogoPath2)
        Me.TabPage2.Controls.Add(Me.txtFooterLogoPath3)
        Me.TabPage2.Controls.Add(Me.txtFooterLogoPath4)
        Me.TabPage2.Controls.Add(Me.txtFooterLogoPath5)
        Me.TabPage2.Controls.Add(Me.KpTextBox17)
        Me.TabPage2.Controls.Add(Me.Label14)
        Me.TabPage2.Controls.Add(Me.KpTextBox16)
        Me.TabPage2.Controls.Add(Me.Label13)
        Me.TabPage2.Controls.Add(Me.KpTextBox15)
        Me.TabPage2.Controls.Add(Me.Label12)
        Me.TabPage2.Controls.Add(Me.KpTextBox14)
        Me.TabPage2.Controls.Add(Me.Label11)
        Me.TabPage2.Controls.Add(Me.KpTextBox11)
        Me.TabPage2.Controls.Add(Me.Label10)
        Me.TabPage2.Controls.Add(Me.KpTextBox10)
        Me.TabPage2.Controls.Add(Me.Label9)
        Me.TabPage2.Controls.Add(Me.CmdDefFooter)
        Me.TabPage2.Controls.Add(Me.Button2)
        Me.TabPage2.Controls.Add(Me.Label125)
        Me.TabPage2.Controls.Add(Me.Label97)
        Me.TabPage2.Controls.Add(Me.Button3)
        Me.TabPage2.Controls.Add(Me.Label70)
        Me.TabPage2.Controls.Add(Me.Label71)
        Me.TabPage2.Controls.Add(Me.Label41)
        Me.TabPage2.Controls.Add(Me.Label48)
        Me.TabPage2.Controls.Add(Me.cmdFontStyle20)
        Me.TabPage2.Controls.Add(Me.cmdFontStyle19)
        Me.TabPage2.Controls.Add(Me.cmdFontStyle18)
        Me.TabPage2.Controls.Add(Me.cmdFontStyle17)
        Me.TabPage2.Controls.Add(Me.cmdFontStyle16)
        Me.TabPage2.Controls.Add(Me.cmdFontStyle15)
        Me.TabPage2.Controls.Add(Me.cmdFontStyle22)
        Me.TabPage2.Controls.Add(Me.cmdFontStyle21)
        Me.TabPage2.Controls.Add(Me.Label40)
        Me.TabPage2.Controls.Add(Me.Button17)
        Me.TabPage2.Controls.Add(Me.Label89)
        Me.TabPage2.Controls.Add(Me.Button16)
        Me.TabPage2.Controls.Add(Me.Label84)
        Me.TabPage2.Controls.Add(Me.Button15)
        Me.TabPage2.Controls.Add(Me.Label79)
        Me.TabPage2.Controls.Add(Me.Button14)
        Me.TabPage2.Controls.Add(Me.Label74)
        Me.TabPage2.Controls.Add(Me.Button13)
        Me.TabPage2.Controls.Add(Me.Label68)
        Me.TabPage2.Controls.Add(Me.Label69)
        Me.TabPage2.Controls.Add(Me.Label66)
        Me.TabPage2.Controls.Add(Me.Label67)
        Me.TabPage2.Controls.Add(Me.Label65)
        Me.TabPage2.Controls.Add(Me.Label64)
        Me.TabPage2.Controls.Add(Me.Label63)
        Me.TabPage2.Controls.Add(Me.Label62)
        Me.TabPage2.Controls.Add(Me.Label61)
        Me.TabPage2.Controls.Add(Me.Label6)
        Me.TabPage2.Controls.Add(Me.CheckBoxTermsCondition)
        Me.TabPage2.Controls.Add(Me.CheckBoxSignatory)
        Me.TabPage2.Controls.Add(Me.txtFooterLogoLeft5)
        Me.TabPage2.Controls.Add(Me.txtFooterLogoLeft4)
        Me.TabPage2.Controls.Add(Me.txtFooterLogoLeft3)
        Me.TabPage2.Controls.Add(Me.txtFooterLogoLeft2)
        Me.TabPage2.Controls.Add(Me.txtFooterLogoTop5)
        Me.TabPage2.Controls.Add(Me.txtFooterLogoTop4)
        Me.TabPage2.Controls.Add(Me.txtFooterLogoTop3)
        Me.TabPage2.Controls.Add(Me.txtFooterLogoTop2)
        Me.TabPage2.Controls.Add(Me.txtFooterLogoLeft1)
        Me.TabPage2.Controls.Add(Me.txtFooterLogoTop1)
        Me.TabPage2.Controls.Add(Me.txtPrintReceiver)
        Me.TabPage2.Controls.Add(Me.txtFooterLogoWidth5)
        Me.TabPage2.Controls.Add(Me.txtFooterLogoHeight4)
        Me.TabPage2.Controls.Add(Me.txtFooterLogoWidth4)
        Me.TabPage2.Controls.Add(Me.txtFooterLogoHeight3)
        Me.TabPage2.Controls.Add(Me.txtFooterLogoWidth3)
        Me.TabPage2.Controls.Add(Me.txtFooterLogoHeight5)
        Me.TabPage2.Controls.Add(Me.txtFooterLogoWidth2)
        Me.TabPage2.Controls.Add(Me.txtFooterLogoHeight2)
        Me.TabPage2.Controls.Add(Me.txtFooterLogoWidth1)
        Me.TabPage2.Controls.Add(Me.txtFooterLogoHeight1)
        Me.TabPage2.Controls.Add(Me.txtLogoBottom)
        Me.TabPage2.Controls.Add(Me.txtDailyMessage)
        Me.TabPage2.Controls.Add(Me.txtFooterSign2)
        Me.TabPage2.Controls.Add(Me.txtFooterSign1)
        Me.TabPage2.Controls.Add(Me.txtFooterTerms6)
        Me.TabPage2.Controls.Add(Me.txtFooterTerms5)
        Me.TabPage2.Controls.Add(Me.txtFooterTerms4)
        Me.TabPage2.Controls.Add(Me.txtFooterTerms3)
        Me.TabPage2.Controls.Add(Me.txtFooterTerms2)
        Me.TabPage2.Controls.Add(Me.txtFooterTerms1)
        Me.TabPage2.Controls.Add(Me.KpGroup16)
        Me.TabPage2.Controls.Add(Me.KpGroup15)
        Me.TabPage2.Controls.Add(Me.KpTextBox13)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(1129, 543)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Invoice Footer"
        '
        'KpTextBox17
        '
        Me.KpTextBox17.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.KpTextBox17.Location = New System.Drawing.Point(1043, 253)
        Me.KpTextBox17.Name = "KpTextBox17"
        Me.KpTextBox17.Size = New System.Drawing.Size(23, 26)
        Me.KpTextBox17.TabIndex = 78
        Me.KpTextBox17.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.KpTextBox17.TextControl = "N"
        Me.KpTextBox17.TextDecimalLen = 2
        Me.KpTextBox17.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.KpTextBox17.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.KpTextBox17.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.KpTextBox17.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.KpTextBox17.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.KpTextBox17.TextLocked = CybeVia.TextLocked.LockFalse
        Me.KpTextBox17.TextMaxLength = 0
        Me.KpTextBox17.TextPasswordChar = Nothing
        Me.KpTextBox17.Visible = False
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.Location = New System.Drawing.Point(953, 256)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(87, 16)
        Me.Label14.TabIndex = 300112
        Me.Label14.Text = "Ref Narration"
        Me.Label14.Visible = False
        '
        'KpTextBox16
        '
        Me.KpTextBox16.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.KpTextBox16.Location = New System.Drawing.Point(907, 254)
        Me.KpTextBox16.Name = "KpTextBox16"
        Me.KpTextBox16.Size = New System.Drawing.Size(23, 26)
        Me.KpTextBox16.TabIndex = 77
        Me.KpTextBox16.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.KpTextBox16.TextControl = "N"
        Me.KpTextBox16.TextDecimalLen = 2
        Me.KpTextBox16.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.KpTextBox16.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.KpTextBox16.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.KpTextBox16.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.KpTextBox16.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.KpTextBox16.TextLocked = CybeVia.TextLocked.LockFalse
        Me.KpTextBox16.TextMaxLength = 0
        Me.KpTextBox16.TextPasswordChar = Nothing
        Me.KpTextBox16.Visible = False
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.Location = New System.Drawing.Point(815, 257)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(89, 16)
        Me.Label13.TabIndex = 300110
        Me.Label13.Text = "Ref Due Date"
        Me.Label13.Visible = False
        '
        'KpTextBox15
        '
        Me.KpTextBox15.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.KpTextBox15.Location = New System.Drawing.Point(777, 254)
        Me.KpTextBox15.Name = "KpTextBox15"
        Me.KpTextBox15.Size = New System.Drawing.Size(23, 26)
        Me.KpTextBox15.TabIndex = 76
        Me.KpTextBox15.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.KpTextBox15.TextControl = "N"
        Me.KpTextBox15.TextDecimalLen = 2
        Me.KpTextBox15.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.KpTextBox15.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.KpTextBox15.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.KpTextBox15.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.KpTextBox15.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.KpTextBox15.TextLocked = CybeVia.TextLocked.LockFalse
        Me.KpTextBox15.TextMaxLength = 0
        Me.KpTextBox15.TextPasswordChar = Nothing
        Me.KpTextBox15.Visible = False
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.Location = New System.Drawing.Point(705, 257)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(69, 16)
        Me.Label12.TabIndex = 300108
        Me.Label12.Text = "Ref Group"
        Me.Label12.Visible = False
        '
        'KpTextBox14
        '
        Me.KpTextBox14.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.KpTextBox14.Location = New System.Drawing.Point(672, 254)
        Me.KpTextBox14.Name = "KpTextBox14"
        Me.KpTextBox14.Size = New System.Drawing.Size(23, 26)
        Me.KpTextBox14.TabIndex = 75
        Me.KpTextBox14.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.KpTextBox14.TextControl = "N"
        Me.KpTextBox14.TextDecimalLen = 2
        Me.KpTextBox14.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.KpTextBox14.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.KpTextBox14.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.KpTextBox14.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.KpTextBox14.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.KpTextBox14.TextLocked = CybeVia.TextLocked.LockFalse
        Me.KpTextBox14.TextMaxLength = 0
        Me.KpTextBox14.TextPasswordChar = Nothing
        Me.KpTextBox14.Visible = False
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(593, 257)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(77, 16)
        Me.Label11.TabIndex = 300106
        Me.Label11.Text = "Ref Amount"
        Me.Label11.Visible = False
        '
        'KpTextBox11
        '
        Me.KpTextBox11.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.KpTextBox11.Location = New System.Drawing.Point(561, 253)
        Me.KpTextBox11.Name = "KpTextBox11"
        Me.KpTextBox11.Size = New System.Drawing.Size(23, 26)
        Me.KpTextBox11.TabIndex = 74
        Me.KpTextBox11.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.KpTextBox11.TextControl = "N"
        Me.KpTextBox11.TextDecimalLen = 2
        Me.KpTextBox11.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.KpTextBox11.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.KpTextBox11.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.KpTextBox11.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.KpTextBox11.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.KpTextBox11.TextLocked = CybeVia.TextLocked.LockFalse
        Me.KpTextBox11.TextMaxLength = 0
        Me.KpTextBox11.TextPasswordChar = Nothing
        Me.KpTextBox11.Visible = False
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(498, 256)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(61, 16)
        Me.Label10.TabIndex = 300104
        Me.Label10.Text = "Ref Date"
        Me.Label10.Visible = False
        '
        'KpTextBox10
        '
        Me.KpTextBox10.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.KpTextBox10.Location = New System.Drawing.Point(459, 253)
        Me.KpTextBox10.Name = "KpTextBox10"
        Me.KpTextBox10.Size = New System.Drawing.Size(23, 26)
        Me.KpTextBox10.TabIndex = 73
        Me.KpTextBox10.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.KpTextBox10.TextControl = "N"
        Me.KpTextBox10.TextDecimalLen = 2
        Me.KpTextBox10.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.KpTextBox10.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.KpTextBox10.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.KpTextBox10.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.KpTextBox10.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.KpTextBox10.TextLocked = CybeVia.TextLocked.LockFalse
        Me.KpTextBox10.TextMaxLength = 0
        Me.KpTextBox10.TextPasswordChar = Nothing
        Me.KpTextBox10.Visible = False
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(403, 256)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(53, 16)
        Me.Label9.TabIndex = 300102
        Me.Label9.Text = "Ref No."
        Me.Label9.Visible = False
        '
        'CmdDefFooter
        '
        Me.CmdDefFooter.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.CmdDefFooter.Location = New System.Drawing.Point(11, 45)
        Me.CmdDefFooter.Name = "CmdDefFooter"
        Me.CmdDefFooter.Size = New System.Drawing.Size(162, 28)
        Me.CmdDefFooter.TabIndex = 300101
        Me.CmdDefFooter.Text = "Set Default Footer"
        Me.CmdDefFooter.UseVisualStyleBackColor = False
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(1028, 514)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(93, 23)
        Me.Button2.TabIndex = 140
        Me.Button2.Text = "Next =>>"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'Label125
        '
        Me.Label125.AutoSize = True
        Me.Label125.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label125.Location = New System.Drawing.Point(8, 21)
        Me.Label125.Name = "Label125"
        Me.Label125.Size = New System.Drawing.Size(132, 16)
        Me.Label125.TabIndex = 15451
        Me.Label125.Text = "Terms and Condition"
        '
        'Label97
        '
        Me.Label97.AutoSize = True
        Me.Label97.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label97.Location = New System.Drawing.Point(8, 185)
        Me.Label97.Name = "Label97"
        Me.Label97.Size = New System.Drawing.Size(65, 16)
        Me.Label97.TabIndex = 15450
        Me.Label97.Text = "Signatory"
        '
        'Button3
        '
        Me.Button3.Location = New System.Drawing.Point(6, 514)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(93, 23)
        Me.Button3.TabIndex = 52
        Me.Button3.Text = "<<= Back"
        Me.Button3.UseVisualStyleBackColor = True
        '
        'Label70
        '
        Me.Label70.AutoSize = True
        Me.Label70.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label70.ForeColor = System.Drawing.Color.Crimson
        Me.Label70.Location = New System.Drawing.Point(1025, 337)
        Me.Label70.Name = "Label70"
        Me.Label70.Size = New System.Drawing.Size(40, 16)
        Me.Label70.TabIndex = 15448
        Me.Label70.Text = "(inch)"
        Me.Label70.Visible = False
        '
        'Label71
        '
        Me.Label71.AutoSize = True
        Me.Label71.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label71.Location = New System.Drawing.Point(946, 337)
        Me.Label71.Name = "Label71"
        Me.Label71.Size = New System.Drawing.Size(80, 16)
        Me.Label71.TabIndex = 15447
        Me.Label71.Text = "Left Position"
        Me.Label71.Visible = False
        '
        'Label41
        '
        Me.Label41.AutoSize = True
        Me.Label41.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label41.ForeColor = System.Drawing.Color.Crimson
        Me.Label41.Location = New System.Drawing.Point(888, 337)
        Me.Label41.Name = "Label41"
        Me.Label41.Size = New System.Drawing.Size(40, 16)
        Me.Label41.TabIndex = 15446
        Me.Label41.Text = "(inch)"
        Me.Label41.Visible = False
        '
        'Label48
        '
        Me.Label48.AutoSize = True
        Me.Label48.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label48.Location = New System.Drawing.Point(805, 337)
        Me.Label48.Name = "Label48"
        Me.Label48.Size = New System.Drawing.Size(84, 16)
        Me.Label48.TabIndex = 15445
        Me.Label48.Text = "Top Position"
        Me.Label48.Visible = False
        '
        'cmdFontStyle20
        '
        Me.cmdFontStyle20.Location = New System.Drawing.Point(762, 137)
        Me.cmdFontStyle20.Name = "cmdFontStyle20"
        Me.cmdFontStyle20.Size = New System.Drawing.Size(70, 25)
        Me.cmdFontStyle20.TabIndex = 65
        Me.cmdFontStyle20.Text = "Font Style"
        Me.cmdFontStyle20.UseVisualStyleBackColor = True
        '
        'cmdFontStyle19
        '
        Me.cmdFontStyle19.Location = New System.Drawing.Point(762, 113)
        Me.cmdFontStyle19.Name = "cmdFontStyle19"
        Me.cmdFontStyle19.Size = New System.Drawing.Size(70, 25)
        Me.cmdFontStyle19.TabIndex = 63
        Me.cmdFontStyle19.Text = "Font Style"
        Me.cmdFontStyle19.UseVisualStyleBackColor = True
        '
        'cmdFontStyle18
        '
        Me.cmdFontStyle18.Location = New System.Drawing.Point(762, 89)
        Me.cmdFontStyle18.Name = "cmdFontStyle18"
        Me.cmdFontStyle18.Size = New System.Drawing.Size(70, 25)
        Me.cmdFontStyle18.TabIndex = 61
        Me.cmdFontStyle18.Text = "Font Style"
        Me.cmdFontStyle18.UseVisualStyleBackColor = True
        '
        'cmdFontStyle17
        '
        Me.cmdFontStyle17.Location = New System.Drawing.Point(762, 65)
        Me.cmdFontStyle17.Name = "cmdFontStyle17"
        Me.cmdFontStyle17.Size = New System.Drawing.Size(70, 25)
        Me.cmdFontStyle17.TabIndex = 59
        Me.cmdFontStyle17.Text = "Font Style"
        Me.cmdFontStyle17.UseVisualStyleBackColor = True
        '
        'cmdFontStyle16
        '
        Me.cmdFontStyle16.Location = New System.Drawing.Point(762, 41)
        Me.cmdFontStyle16.Name = "cmdFontStyle16"
        Me.cmdFontStyle16.Size = New System.Drawing.Size(70, 25)
        Me.cmdFontStyle16.TabIndex = 57
        Me.cmdFontStyle16.Text = "Font Style"
        Me.cmdFontStyle16.UseVisualStyleBackColor = True
        '
        'cmdFontStyle15
        '
        Me.cmdFontStyle15.Location = New System.Drawing.Point(762, 17)
        Me.cmdFontStyle15.Name = "cmdFontStyle15"
        Me.cmdFontStyle15.Size = New System.Drawing.Size(70, 25)
        Me.cmdFontStyle15.TabIndex = 55
        Me.cmdFontStyle15.Text = "Font Style"
        Me.cmdFontStyle15.UseVisualStyleBackColor = True
        '
        'cmdFontStyle22
        '
        Me.cmdFontStyle22.Location = New System.Drawing.Point(763, 214)
        Me.cmdFontStyle22.Name = "cmdFontStyle22"
        Me.cmdFontStyle22.Size = New System.Drawing.Size(70, 25)
        Me.cmdFontStyle22.TabIndex = 70
        Me.cmdFontStyle22.Text = "Font Style"
        Me.cmdFontStyle22.UseVisualStyleBackColor = True
        '
        'cmdFontStyle21
        '
        Me.cmdFontStyle21.Location = New System.Drawing.Point(763, 186)
        Me.cmdFontStyle21.Name = "cmdFontStyle21"
        Me.cmdFontStyle21.Size = New System.Drawing.Size(70, 25)
        Me.cmdFontStyle21.TabIndex = 68
        Me.cmdFontStyle21.Text = "Font Style"
        Me.cmdFontStyle21.UseVisualStyleBackColor = True
        '
        'Label40
        '
        Me.Label40.AutoSize = True
        Me.Label40.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label40.Location = New System.Drawing.Point(8, 282)
        Me.Label40.Name = "Label40"
        Me.Label40.Size = New System.Drawing.Size(152, 16)
        Me.Label40.TabIndex = 15444
        Me.Label40.Text = "Print Receiver Signature"
        '
        'Button17
        '
        Me.Button17.Location = New System.Drawing.Point(515, 457)
        Me.Button17.Name = "Button17"
        Me.Button17.Size = New System.Drawing.Size(39, 23)
        Me.Button17.TabIndex = 127
        Me.Button17.Text = "Path"
        Me.Button17.UseVisualStyleBackColor = True
        Me.Button17.Visible = False
        '
        'Label89
        '
        Me.Label89.AutoSize = True
        Me.Label89.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label89.Location = New System.Drawing.Point(8, 461)
        Me.Label89.Name = "Label89"
        Me.Label89.Size = New System.Drawing.Size(46, 16)
        Me.Label89.TabIndex = 15443
        Me.Label89.Text = "Logo5"
        Me.Label89.Visible = False
        '
        'Button16
        '
        Me.Button16.Location = New System.Drawing.Point(515, 431)
        Me.Button16.Name = "Button16"
        Me.Button16.Size = New System.Drawing.Size(39, 23)
        Me.Button16.TabIndex = 121
        Me.Button16.Text = "Path"
        Me.Button16.UseVisualStyleBackColor = True
        Me.Button16.Visible = False
        '
        'Label84
        '
        Me.Label84.AutoSize = True
        Me.Label84.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label84.Location = New System.Drawing.Point(8, 435)
        Me.Label84.Name = "Label84"
        Me.Label84.Size = New System.Drawing.Size(46, 16)
        Me.Label84.TabIndex = 15442
        Me.Label84.Text = "Logo4"
        Me.Label84.Visible = False
        '
        'Button15
        '
        Me.Button15.Location = New System.Drawing.Point(515, 408)
        Me.Button15.Name = "Button15"
        Me.Button15.Size = New System.Drawing.Size(39, 23)
        Me.Button15.TabIndex = 115
        Me.Button15.Text = "Path"
        Me.Button15.UseVisualStyleBackColor = True
        Me.Button15.Visible = False
        '
        'Label79
        '
        Me.Label79.AutoSize = True
        Me.Label79.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label79.Location = New System.Drawing.Point(8, 411)
        Me.Label79.Name = "Label79"
        Me.Label79.Size = New System.Drawing.Size(46, 16)
        Me.Label79.TabIndex = 15441
        Me.Label79.Text = "Logo3"
        Me.Label79.Visible = False
        '
        'Button14
        '
        Me.Button14.Location = New System.Drawing.Point(515, 383)
        Me.Button14.Name = "Button14"
        Me.Button14.Size = New System.Drawing.Size(39, 23)
        Me.Button14.TabIndex = 109
        Me.Button14.Text = "Path"
        Me.Button14.UseVisualStyleBackColor = True
        Me.Button14.Visible = False
        '
        'Label74
        '
        Me.Label74.AutoSize = True
        Me.Label74.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label74.Location = New System.Drawing.Point(8, 387)
        Me.Label74.Name = "Label74"
        Me.Label74.Size = New System.Drawing.Size(46, 16)
        Me.Label74.TabIndex = 15440
        Me.Label74.Text = "Logo2"
        Me.Label74.Visible = False
        '
        'Button13
        '
        Me.Button13.Location = New System.Drawing.Point(515, 358)
        Me.Button13.Name = "Button13"
        Me.Button13.Size = New System.Drawing.Size(39, 23)
        Me.Button13.TabIndex = 103
        Me.Button13.Text = "Path"
        Me.Button13.UseVisualStyleBackColor = True
        Me.Button13.Visible = False
        '
        'Label68
        '
        Me.Label68.AutoSize = True
        Me.Label68.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label68.ForeColor = System.Drawing.Color.Crimson
        Me.Label68.Location = New System.Drawing.Point(748, 337)
        Me.Label68.Name = "Label68"
        Me.Label68.Size = New System.Drawing.Size(40, 16)
        Me.Label68.TabIndex = 15439
        Me.Label68.Text = "(inch)"
        Me.Label68.Visible = False
        '
        'Label69
        '
        Me.Label69.AutoSize = True
        Me.Label69.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label69.Location = New System.Drawing.Point(707, 337)
        Me.Label69.Name = "Label69"
        Me.Label69.Size = New System.Drawing.Size(42, 16)
        Me.Label69.TabIndex = 15438
        Me.Label69.Text = "Width"
        Me.Label69.Visible = False
        '
        'Label66
        '
        Me.Label66.AutoSize = True
        Me.Label66.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label66.ForeColor = System.Drawing.Color.Crimson
        Me.Label66.Location = New System.Drawing.Point(630, 337)
        Me.Label66.Name = "Label66"
        Me.Label66.Size = New System.Drawing.Size(40, 16)
        Me.Label66.TabIndex = 15437
        Me.Label66.Text = "(inch)"
        Me.Label66.Visible = False
        '
        'Label67
        '
        Me.Label67.AutoSize = True
        Me.Label67.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label67.Location = New System.Drawing.Point(581, 337)
        Me.Label67.Name = "Label67"
        Me.Label67.Size = New System.Drawing.Size(47, 16)
        Me.Label67.TabIndex = 15436
        Me.Label67.Text = "Height"
        Me.Label67.Visible = False
        '
        'Label65
        '
        Me.Label65.AutoSize = True
        Me.Label65.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label65.Location = New System.Drawing.Point(8, 362)
        Me.Label65.Name = "Label65"
        Me.Label65.Size = New System.Drawing.Size(46, 16)
        Me.Label65.TabIndex = 15435
        Me.Label65.Text = "Logo1"
        Me.Label65.Visible = False
        '
        'Label64
        '
        Me.Label64.AutoSize = True
        Me.Label64.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label64.ForeColor = System.Drawing.Color.Crimson
        Me.Label64.Location = New System.Drawing.Point(402, 335)
        Me.Label64.Name = "Label64"
        Me.Label64.Size = New System.Drawing.Size(54, 16)
        Me.Label64.TabIndex = 15434
        Me.Label64.Text = "(Max. 5)"
        Me.Label64.Visible = False
        '
        'Label63
        '
        Me.Label63.AutoSize = True
        Me.Label63.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label63.Location = New System.Drawing.Point(276, 336)
        Me.Label63.Name = "Label63"
        Me.Label63.Size = New System.Drawing.Size(84, 16)
        Me.Label63.TabIndex = 15433
        Me.Label63.Text = "No. of Logos"
        Me.Label63.Visible = False
        '
        'Label62
        '
        Me.Label62.AutoSize = True
        Me.Label62.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label62.Location = New System.Drawing.Point(8, 335)
        Me.Label62.Name = "Label62"
        Me.Label62.Size = New System.Drawing.Size(187, 16)
        Me.Label62.TabIndex = 15432
        Me.Label62.Text = "Print Company Logo In Bottom"
        '
        'Label61
        '
        Me.Label61.AutoSize = True
        Me.Label61.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label61.Location = New System.Drawing.Point(8, 308)
        Me.Label61.Name = "Label61"
        Me.Label61.Size = New System.Drawing.Size(128, 16)
        Me.Label61.TabIndex = 15431
        Me.Label61.Text = "Print Daily Message"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(8, 256)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(167, 16)
        Me.Label6.TabIndex = 15375
        Me.Label6.Text = "Print Bill by Bill References"
        '
        'CheckBoxTermsCondition
        '
        Me.CheckBoxTermsCondition.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.CheckBoxTermsCondition.Location = New System.Drawing.Point(208, 18)
        Me.CheckBoxTermsCondition.Name = "CheckBoxTermsCondition"
        Me.CheckBoxTermsCondition.Size = New System.Drawing.Size(23, 26)
        Me.CheckBoxTermsCondition.TabIndex = 53
        Me.CheckBoxTermsCondition.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.CheckBoxTermsCondition.TextControl = "N"
        Me.CheckBoxTermsCondition.TextDecimalLen = 2
        Me.CheckBoxTermsCondition.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.CheckBoxTermsCondition.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.CheckBoxTermsCondition.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.CheckBoxTermsCondition.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.CheckBoxTermsCondition.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.CheckBoxTermsCondition.TextLocked = CybeVia.TextLocked.LockFalse
        Me.CheckBoxTermsCondition.TextMaxLength = 0
        Me.CheckBoxTermsCondition.TextPasswordChar = Nothing
        '
        'CheckBoxSignatory
        '
        Me.CheckBoxSignatory.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.CheckBoxSignatory.Location = New System.Drawing.Point(208, 182)
        Me.CheckBoxSignatory.Name = "CheckBoxSignatory"
        Me.CheckBoxSignatory.Size = New System.Drawing.Size(23, 26)
        Me.CheckBoxSignatory.TabIndex = 66
        Me.CheckBoxSignatory.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.CheckBoxSignatory.TextControl = "N"
        Me.CheckBoxSignatory.TextDecimalLen = 2
        Me.CheckBoxSignatory.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.CheckBoxSignatory.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.CheckBoxSignatory.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.CheckBoxSignatory.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.CheckBoxSignatory.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.CheckBoxSignatory.TextLocked = CybeVia.TextLocked.LockFalse
        Me.CheckBoxSignatory.TextMaxLength = 0
        Me.CheckBoxSignatory.TextPasswordChar = Nothing
        '
        'txtFooterLogoLeft5
        '
        Me.txtFooterLogoLeft5.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtFooterLogoLeft5.Location = New System.Drawing.Point(978, 457)
        Me.txtFooterLogoLeft5.Name = "txtFooterLogoLeft5"
        Me.txtFooterLogoLeft5.Size = New System.Drawing.Size(61, 24)
        Me.txtFooterLogoLeft5.TabIndex = 131
        Me.txtFooterLogoLeft5.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtFooterLogoLeft5.TextControl = "0.00"
        Me.txtFooterLogoLeft5.TextDecimalLen = 2
        Me.txtFooterLogoLeft5.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtFooterLogoLeft5.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtFooterLogoLeft5.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtFooterLogoLeft5.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtFooterLogoLeft5.TextLoadType = CybeVia.TextLoadType.NumbericDeci
        Me.txtFooterLogoLeft5.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtFooterLogoLeft5.TextMaxLength = 0
        Me.txtFooterLogoLeft5.TextPasswordChar = Nothing
        Me.txtFooterLogoLeft5.Visible = False
        '
        'txtFooterLogoLeft4
        '
        Me.txtFooterLogoLeft4.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtFooterLogoLeft4.Location = New System.Drawing.Point(978, 432)
        Me.txtFooterLogoLeft4.Name = "txtFooterLogoLeft4"
        Me.txtFooterLogoLeft4.Size = New System.Drawing.Size(61, 24)
        Me.txtFooterLogoLeft4.TabIndex = 125
        Me.txtFooterLogoLeft4.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtFooterLogoLeft4.TextControl = "0.00"
        Me.txtFooterLogoLeft4.TextDecimalLen = 2
        Me.txtFooterLogoLeft4.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtFooterLogoLeft4.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtFooterLogoLeft4.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtFooterLogoLeft4.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtFooterLogoLeft4.TextLoadType = CybeVia.TextLoadType.NumbericDeci
        Me.txtFooterLogoLeft4.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtFooterLogoLeft4.TextMaxLength = 0
        Me.txtFooterLogoLeft4.TextPasswordChar = Nothing
        Me.txtFooterLogoLeft4.Visible = False
        '
        'txtFooterLogoLeft3
        '
        Me.txtFooterLogoLeft3.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtFooterLogoLeft3.Location = New System.Drawing.Point(978, 408)
        Me.txtFooterLogoLeft3.Name = "txtFooterLogoLeft3"
        Me.txtFooterLogoLeft3.Size = New System.Drawing.Size(61, 24)
        Me.txtFooterLogoLeft3.TabIndex = 119
        Me.txtFooterLogoLeft3.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtFooterLogoLeft3.TextControl = "0.00"
        Me.txtFooterLogoLeft3.TextDecimalLen = 2
        Me.txtFooterLogoLeft3.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtFooterLogoLeft3.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtFooterLogoLeft3.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtFooterLogoLeft3.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtFooterLogoLeft3.TextLoadType = CybeVia.TextLoadType.NumbericDeci
        Me.txtFooterLogoLeft3.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtFooterLogoLeft3.TextMaxLength = 0
        Me.txtFooterLogoLeft3.TextPasswordChar = Nothing
        Me.txtFooterLogoLeft3.Visible = False
        '
        'txtFooterLogoLeft2
        '
        Me.txtFooterLogoLeft2.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtFooterLogoLeft2.Location = New System.Drawing.Point(978, 384)
        Me.txtFooterLogoLeft2.Name = "txtFooterLogoLeft2"
        Me.txtFooterLogoLeft2.Size = New System.Drawing.Size(61, 24)
        Me.txtFooterLogoLeft2.TabIndex = 113
        Me.txtFooterLogoLeft2.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtFooterLogoLeft2.TextControl = "0.00"
        Me.txtFooterLogoLeft2.TextDecimalLen = 2
        Me.txtFooterLogoLeft2.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtFooterLogoLeft2.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtFooterLogoLeft2.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtFooterLogoLeft2.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtFooterLogoLeft2.TextLoadType = CybeVia.TextLoadType.NumbericDeci
        Me.txtFooterLogoLeft2.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtFooterLogoLeft2.TextMaxLength = 0
        Me.txtFooterLogoLeft2.TextPasswordChar = Nothing
        Me.txtFooterLogoLeft2.Visible = False
        '
        'txtFooterLogoTop5
        '
        Me.txtFooterLogoTop5.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtFooterLogoTop5.Location = New System.Drawing.Point(839, 457)
        Me.txtFooterLogoTop5.Name = "txtFooterLogoTop5"
        Me.txtFooterLogoTop5.Size = New System.Drawing.Size(61, 24)
        Me.txtFooterLogoTop5.TabIndex = 130
        Me.txtFooterLogoTop5.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtFooterLogoTop5.TextControl = "0.00"
        Me.txtFooterLogoTop5.TextDecimalLen = 2
        Me.txtFooterLogoTop5.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtFooterLogoTop5.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtFooterLogoTop5.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtFooterLogoTop5.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtFooterLogoTop5.TextLoadType = CybeVia.TextLoadType.NumbericDeci
        Me.txtFooterLogoTop5.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtFooterLogoTop5.TextMaxLength = 0
        Me.txtFooterLogoTop5.TextPasswordChar = Nothing
        Me.txtFooterLogoTop5.Visible = False
        '
        'txtFooterLogoTop4
        '
        Me.txtFooterLogoTop4.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtFooterLogoTop4.Location = New System.Drawing.Point(839, 432)
        Me.txtFooterLogoTop4.Name = "txtFooterLogoTop4"
        Me.txtFooterLogoTop4.Size = New System.Drawing.Size(61, 24)
        Me.txtFooterLogoTop4.TabIndex = 124
        Me.txtFooterLogoTop4.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtFooterLogoTop4.TextControl = "0.00"
        Me.txtFooterLogoTop4.TextDecimalLen = 2
        Me.txtFooterLogoTop4.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtFooterLogoTop4.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtFooterLogoTop4.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtFooterLogoTop4.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtFooterLogoTop4.TextLoadType = CybeVia.TextLoadType.NumbericDeci
        Me.txtFooterLogoTop4.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtFooterLogoTop4.TextMaxLength = 0
        Me.txtFooterLogoTop4.TextPasswordChar = Nothing
        Me.txtFooterLogoTop4.Visible = False
        '
        'txtFooterLogoTop3
        '
        Me.txtFooterLogoTop3.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtFooterLogoTop3.Location = New System.Drawing.Point(839, 408)
        Me.txtFooterLogoTop3.Name = "txtFooterLogoTop3"
        Me.txtFooterLogoTop3.Size = New System.Drawing.Size(61, 24)
        Me.txtFooterLogoTop3.TabIndex = 118
        Me.txtFooterLogoTop3.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtFooterLogoTop3.TextControl = "0.00"
        Me.txtFooterLogoTop3.TextDecimalLen = 2
        Me.txtFooterLogoTop3.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtFooterLogoTop3.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtFooterLogoTop3.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtFooterLogoTop3.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtFooterLogoTop3.TextLoadType = CybeVia.TextLoadType.NumbericDeci
        Me.txtFooterLogoTop3.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtFooterLogoTop3.TextMaxLength = 0
        Me.txtFooterLogoTop3.TextPasswordChar = Nothing
        Me.txtFooterLogoTop3.Visible = False
        '
        'txtFooterLogoTop2
        '
        Me.txtFooterLogoTop2.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtFooterLogoTop2.Location = New System.Drawing.Point(839, 384)
        Me.txtFooterLogoTop2.Name = "txtFooterLogoTop2"
        Me.txtFooterLogoTop2.Size = New System.Drawing.Size(61, 24)
        Me.txtFooterLogoTop2.TabIndex = 112
        Me.txtFooterLogoTop2.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtFooterLogoTop2.TextControl = "0.00"
        Me.txtFooterLogoTop2.TextDecimalLen = 2
        Me.txtFooterLogoTop2.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtFooterLogoTop2.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtFooterLogoTop2.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtFooterLogoTop2.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtFooterLogoTop2.TextLoadType = CybeVia.TextLoadType.NumbericDeci
        Me.txtFooterLogoTop2.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtFooterLogoTop2.TextMaxLength = 0
        Me.txtFooterLogoTop2.TextPasswordChar = Nothing
        Me.txtFooterLogoTop2.Visible = False
        '
        'txtFooterLogoLeft1
        '
        Me.txtFooterLogoLeft1.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtFooterLogoLeft1.Location = New System.Drawing.Point(978, 360)
        Me.txtFooterLogoLeft1.Name = "txtFooterLogoLeft1"
        Me.txtFooterLogoLeft1.Size = New System.Drawing.Size(61, 24)
        Me.txtFooterLogoLeft1.TabIndex = 107
        Me.txtFooterLogoLeft1.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtFooterLogoLeft1.TextControl = "0.00"
        Me.txtFooterLogoLeft1.TextDecimalLen = 2
        Me.txtFooterLogoLeft1.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtFooterLogoLeft1.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtFooterLogoLeft1.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtFooterLogoLeft1.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtFooterLogoLeft1.TextLoadType = CybeVia.TextLoadType.NumbericDeci
        Me.txtFooterLogoLeft1.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtFooterLogoLeft1.TextMaxLength = 0
        Me.txtFooterLogoLeft1.TextPasswordChar = Nothing
        Me.txtFooterLogoLeft1.Visible = False
        '
        'txtFooterLogoTop1
        '
        Me.txtFooterLogoTop1.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtFooterLogoTop1.Location = New System.Drawing.Point(839, 360)
        Me.txtFooterLogoTop1.Name = "txtFooterLogoTop1"
        Me.txtFooterLogoTop1.Size = New System.Drawing.Size(61, 24)
        Me.txtFooterLogoTop1.TabIndex = 106
        Me.txtFooterLogoTop1.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtFooterLogoTop1.TextControl = "0.00"
        Me.txtFooterLogoTop1.TextDecimalLen = 2
        Me.txtFooterLogoTop1.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtFooterLogoTop1.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtFooterLogoTop1.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtFooterLogoTop1.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtFooterLogoTop1.TextLoadType = CybeVia.TextLoadType.NumbericDeci
        Me.txtFooterLogoTop1.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtFooterLogoTop1.TextMaxLength = 0
        Me.txtFooterLogoTop1.TextPasswordChar = Nothing
        Me.txtFooterLogoTop1.Visible = False
        '
        'txtDailyMessageCaption
        '
        Me.txtDailyMessageCaption.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDailyMessageCaption.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.txtDailyMessageCaption.Location = New System.Drawing.Point(237, 304)
        Me.txtDailyMessageCaption.Name = "txtDailyMessageCaption"
        Me.txtDailyMessageCaption.Size = New System.Drawing.Size(162, 24)
        Me.txtDailyMessageCaption.TabIndex = 91
        Me.txtDailyMessageCaption.TextControl = ""
        Me.txtDailyMessageCaption.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.txtDailyMessageCaption.TextListHeight = 114
        Me.txtDailyMessageCaption.Visible = False
        '
        'txtFooterLogoPath5
        '
        Me.txtFooterLogoPath5.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtFooterLogoPath5.Location = New System.Drawing.Point(59, 457)
        Me.txtFooterLogoPath5.Name = "txtFooterLogoPath5"
        Me.txtFooterLogoPath5.Size = New System.Drawing.Size(451, 24)
        Me.txtFooterLogoPath5.TabIndex = 126
        Me.txtFooterLogoPath5.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtFooterLogoPath5.TextControl = ""
        Me.txtFooterLogoPath5.TextDecimalLen = 2
        Me.txtFooterLogoPath5.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtFooterLogoPath5.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtFooterLogoPath5.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtFooterLogoPath5.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtFooterLogoPath5.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtFooterLogoPath5.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtFooterLogoPath5.TextMaxLength = 0
        Me.txtFooterLogoPath5.TextPasswordChar = Nothing
        Me.txtFooterLogoPath5.Visible = False
        '
        'txtFooterLogoPath3
        '
        Me.txtFooterLogoPath3.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtFooterLogoPath3.Location = New System.Drawing.Point(59, 408)
        Me.txtFooterLogoPath3.Name = "txtFooterLogoPath3"
        Me.txtFooterLogoPath3.Size = New System.Drawing.Size(451, 24)
        Me.txtFooterLogoPath3.TabIndex = 114
        Me.txtFooterLogoPath3.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtFooterLogoPath3.TextControl = ""
        Me.txtFooterLogoPath3.TextDecimalLen = 2
        Me.txtFooterLogoPath3.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtFooterLogoPath3.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtFooterLogoPath3.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtFooterLogoPath3.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtFooterLogoPath3.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtFooterLogoPath3.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtFooterLogoPath3.TextMaxLength = 0
        Me.txtFooterLogoPath3.TextPasswordChar = Nothing
        Me.txtFooterLogoPath3.Visible = False
        '
        'txtFooterLogoPath2
        '
        Me.txtFooterLogoPath2.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtFooterLogoPath2.Location = New System.Drawing.Point(59, 384)
        Me.txtFooterLogoPath2.Name = "txtFooterLogoPath2"
        Me.txtFooterLogoPath2.Size = New System.Drawing.Size(451, 24)
        Me.txtFooterLogoPath2.TabIndex = 108
        Me.txtFooterLogoPath2.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtFooterLogoPath2.TextControl = ""
        Me.txtFooterLogoPath2.TextDecimalLen = 2
        Me.txtFooterLogoPath2.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtFooterLogoPath2.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtFooterLogoPath2.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtFooterLogoPath2.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtFooterLogoPath2.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtFooterLogoPath2.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtFooterLogoPath2.TextMaxLength = 0
        Me.txtFooterLogoPath2.TextPasswordChar = Nothing
        Me.txtFooterLogoPath2.Visible = False
        '
        'txtFooterLogoPath1
        '
        Me.txtFooterLogoPath1.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtFooterLogoPath1.Location = New System.Drawing.Point(59, 360)
        Me.txtFooterLogoPath1.Name = "txtFooterLogoPath1"
        Me.txtFooterLogoPath1.Size = New System.Drawing.Size(451, 24)
        Me.txtFooterLogoPath1.TabIndex = 102
        Me.txtFooterLogoPath1.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtFooterLogoPath1.TextControl = ""
        Me.txtFooterLogoPath1.TextDecimalLen = 2
        Me.txtFooterLogoPath1.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtFooterLogoPath1.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtFooterLogoPath1.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtFooterLogoPath1.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtFooterLogoPath1.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtFooterLogoPath1.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtFooterLogoPath1.TextMaxLength = 0
        Me.txtFooterLogoPath1.TextPasswordChar = Nothing
        Me.txtFooterLogoPath1.Visible = False
        '
        'txtFooterLogoPath4
        '
        Me.txtFooterLogoPath4.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtFooterLogoPath4.Location = New System.Drawing.Point(59, 432)
        Me.txtFooterLogoPath4.Name = "txtFooterLogoPath4"
        Me.txtFooterLogoPath4.Size = New System.Drawing.Size(451, 24)
        Me.txtFooterLogoPath4.TabIndex = 120
        Me.txtFooterLogoPath4.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtFooterLogoPath4.TextControl = ""
        Me.txtFooterLogoPath4.TextDecimalLen = 2
        Me.txtFooterLogoPath4.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtFooterLogoPath4.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtFooterLogoPath4.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtFooterLogoPath4.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtFooterLogoPath4.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtFooterLogoPath4.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtFooterLogoPath4.TextMaxLength = 0
        Me.txtFooterLogoPath4.TextPasswordChar = Nothing
        Me.txtFooterLogoPath4.Visible = False
        '
        'txtPrintReceiver
        '
        Me.txtPrintReceiver.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtPrintReceiver.Location = New System.Drawing.Point(208, 279)
        Me.txtPrintReceiver.Name = "txtPrintReceiver"
        Me.txtPrintReceiver.Size = New System.Drawing.Size(23, 26)
        Me.txtPrintReceiver.TabIndex = 80
        Me.txtPrintReceiver.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtPrintReceiver.TextControl = "N"
        Me.txtPrintReceiver.TextDecimalLen = 2
        Me.txtPrintReceiver.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtPrintReceiver.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtPrintReceiver.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtPrintReceiver.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtPrintReceiver.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtPrintReceiver.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtPrintReceiver.TextMaxLength = 0
        Me.txtPrintReceiver.TextPasswordChar = Nothing
        '
        'txtFooterLogoWidth5
        '
        Me.txtFooterLogoWidth5.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtFooterLogoWidth5.Location = New System.Drawing.Point(717, 457)
        Me.txtFooterLogoWidth5.Name = "txtFooterLogoWidth5"
        Me.txtFooterLogoWidth5.Size = New System.Drawing.Size(61, 24)
        Me.txtFooterLogoWidth5.TabIndex = 129
        Me.txtFooterLogoWidth5.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtFooterLogoWidth5.TextControl = "0.00"
        Me.txtFooterLogoWidth5.TextDecimalLen = 2
        Me.txtFooterLogoWidth5.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtFooterLogoWidth5.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtFooterLogoWidth5.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtFooterLogoWidth5.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtFooterLogoWidth5.TextLoadType = CybeVia.TextLoadType.NumbericDeci
        Me.txtFooterLogoWidth5.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtFooterLogoWidth5.TextMaxLength = 0
        Me.txtFooterLogoWidth5.TextPasswordChar = Nothing
        Me.txtFooterLogoWidth5.Visible = False
        '
        'txtFooterLogoHeight4
        '
        Me.txtFooterLogoHeight4.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtFooterLogoHeight4.Location = New System.Drawing.Point(597, 432)
        Me.txtFooterLogoHeight4.Name = "txtFooterLogoHeight4"
        Me.txtFooterLogoHeight4.Size = New System.Drawing.Size(61, 24)
        Me.txtFooterLogoHeight4.TabIndex = 122
        Me.txtFooterLogoHeight4.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtFooterLogoHeight4.TextControl = "0.00"
        Me.txtFooterLogoHeight4.TextDecimalLen = 2
        Me.txtFooterLogoHeight4.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtFooterLogoHeight4.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtFooterLogoHeight4.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtFooterLogoHeight4.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtFooterLogoHeight4.TextLoadType = CybeVia.TextLoadType.NumbericDeci
        Me.txtFooterLogoHeight4.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtFooterLogoHeight4.TextMaxLength = 0
        Me.txtFooterLogoHeight4.TextPasswordChar = Nothing
        Me.txtFooterLogoHeight4.Visible = False
        '
        'txtFooterLogoWidth4
        '
        Me.txtFooterLogoWidth4.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtFooterLogoWidth4.Location = New System.Drawing.Point(717, 432)
        Me.txtFooterLogoWidth4.Name = "txtFooterLogoWidth4"
        Me.txtFooterLogoWidth4.Size = New System.Drawing.Size(61, 24)
        Me.txtFooterLogoWidth4.TabIndex = 123
        Me.txtFooterLogoWidth4.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtFooterLogoWidth4.TextControl = "0.00"
        Me.txtFooterLogoWidth4.TextDecimalLen = 2
        Me.txtFooterLogoWidth4.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtFooterLogoWidth4.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtFooterLogoWidth4.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtFooterLogoWidth4.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtFooterLogoWidth4.TextLoadType = CybeVia.TextLoadType.NumbericDeci
        Me.txtFooterLogoWidth4.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtFooterLogoWidth4.TextMaxLength = 0
        Me.txtFooterLogoWidth4.TextPasswordChar = Nothing
        Me.txtFooterLogoWidth4.Visible = False
        '
        'txtFooterLogoHeight3
        '
        Me.txtFooterLogoHeight3.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtFooterLogoHeight3.Location = New System.Drawing.Point(597, 408)
        Me.txtFooterLogoHeight3.Name = "txtFooterLogoHeight3"
        Me.txtFooterLogoHeight3.Size = New System.Drawing.Size(61, 24)
        Me.txtFooterLogoHeight3.TabIndex = 116
        Me.txtFooterLogoHeight3.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtFooterLogoHeight3.TextControl = "0.00"
        Me.txtFooterLogoHeight3.TextDecimalLen = 2
        Me.txtFooterLogoHeight3.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtFooterLogoHeight3.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtFooterLogoHeight3.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtFooterLogoHeight3.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtFooterLogoHeight3.TextLoadType = CybeVia.TextLoadType.NumbericDeci
        Me.txtFooterLogoHeight3.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtFooterLogoHeight3.TextMaxLength = 0
        Me.txtFooterLogoHeight3.TextPasswordChar = Nothing
        Me.txtFooterLogoHeight3.Visible = False
        '
        'txtFooterLogoWidth3
        '
        Me.txtFooterLogoWidth3.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtFooterLogoWidth3.Location = New System.Drawing.Point(717, 408)
        Me.txtFooterLogoWidth3.Name = "txtFooterLogoWidth3"
        Me.txtFooterLogoWidth3.Size = New System.Drawing.Size(61, 24)
        Me.txtFooterLogoWidth3.TabIndex = 117
        Me.txtFooterLogoWidth3.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtFooterLogoWidth3.TextControl = "0.00"
        Me.txtFooterLogoWidth3.TextDecimalLen = 2
        Me.txtFooterLogoWidth3.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtFooterLogoWidth3.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtFooterLogoWidth3.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtFooterLogoWidth3.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtFooterLogoWidth3.TextLoadType = CybeVia.TextLoadType.NumbericDeci
        Me.txtFooterLogoWidth3.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtFooterLogoWidth3.TextMaxLength = 0
        Me.txtFooterLogoWidth3.TextPasswordChar = Nothing
        Me.txtFooterLogoWidth3.Visible = False
        '
        'txtFooterLogoHeight5
        '
        Me.txtFooterLogoHeight5.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtFooterLogoHeight5.Location = New System.Drawing.Point(597, 457)
        Me.txtFooterLogoHeight5.Name = "txtFooterLogoHeight5"
        Me.txtFooterLogoHeight5.Size = New System.Drawing.Size(61, 24)
        Me.txtFooterLogoHeight5.TabIndex = 128
        Me.txtFooterLogoHeight5.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtFooterLogoHeight5.TextControl = "0.00"
        Me.txtFooterLogoHeight5.TextDecimalLen = 2
        Me.txtFooterLogoHeight5.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtFooterLogoHeight5.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtFooterLogoHeight5.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtFooterLogoHeight5.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtFooterLogoHeight5.TextLoadType = CybeVia.TextLoadType.NumbericDeci
        Me.txtFooterLogoHeight5.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtFooterLogoHeight5.TextMaxLength = 0
        Me.txtFooterLogoHeight5.TextPasswordChar = Nothing
        Me.txtFooterLogoHeight5.Visible = False
        '
        'txtFooterLogoWidth2
        '
        Me.txtFooterLogoWidth2.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtFooterLogoWidth2.Location = New System.Drawing.Point(717, 384)
        Me.txtFooterLogoWidth2.Name = "txtFooterLogoWidth2"
        Me.txtFooterLogoWidth2.Size = New System.Drawing.Size(61, 24)
        Me.txtFooterLogoWidth2.TabIndex = 111
        Me.txtFooterLogoWidth2.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtFooterLogoWidth2.TextControl = "0.00"
        Me.txtFooterLogoWidth2.TextDecimalLen = 2
        Me.txtFooterLogoWidth2.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtFooterLogoWidth2.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtFooterLogoWidth2.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtFooterLogoWidth2.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtFooterLogoWidth2.TextLoadType = CybeVia.TextLoadType.NumbericDeci
        Me.txtFooterLogoWidth2.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtFooterLogoWidth2.TextMaxLength = 0
        Me.txtFooterLogoWidth2.TextPasswordChar = Nothing
        Me.txtFooterLogoWidth2.Visible = False
        '
        'txtFooterLogoHeight2
        '
        Me.txtFooterLogoHeight2.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtFooterLogoHeight2.Location = New System.Drawing.Point(597, 384)
        Me.txtFooterLogoHeight2.Name = "txtFooterLogoHeight2"
        Me.txtFooterLogoHeight2.Size = New System.Drawing.Size(61, 24)
        Me.txtFooterLogoHeight2.TabIndex = 110
        Me.txtFooterLogoHeight2.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtFooterLogoHeight2.TextControl = "0.00"
        Me.txtFooterLogoHeight2.TextDecimalLen = 2
        Me.txtFooterLogoHeight2.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtFooterLogoHeight2.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtFooterLogoHeight2.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtFooterLogoHeight2.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtFooterLogoHeight2.TextLoadType = CybeVia.TextLoadType.NumbericDeci
        Me.txtFooterLogoHeight2.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtFooterLogoHeight2.TextMaxLength = 0
        Me.txtFooterLogoHeight2.TextPasswordChar = Nothing
        Me.txtFooterLogoHeight2.Visible = False
        '
        'txtFooterLogoWidth1
        '
        Me.txtFooterLogoWidth1.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtFooterLogoWidth1.Location = New System.Drawing.Point(717, 360)
        Me.txtFooterLogoWidth1.Name = "txtFooterLogoWidth1"
        Me.txtFooterLogoWidth1.Size = New System.Drawing.Size(61, 24)
        Me.txtFooterLogoWidth1.TabIndex = 105
        Me.txtFooterLogoWidth1.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtFooterLogoWidth1.TextControl = "0.00"
        Me.txtFooterLogoWidth1.TextDecimalLen = 2
        Me.txtFooterLogoWidth1.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtFooterLogoWidth1.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtFooterLogoWidth1.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtFooterLogoWidth1.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtFooterLogoWidth1.TextLoadType = CybeVia.TextLoadType.NumbericDeci
        Me.txtFooterLogoWidth1.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtFooterLogoWidth1.TextMaxLength = 0
        Me.txtFooterLogoWidth1.TextPasswordChar = Nothing
        Me.txtFooterLogoWidth1.Visible = False
        '
        'txtFooterLogoHeight1
        '
        Me.txtFooterLogoHeight1.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtFooterLogoHeight1.Location = New System.Drawing.Point(597, 360)
        Me.txtFooterLogoHeight1.Name = "txtFooterLogoHeight1"
        Me.txtFooterLogoHeight1.Size = New System.Drawing.Size(61, 24)
        Me.txtFooterLogoHeight1.TabIndex = 104
        Me.txtFooterLogoHeight1.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtFooterLogoHeight1.TextControl = "0.00"
        Me.txtFooterLogoHeight1.TextDecimalLen = 2
        Me.txtFooterLogoHeight1.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtFooterLogoHeight1.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtFooterLogoHeight1.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtFooterLogoHeight1.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtFooterLogoHeight1.TextLoadType = CybeVia.TextLoadType.NumbericDeci
        Me.txtFooterLogoHeight1.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtFooterLogoHeight1.TextMaxLength = 0
        Me.txtFooterLogoHeight1.TextPasswordChar = Nothing
        Me.txtFooterLogoHeight1.Visible = False
        '
        'txtFooterNoOfLogo
        '
        Me.txtFooterNoOfLogo.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtFooterNoOfLogo.Location = New System.Drawing.Point(363, 333)
        Me.txtFooterNoOfLogo.Name = "txtFooterNoOfLogo"
        Me.txtFooterNoOfLogo.Size = New System.Drawing.Size(36, 24)
        Me.txtFooterNoOfLogo.TabIndex = 101
        Me.txtFooterNoOfLogo.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtFooterNoOfLogo.TextControl = "0"
        Me.txtFooterNoOfLogo.TextDecimalLen = 2
        Me.txtFooterNoOfLogo.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtFooterNoOfLogo.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtFooterNoOfLogo.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtFooterNoOfLogo.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtFooterNoOfLogo.TextLoadType = CybeVia.TextLoadType.NumbericOnly
        Me.txtFooterNoOfLogo.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtFooterNoOfLogo.TextMaxLength = 1
        Me.txtFooterNoOfLogo.TextPasswordChar = Nothing
        Me.txtFooterNoOfLogo.Visible = False
        '
        'txtLogoBottom
        '
        Me.txtLogoBottom.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtLogoBottom.Location = New System.Drawing.Point(208, 332)
        Me.txtLogoBottom.Name = "txtLogoBottom"
        Me.txtLogoBottom.Size = New System.Drawing.Size(23, 26)
        Me.txtLogoBottom.TabIndex = 100
        Me.txtLogoBottom.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtLogoBottom.TextControl = "N"
        Me.txtLogoBottom.TextDecimalLen = 2
        Me.txtLogoBottom.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtLogoBottom.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtLogoBottom.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtLogoBottom.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtLogoBottom.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtLogoBottom.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtLogoBottom.TextMaxLength = 0
        Me.txtLogoBottom.TextPasswordChar = Nothing
        '
        'txtDailyMessage
        '
        Me.txtDailyMessage.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtDailyMessage.Location = New System.Drawing.Point(208, 305)
        Me.txtDailyMessage.Name = "txtDailyMessage"
        Me.txtDailyMessage.Size = New System.Drawing.Size(23, 26)
        Me.txtDailyMessage.TabIndex = 90
        Me.txtDailyMessage.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtDailyMessage.TextControl = "N"
        Me.txtDailyMessage.TextDecimalLen = 2
        Me.txtDailyMessage.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtDailyMessage.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtDailyMessage.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtDailyMessage.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtDailyMessage.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtDailyMessage.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtDailyMessage.TextMaxLength = 0
        Me.txtDailyMessage.TextPasswordChar = Nothing
        '
        'txtFooterSign2
        '
        Me.txtFooterSign2.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtFooterSign2.Location = New System.Drawing.Point(250, 215)
        Me.txtFooterSign2.Name = "txtFooterSign2"
        Me.txtFooterSign2.Size = New System.Drawing.Size(505, 26)
        Me.txtFooterSign2.TabIndex = 69
        Me.txtFooterSign2.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtFooterSign2.TextControl = ""
        Me.txtFooterSign2.TextDecimalLen = 2
        Me.txtFooterSign2.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtFooterSign2.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtFooterSign2.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtFooterSign2.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtFooterSign2.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtFooterSign2.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtFooterSign2.TextMaxLength = 0
        Me.txtFooterSign2.TextPasswordChar = Nothing
        '
        'txtFooterSign1
        '
        Me.txtFooterSign1.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtFooterSign1.Location = New System.Drawing.Point(250, 190)
        Me.txtFooterSign1.Name = "txtFooterSign1"
        Me.txtFooterSign1.Size = New System.Drawing.Size(505, 23)
        Me.txtFooterSign1.TabIndex = 67
        Me.txtFooterSign1.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtFooterSign1.TextControl = ""
        Me.txtFooterSign1.TextDecimalLen = 2
        Me.txtFooterSign1.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtFooterSign1.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtFooterSign1.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtFooterSign1.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtFooterSign1.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtFooterSign1.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtFooterSign1.TextMaxLength = 0
        Me.txtFooterSign1.TextPasswordChar = Nothing
        '
        'txtFooterTerms6
        '
        Me.txtFooterTerms6.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtFooterTerms6.Location = New System.Drawing.Point(246, 137)
        Me.txtFooterTerms6.Name = "txtFooterTerms6"
        Me.txtFooterTerms6.Size = New System.Drawing.Size(505, 22)
        Me.txtFooterTerms6.TabIndex = 64
        Me.txtFooterTerms6.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtFooterTerms6.TextControl = ""
        Me.txtFooterTerms6.TextDecimalLen = 2
        Me.txtFooterTerms6.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtFooterTerms6.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtFooterTerms6.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtFooterTerms6.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtFooterTerms6.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtFooterTerms6.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtFooterTerms6.TextMaxLength = 0
        Me.txtFooterTerms6.TextPasswordChar = Nothing
        '
        'txtFooterTerms5
        '
        Me.txtFooterTerms5.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtFooterTerms5.Location = New System.Drawing.Point(246, 114)
        Me.txtFooterTerms5.Name = "txtFooterTerms5"
        Me.txtFooterTerms5.Size = New System.Drawing.Size(505, 26)
        Me.txtFooterTerms5.TabIndex = 52
        Me.txtFooterTerms5.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtFooterTerms5.TextControl = ""
        Me.txtFooterTerms5.TextDecimalLen = 2
        Me.txtFooterTerms5.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtFooterTerms5.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtFooterTerms5.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtFooterTerms5.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtFooterTerms5.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtFooterTerms5.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtFooterTerms5.TextMaxLength = 0
        Me.txtFooterTerms5.TextPasswordChar = Nothing
        '
        'txtFooterTerms4
        '
        Me.txtFooterTerms4.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtFooterTerms4.Location = New System.Drawing.Point(246, 91)
        Me.txtFooterTerms4.Name = "txtFooterTerms4"
        Me.txtFooterTerms4.Size = New System.Drawing.Size(505, 23)
        Me.txtFooterTerms4.TabIndex = 60
        Me.txtFooterTerms4.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtFooterTerms4.TextControl = ""
        Me.txtFooterTerms4.TextDecimalLen = 2
        Me.txtFooterTerms4.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtFooterTerms4.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtFooterTerms4.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtFooterTerms4.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtFooterTerms4.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtFooterTerms4.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtFooterTerms4.TextMaxLength = 0
        Me.txtFooterTerms4.TextPasswordChar = Nothing
        '
        'txtFooterTerms3
        '
        Me.txtFooterTerms3.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtFooterTerms3.Location = New System.Drawing.Point(246, 68)
        Me.txtFooterTerms3.Name = "txtFooterTerms3"
        Me.txtFooterTerms3.Size = New System.Drawing.Size(505, 23)
        Me.txtFooterTerms3.TabIndex = 58
        Me.txtFooterTerms3.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtFooterTerms3.TextControl = ""
        Me.txtFooterTerms3.TextDecimalLen = 2
        Me.txtFooterTerms3.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtFooterTerms3.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtFooterTerms3.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtFooterTerms3.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtFooterTerms3.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtFooterTerms3.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtFooterTerms3.TextMaxLength = 0
        Me.txtFooterTerms3.TextPasswordChar = Nothing
        '
        'txtFooterTerms2
        '
        Me.txtFooterTerms2.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtFooterTerms2.Location = New System.Drawing.Point(246, 45)
        Me.txtFooterTerms2.Name = "txtFooterTerms2"
        Me.txtFooterTerms2.Size = New System.Drawing.Size(505, 22)
        Me.txtFooterTerms2.TabIndex = 56
        Me.txtFooterTerms2.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtFooterTerms2.TextControl = ""
        Me.txtFooterTerms2.TextDecimalLen = 2
        Me.txtFooterTerms2.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtFooterTerms2.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtFooterTerms2.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtFooterTerms2.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtFooterTerms2.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtFooterTerms2.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtFooterTerms2.TextMaxLength = 0
        Me.txtFooterTerms2.TextPasswordChar = Nothing
        '
        'txtFooterTerms1
        '
        Me.txtFooterTerms1.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtFooterTerms1.Location = New System.Drawing.Point(246, 22)
        Me.txtFooterTerms1.Name = "txtFooterTerms1"
        Me.txtFooterTerms1.Size = New System.Drawing.Size(505, 23)
        Me.txtFooterTerms1.TabIndex = 54
        Me.txtFooterTerms1.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtFooterTerms1.TextControl = ""
        Me.txtFooterTerms1.TextDecimalLen = 2
        Me.txtFooterTerms1.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtFooterTerms1.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtFooterTerms1.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtFooterTerms1.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtFooterTerms1.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtFooterTerms1.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtFooterTerms1.TextMaxLength = 0
        Me.txtFooterTerms1.TextPasswordChar = Nothing
        '
        'KpGroup16
        '
        Me.KpGroup16.Location = New System.Drawing.Point(237, 171)
        Me.KpGroup16.Name = "KpGroup16"
        Me.KpGroup16.Size = New System.Drawing.Size(602, 74)
        Me.KpGroup16.TabIndex = 15377
        Me.KpGroup16.TabStop = False
        Me.KpGroup16.TextControl = "Signatory Information"
        '
        'KpGroup15
        '
        Me.KpGroup15.Location = New System.Drawing.Point(237, 6)
        Me.KpGroup15.Name = "KpGroup15"
        Me.KpGroup15.Size = New System.Drawing.Size(602, 163)
        Me.KpGroup15.TabIndex = 15376
        Me.KpGroup15.TabStop = False
        Me.KpGroup15.TextControl = "Terms And Condition"
        '
        'KpTextBox13
        '
        Me.KpTextBox13.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.KpTextBox13.Location = New System.Drawing.Point(208, 253)
        Me.KpTextBox13.Name = "KpTextBox13"
        Me.KpTextBox13.Size = New System.Drawing.Size(23, 26)
        Me.KpTextBox13.TabIndex = 71
        Me.KpTextBox13.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.KpTextBox13.TextControl = "N"
        Me.KpTextBox13.TextDecimalLen = 2
        Me.KpTextBox13.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.KpTextBox13.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.KpTextBox13.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.KpTextBox13.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.KpTextBox13.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.KpTextBox13.TextLocked = CybeVia.TextLocked.LockFalse
        Me.KpTextBox13.TextMaxLength = 0
        Me.KpTextBox13.TextPasswordChar = Nothing
        '
        'CmdQuit
        '
        Me.CmdQuit.Location = New System.Drawing.Point(1063, 604)
        Me.CmdQuit.Name = "CmdQuit"
        Me.CmdQuit.Size = New System.Drawing.Size(75, 23)
        Me.CmdQuit.TabIndex = 143
        Me.CmdQuit.Text = "Quit"
        Me.CmdQuit.UseVisualStyleBackColor = True
        '
        'CmdSave
        '
        Me.CmdSave.Location = New System.Drawing.Point(982, 604)
        Me.CmdSave.Name = "CmdSave"
        Me.CmdSave.Size = New System.Drawing.Size(75, 23)
        Me.CmdSave.TabIndex = 142
        Me.CmdSave.Text = "Save"
        Me.CmdSave.UseVisualStyleBackColor = True
        '
        'cmdPreview
        '
        Me.cmdPreview.Location = New System.Drawing.Point(901, 604)
        Me.cmdPreview.Name = "cmdPreview"
        Me.cmdPreview.Size = New System.Drawing.Size(75, 23)
        Me.cmdPreview.TabIndex = 15392
        Me.cmdPreview.Text = "Preview"
        Me.cmdPreview.UseVisualStyleBackColor = True
        '
        'KpBackScreen1
        '
        Me.KpBackScreen1.BackColor = System.Drawing.Color.Silver
        Me.KpBackScreen1.Location = New System.Drawing.Point(3, 3)
        Me.KpBackScreen1.Name = "KpBackScreen1"
        Me.KpBackScreen1.Size = New System.Drawing.Size(1280, 658)
        Me.KpBackScreen1.TabIndex = 15390
        Me.KpBackScreen1.TabStop = False
        '
        'txtBillByBillLevel
        '
        Me.txtBillByBillLevel.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtBillByBillLevel.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.txtBillByBillLevel.Location = New System.Drawing.Point(237, 253)
        Me.txtBillByBillLevel.Name = "txtBillByBillLevel"
        Me.txtBillByBillLevel.Size = New System.Drawing.Size(162, 24)
        Me.txtBillByBillLevel.TabIndex = 72
        Me.txtBillByBillLevel.TextControl = ""
        Me.txtBillByBillLevel.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.txtBillByBillLevel.TextListHeight = 114
        Me.txtBillByBillLevel.Visible = False
        '
        'frmAccStdPrintDesign
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1378, 780)
        Me.Controls.Add(Me.cmdPreview)
        Me.Controls.Add(Me.CmdQuit)
        Me.Controls.Add(Me.CmdSave)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.KpBackScreen1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.KeyPreview = True
        Me.Name = "frmAccStdPrintDesign"
        Me.ShowInTaskbar = False
        Me.Text = "frmAccStdPrintDesign"
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        Me.TabControl2.ResumeLayout(False)
        Me.TabPage4.ResumeLayout(False)
        Me.TabPage4.PerformLayout()
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage2.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
End Class
