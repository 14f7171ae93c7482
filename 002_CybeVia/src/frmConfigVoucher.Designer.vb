Partial Class frmConfigVoucher
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmConfigVoucher))
        Me.cmdQuit = New System.Windows.Forms.Button()
        Me.SeriesTV = New System.Windows.Forms.TreeView()
        Me.ImageList2 = New System.Windows.Forms.ImageList(Me.components)
        Me.cmdAdd = New System.Windows.Forms.Button()
        Me.cmdModify = New System.Windows.Forms.Button()
        Me.cmdDelete = New System.Windows.Forms.Button()
        Me.cmdSave = New System.Windows.Forms.Button()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabNumber = New System.Windows.Forms.TabPage()
        Me.cmdRenumbering = New System.Windows.Forms.Button()
        Me.cmdNext = New System.Windows.Forms.Button()
        Me.txtBookSize = New CybeVia.KPTextBox()
        Me.lblBookSize = New System.Windows.Forms.Label()
        Me.txtNumberType = New CybeVia.KPListDefault()
        Me.txtDuplicateVch = New CybeVia.KPListDefault()
        Me.txtBlankVchNum = New CybeVia.KPListDefault()
        Me.txtRenumFreq = New CybeVia.KPListDefault()
        Me.txtEmbYear = New CybeVia.KPListDefault()
        Me.txtPaddChr = New CybeVia.KPTextBox()
        Me.lblPadding = New System.Windows.Forms.Label()
        Me.txtTotalLen = New CybeVia.KPTextBox()
        Me.lblTotLen = New System.Windows.Forms.Label()
        Me.txtFixLength = New CybeVia.KPTextBox()
        Me.lblzfixLen = New System.Windows.Forms.Label()
        Me.txtMaintainBook = New CybeVia.KPTextBox()
        Me.lblMaintBook = New System.Windows.Forms.Label()
        Me.txtWarningMsg = New CybeVia.KPTextBox()
        Me.lblWarning = New System.Windows.Forms.Label()
        Me.txtWarningLeft = New CybeVia.KPTextBox()
        Me.lblWarnLeft = New System.Windows.Forms.Label()
        Me.txtEndNo = New CybeVia.KPTextBox()
        Me.lblEndNo = New System.Windows.Forms.Label()
        Me.txtSpcEnding = New CybeVia.KPTextBox()
        Me.lblSpcEnd = New System.Windows.Forms.Label()
        Me.txtStartingNo = New CybeVia.KPTextBox()
        Me.lblStart = New System.Windows.Forms.Label()
        Me.txtSuffix = New CybeVia.KPTextBox()
        Me.lblSufix = New System.Windows.Forms.Label()
        Me.txtPrefix = New CybeVia.KPTextBox()
        Me.lblPrfix = New System.Windows.Forms.Label()
        Me.txtYearSeparator = New CybeVia.KPTextBox()
        Me.lblYrSep = New System.Windows.Forms.Label()
        Me.lblEmbYr = New System.Windows.Forms.Label()
        Me.lblFrequecy = New System.Windows.Forms.Label()
        Me.lblDupVch = New System.Windows.Forms.Label()
        Me.lblBlankVch = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.TabConfiguration = New System.Windows.Forms.TabPage()
        Me.cmdAllocationFirstStageRawMaterial = New System.Windows.Forms.Button()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.cmdQC = New System.Windows.Forms.Button()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.cmdEnableImage = New System.Windows.Forms.Button()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.cmdNotionalField = New System.Windows.Forms.Button()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.cmdAccCreation = New System.Windows.Forms.Button()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.lblShowGrp = New System.Windows.Forms.Label()
        Me.cmdAddFld = New System.Windows.Forms.Button()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.cmdZeroValidation = New System.Windows.Forms.Button()
        Me.cmdSendEMail = New System.Windows.Forms.Button()
        Me.cmdSendRALBETO = New System.Windows.Forms.Button()
        Me.cmdPrintInventory = New System.Windows.Forms.Button()
        Me.cmdPrintAccounts = New System.Windows.Forms.Button()
        Me.cmdPrintBarcode = New System.Windows.Forms.Button()
        Me.cmdPrintInvASave = New System.Windows.Forms.Button()
        Me.cmdPOS = New System.Windows.Forms.Button()
        Me.cmdSepBilling = New System.Windows.Forms.Button()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.cmdConfigSettle = New System.Windows.Forms.Button()
        Me.cmdConfigRndOff = New System.Windows.Forms.Button()
        Me.cmdBack = New System.Windows.Forms.Button()
        Me.cmdConfigDesc = New System.Windows.Forms.Button()
        Me.cmdNoOfOptFld = New System.Windows.Forms.Button()
        Me.cmdSetGrid = New System.Windows.Forms.Button()
        Me.lblEnableSelnoviaPOS = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.lblEnableSettle = New System.Windows.Forms.Label()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.lblPrintBarcode = New System.Windows.Forms.Label()
        Me.lblPrintAfterSaving = New System.Windows.Forms.Label()
        Me.lblInvVchPrint = New System.Windows.Forms.Label()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.lblAutoRound = New System.Windows.Forms.Label()
        Me.lblTransport = New System.Windows.Forms.Label()
        Me.lblDefDate = New System.Windows.Forms.Label()
        Me.lblZeroValue = New System.Windows.Forms.Label()
        Me.lblItmSorting = New System.Windows.Forms.Label()
        Me.lblSkipItm = New System.Windows.Forms.Label()
        Me.lblItmMrp = New System.Windows.Forms.Label()
        Me.lblSepBilling = New System.Windows.Forms.Label()
        Me.lblItmMark = New System.Windows.Forms.Label()
        Me.lblItmDiscount = New System.Windows.Forms.Label()
        Me.lblItemDescr = New System.Windows.Forms.Label()
        Me.lblAddFld = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtAllocationFirstStageRawMaterial = New CybeVia.KPTextBox()
        Me.txtEnableJobcard = New CybeVia.KPTextBox()
        Me.txtConsolidateItmPendingRef = New CybeVia.KPTextBox()
        Me.txtEnableQC = New CybeVia.KPTextBox()
        Me.txtEnableEWayBill = New CybeVia.KPTextBox()
        Me.txtEnableEInvoice = New CybeVia.KPTextBox()
        Me.txtDefVchDate = New CybeVia.KPListDefault()
        Me.txtSpcItmDis = New CybeVia.KPListBox()
        Me.txtSpcItmMarkup = New CybeVia.KPListBox()
        Me.txtListItemSorting = New CybeVia.KPListDefault()
        Me.KpListDefault2 = New CybeVia.KPListDefault()
        Me.txtEnableAccLabourCharge = New CybeVia.KPTextBox()
        Me.txtEnableImage = New CybeVia.KPTextBox()
        Me.EnableVchNotes = New CybeVia.KPTextBox()
        Me.EnableBankInstument = New CybeVia.KPTextBox()
        Me.txtAskSaveVch = New CybeVia.KPTextBox()
        Me.txtNotionalField = New CybeVia.KPTextBox()
        Me.txtEnableAccCreation = New CybeVia.KPTextBox()
        Me.txtShowItmGrp = New CybeVia.KPTextBox()
        Me.txtAddFld = New CybeVia.KPTextBox()
        Me.txtAutoCalculateQty = New CybeVia.KPTextBox()
        Me.txtNoOptFld = New CybeVia.KPTextBox()
        Me.txtCashTendered = New CybeVia.KPTextBox()
        Me.txtSepBillDetails = New CybeVia.KPTextBox()
        Me.txtInputTransport = New CybeVia.KPTextBox()
        Me.txtPOSData = New CybeVia.KPTextBox()
        Me.txtPromptCopy = New CybeVia.KPTextBox()
        Me.txtEnableSettle = New CybeVia.KPTextBox()
        Me.txtSendRALBETO = New CybeVia.KPTextBox()
        Me.txtSendEMail = New CybeVia.KPTextBox()
        Me.txtPrintItmBarcode = New CybeVia.KPTextBox()
        Me.txtPrintSalesInv = New CybeVia.KPTextBox()
        Me.txtPrintInvent = New CybeVia.KPTextBox()
        Me.txtPrintAccount = New CybeVia.KPTextBox()
        Me.txtAutoRound = New CybeVia.KPTextBox()
        Me.txtZeroValidation = New CybeVia.KPTextBox()
        Me.txtItmSorting = New CybeVia.KPTextBox()
        Me.txtSkipItem = New CybeVia.KPTextBox()
        Me.txtInputMRP = New CybeVia.KPTextBox()
        Me.txtItmMarkup = New CybeVia.KPTextBox()
        Me.txtItmDiscount = New CybeVia.KPTextBox()
        Me.txtItmDesc = New CybeVia.KPTextBox()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.TabControl2 = New System.Windows.Forms.TabControl()
        Me.TabHideShow = New System.Windows.Forms.TabPage()
        Me.txtSideWaysSubDetails = New CybeVia.KPTextBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Button7 = New System.Windows.Forms.Button()
        Me.txtSideWaysTax = New CybeVia.KPTextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.txtSideWaysItem = New CybeVia.KPTextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.txtSideWaysParty = New CybeVia.KPTextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.txtSideWaysPrvBill = New CybeVia.KPTextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.TabPrevBill = New System.Windows.Forms.TabPage()
        Me.Button4 = New System.Windows.Forms.Button()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.KpTextCaption = New CybeVia.KPTextBox()
        Me.KpListPrevBill = New CybeVia.KPListDefault()
        Me.KpGridW1 = New CybeVia.KPGridW()
        Me.TabPartyDetail = New System.Windows.Forms.TabPage()
        Me.Button6 = New System.Windows.Forms.Button()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.KpTextPartyDetail = New CybeVia.KPTextBox()
        Me.KpListPartyDetail = New CybeVia.KPListDefault()
        Me.KpGridW2 = New CybeVia.KPGridW()
        Me.TabItemDetail = New System.Windows.Forms.TabPage()
        Me.Button5 = New System.Windows.Forms.Button()
        Me.cmdSideWayNext = New System.Windows.Forms.Button()
        Me.KpTextItemDetail = New CybeVia.KPTextBox()
        Me.KpListItemDetail = New CybeVia.KPListDefault()
        Me.KpGridW3 = New CybeVia.KPGridW()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.lblVchSeries = New System.Windows.Forms.Label()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.KpGroup2 = New CybeVia.KPGroup()
        Me.KpBackScreen1 = New CybeVia.KPBackScreen()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.txtPaymentMode = New CybeVia.KPTextBox()
        Me.TabControl1.SuspendLayout()
        Me.TabNumber.SuspendLayout()
        Me.TabConfiguration.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TabControl2.SuspendLayout()
        Me.TabHideShow.SuspendLayout()
        Me.TabPrevBill.SuspendLayout()
        Me.TabPartyDetail.SuspendLayout()
        Me.TabItemDetail.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'cmdQuit
        '
        Me.cmdQuit.Location = New System.Drawing.Point(1009, 597)
        Me.cmdQuit.Name = "cmdQuit"
        Me.cmdQuit.Size = New System.Drawing.Size(94, 25)
        Me.cmdQuit.TabIndex = 59
        Me.cmdQuit.Text = "Quit"
        Me.cmdQuit.UseVisualStyleBackColor = True
        Me.cmdQuit.Visible = False
        '
        'SeriesTV
        '
        Me.SeriesTV.BackColor = System.Drawing.Color.LightSteelBlue
        Me.SeriesTV.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SeriesTV.HideSelection = False
        Me.SeriesTV.ImageIndex = 0
        Me.SeriesTV.ImageList = Me.ImageList2
        Me.SeriesTV.Indent = 11
        Me.SeriesTV.ItemHeight = 18
        Me.SeriesTV.LineColor = System.Drawing.Color.White
        Me.SeriesTV.Location = New System.Drawing.Point(12, 87)
        Me.SeriesTV.Name = "SeriesTV"
        Me.SeriesTV.SelectedImageIndex = 0
        Me.SeriesTV.ShowRootLines = False
        Me.SeriesTV.Size = New System.Drawing.Size(258, 536)
        Me.SeriesTV.TabIndex = 0
        '
        'ImageList2
        '
        Me.ImageList2.ImageStream = CType(resources.GetObject("ImageList2.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList2.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList2.Images.SetKeyName(0, "subnode.gif")
        Me.ImageList2.Images.SetKeyName(1, "expand.gif")
        Me.ImageList2.Images.SetKeyName(2, "Untitled.png")
        Me.ImageList2.Images.SetKeyName(3, "Dollar2.ico")
        Me.ImageList2.Images.SetKeyName(4, "Dollar2.ico")
        '
        'cmdAdd
        '
        Me.cmdAdd.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdAdd.Location = New System.Drawing.Point(11, 57)
        Me.cmdAdd.Name = "cmdAdd"
        Me.cmdAdd.Size = New System.Drawing.Size(82, 25)
        Me.cmdAdd.TabIndex = 15040
        Me.cmdAdd.Text = "Add Series"
        Me.cmdAdd.UseVisualStyleBackColor = True
        '
        'cmdModify
        '
        Me.cmdModify.Enabled = False
        Me.cmdModify.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdModify.Location = New System.Drawing.Point(99, 57)
        Me.cmdModify.Name = "cmdModify"
        Me.cmdModify.Size = New System.Drawing.Size(82, 25)
        Me.cmdModify.TabIndex = 15041
        Me.cmdModify.Text = "Modify Series"
        Me.cmdModify.UseVisualStyleBackColor = True
        '
        'cmdDelete
        '
        Me.cmdDelete.Enabled = False
        Me.cmdDelete.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdDelete.Location = New System.Drawing.Point(187, 57)
        Me.cmdDelete.Name = "cmdDelete"
        Me.cmdDelete.Size = New System.Drawing.Size(82, 25)
        Me.cmdDelete.TabIndex = 15042
        Me.cmdDelete.Text = "Delete Series"
        Me.cmdDelete.UseVisualStyleBackColor = True
        '
        'cmdSave
        '
        Me.cmdSave.Location = New System.Drawing.Point(910, 599)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(93, 23)
        Me.cmdSave.TabIndex = 58
        Me.cmdSave.Text = "Save"
        Me.cmdSave.UseVisualStyleBackColor = True
        Me.cmdSave.Visible = False
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabNumber)
        Me.TabControl1.Controls.Add(Me.TabConfiguration)
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Location = New System.Drawing.Point(286, 64)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(816, 525)
        Me.TabControl1.TabIndex = 1
        Me.TabControl1.Visible = False
        '
        'TabNumber
        '
        Me.TabNumber.BackColor = System.Drawing.Color.LightSteelBlue
        Me.TabNumber.Controls.Add(Me.cmdRenumbering)
        Me.TabNumber.Controls.Add(Me.cmdNext)
        Me.TabNumber.Controls.Add(Me.txtBookSize)
        Me.TabNumber.Controls.Add(Me.lblBookSize)
        Me.TabNumber.Controls.Add(Me.txtNumberType)
        Me.TabNumber.Controls.Add(Me.txtDuplicateVch)
        Me.TabNumber.Controls.Add(Me.txtBlankVchNum)
        Me.TabNumber.Controls.Add(Me.txtRenumFreq)
        Me.TabNumber.Controls.Add(Me.txtEmbYear)
        Me.TabNumber.Controls.Add(Me.txtPaddChr)
        Me.TabNumber.Controls.Add(Me.lblPadding)
        Me.TabNumber.Controls.Add(Me.txtTotalLen)
        Me.TabNumber.Controls.Add(Me.lblTotLen)
        Me.TabNumber.Controls.Add(Me.txtFixLength)
        Me.TabNumber.Controls.Add(Me.lblzfixLen)
        Me.TabNumber.Controls.Add(Me.txtMaintainBook)
        Me.TabNumber.Controls.Add(Me.lblMaintBook)
        Me.TabNumber.Controls.Add(Me.txtWarningMsg)
        Me.TabNumber.Controls.Add(Me.lblWarning)
        Me.TabNumber.Controls.Add(Me.txtWarningLeft)
        Me.TabNumber.Controls.Add(Me.lblWarnLeft)
        Me.TabNumber.Controls.Add(Me.txtEndNo)
        Me.TabNumber.Controls.Add(Me.lblEndNo)
        Me.TabNumber.Controls.Add(Me.txtSpcEnding)
        Me.TabNumber.Controls.Add(Me.lblSpcEnd)
        Me.TabNumber.Controls.Add(Me.txtStartingNo)
        Me.TabNumber.Controls.Add(Me.lblStart)
        Me.TabNumber.Controls.Add(Me.txtSuffix)
        Me.TabNumber.Controls.Add(Me.lblSufix)
        Me.TabNumber.Controls.Add(Me.txtPrefix)
        Me.TabNumber.Controls.Add(Me.lblPrfix)
        Me.TabNumber.Controls.Add(Me.txtYearSeparator)
        Me.TabNumber.Controls.Add(Me.lblYrSep)
        Me.TabNumber.Controls.Add(Me.lblEmbYr)
        Me.TabNumber.Controls.Add(Me.lblFrequecy)
        Me.TabNumber.Controls.Add(Me.lblDupVch)
        Me.TabNumber.Controls.Add(Me.lblBlankVch)
        Me.TabNumber.Controls.Add(Me.Label2)
        Me.TabNumber.Location = New System.Drawing.Point(4, 22)
        Me.TabNumber.Name = "TabNumber"
        Me.TabNumber.Padding = New System.Windows.Forms.Padding(3)
        Me.TabNumber.Size = New System.Drawing.Size(808, 499)
        Me.TabNumber.TabIndex = 0
        Me.TabNumber.Text = "Voucher Numbering"
        '
        'cmdRenumbering
        '
        Me.cmdRenumbering.Location = New System.Drawing.Point(8, 470)
        Me.cmdRenumbering.Name = "cmdRenumbering"
        Me.cmdRenumbering.Size = New System.Drawing.Size(149, 23)
        Me.cmdRenumbering.TabIndex = 15055
        Me.cmdRenumbering.Text = "Renumbering Voucher"
        Me.cmdRenumbering.UseVisualStyleBackColor = True
        '
        'cmdNext
        '
        Me.cmdNext.Location = New System.Drawing.Point(709, 470)
        Me.cmdNext.Name = "cmdNext"
        Me.cmdNext.Size = New System.Drawing.Size(93, 23)
        Me.cmdNext.TabIndex = 19
        Me.cmdNext.Text = "Next =>>"
        Me.cmdNext.UseVisualStyleBackColor = True
        '
        'txtBookSize
        '
        Me.txtBookSize.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtBookSize.Location = New System.Drawing.Point(310, 279)
        Me.txtBookSize.Margin = New System.Windows.Forms.Padding(4)
        Me.txtBookSize.Name = "txtBookSize"
        Me.txtBookSize.Size = New System.Drawing.Size(37, 22)
        Me.txtBookSize.TabIndex = 15
        Me.txtBookSize.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtBookSize.TextControl = "0"
        Me.txtBookSize.TextDecimalLen = 2
        Me.txtBookSize.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtBookSize.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtBookSize.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtBookSize.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtBookSize.TextLoadType = CybeVia.TextLoadType.NumbericOnly
        Me.txtBookSize.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtBookSize.TextMaxLength = 4
        Me.txtBookSize.TextPasswordChar = Nothing
        '
        'lblBookSize
        '
        Me.lblBookSize.AutoSize = True
        Me.lblBookSize.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBookSize.Location = New System.Drawing.Point(227, 282)
        Me.lblBookSize.Name = "lblBookSize"
        Me.lblBookSize.Size = New System.Drawing.Size(69, 16)
        Me.lblBookSize.TabIndex = 15054
        Me.lblBookSize.Text = "Book Size"
        '
        'txtNumberType
        '
        Me.txtNumberType.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNumberType.ListLoadType = CybeVia.ListLoadType.AccDealerType
        Me.txtNumberType.Location = New System.Drawing.Point(180, 6)
        Me.txtNumberType.Name = "txtNumberType"
        Me.txtNumberType.Size = New System.Drawing.Size(209, 27)
        Me.txtNumberType.TabIndex = 1
        Me.txtNumberType.TextControl = ""
        Me.txtNumberType.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.txtNumberType.TextListHeight = 114
        '
        'txtDuplicateVch
        '
        Me.txtDuplicateVch.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDuplicateVch.ListLoadType = CybeVia.ListLoadType.AccDealerType
        Me.txtDuplicateVch.Location = New System.Drawing.Point(180, 33)
        Me.txtDuplicateVch.Name = "txtDuplicateVch"
        Me.txtDuplicateVch.Size = New System.Drawing.Size(209, 22)
        Me.txtDuplicateVch.TabIndex = 2
        Me.txtDuplicateVch.TextControl = ""
        Me.txtDuplicateVch.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.txtDuplicateVch.TextListHeight = 114
        '
        'txtBlankVchNum
        '
        Me.txtBlankVchNum.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtBlankVchNum.ListLoadType = CybeVia.ListLoadType.AccDealerType
        Me.txtBlankVchNum.Location = New System.Drawing.Point(180, 60)
        Me.txtBlankVchNum.Name = "txtBlankVchNum"
        Me.txtBlankVchNum.Size = New System.Drawing.Size(209, 22)
        Me.txtBlankVchNum.TabIndex = 3
        Me.txtBlankVchNum.TextControl = ""
        Me.txtBlankVchNum.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.txtBlankVchNum.TextListHeight = 114
        '
        'txtRenumFreq
        '
        Me.txtRenumFreq.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtRenumFreq.ListLoadType = CybeVia.ListLoadType.AccDealerType
        Me.txtRenumFreq.Location = New System.Drawing.Point(180, 87)
        Me.txtRenumFreq.Name = "txtRenumFreq"
        Me.txtRenumFreq.Size = New System.Drawing.Size(209, 22)
        Me.txtRenumFreq.TabIndex = 4
        Me.txtRenumFreq.TextControl = ""
        Me.txtRenumFreq.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.txtRenumFreq.TextListHeight = 114
        '
        'txtEmbYear
        '
        Me.txtEmbYear.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtEmbYear.ListLoadType = CybeVia.ListLoadType.AccDealerType
        Me.txtEmbYear.Location = New System.Drawing.Point(180, 113)
        Me.txtEmbYear.Name = "txtEmbYear"
        Me.txtEmbYear.Size = New System.Drawing.Size(209, 22)
        Me.txtEmbYear.TabIndex = 5
        Me.txtEmbYear.TextControl = ""
        Me.txtEmbYear.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.txtEmbYear.TextListHeight = 114
        '
        'txtPaddChr
        '
        Me.txtPaddChr.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtPaddChr.Location = New System.Drawing.Point(494, 306)
        Me.txtPaddChr.Margin = New System.Windows.Forms.Padding(4)
        Me.txtPaddChr.Name = "txtPaddChr"
        Me.txtPaddChr.Size = New System.Drawing.Size(29, 22)
        Me.txtPaddChr.TabIndex = 18
        Me.txtPaddChr.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtPaddChr.TextControl = ""
        Me.txtPaddChr.TextDecimalLen = 2
        Me.txtPaddChr.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtPaddChr.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtPaddChr.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtPaddChr.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtPaddChr.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtPaddChr.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtPaddChr.TextMaxLength = 1
        Me.txtPaddChr.TextPasswordChar = Nothing
        '
        'lblPadding
        '
        Me.lblPadding.AutoSize = True
        Me.lblPadding.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPadding.Location = New System.Drawing.Point(402, 309)
        Me.lblPadding.Name = "lblPadding"
        Me.lblPadding.Size = New System.Drawing.Size(90, 16)
        Me.lblPadding.TabIndex = 15052
        Me.lblPadding.Text = "Padding Char"
        '
        'txtTotalLen
        '
        Me.txtTotalLen.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtTotalLen.Location = New System.Drawing.Point(180, 306)
        Me.txtTotalLen.Margin = New System.Windows.Forms.Padding(4)
        Me.txtTotalLen.Name = "txtTotalLen"
        Me.txtTotalLen.Size = New System.Drawing.Size(29, 22)
        Me.txtTotalLen.TabIndex = 17
        Me.txtTotalLen.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtTotalLen.TextControl = "4"
        Me.txtTotalLen.TextDecimalLen = 2
        Me.txtTotalLen.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtTotalLen.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtTotalLen.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtTotalLen.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtTotalLen.TextLoadType = CybeVia.TextLoadType.NumbericOnly
        Me.txtTotalLen.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtTotalLen.TextMaxLength = 1
        Me.txtTotalLen.TextPasswordChar = Nothing
        '
        'lblTotLen
        '
        Me.lblTotLen.AutoSize = True
        Me.lblTotLen.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTotLen.Location = New System.Drawing.Point(7, 309)
        Me.lblTotLen.Name = "lblTotLen"
        Me.lblTotLen.Size = New System.Drawing.Size(136, 16)
        Me.lblTotLen.TabIndex = 15050
        Me.lblTotLen.Text = "Total Len of Num Part"
        '
        'txtFixLength
        '
        Me.txtFixLength.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtFixLength.Location = New System.Drawing.Point(494, 279)
        Me.txtFixLength.Margin = New System.Windows.Forms.Padding(4)
        Me.txtFixLength.Name = "txtFixLength"
        Me.txtFixLength.Size = New System.Drawing.Size(29, 22)
        Me.txtFixLength.TabIndex = 16
        Me.txtFixLength.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtFixLength.TextControl = "N"
        Me.txtFixLength.TextDecimalLen = 2
        Me.txtFixLength.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtFixLength.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtFixLength.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtFixLength.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtFixLength.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtFixLength.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtFixLength.TextMaxLength = 0
        Me.txtFixLength.TextPasswordChar = Nothing
        '
        'lblzfixLen
        '
        Me.lblzfixLen.AutoSize = True
        Me.lblzfixLen.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblzfixLen.Location = New System.Drawing.Point(353, 282)
        Me.lblzfixLen.Name = "lblzfixLen"
        Me.lblzfixLen.Size = New System.Drawing.Size(135, 16)
        Me.lblzfixLen.TabIndex = 15048
        Me.lblzfixLen.Text = "Fix Len. of Num Part ?"
        '
        'txtMaintainBook
        '
        Me.txtMaintainBook.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtMaintainBook.Location = New System.Drawing.Point(180, 279)
        Me.txtMaintainBook.Margin = New System.Windows.Forms.Padding(4)
        Me.txtMaintainBook.Name = "txtMaintainBook"
        Me.txtMaintainBook.Size = New System.Drawing.Size(29, 22)
        Me.txtMaintainBook.TabIndex = 14
        Me.txtMaintainBook.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtMaintainBook.TextControl = "N"
        Me.txtMaintainBook.TextDecimalLen = 2
        Me.txtMaintainBook.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtMaintainBook.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtMaintainBook.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtMaintainBook.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtMaintainBook.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtMaintainBook.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtMaintainBook.TextMaxLength = 0
        Me.txtMaintainBook.TextPasswordChar = Nothing
        '
        'lblMaintBook
        '
        Me.lblMaintBook.AutoSize = True
        Me.lblMaintBook.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMaintBook.Location = New System.Drawing.Point(7, 282)
        Me.lblMaintBook.Name = "lblMaintBook"
        Me.lblMaintBook.Size = New System.Drawing.Size(117, 16)
        Me.lblMaintBook.TabIndex = 15046
        Me.lblMaintBook.Text = "Maintain Book No."
        '
        'txtWarningMsg
        '
        Me.txtWarningMsg.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtWarningMsg.Location = New System.Drawing.Point(180, 252)
        Me.txtWarningMsg.Margin = New System.Windows.Forms.Padding(4)
        Me.txtWarningMsg.Name = "txtWarningMsg"
        Me.txtWarningMsg.Size = New System.Drawing.Size(325, 22)
        Me.txtWarningMsg.TabIndex = 13
        Me.txtWarningMsg.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtWarningMsg.TextControl = ""
        Me.txtWarningMsg.TextDecimalLen = 2
        Me.txtWarningMsg.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtWarningMsg.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtWarningMsg.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtWarningMsg.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtWarningMsg.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtWarningMsg.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtWarningMsg.TextMaxLength = 40
        Me.txtWarningMsg.TextPasswordChar = Nothing
        '
        'lblWarning
        '
        Me.lblWarning.AutoSize = True
        Me.lblWarning.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblWarning.Location = New System.Drawing.Point(7, 255)
        Me.lblWarning.Name = "lblWarning"
        Me.lblWarning.Size = New System.Drawing.Size(118, 16)
        Me.lblWarning.TabIndex = 15044
        Me.lblWarning.Text = "Warning Message"
        '
        'txtWarningLeft
        '
        Me.txtWarningLeft.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtWarningLeft.Location = New System.Drawing.Point(493, 223)
        Me.txtWarningLeft.Margin = New System.Windows.Forms.Padding(4)
        Me.txtWarningLeft.Name = "txtWarningLeft"
        Me.txtWarningLeft.Size = New System.Drawing.Size(29, 22)
        Me.txtWarningLeft.TabIndex = 12
        Me.txtWarningLeft.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtWarningLeft.TextControl = "0"
        Me.txtWarningLeft.TextDecimalLen = 2
        Me.txtWarningLeft.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtWarningLeft.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtWarningLeft.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtWarningLeft.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtWarningLeft.TextLoadType = CybeVia.TextLoadType.NumbericOnly
        Me.txtWarningLeft.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtWarningLeft.TextMaxLength = 2
        Me.txtWarningLeft.TextPasswordChar = Nothing
        '
        'lblWarnLeft
        '
        Me.lblWarnLeft.AutoSize = True
        Me.lblWarnLeft.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblWarnLeft.Location = New System.Drawing.Point(266, 226)
        Me.lblWarnLeft.Name = "lblWarnLeft"
        Me.lblWarnLeft.Size = New System.Drawing.Size(218, 16)
        Me.lblWarnLeft.TabIndex = 15042
        Me.lblWarnLeft.Text = "Warning before No. of Vouchers left"
        '
        'txtEndNo
        '
        Me.txtEndNo.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtEndNo.Location = New System.Drawing.Point(180, 223)
        Me.txtEndNo.Margin = New System.Windows.Forms.Padding(4)
        Me.txtEndNo.Name = "txtEndNo"
        Me.txtEndNo.Size = New System.Drawing.Size(74, 22)
        Me.txtEndNo.TabIndex = 11
        Me.txtEndNo.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtEndNo.TextControl = "0"
        Me.txtEndNo.TextDecimalLen = 2
        Me.txtEndNo.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtEndNo.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtEndNo.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtEndNo.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtEndNo.TextLoadType = CybeVia.TextLoadType.NumbericOnly
        Me.txtEndNo.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtEndNo.TextMaxLength = 0
        Me.txtEndNo.TextPasswordChar = Nothing
        '
        'lblEndNo
        '
        Me.lblEndNo.AutoSize = True
        Me.lblEndNo.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEndNo.Location = New System.Drawing.Point(7, 226)
        Me.lblEndNo.Name = "lblEndNo"
        Me.lblEndNo.Size = New System.Drawing.Size(74, 16)
        Me.lblEndNo.TabIndex = 15040
        Me.lblEndNo.Text = "Ending No."
        '
        'txtSpcEnding
        '
        Me.txtSpcEnding.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtSpcEnding.Location = New System.Drawing.Point(180, 196)
        Me.txtSpcEnding.Margin = New System.Windows.Forms.Padding(4)
        Me.txtSpcEnding.Name = "txtSpcEnding"
        Me.txtSpcEnding.Size = New System.Drawing.Size(29, 22)
        Me.txtSpcEnding.TabIndex = 10
        Me.txtSpcEnding.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtSpcEnding.TextControl = "N"
        Me.txtSpcEnding.TextDecimalLen = 2
        Me.txtSpcEnding.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtSpcEnding.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtSpcEnding.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtSpcEnding.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtSpcEnding.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtSpcEnding.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtSpcEnding.TextMaxLength = 0
        Me.txtSpcEnding.TextPasswordChar = Nothing
        '
        'lblSpcEnd
        '
        Me.lblSpcEnd.AutoSize = True
        Me.lblSpcEnd.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSpcEnd.Location = New System.Drawing.Point(7, 199)
        Me.lblSpcEnd.Name = "lblSpcEnd"
        Me.lblSpcEnd.Size = New System.Drawing.Size(122, 16)
        Me.lblSpcEnd.TabIndex = 15038
        Me.lblSpcEnd.Text = "Specify Ending No."
        '
        'txtStartingNo
        '
        Me.txtStartingNo.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtStartingNo.Location = New System.Drawing.Point(180, 169)
        Me.txtStartingNo.Margin = New System.Windows.Forms.Padding(4)
        Me.txtStartingNo.Name = "txtStartingNo"
        Me.txtStartingNo.Size = New System.Drawing.Size(76, 22)
        Me.txtStartingNo.TabIndex = 9
        Me.txtStartingNo.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtStartingNo.TextControl = "1"
        Me.txtStartingNo.TextDecimalLen = 2
        Me.txtStartingNo.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtStartingNo.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtStartingNo.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtStartingNo.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtStartingNo.TextLoadType = CybeVia.TextLoadType.NumbericOnly
        Me.txtStartingNo.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtStartingNo.TextMaxLength = 0
        Me.txtStartingNo.TextPasswordChar = Nothing
        '
        'lblStart
        '
        Me.lblStart.AutoSize = True
        Me.lblStart.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblStart.Location = New System.Drawing.Point(7, 172)
        Me.lblStart.Name = "lblStart"
        Me.lblStart.Size = New System.Drawing.Size(77, 16)
        Me.lblStart.TabIndex = 15036
        Me.lblStart.Text = "Starting No."
        '
        'txtSuffix
        '
        Me.txtSuffix.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtSuffix.Location = New System.Drawing.Point(420, 141)
        Me.txtSuffix.Margin = New System.Windows.Forms.Padding(4)
        Me.txtSuffix.Name = "txtSuffix"
        Me.txtSuffix.Size = New System.Drawing.Size(93, 22)
        Me.txtSuffix.TabIndex = 8
        Me.txtSuffix.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtSuffix.TextControl = ""
        Me.txtSuffix.TextDecimalLen = 2
        Me.txtSuffix.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtSuffix.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtSuffix.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtSuffix.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtSuffix.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtSuffix.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtSuffix.TextMaxLength = 10
        Me.txtSuffix.TextPasswordChar = Nothing
        '
        'lblSufix
        '
        Me.lblSufix.AutoSize = True
        Me.lblSufix.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSufix.Location = New System.Drawing.Point(375, 144)
        Me.lblSufix.Name = "lblSufix"
        Me.lblSufix.Size = New System.Drawing.Size(39, 16)
        Me.lblSufix.TabIndex = 15034
        Me.lblSufix.Text = "Suffix"
        '
        'txtPrefix
        '
        Me.txtPrefix.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtPrefix.Location = New System.Drawing.Point(276, 141)
        Me.txtPrefix.Margin = New System.Windows.Forms.Padding(4)
        Me.txtPrefix.Name = "txtPrefix"
        Me.txtPrefix.Size = New System.Drawing.Size(93, 22)
        Me.txtPrefix.TabIndex = 7
        Me.txtPrefix.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtPrefix.TextControl = ""
        Me.txtPrefix.TextDecimalLen = 2
        Me.txtPrefix.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtPrefix.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtPrefix.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtPrefix.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtPrefix.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtPrefix.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtPrefix.TextMaxLength = 10
        Me.txtPrefix.TextPasswordChar = Nothing
        '
        'lblPrfix
        '
        Me.lblPrfix.AutoSize = True
        Me.lblPrfix.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPrfix.Location = New System.Drawing.Point(221, 144)
        Me.lblPrfix.Name = "lblPrfix"
        Me.lblPrfix.Size = New System.Drawing.Size(41, 16)
        Me.lblPrfix.TabIndex = 15032
        Me.lblPrfix.Text = "Prefix"
        '
        'txtYearSeparator
        '
        Me.txtYearSeparator.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtYearSeparator.Location = New System.Drawing.Point(180, 141)
        Me.txtYearSeparator.Margin = New System.Windows.Forms.Padding(4)
        Me.txtYearSeparator.Name = "txtYearSeparator"
        Me.txtYearSeparator.Size = New System.Drawing.Size(29, 22)
        Me.txtYearSeparator.TabIndex = 6
        Me.txtYearSeparator.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtYearSeparator.TextControl = "-"
        Me.txtYearSeparator.TextDecimalLen = 2
        Me.txtYearSeparator.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtYearSeparator.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtYearSeparator.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtYearSeparator.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtYearSeparator.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtYearSeparator.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtYearSeparator.TextMaxLength = 1
        Me.txtYearSeparator.TextPasswordChar = Nothing
        '
        'lblYrSep
        '
        Me.lblYrSep.AutoSize = True
        Me.lblYrSep.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblYrSep.Location = New System.Drawing.Point(7, 144)
        Me.lblYrSep.Name = "lblYrSep"
        Me.lblYrSep.Size = New System.Drawing.Size(162, 16)
        Me.lblYrSep.TabIndex = 15030
        Me.lblYrSep.Text = "Year && Vch. No Separator"
        '
        'lblEmbYr
        '
        Me.lblEmbYr.AutoSize = True
        Me.lblEmbYr.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEmbYr.Location = New System.Drawing.Point(7, 116)
        Me.lblEmbYr.Name = "lblEmbYr"
        Me.lblEmbYr.Size = New System.Drawing.Size(150, 16)
        Me.lblEmbYr.TabIndex = 15028
        Me.lblEmbYr.Text = "Embed Year in Vch. No."
        '
        'lblFrequecy
        '
        Me.lblFrequecy.AutoSize = True
        Me.lblFrequecy.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFrequecy.Location = New System.Drawing.Point(7, 90)
        Me.lblFrequecy.Name = "lblFrequecy"
        Me.lblFrequecy.Size = New System.Drawing.Size(156, 16)
        Me.lblFrequecy.TabIndex = 15026
        Me.lblFrequecy.Text = "Renumbering Frequency"
        '
        'lblDupVch
        '
        Me.lblDupVch.AutoSize = True
        Me.lblDupVch.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDupVch.Location = New System.Drawing.Point(7, 36)
        Me.lblDupVch.Name = "lblDupVch"
        Me.lblDupVch.Size = New System.Drawing.Size(169, 16)
        Me.lblDupVch.TabIndex = 15024
        Me.lblDupVch.Text = "Duplicate Voucher Number"
        '
        'lblBlankVch
        '
        Me.lblBlankVch.AutoSize = True
        Me.lblBlankVch.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBlankVch.Location = New System.Drawing.Point(7, 63)
        Me.lblBlankVch.Name = "lblBlankVch"
        Me.lblBlankVch.Size = New System.Drawing.Size(146, 16)
        Me.lblBlankVch.TabIndex = 15022
        Me.lblBlankVch.Text = "Blank Voucher Number"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(7, 9)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(109, 16)
        Me.Label2.TabIndex = 15020
        Me.Label2.Text = "Numbering Type"
        '
        'TabConfiguration
        '
        Me.TabConfiguration.BackColor = System.Drawing.Color.LightSteelBlue
        Me.TabConfiguration.Controls.Add(Me.Label28)
        Me.TabConfiguration.Controls.Add(Me.txtPaymentMode)
        Me.TabConfiguration.Controls.Add(Me.cmdAllocationFirstStageRawMaterial)
        Me.TabConfiguration.Controls.Add(Me.Label26)
        Me.TabConfiguration.Controls.Add(Me.Label25)
        Me.TabConfiguration.Controls.Add(Me.Label24)
        Me.TabConfiguration.Controls.Add(Me.cmdQC)
        Me.TabConfiguration.Controls.Add(Me.Label21)
        Me.TabConfiguration.Controls.Add(Me.Label20)
        Me.TabConfiguration.Controls.Add(Me.Label18)
        Me.TabConfiguration.Controls.Add(Me.Label17)
        Me.TabConfiguration.Controls.Add(Me.cmdEnableImage)
        Me.TabConfiguration.Controls.Add(Me.Label16)
        Me.TabConfiguration.Controls.Add(Me.Label15)
        Me.TabConfiguration.Controls.Add(Me.Label14)
        Me.TabConfiguration.Controls.Add(Me.Label13)
        Me.TabConfiguration.Controls.Add(Me.cmdNotionalField)
        Me.TabConfiguration.Controls.Add(Me.Label7)
        Me.TabConfiguration.Controls.Add(Me.cmdAccCreation)
        Me.TabConfiguration.Controls.Add(Me.Label4)
        Me.TabConfiguration.Controls.Add(Me.Button1)
        Me.TabConfiguration.Controls.Add(Me.lblShowGrp)
        Me.TabConfiguration.Controls.Add(Me.cmdAddFld)
        Me.TabConfiguration.Controls.Add(Me.Label6)
        Me.TabConfiguration.Controls.Add(Me.cmdZeroValidation)
        Me.TabConfiguration.Controls.Add(Me.cmdSendEMail)
        Me.TabConfiguration.Controls.Add(Me.cmdSendRALBETO)
        Me.TabConfiguration.Controls.Add(Me.cmdPrintInventory)
        Me.TabConfiguration.Controls.Add(Me.cmdPrintAccounts)
        Me.TabConfiguration.Controls.Add(Me.cmdPrintBarcode)
        Me.TabConfiguration.Controls.Add(Me.cmdPrintInvASave)
        Me.TabConfiguration.Controls.Add(Me.cmdPOS)
        Me.TabConfiguration.Controls.Add(Me.cmdSepBilling)
        Me.TabConfiguration.Controls.Add(Me.Label5)
        Me.TabConfiguration.Controls.Add(Me.cmdConfigSettle)
        Me.TabConfiguration.Controls.Add(Me.cmdConfigRndOff)
        Me.TabConfiguration.Controls.Add(Me.cmdBack)
        Me.TabConfiguration.Controls.Add(Me.cmdConfigDesc)
        Me.TabConfiguration.Controls.Add(Me.cmdNoOfOptFld)
        Me.TabConfiguration.Controls.Add(Me.cmdSetGrid)
        Me.TabConfiguration.Controls.Add(Me.lblEnableSelnoviaPOS)
        Me.TabConfiguration.Controls.Add(Me.Label19)
        Me.TabConfiguration.Controls.Add(Me.lblEnableSettle)
        Me.TabConfiguration.Controls.Add(Me.Label22)
        Me.TabConfiguration.Controls.Add(Me.Label23)
        Me.TabConfiguration.Controls.Add(Me.lblPrintBarcode)
        Me.TabConfiguration.Controls.Add(Me.lblPrintAfterSaving)
        Me.TabConfiguration.Controls.Add(Me.lblInvVchPrint)
        Me.TabConfiguration.Controls.Add(Me.Label27)
        Me.TabConfiguration.Controls.Add(Me.lblAutoRound)
        Me.TabConfiguration.Controls.Add(Me.lblTransport)
        Me.TabConfiguration.Controls.Add(Me.lblDefDate)
        Me.TabConfiguration.Controls.Add(Me.lblZeroValue)
        Me.TabConfiguration.Controls.Add(Me.lblItmSorting)
        Me.TabConfiguration.Controls.Add(Me.lblSkipItm)
        Me.TabConfiguration.Controls.Add(Me.lblItmMrp)
        Me.TabConfiguration.Controls.Add(Me.lblSepBilling)
        Me.TabConfiguration.Controls.Add(Me.lblItmMark)
        Me.TabConfiguration.Controls.Add(Me.lblItmDiscount)
        Me.TabConfiguration.Controls.Add(Me.lblItemDescr)
        Me.TabConfiguration.Controls.Add(Me.lblAddFld)
        Me.TabConfiguration.Controls.Add(Me.Label3)
        Me.TabConfiguration.Controls.Add(Me.txtAllocationFirstStageRawMaterial)
        Me.TabConfiguration.Controls.Add(Me.txtEnableJobcard)
        Me.TabConfiguration.Controls.Add(Me.txtConsolidateItmPendingRef)
        Me.TabConfiguration.Controls.Add(Me.txtEnableQC)
        Me.TabConfiguration.Controls.Add(Me.txtEnableEWayBill)
        Me.TabConfiguration.Controls.Add(Me.txtEnableEInvoice)
        Me.TabConfiguration.Controls.Add(Me.txtDefVchDate)
        Me.TabConfiguration.Controls.Add(Me.txtSpcItmDis)
        Me.TabConfiguration.Controls.Add(Me.txtSpcItmMarkup)
        Me.TabConfiguration.Controls.Add(Me.txtListItemSorting)
        Me.TabConfiguration.Controls.Add(Me.KpListDefault2)
        Me.TabConfiguration.Controls.Add(Me.txtEnableAccLabourCharge)
        Me.TabConfiguration.Controls.Add(Me.txtEnableImage)
        Me.TabConfiguration.Controls.Add(Me.EnableVchNotes)
        Me.TabConfiguration.Controls.Add(Me.EnableBankInstument)
        Me.TabConfiguration.Controls.Add(Me.txtAskSaveVch)
        Me.TabConfiguration.Controls.Add(Me.txtNotionalField)
        Me.TabConfiguration.Controls.Add(Me.txtEnableAccCreation)
        Me.TabConfiguration.Controls.Add(Me.txtShowItmGrp)
        Me.TabConfiguration.Controls.Add(Me.txtAddFld)
        Me.TabConfiguration.Controls.Add(Me.txtAutoCalculateQty)
        Me.TabConfiguration.Controls.Add(Me.txtNoOptFld)
        Me.TabConfiguration.Controls.Add(Me.txtCashTendered)
        Me.TabConfiguration.Controls.Add(Me.txtSepBillDetails)
        Me.TabConfiguration.Controls.Add(Me.txtInputTransport)
        Me.TabConfiguration.Controls.Add(Me.txtPOSData)
        Me.TabConfiguration.Controls.Add(Me.txtPromptCopy)
        Me.TabConfiguration.Controls.Add(Me.txtEnableSettle)
        Me.TabConfiguration.Controls.Add(Me.txtSendRALBETO)
        Me.TabConfiguration.Controls.Add(Me.txtSendEMail)
        Me.TabConfiguration.Controls.Add(Me.txtPrintItmBarcode)
        Me.TabConfiguration.Controls.Add(Me.txtPrintSalesInv)
        Me.TabConfiguration.Controls.Add(Me.txtPrintInvent)
        Me.TabConfiguration.Controls.Add(Me.txtPrintAccount)
        Me.TabConfiguration.Controls.Add(Me.txtAutoRound)
        Me.TabConfiguration.Controls.Add(Me.txtZeroValidation)
        Me.TabConfiguration.Controls.Add(Me.txtItmSorting)
        Me.TabConfiguration.Controls.Add(Me.txtSkipItem)
        Me.TabConfiguration.Controls.Add(Me.txtInputMRP)
        Me.TabConfiguration.Controls.Add(Me.txtItmMarkup)
        Me.TabConfiguration.Controls.Add(Me.txtItmDiscount)
        Me.TabConfiguration.Controls.Add(Me.txtItmDesc)
        Me.TabConfiguration.Location = New System.Drawing.Point(4, 22)
        Me.TabConfiguration.Name = "TabConfiguration"
        Me.TabConfiguration.Padding = New System.Windows.Forms.Padding(3)
        Me.TabConfiguration.Size = New System.Drawing.Size(808, 499)
        Me.TabConfiguration.TabIndex = 1
        Me.TabConfiguration.Text = "Voucher Configuration"
        '
        'cmdAllocationFirstStageRawMaterial
        '
        Me.cmdAllocationFirstStageRawMaterial.BackColor = System.Drawing.SystemColors.Control
        Me.cmdAllocationFirstStageRawMaterial.Location = New System.Drawing.Point(381, 479)
        Me.cmdAllocationFirstStageRawMaterial.Name = "cmdAllocationFirstStageRawMaterial"
        Me.cmdAllocationFirstStageRawMaterial.Size = New System.Drawing.Size(68, 24)
        Me.cmdAllocationFirstStageRawMaterial.TabIndex = 111130
        Me.cmdAllocationFirstStageRawMaterial.Text = "Configure"
        Me.cmdAllocationFirstStageRawMaterial.UseVisualStyleBackColor = False
        Me.cmdAllocationFirstStageRawMaterial.Visible = False
        '
        'Label26
        '
        Me.Label26.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label26.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label26.Location = New System.Drawing.Point(71, 483)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(273, 22)
        Me.Label26.TabIndex = 111129
        Me.Label26.Text = "Enable Allocation Of First Stage Raw Material"
        '
        'Label25
        '
        Me.Label25.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label25.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label25.Location = New System.Drawing.Point(360, 449)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(325, 22)
        Me.Label25.TabIndex = 111127
        Me.Label25.Text = "Enable Job Card Tracking"
        '
        'Label24
        '
        Me.Label24.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label24.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label24.Location = New System.Drawing.Point(360, 424)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(325, 22)
        Me.Label24.TabIndex = 111125
        Me.Label24.Text = "Consolidate Items While Saving"
        '
        'cmdQC
        '
        Me.cmdQC.BackColor = System.Drawing.SystemColors.Control
        Me.cmdQC.Location = New System.Drawing.Point(273, 449)
        Me.cmdQC.Name = "cmdQC"
        Me.cmdQC.Size = New System.Drawing.Size(68, 24)
        Me.cmdQC.TabIndex = 111123
        Me.cmdQC.Text = "Configure"
        Me.cmdQC.UseVisualStyleBackColor = False
        Me.cmdQC.Visible = False
        '
        'Label21
        '
        Me.Label21.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label21.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label21.Location = New System.Drawing.Point(6, 449)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(230, 22)
        Me.Label21.TabIndex = 111122
        Me.Label21.Text = "Enable QC Module"
        '
        'Label20
        '
        Me.Label20.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label20.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label20.Location = New System.Drawing.Point(6, 424)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(231, 22)
        Me.Label20.TabIndex = 111120
        Me.Label20.Text = "Create E-Way Bill After Saving"
        '
        'Label18
        '
        Me.Label18.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label18.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label18.Location = New System.Drawing.Point(6, 398)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(231, 22)
        Me.Label18.TabIndex = 111118
        Me.Label18.Text = "Create E-Invoice After Saving"
        '
        'Label17
        '
        Me.Label17.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label17.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label17.Location = New System.Drawing.Point(360, 398)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(325, 22)
        Me.Label17.TabIndex = 15171
        Me.Label17.Text = "Enable Account Posting for Labour Charges"
        Me.Label17.Visible = False
        '
        'cmdEnableImage
        '
        Me.cmdEnableImage.BackColor = System.Drawing.SystemColors.Control
        Me.cmdEnableImage.Location = New System.Drawing.Point(573, 189)
        Me.cmdEnableImage.Name = "cmdEnableImage"
        Me.cmdEnableImage.Size = New System.Drawing.Size(68, 23)
        Me.cmdEnableImage.TabIndex = 57
        Me.cmdEnableImage.Text = "Configure"
        Me.cmdEnableImage.UseVisualStyleBackColor = False
        Me.cmdEnableImage.Visible = False
        '
        'Label16
        '
        Me.Label16.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label16.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.Location = New System.Drawing.Point(360, 189)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(172, 22)
        Me.Label16.TabIndex = 111116
        Me.Label16.Text = "Enable Image"
        '
        'Label15
        '
        Me.Label15.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label15.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.Location = New System.Drawing.Point(360, 32)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(172, 22)
        Me.Label15.TabIndex = 111113
        Me.Label15.Text = "Enable Notes"
        '
        'Label14
        '
        Me.Label14.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label14.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.Location = New System.Drawing.Point(113, 471)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(230, 22)
        Me.Label14.TabIndex = 15197
        Me.Label14.Text = "Maintain Bank Instruments Details"
        '
        'Label13
        '
        Me.Label13.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label13.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.Location = New System.Drawing.Point(360, 373)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(325, 22)
        Me.Label13.TabIndex = 15195
        Me.Label13.Text = "Prompt before saving the voucher"
        '
        'cmdNotionalField
        '
        Me.cmdNotionalField.BackColor = System.Drawing.SystemColors.Control
        Me.cmdNotionalField.Location = New System.Drawing.Point(571, 6)
        Me.cmdNotionalField.Name = "cmdNotionalField"
        Me.cmdNotionalField.Size = New System.Drawing.Size(68, 24)
        Me.cmdNotionalField.TabIndex = 15192
        Me.cmdNotionalField.Text = "Configure"
        Me.cmdNotionalField.UseVisualStyleBackColor = False
        Me.cmdNotionalField.Visible = False
        '
        'Label7
        '
        Me.Label7.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(360, 6)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(172, 22)
        Me.Label7.TabIndex = 15193
        Me.Label7.Text = "Notional Field with Item"
        '
        'cmdAccCreation
        '
        Me.cmdAccCreation.BackColor = System.Drawing.SystemColors.Control
        Me.cmdAccCreation.Location = New System.Drawing.Point(281, 216)
        Me.cmdAccCreation.Name = "cmdAccCreation"
        Me.cmdAccCreation.Size = New System.Drawing.Size(68, 24)
        Me.cmdAccCreation.TabIndex = 15189
        Me.cmdAccCreation.Text = "Configure"
        Me.cmdAccCreation.UseVisualStyleBackColor = False
        Me.cmdAccCreation.Visible = False
        '
        'Label4
        '
        Me.Label4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(6, 216)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(230, 22)
        Me.Label4.TabIndex = 15190
        Me.Label4.Text = "Enable Shortcut  for Account Creation"
        '
        'Button1
        '
        Me.Button1.BackColor = System.Drawing.SystemColors.Control
        Me.Button1.Location = New System.Drawing.Point(709, 477)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(93, 23)
        Me.Button1.TabIndex = 70
        Me.Button1.Text = "Next =>>"
        Me.Button1.UseVisualStyleBackColor = False
        '
        'lblShowGrp
        '
        Me.lblShowGrp.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblShowGrp.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblShowGrp.Location = New System.Drawing.Point(360, 216)
        Me.lblShowGrp.Name = "lblShowGrp"
        Me.lblShowGrp.Size = New System.Drawing.Size(325, 22)
        Me.lblShowGrp.TabIndex = 15186
        Me.lblShowGrp.Text = "Show Item Group"
        '
        'cmdAddFld
        '
        Me.cmdAddFld.BackColor = System.Drawing.SystemColors.Control
        Me.cmdAddFld.Location = New System.Drawing.Point(281, 32)
        Me.cmdAddFld.Name = "cmdAddFld"
        Me.cmdAddFld.Size = New System.Drawing.Size(68, 24)
        Me.cmdAddFld.TabIndex = 2001
        Me.cmdAddFld.Text = "Configure"
        Me.cmdAddFld.UseVisualStyleBackColor = False
        Me.cmdAddFld.Visible = False
        '
        'Label6
        '
        Me.Label6.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(360, 243)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(325, 22)
        Me.Label6.TabIndex = 15184
        Me.Label6.Text = "Auto Calculate Qty.  if Price and Amount Entered"
        '
        'cmdZeroValidation
        '
        Me.cmdZeroValidation.BackColor = System.Drawing.SystemColors.Control
        Me.cmdZeroValidation.Location = New System.Drawing.Point(281, 189)
        Me.cmdZeroValidation.Name = "cmdZeroValidation"
        Me.cmdZeroValidation.Size = New System.Drawing.Size(68, 24)
        Me.cmdZeroValidation.TabIndex = 2006
        Me.cmdZeroValidation.Text = "Configure"
        Me.cmdZeroValidation.UseVisualStyleBackColor = False
        Me.cmdZeroValidation.Visible = False
        '
        'cmdSendEMail
        '
        Me.cmdSendEMail.BackColor = System.Drawing.SystemColors.Control
        Me.cmdSendEMail.Location = New System.Drawing.Point(281, 373)
        Me.cmdSendEMail.Name = "cmdSendEMail"
        Me.cmdSendEMail.Size = New System.Drawing.Size(68, 24)
        Me.cmdSendEMail.TabIndex = 2012
        Me.cmdSendEMail.Text = "Configure"
        Me.cmdSendEMail.UseVisualStyleBackColor = False
        Me.cmdSendEMail.Visible = False
        '
        'cmdSendRALBETO
        '
        Me.cmdSendRALBETO.BackColor = System.Drawing.SystemColors.Control
        Me.cmdSendRALBETO.Location = New System.Drawing.Point(281, 347)
        Me.cmdSendRALBETO.Name = "cmdSendRALBETO"
        Me.cmdSendRALBETO.Size = New System.Drawing.Size(68, 24)
        Me.cmdSendRALBETO.TabIndex = 2011
        Me.cmdSendRALBETO.Text = "Configure"
        Me.cmdSendRALBETO.UseVisualStyleBackColor = False
        Me.cmdSendRALBETO.Visible = False
        '
        'cmdPrintInventory
        '
        Me.cmdPrintInventory.BackColor = System.Drawing.SystemColors.Control
        Me.cmdPrintInventory.Location = New System.Drawing.Point(281, 321)
        Me.cmdPrintInventory.Name = "cmdPrintInventory"
        Me.cmdPrintInventory.Size = New System.Drawing.Size(68, 24)
        Me.cmdPrintInventory.TabIndex = 2010
        Me.cmdPrintInventory.Text = "Configure"
        Me.cmdPrintInventory.UseVisualStyleBackColor = False
        Me.cmdPrintInventory.Visible = False
        '
        'cmdPrintAccounts
        '
        Me.cmdPrintAccounts.BackColor = System.Drawing.SystemColors.Control
        Me.cmdPrintAccounts.Location = New System.Drawing.Point(281, 295)
        Me.cmdPrintAccounts.Name = "cmdPrintAccounts"
        Me.cmdPrintAccounts.Size = New System.Drawing.Size(68, 24)
        Me.cmdPrintAccounts.TabIndex = 2009
        Me.cmdPrintAccounts.Text = "Configure"
        Me.cmdPrintAccounts.UseVisualStyleBackColor = False
        Me.cmdPrintAccounts.Visible = False
        '
        'cmdPrintBarcode
        '
        Me.cmdPrintBarcode.BackColor = System.Drawing.SystemColors.Control
        Me.cmdPrintBarcode.Location = New System.Drawing.Point(281, 269)
        Me.cmdPrintBarcode.Name = "cmdPrintBarcode"
        Me.cmdPrintBarcode.Size = New System.Drawing.Size(68, 24)
        Me.cmdPrintBarcode.TabIndex = 2008
        Me.cmdPrintBarcode.Text = "Configure"
        Me.cmdPrintBarcode.UseVisualStyleBackColor = False
        Me.cmdPrintBarcode.Visible = False
        '
        'cmdPrintInvASave
        '
        Me.cmdPrintInvASave.BackColor = System.Drawing.SystemColors.Control
        Me.cmdPrintInvASave.Location = New System.Drawing.Point(281, 243)
        Me.cmdPrintInvASave.Name = "cmdPrintInvASave"
        Me.cmdPrintInvASave.Size = New System.Drawing.Size(68, 24)
        Me.cmdPrintInvASave.TabIndex = 2007
        Me.cmdPrintInvASave.Text = "Configure"
        Me.cmdPrintInvASave.UseVisualStyleBackColor = False
        Me.cmdPrintInvASave.Visible = False
        '
        'cmdPOS
        '
        Me.cmdPOS.BackColor = System.Drawing.SystemColors.Control
        Me.cmdPOS.Location = New System.Drawing.Point(281, 163)
        Me.cmdPOS.Name = "cmdPOS"
        Me.cmdPOS.Size = New System.Drawing.Size(68, 24)
        Me.cmdPOS.TabIndex = 2005
        Me.cmdPOS.Text = "Configure"
        Me.cmdPOS.UseVisualStyleBackColor = False
        Me.cmdPOS.Visible = False
        '
        'cmdSepBilling
        '
        Me.cmdSepBilling.BackColor = System.Drawing.SystemColors.Control
        Me.cmdSepBilling.Location = New System.Drawing.Point(281, 137)
        Me.cmdSepBilling.Name = "cmdSepBilling"
        Me.cmdSepBilling.Size = New System.Drawing.Size(68, 24)
        Me.cmdSepBilling.TabIndex = 2004
        Me.cmdSepBilling.Text = "Configure"
        Me.cmdSepBilling.UseVisualStyleBackColor = False
        Me.cmdSepBilling.Visible = False
        '
        'Label5
        '
        Me.Label5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(360, 347)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(325, 22)
        Me.Label5.TabIndex = 15169
        Me.Label5.Text = "Items Cash Tendered Details"
        '
        'cmdConfigSettle
        '
        Me.cmdConfigSettle.BackColor = System.Drawing.SystemColors.Control
        Me.cmdConfigSettle.Location = New System.Drawing.Point(281, 110)
        Me.cmdConfigSettle.Name = "cmdConfigSettle"
        Me.cmdConfigSettle.Size = New System.Drawing.Size(68, 24)
        Me.cmdConfigSettle.TabIndex = 2003
        Me.cmdConfigSettle.Text = "Configure"
        Me.cmdConfigSettle.UseVisualStyleBackColor = False
        Me.cmdConfigSettle.Visible = False
        '
        'cmdConfigRndOff
        '
        Me.cmdConfigRndOff.BackColor = System.Drawing.SystemColors.Control
        Me.cmdConfigRndOff.Location = New System.Drawing.Point(281, 84)
        Me.cmdConfigRndOff.Name = "cmdConfigRndOff"
        Me.cmdConfigRndOff.Size = New System.Drawing.Size(68, 24)
        Me.cmdConfigRndOff.TabIndex = 2002
        Me.cmdConfigRndOff.Text = "Configure"
        Me.cmdConfigRndOff.UseVisualStyleBackColor = False
        Me.cmdConfigRndOff.Visible = False
        '
        'cmdBack
        '
        Me.cmdBack.BackColor = System.Drawing.SystemColors.Control
        Me.cmdBack.Location = New System.Drawing.Point(14, 475)
        Me.cmdBack.Name = "cmdBack"
        Me.cmdBack.Size = New System.Drawing.Size(93, 23)
        Me.cmdBack.TabIndex = 20
        Me.cmdBack.Text = "<<= Back"
        Me.cmdBack.UseVisualStyleBackColor = False
        '
        'cmdConfigDesc
        '
        Me.cmdConfigDesc.BackColor = System.Drawing.SystemColors.Control
        Me.cmdConfigDesc.Location = New System.Drawing.Point(281, 58)
        Me.cmdConfigDesc.Name = "cmdConfigDesc"
        Me.cmdConfigDesc.Size = New System.Drawing.Size(68, 24)
        Me.cmdConfigDesc.TabIndex = 2001
        Me.cmdConfigDesc.Text = "Configure"
        Me.cmdConfigDesc.UseVisualStyleBackColor = False
        Me.cmdConfigDesc.Visible = False
        '
        'cmdNoOfOptFld
        '
        Me.cmdNoOfOptFld.BackColor = System.Drawing.SystemColors.Control
        Me.cmdNoOfOptFld.Location = New System.Drawing.Point(281, 6)
        Me.cmdNoOfOptFld.Name = "cmdNoOfOptFld"
        Me.cmdNoOfOptFld.Size = New System.Drawing.Size(68, 24)
        Me.cmdNoOfOptFld.TabIndex = 2000
        Me.cmdNoOfOptFld.Text = "Configure"
        Me.cmdNoOfOptFld.UseVisualStyleBackColor = False
        Me.cmdNoOfOptFld.Visible = False
        '
        'cmdSetGrid
        '
        Me.cmdSetGrid.BackColor = System.Drawing.SystemColors.Control
        Me.cmdSetGrid.Location = New System.Drawing.Point(366, 477)
        Me.cmdSetGrid.Name = "cmdSetGrid"
        Me.cmdSetGrid.Size = New System.Drawing.Size(300, 23)
        Me.cmdSetGrid.TabIndex = 111111
        Me.cmdSetGrid.Text = "Set Grid Col. Width and Position"
        Me.cmdSetGrid.UseVisualStyleBackColor = False
        '
        'lblEnableSelnoviaPOS
        '
        Me.lblEnableSelnoviaPOS.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblEnableSelnoviaPOS.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEnableSelnoviaPOS.Location = New System.Drawing.Point(7, 163)
        Me.lblEnableSelnoviaPOS.Name = "lblEnableSelnoviaPOS"
        Me.lblEnableSelnoviaPOS.Size = New System.Drawing.Size(230, 22)
        Me.lblEnableSelnoviaPOS.TabIndex = 15050
        Me.lblEnableSelnoviaPOS.Text = "Enable Advanced POS Data Entry"
        '
        'Label19
        '
        Me.Label19.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label19.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label19.Location = New System.Drawing.Point(360, 163)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(172, 22)
        Me.Label19.TabIndex = 15048
        Me.Label19.Text = "Copy Voucher after Saving"
        '
        'lblEnableSettle
        '
        Me.lblEnableSettle.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblEnableSettle.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEnableSettle.Location = New System.Drawing.Point(7, 110)
        Me.lblEnableSettle.Name = "lblEnableSettle"
        Me.lblEnableSettle.Size = New System.Drawing.Size(230, 22)
        Me.lblEnableSettle.TabIndex = 15046
        Me.lblEnableSettle.Text = "Enable Settlement Details"
        '
        'Label22
        '
        Me.Label22.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label22.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label22.Location = New System.Drawing.Point(7, 347)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(230, 22)
        Me.Label22.TabIndex = 15045
        Me.Label22.Text = "Send RALBETO After Saving"
        '
        'Label23
        '
        Me.Label23.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label23.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label23.Location = New System.Drawing.Point(7, 373)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(230, 20)
        Me.Label23.TabIndex = 15044
        Me.Label23.Text = "Send E-Mail After Saving"
        '
        'lblPrintBarcode
        '
        Me.lblPrintBarcode.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblPrintBarcode.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPrintBarcode.Location = New System.Drawing.Point(7, 269)
        Me.lblPrintBarcode.Name = "lblPrintBarcode"
        Me.lblPrintBarcode.Size = New System.Drawing.Size(230, 22)
        Me.lblPrintBarcode.TabIndex = 15043
        Me.lblPrintBarcode.Text = "Print Item Barcode After Saving"
        '
        'lblPrintAfterSaving
        '
        Me.lblPrintAfterSaving.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblPrintAfterSaving.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPrintAfterSaving.Location = New System.Drawing.Point(7, 243)
        Me.lblPrintAfterSaving.Name = "lblPrintAfterSaving"
        Me.lblPrintAfterSaving.Size = New System.Drawing.Size(230, 22)
        Me.lblPrintAfterSaving.TabIndex = 15042
        Me.lblPrintAfterSaving.Text = "Print Sales Invoice After Saving"
        '
        'lblInvVchPrint
        '
        Me.lblInvVchPrint.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblInvVchPrint.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblInvVchPrint.Location = New System.Drawing.Point(7, 321)
        Me.lblInvVchPrint.Name = "lblInvVchPrint"
        Me.lblInvVchPrint.Size = New System.Drawing.Size(230, 22)
        Me.lblInvVchPrint.TabIndex = 15041
        Me.lblInvVchPrint.Text = "Print Inventory Voucher After Saving"
        Me.lblInvVchPrint.Visible = False
        '
        'Label27
        '
        Me.Label27.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label27.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label27.Location = New System.Drawing.Point(7, 295)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(230, 22)
        Me.Label27.TabIndex = 15040
        Me.Label27.Text = "Print Accounts Voucher After Saving"
        '
        'lblAutoRound
        '
        Me.lblAutoRound.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblAutoRound.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAutoRound.Location = New System.Drawing.Point(7, 84)
        Me.lblAutoRound.Name = "lblAutoRound"
        Me.lblAutoRound.Size = New System.Drawing.Size(230, 22)
        Me.lblAutoRound.TabIndex = 15039
        Me.lblAutoRound.Text = "Auto Round off Final Amt."
        '
        'lblTransport
        '
        Me.lblTransport.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblTransport.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTransport.Location = New System.Drawing.Point(360, 269)
        Me.lblTransport.Name = "lblTransport"
        Me.lblTransport.Size = New System.Drawing.Size(325, 22)
        Me.lblTransport.TabIndex = 15038
        Me.lblTransport.Text = "Input Transport Details"
        '
        'lblDefDate
        '
        Me.lblDefDate.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblDefDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDefDate.Location = New System.Drawing.Point(360, 58)
        Me.lblDefDate.Name = "lblDefDate"
        Me.lblDefDate.Size = New System.Drawing.Size(172, 22)
        Me.lblDefDate.TabIndex = 15037
        Me.lblDefDate.Text = "Set Default Date in Vch. as"
        '
        'lblZeroValue
        '
        Me.lblZeroValue.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblZeroValue.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblZeroValue.Location = New System.Drawing.Point(6, 189)
        Me.lblZeroValue.Name = "lblZeroValue"
        Me.lblZeroValue.Size = New System.Drawing.Size(230, 22)
        Me.lblZeroValue.TabIndex = 15035
        Me.lblZeroValue.Text = "Zero Value Validation"
        '
        'lblItmSorting
        '
        Me.lblItmSorting.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblItmSorting.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblItmSorting.Location = New System.Drawing.Point(360, 137)
        Me.lblItmSorting.Name = "lblItmSorting"
        Me.lblItmSorting.Size = New System.Drawing.Size(172, 22)
        Me.lblItmSorting.TabIndex = 15034
        Me.lblItmSorting.Text = "Items Sorting While Saving"
        '
        'lblSkipItm
        '
        Me.lblSkipItm.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblSkipItm.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSkipItm.Location = New System.Drawing.Point(360, 321)
        Me.lblSkipItm.Name = "lblSkipItm"
        Me.lblSkipItm.Size = New System.Drawing.Size(325, 22)
        Me.lblSkipItm.TabIndex = 15033
        Me.lblSkipItm.Text = "Skip Item Quantity/Unit/Price"
        '
        'lblItmMrp
        '
        Me.lblItmMrp.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblItmMrp.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblItmMrp.Location = New System.Drawing.Point(360, 295)
        Me.lblItmMrp.Name = "lblItmMrp"
        Me.lblItmMrp.Size = New System.Drawing.Size(325, 22)
        Me.lblItmMrp.TabIndex = 15032
        Me.lblItmMrp.Text = "Input Item MRP"
        '
        'lblSepBilling
        '
        Me.lblSepBilling.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblSepBilling.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSepBilling.Location = New System.Drawing.Point(7, 137)
        Me.lblSepBilling.Name = "lblSepBilling"
        Me.lblSepBilling.Size = New System.Drawing.Size(230, 22)
        Me.lblSepBilling.TabIndex = 15031
        Me.lblSepBilling.Text = "Separate Billing Details"
        '
        'lblItmMark
        '
        Me.lblItmMark.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblItmMark.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblItmMark.Location = New System.Drawing.Point(360, 110)
        Me.lblItmMark.Name = "lblItmMark"
        Me.lblItmMark.Size = New System.Drawing.Size(172, 22)
        Me.lblItmMark.TabIndex = 15027
        Me.lblItmMark.Text = "Item-wise Markup"
        '
        'lblItmDiscount
        '
        Me.lblItmDiscount.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblItmDiscount.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblItmDiscount.Location = New System.Drawing.Point(360, 84)
        Me.lblItmDiscount.Name = "lblItmDiscount"
        Me.lblItmDiscount.Size = New System.Drawing.Size(172, 22)
        Me.lblItmDiscount.TabIndex = 15025
        Me.lblItmDiscount.Text = "Item-wise Discount"
        '
        'lblItemDescr
        '
        Me.lblItemDescr.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblItemDescr.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblItemDescr.Location = New System.Drawing.Point(7, 58)
        Me.lblItemDescr.Name = "lblItemDescr"
        Me.lblItemDescr.Size = New System.Drawing.Size(230, 22)
        Me.lblItemDescr.TabIndex = 15024
        Me.lblItemDescr.Text = "Item-wise Description"
        '
        'lblAddFld
        '
        Me.lblAddFld.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblAddFld.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAddFld.Location = New System.Drawing.Point(7, 32)
        Me.lblAddFld.Name = "lblAddFld"
        Me.lblAddFld.Size = New System.Drawing.Size(230, 22)
        Me.lblAddFld.TabIndex = 15022
        Me.lblAddFld.Text = "Additional Field with item."
        '
        'Label3
        '
        Me.Label3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(7, 6)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(230, 22)
        Me.Label3.TabIndex = 15021
        Me.Label3.Text = "No. Of Optional Fields"
        '
        'txtAllocationFirstStageRawMaterial
        '
        Me.txtAllocationFirstStageRawMaterial.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtAllocationFirstStageRawMaterial.Location = New System.Drawing.Point(351, 483)
        Me.txtAllocationFirstStageRawMaterial.Margin = New System.Windows.Forms.Padding(4)
        Me.txtAllocationFirstStageRawMaterial.Name = "txtAllocationFirstStageRawMaterial"
        Me.txtAllocationFirstStageRawMaterial.Size = New System.Drawing.Size(24, 22)
        Me.txtAllocationFirstStageRawMaterial.TabIndex = 68
        Me.txtAllocationFirstStageRawMaterial.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtAllocationFirstStageRawMaterial.TextControl = "N"
        Me.txtAllocationFirstStageRawMaterial.TextDecimalLen = 2
        Me.txtAllocationFirstStageRawMaterial.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtAllocationFirstStageRawMaterial.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtAllocationFirstStageRawMaterial.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtAllocationFirstStageRawMaterial.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtAllocationFirstStageRawMaterial.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtAllocationFirstStageRawMaterial.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtAllocationFirstStageRawMaterial.TextMaxLength = 0
        Me.txtAllocationFirstStageRawMaterial.TextPasswordChar = Nothing
        '
        'txtEnableJobcard
        '
        Me.txtEnableJobcard.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtEnableJobcard.Location = New System.Drawing.Point(769, 453)
        Me.txtEnableJobcard.Margin = New System.Windows.Forms.Padding(4)
        Me.txtEnableJobcard.Name = "txtEnableJobcard"
        Me.txtEnableJobcard.Size = New System.Drawing.Size(24, 22)
        Me.txtEnableJobcard.TabIndex = 67
        Me.txtEnableJobcard.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtEnableJobcard.TextControl = "N"
        Me.txtEnableJobcard.TextDecimalLen = 2
        Me.txtEnableJobcard.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtEnableJobcard.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtEnableJobcard.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtEnableJobcard.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtEnableJobcard.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtEnableJobcard.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtEnableJobcard.TextMaxLength = 0
        Me.txtEnableJobcard.TextPasswordChar = Nothing
        '
        'txtConsolidateItmPendingRef
        '
        Me.txtConsolidateItmPendingRef.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtConsolidateItmPendingRef.Location = New System.Drawing.Point(769, 427)
        Me.txtConsolidateItmPendingRef.Margin = New System.Windows.Forms.Padding(4)
        Me.txtConsolidateItmPendingRef.Name = "txtConsolidateItmPendingRef"
        Me.txtConsolidateItmPendingRef.Size = New System.Drawing.Size(24, 22)
        Me.txtConsolidateItmPendingRef.TabIndex = 66
        Me.txtConsolidateItmPendingRef.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtConsolidateItmPendingRef.TextControl = "N"
        Me.txtConsolidateItmPendingRef.TextDecimalLen = 2
        Me.txtConsolidateItmPendingRef.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtConsolidateItmPendingRef.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtConsolidateItmPendingRef.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtConsolidateItmPendingRef.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtConsolidateItmPendingRef.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtConsolidateItmPendingRef.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtConsolidateItmPendingRef.TextMaxLength = 0
        Me.txtConsolidateItmPendingRef.TextPasswordChar = Nothing
        '
        'txtEnableQC
        '
        Me.txtEnableQC.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtEnableQC.Location = New System.Drawing.Point(241, 449)
        Me.txtEnableQC.Margin = New System.Windows.Forms.Padding(4)
        Me.txtEnableQC.Name = "txtEnableQC"
        Me.txtEnableQC.Size = New System.Drawing.Size(24, 22)
        Me.txtEnableQC.TabIndex = 39
        Me.txtEnableQC.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtEnableQC.TextControl = "N"
        Me.txtEnableQC.TextDecimalLen = 2
        Me.txtEnableQC.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtEnableQC.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtEnableQC.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtEnableQC.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtEnableQC.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtEnableQC.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtEnableQC.TextMaxLength = 0
        Me.txtEnableQC.TextPasswordChar = Nothing
        '
        'txtEnableEWayBill
        '
        Me.txtEnableEWayBill.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtEnableEWayBill.Location = New System.Drawing.Point(241, 424)
        Me.txtEnableEWayBill.Margin = New System.Windows.Forms.Padding(4)
        Me.txtEnableEWayBill.Name = "txtEnableEWayBill"
        Me.txtEnableEWayBill.Size = New System.Drawing.Size(24, 22)
        Me.txtEnableEWayBill.TabIndex = 38
        Me.txtEnableEWayBill.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtEnableEWayBill.TextControl = "N"
        Me.txtEnableEWayBill.TextDecimalLen = 2
        Me.txtEnableEWayBill.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtEnableEWayBill.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtEnableEWayBill.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtEnableEWayBill.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtEnableEWayBill.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtEnableEWayBill.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtEnableEWayBill.TextMaxLength = 0
        Me.txtEnableEWayBill.TextPasswordChar = Nothing
        Me.txtEnableEWayBill.Visible = False
        '
        'txtEnableEInvoice
        '
        Me.txtEnableEInvoice.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtEnableEInvoice.Location = New System.Drawing.Point(241, 398)
        Me.txtEnableEInvoice.Margin = New System.Windows.Forms.Padding(4)
        Me.txtEnableEInvoice.Name = "txtEnableEInvoice"
        Me.txtEnableEInvoice.Size = New System.Drawing.Size(24, 22)
        Me.txtEnableEInvoice.TabIndex = 37
        Me.txtEnableEInvoice.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtEnableEInvoice.TextControl = "N"
        Me.txtEnableEInvoice.TextDecimalLen = 2
        Me.txtEnableEInvoice.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtEnableEInvoice.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtEnableEInvoice.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtEnableEInvoice.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtEnableEInvoice.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtEnableEInvoice.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtEnableEInvoice.TextMaxLength = 0
        Me.txtEnableEInvoice.TextPasswordChar = Nothing
        Me.txtEnableEInvoice.Visible = False
        '
        'txtDefVchDate
        '
        Me.txtDefVchDate.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDefVchDate.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.txtDefVchDate.Location = New System.Drawing.Point(571, 58)
        Me.txtDefVchDate.Name = "txtDefVchDate"
        Me.txtDefVchDate.Size = New System.Drawing.Size(231, 22)
        Me.txtDefVchDate.TabIndex = 47
        Me.txtDefVchDate.TextControl = ""
        Me.txtDefVchDate.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.txtDefVchDate.TextListHeight = 114
        '
        'txtSpcItmDis
        '
        Me.txtSpcItmDis.BlockMasterType_CodeAllocate = 0
        Me.txtSpcItmDis.ListBinMC_CodeAllocate = 201
        Me.txtSpcItmDis.ListLoadType = CybeVia.ListLoadType.ItemDiscount
        Me.txtSpcItmDis.ListParameterGrpCode_CodeAllocate = -1
        Me.txtSpcItmDis.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.txtSpcItmDis.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.txtSpcItmDis.Location = New System.Drawing.Point(571, 84)
        Me.txtSpcItmDis.Margin = New System.Windows.Forms.Padding(4)
        Me.txtSpcItmDis.Name = "txtSpcItmDis"
        Me.txtSpcItmDis.Size = New System.Drawing.Size(227, 22)
        Me.txtSpcItmDis.TabIndex = 49
        Me.txtSpcItmDis.TextControl = "Simple Discount, % of Price"
        Me.txtSpcItmDis.TextGridListName = ""
        Me.txtSpcItmDis.TextListBefore = ""
        Me.txtSpcItmDis.TextListHeight = 114
        Me.txtSpcItmDis.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtSpcItmDis.TextListValid = CybeVia.TextListValid.ValidTrue
        Me.txtSpcItmDis.Visible = False
        '
        'txtSpcItmMarkup
        '
        Me.txtSpcItmMarkup.BlockMasterType_CodeAllocate = 0
        Me.txtSpcItmMarkup.ListBinMC_CodeAllocate = 201
        Me.txtSpcItmMarkup.ListLoadType = CybeVia.ListLoadType.ItemMarkup
        Me.txtSpcItmMarkup.ListParameterGrpCode_CodeAllocate = -1
        Me.txtSpcItmMarkup.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.txtSpcItmMarkup.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.txtSpcItmMarkup.Location = New System.Drawing.Point(571, 110)
        Me.txtSpcItmMarkup.Margin = New System.Windows.Forms.Padding(4)
        Me.txtSpcItmMarkup.Name = "txtSpcItmMarkup"
        Me.txtSpcItmMarkup.Size = New System.Drawing.Size(227, 22)
        Me.txtSpcItmMarkup.TabIndex = 51
        Me.txtSpcItmMarkup.TextControl = "Simple Markup, % of Price"
        Me.txtSpcItmMarkup.TextGridListName = ""
        Me.txtSpcItmMarkup.TextListBefore = ""
        Me.txtSpcItmMarkup.TextListHeight = 114
        Me.txtSpcItmMarkup.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtSpcItmMarkup.TextListValid = CybeVia.TextListValid.ValidTrue
        Me.txtSpcItmMarkup.Visible = False
        '
        'txtListItemSorting
        '
        Me.txtListItemSorting.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtListItemSorting.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.txtListItemSorting.Location = New System.Drawing.Point(571, 137)
        Me.txtListItemSorting.Name = "txtListItemSorting"
        Me.txtListItemSorting.Size = New System.Drawing.Size(231, 22)
        Me.txtListItemSorting.TabIndex = 53
        Me.txtListItemSorting.TextControl = ""
        Me.txtListItemSorting.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.txtListItemSorting.TextListHeight = 114
        Me.txtListItemSorting.Visible = False
        '
        'KpListDefault2
        '
        Me.KpListDefault2.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.KpListDefault2.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.KpListDefault2.Location = New System.Drawing.Point(571, 163)
        Me.KpListDefault2.Name = "KpListDefault2"
        Me.KpListDefault2.Size = New System.Drawing.Size(231, 22)
        Me.KpListDefault2.TabIndex = 55
        Me.KpListDefault2.TextControl = ""
        Me.KpListDefault2.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.KpListDefault2.TextListHeight = 114
        Me.KpListDefault2.Visible = False
        '
        'txtEnableAccLabourCharge
        '
        Me.txtEnableAccLabourCharge.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtEnableAccLabourCharge.Location = New System.Drawing.Point(769, 401)
        Me.txtEnableAccLabourCharge.Margin = New System.Windows.Forms.Padding(4)
        Me.txtEnableAccLabourCharge.Name = "txtEnableAccLabourCharge"
        Me.txtEnableAccLabourCharge.Size = New System.Drawing.Size(24, 22)
        Me.txtEnableAccLabourCharge.TabIndex = 65
        Me.txtEnableAccLabourCharge.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtEnableAccLabourCharge.TextControl = "N"
        Me.txtEnableAccLabourCharge.TextDecimalLen = 2
        Me.txtEnableAccLabourCharge.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtEnableAccLabourCharge.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtEnableAccLabourCharge.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtEnableAccLabourCharge.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtEnableAccLabourCharge.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtEnableAccLabourCharge.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtEnableAccLabourCharge.TextMaxLength = 0
        Me.txtEnableAccLabourCharge.TextPasswordChar = Nothing
        Me.txtEnableAccLabourCharge.Visible = False
        '
        'txtEnableImage
        '
        Me.txtEnableImage.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtEnableImage.Location = New System.Drawing.Point(543, 189)
        Me.txtEnableImage.Margin = New System.Windows.Forms.Padding(4)
        Me.txtEnableImage.Name = "txtEnableImage"
        Me.txtEnableImage.Size = New System.Drawing.Size(24, 22)
        Me.txtEnableImage.TabIndex = 56
        Me.txtEnableImage.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtEnableImage.TextControl = "N"
        Me.txtEnableImage.TextDecimalLen = 2
        Me.txtEnableImage.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtEnableImage.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtEnableImage.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtEnableImage.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtEnableImage.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtEnableImage.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtEnableImage.TextMaxLength = 0
        Me.txtEnableImage.TextPasswordChar = Nothing
        '
        'EnableVchNotes
        '
        Me.EnableVchNotes.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.EnableVchNotes.Location = New System.Drawing.Point(541, 32)
        Me.EnableVchNotes.Margin = New System.Windows.Forms.Padding(4)
        Me.EnableVchNotes.Name = "EnableVchNotes"
        Me.EnableVchNotes.Size = New System.Drawing.Size(24, 22)
        Me.EnableVchNotes.TabIndex = 46
        Me.EnableVchNotes.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.EnableVchNotes.TextControl = "Y"
        Me.EnableVchNotes.TextDecimalLen = 2
        Me.EnableVchNotes.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.EnableVchNotes.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.EnableVchNotes.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.EnableVchNotes.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.EnableVchNotes.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.EnableVchNotes.TextLocked = CybeVia.TextLocked.LockFalse
        Me.EnableVchNotes.TextMaxLength = 2
        Me.EnableVchNotes.TextPasswordChar = Nothing
        '
        'EnableBankInstument
        '
        Me.EnableBankInstument.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.EnableBankInstument.Location = New System.Drawing.Point(350, 471)
        Me.EnableBankInstument.Margin = New System.Windows.Forms.Padding(4)
        Me.EnableBankInstument.Name = "EnableBankInstument"
        Me.EnableBankInstument.Size = New System.Drawing.Size(24, 22)
        Me.EnableBankInstument.TabIndex = 40
        Me.EnableBankInstument.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.EnableBankInstument.TextControl = "N"
        Me.EnableBankInstument.TextDecimalLen = 2
        Me.EnableBankInstument.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.EnableBankInstument.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.EnableBankInstument.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.EnableBankInstument.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.EnableBankInstument.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.EnableBankInstument.TextLocked = CybeVia.TextLocked.LockFalse
        Me.EnableBankInstument.TextMaxLength = 0
        Me.EnableBankInstument.TextPasswordChar = Nothing
        '
        'txtAskSaveVch
        '
        Me.txtAskSaveVch.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtAskSaveVch.Location = New System.Drawing.Point(769, 373)
        Me.txtAskSaveVch.Margin = New System.Windows.Forms.Padding(4)
        Me.txtAskSaveVch.Name = "txtAskSaveVch"
        Me.txtAskSaveVch.Size = New System.Drawing.Size(24, 22)
        Me.txtAskSaveVch.TabIndex = 64
        Me.txtAskSaveVch.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtAskSaveVch.TextControl = "N"
        Me.txtAskSaveVch.TextDecimalLen = 2
        Me.txtAskSaveVch.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtAskSaveVch.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtAskSaveVch.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtAskSaveVch.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtAskSaveVch.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtAskSaveVch.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtAskSaveVch.TextMaxLength = 0
        Me.txtAskSaveVch.TextPasswordChar = Nothing
        '
        'txtNotionalField
        '
        Me.txtNotionalField.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtNotionalField.Location = New System.Drawing.Point(541, 6)
        Me.txtNotionalField.Margin = New System.Windows.Forms.Padding(4)
        Me.txtNotionalField.Name = "txtNotionalField"
        Me.txtNotionalField.Size = New System.Drawing.Size(24, 22)
        Me.txtNotionalField.TabIndex = 45
        Me.txtNotionalField.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtNotionalField.TextControl = "N"
        Me.txtNotionalField.TextDecimalLen = 2
        Me.txtNotionalField.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtNotionalField.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtNotionalField.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtNotionalField.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtNotionalField.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtNotionalField.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtNotionalField.TextMaxLength = 2
        Me.txtNotionalField.TextPasswordChar = Nothing
        '
        'txtEnableAccCreation
        '
        Me.txtEnableAccCreation.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtEnableAccCreation.Location = New System.Drawing.Point(241, 216)
        Me.txtEnableAccCreation.Margin = New System.Windows.Forms.Padding(4)
        Me.txtEnableAccCreation.Name = "txtEnableAccCreation"
        Me.txtEnableAccCreation.Size = New System.Drawing.Size(24, 22)
        Me.txtEnableAccCreation.TabIndex = 29
        Me.txtEnableAccCreation.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtEnableAccCreation.TextControl = "N"
        Me.txtEnableAccCreation.TextDecimalLen = 2
        Me.txtEnableAccCreation.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtEnableAccCreation.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtEnableAccCreation.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtEnableAccCreation.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtEnableAccCreation.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtEnableAccCreation.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtEnableAccCreation.TextMaxLength = 0
        Me.txtEnableAccCreation.TextPasswordChar = Nothing
        '
        'txtShowItmGrp
        '
        Me.txtShowItmGrp.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtShowItmGrp.Location = New System.Drawing.Point(769, 216)
        Me.txtShowItmGrp.Margin = New System.Windows.Forms.Padding(4)
        Me.txtShowItmGrp.Name = "txtShowItmGrp"
        Me.txtShowItmGrp.Size = New System.Drawing.Size(24, 22)
        Me.txtShowItmGrp.TabIndex = 58
        Me.txtShowItmGrp.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtShowItmGrp.TextControl = "N"
        Me.txtShowItmGrp.TextDecimalLen = 2
        Me.txtShowItmGrp.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtShowItmGrp.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtShowItmGrp.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtShowItmGrp.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtShowItmGrp.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtShowItmGrp.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtShowItmGrp.TextMaxLength = 0
        Me.txtShowItmGrp.TextPasswordChar = Nothing
        '
        'txtAddFld
        '
        Me.txtAddFld.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtAddFld.Location = New System.Drawing.Point(241, 32)
        Me.txtAddFld.Margin = New System.Windows.Forms.Padding(4)
        Me.txtAddFld.Name = "txtAddFld"
        Me.txtAddFld.Size = New System.Drawing.Size(24, 22)
        Me.txtAddFld.TabIndex = 22
        Me.txtAddFld.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtAddFld.TextControl = "N"
        Me.txtAddFld.TextDecimalLen = 2
        Me.txtAddFld.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtAddFld.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtAddFld.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtAddFld.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtAddFld.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtAddFld.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtAddFld.TextMaxLength = 2
        Me.txtAddFld.TextPasswordChar = Nothing
        '
        'txtAutoCalculateQty
        '
        Me.txtAutoCalculateQty.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtAutoCalculateQty.Location = New System.Drawing.Point(769, 243)
        Me.txtAutoCalculateQty.Margin = New System.Windows.Forms.Padding(4)
        Me.txtAutoCalculateQty.Name = "txtAutoCalculateQty"
        Me.txtAutoCalculateQty.Size = New System.Drawing.Size(24, 22)
        Me.txtAutoCalculateQty.TabIndex = 59
        Me.txtAutoCalculateQty.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtAutoCalculateQty.TextControl = "N"
        Me.txtAutoCalculateQty.TextDecimalLen = 2
        Me.txtAutoCalculateQty.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtAutoCalculateQty.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtAutoCalculateQty.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtAutoCalculateQty.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtAutoCalculateQty.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtAutoCalculateQty.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtAutoCalculateQty.TextMaxLength = 0
        Me.txtAutoCalculateQty.TextPasswordChar = Nothing
        '
        'txtNoOptFld
        '
        Me.txtNoOptFld.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtNoOptFld.Location = New System.Drawing.Point(241, 6)
        Me.txtNoOptFld.Margin = New System.Windows.Forms.Padding(4)
        Me.txtNoOptFld.Name = "txtNoOptFld"
        Me.txtNoOptFld.Size = New System.Drawing.Size(34, 22)
        Me.txtNoOptFld.TabIndex = 21
        Me.txtNoOptFld.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtNoOptFld.TextControl = "0"
        Me.txtNoOptFld.TextDecimalLen = 2
        Me.txtNoOptFld.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtNoOptFld.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtNoOptFld.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtNoOptFld.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtNoOptFld.TextLoadType = CybeVia.TextLoadType.NumbericOnly
        Me.txtNoOptFld.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtNoOptFld.TextMaxLength = 2
        Me.txtNoOptFld.TextPasswordChar = Nothing
        '
        'txtCashTendered
        '
        Me.txtCashTendered.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtCashTendered.Location = New System.Drawing.Point(769, 347)
        Me.txtCashTendered.Margin = New System.Windows.Forms.Padding(4)
        Me.txtCashTendered.Name = "txtCashTendered"
        Me.txtCashTendered.Size = New System.Drawing.Size(24, 22)
        Me.txtCashTendered.TabIndex = 63
        Me.txtCashTendered.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtCashTendered.TextControl = "N"
        Me.txtCashTendered.TextDecimalLen = 2
        Me.txtCashTendered.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtCashTendered.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtCashTendered.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtCashTendered.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtCashTendered.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtCashTendered.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtCashTendered.TextMaxLength = 0
        Me.txtCashTendered.TextPasswordChar = Nothing
        '
        'txtSepBillDetails
        '
        Me.txtSepBillDetails.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtSepBillDetails.Location = New System.Drawing.Point(241, 137)
        Me.txtSepBillDetails.Margin = New System.Windows.Forms.Padding(4)
        Me.txtSepBillDetails.Name = "txtSepBillDetails"
        Me.txtSepBillDetails.Size = New System.Drawing.Size(24, 22)
        Me.txtSepBillDetails.TabIndex = 26
        Me.txtSepBillDetails.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtSepBillDetails.TextControl = "N"
        Me.txtSepBillDetails.TextDecimalLen = 2
        Me.txtSepBillDetails.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtSepBillDetails.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtSepBillDetails.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtSepBillDetails.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtSepBillDetails.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtSepBillDetails.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtSepBillDetails.TextMaxLength = 0
        Me.txtSepBillDetails.TextPasswordChar = Nothing
        '
        'txtInputTransport
        '
        Me.txtInputTransport.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtInputTransport.Location = New System.Drawing.Point(769, 269)
        Me.txtInputTransport.Margin = New System.Windows.Forms.Padding(4)
        Me.txtInputTransport.Name = "txtInputTransport"
        Me.txtInputTransport.Size = New System.Drawing.Size(24, 22)
        Me.txtInputTransport.TabIndex = 60
        Me.txtInputTransport.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtInputTransport.TextControl = "N"
        Me.txtInputTransport.TextDecimalLen = 2
        Me.txtInputTransport.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtInputTransport.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtInputTransport.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtInputTransport.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtInputTransport.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtInputTransport.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtInputTransport.TextMaxLength = 0
        Me.txtInputTransport.TextPasswordChar = Nothing
        '
        'txtPOSData
        '
        Me.txtPOSData.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtPOSData.Location = New System.Drawing.Point(241, 163)
        Me.txtPOSData.Margin = New System.Windows.Forms.Padding(4)
        Me.txtPOSData.Name = "txtPOSData"
        Me.txtPOSData.Size = New System.Drawing.Size(24, 22)
        Me.txtPOSData.TabIndex = 27
        Me.txtPOSData.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtPOSData.TextControl = "N"
        Me.txtPOSData.TextDecimalLen = 2
        Me.txtPOSData.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtPOSData.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtPOSData.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtPOSData.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtPOSData.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtPOSData.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtPOSData.TextMaxLength = 0
        Me.txtPOSData.TextPasswordChar = Nothing
        '
        'txtPromptCopy
        '
        Me.txtPromptCopy.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtPromptCopy.Location = New System.Drawing.Point(541, 163)
        Me.txtPromptCopy.Margin = New System.Windows.Forms.Padding(4)
        Me.txtPromptCopy.Name = "txtPromptCopy"
        Me.txtPromptCopy.Size = New System.Drawing.Size(24, 22)
        Me.txtPromptCopy.TabIndex = 54
        Me.txtPromptCopy.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtPromptCopy.TextControl = "N"
        Me.txtPromptCopy.TextDecimalLen = 2
        Me.txtPromptCopy.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtPromptCopy.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtPromptCopy.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtPromptCopy.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtPromptCopy.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtPromptCopy.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtPromptCopy.TextMaxLength = 0
        Me.txtPromptCopy.TextPasswordChar = Nothing
        '
        'txtEnableSettle
        '
        Me.txtEnableSettle.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtEnableSettle.Location = New System.Drawing.Point(241, 110)
        Me.txtEnableSettle.Margin = New System.Windows.Forms.Padding(4)
        Me.txtEnableSettle.Name = "txtEnableSettle"
        Me.txtEnableSettle.Size = New System.Drawing.Size(24, 22)
        Me.txtEnableSettle.TabIndex = 25
        Me.txtEnableSettle.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtEnableSettle.TextControl = "N"
        Me.txtEnableSettle.TextDecimalLen = 2
        Me.txtEnableSettle.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtEnableSettle.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtEnableSettle.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtEnableSettle.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtEnableSettle.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtEnableSettle.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtEnableSettle.TextMaxLength = 0
        Me.txtEnableSettle.TextPasswordChar = Nothing
        '
        'txtSendRALBETO
        '
        Me.txtSendRALBETO.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtSendRALBETO.Location = New System.Drawing.Point(241, 347)
        Me.txtSendRALBETO.Margin = New System.Windows.Forms.Padding(4)
        Me.txtSendRALBETO.Name = "txtSendRALBETO"
        Me.txtSendRALBETO.Size = New System.Drawing.Size(24, 22)
        Me.txtSendRALBETO.TabIndex = 34
        Me.txtSendRALBETO.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtSendRALBETO.TextControl = "N"
        Me.txtSendRALBETO.TextDecimalLen = 2
        Me.txtSendRALBETO.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtSendRALBETO.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtSendRALBETO.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtSendRALBETO.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtSendRALBETO.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtSendRALBETO.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtSendRALBETO.TextMaxLength = 0
        Me.txtSendRALBETO.TextPasswordChar = Nothing
        '
        'txtSendEMail
        '
        Me.txtSendEMail.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtSendEMail.Location = New System.Drawing.Point(241, 373)
        Me.txtSendEMail.Margin = New System.Windows.Forms.Padding(4)
        Me.txtSendEMail.Name = "txtSendEMail"
        Me.txtSendEMail.Size = New System.Drawing.Size(24, 22)
        Me.txtSendEMail.TabIndex = 35
        Me.txtSendEMail.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtSendEMail.TextControl = "N"
        Me.txtSendEMail.TextDecimalLen = 2
        Me.txtSendEMail.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtSendEMail.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtSendEMail.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtSendEMail.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtSendEMail.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtSendEMail.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtSendEMail.TextMaxLength = 0
        Me.txtSendEMail.TextPasswordChar = Nothing
        '
        'txtPrintItmBarcode
        '
        Me.txtPrintItmBarcode.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtPrintItmBarcode.Location = New System.Drawing.Point(241, 269)
        Me.txtPrintItmBarcode.Margin = New System.Windows.Forms.Padding(4)
        Me.txtPrintItmBarcode.Name = "txtPrintItmBarcode"
        Me.txtPrintItmBarcode.Size = New System.Drawing.Size(24, 22)
        Me.txtPrintItmBarcode.TabIndex = 31
        Me.txtPrintItmBarcode.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtPrintItmBarcode.TextControl = "N"
        Me.txtPrintItmBarcode.TextDecimalLen = 2
        Me.txtPrintItmBarcode.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtPrintItmBarcode.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtPrintItmBarcode.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtPrintItmBarcode.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtPrintItmBarcode.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtPrintItmBarcode.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtPrintItmBarcode.TextMaxLength = 0
        Me.txtPrintItmBarcode.TextPasswordChar = Nothing
        '
        'txtPrintSalesInv
        '
        Me.txtPrintSalesInv.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtPrintSalesInv.Location = New System.Drawing.Point(241, 243)
        Me.txtPrintSalesInv.Margin = New System.Windows.Forms.Padding(4)
        Me.txtPrintSalesInv.Name = "txtPrintSalesInv"
        Me.txtPrintSalesInv.Size = New System.Drawing.Size(24, 22)
        Me.txtPrintSalesInv.TabIndex = 30
        Me.txtPrintSalesInv.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtPrintSalesInv.TextControl = "N"
        Me.txtPrintSalesInv.TextDecimalLen = 2
        Me.txtPrintSalesInv.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtPrintSalesInv.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtPrintSalesInv.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtPrintSalesInv.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtPrintSalesInv.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtPrintSalesInv.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtPrintSalesInv.TextMaxLength = 0
        Me.txtPrintSalesInv.TextPasswordChar = Nothing
        '
        'txtPrintInvent
        '
        Me.txtPrintInvent.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtPrintInvent.Location = New System.Drawing.Point(241, 321)
        Me.txtPrintInvent.Margin = New System.Windows.Forms.Padding(4)
        Me.txtPrintInvent.Name = "txtPrintInvent"
        Me.txtPrintInvent.Size = New System.Drawing.Size(24, 22)
        Me.txtPrintInvent.TabIndex = 33
        Me.txtPrintInvent.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtPrintInvent.TextControl = "N"
        Me.txtPrintInvent.TextDecimalLen = 2
        Me.txtPrintInvent.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtPrintInvent.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtPrintInvent.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtPrintInvent.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtPrintInvent.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtPrintInvent.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtPrintInvent.TextMaxLength = 0
        Me.txtPrintInvent.TextPasswordChar = Nothing
        Me.txtPrintInvent.Visible = False
        '
        'txtPrintAccount
        '
        Me.txtPrintAccount.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtPrintAccount.Location = New System.Drawing.Point(241, 295)
        Me.txtPrintAccount.Margin = New System.Windows.Forms.Padding(4)
        Me.txtPrintAccount.Name = "txtPrintAccount"
        Me.txtPrintAccount.Size = New System.Drawing.Size(24, 22)
        Me.txtPrintAccount.TabIndex = 32
        Me.txtPrintAccount.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtPrintAccount.TextControl = "N"
        Me.txtPrintAccount.TextDecimalLen = 2
        Me.txtPrintAccount.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtPrintAccount.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtPrintAccount.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtPrintAccount.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtPrintAccount.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtPrintAccount.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtPrintAccount.TextMaxLength = 0
        Me.txtPrintAccount.TextPasswordChar = Nothing
        '
        'txtAutoRound
        '
        Me.txtAutoRound.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtAutoRound.Location = New System.Drawing.Point(241, 84)
        Me.txtAutoRound.Margin = New System.Windows.Forms.Padding(4)
        Me.txtAutoRound.Name = "txtAutoRound"
        Me.txtAutoRound.Size = New System.Drawing.Size(24, 22)
        Me.txtAutoRound.TabIndex = 24
        Me.txtAutoRound.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtAutoRound.TextControl = "N"
        Me.txtAutoRound.TextDecimalLen = 2
        Me.txtAutoRound.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtAutoRound.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtAutoRound.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtAutoRound.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtAutoRound.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtAutoRound.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtAutoRound.TextMaxLength = 0
        Me.txtAutoRound.TextPasswordChar = Nothing
        '
        'txtZeroValidation
        '
        Me.txtZeroValidation.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtZeroValidation.Location = New System.Drawing.Point(241, 189)
        Me.txtZeroValidation.Margin = New System.Windows.Forms.Padding(4)
        Me.txtZeroValidation.Name = "txtZeroValidation"
        Me.txtZeroValidation.Size = New System.Drawing.Size(24, 22)
        Me.txtZeroValidation.TabIndex = 28
        Me.txtZeroValidation.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtZeroValidation.TextControl = "N"
        Me.txtZeroValidation.TextDecimalLen = 2
        Me.txtZeroValidation.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtZeroValidation.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtZeroValidation.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtZeroValidation.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtZeroValidation.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtZeroValidation.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtZeroValidation.TextMaxLength = 0
        Me.txtZeroValidation.TextPasswordChar = Nothing
        '
        'txtItmSorting
        '
        Me.txtItmSorting.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtItmSorting.Location = New System.Drawing.Point(541, 137)
        Me.txtItmSorting.Margin = New System.Windows.Forms.Padding(4)
        Me.txtItmSorting.Name = "txtItmSorting"
        Me.txtItmSorting.Size = New System.Drawing.Size(24, 22)
        Me.txtItmSorting.TabIndex = 52
        Me.txtItmSorting.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtItmSorting.TextControl = "N"
        Me.txtItmSorting.TextDecimalLen = 2
        Me.txtItmSorting.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtItmSorting.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtItmSorting.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtItmSorting.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtItmSorting.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtItmSorting.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtItmSorting.TextMaxLength = 0
        Me.txtItmSorting.TextPasswordChar = Nothing
        '
        'txtSkipItem
        '
        Me.txtSkipItem.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtSkipItem.Location = New System.Drawing.Point(769, 321)
        Me.txtSkipItem.Margin = New System.Windows.Forms.Padding(4)
        Me.txtSkipItem.Name = "txtSkipItem"
        Me.txtSkipItem.Size = New System.Drawing.Size(24, 22)
        Me.txtSkipItem.TabIndex = 62
        Me.txtSkipItem.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtSkipItem.TextControl = "N"
        Me.txtSkipItem.TextDecimalLen = 2
        Me.txtSkipItem.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtSkipItem.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtSkipItem.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtSkipItem.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtSkipItem.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtSkipItem.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtSkipItem.TextMaxLength = 0
        Me.txtSkipItem.TextPasswordChar = Nothing
        '
        'txtInputMRP
        '
        Me.txtInputMRP.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtInputMRP.Location = New System.Drawing.Point(769, 295)
        Me.txtInputMRP.Margin = New System.Windows.Forms.Padding(4)
        Me.txtInputMRP.Name = "txtInputMRP"
        Me.txtInputMRP.Size = New System.Drawing.Size(24, 22)
        Me.txtInputMRP.TabIndex = 61
        Me.txtInputMRP.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtInputMRP.TextControl = "N"
        Me.txtInputMRP.TextDecimalLen = 2
        Me.txtInputMRP.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtInputMRP.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtInputMRP.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtInputMRP.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtInputMRP.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtInputMRP.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtInputMRP.TextMaxLength = 0
        Me.txtInputMRP.TextPasswordChar = Nothing
        '
        'txtItmMarkup
        '
        Me.txtItmMarkup.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtItmMarkup.Location = New System.Drawing.Point(541, 110)
        Me.txtItmMarkup.Margin = New System.Windows.Forms.Padding(4)
        Me.txtItmMarkup.Name = "txtItmMarkup"
        Me.txtItmMarkup.Size = New System.Drawing.Size(24, 22)
        Me.txtItmMarkup.TabIndex = 50
        Me.txtItmMarkup.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtItmMarkup.TextControl = "N"
        Me.txtItmMarkup.TextDecimalLen = 2
        Me.txtItmMarkup.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtItmMarkup.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtItmMarkup.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtItmMarkup.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtItmMarkup.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtItmMarkup.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtItmMarkup.TextMaxLength = 0
        Me.txtItmMarkup.TextPasswordChar = Nothing
        '
        'txtItmDiscount
        '
        Me.txtItmDiscount.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtItmDiscount.Location = New System.Drawing.Point(541, 84)
        Me.txtItmDiscount.Margin = New System.Windows.Forms.Padding(4)
        Me.txtItmDiscount.Name = "txtItmDiscount"
        Me.txtItmDiscount.Size = New System.Drawing.Size(24, 22)
        Me.txtItmDiscount.TabIndex = 48
        Me.txtItmDiscount.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtItmDiscount.TextControl = "N"
        Me.txtItmDiscount.TextDecimalLen = 2
        Me.txtItmDiscount.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtItmDiscount.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtItmDiscount.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtItmDiscount.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtItmDiscount.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtItmDiscount.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtItmDiscount.TextMaxLength = 0
        Me.txtItmDiscount.TextPasswordChar = Nothing
        '
        'txtItmDesc
        '
        Me.txtItmDesc.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtItmDesc.Location = New System.Drawing.Point(241, 58)
        Me.txtItmDesc.Margin = New System.Windows.Forms.Padding(4)
        Me.txtItmDesc.Name = "txtItmDesc"
        Me.txtItmDesc.Size = New System.Drawing.Size(24, 22)
        Me.txtItmDesc.TabIndex = 23
        Me.txtItmDesc.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtItmDesc.TextControl = "N"
        Me.txtItmDesc.TextDecimalLen = 2
        Me.txtItmDesc.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtItmDesc.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtItmDesc.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtItmDesc.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtItmDesc.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtItmDesc.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtItmDesc.TextMaxLength = 0
        Me.txtItmDesc.TextPasswordChar = Nothing
        '
        'TabPage1
        '
        Me.TabPage1.BackColor = System.Drawing.Color.LightSteelBlue
        Me.TabPage1.Controls.Add(Me.TabControl2)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Size = New System.Drawing.Size(808, 499)
        Me.TabPage1.TabIndex = 2
        Me.TabPage1.Text = "Side Ways Information"
        '
        'TabControl2
        '
        Me.TabControl2.Controls.Add(Me.TabHideShow)
        Me.TabControl2.Controls.Add(Me.TabPrevBill)
        Me.TabControl2.Controls.Add(Me.TabPartyDetail)
        Me.TabControl2.Controls.Add(Me.TabItemDetail)
        Me.TabControl2.Location = New System.Drawing.Point(12, 14)
        Me.TabControl2.Name = "TabControl2"
        Me.TabControl2.SelectedIndex = 0
        Me.TabControl2.Size = New System.Drawing.Size(752, 426)
        Me.TabControl2.TabIndex = 1
        '
        'TabHideShow
        '
        Me.TabHideShow.BackColor = System.Drawing.Color.LightSteelBlue
        Me.TabHideShow.Controls.Add(Me.txtSideWaysSubDetails)
        Me.TabHideShow.Controls.Add(Me.Label12)
        Me.TabHideShow.Controls.Add(Me.Button7)
        Me.TabHideShow.Controls.Add(Me.txtSideWaysTax)
        Me.TabHideShow.Controls.Add(Me.Label11)
        Me.TabHideShow.Controls.Add(Me.txtSideWaysItem)
        Me.TabHideShow.Controls.Add(Me.Label10)
        Me.TabHideShow.Controls.Add(Me.txtSideWaysParty)
        Me.TabHideShow.Controls.Add(Me.Label9)
        Me.TabHideShow.Controls.Add(Me.txtSideWaysPrvBill)
        Me.TabHideShow.Controls.Add(Me.Label8)
        Me.TabHideShow.Location = New System.Drawing.Point(4, 22)
        Me.TabHideShow.Name = "TabHideShow"
        Me.TabHideShow.Size = New System.Drawing.Size(744, 400)
        Me.TabHideShow.TabIndex = 3
        Me.TabHideShow.Text = "Option Show/Hide"
        '
        'txtSideWaysSubDetails
        '
        Me.txtSideWaysSubDetails.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtSideWaysSubDetails.Location = New System.Drawing.Point(268, 162)
        Me.txtSideWaysSubDetails.Margin = New System.Windows.Forms.Padding(4)
        Me.txtSideWaysSubDetails.Name = "txtSideWaysSubDetails"
        Me.txtSideWaysSubDetails.Size = New System.Drawing.Size(29, 22)
        Me.txtSideWaysSubDetails.TabIndex = 55
        Me.txtSideWaysSubDetails.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtSideWaysSubDetails.TextControl = "N"
        Me.txtSideWaysSubDetails.TextDecimalLen = 2
        Me.txtSideWaysSubDetails.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtSideWaysSubDetails.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtSideWaysSubDetails.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtSideWaysSubDetails.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtSideWaysSubDetails.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtSideWaysSubDetails.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtSideWaysSubDetails.TextMaxLength = 0
        Me.txtSideWaysSubDetails.TextPasswordChar = Nothing
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.Location = New System.Drawing.Point(25, 168)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(179, 16)
        Me.Label12.TabIndex = 15050
        Me.Label12.Text = "Show Side Ways Item Image"
        '
        'Button7
        '
        Me.Button7.BackColor = System.Drawing.SystemColors.Control
        Me.Button7.Location = New System.Drawing.Point(644, 369)
        Me.Button7.Name = "Button7"
        Me.Button7.Size = New System.Drawing.Size(93, 23)
        Me.Button7.TabIndex = 57
        Me.Button7.Text = "Next =>>"
        Me.Button7.UseVisualStyleBackColor = False
        '
        'txtSideWaysTax
        '
        Me.txtSideWaysTax.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtSideWaysTax.Location = New System.Drawing.Point(268, 205)
        Me.txtSideWaysTax.Margin = New System.Windows.Forms.Padding(4)
        Me.txtSideWaysTax.Name = "txtSideWaysTax"
        Me.txtSideWaysTax.Size = New System.Drawing.Size(29, 22)
        Me.txtSideWaysTax.TabIndex = 56
        Me.txtSideWaysTax.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtSideWaysTax.TextControl = "N"
        Me.txtSideWaysTax.TextDecimalLen = 2
        Me.txtSideWaysTax.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtSideWaysTax.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtSideWaysTax.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtSideWaysTax.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtSideWaysTax.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtSideWaysTax.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtSideWaysTax.TextMaxLength = 0
        Me.txtSideWaysTax.TextPasswordChar = Nothing
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(25, 211)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(196, 16)
        Me.Label11.TabIndex = 15046
        Me.Label11.Text = "Show Side Ways Tax Summary"
        '
        'txtSideWaysItem
        '
        Me.txtSideWaysItem.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtSideWaysItem.Location = New System.Drawing.Point(268, 120)
        Me.txtSideWaysItem.Margin = New System.Windows.Forms.Padding(4)
        Me.txtSideWaysItem.Name = "txtSideWaysItem"
        Me.txtSideWaysItem.Size = New System.Drawing.Size(29, 22)
        Me.txtSideWaysItem.TabIndex = 54
        Me.txtSideWaysItem.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtSideWaysItem.TextControl = "N"
        Me.txtSideWaysItem.TextDecimalLen = 2
        Me.txtSideWaysItem.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtSideWaysItem.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtSideWaysItem.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtSideWaysItem.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtSideWaysItem.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtSideWaysItem.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtSideWaysItem.TextMaxLength = 0
        Me.txtSideWaysItem.TextPasswordChar = Nothing
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(25, 126)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(183, 16)
        Me.Label10.TabIndex = 15044
        Me.Label10.Text = "Show Side Ways Item Details"
        '
        'txtSideWaysParty
        '
        Me.txtSideWaysParty.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtSideWaysParty.Location = New System.Drawing.Point(268, 73)
        Me.txtSideWaysParty.Margin = New System.Windows.Forms.Padding(4)
        Me.txtSideWaysParty.Name = "txtSideWaysParty"
        Me.txtSideWaysParty.Size = New System.Drawing.Size(29, 22)
        Me.txtSideWaysParty.TabIndex = 53
        Me.txtSideWaysParty.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtSideWaysParty.TextControl = "N"
        Me.txtSideWaysParty.TextDecimalLen = 2
        Me.txtSideWaysParty.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtSideWaysParty.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtSideWaysParty.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtSideWaysParty.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtSideWaysParty.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtSideWaysParty.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtSideWaysParty.TextMaxLength = 0
        Me.txtSideWaysParty.TextPasswordChar = Nothing
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(25, 79)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(189, 16)
        Me.Label9.TabIndex = 15042
        Me.Label9.Text = "Show Side Ways Party Details"
        '
        'txtSideWaysPrvBill
        '
        Me.txtSideWaysPrvBill.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtSideWaysPrvBill.Location = New System.Drawing.Point(268, 28)
        Me.txtSideWaysPrvBill.Margin = New System.Windows.Forms.Padding(4)
        Me.txtSideWaysPrvBill.Name = "txtSideWaysPrvBill"
        Me.txtSideWaysPrvBill.Size = New System.Drawing.Size(29, 22)
        Me.txtSideWaysPrvBill.TabIndex = 52
        Me.txtSideWaysPrvBill.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtSideWaysPrvBill.TextControl = "N"
        Me.txtSideWaysPrvBill.TextDecimalLen = 2
        Me.txtSideWaysPrvBill.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtSideWaysPrvBill.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtSideWaysPrvBill.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtSideWaysPrvBill.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtSideWaysPrvBill.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtSideWaysPrvBill.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtSideWaysPrvBill.TextMaxLength = 0
        Me.txtSideWaysPrvBill.TextPasswordChar = Nothing
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(25, 34)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(187, 16)
        Me.Label8.TabIndex = 15040
        Me.Label8.Text = "Show Side Ways Previous Bill"
        '
        'TabPrevBill
        '
        Me.TabPrevBill.BackColor = System.Drawing.Color.LightSteelBlue
        Me.TabPrevBill.Controls.Add(Me.Button4)
        Me.TabPrevBill.Controls.Add(Me.Button2)
        Me.TabPrevBill.Controls.Add(Me.KpTextCaption)
        Me.TabPrevBill.Controls.Add(Me.KpListPrevBill)
        Me.TabPrevBill.Controls.Add(Me.KpGridW1)
        Me.TabPrevBill.Location = New System.Drawing.Point(4, 22)
        Me.TabPrevBill.Name = "TabPrevBill"
        Me.TabPrevBill.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPrevBill.Size = New System.Drawing.Size(744, 400)
        Me.TabPrevBill.TabIndex = 0
        Me.TabPrevBill.Text = "Previous Bill"
        '
        'Button4
        '
        Me.Button4.BackColor = System.Drawing.SystemColors.Control
        Me.Button4.Location = New System.Drawing.Point(6, 371)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(93, 23)
        Me.Button4.TabIndex = 15049
        Me.Button4.Text = "<<= Back"
        Me.Button4.UseVisualStyleBackColor = False
        '
        'Button2
        '
        Me.Button2.BackColor = System.Drawing.SystemColors.Control
        Me.Button2.Location = New System.Drawing.Point(635, 371)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(93, 23)
        Me.Button2.TabIndex = 20
        Me.Button2.Text = "Next =>>"
        Me.Button2.UseVisualStyleBackColor = False
        '
        'KpTextCaption
        '
        Me.KpTextCaption.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.KpTextCaption.Location = New System.Drawing.Point(223, 157)
        Me.KpTextCaption.Margin = New System.Windows.Forms.Padding(4)
        Me.KpTextCaption.Name = "KpTextCaption"
        Me.KpTextCaption.Size = New System.Drawing.Size(143, 22)
        Me.KpTextCaption.TabIndex = 2
        Me.KpTextCaption.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.KpTextCaption.TextControl = ""
        Me.KpTextCaption.TextDecimalLen = 2
        Me.KpTextCaption.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.KpTextCaption.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.KpTextCaption.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.KpTextCaption.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.KpTextCaption.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.KpTextCaption.TextLocked = CybeVia.TextLocked.LockFalse
        Me.KpTextCaption.TextMaxLength = 80
        Me.KpTextCaption.TextPasswordChar = Nothing
        Me.KpTextCaption.Visible = False
        '
        'KpListPrevBill
        '
        Me.KpListPrevBill.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.KpListPrevBill.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.KpListPrevBill.Location = New System.Drawing.Point(207, 97)
        Me.KpListPrevBill.Name = "KpListPrevBill"
        Me.KpListPrevBill.Size = New System.Drawing.Size(209, 27)
        Me.KpListPrevBill.TabIndex = 1
        Me.KpListPrevBill.TextControl = ""
        Me.KpListPrevBill.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.KpListPrevBill.TextListHeight = 114
        Me.KpListPrevBill.Visible = False
        '
        'KpGridW1
        '
        Me.KpGridW1.BackColor = System.Drawing.Color.Transparent
        Me.KpGridW1.Location = New System.Drawing.Point(14, 14)
        Me.KpGridW1.Margin = New System.Windows.Forms.Padding(4)
        Me.KpGridW1.Name = "KpGridW1"
        Me.KpGridW1.Size = New System.Drawing.Size(743, 161)
        Me.KpGridW1.TabIndex = 15050
        '
        'TabPartyDetail
        '
        Me.TabPartyDetail.BackColor = System.Drawing.Color.LightSteelBlue
        Me.TabPartyDetail.Controls.Add(Me.Button6)
        Me.TabPartyDetail.Controls.Add(Me.Button3)
        Me.TabPartyDetail.Controls.Add(Me.KpTextPartyDetail)
        Me.TabPartyDetail.Controls.Add(Me.KpListPartyDetail)
        Me.TabPartyDetail.Controls.Add(Me.KpGridW2)
        Me.TabPartyDetail.Location = New System.Drawing.Point(4, 22)
        Me.TabPartyDetail.Name = "TabPartyDetail"
        Me.TabPartyDetail.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPartyDetail.Size = New System.Drawing.Size(744, 400)
        Me.TabPartyDetail.TabIndex = 1
        Me.TabPartyDetail.Text = "Party Detail"
        '
        'Button6
        '
        Me.Button6.BackColor = System.Drawing.SystemColors.Control
        Me.Button6.Location = New System.Drawing.Point(6, 374)
        Me.Button6.Name = "Button6"
        Me.Button6.Size = New System.Drawing.Size(93, 23)
        Me.Button6.TabIndex = 21
        Me.Button6.Text = "<<= Back"
        Me.Button6.UseVisualStyleBackColor = False
        '
        'Button3
        '
        Me.Button3.BackColor = System.Drawing.SystemColors.Control
        Me.Button3.Location = New System.Drawing.Point(636, 371)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(93, 23)
        Me.Button3.TabIndex = 20
        Me.Button3.Text = "Next =>>"
        Me.Button3.UseVisualStyleBackColor = False
        '
        'KpTextPartyDetail
        '
        Me.KpTextPartyDetail.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.KpTextPartyDetail.Location = New System.Drawing.Point(224, 156)
        Me.KpTextPartyDetail.Margin = New System.Windows.Forms.Padding(4)
        Me.KpTextPartyDetail.Name = "KpTextPartyDetail"
        Me.KpTextPartyDetail.Size = New System.Drawing.Size(143, 22)
        Me.KpTextPartyDetail.TabIndex = 5
        Me.KpTextPartyDetail.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.KpTextPartyDetail.TextControl = ""
        Me.KpTextPartyDetail.TextDecimalLen = 2
        Me.KpTextPartyDetail.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.KpTextPartyDetail.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.KpTextPartyDetail.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.KpTextPartyDetail.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.KpTextPartyDetail.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.KpTextPartyDetail.TextLocked = CybeVia.TextLocked.LockFalse
        Me.KpTextPartyDetail.TextMaxLength = 80
        Me.KpTextPartyDetail.TextPasswordChar = Nothing
        Me.KpTextPartyDetail.Visible = False
        '
        'KpListPartyDetail
        '
        Me.KpListPartyDetail.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.KpListPartyDetail.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.KpListPartyDetail.Location = New System.Drawing.Point(208, 96)
        Me.KpListPartyDetail.Name = "KpListPartyDetail"
        Me.KpListPartyDetail.Size = New System.Drawing.Size(209, 27)
        Me.KpListPartyDetail.TabIndex = 4
        Me.KpListPartyDetail.TextControl = ""
        Me.KpListPartyDetail.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.KpListPartyDetail.TextListHeight = 114
        Me.KpListPartyDetail.Visible = False
        '
        'KpGridW2
        '
        Me.KpGridW2.BackColor = System.Drawing.Color.Transparent
        Me.KpGridW2.Location = New System.Drawing.Point(20, 22)
        Me.KpGridW2.Margin = New System.Windows.Forms.Padding(4)
        Me.KpGridW2.Name = "KpGridW2"
        Me.KpGridW2.Size = New System.Drawing.Size(743, 161)
        Me.KpGridW2.TabIndex = 22
        '
        'TabItemDetail
        '
        Me.TabItemDetail.BackColor = System.Drawing.Color.LightSteelBlue
        Me.TabItemDetail.Controls.Add(Me.Button5)
        Me.TabItemDetail.Controls.Add(Me.cmdSideWayNext)
        Me.TabItemDetail.Controls.Add(Me.KpTextItemDetail)
        Me.TabItemDetail.Controls.Add(Me.KpListItemDetail)
        Me.TabItemDetail.Controls.Add(Me.KpGridW3)
        Me.TabItemDetail.Location = New System.Drawing.Point(4, 22)
        Me.TabItemDetail.Name = "TabItemDetail"
        Me.TabItemDetail.Size = New System.Drawing.Size(744, 400)
        Me.TabItemDetail.TabIndex = 2
        Me.TabItemDetail.Text = "Item Details"
        '
        'Button5
        '
        Me.Button5.BackColor = System.Drawing.SystemColors.Control
        Me.Button5.Location = New System.Drawing.Point(6, 374)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(93, 23)
        Me.Button5.TabIndex = 21
        Me.Button5.Text = "<<= Back"
        Me.Button5.UseVisualStyleBackColor = False
        '
        'cmdSideWayNext
        '
        Me.cmdSideWayNext.BackColor = System.Drawing.SystemColors.Control
        Me.cmdSideWayNext.Location = New System.Drawing.Point(639, 374)
        Me.cmdSideWayNext.Name = "cmdSideWayNext"
        Me.cmdSideWayNext.Size = New System.Drawing.Size(93, 23)
        Me.cmdSideWayNext.TabIndex = 20
        Me.cmdSideWayNext.Text = "Next =>>"
        Me.cmdSideWayNext.UseVisualStyleBackColor = False
        '
        'KpTextItemDetail
        '
        Me.KpTextItemDetail.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.KpTextItemDetail.Location = New System.Drawing.Point(249, 130)
        Me.KpTextItemDetail.Margin = New System.Windows.Forms.Padding(4)
        Me.KpTextItemDetail.Name = "KpTextItemDetail"
        Me.KpTextItemDetail.Size = New System.Drawing.Size(143, 22)
        Me.KpTextItemDetail.TabIndex = 5
        Me.KpTextItemDetail.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.KpTextItemDetail.TextControl = ""
        Me.KpTextItemDetail.TextDecimalLen = 2
        Me.KpTextItemDetail.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.KpTextItemDetail.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.KpTextItemDetail.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.KpTextItemDetail.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.KpTextItemDetail.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.KpTextItemDetail.TextLocked = CybeVia.TextLocked.LockFalse
        Me.KpTextItemDetail.TextMaxLength = 80
        Me.KpTextItemDetail.TextPasswordChar = Nothing
        Me.KpTextItemDetail.Visible = False
        '
        'KpListItemDetail
        '
        Me.KpListItemDetail.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.KpListItemDetail.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.KpListItemDetail.Location = New System.Drawing.Point(238, 97)
        Me.KpListItemDetail.Name = "KpListItemDetail"
        Me.KpListItemDetail.Size = New System.Drawing.Size(209, 27)
        Me.KpListItemDetail.TabIndex = 4
        Me.KpListItemDetail.TextControl = ""
        Me.KpListItemDetail.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.KpListItemDetail.TextListHeight = 114
        Me.KpListItemDetail.Visible = False
        '
        'KpGridW3
        '
        Me.KpGridW3.BackColor = System.Drawing.Color.Transparent
        Me.KpGridW3.Location = New System.Drawing.Point(14, 14)
        Me.KpGridW3.Margin = New System.Windows.Forms.Padding(4)
        Me.KpGridW3.Name = "KpGridW3"
        Me.KpGridW3.Size = New System.Drawing.Size(743, 161)
        Me.KpGridW3.TabIndex = 22
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.LightSteelBlue
        Me.Label1.Font = New System.Drawing.Font("Tahoma", 9.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle))
        Me.Label1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label1.Location = New System.Drawing.Point(8, 33)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(255, 19)
        Me.Label1.TabIndex = 15046
        Me.Label1.Text = "Select the Voucher Series to Configure"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "Side-Green Arrow1.bmp")
        Me.ImageList1.Images.SetKeyName(1, "Side-Green Arrow.bmp")
        Me.ImageList1.Images.SetKeyName(2, "Dollar2.ico")
        Me.ImageList1.Images.SetKeyName(3, "Red Ball.bmp")
        Me.ImageList1.Images.SetKeyName(4, "expand.gif")
        Me.ImageList1.Images.SetKeyName(5, "collapse.gif")
        '
        'lblVchSeries
        '
        Me.lblVchSeries.BackColor = System.Drawing.Color.LightSteelBlue
        Me.lblVchSeries.Font = New System.Drawing.Font("Tahoma", 9.75!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblVchSeries.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblVchSeries.Location = New System.Drawing.Point(287, 43)
        Me.lblVchSeries.Name = "lblVchSeries"
        Me.lblVchSeries.Size = New System.Drawing.Size(815, 17)
        Me.lblVchSeries.TabIndex = 15049
        Me.lblVchSeries.Text = "Select the Voucher Series to Configure"
        Me.lblVchSeries.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblVchSeries.Visible = False
        '
        'PictureBox1
        '
        Me.PictureBox1.BackColor = System.Drawing.Color.LightSteelBlue
        Me.PictureBox1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox1.Location = New System.Drawing.Point(1, 28)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(1134, 603)
        Me.PictureBox1.TabIndex = 15051
        Me.PictureBox1.TabStop = False
        '
        'KpGroup2
        '
        Me.KpGroup2.BackColor = System.Drawing.Color.LightSteelBlue
        Me.KpGroup2.Location = New System.Drawing.Point(273, 30)
        Me.KpGroup2.Margin = New System.Windows.Forms.Padding(4)
        Me.KpGroup2.Name = "KpGroup2"
        Me.KpGroup2.Size = New System.Drawing.Size(851, 598)
        Me.KpGroup2.TabIndex = 15048
        Me.KpGroup2.TextControl = ""
        Me.KpGroup2.Visible = False
        '
        'KpBackScreen1
        '
        Me.KpBackScreen1.BackColor = System.Drawing.Color.Silver
        Me.KpBackScreen1.Location = New System.Drawing.Point(-1, 2)
        Me.KpBackScreen1.Margin = New System.Windows.Forms.Padding(4)
        Me.KpBackScreen1.Name = "KpBackScreen1"
        Me.KpBackScreen1.Size = New System.Drawing.Size(1280, 658)
        Me.KpBackScreen1.TabIndex = 15050
        Me.KpBackScreen1.TabStop = False
        '
        'Label28
        '
        Me.Label28.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label28.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label28.Location = New System.Drawing.Point(112, 435)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(231, 22)
        Me.Label28.TabIndex = 111132
        Me.Label28.Text = "Enable Payment Mode Electronic"
        '
        'txtPaymentMode
        '
        Me.txtPaymentMode.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtPaymentMode.Location = New System.Drawing.Point(347, 435)
        Me.txtPaymentMode.Margin = New System.Windows.Forms.Padding(4)
        Me.txtPaymentMode.Name = "txtPaymentMode"
        Me.txtPaymentMode.Size = New System.Drawing.Size(24, 22)
        Me.txtPaymentMode.TabIndex = 41
        Me.txtPaymentMode.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtPaymentMode.TextControl = "N"
        Me.txtPaymentMode.TextDecimalLen = 2
        Me.txtPaymentMode.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtPaymentMode.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtPaymentMode.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtPaymentMode.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtPaymentMode.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtPaymentMode.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtPaymentMode.TextMaxLength = 0
        Me.txtPaymentMode.TextPasswordChar = Nothing
        Me.txtPaymentMode.Visible = False
        '
        'frmConfigVoucher
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1176, 661)
        Me.Controls.Add(Me.lblVchSeries)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.cmdDelete)
        Me.Controls.Add(Me.cmdModify)
        Me.Controls.Add(Me.cmdAdd)
        Me.Controls.Add(Me.SeriesTV)
        Me.Controls.Add(Me.cmdQuit)
        Me.Controls.Add(Me.KpGroup2)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.KpBackScreen1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.KeyPreview = True
        Me.Name = "frmConfigVoucher"
        Me.ShowInTaskbar = False
        Me.Text = "frmConfigVoucher"
        Me.TabControl1.ResumeLayout(False)
        Me.TabNumber.ResumeLayout(False)
        Me.TabNumber.PerformLayout()
        Me.TabConfiguration.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabControl2.ResumeLayout(False)
        Me.TabHideShow.ResumeLayout(False)
        Me.TabHideShow.PerformLayout()
        Me.TabPrevBill.ResumeLayout(False)
        Me.TabPartyDetail.ResumeLayout(False)
        Me.TabItemDetail.ResumeLayout(False)
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
End Class
