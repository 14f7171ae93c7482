Partial Class frmStandardPrintDesign
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart6()
        Me.txtItmOpt1Chr.TextLoadType = CybeVia.TextLoadType.NumbericOnly
        Me.txtItmOpt1Chr.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtItmOpt1Chr.TextMaxLength = 2
        Me.txtItmOpt1Chr.TextPasswordChar = Nothing
        '
        'txtSrnoCaption
        '
        Me.txtSrnoCaption.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtSrnoCaption.Location = New System.Drawing.Point(190, 56)
        Me.txtSrnoCaption.Name = "txtSrnoCaption"
        Me.txtSrnoCaption.Size = New System.Drawing.Size(162, 22)
        Me.txtSrnoCaption.TabIndex = 1
        Me.txtSrnoCaption.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtSrnoCaption.TextControl = "Sr."
        Me.txtSrnoCaption.TextDecimalLen = 2
        Me.txtSrnoCaption.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtSrnoCaption.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtSrnoCaption.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtSrnoCaption.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtSrnoCaption.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtSrnoCaption.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtSrnoCaption.TextMaxLength = 30
        Me.txtSrnoCaption.TextPasswordChar = Nothing
        '
        'txtSrno
        '
        Me.txtSrno.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtSrno.Location = New System.Drawing.Point(120, 56)
        Me.txtSrno.Name = "txtSrno"
        Me.txtSrno.Size = New System.Drawing.Size(36, 24)
        Me.txtSrno.TabIndex = 0
        Me.txtSrno.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtSrno.TextControl = "4"
        Me.txtSrno.TextDecimalLen = 2
        Me.txtSrno.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtSrno.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtSrno.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtSrno.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtSrno.TextLoadType = CybeVia.TextLoadType.NumbericOnly
        Me.txtSrno.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtSrno.TextMaxLength = 2
        Me.txtSrno.TextPasswordChar = Nothing
        '
        'KpGroup12
        '
        Me.KpGroup12.Location = New System.Drawing.Point(1, 20)
        Me.KpGroup12.Name = "KpGroup12"
        Me.KpGroup12.Size = New System.Drawing.Size(1125, 403)
        Me.KpGroup12.TabIndex = 0
        Me.KpGroup12.TabStop = False
        Me.KpGroup12.TextControl = ""
        '
        'TabPage3
        '
        Me.TabPage3.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.TabPage3.Controls.Add(Me.txtPrintFooterOnLast)
        Me.TabPage3.Controls.Add(Me.Label9)
        Me.TabPage3.Controls.Add(Me.CmdDefFooter)
        Me.TabPage3.Controls.Add(Me.Label125)
        Me.TabPage3.Controls.Add(Me.Label102)
        Me.TabPage3.Controls.Add(Me.Label97)
        Me.TabPage3.Controls.Add(Me.Label88)
        Me.TabPage3.Controls.Add(Me.Button3)
        Me.TabPage3.Controls.Add(Me.Button2)
        Me.TabPage3.Controls.Add(Me.Label70)
        Me.TabPage3.Controls.Add(Me.Label71)
        Me.TabPage3.Controls.Add(Me.Label41)
        Me.TabPage3.Controls.Add(Me.Label48)
        Me.TabPage3.Controls.Add(Me.cmdFontStyle20)
        Me.TabPage3.Controls.Add(Me.cmdFontStyle12)
        Me.TabPage3.Controls.Add(Me.cmdFontStyle10)
        Me.TabPage3.Controls.Add(Me.cmdFontStyle11)
        Me.TabPage3.Controls.Add(Me.cmdFontStyle14)
        Me.TabPage3.Controls.Add(Me.cmdFontStyle13)
        Me.TabPage3.Controls.Add(Me.cmdFontStyle19)
        Me.TabPage3.Controls.Add(Me.cmdFontStyle18)
        Me.TabPage3.Controls.Add(Me.cmdFontStyle17)
        Me.TabPage3.Controls.Add(Me.cmdFontStyle16)
        Me.TabPage3.Controls.Add(Me.cmdFontStyle15)
        Me.TabPage3.Controls.Add(Me.cmdFontStyle22)
        Me.TabPage3.Controls.Add(Me.cmdFontStyle21)
        Me.TabPage3.Controls.Add(Me.Label40)
        Me.TabPage3.Controls.Add(Me.Button17)
        Me.TabPage3.Controls.Add(Me.Label89)
        Me.TabPage3.Controls.Add(Me.Button16)
        Me.TabPage3.Controls.Add(Me.Label84)
        Me.TabPage3.Controls.Add(Me.Button15)
        Me.TabPage3.Controls.Add(Me.Label79)
        Me.TabPage3.Controls.Add(Me.Button14)
        Me.TabPage3.Controls.Add(Me.Label74)
        Me.TabPage3.Controls.Add(Me.Button13)
        Me.TabPage3.Controls.Add(Me.Label68)
        Me.TabPage3.Controls.Add(Me.Label69)
        Me.TabPage3.Controls.Add(Me.Label66)
        Me.TabPage3.Controls.Add(Me.Label67)
        Me.TabPage3.Controls.Add(Me.Label65)
        Me.TabPage3.Controls.Add(Me.Label64)
        Me.TabPage3.Controls.Add(Me.Label63)
        Me.TabPage3.Controls.Add(Me.Label62)
        Me.TabPage3.Controls.Add(Me.Label61)
        Me.TabPage3.Controls.Add(Me.CheckBoxTermsCondition)
        Me.TabPage3.Controls.Add(Me.CheckBoxBank)
        Me.TabPage3.Controls.Add(Me.CheckBoxSignatory)
        Me.TabPage3.Controls.Add(Me.CheckBoxDeclartion)
        Me.TabPage3.Controls.Add(Me.txtFooterLogoLeft5)
        Me.TabPage3.Controls.Add(Me.txtFooterLogoLeft4)
        Me.TabPage3.Controls.Add(Me.txtFooterLogoLeft3)
        Me.TabPage3.Controls.Add(Me.txtFooterLogoLeft2)
        Me.TabPage3.Controls.Add(Me.txtFooterLogoTop5)
        Me.TabPage3.Controls.Add(Me.txtFooterLogoTop4)
        Me.TabPage3.Controls.Add(Me.txtFooterLogoTop3)
        Me.TabPage3.Controls.Add(Me.txtFooterLogoTop2)
        Me.TabPage3.Controls.Add(Me.txtFooterLogoLeft1)
        Me.TabPage3.Controls.Add(Me.txtFooterLogoTop1)
        Me.TabPage3.Controls.Add(Me.txtDailyMessageCaption)
        Me.TabPage3.Controls.Add(Me.txtFooterLogoPath5)
        Me.TabPage3.Controls.Add(Me.txtFooterLogoPath3)
        Me.TabPage3.Controls.Add(Me.txtFooterLogoPath2)
        Me.TabPage3.Controls.Add(Me.txtFooterLogoPath1)
        Me.TabPage3.Controls.Add(Me.txtFooterLogoPath4)
        Me.TabPage3.Controls.Add(Me.txtPrintReceiver)
        Me.TabPage3.Controls.Add(Me.txtFooterLogoWidth5)
        Me.TabPage3.Controls.Add(Me.txtFooterLogoHeight4)
        Me.TabPage3.Controls.Add(Me.txtFooterLogoWidth4)
        Me.TabPage3.Controls.Add(Me.txtFooterLogoHeight3)
        Me.TabPage3.Controls.Add(Me.txtFooterLogoWidth3)
        Me.TabPage3.Controls.Add(Me.txtFooterLogoHeight5)
        Me.TabPage3.Controls.Add(Me.txtFooterLogoWidth2)
        Me.TabPage3.Controls.Add(Me.txtFooterLogoHeight2)
        Me.TabPage3.Controls.Add(Me.txtFooterLogoWidth1)
        Me.TabPage3.Controls.Add(Me.txtFooterLogoHeight1)
        Me.TabPage3.Controls.Add(Me.txtFooterNoOfLogo)
        Me.TabPage3.Controls.Add(Me.txtLogoBottom)
        Me.TabPage3.Controls.Add(Me.txtDailyMessage)
        Me.TabPage3.Controls.Add(Me.txtFooterSign2)
        Me.TabPage3.Controls.Add(Me.txtFooterSign1)
        Me.TabPage3.Controls.Add(Me.txtFooterTerms6)
        Me.TabPage3.Controls.Add(Me.txtFooterTerms5)
        Me.TabPage3.Controls.Add(Me.txtFooterTerms4)
        Me.TabPage3.Controls.Add(Me.txtFooterTerms3)
        Me.TabPage3.Controls.Add(Me.txtFooterTerms2)
        Me.TabPage3.Controls.Add(Me.txtFooterTerms1)
        Me.TabPage3.Controls.Add(Me.txtFooterBank2)
        Me.TabPage3.Controls.Add(Me.txtFooterBank1)
        Me.TabPage3.Controls.Add(Me.txtFooterDec2)
        Me.TabPage3.Controls.Add(Me.txtFooterDec3)
        Me.TabPage3.Controls.Add(Me.txtFooterDec1)
        Me.TabPage3.Controls.Add(Me.KpGroup16)
        Me.TabPage3.Controls.Add(Me.KpGroup15)
        Me.TabPage3.Controls.Add(Me.KpGroup14)
        Me.TabPage3.Controls.Add(Me.KpGroup13)
        Me.TabPage3.Location = New System.Drawing.Point(4, 22)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Size = New System.Drawing.Size(1132, 550)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "Invoice Footer"
        '
        'txtPrintFooterOnLast
        '
        Me.txtPrintFooterOnLast.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtPrintFooterOnLast.Location = New System.Drawing.Point(403, 313)
        Me.txtPrintFooterOnLast.Name = "txtPrintFooterOnLast"
        Me.txtPrintFooterOnLast.Size = New System.Drawing.Size(23, 26)
        Me.txtPrintFooterOnLast.TabIndex = 31
        Me.txtPrintFooterOnLast.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtPrintFooterOnLast.TextControl = "N"
        Me.txtPrintFooterOnLast.TextDecimalLen = 2
        Me.txtPrintFooterOnLast.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtPrintFooterOnLast.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtPrintFooterOnLast.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtPrintFooterOnLast.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtPrintFooterOnLast.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtPrintFooterOnLast.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtPrintFooterOnLast.TextMaxLength = 0
        Me.txtPrintFooterOnLast.TextPasswordChar = Nothing
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(235, 313)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(154, 16)
        Me.Label9.TabIndex = 300029
        Me.Label9.Text = "Print Footer on last Page"
        '
        'CmdDefFooter
        '
        Me.CmdDefFooter.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.CmdDefFooter.Location = New System.Drawing.Point(954, 160)
        Me.CmdDefFooter.Name = "CmdDefFooter"
        Me.CmdDefFooter.Size = New System.Drawing.Size(162, 28)
        Me.CmdDefFooter.TabIndex = 300028
        Me.CmdDefFooter.Text = "Set Default Footer"
        Me.CmdDefFooter.UseVisualStyleBackColor = False
        '
        'Label125
        '
        Me.Label125.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label125.Location = New System.Drawing.Point(3, 166)
        Me.Label125.Name = "Label125"
        Me.Label125.Size = New System.Drawing.Size(69, 61)
        Me.Label125.TabIndex = 15336
        Me.Label125.Text = "Terms and Condition"
        '
        'Label102
        '
        Me.Label102.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label102.Location = New System.Drawing.Point(3, 100)
        Me.Label102.Name = "Label102"
        Me.Label102.Size = New System.Drawing.Size(75, 48)
        Me.Label102.TabIndex = 15334
        Me.Label102.Text = "Bank Details"
        '
        'Label97
        '
        Me.Label97.AutoSize = True
        Me.Label97.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label97.Location = New System.Drawing.Point(721, 166)
        Me.Label97.Name = "Label97"
        Me.Label97.Size = New System.Drawing.Size(65, 16)
        Me.Label97.TabIndex = 15332
        Me.Label97.Text = "Signatory"
        '
        'Label88
        '
        Me.Label88.AutoSize = True
        Me.Label88.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label88.Location = New System.Drawing.Point(3, 13)
        Me.Label88.Name = "Label88"
        Me.Label88.Size = New System.Drawing.Size(69, 16)
        Me.Label88.TabIndex = 15330
        Me.Label88.Text = "Declartion"
        '
        'Button3
        '
        Me.Button3.Location = New System.Drawing.Point(9, 515)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(93, 23)
        Me.Button3.TabIndex = 15328
        Me.Button3.Text = "<<= Back"
        Me.Button3.UseVisualStyleBackColor = True
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(1030, 515)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(93, 23)
        Me.Button2.TabIndex = 15327
        Me.Button2.Text = "Next =>>"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'Label70
        '
        Me.Label70.AutoSize = True
        Me.Label70.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label70.ForeColor = System.Drawing.Color.Crimson
        Me.Label70.Location = New System.Drawing.Point(1023, 367)
        Me.Label70.Name = "Label70"
        Me.Label70.Size = New System.Drawing.Size(40, 16)
        Me.Label70.TabIndex = 15326
        Me.Label70.Text = "(inch)"
        Me.Label70.Visible = False
        '
        'Label71
        '
        Me.Label71.AutoSize = True
        Me.Label71.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label71.Location = New System.Drawing.Point(944, 367)
        Me.Label71.Name = "Label71"
        Me.Label71.Size = New System.Drawing.Size(80, 16)
        Me.Label71.TabIndex = 15325
        Me.Label71.Text = "Left Position"
        Me.Label71.Visible = False
        '
        'Label41
        '
        Me.Label41.AutoSize = True
        Me.Label41.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label41.ForeColor = System.Drawing.Color.Crimson
        Me.Label41.Location = New System.Drawing.Point(886, 367)
        Me.Label41.Name = "Label41"
        Me.Label41.Size = New System.Drawing.Size(40, 16)
        Me.Label41.TabIndex = 15324
        Me.Label41.Text = "(inch)"
        Me.Label41.Visible = False
        '
        'Label48
        '
        Me.Label48.AutoSize = True
        Me.Label48.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label48.Location = New System.Drawing.Point(803, 367)
        Me.Label48.Name = "Label48"
        Me.Label48.Size = New System.Drawing.Size(84, 16)
        Me.Label48.TabIndex = 15323
        Me.Label48.Text = "Top Position"
        Me.Label48.Visible = False
        '
        'cmdFontStyle20
        '
        Me.cmdFontStyle20.Location = New System.Drawing.Point(631, 281)
        Me.cmdFontStyle20.Name = "cmdFontStyle20"
        Me.cmdFontStyle20.Size = New System.Drawing.Size(70, 25)
        Me.cmdFontStyle20.TabIndex = 24
        Me.cmdFontStyle20.Text = "Font Style"
        Me.cmdFontStyle20.UseVisualStyleBackColor = True
        '
        'cmdFontStyle12
        '
        Me.cmdFontStyle12.Location = New System.Drawing.Point(1046, 59)
        Me.cmdFontStyle12.Name = "cmdFontStyle12"
        Me.cmdFontStyle12.Size = New System.Drawing.Size(70, 25)
        Me.cmdFontStyle12.TabIndex = 6
        Me.cmdFontStyle12.Text = "Font Style"
        Me.cmdFontStyle12.UseVisualStyleBackColor = True
        '
        'cmdFontStyle10
        '
        Me.cmdFontStyle10.Location = New System.Drawing.Point(1046, 10)
        Me.cmdFontStyle10.Name = "cmdFontStyle10"
        Me.cmdFontStyle10.Size = New System.Drawing.Size(70, 25)
        Me.cmdFontStyle10.TabIndex = 2
        Me.cmdFontStyle10.Text = "Font Style"
        Me.cmdFontStyle10.UseVisualStyleBackColor = True
        '
        'cmdFontStyle11
        '
        Me.cmdFontStyle11.Location = New System.Drawing.Point(1046, 35)
        Me.cmdFontStyle11.Name = "cmdFontStyle11"
        Me.cmdFontStyle11.Size = New System.Drawing.Size(70, 25)
        Me.cmdFontStyle11.TabIndex = 4
        Me.cmdFontStyle11.Text = "Font Style"
        Me.cmdFontStyle11.UseVisualStyleBackColor = True
        '
        'cmdFontStyle14
        '
        Me.cmdFontStyle14.Location = New System.Drawing.Point(631, 124)
        Me.cmdFontStyle14.Name = "cmdFontStyle14"
        Me.cmdFontStyle14.Size = New System.Drawing.Size(70, 25)
        Me.cmdFontStyle14.TabIndex = 11
        Me.cmdFontStyle14.Text = "Font Style"
        Me.cmdFontStyle14.UseVisualStyleBackColor = True
        '
        'cmdFontStyle13
        '
        Me.cmdFontStyle13.Location = New System.Drawing.Point(631, 100)
        Me.cmdFontStyle13.Name = "cmdFontStyle13"
        Me.cmdFontStyle13.Size = New System.Drawing.Size(70, 25)
        Me.cmdFontStyle13.TabIndex = 9
        Me.cmdFontStyle13.Text = "Font Style"
        Me.cmdFontStyle13.UseVisualStyleBackColor = True
        '
        'cmdFontStyle19
        '
        Me.cmdFontStyle19.Location = New System.Drawing.Point(631, 257)
        Me.cmdFontStyle19.Name = "cmdFontStyle19"
        Me.cmdFontStyle19.Size = New System.Drawing.Size(70, 25)
        Me.cmdFontStyle19.TabIndex = 22
        Me.cmdFontStyle19.Text = "Font Style"
        Me.cmdFontStyle19.UseVisualStyleBackColor = True
        '
        'cmdFontStyle18
        '
        Me.cmdFontStyle18.Location = New System.Drawing.Point(631, 233)
        Me.cmdFontStyle18.Name = "cmdFontStyle18"
        Me.cmdFontStyle18.Size = New System.Drawing.Size(70, 25)
        Me.cmdFontStyle18.TabIndex = 20
        Me.cmdFontStyle18.Text = "Font Style"
        Me.cmdFontStyle18.UseVisualStyleBackColor = True
        '
        'cmdFontStyle17
        '
        Me.cmdFontStyle17.Location = New System.Drawing.Point(631, 209)
        Me.cmdFontStyle17.Name = "cmdFontStyle17"
        Me.cmdFontStyle17.Size = New System.Drawing.Size(70, 25)
        Me.cmdFontStyle17.TabIndex = 18
        Me.cmdFontStyle17.Text = "Font Style"
        Me.cmdFontStyle17.UseVisualStyleBackColor = True
        '
        'cmdFontStyle16
        '
        Me.cmdFontStyle16.Location = New System.Drawing.Point(631, 185)
        Me.cmdFontStyle16.Name = "cmdFontStyle16"
        Me.cmdFontStyle16.Size = New System.Drawing.Size(70, 25)
        Me.cmdFontStyle16.TabIndex = 16
        Me.cmdFontStyle16.Text = "Font Style"
        Me.cmdFontStyle16.UseVisualStyleBackColor = True
        '
        'cmdFontStyle15
        '
        Me.cmdFontStyle15.Location = New System.Drawing.Point(631, 161)
        Me.cmdFontStyle15.Name = "cmdFontStyle15"
        Me.cmdFontStyle15.Size = New System.Drawing.Size(70, 25)
        Me.cmdFontStyle15.TabIndex = 14
        Me.cmdFontStyle15.Text = "Font Style"
        Me.cmdFontStyle15.UseVisualStyleBackColor = True
        '
        'cmdFontStyle22
        '
        Me.cmdFontStyle22.Location = New System.Drawing.Point(1046, 227)
        Me.cmdFontStyle22.Name = "cmdFontStyle22"
        Me.cmdFontStyle22.Size = New System.Drawing.Size(70, 25)
        Me.cmdFontStyle22.TabIndex = 29
        Me.cmdFontStyle22.Text = "Font Style"
        Me.cmdFontStyle22.UseVisualStyleBackColor = True
        '
        'cmdFontStyle21
        '
        Me.cmdFontStyle21.Location = New System.Drawing.Point(1046, 202)
        Me.cmdFontStyle21.Name = "cmdFontStyle21"
        Me.cmdFontStyle21.Size = New System.Drawing.Size(70, 25)
        Me.cmdFontStyle21.TabIndex = 27
        Me.cmdFontStyle21.Text = "Font Style"
        Me.cmdFontStyle21.UseVisualStyleBackColor = True
        '
        'Label40
        '
        Me.Label40.AutoSize = True
        Me.Label40.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label40.Location = New System.Drawing.Point(6, 316)
        Me.Label40.Name = "Label40"
        Me.Label40.Size = New System.Drawing.Size(152, 16)
        Me.Label40.TabIndex = 15290
        Me.Label40.Text = "Print Receiver Signature"
        '
        'Button17
        '
        Me.Button17.Location = New System.Drawing.Point(513, 485)
        Me.Button17.Name = "Button17"
        Me.Button17.Size = New System.Drawing.Size(39, 23)
        Me.Button17.TabIndex = 60
        Me.Button17.Text = "Path"
        Me.Button17.UseVisualStyleBackColor = True
        Me.Button17.Visible = False
        '
        'Label89
        '
        Me.Label89.AutoSize = True
        Me.Label89.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label89.Location = New System.Drawing.Point(6, 489)
        Me.Label89.Name = "Label89"
        Me.Label89.Size = New System.Drawing.Size(46, 16)
        Me.Label89.TabIndex = 15280
        Me.Label89.Text = "Logo5"
        Me.Label89.Visible = False
        '
        'Button16
        '
        Me.Button16.Location = New System.Drawing.Point(513, 459)
        Me.Button16.Name = "Button16"
        Me.Button16.Size = New System.Drawing.Size(39, 23)
        Me.Button16.TabIndex = 54
        Me.Button16.Text = "Path"
        Me.Button16.UseVisualStyleBackColor = True
        Me.Button16.Visible = False
        '
        'Label84
        '
        Me.Label84.AutoSize = True
        Me.Label84.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label84.Location = New System.Drawing.Point(6, 463)
        Me.Label84.Name = "Label84"
        Me.Label84.Size = New System.Drawing.Size(46, 16)
        Me.Label84.TabIndex = 15271
        Me.Label84.Text = "Logo4"
        Me.Label84.Visible = False
        '
        'Button15
        '
        Me.Button15.Location = New System.Drawing.Point(513, 436)
        Me.Button15.Name = "Button15"
        Me.Button15.Size = New System.Drawing.Size(39, 23)
        Me.Button15.TabIndex = 48
        Me.Button15.Text = "Path"
        Me.Button15.UseVisualStyleBackColor = True
        Me.Button15.Visible = False
        '
        'Label79
        '
        Me.Label79.AutoSize = True
        Me.Label79.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label79.Location = New System.Drawing.Point(6, 439)
        Me.Label79.Name = "Label79"
        Me.Label79.Size = New System.Drawing.Size(46, 16)
        Me.Label79.TabIndex = 15262
        Me.Label79.Text = "Logo3"
        Me.Label79.Visible = False
        '
        'Button14
        '
        Me.Button14.Location = New System.Drawing.Point(513, 411)
        Me.Button14.Name = "Button14"
        Me.Button14.Size = New System.Drawing.Size(39, 23)
        Me.Button14.TabIndex = 42
        Me.Button14.Text = "Path"
        Me.Button14.UseVisualStyleBackColor = True
        Me.Button14.Visible = False
        '
        'Label74
        '
        Me.Label74.AutoSize = True
        Me.Label74.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label74.Location = New System.Drawing.Point(6, 415)
        Me.Label74.Name = "Label74"
        Me.Label74.Size = New System.Drawing.Size(46, 16)
        Me.Label74.TabIndex = 15253
        Me.Label74.Text = "Logo2"
        Me.Label74.Visible = False
        '
        'Button13
        '
        Me.Button13.Location = New System.Drawing.Point(513, 386)
        Me.Button13.Name = "Button13"
        Me.Button13.Size = New System.Drawing.Size(39, 23)
        Me.Button13.TabIndex = 36
        Me.Button13.Text = "Path"
        Me.Button13.UseVisualStyleBackColor = True
        Me.Button13.Visible = False
        '
        'Label68
        '
        Me.Label68.AutoSize = True
        Me.Label68.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label68.ForeColor = System.Drawing.Color.Crimson
        Me.Label68.Location = New System.Drawing.Point(746, 367)
        Me.Label68.Name = "Label68"
        Me.Label68.Size = New System.Drawing.Size(40, 16)
        Me.Label68.TabIndex = 15250
        Me.Label68.Text = "(inch)"
        Me.Label68.Visible = False
        '
        'Label69
        '
        Me.Label69.AutoSize = True
        Me.Label69.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label69.Location = New System.Drawing.Point(705, 367)
        Me.Label69.Name = "Label69"
        Me.Label69.Size = New System.Drawing.Size(42, 16)
        Me.Label69.TabIndex = 15249
        Me.Label69.Text = "Width"
        Me.Label69.Visible = False
        '
        'Label66
        '
        Me.Label66.AutoSize = True
        Me.Label66.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label66.ForeColor = System.Drawing.Color.Crimson
        Me.Label66.Location = New System.Drawing.Point(628, 367)
        Me.Label66.Name = "Label66"
        Me.Label66.Size = New System.Drawing.Size(40, 16)
        Me.Label66.TabIndex = 15247
        Me.Label66.Text = "(inch)"
        Me.Label66.Visible = False
        '
        'Label67
        '
        Me.Label67.AutoSize = True
        Me.Label67.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label67.Location = New System.Drawing.Point(579, 367)
        Me.Label67.Name = "Label67"
        Me.Label67.Size = New System.Drawing.Size(47, 16)
        Me.Label67.TabIndex = 15246
        Me.Label67.Text = "Height"
        Me.Label67.Visible = False
        '
        'Label65
        '
        Me.Label65.AutoSize = True
        Me.Label65.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label65.Location = New System.Drawing.Point(6, 390)
        Me.Label65.Name = "Label65"
        Me.Label65.Size = New System.Drawing.Size(46, 16)
        Me.Label65.TabIndex = 15243
        Me.Label65.Text = "Logo1"
        Me.Label65.Visible = False
        '
        'Label64
        '
        Me.Label64.AutoSize = True
        Me.Label64.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label64.ForeColor = System.Drawing.Color.Crimson
        Me.Label64.Location = New System.Drawing.Point(445, 365)
        Me.Label64.Name = "Label64"
        Me.Label64.Size = New System.Drawing.Size(54, 16)
        Me.Label64.TabIndex = 15242
        Me.Label64.Text = "(Max. 5)"
        Me.Label64.Visible = False
        '
        'Label63
        '
        Me.Label63.AutoSize = True
        Me.Label63.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label63.Location = New System.Drawing.Point(313, 366)
        Me.Label63.Name = "Label63"
        Me.Label63.Size = New System.Drawing.Size(84, 16)
        Me.Label63.TabIndex = 15241
        Me.Label63.Text = "No. of Logos"
        Me.Label63.Visible = False
        '
        'Label62
        '
        Me.Label62.AutoSize = True
        Me.Label62.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label62.Location = New System.Drawing.Point(6, 365)
        Me.Label62.Name = "Label62"
        Me.Label62.Size = New System.Drawing.Size(187, 16)
        Me.Label62.TabIndex = 15239
        Me.Label62.Text = "Print Company Logo In Bottom"
        '
        'Label61
        '
        Me.Label61.AutoSize = True
        Me.Label61.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label61.Location = New System.Drawing.Point(6, 341)
        Me.Label61.Name = "Label61"
        Me.Label61.Size = New System.Drawing.Size(128, 16)
        Me.Label61.TabIndex = 15236
        Me.Label61.Text = "Print Daily Message"
        '
        'CheckBoxTermsCondition
        '
        Me.CheckBoxTermsCondition.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.CheckBoxTermsCondition.Location = New System.Drawing.Point(78, 166)
        Me.CheckBoxTermsCondition.Name = "CheckBoxTermsCondition"
        Me.CheckBoxTermsCondition.Size = New System.Drawing.Size(23, 26)
        Me.CheckBoxTermsCondition.TabIndex = 12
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
        'CheckBoxBank
        '
        Me.CheckBoxBank.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.CheckBoxBank.Location = New System.Drawing.Point(79, 99)
        Me.CheckBoxBank.Name = "CheckBoxBank"
        Me.CheckBoxBank.Size = New System.Drawing.Size(30, 26)
        Me.CheckBoxBank.TabIndex = 7
        Me.CheckBoxBank.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.CheckBoxBank.TextControl = "N"
        Me.CheckBoxBank.TextDecimalLen = 2
        Me.CheckBoxBank.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.CheckBoxBank.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.CheckBoxBank.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.CheckBoxBank.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.CheckBoxBank.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.CheckBoxBank.TextLocked = CybeVia.TextLocked.LockFalse
        Me.CheckBoxBank.TextMaxLength = 0
        Me.CheckBoxBank.TextPasswordChar = Nothing
        '
        'CheckBoxSignatory
        '
        Me.CheckBoxSignatory.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.CheckBoxSignatory.Location = New System.Drawing.Point(797, 166)
        Me.CheckBoxSignatory.Name = "CheckBoxSignatory"
        Me.CheckBoxSignatory.Size = New System.Drawing.Size(23, 26)
        Me.CheckBoxSignatory.TabIndex = 25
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
        'CheckBoxDeclartion
        '
        Me.CheckBoxDeclartion.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.CheckBoxDeclartion.Location = New System.Drawing.Point(79, 13)
        Me.CheckBoxDeclartion.Name = "CheckBoxDeclartion"
        Me.CheckBoxDeclartion.Size = New System.Drawing.Size(23, 26)
        Me.CheckBoxDeclartion.TabIndex = 0
        Me.CheckBoxDeclartion.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.CheckBoxDeclartion.TextControl = "N"
        Me.CheckBoxDeclartion.TextDecimalLen = 2
        Me.CheckBoxDeclartion.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.CheckBoxDeclartion.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.CheckBoxDeclartion.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.CheckBoxDeclartion.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.CheckBoxDeclartion.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.CheckBoxDeclartion.TextLocked = CybeVia.TextLocked.LockFalse
        Me.CheckBoxDeclartion.TextMaxLength = 0
        Me.CheckBoxDeclartion.TextPasswordChar = Nothing
        '
        'txtFooterLogoLeft5
        '
        Me.txtFooterLogoLeft5.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtFooterLogoLeft5.Location = New System.Drawing.Point(976, 485)
        Me.txtFooterLogoLeft5.Name = "txtFooterLogoLeft5"
        Me.txtFooterLogoLeft5.Size = New System.Drawing.Size(61, 24)
        Me.txtFooterLogoLeft5.TabIndex = 64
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
        Me.txtFooterLogoLeft4.Location = New System.Drawing.Point(976, 460)
        Me.txtFooterLogoLeft4.Name = "txtFooterLogoLeft4"
        Me.txtFooterLogoLeft4.Size = New System.Drawing.Size(61, 24)
        Me.txtFooterLogoLeft4.TabIndex = 58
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
        Me.txtFooterLogoLeft3.Location = New System.Drawing.Point(976, 436)
        Me.txtFooterLogoLeft3.Name = "txtFooterLogoLeft3"
        Me.txtFooterLogoLeft3.Size = New System.Drawing.Size(61, 24)
        Me.txtFooterLogoLeft3.TabIndex = 52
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
        Me.txtFooterLogoLeft2.Location = New System.Drawing.Point(976, 412)
        Me.txtFooterLogoLeft2.Name = "txtFooterLogoLeft2"
        Me.txtFooterLogoLeft2.Size = New System.Drawing.Size(61, 24)
        Me.txtFooterLogoLeft2.TabIndex = 46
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
        Me.txtFooterLogoTop5.Location = New System.Drawing.Point(837, 485)
        Me.txtFooterLogoTop5.Name = "txtFooterLogoTop5"
        Me.txtFooterLogoTop5.Size = New System.Drawing.Size(61, 24)
        Me.txtFooterLogoTop5.TabIndex = 63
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
        Me.txtFooterLogoTop4.Location = New System.Drawing.Point(837, 460)
        Me.txtFooterLogoTop4.Name = "txtFooterLogoTop4"
        Me.txtFooterLogoTop4.Size = New System.Drawing.Size(61, 24)
        Me.txtFooterLogoTop4.TabIndex = 57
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
        Me.txtFooterLogoTop3.Location = New System.Drawing.Point(837, 436)
        Me.txtFooterLogoTop3.Name = "txtFooterLogoTop3"
        Me.txtFooterLogoTop3.Size = New System.Drawing.Size(61, 24)
        Me.txtFooterLogoTop3.TabIndex = 51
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
        Me.txtFooterLogoTop2.Location = New System.Drawing.Point(837, 412)
        Me.txtFooterLogoTop2.Name = "txtFooterLogoTop2"
        Me.txtFooterLogoTop2.Size = New System.Drawing.Size(61, 24)
        Me.txtFooterLogoTop2.TabIndex = 45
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
        Me.txtFooterLogoLeft1.Location = New System.Drawing.Point(976, 388)
        Me.txtFooterLogoLeft1.Name = "txtFooterLogoLeft1"
        Me.txtFooterLogoLeft1.Size = New System.Drawing.Size(61, 24)
        Me.txtFooterLogoLeft1.TabIndex = 40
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
        Me.txtFooterLogoTop1.Location = New System.Drawing.Point(837, 388)
        Me.txtFooterLogoTop1.Name = "txtFooterLogoTop1"
        Me.txtFooterLogoTop1.Size = New System.Drawing.Size(61, 24)
        Me.txtFooterLogoTop1.TabIndex = 39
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
        Me.txtDailyMessageCaption.Location = New System.Drawing.Point(235, 339)
        Me.txtDailyMessageCaption.Name = "txtDailyMessageCaption"
        Me.txtDailyMessageCaption.Size = New System.Drawing.Size(162, 24)
        Me.txtDailyMessageCaption.TabIndex = 32
        Me.txtDailyMessageCaption.TextControl = ""
        Me.txtDailyMessageCaption.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.txtDailyMessageCaption.TextListHeight = 114
        Me.txtDailyMessageCaption.Visible = False
        '
        'txtFooterLogoPath5
        '
        Me.txtFooterLogoPath5.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtFooterLogoPath5.Location = New System.Drawing.Point(57, 485)
        Me.txtFooterLogoPath5.Name = "txtFooterLogoPath5"
        Me.txtFooterLogoPath5.Size = New System.Drawing.Size(451, 24)
        Me.txtFooterLogoPath5.TabIndex = 59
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
        Me.txtFooterLogoPath3.Location = New System.Drawing.Point(57, 436)
        Me.txtFooterLogoPath3.Name = "txtFooterLogoPath3"
        Me.txtFooterLogoPath3.Size = New System.Drawing.Size(451, 24)
        Me.txtFooterLogoPath3.TabIndex = 47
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
        Me.txtFooterLogoPath2.Location = New System.Drawing.Point(57, 412)
        Me.txtFooterLogoPath2.Name = "txtFooterLogoPath2"
        Me.txtFooterLogoPath2.Size = New System.Drawing.Size(451, 24)
        Me.txtFooterLogoPath2.TabIndex = 41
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
        Me.txtFooterLogoPath1.Location = New System.Drawing.Point(57, 388)
        Me.txtFooterLogoPath1.Name = "txtFooterLogoPath1"
        Me.txtFooterLogoPath1.Size = New System.Drawing.Size(451, 24)
        Me.txtFooterLogoPath1.TabIndex = 35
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
        Me.txtFooterLogoPath4.Location = New System.Drawing.Point(57, 460)
        Me.txtFooterLogoPath4.Name = "txtFooterLogoPath4"
        Me.txtFooterLogoPath4.Size = New System.Drawing.Size(451, 24)
        Me.txtFooterLogoPath4.TabIndex = 53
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
        Me.txtPrintReceiver.Location = New System.Drawing.Point(206, 313)
        Me.txtPrintReceiver.Name = "txtPrintReceiver"
        Me.txtPrintReceiver.Size = New System.Drawing.Size(23, 26)
        Me.txtPrintReceiver.TabIndex = 30
        Me.txtPrintReceiver.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtPrintReceiver.TextControl = "N"
        Me.txtPrintReceiver.TextDecimalLen = 2
        Me.txtPrintReceiver.TextListLocked = CybeVia.TextListLocked.LockFalse
    End Sub

End Class
