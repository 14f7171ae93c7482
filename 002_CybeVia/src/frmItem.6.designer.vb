Partial Class frmItem
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart6()
        '
        'txtTaxCategory
        '
        Me.txtTaxCategory.Size = New System.Drawing.Size(177, 22)
        Me.txtTaxCategory.TabIndex = 4
        Me.txtTaxCategory.TextControl = "<<---None--->>"
        Me.txtTaxCategory.TextGridListName = ""
        Me.txtTaxCategory.TextListBefore = ""
        Me.txtTaxCategory.TextListHeight = 114
        Me.txtTaxCategory.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtTaxCategory.TextListValid = CybeVia.TextListValid.ValidTrue
        '
        'txtGrpName
        '
        Me.txtGrpName.BlockMasterType_CodeAllocate = 0
        Me.txtGrpName.ListBinMC_CodeAllocate = CType(201, Long)
        Me.txtGrpName.ListLoadType = CybeVia.ListLoadType.ItemGrp
        Me.txtGrpName.ListParameterGrpCode_CodeAllocate = -1
        Me.txtGrpName.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.txtGrpName.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.txtGrpName.Location = New System.Drawing.Point(122, 120)
        Me.txtGrpName.Margin = New System.Windows.Forms.Padding(4)
        Me.txtGrpName.Name = "txtGrpName"
        Me.txtGrpName.Size = New System.Drawing.Size(385, 22)
        Me.txtGrpName.TabIndex = 3
        Me.txtGrpName.TextControl = ""
        Me.txtGrpName.TextGridListName = ""
        Me.txtGrpName.TextListBefore = ""
        Me.txtGrpName.TextListHeight = 114
        Me.txtGrpName.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtGrpName.TextListValid = CybeVia.TextListValid.ValidTrue
        '
        'txtHSNCode
        '
        Me.txtHSNCode.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtHSNCode.Location = New System.Drawing.Point(627, 70)
        Me.txtHSNCode.Margin = New System.Windows.Forms.Padding(4)
        Me.txtHSNCode.Name = "txtHSNCode"
        Me.txtHSNCode.Size = New System.Drawing.Size(101, 22)
        Me.txtHSNCode.TabIndex = 5
        Me.txtHSNCode.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtHSNCode.TextControl = ""
        Me.txtHSNCode.TextDecimalLen = 2
        Me.txtHSNCode.TextFromGrid = CybeVia.TextFromGrid.NormalText
        Me.txtHSNCode.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtHSNCode.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtHSNCode.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtHSNCode.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtHSNCode.TextLoadType = CybeVia.TextLoadType.UpperCase
        Me.txtHSNCode.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtHSNCode.TextMaxLength = 10
        Me.txtHSNCode.TextPasswordChar = Nothing
        '
        'txtTypeOfItem
        '
        Me.txtTypeOfItem.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTypeOfItem.ListLoadType = CybeVia.ListLoadType.AccDealerType
        Me.txtTypeOfItem.Location = New System.Drawing.Point(627, 119)
        Me.txtTypeOfItem.Name = "txtTypeOfItem"
        Me.txtTypeOfItem.Size = New System.Drawing.Size(177, 22)
        Me.txtTypeOfItem.TabIndex = 6
        Me.txtTypeOfItem.TextControl = "Trading"
        Me.txtTypeOfItem.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.txtTypeOfItem.TextListHeight = 200
        '
        'txtAlias
        '
        Me.txtAlias.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtAlias.Location = New System.Drawing.Point(122, 70)
        Me.txtAlias.Margin = New System.Windows.Forms.Padding(4)
        Me.txtAlias.Name = "txtAlias"
        Me.txtAlias.Size = New System.Drawing.Size(385, 22)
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
        'txtTMPSU
        '
        Me.txtTMPSU.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtTMPSU.Enabled = False
        Me.txtTMPSU.Location = New System.Drawing.Point(894, 96)
        Me.txtTMPSU.Margin = New System.Windows.Forms.Padding(4)
        Me.txtTMPSU.Name = "txtTMPSU"
        Me.txtTMPSU.Size = New System.Drawing.Size(111, 22)
        Me.txtTMPSU.TabIndex = 10
        Me.txtTMPSU.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtTMPSU.TextControl = ""
        Me.txtTMPSU.TextDecimalLen = 2
        Me.txtTMPSU.TextFromGrid = CybeVia.TextFromGrid.NormalText
        Me.txtTMPSU.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtTMPSU.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtTMPSU.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtTMPSU.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtTMPSU.TextLoadType = CybeVia.TextLoadType.NormalCase
        Me.txtTMPSU.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtTMPSU.TextMaxLength = 0
        Me.txtTMPSU.TextPasswordChar = Nothing
        '
        'txtTMPAU
        '
        Me.txtTMPAU.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtTMPAU.Enabled = False
        Me.txtTMPAU.Location = New System.Drawing.Point(894, 70)
        Me.txtTMPAU.Margin = New System.Windows.Forms.Padding(4)
        Me.txtTMPAU.Name = "txtTMPAU"
        Me.txtTMPAU.Size = New System.Drawing.Size(111, 22)
        Me.txtTMPAU.TabIndex = 9
        Me.txtTMPAU.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtTMPAU.TextControl = ""
        Me.txtTMPAU.TextDecimalLen = 2
        Me.txtTMPAU.TextFromGrid = CybeVia.TextFromGrid.NormalText
        Me.txtTMPAU.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtTMPAU.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtTMPAU.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtTMPAU.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtTMPAU.TextLoadType = CybeVia.TextLoadType.NormalCase
        Me.txtTMPAU.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtTMPAU.TextMaxLength = 0
        Me.txtTMPAU.TextPasswordChar = Nothing
        '
        'txtTMPMU
        '
        Me.txtTMPMU.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtTMPMU.Enabled = False
        Me.txtTMPMU.Location = New System.Drawing.Point(894, 45)
        Me.txtTMPMU.Margin = New System.Windows.Forms.Padding(4)
        Me.txtTMPMU.Name = "txtTMPMU"
        Me.txtTMPMU.Size = New System.Drawing.Size(111, 22)
        Me.txtTMPMU.TabIndex = 8
        Me.txtTMPMU.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtTMPMU.TextControl = ""
        Me.txtTMPMU.TextDecimalLen = 2
        Me.txtTMPMU.TextFromGrid = CybeVia.TextFromGrid.NormalText
        Me.txtTMPMU.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtTMPMU.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtTMPMU.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtTMPMU.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtTMPMU.TextLoadType = CybeVia.TextLoadType.NormalCase
        Me.txtTMPMU.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtTMPMU.TextMaxLength = 0
        Me.txtTMPMU.TextPasswordChar = Nothing
        '
        'txtPrintName
        '
        Me.txtPrintName.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtPrintName.Location = New System.Drawing.Point(122, 95)
        Me.txtPrintName.Margin = New System.Windows.Forms.Padding(4)
        Me.txtPrintName.Name = "txtPrintName"
        Me.txtPrintName.Size = New System.Drawing.Size(682, 22)
        Me.txtPrintName.TabIndex = 2
        Me.txtPrintName.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtPrintName.TextControl = ""
        Me.txtPrintName.TextDecimalLen = 2
        Me.txtPrintName.TextFromGrid = CybeVia.TextFromGrid.NormalText
        Me.txtPrintName.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtPrintName.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtPrintName.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtPrintName.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtPrintName.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtPrintName.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtPrintName.TextMaxLength = 100
        Me.txtPrintName.TextPasswordChar = Nothing
        '
        'txtName
        '
        Me.txtName.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtName.Location = New System.Drawing.Point(122, 45)
        Me.txtName.Margin = New System.Windows.Forms.Padding(4)
        Me.txtName.Name = "txtName"
        Me.txtName.Size = New System.Drawing.Size(385, 22)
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
        Me.KpGroup1.Location = New System.Drawing.Point(12, 27)
        Me.KpGroup1.Margin = New System.Windows.Forms.Padding(4)
        Me.KpGroup1.Name = "KpGroup1"
        Me.KpGroup1.Size = New System.Drawing.Size(1030, 605)
        Me.KpGroup1.TabIndex = 15232
        Me.KpGroup1.TabStop = False
        Me.KpGroup1.TextControl = ""
        '
        'KpBackScreen1
        '
        Me.KpBackScreen1.BackColor = System.Drawing.Color.Silver
        Me.KpBackScreen1.Location = New System.Drawing.Point(-53, -2)
        Me.KpBackScreen1.Margin = New System.Windows.Forms.Padding(4)
        Me.KpBackScreen1.Name = "KpBackScreen1"
        Me.KpBackScreen1.Size = New System.Drawing.Size(1280, 658)
        Me.KpBackScreen1.TabIndex = 15247
        Me.KpBackScreen1.TabStop = False
        '
        'frmItem
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1040, 640)
        Me.Controls.Add(Me.txtTaxCategory)
        Me.Controls.Add(Me.Button18)
        Me.Controls.Add(Me.Label58)
        Me.Controls.Add(Me.LblCheckListDetail)
        Me.Controls.Add(Me.txtGrpName)
        Me.Controls.Add(Me.txtHSNCode)
        Me.Controls.Add(Me.txtTypeOfItem)
        Me.Controls.Add(Me.txtAlias)
        Me.Controls.Add(Me.txtTMPSU)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.txtTMPAU)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.txtTMPMU)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.Label33)
        Me.Controls.Add(Me.Label32)
        Me.Controls.Add(Me.txtPrintName)
        Me.Controls.Add(Me.txtName)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.cmdQuit)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label30)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.KpGroup1)
        Me.Controls.Add(Me.KpBackScreen1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.KeyPreview = True
        Me.Name = "frmItem"
        Me.ShowInTaskbar = False
        Me.Text = "frmItem"
        Me.TabPriceInfo.ResumeLayout(False)
        Me.TabPriceInfo.PerformLayout()
        Me.TabDiscountMarkup.ResumeLayout(False)
        Me.TabDiscountMarkup.PerformLayout()
        Me.TabItemInfo.ResumeLayout(False)
        Me.TabItemInfo.PerformLayout()
        Me.TabControl1.ResumeLayout(False)
        Me.TabAdvancedFeatures.ResumeLayout(False)
        Me.TabAdvancedFeatures.PerformLayout()
        Me.TabDesNotes.ResumeLayout(False)
        Me.TabDesNotes.PerformLayout()
        Me.TabOptFld.ResumeLayout(False)
        Me.TabOptFld.PerformLayout()
        Me.TabImage.ResumeLayout(False)
        CType(Me.AccImage, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabMultipleAlias.ResumeLayout(False)
        Me.TabMultipleAlias.PerformLayout()
        Me.TabCategory.ResumeLayout(False)
        Me.TabCategory.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
