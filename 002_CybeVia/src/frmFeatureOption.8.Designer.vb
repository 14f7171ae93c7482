Partial Class frmFeatureOption
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart8()
        Me.TabAccounts.Controls.Add(Me.Label12)
        Me.TabAccounts.Controls.Add(Me.Label11)
        Me.TabAccounts.Controls.Add(Me.Label9)
        Me.TabAccounts.Controls.Add(Me.Label21)
        Me.TabAccounts.Controls.Add(Me.Label20)
        Me.TabAccounts.Controls.Add(Me.Label18)
        Me.TabAccounts.Controls.Add(Me.Label17)
        Me.TabAccounts.Controls.Add(Me.txtEnableAccIntrestRate)
        Me.TabAccounts.Controls.Add(Me.Label7)
        Me.TabAccounts.Controls.Add(Me.Label6)
        Me.TabAccounts.Controls.Add(Me.Label5)
        Me.TabAccounts.Controls.Add(Me.Label3)
        Me.TabAccounts.Controls.Add(Me.Label2)
        Me.TabAccounts.Controls.Add(Me.Label1)
        Me.TabAccounts.Controls.Add(Me.KpGroup2)
        Me.TabAccounts.Location = New System.Drawing.Point(4, 22)
        Me.TabAccounts.Name = "TabAccounts"
        Me.TabAccounts.Padding = New System.Windows.Forms.Padding(3)
        Me.TabAccounts.Size = New System.Drawing.Size(1103, 557)
        Me.TabAccounts.TabIndex = 0
        Me.TabAccounts.Text = "Accounting Features"
        '
        'txtCompanyFSSAINo
        '
        Me.txtCompanyFSSAINo.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtCompanyFSSAINo.Location = New System.Drawing.Point(804, 320)
        Me.txtCompanyFSSAINo.Margin = New System.Windows.Forms.Padding(4)
        Me.txtCompanyFSSAINo.Name = "txtCompanyFSSAINo"
        Me.txtCompanyFSSAINo.Size = New System.Drawing.Size(269, 22)
        Me.txtCompanyFSSAINo.TabIndex = 31
        Me.txtCompanyFSSAINo.TextAlign = TextAlign.TextAlignLeft
        Me.txtCompanyFSSAINo.TextControl = ""
        Me.txtCompanyFSSAINo.TextDecimalLen = 2
        Me.txtCompanyFSSAINo.TextFromGrid = TextFromGrid.NormalText
        Me.txtCompanyFSSAINo.TextListLocked = TextListLocked.LockFalse
        Me.txtCompanyFSSAINo.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtCompanyFSSAINo.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtCompanyFSSAINo.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.txtCompanyFSSAINo.TextLoadType = TextLoadType.NormalCase
        Me.txtCompanyFSSAINo.TextLocked = TextLocked.LockFalse
        Me.txtCompanyFSSAINo.TextMaxLength = 20
        Me.txtCompanyFSSAINo.TextPasswordChar = Nothing
        Me.txtCompanyFSSAINo.Visible = False
        '
        'Label190
        '
        Me.Label190.AutoSize = True
        Me.Label190.Enabled = False
        Me.Label190.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label190.Location = New System.Drawing.Point(526, 323)
        Me.Label190.Name = "Label190"
        Me.Label190.Size = New System.Drawing.Size(141, 16)
        Me.Label190.TabIndex = 155593
        Me.Label190.Text = "Company's FSSAI No."
        '
        'txtEnableFSSAINo
        '
        Me.txtEnableFSSAINo.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtEnableFSSAINo.Location = New System.Drawing.Point(805, 294)
        Me.txtEnableFSSAINo.Margin = New System.Windows.Forms.Padding(4)
        Me.txtEnableFSSAINo.Name = "txtEnableFSSAINo"
        Me.txtEnableFSSAINo.Size = New System.Drawing.Size(21, 22)
        Me.txtEnableFSSAINo.TabIndex = 30
        Me.txtEnableFSSAINo.TextAlign = TextAlign.TextAlignLeft
        Me.txtEnableFSSAINo.TextControl = "N"
        Me.txtEnableFSSAINo.TextDecimalLen = 2
        Me.txtEnableFSSAINo.TextFromGrid = TextFromGrid.NormalText
        Me.txtEnableFSSAINo.TextListLocked = TextListLocked.LockFalse
        Me.txtEnableFSSAINo.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtEnableFSSAINo.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtEnableFSSAINo.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.txtEnableFSSAINo.TextLoadType = TextLoadType.YesNo
        Me.txtEnableFSSAINo.TextLocked = TextLocked.LockFalse
        Me.txtEnableFSSAINo.TextMaxLength = 0
        Me.txtEnableFSSAINo.TextPasswordChar = Nothing
        '
        'Label189
        '
        Me.Label189.AutoSize = True
        Me.Label189.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label189.Location = New System.Drawing.Point(527, 297)
        Me.Label189.Name = "Label189"
        Me.Label189.Size = New System.Drawing.Size(139, 16)
        Me.Label189.TabIndex = 155592
        Me.Label189.Text = "Enable FSSAI Lic. No."
        '
        'txtEnableBillByBill
        '
        Me.txtEnableBillByBill.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtEnableBillByBill.Location = New System.Drawing.Point(383, 7)
        Me.txtEnableBillByBill.Margin = New System.Windows.Forms.Padding(4)
        Me.txtEnableBillByBill.Name = "txtEnableBillByBill"
        Me.txtEnableBillByBill.Size = New System.Drawing.Size(21, 22)
        Me.txtEnableBillByBill.TabIndex = 0
        Me.txtEnableBillByBill.TextAlign = TextAlign.TextAlignLeft
        Me.txtEnableBillByBill.TextControl = "N"
        Me.txtEnableBillByBill.TextDecimalLen = 2
        Me.txtEnableBillByBill.TextFromGrid = TextFromGrid.NormalText
        Me.txtEnableBillByBill.TextListLocked = TextListLocked.LockFalse
        Me.txtEnableBillByBill.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtEnableBillByBill.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtEnableBillByBill.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.txtEnableBillByBill.TextLoadType = TextLoadType.YesNo
        Me.txtEnableBillByBill.TextLocked = TextLocked.LockFalse
        Me.txtEnableBillByBill.TextMaxLength = 0
        Me.txtEnableBillByBill.TextPasswordChar = Nothing
        '
        'txtEnableCreditLimit
        '
        Me.txtEnableCreditLimit.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtEnableCreditLimit.Location = New System.Drawing.Point(383, 33)
        Me.txtEnableCreditLimit.Margin = New System.Windows.Forms.Padding(4)
        Me.txtEnableCreditLimit.Name = "txtEnableCreditLimit"
        Me.txtEnableCreditLimit.Size = New System.Drawing.Size(21, 22)
        Me.txtEnableCreditLimit.TabIndex = 1
        Me.txtEnableCreditLimit.TextAlign = TextAlign.TextAlignLeft
        Me.txtEnableCreditLimit.TextControl = "N"
        Me.txtEnableCreditLimit.TextDecimalLen = 2
        Me.txtEnableCreditLimit.TextFromGrid = TextFromGrid.NormalText
        Me.txtEnableCreditLimit.TextListLocked = TextListLocked.LockFalse
        Me.txtEnableCreditLimit.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtEnableCreditLimit.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtEnableCreditLimit.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.txtEnableCreditLimit.TextLoadType = TextLoadType.YesNo
        Me.txtEnableCreditLimit.TextLocked = TextLocked.LockFalse
        Me.txtEnableCreditLimit.TextMaxLength = 0
        Me.txtEnableCreditLimit.TextPasswordChar = Nothing
        '
        'txtEnableSalesMan
        '
        Me.txtEnableSalesMan.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtEnableSalesMan.Location = New System.Drawing.Point(383, 60)
        Me.txtEnableSalesMan.Margin = New System.Windows.Forms.Padding(4)
        Me.txtEnableSalesMan.Name = "txtEnableSalesMan"
        Me.txtEnableSalesMan.Size = New System.Drawing.Size(21, 22)
        Me.txtEnableSalesMan.TabIndex = 2
        Me.txtEnableSalesMan.TextAlign = TextAlign.TextAlignLeft
        Me.txtEnableSalesMan.TextControl = "N"
        Me.txtEnableSalesMan.TextDecimalLen = 2
        Me.txtEnableSalesMan.TextFromGrid = TextFromGrid.NormalText
        Me.txtEnableSalesMan.TextListLocked = TextListLocked.LockFalse
        Me.txtEnableSalesMan.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtEnableSalesMan.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtEnableSalesMan.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.txtEnableSalesMan.TextLoadType = TextLoadType.YesNo
        Me.txtEnableSalesMan.TextLocked = TextLocked.LockFalse
        Me.txtEnableSalesMan.TextMaxLength = 0
        Me.txtEnableSalesMan.TextPasswordChar = Nothing
        '
        'txtEnableAccImg
        '
        Me.txtEnableAccImg.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtEnableAccImg.Location = New System.Drawing.Point(383, 87)
        Me.txtEnableAccImg.Margin = New System.Windows.Forms.Padding(4)
        Me.txtEnableAccImg.Name = "txtEnableAccImg"
        Me.txtEnableAccImg.Size = New System.Drawing.Size(21, 22)
        Me.txtEnableAccImg.TabIndex = 3
        Me.txtEnableAccImg.TextAlign = TextAlign.TextAlignLeft
        Me.txtEnableAccImg.TextControl = "N"
        Me.txtEnableAccImg.TextDecimalLen = 2
        Me.txtEnableAccImg.TextFromGrid = TextFromGrid.NormalText
        Me.txtEnableAccImg.TextListLocked = TextListLocked.LockFalse
        Me.txtEnableAccImg.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtEnableAccImg.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtEnableAccImg.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.txtEnableAccImg.TextLoadType = TextLoadType.YesNo
        Me.txtEnableAccImg.TextLocked = TextLocked.LockFalse
        Me.txtEnableAccImg.TextMaxLength = 0
        Me.txtEnableAccImg.TextPasswordChar = Nothing
        '
        'txtAccImageBasis
        '
        Me.txtAccImageBasis.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAccImageBasis.ListLoadType = ListLoadType.AccCategory
        Me.txtAccImageBasis.Location = New System.Drawing.Point(503, 87)
        Me.txtAccImageBasis.Name = "txtAccImageBasis"
        Me.txtAccImageBasis.Size = New System.Drawing.Size(132, 22)
        Me.txtAccImageBasis.TabIndex = 4
        Me.txtAccImageBasis.TextControl = ""
        Me.txtAccImageBasis.TextListDefLocke = KPListDefault.TextListDefLock.LockFalse
        Me.txtAccImageBasis.TextListHeight = CType(114, Short)
        Me.txtAccImageBasis.Visible = False
        '
        'txtEnableMultiCurr
        '
        Me.txtEnableMultiCurr.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtEnableMultiCurr.Location = New System.Drawing.Point(383, 112)
        Me.txtEnableMultiCurr.Margin = New System.Windows.Forms.Padding(4)
        Me.txtEnableMultiCurr.Name = "txtEnableMultiCurr"
        Me.txtEnableMultiCurr.Size = New System.Drawing.Size(21, 22)
        Me.txtEnableMultiCurr.TabIndex = 7
        Me.txtEnableMultiCurr.TextAlign = TextAlign.TextAlignLeft
        Me.txtEnableMultiCurr.TextControl = "N"
        Me.txtEnableMultiCurr.TextDecimalLen = 2
        Me.txtEnableMultiCurr.TextFromGrid = TextFromGrid.NormalText
        Me.txtEnableMultiCurr.TextListLocked = TextListLocked.LockFalse
        Me.txtEnableMultiCurr.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtEnableMultiCurr.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtEnableMultiCurr.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.txtEnableMultiCurr.TextLoadType = TextLoadType.YesNo
        Me.txtEnableMultiCurr.TextLocked = TextLocked.LockFalse
        Me.txtEnableMultiCurr.TextMaxLength = 0
        Me.txtEnableMultiCurr.TextPasswordChar = Nothing
        '
        'txtEnableAccCurrBalance
        '
        Me.txtEnableAccCurrBalance.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtEnableAccCurrBalance.Location = New System.Drawing.Point(383, 138)
        Me.txtEnableAccCurrBalance.Margin = New System.Windows.Forms.Padding(4)
        Me.txtEnableAccCurrBalance.Name = "txtEnableAccCurrBalance"
        Me.txtEnableAccCurrBalance.Size = New System.Drawing.Size(21, 22)
        Me.txtEnableAccCurrBalance.TabIndex = 8
        Me.txtEnableAccCurrBalance.TextAlign = TextAlign.TextAlignLeft
        Me.txtEnableAccCurrBalance.TextControl = "N"
        Me.txtEnableAccCurrBalance.TextDecimalLen = 2
        Me.txtEnableAccCurrBalance.TextFromGrid = TextFromGrid.NormalText
        Me.txtEnableAccCurrBalance.TextListLocked = TextListLocked.LockFalse
        Me.txtEnableAccCurrBalance.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtEnableAccCurrBalance.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtEnableAccCurrBalance.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.txtEnableAccCurrBalance.TextLoadType = TextLoadType.YesNo
        Me.txtEnableAccCurrBalance.TextLocked = TextLocked.LockFalse
        Me.txtEnableAccCurrBalance.TextMaxLength = 0
        Me.txtEnableAccCurrBalance.TextPasswordChar = Nothing
        '
        'txtEnableTillVchDate
        '
        Me.txtEnableTillVchDate.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtEnableTillVchDate.Location = New System.Drawing.Point(383, 164)
        Me.txtEnableTillVchDate.Margin = New System.Windows.Forms.Padding(4)
        Me.txtEnableTillVchDate.Name = "txtEnableTillVchDate"
        Me.txtEnableTillVchDate.Size = New System.Drawing.Size(21, 22)
        Me.txtEnableTillVchDate.TabIndex = 9
        Me.txtEnableTillVchDate.TextAlign = TextAlign.TextAlignLeft
        Me.txtEnableTillVchDate.TextControl = "N"
        Me.txtEnableTillVchDate.TextDecimalLen = 2
        Me.txtEnableTillVchDate.TextFromGrid = TextFromGrid.NormalText
        Me.txtEnableTillVchDate.TextListLocked = TextListLocked.LockFalse
        Me.txtEnableTillVchDate.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtEnableTillVchDate.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtEnableTillVchDate.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.txtEnableTillVchDate.TextLoadType = TextLoadType.YesNo
        Me.txtEnableTillVchDate.TextLocked = TextLocked.LockFalse
        Me.txtEnableTillVchDate.TextMaxLength = 0
        Me.txtEnableTillVchDate.TextPasswordChar = Nothing
        '
        'txtBSheetStkUpdate
        '
        Me.txtBSheetStkUpdate.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtBSheetStkUpdate.ListLoadType = ListLoadType.AccDealerType
        Me.txtBSheetStkUpdate.Location = New System.Drawing.Point(383, 189)
        Me.txtBSheetStkUpdate.Name = "txtBSheetStkUpdate"
        Me.txtBSheetStkUpdate.Size = New System.Drawing.Size(233, 22)
        Me.txtBSheetStkUpdate.TabIndex = 10
        Me.txtBSheetStkUpdate.TextControl = ""
        Me.txtBSheetStkUpdate.TextListDefLocke = KPListDefault.TextListDefLock.LockFalse
        Me.txtBSheetStkUpdate.TextListHeight = CType(114, Short)
        '
        'txtEnableAccCate
        '
        Me.txtEnableAccCate.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtEnableAccCate.Location = New System.Drawing.Point(383, 215)
        Me.txtEnableAccCate.Margin = New System.Windows.Forms.Padding(4)
        Me.txtEnableAccCate.Name = "txtEnableAccCate"
        Me.txtEnableAccCate.Size = New System.Drawing.Size(21, 22)
        Me.txtEnableAccCate.TabIndex = 12
        Me.txtEnableAccCate.TextAlign = TextAlign.TextAlignLeft
        Me.txtEnableAccCate.TextControl = "N"
        Me.txtEnableAccCate.TextDecimalLen = 2
        Me.txtEnableAccCate.TextFromGrid = TextFromGrid.NormalText
        Me.txtEnableAccCate.TextListLocked = TextListLocked.LockFalse
        Me.txtEnableAccCate.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtEnableAccCate.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtEnableAccCate.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.txtEnableAccCate.TextLoadType = TextLoadType.YesNo
        Me.txtEnableAccCate.TextLocked = TextLocked.LockFalse
        Me.txtEnableAccCate.TextMaxLength = 0
        Me.txtEnableAccCate.TextPasswordChar = Nothing
        '
        'txtEnableMultiContacts
        '
        Me.txtEnableMultiContacts.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtEnableMultiContacts.Location = New System.Drawing.Point(383, 241)
        Me.txtEnableMultiContacts.Margin = New System.Windows.Forms.Padding(4)
        Me.txtEnableMultiContacts.Name = "txtEnableMultiContacts"
        Me.txtEnableMultiContacts.Size = New System.Drawing.Size(21, 22)
        Me.txtEnableMultiContacts.TabIndex = 13
        Me.txtEnableMultiContacts.TextAlign = TextAlign.TextAlignLeft
        Me.txtEnableMultiContacts.TextControl = "N"
        Me.txtEnableMultiContacts.TextDecimalLen = 2
        Me.txtEnableMultiContacts.TextFromGrid = TextFromGrid.NormalText
        Me.txtEnableMultiContacts.TextListLocked = TextListLocked.LockFalse
        Me.txtEnableMultiContacts.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtEnableMultiContacts.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtEnableMultiContacts.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.txtEnableMultiContacts.TextLoadType = TextLoadType.YesNo
        Me.txtEnableMultiContacts.TextLocked = TextLocked.LockFalse
        Me.txtEnableMultiContacts.TextMaxLength = 0
        Me.txtEnableMultiContacts.TextPasswordChar = Nothing
        '
        'txtEnableChequePrint
        '
        Me.txtEnableChequePrint.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtEnableChequePrint.Location = New System.Drawing.Point(383, 266)
        Me.txtEnableChequePrint.Margin = New System.Windows.Forms.Padding(4)
        Me.txtEnableChequePrint.Name = "txtEnableChequePrint"
        Me.txtEnableChequePrint.Size = New System.Drawing.Size(21, 22)
        Me.txtEnableChequePrint.TabIndex = 14
        Me.txtEnableChequePrint.TextAlign = TextAlign.TextAlignLeft
        Me.txtEnableChequePrint.TextControl = "N"
        Me.txtEnableChequePrint.TextDecimalLen = 2
        Me.txtEnableChequePrint.TextFromGrid = TextFromGrid.NormalText
        Me.txtEnableChequePrint.TextListLocked = TextListLocked.LockFalse
        Me.txtEnableChequePrint.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtEnableChequePrint.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtEnableChequePrint.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.txtEnableChequePrint.TextLoadType = TextLoadType.YesNo
        Me.txtEnableChequePrint.TextLocked = TextLocked.LockFalse
        Me.txtEnableChequePrint.TextMaxLength = 0
        Me.txtEnableChequePrint.TextPasswordChar = Nothing
        '
        'txtEnablePostDateChque
        '
        Me.txtEnablePostDateChque.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtEnablePostDateChque.Location = New System.Drawing.Point(383, 292)
        Me.txtEnablePostDateChque.Margin = New System.Windows.Forms.Padding(4)
        Me.txtEnablePostDateChque.Name = "txtEnablePostDateChque"
        Me.txtEnablePostDateChque.Size = New System.Drawing.Size(21, 22)
        Me.txtEnablePostDateChque.TabIndex = 15
        Me.txtEnablePostDateChque.TextAlign = TextAlign.TextAlignLeft
        Me.txtEnablePostDateChque.TextControl = "N"
        Me.txtEnablePostDateChque.TextDecimalLen = 2
        Me.txtEnablePostDateChque.TextFromGrid = TextFromGrid.NormalText
        Me.txtEnablePostDateChque.TextListLocked = TextListLocked.LockFalse
        Me.txtEnablePostDateChque.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtEnablePostDateChque.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtEnablePostDateChque.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.txtEnablePostDateChque.TextLoadType = TextLoadType.YesNo
        Me.txtEnablePostDateChque.TextLocked = TextLocked.LockFalse
        Me.txtEnablePostDateChque.TextMaxLength = 0
        Me.txtEnablePostDateChque.TextPasswordChar = Nothing
        '
        'txtEnableBankRecon
        '
        Me.txtEnableBankRecon.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtEnableBankRecon.Location = New System.Drawing.Point(383, 317)
        Me.txtEnableBankRecon.Margin = New System.Windows.Forms.Padding(4)
        Me.txtEnableBankRecon.Name = "txtEnableBankRecon"
        Me.txtEnableBankRecon.Size = New System.Drawing.Size(21, 22)
        Me.txtEnableBankRecon.TabIndex = 16
        Me.txtEnableBankRecon.TextAlign = TextAlign.TextAlignLeft
        Me.txtEnableBankRecon.TextControl = "N"
        Me.txtEnableBankRecon.TextDecimalLen = 2
        Me.txtEnableBankRecon.TextFromGrid = TextFromGrid.NormalText
        Me.txtEnableBankRecon.TextListLocked = TextListLocked.LockFalse
        Me.txtEnableBankRecon.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtEnableBankRecon.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtEnableBankRecon.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.txtEnableBankRecon.TextLoadType = TextLoadType.YesNo
        Me.txtEnableBankRecon.TextLocked = TextLocked.LockFalse
        Me.txtEnableBankRecon.TextMaxLength = 0
        Me.txtEnableBankRecon.TextPasswordChar = Nothing
        '
        'txtEnableLedgerRec
        '
        Me.txtEnableLedgerRec.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtEnableLedgerRec.Location = New System.Drawing.Point(383, 343)
        Me.txtEnableLedgerRec.Margin = New System.Windows.Forms.Padding(4)
        Me.txtEnableLedgerRec.Name = "txtEnableLedgerRec"
        Me.txtEnableLedgerRec.Size = New System.Drawing.Size(21, 22)
        Me.txtEnableLedgerRec.TabIndex = 17
        Me.txtEnableLedgerRec.TextAlign = TextAlign.TextAlignLeft
        Me.txtEnableLedgerRec.TextControl = "N"
        Me.txtEnableLedgerRec.TextDecimalLen = 2
        Me.txtEnableLedgerRec.TextFromGrid = TextFromGrid.NormalText
        Me.txtEnableLedgerRec.TextListLocked = TextListLocked.LockFalse
        Me.txtEnableLedgerRec.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtEnableLedgerRec.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtEnableLedgerRec.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.txtEnableLedgerRec.TextLoadType = TextLoadType.YesNo
        Me.txtEnableLedgerRec.TextLocked = TextLocked.LockFalse
        Me.txtEnableLedgerRec.TextMaxLength = 0
        Me.txtEnableLedgerRec.TextPasswordChar = Nothing
        '
        'txtEnableBirthAnniversary
        '
        Me.txtEnableBirthAnniversary.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtEnableBirthAnniversary.Location = New System.Drawing.Point(383, 370)
        Me.txtEnableBirthAnniversary.Margin = New System.Windows.Forms.Padding(4)
        Me.txtEnableBirthAnniversary.Name = "txtEnableBirthAnniversary"
        Me.txtEnableBirthAnniversary.Size = New System.Drawing.Size(21, 22)
        Me.txtEnableBirthAnniversary.TabIndex = 18
        Me.txtEnableBirthAnniversary.TextAlign = TextAlign.TextAlignLeft
        Me.txtEnableBirthAnniversary.TextControl = "N"
        Me.txtEnableBirthAnniversary.TextDecimalLen = 2
        Me.txtEnableBirthAnniversary.TextFromGrid = TextFromGrid.NormalText
        Me.txtEnableBirthAnniversary.TextListLocked = TextListLocked.LockFalse
        Me.txtEnableBirthAnniversary.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtEnableBirthAnniversary.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtEnableBirthAnniversary.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.txtEnableBirthAnniversary.TextLoadType = TextLoadType.YesNo
        Me.txtEnableBirthAnniversary.TextLocked = TextLocked.LockFalse
        Me.txtEnableBirthAnniversary.TextMaxLength = 0
        Me.txtEnableBirthAnniversary.TextPasswordChar = Nothing
        '
        'txtEnableCompActDepr
        '
        Me.txtEnableCompActDepr.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtEnableCompActDepr.Location = New System.Drawing.Point(383, 396)
        Me.txtEnableCompActDepr.Margin = New System.Windows.Forms.Padding(4)
        Me.txtEnableCompActDepr.Name = "txtEnableCompActDepr"
        Me.txtEnableCompActDepr.Size = New System.Drawing.Size(21, 22)
        Me.txtEnableCompActDepr.TabIndex = 19
        Me.txtEnableCompActDepr.TextAlign = TextAlign.TextAlignLeft
        Me.txtEnableCompActDepr.TextControl = "N"
        Me.txtEnableCompActDepr.TextDecimalLen = 2
        Me.txtEnableCompActDepr.TextFromGrid = TextFromGrid.NormalText
        Me.txtEnableCompActDepr.TextListLocked = TextListLocked.LockFalse
        Me.txtEnableCompActDepr.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtEnableCompActDepr.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtEnableCompActDepr.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.txtEnableCompActDepr.TextLoadType = TextLoadType.YesNo
        Me.txtEnableCompActDepr.TextLocked = TextLocked.LockFalse
        Me.txtEnableCompActDepr.TextMaxLength = 0
        Me.txtEnableCompActDepr.TextPasswordChar = Nothing
        '
        'EnableAccAlias
        '
        Me.EnableAccAlias.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.EnableAccAlias.Location = New System.Drawing.Point(383, 423)
        Me.EnableAccAlias.Margin = New System.Windows.Forms.Padding(4)
        Me.EnableAccAlias.Name = "EnableAccAlias"
        Me.EnableAccAlias.Size = New System.Drawing.Size(21, 22)
        Me.EnableAccAlias.TabIndex = 20
        Me.EnableAccAlias.TextAlign = TextAlign.TextAlignLeft
        Me.EnableAccAlias.TextControl = "N"
        Me.EnableAccAlias.TextDecimalLen = 2
        Me.EnableAccAlias.TextFromGrid = TextFromGrid.NormalText
        Me.EnableAccAlias.TextListLocked = TextListLocked.LockFalse
        Me.EnableAccAlias.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.EnableAccAlias.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.EnableAccAlias.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.EnableAccAlias.TextLoadType = TextLoadType.YesNo
        Me.EnableAccAlias.TextLocked = TextLocked.LockFalse
        Me.EnableAccAlias.TextMaxLength = 0
        Me.EnableAccAlias.TextPasswordChar = Nothing
        '
        'txtEnableCrBalUnderCrGrp
        '
        Me.txtEnableCrBalUnderCrGrp.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtEnableCrBalUnderCrGrp.Location = New System.Drawing.Point(384, 449)
        Me.txtEnableCrBalUnderCrGrp.Margin = New System.Windows.Forms.Padding(4)
        Me.txtEnableCrBalUnderCrGrp.Name = "txtEnableCrBalUnderCrGrp"
        Me.txtEnableCrBalUnderCrGrp.Size = New System.Drawing.Size(21, 22)
        Me.txtEnableCrBalUnderCrGrp.TabIndex = 21
        Me.txtEnableCrBalUnderCrGrp.TextAlign = TextAlign.TextAlignLeft
        Me.txtEnableCrBalUnderCrGrp.TextControl = "N"
        Me.txtEnableCrBalUnderCrGrp.TextDecimalLen = 2
        Me.txtEnableCrBalUnderCrGrp.TextFromGrid = TextFromGrid.NormalText
        Me.txtEnableCrBalUnderCrGrp.TextListLocked = TextListLocked.LockFalse
        Me.txtEnableCrBalUnderCrGrp.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtEnableCrBalUnderCrGrp.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtEnableCrBalUnderCrGrp.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.txtEnableCrBalUnderCrGrp.TextLoadType = TextLoadType.YesNo
        Me.txtEnableCrBalUnderCrGrp.TextLocked = TextLocked.LockFalse
        Me.txtEnableCrBalUnderCrGrp.TextMaxLength = 0
        Me.txtEnableCrBalUnderCrGrp.TextPasswordChar = Nothing
        '
        'txtEnableDrBalUnderDrGrp
        '
        Me.txtEnableDrBalUnderDrGrp.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtEnableDrBalUnderDrGrp.Location = New System.Drawing.Point(384, 475)
        Me.txtEnableDrBalUnderDrGrp.Margin = New System.Windows.Forms.Padding(4)
        Me.txtEnableDrBalUnderDrGrp.Name = "txtEnableDrBalUnderDrGrp"
        Me.txtEnableDrBalUnderDrGrp.Size = New System.Drawing.Size(21, 22)
        Me.txtEnableDrBalUnderDrGrp.TabIndex = 22
        Me.txtEnableDrBalUnderDrGrp.TextAlign = TextAlign.TextAlignLeft
        Me.txtEnableDrBalUnderDrGrp.TextControl = "N"
        Me.txtEnableDrBalUnderDrGrp.TextDecimalLen = 2
        Me.txtEnableDrBalUnderDrGrp.TextFromGrid = TextFromGrid.NormalText
        Me.txtEnableDrBalUnderDrGrp.TextListLocked = TextListLocked.LockFalse
        Me.txtEnableDrBalUnderDrGrp.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtEnableDrBalUnderDrGrp.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtEnableDrBalUnderDrGrp.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.txtEnableDrBalUnderDrGrp.TextLoadType = TextLoadType.YesNo
        Me.txtEnableDrBalUnderDrGrp.TextLocked = TextLocked.LockFalse
        Me.txtEnableDrBalUnderDrGrp.TextMaxLength = 0
        Me.txtEnableDrBalUnderDrGrp.TextPasswordChar = Nothing
        '
        'txtEnableBudgets
        '
        Me.txtEnableBudgets.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtEnableBudgets.Location = New System.Drawing.Point(384, 502)
        Me.txtEnableBudgets.Margin = New System.Windows.Forms.Padding(4)
        Me.txtEnableBudgets.Name = "txtEnableBudgets"
        Me.txtEnableBudgets.Size = New System.Drawing.Size(21, 22)
        Me.txtEnableBudgets.TabIndex = 23
        Me.txtEnableBudgets.TextAlign = TextAlign.TextAlignLeft
        Me.txtEnableBudgets.TextControl = "N"
        Me.txtEnableBudgets.TextDecimalLen = 2
        Me.txtEnableBudgets.TextFromGrid = TextFromGrid.NormalText
        Me.txtEnableBudgets.TextListLocked = TextListLocked.LockFalse
        Me.txtEnableBudgets.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtEnableBudgets.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtEnableBudgets.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.txtEnableBudgets.TextLoadType = TextLoadType.YesNo
        Me.txtEnableBudgets.TextLocked = TextLocked.LockFalse
        Me.txtEnableBudgets.TextMaxLength = 0
        Me.txtEnableBudgets.TextPasswordChar = Nothing
        '
        'txtEnableCostCentre
        '
        Me.txtEnableCostCentre.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtEnableCostCentre.Location = New System.Drawing.Point(384, 529)
        Me.txtEnableCostCentre.Margin = New System.Windows.Forms.Padding(4)
        Me.txtEnableCostCentre.Name = "txtEnableCostCentre"
        Me.txtEnableCostCentre.Size = New System.Drawing.Size(21, 22)
        Me.txtEnableCostCentre.TabIndex = 24
        Me.txtEnableCostCentre.TextAlign = TextAlign.TextAlignLeft
        Me.txtEnableCostCentre.TextControl = "N"
        Me.txtEnableCostCentre.TextDecimalLen = 2
        Me.txtEnableCostCentre.TextFromGrid = TextFromGrid.NormalText
        Me.txtEnableCostCentre.TextListLocked = TextListLocked.LockFalse
        Me.txtEnableCostCentre.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtEnableCostCentre.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtEnableCostCentre.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.txtEnableCostCentre.TextLoadType = TextLoadType.YesNo
        Me.txtEnableCostCentre.TextLocked = TextLocked.LockFalse
        Me.txtEnableCostCentre.TextMaxLength = 0
        Me.txtEnableCostCentre.TextPasswordChar = Nothing
        '
        'txtEnableSelnoviaSettNonAccVch
        '
        Me.txtEnableSelnoviaSettNonAccVch.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtEnableSelnoviaSettNonAccVch.Location = New System.Drawing.Point(805, 270)
        Me.txtEnableSelnoviaSettNonAccVch.Margin = New System.Windows.Forms.Padding(4)
        Me.txtEnableSelnoviaSettNonAccVch.Name = "txtEnableSelnoviaSettNonAccVch"
        Me.txtEnableSelnoviaSettNonAccVch.Size = New System.Drawing.Size(21, 22)
        Me.txtEnableSelnoviaSettNonAccVch.TabIndex = 29
        Me.txtEnableSelnoviaSettNonAccVch.TextAlign = TextAlign.TextAlignLeft
        Me.txtEnableSelnoviaSettNonAccVch.TextControl = "N"
        Me.txtEnableSelnoviaSettNonAccVch.TextDecimalLen = 2
        Me.txtEnableSelnoviaSettNonAccVch.TextFromGrid = TextFromGrid.NormalText
        Me.txtEnableSelnoviaSettNonAccVch.TextListLocked = TextListLocked.LockFalse
        Me.txtEnableSelnoviaSettNonAccVch.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtEnableSelnoviaSettNonAccVch.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtEnableSelnoviaSettNonAccVch.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.txtEnableSelnoviaSettNonAccVch.TextLoadType = TextLoadType.YesNo
        Me.txtEnableSelnoviaSettNonAccVch.TextLocked = TextLocked.LockFalse
        Me.txtEnableSelnoviaSettNonAccVch.TextMaxLength = 0
        Me.txtEnableSelnoviaSettNonAccVch.TextPasswordChar = Nothing
        '
        'Label172
        '
        Me.Label172.AutoSize = True
        Me.Label172.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label172.Location = New System.Drawing.Point(527, 273)
        Me.Label172.Name = "Label172"
        Me.Label172.Size = New System.Drawing.Size(267, 16)
        Me.Label172.TabIndex = 155590
        Me.Label172.Text = "Enable Advance Settlement in Non Acc Vch"
        '
        'CmdAccDiscount
        '
        Me.CmdAccDiscount.Location = New System.Drawing.Point(833, 244)
        Me.CmdAccDiscount.Name = "CmdAccDiscount"
        Me.CmdAccDiscount.Size = New System.Drawing.Size(93, 23)
        Me.CmdAccDiscount.TabIndex = 155588
        Me.CmdAccDiscount.Text = "Configure"
        Me.CmdAccDiscount.UseVisualStyleBackColor = True
        Me.CmdAccDiscount.Visible = False
        '
        'CmdAccInterest
        '
        Me.CmdAccInterest.Location = New System.Drawing.Point(832, 218)
        Me.CmdAccInterest.Name = "CmdAccInterest"
        Me.CmdAccInterest.Size = New System.Drawing.Size(93, 23)
        Me.CmdAccInterest.TabIndex = 155587
        Me.CmdAccInterest.Text = "Configure"
        Me.CmdAccInterest.UseVisualStyleBackColor = True
        Me.CmdAccInterest.Visible = False
        '
        'Label168
        '
        Me.Label168.AutoSize = True
        Me.Label168.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label168.Location = New System.Drawing.Point(415, 90)
        Me.Label168.Name = "Label168"
        Me.Label168.Size = New System.Drawing.Size(83, 16)
        Me.Label168.TabIndex = 155585
        Me.Label168.Text = "Image Basis"
        Me.Label168.Visible = False
        '
        'cmdCostCenter
        '
        Me.cmdCostCenter.Location = New System.Drawing.Point(424, 528)
        Me.cmdCostCenter.Name = "cmdCostCenter"
        Me.cmdCostCenter.Size = New System.Drawing.Size(93, 23)
        Me.cmdCostCenter.TabIndex = 155578
        Me.cmdCostCenter.Text = "Configure"
        Me.cmdCostCenter.UseVisualStyleBackColor = True
        Me.cmdCostCenter.Visible = False
        '
        'Label165
        '
        Me.Label165.AutoSize = True
        Me.Label165.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label165.Location = New System.Drawing.Point(16, 478)
        Me.Label165.Name = "Label165"
        Me.Label165.Size = New System.Drawing.Size(362, 16)
        Me.Label165.TabIndex = 155577
        Me.Label165.Text = "Show Debit Balance Creditors Under Sundry Debtors Group"
        '
        'Label130
        '
        Me.Label130.AutoSize = True
        Me.Label130.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label130.Location = New System.Drawing.Point(16, 452)
        Me.Label130.Name = "Label130"
        Me.Label130.Size = New System.Drawing.Size(365, 16)
        Me.Label130.TabIndex = 155575
        Me.Label130.Text = "Show Credit Balance Debtors Under Sundry Creditors Group"
        '
        'cmdAutoAlias
        '
        Me.cmdAutoAlias.Location = New System.Drawing.Point(424, 423)
        Me.cmdAutoAlias.Name = "cmdAutoAlias"
        Me.cmdAutoAlias.Size = New System.Drawing.Size(93, 23)
        Me.cmdAutoAlias.TabIndex = 155573
        Me.cmdAutoAlias.Text = "Configure"
        Me.cmdAutoAlias.UseVisualStyleBackColor = True
        Me.cmdAutoAlias.Visible = False
        '
        'Label109
        '
        Me.Label109.AutoSize = True
        Me.Label109.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label109.Location = New System.Drawing.Point(15, 426)
        Me.Label109.Name = "Label109"
        Me.Label109.Size = New System.Drawing.Size(233, 16)
        Me.Label109.TabIndex = 155572
        Me.Label109.Text = "Enable Auto alias for Accounts Master"
        '
        'Label107
        '
        Me.Label107.AutoSize = True
        Me.Label107.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label107.Location = New System.Drawing.Point(676, 192)
        Me.Label107.Name = "Label107"
        Me.Label107.Size = New System.Drawing.Size(20, 16)
        Me.Label107.TabIndex = 155562
        Me.Label107.Text = "%"
        Me.Label107.Visible = False
        '
        'txtGPPercent
        '
        Me.txtGPPercent.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtGPPercent.Location = New System.Drawing.Point(622, 189)
        Me.txtGPPercent.Margin = New System.Windows.Forms.Padding(4)
        Me.txtGPPercent.Name = "txtGPPercent"
        Me.txtGPPercent.Size = New System.Drawing.Size(51, 22)
        Me.txtGPPercent.TabIndex = 11
        Me.txtGPPercent.TextAlign = TextAlign.TextAlignLeft
        Me.txtGPPercent.TextControl = "0"
        Me.txtGPPercent.TextDecimalLen = 2
        Me.txtGPPercent.TextFromGrid = TextFromGrid.NormalText
        Me.txtGPPercent.TextListLocked = TextListLocked.LockFalse
        Me.txtGPPercent.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtGPPercent.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtGPPercent.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.txtGPPercent.TextLoadType = TextLoadType.NumbericOnly
        Me.txtGPPercent.TextLocked = TextLocked.LockFalse
        Me.txtGPPercent.TextMaxLength = 0
        Me.txtGPPercent.TextPasswordChar = Nothing
        Me.txtGPPercent.Visible = False
        '
        'Label106
        '
        Me.Label106.AutoSize = True
        Me.Label106.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label106.Location = New System.Drawing.Point(15, 373)
        Me.Label106.Name = "Label106"
        Me.Label106.Size = New System.Drawing.Size(313, 16)
        Me.Label106.TabIndex = 155560
        Me.Label106.Text = "Maintain Birth && Anniversary Date In Account Master"
        '
        'cmdMultiCurr
        '
        Me.cmdMultiCurr.Location = New System.Drawing.Point(424, 117)
        Me.cmdMultiCurr.Name = "cmdMultiCurr"
        Me.cmdMultiCurr.Size = New System.Drawing.Size(93, 23)
        Me.cmdMultiCurr.TabIndex = 155558
        Me.cmdMultiCurr.Text = "Configure"
        Me.cmdMultiCurr.UseVisualStyleBackColor = True
        Me.cmdMultiCurr.Visible = False
        '
        'Label82
        '
        Me.Label82.AutoSize = True
        Me.Label82.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label82.Location = New System.Drawing.Point(15, 244)
        Me.Label82.Name = "Label82"
        Me.Label82.Size = New System.Drawing.Size(218, 16)
        Me.Label82.TabIndex = 155557
        Me.Label82.Text = "Enable Multiple Contacts With Party"
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(1004, 528)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(93, 23)
        Me.Button2.TabIndex = 40
        Me.Button2.Text = "Next - F2 =>>"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'cmdBrowseAcc
        '
        Me.cmdBrowseAcc.Location = New System.Drawing.Point(637, 87)
        Me.cmdBrowseAcc.Name = "cmdBrowseAcc"
        Me.cmdBrowseAcc.Size = New System.Drawing.Size(54, 23)
        Me.cmdBrowseAcc.TabIndex = 155555
        Me.cmdBrowseAcc.Text = "Browse"
        Me.cmdBrowseAcc.UseVisualStyleBackColor = True
        Me.cmdBrowseAcc.Visible = False
        '
        'txtAccImgFloder
        '
        Me.txtAccImgFloder.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtAccImgFloder.Location = New System.Drawing.Point(782, 87)
        Me.txtAccImgFloder.Margin = New System.Windows.Forms.Padding(4)
        Me.txtAccImgFloder.Name = "txtAccImgFloder"
        Me.txtAccImgFloder.Size = New System.Drawing.Size(312, 26)
        Me.txtAccImgFloder.TabIndex = 5
        Me.txtAccImgFloder.TextAlign = TextAlign.TextAlignLeft
        Me.txtAccImgFloder.TextControl = ""
        Me.txtAccImgFloder.TextDecimalLen = 2
        Me.txtAccImgFloder.TextFromGrid = TextFromGrid.NormalText
        Me.txtAccImgFloder.TextListLocked = TextListLocked.LockFalse
        Me.txtAccImgFloder.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtAccImgFloder.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtAccImgFloder.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.txtAccImgFloder.TextLoadType = TextLoadType.ProperCase
        Me.txtAccImgFloder.TextLocked = TextLocked.LockFalse
        Me.txtAccImgFloder.TextMaxLength = 49
        Me.txtAccImgFloder.TextPasswordChar = Nothing
        Me.txtAccImgFloder.Visible = False
        '
        'lblAccFolder
        '
        Me.lblAccFolder.AutoSize = True
        Me.lblAccFolder.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAccFolder.Location = New System.Drawing.Point(692, 91)
        Me.lblAccFolder.Name = "lblAccFolder"
        Me.lblAccFolder.Size = New System.Drawing.Size(88, 16)
        Me.lblAccFolder.TabIndex = 15196
        Me.lblAccFolder.Text = "Image Folder"
        Me.lblAccFolder.Visible = False
        '
        'Label64
        '
        Me.Label64.AutoSize = True
        Me.Label64.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label64.Location = New System.Drawing.Point(15, 90)
        Me.Label64.Name = "Label64"
        Me.Label64.Size = New System.Drawing.Size(219, 16)
        Me.Label64.TabIndex = 15194
        Me.Label64.Text = "Maintain Image with Account Master"
        '
        'Label62
        '
        Me.Label62.AutoSize = True
        Me.Label62.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label62.Location = New System.Drawing.Point(15, 167)
        Me.Label62.Name = "Label62"
        Me.Label62.Size = New System.Drawing.Size(234, 16)
        Me.Label62.TabIndex = 15192
        Me.Label62.Text = "Show Balance Till Voucher Date (Y/N)"
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label30.Location = New System.Drawing.Point(15, 218)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(234, 16)
        Me.Label30.TabIndex = 15190
        Me.Label30.Text = "Enable Additional Account Categories"
        '
        'cmdSalesMan
        '
        Me.cmdSalesMan.Location = New System.Drawing.Point(424, 59)
        Me.cmdSalesMan.Name = "cmdSalesMan"
        Me.cmdSalesMan.Size = New System.Drawing.Size(93, 23)
        Me.cmdSalesMan.TabIndex = 15186
        Me.cmdSalesMan.Text = "Configure"
        Me.cmdSalesMan.UseVisualStyleBackColor = True
        Me.cmdSalesMan.Visible = False
        '
        'cmdCrdLmt
        '
        Me.cmdCrdLmt.Location = New System.Drawing.Point(424, 32)
        Me.cmdCrdLmt.Name = "cmdCrdLmt"
        Me.cmdCrdLmt.Size = New System.Drawing.Size(93, 23)
        Me.cmdCrdLmt.TabIndex = 15185
        Me.cmdCrdLmt.Text = "Configure"
        Me.cmdCrdLmt.UseVisualStyleBackColor = True
        Me.cmdCrdLmt.Visible = False
        '
        'cmdBillByBill
        '
        Me.cmdBillByBill.Location = New System.Drawing.Point(424, 6)
        Me.cmdBillByBill.Name = "cmdBillByBill"
        Me.cmdBillByBill.Size = New System.Drawing.Size(93, 23)
        Me.cmdBillByBill.TabIndex = 15184
        Me.cmdBillByBill.Text = "Configure"
        Me.cmdBillByBill.UseVisualStyleBackColor = True
        Me.cmdBillByBill.Visible = False
        '
        'txtEnableAccDiscRate
        '
        Me.txtEnableAccDiscRate.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtEnableAccDiscRate.Location = New System.Drawing.Point(804, 244)
        Me.txtEnableAccDiscRate.Margin = New System.Windows.Forms.Padding(4)
        Me.txtEnableAccDiscRate.Name = "txtEnableAccDiscRate"
        Me.txtEnableAccDiscRate.Size = New System.Drawing.Size(21, 22)
        Me.txtEnableAccDiscRate.TabIndex = 28
        Me.txtEnableAccDiscRate.TextAlign = TextAlign.TextAlignLeft
        Me.txtEnableAccDiscRate.TextControl = "N"
        Me.txtEnableAccDiscRate.TextDecimalLen = 2
        Me.txtEnableAccDiscRate.TextFromGrid = TextFromGrid.NormalText
        Me.txtEnableAccDiscRate.TextListLocked = TextListLocked.LockFalse
        Me.txtEnableAccDiscRate.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtEnableAccDiscRate.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtEnableAccDiscRate.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.txtEnableAccDiscRate.TextLoadType = TextLoadType.YesNo
        Me.txtEnableAccDiscRate.TextLocked = TextLocked.LockFalse
        Me.txtEnableAccDiscRate.TextMaxLength = 0
        Me.txtEnableAccDiscRate.TextPasswordChar = Nothing
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.Location = New System.Drawing.Point(526, 247)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(173, 16)
        Me.Label15.TabIndex = 15128
        Me.Label15.Text = "Discount Rate Configuration"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.Location = New System.Drawing.Point(15, 269)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(102, 16)
        Me.Label13.TabIndex = 15123
        Me.Label13.Text = "Cheque Printing"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.Location = New System.Drawing.Point(15, 346)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(146, 16)
        Me.Label12.TabIndex = 15121
        Me.Label12.Text = "Ledger Recconciliation"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(15, 192)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(191, 16)
        Me.Label11.TabIndex = 15119
        Me.Label11.Text = "Balance Sheet Stock Updation"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(15, 141)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(325, 16)
        Me.Label9.TabIndex = 15116
        Me.Label9.Text = "Show Accounts Current Balance During Voucher Entry"
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label21.Location = New System.Drawing.Point(15, 115)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(91, 16)
        Me.Label21.TabIndex = 15105
        Me.Label21.Text = "Multi Currency"
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label20.Location = New System.Drawing.Point(15, 399)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(178, 16)
        Me.Label20.TabIndex = 15104
        Me.Label20.Text = "Company's Act Depreciation"
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label18.Location = New System.Drawing.Point(16, 505)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(180, 16)
        Me.Label18.TabIndex = 15102
        Me.Label18.Text = "Enable Budgets and Targets"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label17.Location = New System.Drawing.Point(15, 63)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(200, 16)
        Me.Label17.TabIndex = 15101
        Me.Label17.Text = "Salesman/Broker-wise reporting"
        '
        'txtEnableAccIntrestRate
        '
        Me.txtEnableAccIntrestRate.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtEnableAccIntrestRate.Location = New System.Drawing.Point(804, 218)
        Me.txtEnableAccIntrestRate.Margin = New System.Windows.Forms.Padding(4)
        Me.txtEnableAccIntrestRate.Name = "txtEnableAccIntrestRate"
        Me.txtEnableAccIntrestRate.Size = New System.Drawing.Size(21, 22)
        Me.txtEnableAccIntrestRate.TabIndex = 25
        Me.txtEnableAccIntrestRate.TextAlign = TextAlign.TextAlignLeft
        Me.txtEnableAccIntrestRate.TextControl = "N"
        Me.txtEnableAccIntrestRate.TextDecimalLen = 2
        Me.txtEnableAccIntrestRate.TextFromGrid = TextFromGrid.NormalText
        Me.txtEnableAccIntrestRate.TextListLocked = TextListLocked.LockFalse
        Me.txtEnableAccIntrestRate.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtEnableAccIntrestRate.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtEnableAccIntrestRate.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.txtEnableAccIntrestRate.TextLoadType = TextLoadType.YesNo
        Me.txtEnableAccIntrestRate.TextLocked = TextLocked.LockFalse
        Me.txtEnableAccIntrestRate.TextMaxLength = 0
        Me.txtEnableAccIntrestRate.TextPasswordChar = Nothing
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(15, 295)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(312, 16)
        Me.Label7.TabIndex = 15094
        Me.Label7.Text = "Post Dated Cheques In Payment/Receipt Vouchers"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(15, 320)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(127, 16)
        Me.Label6.TabIndex = 15092
        Me.Label6.Text = "Bank Reconciliation"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(16, 532)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(130, 16)
        Me.Label5.TabIndex = 15090
        Me.Label5.Text = "Enable Cost Centres"
    End Sub

End Class
