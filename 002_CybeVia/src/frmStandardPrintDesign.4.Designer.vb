Partial Class frmStandardPrintDesign
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart3()


        '
        'txtPrintChallan
        '
        Me.txtPrintChallan.Size = New System.Drawing.Size(23, 23)
        Me.txtPrintChallan.TabIndex = 50
        Me.txtPrintChallan.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtPrintChallan.TextControl = "N"
        Me.txtPrintChallan.TextDecimalLen = 2
        Me.txtPrintChallan.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtPrintChallan.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtPrintChallan.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtPrintChallan.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtPrintChallan.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtPrintChallan.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtPrintChallan.TextMaxLength = 0
        Me.txtPrintChallan.TextPasswordChar = Nothing
        '
        'Label122
        '
        Me.Label122.AutoSize = True
        Me.Label122.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label122.Location = New System.Drawing.Point(236, 386)
        Me.Label122.Name = "Label122"
        Me.Label122.Size = New System.Drawing.Size(140, 16)
        Me.Label122.TabIndex = 15325
        Me.Label122.Text = "Print Invoice Due Date"
        '
        'Label121
        '
        Me.Label121.AutoSize = True
        Me.Label121.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label121.Location = New System.Drawing.Point(237, 480)
        Me.Label121.Name = "Label121"
        Me.Label121.Size = New System.Drawing.Size(121, 16)
        Me.Label121.TabIndex = 15323
        Me.Label121.Text = "Print Party Balance"
        '
        'Label120
        '
        Me.Label120.AutoSize = True
        Me.Label120.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label120.Location = New System.Drawing.Point(237, 456)
        Me.Label120.Name = "Label120"
        Me.Label120.Size = New System.Drawing.Size(121, 16)
        Me.Label120.TabIndex = 15321
        Me.Label120.Text = "Print Page Number"
        '
        'Label119
        '
        Me.Label119.AutoSize = True
        Me.Label119.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label119.Location = New System.Drawing.Point(237, 432)
        Me.Label119.Name = "Label119"
        Me.Label119.Size = New System.Drawing.Size(145, 16)
        Me.Label119.TabIndex = 15319
        Me.Label119.Text = "Print Quatation Number"
        '
        'Label118
        '
        Me.Label118.AutoSize = True
        Me.Label118.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label118.Location = New System.Drawing.Point(237, 409)
        Me.Label118.Name = "Label118"
        Me.Label118.Size = New System.Drawing.Size(122, 16)
        Me.Label118.TabIndex = 15317
        Me.Label118.Text = "Print Order Number"
        '
        'Label117
        '
        Me.Label117.AutoSize = True
        Me.Label117.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label117.Location = New System.Drawing.Point(6, 505)
        Me.Label117.Name = "Label117"
        Me.Label117.Size = New System.Drawing.Size(133, 16)
        Me.Label117.TabIndex = 15315
        Me.Label117.Text = "Print Challan Number"
        '
        'Label116
        '
        Me.Label116.AutoSize = True
        Me.Label116.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label116.Location = New System.Drawing.Point(6, 480)
        Me.Label116.Name = "Label116"
        Me.Label116.Size = New System.Drawing.Size(92, 16)
        Me.Label116.TabIndex = 15313
        Me.Label116.Text = "Print Narration"
        '
        'Label115
        '
        Me.Label115.AutoSize = True
        Me.Label115.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label115.Location = New System.Drawing.Point(6, 456)
        Me.Label115.Name = "Label115"
        Me.Label115.Size = New System.Drawing.Size(174, 16)
        Me.Label115.TabIndex = 15311
        Me.Label115.Text = "Print Voucher Creation Time"
        '
        'Label114
        '
        Me.Label114.AutoSize = True
        Me.Label114.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label114.Location = New System.Drawing.Point(6, 432)
        Me.Label114.Name = "Label114"
        Me.Label114.Size = New System.Drawing.Size(127, 16)
        Me.Label114.TabIndex = 15309
        Me.Label114.Text = "Print Optional Fields"
        '
        'Label113
        '
        Me.Label113.AutoSize = True
        Me.Label113.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label113.Location = New System.Drawing.Point(6, 409)
        Me.Label113.Name = "Label113"
        Me.Label113.Size = New System.Drawing.Size(140, 16)
        Me.Label113.TabIndex = 15307
        Me.Label113.Text = "Print Transport Details"
        '
        'Label112
        '
        Me.Label112.AutoSize = True
        Me.Label112.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label112.Location = New System.Drawing.Point(6, 386)
        Me.Label112.Name = "Label112"
        Me.Label112.Size = New System.Drawing.Size(170, 16)
        Me.Label112.TabIndex = 15305
        Me.Label112.Text = "Print Seperate Billing Detail"
        '
        'Label111
        '
        Me.Label111.AutoSize = True
        Me.Label111.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label111.Location = New System.Drawing.Point(15, 340)
        Me.Label111.Name = "Label111"
        Me.Label111.Size = New System.Drawing.Size(108, 16)
        Me.Label111.TabIndex = 15295
        Me.Label111.Text = "Company Desc2"
        '
        'Label110
        '
        Me.Label110.AutoSize = True
        Me.Label110.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label110.Location = New System.Drawing.Point(15, 316)
        Me.Label110.Name = "Label110"
        Me.Label110.Size = New System.Drawing.Size(108, 16)
        Me.Label110.TabIndex = 15292
        Me.Label110.Text = "Company Desc1"
        '
        'Label109
        '
        Me.Label109.AutoSize = True
        Me.Label109.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label109.Location = New System.Drawing.Point(15, 292)
        Me.Label109.Name = "Label109"
        Me.Label109.Size = New System.Drawing.Size(105, 16)
        Me.Label109.TabIndex = 15289
        Me.Label109.Text = "Statutory Details"
        '
        'Label108
        '
        Me.Label108.AutoSize = True
        Me.Label108.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label108.Location = New System.Drawing.Point(15, 268)
        Me.Label108.Name = "Label108"
        Me.Label108.Size = New System.Drawing.Size(112, 16)
        Me.Label108.TabIndex = 15286
        Me.Label108.Text = "Mobile and Email"
        '
        'Label107
        '
        Me.Label107.AutoSize = True
        Me.Label107.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label107.Location = New System.Drawing.Point(15, 244)
        Me.Label107.Name = "Label107"
        Me.Label107.Size = New System.Drawing.Size(66, 16)
        Me.Label107.TabIndex = 15283
        Me.Label107.Text = "Address2"
        '
        'Label106
        '
        Me.Label106.AutoSize = True
        Me.Label106.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label106.Location = New System.Drawing.Point(15, 220)
        Me.Label106.Name = "Label106"
        Me.Label106.Size = New System.Drawing.Size(66, 16)
        Me.Label106.TabIndex = 15280
        Me.Label106.Text = "Address1"
        '
        'cmdFontStyle3
        '
        Me.cmdFontStyle3.Location = New System.Drawing.Point(990, 217)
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
        Me.Label104.Location = New System.Drawing.Point(234, 155)
        Me.Label104.Name = "Label104"
        Me.Label104.Size = New System.Drawing.Size(122, 16)
        Me.Label104.TabIndex = 15274
        Me.Label104.Text = "No. of Lines to Skip"
        '
        'Label103
        '
        Me.Label103.AutoSize = True
        Me.Label103.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label103.Location = New System.Drawing.Point(9, 155)
        Me.Label103.Name = "Label103"
        Me.Label103.Size = New System.Drawing.Size(123, 16)
        Me.Label103.TabIndex = 15273
        Me.Label103.Text = "Pre Printed Header"
        '
        'Label98
        '
        Me.Label98.AutoSize = True
        Me.Label98.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label98.ForeColor = System.Drawing.Color.Crimson
        Me.Label98.Location = New System.Drawing.Point(1034, 126)
        Me.Label98.Name = "Label98"
        Me.Label98.Size = New System.Drawing.Size(32, 16)
        Me.Label98.TabIndex = 15268
        Me.Label98.Text = "inch"
        Me.Label98.Visible = False
        '
        'Label99
        '
        Me.Label99.AutoSize = True
        Me.Label99.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label99.Location = New System.Drawing.Point(928, 127)
        Me.Label99.Name = "Label99"
        Me.Label99.Size = New System.Drawing.Size(42, 16)
        Me.Label99.TabIndex = 15267
        Me.Label99.Text = "Width"
        Me.Label99.Visible = False
        '
        'Label100
        '
        Me.Label100.AutoSize = True
        Me.Label100.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label100.ForeColor = System.Drawing.Color.Crimson
        Me.Label100.Location = New System.Drawing.Point(891, 127)
        Me.Label100.Name = "Label100"
        Me.Label100.Size = New System.Drawing.Size(32, 16)
        Me.Label100.TabIndex = 15266
        Me.Label100.Text = "inch"
        Me.Label100.Visible = False
        '
        'Label101
        '
        Me.Label101.AutoSize = True
        Me.Label101.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label101.Location = New System.Drawing.Point(778, 127)
        Me.Label101.Name = "Label101"
        Me.Label101.Size = New System.Drawing.Size(47, 16)
        Me.Label101.TabIndex = 15265
        Me.Label101.Text = "Height"
        Me.Label101.Visible = False
        '
        'Label93
        '
        Me.Label93.AutoSize = True
        Me.Label93.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label93.ForeColor = System.Drawing.Color.Crimson
        Me.Label93.Location = New System.Drawing.Point(1034, 100)
        Me.Label93.Name = "Label93"
        Me.Label93.Size = New System.Drawing.Size(32, 16)
        Me.Label93.TabIndex = 15259
        Me.Label93.Text = "inch"
        Me.Label93.Visible = False
        '
        'Label94
        '
        Me.Label94.AutoSize = True
        Me.Label94.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label94.Location = New System.Drawing.Point(926, 101)
        Me.Label94.Name = "Label94"
        Me.Label94.Size = New System.Drawing.Size(42, 16)
        Me.Label94.TabIndex = 15258
        Me.Label94.Text = "Width"
        Me.Label94.Visible = False
        '
        'Label95
        '
        Me.Label95.AutoSize = True
        Me.Label95.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label95.ForeColor = System.Drawing.Color.Crimson
        Me.Label95.Location = New System.Drawing.Point(891, 101)
        Me.Label95.Name = "Label95"
        Me.Label95.Size = New System.Drawing.Size(32, 16)
        Me.Label95.TabIndex = 15257
        Me.Label95.Text = "inch"
        Me.Label95.Visible = False
        '
        'Label96
        '
        Me.Label96.AutoSize = True
        Me.Label96.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label96.Location = New System.Drawing.Point(777, 101)
        Me.Label96.Name = "Label96"
        Me.Label96.Size = New System.Drawing.Size(47, 16)
        Me.Label96.TabIndex = 15256
        Me.Label96.Text = "Height"
        Me.Label96.Visible = False
        '
        'Label92
        '
        Me.Label92.AutoSize = True
        Me.Label92.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label92.Location = New System.Drawing.Point(9, 128)
        Me.Label92.Name = "Label92"
        Me.Label92.Size = New System.Drawing.Size(192, 16)
        Me.Label92.TabIndex = 15094
        Me.Label92.Text = "Print Logo on Right Left Column"
        '
        'Label91
        '
        Me.Label91.AutoSize = True
        Me.Label91.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label91.Location = New System.Drawing.Point(9, 102)
        Me.Label91.Name = "Label91"
        Me.Label91.Size = New System.Drawing.Size(186, 16)
        Me.Label91.TabIndex = 15092
        Me.Label91.Text = "Print Logo on Top Left Column"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(741, 54)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(150, 16)
        Me.Label3.TabIndex = 15090
        Me.Label3.Text = "Print Invoice Copy Type"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(14, 64)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(69, 16)
        Me.Label2.TabIndex = 15089
        Me.Label2.Text = "and Value"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(12, 47)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(54, 16)
        Me.Label1.TabIndex = 15088
        Me.Label1.Text = "Caption"
        '
        'KpGroup4
        '
        Me.KpGroup4.Location = New System.Drawing.Point(418, 28)
        Me.KpGroup4.Name = "KpGroup4"
        Me.KpGroup4.Size = New System.Drawing.Size(313, 71)
        Me.KpGroup4.TabIndex = 300000
        Me.KpGroup4.TabStop = False
        Me.KpGroup4.TextControl = "Value On Top Invoice Heading"
        '
        'KpGroup3
        '
        Me.KpGroup3.Location = New System.Drawing.Point(733, 28)
        Me.KpGroup3.Name = "KpGroup3"
        Me.KpGroup3.Size = New System.Drawing.Size(270, 70)
        Me.KpGroup3.TabIndex = 2
        Me.KpGroup3.TabStop = False
        Me.KpGroup3.TextControl = "Value On Top Right Column"
        '
        'KpGroup2
        '
        Me.KpGroup2.Location = New System.Drawing.Point(6, 28)
        Me.KpGroup2.Name = "KpGroup2"
        Me.KpGroup2.Size = New System.Drawing.Size(414, 71)
        Me.KpGroup2.TabIndex = 1
        Me.KpGroup2.TabStop = False
        Me.KpGroup2.TextControl = "Value On Top Left Column "
        '
        'KpGroup5
        '
        Me.KpGroup5.Location = New System.Drawing.Point(7, 176)
        Me.KpGroup5.Name = "KpGroup5"
        Me.KpGroup5.Size = New System.Drawing.Size(1067, 197)
        Me.KpGroup5.TabIndex = 15276
        Me.KpGroup5.TabStop = False
        Me.KpGroup5.TextControl = "Invoice Header Information"
        '
        'KpGroup1
        '
        Me.KpGroup1.Location = New System.Drawing.Point(1, -1)
        Me.KpGroup1.Name = "KpGroup1"
        Me.KpGroup1.Size = New System.Drawing.Size(1087, 383)
        Me.KpGroup1.TabIndex = 1000
        Me.KpGroup1.TabStop = False
        Me.KpGroup1.TextControl = "Invoice Header"
        '
        'TabPage2
        '
        Me.TabPage2.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.TabPage2.Controls.Add(Me.PickChooseColor)
        Me.TabPage2.Controls.Add(Me.BtnChangeColor)
        Me.TabPage2.Controls.Add(Me.Label18)
        Me.TabPage2.Controls.Add(Me.txtBodyHdrColor)
        Me.TabPage2.Controls.Add(Me.txtPrintSummary)
        Me.TabPage2.Controls.Add(Me.txtWaterMarkupStyle)
        Me.TabPage2.Controls.Add(Me.lblTaxWidth)
        Me.TabPage2.Controls.Add(Me.lblItemWidth)
        Me.TabPage2.Controls.Add(Me.Label8)
        Me.TabPage2.Controls.Add(Me.Label7)
        Me.TabPage2.Controls.Add(Me.Label5)
        Me.TabPage2.Controls.Add(Me.Label4)
        Me.TabPage2.Controls.Add(Me.RadioButton2)
        Me.TabPage2.Controls.Add(Me.RadioButton1)
        Me.TabPage2.Controls.Add(Me.Label127)
        Me.TabPage2.Controls.Add(Me.lblS39)
        Me.TabPage2.Controls.Add(Me.Button4)
        Me.TabPage2.Controls.Add(Me.Button1)
        Me.TabPage2.Controls.Add(Me.Button10)
        Me.TabPage2.Controls.Add(Me.cmdFontStyle9)
        Me.TabPage2.Controls.Add(Me.lblS38)
        Me.TabPage2.Controls.Add(Me.lblS37)
        Me.TabPage2.Controls.Add(Me.lblS19)
        Me.TabPage2.Controls.Add(Me.lblS36)
        Me.TabPage2.Controls.Add(Me.lblS35)
        Me.TabPage2.Controls.Add(Me.lblS32)
        Me.TabPage2.Controls.Add(Me.lblS31)
        Me.TabPage2.Controls.Add(Me.lblS34)
        Me.TabPage2.Controls.Add(Me.lblS33)
        Me.TabPage2.Controls.Add(Me.Label60)
        Me.TabPage2.Controls.Add(Me.Label59)
        Me.TabPage2.Controls.Add(Me.lblS41)
        Me.TabPage2.Controls.Add(Me.Label57)
        Me.TabPage2.Controls.Add(Me.Label56)
        Me.TabPage2.Controls.Add(Me.Label55)
        Me.TabPage2.Controls.Add(Me.Label54)
        Me.TabPage2.Controls.Add(Me.Label53)
        Me.TabPage2.Controls.Add(Me.lblS40)
        Me.TabPage2.Controls.Add(Me.Label51)
        Me.TabPage2.Controls.Add(Me.Label50)
        Me.TabPage2.Controls.Add(Me.Label49)
        Me.TabPage2.Controls.Add(Me.lblTotalWidth)
        Me.TabPage2.Controls.Add(Me.Label46)
        Me.TabPage2.Controls.Add(Me.Label47)
        Me.TabPage2.Controls.Add(Me.Label44)
        Me.TabPage2.Controls.Add(Me.Label45)
        Me.TabPage2.Controls.Add(Me.Label43)
        Me.TabPage2.Controls.Add(Me.lblS30)
        Me.TabPage2.Controls.Add(Me.lblS10)
        Me.TabPage2.Controls.Add(Me.Label32)
        Me.TabPage2.Controls.Add(Me.Label31)
        Me.TabPage2.Controls.Add(Me.lblS29)
        Me.TabPage2.Controls.Add(Me.lblS20)
        Me.TabPage2.Controls.Add(Me.lblS21)
        Me.TabPage2.Controls.Add(Me.lblS22)
        Me.TabPage2.Controls.Add(Me.lblS23)
        Me.TabPage2.Controls.Add(Me.lblS24)
        Me.TabPage2.Controls.Add(Me.lblS25)
        Me.TabPage2.Controls.Add(Me.lblS26)
        Me.TabPage2.Controls.Add(Me.lblS27)
        Me.TabPage2.Controls.Add(Me.lblS28)
        Me.TabPage2.Controls.Add(Me.lblS11)
        Me.TabPage2.Controls.Add(Me.lblS2)
        Me.TabPage2.Controls.Add(Me.lblS12)
        Me.TabPage2.Controls.Add(Me.lblS3)
        Me.TabPage2.Controls.Add(Me.lblS13)
        Me.TabPage2.Controls.Add(Me.lblS4)
        Me.TabPage2.Controls.Add(Me.lblS14)
        Me.TabPage2.Controls.Add(Me.lblS5)
        Me.TabPage2.Controls.Add(Me.lblS15)
        Me.TabPage2.Controls.Add(Me.lblS6)
        Me.TabPage2.Controls.Add(Me.lblS16)
        Me.TabPage2.Controls.Add(Me.lblS7)
        Me.TabPage2.Controls.Add(Me.lblS17)
        Me.TabPage2.Controls.Add(Me.lblS8)
        Me.TabPage2.Controls.Add(Me.lblS18)
        Me.TabPage2.Controls.Add(Me.lblS9)
        Me.TabPage2.Controls.Add(Me.lblS1)
        Me.TabPage2.Controls.Add(Me.KpTextBox10)
        Me.TabPage2.Controls.Add(Me.KpTextBox9)
        Me.TabPage2.Controls.Add(Me.CheckBoxGSTColumns)
        Me.TabPage2.Controls.Add(Me.txtItmAddFld)
        Me.TabPage2.Controls.Add(Me.txtTaxSummary)
        Me.TabPage2.Controls.Add(Me.txtItmBatchWise)
        Me.TabPage2.Controls.Add(Me.txtWaterMark)
        Me.TabPage2.Controls.Add(Me.txtPrintWaterMarkup)
        Me.TabPage2.Controls.Add(Me.txtSerialNoWise)
        Me.TabPage2.Controls.Add(Me.txtBillSunSubTotal)
        Me.TabPage2.Controls.Add(Me.txtParameterWise)
        Me.TabPage2.Controls.Add(Me.txtItmDescription)
        Me.TabPage2.Controls.Add(Me.txtZeroAmtBSundry)
        Me.TabPage2.Controls.Add(Me.txtZeroAmtItems)
        Me.TabPage2.Controls.Add(Me.txtCessAmt)
        Me.TabPage2.Controls.Add(Me.txtCessAmtChr)
        Me.TabPage2.Controls.Add(Me.txtCessPer)
        Me.TabPage2.Controls.Add(Me.txtCessPerChr)
        Me.TabPage2.Controls.Add(Me.KpGroup6)
        Me.TabPage2.Controls.Add(Me.txtIGSTAmt)
        Me.TabPage2.Controls.Add(Me.txtIGSTAmtChr)
        Me.TabPage2.Controls.Add(Me.txtIGSTPer)
        Me.TabPage2.Controls.Add(Me.txtIGSTPerChr)
        Me.TabPage2.Controls.Add(Me.txtCGSTAmt)
        Me.TabPage2.Controls.Add(Me.txtCGSTAmtChr)
        Me.TabPage2.Controls.Add(Me.txtCGSTPer)
        Me.TabPage2.Controls.Add(Me.txtCGSTPerChr)
        Me.TabPage2.Controls.Add(Me.txtSGSTAmt)
        Me.TabPage2.Controls.Add(Me.txtSGSTAmtChr)
        Me.TabPage2.Controls.Add(Me.txtSGSTPer)
        Me.TabPage2.Controls.Add(Me.txtSGSTPerChr)
        Me.TabPage2.Controls.Add(Me.KpGroup19)
        Me.TabPage2.Controls.Add(Me.KpGroup18)
        Me.TabPage2.Controls.Add(Me.KpGroup17)
        Me.TabPage2.Controls.Add(Me.txtAmount)
        Me.TabPage2.Controls.Add(Me.txtAmtChr)
        Me.TabPage2.Controls.Add(Me.txtAmtBefTax)
        Me.TabPage2.Controls.Add(Me.txtAmtBefTaxChr)
        Me.TabPage2.Controls.Add(Me.txtOptionalFld2)
        Me.TabPage2.Controls.Add(Me.txtItmOpt2Chr)
        Me.TabPage2.Controls.Add(Me.txtNetPrice)
        Me.TabPage2.Controls.Add(Me.txtNetPriceChr)
        Me.TabPage2.Controls.Add(Me.txtItemConFactor2)
        Me.TabPage2.Controls.Add(Me.txtItmConFac2Chr)
        Me.TabPage2.Controls.Add(Me.txtItmMrp)
        Me.TabPage2.Controls.Add(Me.txtItmMRPChr)
        Me.TabPage2.Controls.Add(Me.txtListPrice)
        Me.TabPage2.Controls.Add(Me.txtItmListPricechr)
        Me.TabPage2.Controls.Add(Me.txtDiscPer)
        Me.TabPage2.Controls.Add(Me.txtItmDisPerChr)
        Me.TabPage2.Controls.Add(Me.txtDisAmt)
        Me.TabPage2.Controls.Add(Me.txtItmDisAmtChr)
        Me.TabPage2.Controls.Add(Me.txtTotalDisaamt)
        Me.TabPage2.Controls.Add(Me.txtTotalDisAmtChr)
        Me.TabPage2.Controls.Add(Me.txtMarkupPer)
        Me.TabPage2.Controls.Add(Me.txtMarkupChr)
        Me.TabPage2.Controls.Add(Me.txtMarkupAmt)
        Me.TabPage2.Controls.Add(Me.txtMarkupAmtChr)
        Me.TabPage2.Controls.Add(Me.txtTotalMarkupAmt)
        Me.TabPage2.Controls.Add(Me.txtTotalMarkupChr)
        Me.TabPage2.Controls.Add(Me.txtItemQty)
        Me.TabPage2.Controls.Add(Me.txtItmQtyChr)
        Me.TabPage2.Controls.Add(Me.txtItmPrintName)
        Me.TabPage2.Controls.Add(Me.txtPrintName)
        Me.TabPage2.Controls.Add(Me.txtItemUnit)
        Me.TabPage2.Controls.Add(Me.txtItmUnitChr)
        Me.TabPage2.Controls.Add(Me.txtItemName)
        Me.TabPage2.Controls.Add(Me.txtItmNameChr)
        Me.TabPage2.Controls.Add(Me.txtItemAltQty)
        Me.TabPage2.Controls.Add(Me.txtAltQtyChr)
        Me.TabPage2.Controls.Add(Me.txtItemAlias)
        Me.TabPage2.Controls.Add(Me.txtItmAliasChr)
        Me.TabPage2.Controls.Add(Me.txtItemAltUnit)
        Me.TabPage2.Controls.Add(Me.txtAltUnitChr)
        Me.TabPage2.Controls.Add(Me.txtItemHSNCode)
        Me.TabPage2.Controls.Add(Me.txtItmHSNChr)
        Me.TabPage2.Controls.Add(Me.txtItemAltQtyPrice)
        Me.TabPage2.Controls.Add(Me.txtAltQtyPriceChr)
        Me.TabPage2.Controls.Add(Me.txtSubCommCode)
        Me.TabPage2.Controls.Add(Me.txtSubCommChr)
        Me.TabPage2.Controls.Add(Me.txtItemSubQty)
        Me.TabPage2.Controls.Add(Me.txtItmSubChr)
        Me.TabPage2.Controls.Add(Me.txtItemTaxRate)
        Me.TabPage2.Controls.Add(Me.txtItmTaxRateChr)
        Me.TabPage2.Controls.Add(Me.txtItemSubUnit)
        Me.TabPage2.Controls.Add(Me.txtItmSubUnitChr)
        Me.TabPage2.Controls.Add(Me.txtItemAddField)
        Me.TabPage2.Controls.Add(Me.txtItmAddfldchr)
        Me.TabPage2.Controls.Add(Me.txtItemConFactor1)
        Me.TabPage2.Controls.Add(Me.txtItmConFac1Chr)
        Me.TabPage2.Controls.Add(Me.txtOptionalFld1)
        Me.TabPage2.Controls.Add(Me.txtItmOpt1Chr)
        Me.TabPage2.Controls.Add(Me.txtSrnoCaption)
        Me.TabPage2.Controls.Add(Me.txtSrno)
        Me.TabPage2.Controls.Add(Me.KpGroup12)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(1132, 550)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Invoice Body"
        '
        'PickChooseColor
        '
        Me.PickChooseColor.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.PickChooseColor.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PickChooseColor.Location = New System.Drawing.Point(948, 477)
        Me.PickChooseColor.Name = "PickChooseColor"
        Me.PickChooseColor.Size = New System.Drawing.Size(45, 19)
        Me.PickChooseColor.TabIndex = 15284
        Me.PickChooseColor.TabStop = False
        '
        'BtnChangeColor
        '
        Me.BtnChangeColor.Location = New System.Drawing.Point(1008, 477)
        Me.BtnChangeColor.Name = "BtnChangeColor"
        Me.BtnChangeColor.Size = New System.Drawing.Size(90, 25)
        Me.BtnChangeColor.TabIndex = 105
        Me.BtnChangeColor.Text = "Choose Color"
        Me.BtnChangeColor.UseVisualStyleBackColor = True
        Me.BtnChangeColor.Visible = False
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label18.Location = New System.Drawing.Point(732, 480)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(144, 16)
        Me.Label18.TabIndex = 15283
        Me.Label18.Text = "Fill Body Header Color"
        '
        'txtBodyHdrColor
        '
        Me.txtBodyHdrColor.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtBodyHdrColor.Location = New System.Drawing.Point(919, 477)
        Me.txtBodyHdrColor.Name = "txtBodyHdrColor"
        Me.txtBodyHdrColor.Size = New System.Drawing.Size(23, 23)
        Me.txtBodyHdrColor.TabIndex = 104
        Me.txtBodyHdrColor.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtBodyHdrColor.TextControl = "N"
        Me.txtBodyHdrColor.TextDecimalLen = 2
        Me.txtBodyHdrColor.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtBodyHdrColor.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtBodyHdrColor.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtBodyHdrColor.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtBodyHdrColor.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtBodyHdrColor.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtBodyHdrColor.TextMaxLength = 0
        Me.txtBodyHdrColor.TextPasswordChar = Nothing
        '
        'txtPrintSummary
        '
        Me.txtPrintSummary.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPrintSummary.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.txtPrintSummary.Location = New System.Drawing.Point(458, 453)
        Me.txtPrintSummary.Name = "txtPrintSummary"
        Me.txtPrintSummary.Size = New System.Drawing.Size(224, 24)
        Me.txtPrintSummary.TabIndex = 94
        Me.txtPrintSummary.TextControl = ""
        Me.txtPrintSummary.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.txtPrintSummary.TextListHeight = 240
        Me.txtPrintSummary.Visible = False
        '
        'txtWaterMarkupStyle
        '
        Me.txtWaterMarkupStyle.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtWaterMarkupStyle.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.txtWaterMarkupStyle.Location = New System.Drawing.Point(458, 500)
        Me.txtWaterMarkupStyle.Name = "txtWaterMarkupStyle"
        Me.txtWaterMarkupStyle.Size = New System.Drawing.Size(224, 24)
        Me.txtWaterMarkupStyle.TabIndex = 97
        Me.txtWaterMarkupStyle.TextControl = ""
        Me.txtWaterMarkupStyle.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.txtWaterMarkupStyle.TextListHeight = 114
        Me.txtWaterMarkupStyle.Visible = False
        '
        'lblTaxWidth
        '
        Me.lblTaxWidth.AutoSize = True
        Me.lblTaxWidth.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTaxWidth.Location = New System.Drawing.Point(1071, 321)
        Me.lblTaxWidth.Name = "lblTaxWidth"
        Me.lblTaxWidth.Size = New System.Drawing.Size(17, 18)
        Me.lblTaxWidth.TabIndex = 15281
        Me.lblTaxWidth.Text = "0"
        '
        'lblItemWidth
        '
        Me.lblItemWidth.AutoSize = True
        Me.lblItemWidth.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblItemWidth.Location = New System.Drawing.Point(877, 318)
        Me.lblItemWidth.Name = "lblItemWidth"
        Me.lblItemWidth.Size = New System.Drawing.Size(17, 18)
        Me.lblItemWidth.TabIndex = 15280
        Me.lblItemWidth.Text = "0"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(933, 318)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(83, 18)
        Me.Label8.TabIndex = 15279
        Me.Label8.Text = "Tax Width"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(747, 318)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(88, 18)
        Me.Label7.TabIndex = 15278
        Me.Label7.Text = "Item Width"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(455, 433)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(183, 16)
        Me.Label5.TabIndex = 15277
        Me.Label5.Text = "Print Non-Impact Bill Sundries"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(455, 480)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(95, 16)
        Me.Label4.TabIndex = 15275
        Me.Label4.Text = "Print Sub Total"
        '
        'RadioButton2
        '
        Me.RadioButton2.AutoSize = True
        Me.RadioButton2.Checked = True
        Me.RadioButton2.Location = New System.Drawing.Point(213, 8)
        Me.RadioButton2.Name = "RadioButton2"
        Me.RadioButton2.Size = New System.Drawing.Size(97, 17)
        Me.RadioButton2.TabIndex = 15274
        Me.RadioButton2.TabStop = True
        Me.RadioButton2.Text = "Self Configured"
        Me.RadioButton2.UseVisualStyleBackColor = True
        '
        'RadioButton1
        '
        Me.RadioButton1.AutoSize = True
        Me.RadioButton1.Location = New System.Drawing.Point(120, 8)
        Me.RadioButton1.Name = "RadioButton1"
        Me.RadioButton1.Size = New System.Drawing.Size(72, 17)
        Me.RadioButton1.TabIndex = 15273
        Me.RadioButton1.Text = "Automatic"
        Me.RadioButton1.UseVisualStyleBackColor = True
        '
        'Label127
        '
        Me.Label127.AutoSize = True
        Me.Label127.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label127.ForeColor = System.Drawing.Color.Black
        Me.Label127.Location = New System.Drawing.Point(9, 8)
        Me.Label127.Name = "Label127"
        Me.Label127.Size = New System.Drawing.Size(80, 16)
        Me.Label127.TabIndex = 15272
        Me.Label127.Text = "Body Fields"
        '
        'lblS39
        '
        Me.lblS39.AutoSize = True
        Me.lblS39.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblS39.Location = New System.Drawing.Point(747, 366)
        Me.lblS39.Name = "lblS39"
        Me.lblS39.Size = New System.Drawing.Size(229, 16)
        Me.lblS39.TabIndex = 15271
        Me.lblS39.Text = "Remove Unnecessary GST Columns"
        '
        'Button4
        '
        Me.Button4.Location = New System.Drawing.Point(9, 524)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(93, 23)
        Me.Button4.TabIndex = 15269
        Me.Button4.Text = "<<= Back"
        Me.Button4.UseVisualStyleBackColor = True
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(1033, 517)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(93, 23)
        Me.Button1.TabIndex = 106
        Me.Button1.Text = "Next =>>"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Button10
        '
        Me.Button10.Location = New System.Drawing.Point(935, 338)
        Me.Button10.Name = "Button10"
        Me.Button10.Size = New System.Drawing.Size(162, 25)
        Me.Button10.TabIndex = 15209
        Me.Button10.Text = "Reset Configuration"
        Me.Button10.UseVisualStyleBackColor = True
        '
        'cmdFontStyle9
        '
        Me.cmdFontStyle9.Location = New System.Drawing.Point(918, 500)
        Me.cmdFontStyle9.Name = "cmdFontStyle9"
        Me.cmdFontStyle9.Size = New System.Drawing.Size(90, 25)
        Me.cmdFontStyle9.TabIndex = 99
        Me.cmdFontStyle9.Text = "Font Style"
        Me.cmdFontStyle9.UseVisualStyleBackColor = True
        Me.cmdFontStyle9.Visible = False
        '
        'lblS38
        '
        Me.lblS38.AutoSize = True
        Me.lblS38.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblS38.Location = New System.Drawing.Point(747, 286)
        Me.lblS38.Name = "lblS38"
        Me.lblS38.Size = New System.Drawing.Size(87, 16)
        Me.lblS38.TabIndex = 15267
        Me.lblS38.Text = "Cess Amount"
        '
        'lblS37
        '
        Me.lblS37.AutoSize = True
        Me.lblS37.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblS37.Location = New System.Drawing.Point(747, 260)
        Me.lblS37.Name = "lblS37"
        Me.lblS37.Size = New System.Drawing.Size(54, 16)
        Me.lblS37.TabIndex = 15264
        Me.lblS37.Text = "Cess %"
        '
        'lblS19
        '
        Me.lblS19.AutoSize = True
        Me.lblS19.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblS19.Location = New System.Drawing.Point(367, 129)
        Me.lblS19.Name = "lblS19"
        Me.lblS19.Size = New System.Drawing.Size(124, 16)
        Me.lblS19.TabIndex = 15260
        Me.lblS19.Text = "Conversion Factor2"
        '
        'lblS36
        '
        Me.lblS36.AutoSize = True
        Me.lblS36.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblS36.Location = New System.Drawing.Point(747, 222)
        Me.lblS36.Name = "lblS36"
        Me.lblS36.Size = New System.Drawing.Size(87, 16)
        Me.lblS36.TabIndex = 15255
        Me.lblS36.Text = "IGST Amount"
        '
        'lblS35
        '
        Me.lblS35.AutoSize = True
        Me.lblS35.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblS35.Location = New System.Drawing.Point(747, 196)
        Me.lblS35.Name = "lblS35"
        Me.lblS35.Size = New System.Drawing.Size(54, 16)
        Me.lblS35.TabIndex = 15252
        Me.lblS35.Text = "IGST %"
        '
        'lblS32
        '
        Me.lblS32.AutoSize = True
        Me.lblS32.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblS32.Location = New System.Drawing.Point(747, 104)
        Me.lblS32.Name = "lblS32"
        Me.lblS32.Size = New System.Drawing.Size(93, 16)
        Me.lblS32.TabIndex = 15249
        Me.lblS32.Text = "CGST Amount"
        '
        'lblS31
        '
        Me.lblS31.AutoSize = True
        Me.lblS31.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblS31.Location = New System.Drawing.Point(747, 77)
        Me.lblS31.Name = "lblS31"
        Me.lblS31.Size = New System.Drawing.Size(60, 16)
        Me.lblS31.TabIndex = 15246
        Me.lblS31.Text = "CGST %"
        '
        'lblS34
        '
        Me.lblS34.AutoSize = True
        Me.lblS34.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblS34.Location = New System.Drawing.Point(747, 153)
        Me.lblS34.Name = "lblS34"
        Me.lblS34.Size = New System.Drawing.Size(93, 16)
        Me.lblS34.TabIndex = 15243
        Me.lblS34.Text = "SGST Amount"
        '
        'lblS33
        '
        Me.lblS33.AutoSize = True
        Me.lblS33.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblS33.Location = New System.Drawing.Point(747, 129)
        Me.lblS33.Name = "lblS33"
        Me.lblS33.Size = New System.Drawing.Size(60, 16)
        Me.lblS33.TabIndex = 15240
        Me.lblS33.Text = "SGST %"
        '
        'Label60
        '
        Me.Label60.AutoSize = True
        Me.Label60.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label60.Location = New System.Drawing.Point(242, 503)
        Me.Label60.Name = "Label60"
        Me.Label60.Size = New System.Drawing.Size(106, 16)
        Me.Label60.TabIndex = 15231
        Me.Label60.Text = "Print Water Mark"
        '
        'Label59
        '
        Me.Label59.AutoSize = True
        Me.Label59.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label59.Location = New System.Drawing.Point(242, 480)
        Me.Label59.Name = "Label59"
        Me.Label59.Size = New System.Drawing.Size(161, 16)
        Me.Label59.TabIndex = 15229
        Me.Label59.Text = "Print Bill Sundry Sub Total"
        '
        'lblS41
        '
        Me.lblS41.AutoSize = True
        Me.lblS41.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblS41.Location = New System.Drawing.Point(731, 456)
        Me.lblS41.Name = "lblS41"
        Me.lblS41.Size = New System.Drawing.Size(148, 16)
        Me.lblS41.TabIndex = 15227
        Me.lblS41.Text = "Print Zero Amount Items"
        '
        'Label57
        '
        Me.Label57.AutoSize = True
        Me.Label57.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label57.Location = New System.Drawing.Point(242, 433)
        Me.Label57.Name = "Label57"
        Me.Label57.Size = New System.Drawing.Size(179, 16)
        Me.Label57.TabIndex = 15225
        Me.Label57.Text = "Print Zero Amount Bill Sundry"
        '
        'Label56
        '
        Me.Label56.AutoSize = True
        Me.Label56.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label56.Location = New System.Drawing.Point(6, 503)
        Me.Label56.Name = "Label56"
        Me.Label56.Size = New System.Drawing.Size(171, 16)
        Me.Label56.TabIndex = 15223
        Me.Label56.Text = "Print Parameterised Details"
        '
        'Label55
        '
        Me.Label55.AutoSize = True
        Me.Label55.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label55.Location = New System.Drawing.Point(6, 480)
        Me.Label55.Name = "Label55"
        Me.Label55.Size = New System.Drawing.Size(175, 16)
        Me.Label55.TabIndex = 15221
        Me.Label55.Text = "Print Serial No. Wise Details"
        '
        'Label54
        '
        Me.Label54.AutoSize = True
        Me.Label54.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label54.Location = New System.Drawing.Point(6, 456)
        Me.Label54.Name = "Label54"
        Me.Label54.Size = New System.Drawing.Size(150, 16)
        Me.Label54.TabIndex = 15219
        Me.Label54.Text = "Print Batch Wise Details"
        '
        'Label53
        '
        Me.Label53.AutoSize = True
        Me.Label53.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label53.Location = New System.Drawing.Point(6, 433)
        Me.Label53.Name = "Label53"
        Me.Label53.Size = New System.Drawing.Size(162, 16)
        Me.Label53.TabIndex = 15217
        Me.Label53.Text = "Print Item Addtional Fields"
        '
        'lblS40
        '
        Me.lblS40.AutoSize = True
        Me.lblS40.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblS40.Location = New System.Drawing.Point(731, 433)
        Me.lblS40.Name = "lblS40"
        Me.lblS40.Size = New System.Drawing.Size(133, 16)
        Me.lblS40.TabIndex = 15215
        Me.lblS40.Text = "Print Item Description"
        '
        'Label51
        '
        Me.Label51.AutoSize = True
        Me.Label51.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label51.Location = New System.Drawing.Point(242, 456)
        Me.Label51.Name = "Label51"
        Me.Label51.Size = New System.Drawing.Size(120, 16)
        Me.Label51.TabIndex = 15213
        Me.Label51.Text = "Print Tax Summary"
        '
        'Label50
        '
        Me.Label50.AutoSize = True
        Me.Label50.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label50.ForeColor = System.Drawing.Color.Crimson
        Me.Label50.Location = New System.Drawing.Point(763, 403)
        Me.Label50.Name = "Label50"
        Me.Label50.Size = New System.Drawing.Size(334, 16)
        Me.Label50.TabIndex = 15211
        Me.Label50.Text = "(Fields with 0 Character will not be printed in the invoice)"
        '
        'Label49
        '
        Me.Label49.AutoSize = True
        Me.Label49.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label49.ForeColor = System.Drawing.Color.Crimson
        Me.Label49.Location = New System.Drawing.Point(739, 388)
    End Sub

End Class
