Partial Class frmConfigInvRegFormat
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmConfigInvRegFormat))
        Me.cmdBack3 = New System.Windows.Forms.Button
        Me.TabSubHeader = New System.Windows.Forms.TabPage
        Me.cmdBack1 = New System.Windows.Forms.Button
        Me.Button7 = New System.Windows.Forms.Button
        Me.txtSubHeader = New System.Windows.Forms.TextBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.ListDefault = New System.Windows.Forms.ListBox
        Me.ListPrintStyle = New System.Windows.Forms.ListBox
        Me.TreeCategory = New System.Windows.Forms.TreeView
        Me.ImageList2 = New System.Windows.Forms.ImageList(Me.components)
        Me.txtSubTotal = New System.Windows.Forms.TextBox
        Me.txtAutoMatic = New System.Windows.Forms.TextBox
        Me.txtEnableSubHeader = New CybeVia.KPTextBox
        Me.Label26 = New System.Windows.Forms.Label
        Me.txtSubHMultiPage = New CybeVia.KPTextBox
        Me.lblSkipHeader = New System.Windows.Forms.Label
        Me.txtLineSubHeader = New CybeVia.KPTextBox
        Me.lblLineSubHeader = New System.Windows.Forms.Label
        Me.txtResetEachGrp = New CybeVia.KPTextBox
        Me.cmdBack2 = New System.Windows.Forms.Button
        Me.Label23 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.txtResetItmGrpTotal = New CybeVia.KPListDefault
        Me.txtResetItmGrpHead = New CybeVia.KPListDefault
        Me.txtPageCoding = New System.Windows.Forms.TextBox
        Me.txtBasisGrp = New CybeVia.KPListDefault
        Me.txtNatureFormat = New CybeVia.KPListDefault
        Me.TabItemDetail = New System.Windows.Forms.TabPage
        Me.Button8 = New System.Windows.Forms.Button
        Me.txtItemDetails = New System.Windows.Forms.TextBox
        Me.Label18 = New System.Windows.Forms.Label
        Me.txtCarryOver = New System.Windows.Forms.TextBox
        Me.txtGrandTotal = New System.Windows.Forms.TextBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.txtActionEachGrp = New CybeVia.KPListDefault
        Me.cmdBack4 = New System.Windows.Forms.Button
        Me.txtLineSkipTop = New CybeVia.KPTextBox
        Me.txtItmGrpBody = New CybeVia.KPTextBox
        Me.txtPrintNonBS = New CybeVia.KPTextBox
        Me.txtZeroAmtBS = New CybeVia.KPTextBox
        Me.txtZeroAmtLine = New CybeVia.KPTextBox
        Me.txtFooterLastPage = New CybeVia.KPTextBox
        Me.txtMaximumEntries = New CybeVia.KPTextBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.ListBox1 = New System.Windows.Forms.ListBox
        Me.Button9 = New System.Windows.Forms.Button
        Me.TabSubTotal = New System.Windows.Forms.TabPage
        Me.Button10 = New System.Windows.Forms.Button
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.Button20 = New System.Windows.Forms.Button
        Me.ListBox2 = New System.Windows.Forms.ListBox
        Me.Button1 = New System.Windows.Forms.Button
        Me.Label3 = New System.Windows.Forms.Label
        Me.cmdBack = New System.Windows.Forms.Button
        Me.TabBillSun = New System.Windows.Forms.TabPage
        Me.Button12 = New System.Windows.Forms.Button
        Me.txtBillSundry = New System.Windows.Forms.TextBox
        Me.Label21 = New System.Windows.Forms.Label
        Me.txtNoLineSkip = New CybeVia.KPTextBox
        Me.Label10 = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label
        Me.Button11 = New System.Windows.Forms.Button
        Me.Label12 = New System.Windows.Forms.Label
        Me.Label13 = New System.Windows.Forms.Label
        Me.Label14 = New System.Windows.Forms.Label
        Me.Label15 = New System.Windows.Forms.Label
        Me.Label16 = New System.Windows.Forms.Label
        Me.Label17 = New System.Windows.Forms.Label
        Me.txtSetPrintConfig = New CybeVia.KPTextBox
        Me.txtNoOfDoc = New CybeVia.KPTextBox
        Me.txtEjectInvoice = New CybeVia.KPTextBox
        Me.Button19 = New System.Windows.Forms.Button
        Me.txtFullBodySpc = New CybeVia.KPTextBox
        Me.lblTotalLine = New System.Windows.Forms.Label
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.Label20 = New System.Windows.Forms.Label
        Me.TabCarry = New System.Windows.Forms.TabPage
        Me.txtHeaderSetting = New System.Windows.Forms.TextBox
        Me.txtLineFooter = New CybeVia.KPTextBox
        Me.txtLineBody = New CybeVia.KPTextBox
        Me.txtLineHeader = New CybeVia.KPTextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.cmdNext = New System.Windows.Forms.Button
        Me.txtLandScape = New CybeVia.KPTextBox
        Me.lblTotLen = New System.Windows.Forms.Label
        Me.txtDoubleBody = New CybeVia.KPTextBox
        Me.lblMaintBook = New System.Windows.Forms.Label
        Me.lblWarning = New System.Windows.Forms.Label
        Me.lblEndNo = New System.Windows.Forms.Label
        Me.txtOuterBox = New CybeVia.KPTextBox
        Me.lblSpcEnd = New System.Windows.Forms.Label
        Me.lblYrSep = New System.Windows.Forms.Label
        Me.lblEmbYr = New System.Windows.Forms.Label
        Me.lblFrequecy = New System.Windows.Forms.Label
        Me.lblDupVch = New System.Windows.Forms.Label
        Me.TabGrandTotal = New System.Windows.Forms.TabPage
        Me.lblBlankVch = New System.Windows.Forms.Label
        Me.TabHeader = New System.Windows.Forms.TabPage
        Me.Button5 = New System.Windows.Forms.Button
        Me.Label19 = New System.Windows.Forms.Label
        Me.TabBrought = New System.Windows.Forms.TabPage
        Me.Button21 = New System.Windows.Forms.Button
        Me.Button13 = New System.Windows.Forms.Button
        Me.txtBroughtDown = New System.Windows.Forms.TextBox
        Me.Label22 = New System.Windows.Forms.Label
        Me.txtFooterSetting = New System.Windows.Forms.TextBox
        Me.Button4 = New System.Windows.Forms.Button
        Me.Label2 = New System.Windows.Forms.Label
        Me.lblCol = New System.Windows.Forms.Label
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.TabPageSetting = New System.Windows.Forms.TabPage
        Me.KpGroup1 = New CybeVia.KPGroup
        Me.TabFooter = New System.Windows.Forms.TabPage
        Me.Button22 = New System.Windows.Forms.Button
        Me.Button14 = New System.Windows.Forms.Button
        Me.KpBackScreen1 = New CybeVia.KPBackScreen
        Me.Button6 = New System.Windows.Forms.Button
        Me.lblLine = New System.Windows.Forms.Label
        Me.lblColor = New System.Windows.Forms.Label
        Me.txtColor = New System.Windows.Forms.TextBox
        Me.cmdPickColor = New System.Windows.Forms.Button
        Me.cmdCategorized = New System.Windows.Forms.Button
        Me.cmdSaveQuit = New System.Windows.Forms.Button
        Me.cmdSavePrev = New System.Windows.Forms.Button
        Me.cmdAlphabetic = New System.Windows.Forms.Button
        Me.cmdQuit = New System.Windows.Forms.Button
        Me.cmdSave = New System.Windows.Forms.Button
        Me.ColorDialog1 = New System.Windows.Forms.ColorDialog
        Me.cmdPrev = New System.Windows.Forms.Button
        Me.TabSubHeader.SuspendLayout()
        Me.TabItemDetail.SuspendLayout()
        Me.TabSubTotal.SuspendLayout()
        Me.TabBillSun.SuspendLayout()
        Me.TabCarry.SuspendLayout()
        Me.TabGrandTotal.SuspendLayout()
        Me.TabHeader.SuspendLayout()
        Me.TabBrought.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.TabPageSetting.SuspendLayout()
        Me.TabFooter.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmdBack3
        '
        Me.cmdBack3.Location = New System.Drawing.Point(14, 495)
        Me.cmdBack3.Name = "cmdBack3"
        Me.cmdBack3.Size = New System.Drawing.Size(93, 23)
        Me.cmdBack3.TabIndex = 134
        Me.cmdBack3.Text = "<<= Back"
        Me.cmdBack3.UseVisualStyleBackColor = True
        '
        'TabSubHeader
        '
        Me.TabSubHeader.BackColor = System.Drawing.Color.LightSteelBlue
        Me.TabSubHeader.Controls.Add(Me.cmdBack1)
        Me.TabSubHeader.Controls.Add(Me.Button7)
        Me.TabSubHeader.Controls.Add(Me.txtSubHeader)
        Me.TabSubHeader.Controls.Add(Me.Label6)
        Me.TabSubHeader.Location = New System.Drawing.Point(4, 25)
        Me.TabSubHeader.Name = "TabSubHeader"
        Me.TabSubHeader.Size = New System.Drawing.Size(1057, 525)
        Me.TabSubHeader.TabIndex = 2
        Me.TabSubHeader.Text = "Sub Header"
        '
        'cmdBack1
        '
        Me.cmdBack1.Location = New System.Drawing.Point(8, 498)
        Me.cmdBack1.Name = "cmdBack1"
        Me.cmdBack1.Size = New System.Drawing.Size(93, 23)
        Me.cmdBack1.TabIndex = 128
        Me.cmdBack1.Text = "<<= Back"
        Me.cmdBack1.UseVisualStyleBackColor = True
        '
        'Button7
        '
        Me.Button7.Location = New System.Drawing.Point(951, 495)
        Me.Button7.Name = "Button7"
        Me.Button7.Size = New System.Drawing.Size(93, 23)
        Me.Button7.TabIndex = 130
        Me.Button7.Text = "Next =>>"
        Me.Button7.UseVisualStyleBackColor = True
        '
        'txtSubHeader
        '
        Me.txtSubHeader.Font = New System.Drawing.Font("Courier New", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSubHeader.Location = New System.Drawing.Point(10, 34)
        Me.txtSubHeader.Multiline = True
        Me.txtSubHeader.Name = "txtSubHeader"
        Me.txtSubHeader.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txtSubHeader.Size = New System.Drawing.Size(865, 455)
        Me.txtSubHeader.TabIndex = 129
        Me.txtSubHeader.Text = "{HORIZ_LINE_FULL}" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "{TEXT,JOHN SAMPLE DOE,20,L}{VLINE}{AMOUNT,520,5,R}{VLINE}" & _
            Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "{TEXT,JANE SAMPLE DOE,20,R}{VLINE}{AMOUNT,200,5,L}{VLINE}" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "{HORIZ_LINE_FULL}"
        Me.txtSubHeader.WordWrap = False
        '
        'Label6
        '
        Me.Label6.BackColor = System.Drawing.Color.LightSteelBlue
        Me.Label6.Font = New System.Drawing.Font("Tahoma", 9.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label6.Location = New System.Drawing.Point(100, 6)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(597, 25)
        Me.Label6.TabIndex = 15067
        Me.Label6.Text = "Configure Sub Header"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ListDefault
        '
        Me.ListDefault.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ListDefault.FormattingEnabled = True
        Me.ListDefault.ItemHeight = 16
        Me.ListDefault.Items.AddRange(New Object() {"Additional_Cess_Value_Invoice", "Amount_Grand_Total", "Amount_Grand_Total_In_Words", "Amount_Grand_Total_In_Words_Line1", "Amount_Grand_Total_In_Words_Line2", "Bill_By_Bill_ReferanceNo", "Bill_Refernces_Continuous_Adjusted", "Bill_Refernces_Continuous_New", "BS_Alias", "BS_Amount", "BS_Basis", "BS_CalculatedOn", "BS_Name", "BS_Narration", "BS_Percentage", "BS_Print_Name", "BS_SubTotal", "BS_Type_Add_Less", "Cess_Value_Invoice", "" & _
                    "CGST_Value_Invoice", "Commission_Amount", "Company_Add_Line", "Company_CIN", "Company_Country", "Company_Currency_Char", "Company_Currency_Font", "Company_Currency_String", "Company_Currency_Sub_String", "Company_Currency_Symbol", "Company_DL_Number", "Company_DL_Number_2", "Company_Email", "Company_GST_Number", "Company_Mobile_Number", "Company_Name", "Company_PAN", "Company_Payer_Catogery", "Company_Print_Name", "Company_Short_Name", "Company_State", "Company_TAN_Number", "Company_TDS_Circle", "Company_Tel_Number", "Company_Type_of_Dealer", "Creation_Date", "Creation_Time", "Due_Date", "E_Way_BillDate", "E_Way_BillNo", "GR_Date", "GR_No", "GST_Value_Invoice", "IGST_Value_Invoice", "Invoice_Copy_Type", "Invoice_Description", "Invoice_Heading", "Item_Alias_First", "Item_Amount_First", "Item_Grand_Total", "Item_Group_Alias_First", "Item_Group_First", "Item_Name_First", "Item_Opt_Field1_First", "Item_Opt_Field2_First", "Item_Opt_Field3_First", "Item_Opt_Field4_First", "Item_Price_First", "Item_Print_Name_First", "Item_Qty_Alt_Unit_First", "Item_Qty_Main_Unit_First", "Item_Qty_Sub_Unit_First", "Location_Add1", "Location_Add2", "Location_Add3", "Location_Add4", "Location_Alias", "Location_Group", "Location_Name", "Location_Optional_Field1", "Location_Optional_Field10", "Location_Optional_Field1" & _
                    "1", "Location_Optional_Field12", "Location_Optional_Field13", "Location_Optional_Field14", "Location_Optional_Field15", "Location_Optional_Field16", "Location_Optional_Field17", "Location_Optional_Field18", "Location_Optional_Field19", "Location_Optional_Field2", "Location_Optional_Field20", "Location_Optional_Field3", "Location_Optional_Field4", "Location_Optional_Field5", "Location_Optional_Field6", "Location_Optional_Field7", "Location_Optional_Field8", "Location_Optional_Field9", "Location_Print_Name", "Location_Stock_Account", "Multiple_Disc_Amt_Grand_Total", "Multiple_Disc1_Amt_Grand_Total", "Multiple_Disc2_Amt_Grand_Total", "Multiple_Disc3_Amt_Grand_Total", "Multiple_Disc4_Amt_Grand_Total", "Multiple_Disc5_Amt_Grand_Total", "Multiple_Markup_Amt_Grand_Total", "Multiple_Markup1_Amt_Grand_Total", "Multiple_Markup2_Amt_Grand_Total", "Multiple_Markup3_Amt_Grand_Total", "Multiple_Markup4_Amt_Grand_Total", "Multiple_Markup5_Amt_Grand_Total", "Narration1", "Narration2", "Org_Purchase_BillDate", "Org_Purchase_BillNo", "Part" & _
                    "y_AadharNo", "Party_Add_Line", "Party_Alias", "Party_Balance", "Party_Balance_In_Words", "Party_Bank_Account_Number", "Party_Bank_Branch", "Party_Bank_IFSC_Code", "Party_Bank_Name", "Party_City", "Party_Contact_Person", "Party_Country", "Party_Credit_Balance_Available", "Party_Credit_Days_Purchase", "Party_Credit_Days_Sale", "Party_Credit_Limit", "Party_Distance", "Party_DLNo", "Party_DLNo2", "Party_Email", "Party_Group", "Party_Group_Alias", "Party_GSTNo", "Party_IEC_Code", "Party_Image", "Party_IT_PAN", "Party_IT_Ward", "Party_Mobile_Number", "Party_Name", "Party_Note1", "Party_Note10", "Party_Note2", "Party_Note3", "Party_Note4", "Party_Note5", "Party_Note6", "Party_Note7", "Party_Note8", "Party_Note9", "Party_Optional_Field1", "Party_Optional_Field10", "Party_Optional_Field11", "Party_Optional_Field12", "Party_Optional_Field13", "Party_Optional_Field14", "Party_Optional_Field15", "Party_Optional_Field16", "Party_Optional_Field17", "Party_Optional_Field18", "Party_Optional_Field19", "Party_Optional_Field2", "Party_Optional_Field20", "Party_Optional_Field3", "Party_Optional_Field4", "Party_Optional_Field5", "Party_Optional_Field6", "Party_Optional_Field7", "Party_Optional_Field8", "Party_Optional_Field9", "Party_Payee_Catogery", "Party_PIN_Code", "Party_Previous_Balance", "Party_Previous_Balance_In_Words", "Party_Print_Name", "Party_Shipping_Add_Line", "Party_Shipping_City", "Party_Shipping_Country", "Party_Shipping_Mobile_Number", "Party_Shipping_State", "Party_Shipping_Tel_Number", "Party_SkypeID", "Party_State", "Party_State_Code", "Party_Station_of_Delivery", "Party_Tel_Number", "Party_TINNo", "Party_Transport", "Party_Type_of_Dealer_GST", "Party_Website", "Place_Of_Supply", "Printing_Date", "Printing_Time", "Quantity_Grand_Total_Alt_Unit", "Quantity_Grand_Total_Main_Unit", "Quantity_Grand_Total_Sub_Unit", "Sale_Purchase_Type", "Salesman_Add1", "Salesman_Add2", "Salesman_Add3", "Salesman_Add4", "Salesman_Alias", "Salesman_Commission_Mode", "Salesm" & _
                    "an_Commission_Perc", "Salesman_Email", "Salesman_MobileNo", "Salesman_Name", "Salesman_Print_Name", "Salesman_TelNo", "SGST_Value_Invoice", "Station_of_Transport", "Stock_Updation_Date", "Taxable_Value_Invoice", "Total_No_of_Items", "Total_No_of_Unique_Items", "Transaction_Currency", "Transaction_Currency_Con_Factor", "Transaction_Currency_Symbol", "Transport", "User_Name_Current", "User_Name_Vch_Created", "Vch_Approved_By", "Vch_Audited_By", "Vch_Notes1", "Vch_Notes10", "Vch_Notes2", "Vch_Notes3", "Vch_Notes4", "Vch_Notes5", "Vch_Notes6", "Vch_Notes7", "Vch_Notes8", "Vch_Notes9", "Vch_Opt_Field1", "Vch_Series", "Voucher_Date", "Voucher_Number", "Vouhcer_Type"})
        Me.ListDefault.Location = New System.Drawing.Point(921, 9)
        Me.ListDefault.Name = "ListDefault"
        Me.ListDefault.Size = New System.Drawing.Size(330, 516)
        Me.ListDefault.Sorted = True
        Me.ListDefault.TabIndex = 15186
        Me.ListDefault.Visible = False
        '
        'ListPrintStyle
        '
        Me.ListPrintStyle.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ListPrintStyle.FormattingEnabled = True
        Me.ListPrintStyle.ItemHeight = 16
        Me.ListPrintStyle.Items.AddRange(New Object() {"BLANK_SPACE", "BOLD_OFF", "BOLD_ON", "COLOR_OFF", "COLOR_ON", "FONT_OFF", "FONT_ON", "FONT_SIZE_LARGE_OFF", "FONT_SIZE_LARGE_ON", "FONT_SIZE_MEDIUM_OFF", "FONT_SIZE_MEDIUM_ON", "FONT_SIZE_NORMAL_OFF", "FONT_SIZE_NORMAL_ON", "FONT_SIZE_OFF", "FONT_SIZE_ON", "FONT_SMALL_OFF", "FONT_SMALL_ON", "HALF_LINE", "HORIZ_LINE_FULL", "HORIZ_LINE_PART", "IMAGE", "ITALIC_OFF", "ITALIC_ON", "ITEM_IMAGE", "OPEN_CASH_DRAWER", "PAPER_CUT_OFF", "PAPER_CUT_ON", "SET_ROW_HEIGHT", "STRIKEOUT_ON", "TEXT", "UNDER_LINE_OFF", "UNDER_LINE_ON", "UNDER_LINE_TILL_TEXT_OFF", "UNDER_LINE_TILL_TEXT_ON", "VERTICAL_LINE_FULL", "VERTICAL_LINE_PART", "WATERMARK", "WRAP_FIXED_OFF", "WRAP_FIXED_ON", "WRAP_INSERT_ROW_OFF", "WRAP_INSERT_ROW_ON"})
        Me.ListPrintStyle.Location = New System.Drawing.Point(856, 12)
        Me.ListPrintStyle.Name = "ListPrintStyle"
        Me.ListPrintStyle.Size = New System.Drawing.Size(330, 516)
        Me.ListPrintStyle.Sorted = True
        Me.ListPrintStyle.TabIndex = 15188
        Me.ListPrintStyle.Visible = False
        '
        'TreeCategory
        '
        Me.TreeCategory.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TreeCategory.ImageIndex = 0
        Me.TreeCategory.ImageList = Me.ImageList2
        Me.TreeCategory.Indent = 5
        Me.TreeCategory.ItemHeight = 18
        Me.TreeCategory.Location = New System.Drawing.Point(947, 6)
        Me.TreeCategory.Name = "TreeCategory"
        Me.TreeCategory.SelectedImageIndex = 0
        Me.TreeCategory.ShowRootLines = False
        Me.TreeCategory.Size = New System.Drawing.Size(330, 516)
        Me.TreeCategory.TabIndex = 15191
        Me.TreeCategory.Visible = False
        '
        'ImageList2
        '
        Me.ImageList2.ImageStream = CType(resources.GetObject("ImageList2.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList2.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList2.Images.SetKeyName(0, "expand.gif")
        Me.ImageList2.Images.SetKeyName(1, "Dollar2.ico")
        Me.ImageList2.Images.SetKeyName(2, "Dollar2.ico")
        '
        'txtSubTotal
        '
        Me.txtSubTotal.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSubTotal.Location = New System.Drawing.Point(10, 34)
        Me.txtSubTotal.Multiline = True
        Me.txtSubTotal.Name = "txtSubTotal"
        Me.txtSubTotal.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txtSubTotal.Size = New System.Drawing.Size(865, 455)
        Me.txtSubTotal.TabIndex = 139
        Me.txtSubTotal.Text = "{HORIZ_LINE_FULL}" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "{TEXT,JOHN SAMPLE DOE,20,L}{VLINE}{AMOUNT,520,5,R}{VLINE}" & _
            Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "{TEXT,JANE SAMPLE DOE,20,R}{VLINE}{AMOUNT,200,5,L}{VLINE}" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "{HORIZ_LINE_FULL}"
        Me.txtSubTotal.WordWrap = False
        '
        'txtAutoMatic
        '
        Me.txtAutoMatic.Location = New System.Drawing.Point(201, 463)
        Me.txtAutoMatic.Name = "txtAutoMatic"
        Me.txtAutoMatic.Size = New System.Drawing.Size(129, 22)
        Me.txtAutoMatic.TabIndex = 15199
        Me.txtAutoMatic.Visible = False
        '
        'txtEnableSubHeader
        '
        Me.txtEnableSubHeader.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtEnableSubHeader.Location = New System.Drawing.Point(947, 30)
        Me.txtEnableSubHeader.Margin = New System.Windows.Forms.Padding(5, 2, 5, 2)
        Me.txtEnableSubHeader.Name = "txtEnableSubHeader"
        Me.txtEnableSubHeader.Size = New System.Drawing.Size(30, 22)
        Me.txtEnableSubHeader.TabIndex = 24
        Me.txtEnableSubHeader.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtEnableSubHeader.TextControl = "N"
        Me.txtEnableSubHeader.TextDecimalLen = 2
        Me.txtEnableSubHeader.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtEnableSubHeader.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtEnableSubHeader.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtEnableSubHeader.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtEnableSubHeader.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtEnableSubHeader.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtEnableSubHeader.TextMaxLength = 0
        Me.txtEnableSubHeader.TextPasswordChar = Nothing
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label26.Location = New System.Drawing.Point(630, 33)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(127, 16)
        Me.Label26.TabIndex = 15196
        Me.Label26.Text = "Enable Sub Header"
        '
        'txtSubHMultiPage
        '
        Me.txtSubHMultiPage.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtSubHMultiPage.Location = New System.Drawing.Point(947, 80)
        Me.txtSubHMultiPage.Margin = New System.Windows.Forms.Padding(4, 2, 4, 2)
        Me.txtSubHMultiPage.Name = "txtSubHMultiPage"
        Me.txtSubHMultiPage.Size = New System.Drawing.Size(30, 22)
        Me.txtSubHMultiPage.TabIndex = 26
        Me.txtSubHMultiPage.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtSubHMultiPage.TextControl = "N"
        Me.txtSubHMultiPage.TextDecimalLen = 2
        Me.txtSubHMultiPage.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtSubHMultiPage.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtSubHMultiPage.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtSubHMultiPage.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtSubHMultiPage.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtSubHMultiPage.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtSubHMultiPage.TextMaxLength = 0
        Me.txtSubHMultiPage.TextPasswordChar = Nothing
        '
        'lblSkipHeader
        '
        Me.lblSkipHeader.AutoSize = True
        Me.lblSkipHeader.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSkipHeader.Location = New System.Drawing.Point(630, 83)
        Me.lblSkipHeader.Name = "lblSkipHeader"
        Me.lblSkipHeader.Size = New System.Drawing.Size(300, 16)
        Me.lblSkipHeader.TabIndex = 15194
        Me.lblSkipHeader.Text = "Skip Header And Print Sub Header on Next Page"
        '
        'txtLineSubHeader
        '
        Me.txtLineSubHeader.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtLineSubHeader.Location = New System.Drawing.Point(947, 55)
        Me.txtLineSubHeader.Margin = New System.Windows.Forms.Padding(4)
        Me.txtLineSubHeader.Name = "txtLineSubHeader"
        Me.txtLineSubHeader.Size = New System.Drawing.Size(30, 22)
        Me.txtLineSubHeader.TabIndex = 25
        Me.txtLineSubHeader.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtLineSubHeader.TextControl = "5"
        Me.txtLineSubHeader.TextDecimalLen = 2
        Me.txtLineSubHeader.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtLineSubHeader.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtLineSubHeader.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtLineSubHeader.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtLineSubHeader.TextLoadType = CybeVia.TextLoadType.NumbericOnly
        Me.txtLineSubHeader.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtLineSubHeader.TextMaxLength = 3
        Me.txtLineSubHeader.TextPasswordChar = Nothing
        '
        'lblLineSubHeader
        '
        Me.lblLineSubHeader.AutoSize = True
        Me.lblLineSubHeader.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLineSubHeader.Location = New System.Drawing.Point(630, 58)
        Me.lblLineSubHeader.Name = "lblLineSubHeader"
        Me.lblLineSubHeader.Size = New System.Drawing.Size(168, 16)
        Me.lblLineSubHeader.TabIndex = 15192
        Me.lblLineSubHeader.Text = "No. of lines for Sub Header"
        '
        'txtResetEachGrp
        '
        Me.txtResetEachGrp.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtResetEachGrp.Location = New System.Drawing.Point(579, 265)
        Me.txtResetEachGrp.Margin = New System.Windows.Forms.Padding(4)
        Me.txtResetEachGrp.Name = "txtResetEachGrp"
        Me.txtResetEachGrp.Size = New System.Drawing.Size(30, 22)
        Me.txtResetEachGrp.TabIndex = 22
        Me.txtResetEachGrp.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtResetEachGrp.TextControl = "N"
        Me.txtResetEachGrp.TextDecimalLen = 2
        Me.txtResetEachGrp.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtResetEachGrp.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtResetEachGrp.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtResetEachGrp.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtResetEachGrp.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtResetEachGrp.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtResetEachGrp.TextMaxLength = 1
        Me.txtResetEachGrp.TextPasswordChar = Nothing
        Me.txtResetEachGrp.Visible = False
        '
        'cmdBack2
        '
        Me.cmdBack2.Location = New System.Drawing.Point(8, 498)
        Me.cmdBack2.Name = "cmdBack2"
        Me.cmdBack2.Size = New System.Drawing.Size(93, 23)
        Me.cmdBack2.TabIndex = 131
        Me.cmdBack2.Text = "<<= Back"
        Me.cmdBack2.UseVisualStyleBackColor = True
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label23.Location = New System.Drawing.Point(320, 268)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(203, 16)
        Me.Label23.TabIndex = 15190
        Me.Label23.Text = "Reset Item SNo. with each Group"
        Me.Label23.Visible = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(320, 243)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(229, 16)
        Me.Label1.TabIndex = 15188
        Me.Label1.Text = "Reset Item SNo. with each Grp Totals"
        Me.Label1.Visible = False
        '
        'txtResetItmGrpTotal
        '
        Me.txtResetItmGrpTotal.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtResetItmGrpTotal.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.txtResetItmGrpTotal.Location = New System.Drawing.Point(578, 239)
        Me.txtResetItmGrpTotal.Name = "txtResetItmGrpTotal"
        Me.txtResetItmGrpTotal.Size = New System.Drawing.Size(211, 22)
        Me.txtResetItmGrpTotal.TabIndex = 21
        Me.txtResetItmGrpTotal.TextControl = ""
        Me.txtResetItmGrpTotal.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.txtResetItmGrpTotal.TextListHeight = 114
        Me.txtResetItmGrpTotal.Visible = False
        '
        'txtResetItmGrpHead
        '
        Me.txtResetItmGrpHead.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtResetItmGrpHead.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.txtResetItmGrpHead.Location = New System.Drawing.Point(578, 213)
        Me.txtResetItmGrpHead.Name = "txtResetItmGrpHead"
        Me.txtResetItmGrpHead.Size = New System.Drawing.Size(211, 22)
        Me.txtResetItmGrpHead.TabIndex = 20
        Me.txtResetItmGrpHead.TextControl = ""
        Me.txtResetItmGrpHead.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.txtResetItmGrpHead.TextListHeight = 114
        Me.txtResetItmGrpHead.Visible = False
        '
        'txtPageCoding
        '
        Me.txtPageCoding.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPageCoding.Location = New System.Drawing.Point(201, 409)
        Me.txtPageCoding.Multiline = True
        Me.txtPageCoding.Name = "txtPageCoding"
        Me.txtPageCoding.Size = New System.Drawing.Size(210, 48)
        Me.txtPageCoding.TabIndex = 15185
        Me.txtPageCoding.Text = "{HORIZ_LINE_FULL}" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "{TEXT,JOHN SAMPLE DOE,20,L}{VLINE}{AMOUNT,520,5,R}{VLINE}" & _
            Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "{TEXT,JANE SAMPLE DOE,20,R}{VLINE}{AMOUNT,200,5,L}{VLINE}" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "{HORIZ_LINE_FULL}"
        Me.txtPageCoding.Visible = False
        Me.txtPageCoding.WordWrap = False
        '
        'txtBasisGrp
        '
        Me.txtBasisGrp.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtBasisGrp.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.txtBasisGrp.Location = New System.Drawing.Point(579, 133)
        Me.txtBasisGrp.Name = "txtBasisGrp"
        Me.txtBasisGrp.Size = New System.Drawing.Size(211, 22)
        Me.txtBasisGrp.TabIndex = 17
        Me.txtBasisGrp.TextControl = ""
        Me.txtBasisGrp.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.txtBasisGrp.TextListHeight = 114
        Me.txtBasisGrp.Visible = False
        '
        'txtNatureFormat
        '
        Me.txtNatureFormat.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNatureFormat.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.txtNatureFormat.Location = New System.Drawing.Point(139, 159)
        Me.txtNatureFormat.Name = "txtNatureFormat"
        Me.txtNatureFormat.Size = New System.Drawing.Size(152, 22)
        Me.txtNatureFormat.TabIndex = 6
        Me.txtNatureFormat.TextControl = ""
        Me.txtNatureFormat.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.txtNatureFormat.TextListHeight = 114
        '
        'TabItemDetail
        '
        Me.TabItemDetail.BackColor = System.Drawing.Color.LightSteelBlue
        Me.TabItemDetail.Controls.Add(Me.cmdBack2)
        Me.TabItemDetail.Controls.Add(Me.Button8)
        Me.TabItemDetail.Controls.Add(Me.txtItemDetails)
        Me.TabItemDetail.Controls.Add(Me.Label18)
        Me.TabItemDetail.Location = New System.Drawing.Point(4, 25)
        Me.TabItemDetail.Name = "TabItemDetail"
        Me.TabItemDetail.Size = New System.Drawing.Size(1057, 525)
        Me.TabItemDetail.TabIndex = 3
        Me.TabItemDetail.Text = "Item Details-F6"
        '
        'Button8
        '
        Me.Button8.Location = New System.Drawing.Point(951, 495)
        Me.Button8.Name = "Button8"
        Me.Button8.Size = New System.Drawing.Size(93, 23)
        Me.Button8.TabIndex = 133
        Me.Button8.Text = "Next =>>"
        Me.Button8.UseVisualStyleBackColor = True
        '
        'txtItemDetails
        '
        Me.txtItemDetails.Font = New System.Drawing.Font("Courier New", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtItemDetails.Location = New System.Drawing.Point(10, 34)
        Me.txtItemDetails.Multiline = True
        Me.txtItemDetails.Name = "txtItemDetails"
        Me.txtItemDetails.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txtItemDetails.Size = New System.Drawing.Size(865, 455)
        Me.txtItemDetails.TabIndex = 132
        Me.txtItemDetails.Text = "{TEXT,S.N.,4,L}{VLINE}{BILL_ITEM_NAME,15,L}{VLINE}{BILL_ITEM_HSNCODE,15,L}{VLINE}{BILL_ITEM_MAIN_QTY,15,L}{VLINE}{BILL_ITEM_MAIN_UNIT,1" & _
            "5,L}{VLINE}{BILL_ITEM_AMOUNT,15,L}"
        Me.txtItemDetails.WordWrap = False
        '
        'Label18
        '
        Me.Label18.BackColor = System.Drawing.Color.LightSteelBlue
        Me.Label18.Font = New System.Drawing.Font("Tahoma", 9.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label18.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label18.Location = New System.Drawing.Point(100, 6)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(597, 25)
        Me.Label18.TabIndex = 15067
        Me.Label18.Text = "Configure Item Details"
        Me.Label18.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtCarryOver
        '
        Me.txtCarryOver.Font = New System.Drawing.Font("Courier New", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCarryOver.Location = New System.Drawing.Point(10, 34)
        Me.txtCarryOver.Multiline = True
        Me.txtCarryOver.Name = "txtCarryOver"
        Me.txtCarryOver.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txtCarryOver.Size = New System.Drawing.Size(865, 455)
        Me.txtCarryOver.TabIndex = 142
        Me.txtCarryOver.Text = "{HORIZ_LINE_FULL}" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "{TEXT,JOHN SAMPLE DOE,20,L}{VLINE}{AMOUNT,520,5,R}{VLINE}" & _
            Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "{TEXT,JANE SAMPLE DOE,20,R}{VLINE}{AMOUNT,200,5,L}{VLINE}" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "{HORIZ_LINE_FULL}"
        Me.txtCarryOver.WordWrap = False
        '
        'txtGrandTotal
        '
        Me.txtGrandTotal.Font = New System.Drawing.Font("Courier New", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtGrandTotal.Location = New System.Drawing.Point(10, 34)
        Me.txtGrandTotal.Multiline = True
        Me.txtGrandTotal.Name = "txtGrandTotal"
        Me.txtGrandTotal.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txtGrandTotal.Size = New System.Drawing.Size(865, 455)
        Me.txtGrandTotal.TabIndex = 135
        Me.txtGrandTotal.Text = "{HORIZ_LINE_FULL}" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "{TEXT,JOHN SAMPLE DOE,20,L}{VLINE}{AMOUNT,520,5,R}{VLINE}" & _
            Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "{TEXT,JANE SAMPLE DOE,20,R}{VLINE}{AMOUNT,200,5,L}{VLINE}" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "{HORIZ_LINE_FULL}"
        Me.txtGrandTotal.WordWrap = False
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.Color.LightSteelBlue
        Me.Label5.Font = New System.Drawing.Font("Tahoma", 9.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label5.Location = New System.Drawing.Point(100, 6)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(597, 25)
        Me.Label5.TabIndex = 15081
        Me.Label5.Text = "Configure Grand Total"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtActionEachGrp
        '
        Me.txtActionEachGrp.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtActionEachGrp.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.txtActionEachGrp.Location = New System.Drawing.Point(579, 159)
        Me.txtActionEachGrp.Name = "txtActionEachGrp"
        Me.txtActionEachGrp.Size = New System.Drawing.Size(211, 22)
        Me.txtActionEachGrp.TabIndex = 18
        Me.txtActionEachGrp.TextControl = ""
        Me.txtActionEachGrp.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.txtActionEachGrp.TextListHeight = 114
        Me.txtActionEachGrp.Visible = False
        '
        'cmdBack4
        '
        Me.cmdBack4.Location = New System.Drawing.Point(14, 498)
        Me.cmdBack4.Name = "cmdBack4"
        Me.cmdBack4.Size = New System.Drawing.Size(93, 23)
        Me.cmdBack4.TabIndex = 138
        Me.cmdBack4.Text = "<<= Back"
        Me.cmdBack4.UseVisualStyleBackColor = True
        '
        'txtLineSkipTop
        '
        Me.txtLineSkipTop.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtLineSkipTop.Location = New System.Drawing.Point(259, 187)
        Me.txtLineSkipTop.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.txtLineSkipTop.Name = "txtLineSkipTop"
        Me.txtLineSkipTop.Size = New System.Drawing.Size(30, 22)
        Me.txtLineSkipTop.TabIndex = 7
        Me.txtLineSkipTop.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtLineSkipTop.TextControl = "0"
        Me.txtLineSkipTop.TextDecimalLen = 2
        Me.txtLineSkipTop.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtLineSkipTop.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtLineSkipTop.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtLineSkipTop.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtLineSkipTop.TextLoadType = CybeVia.TextLoadType.NumbericOnly
        Me.txtLineSkipTop.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtLineSkipTop.TextMaxLength = 0
        Me.txtLineSkipTop.TextPasswordChar = Nothing
        '
        'txtItmGrpBody
        '
        Me.txtItmGrpBody.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtItmGrpBody.Location = New System.Drawing.Point(579, 108)
        Me.txtItmGrpBody.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.txtItmGrpBody.Name = "txtItmGrpBody"
        Me.txtItmGrpBody.Size = New System.Drawing.Size(30, 22)
        Me.txtItmGrpBody.TabIndex = 16
        Me.txtItmGrpBody.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtItmGrpBody.TextControl = "N"
        Me.txtItmGrpBody.TextDecimalLen = 2
        Me.txtItmGrpBody.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtItmGrpBody.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtItmGrpBody.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtItmGrpBody.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtItmGrpBody.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtItmGrpBody.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtItmGrpBody.TextMaxLength = 0
        Me.txtItmGrpBody.TextPasswordChar = Nothing
        '
        'txtPrintNonBS
        '
        Me.txtPrintNonBS.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtPrintNonBS.Location = New System.Drawing.Point(579, 82)
        Me.txtPrintNonBS.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.txtPrintNonBS.Name = "txtPrintNonBS"
        Me.txtPrintNonBS.Size = New System.Drawing.Size(30, 22)
        Me.txtPrintNonBS.TabIndex = 15
        Me.txtPrintNonBS.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtPrintNonBS.TextControl = "N"
        Me.txtPrintNonBS.TextDecimalLen = 2
        Me.txtPrintNonBS.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtPrintNonBS.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtPrintNonBS.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtPrintNonBS.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtPrintNonBS.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtPrintNonBS.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtPrintNonBS.TextMaxLength = 0
        Me.txtPrintNonBS.TextPasswordChar = Nothing
        '
        'txtZeroAmtBS
        '
        Me.txtZeroAmtBS.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtZeroAmtBS.Location = New System.Drawing.Point(579, 57)
        Me.txtZeroAmtBS.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.txtZeroAmtBS.Name = "txtZeroAmtBS"
        Me.txtZeroAmtBS.Size = New System.Drawing.Size(30, 22)
        Me.txtZeroAmtBS.TabIndex = 14
        Me.txtZeroAmtBS.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtZeroAmtBS.TextControl = "N"
        Me.txtZeroAmtBS.TextDecimalLen = 2
        Me.txtZeroAmtBS.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtZeroAmtBS.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtZeroAmtBS.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtZeroAmtBS.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtZeroAmtBS.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtZeroAmtBS.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtZeroAmtBS.TextMaxLength = 0
        Me.txtZeroAmtBS.TextPasswordChar = Nothing
        '
        'txtZeroAmtLine
        '
        Me.txtZeroAmtLine.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtZeroAmtLine.Location = New System.Drawing.Point(579, 32)
        Me.txtZeroAmtLine.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.txtZeroAmtLine.Name = "txtZeroAmtLine"
        Me.txtZeroAmtLine.Size = New System.Drawing.Size(30, 22)
        Me.txtZeroAmtLine.TabIndex = 13
        Me.txtZeroAmtLine.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtZeroAmtLine.TextControl = "N"
        Me.txtZeroAmtLine.TextDecimalLen = 2
        Me.txtZeroAmtLine.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtZeroAmtLine.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtZeroAmtLine.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtZeroAmtLine.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtZeroAmtLine.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtZeroAmtLine.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtZeroAmtLine.TextMaxLength = 0
        Me.txtZeroAmtLine.TextPasswordChar = Nothing
        '
        'txtFooterLastPage
        '
        Me.txtFooterLastPage.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtFooterLastPage.Location = New System.Drawing.Point(579, 6)
        Me.txtFooterLastPage.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.txtFooterLastPage.Name = "txtFooterLastPage"
        Me.txtFooterLastPage.Size = New System.Drawing.Size(30, 22)
        Me.txtFooterLastPage.TabIndex = 12
        Me.txtFooterLastPage.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtFooterLastPage.TextControl = "N"
        Me.txtFooterLastPage.TextDecimalLen = 2
        Me.txtFooterLastPage.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtFooterLastPage.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtFooterLastPage.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtFooterLastPage.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtFooterLastPage.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtFooterLastPage.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtFooterLastPage.TextMaxLength = 0
        Me.txtFooterLastPage.TextPasswordChar = Nothing
        '
        'txtMaximumEntries
        '
        Me.txtMaximumEntries.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtMaximumEntries.Location = New System.Drawing.Point(579, 290)
        Me.txtMaximumEntries.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.txtMaximumEntries.Name = "txtMaximumEntries"
        Me.txtMaximumEntries.Size = New System.Drawing.Size(30, 22)
        Me.txtMaximumEntries.TabIndex = 23
        Me.txtMaximumEntries.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtMaximumEntries.TextControl = "0"
        Me.txtMaximumEntries.TextDecimalLen = 2
        Me.txtMaximumEntries.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtMaximumEntries.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtMaximumEntries.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtMaximumEntries.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtMaximumEntries.TextLoadType = CybeVia.TextLoadType.NumbericOnly
        Me.txtMaximumEntries.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtMaximumEntries.TextMaxLength = 3
        Me.txtMaximumEntries.TextPasswordChar = Nothing
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(320, 293)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(197, 16)
        Me.Label7.TabIndex = 15079
        Me.Label7.Text = "Maximum Item Entries Per Page"
        '
        'ListBox1
        '
        Me.ListBox1.FormattingEnabled = True
        Me.ListBox1.ItemHeight = 16
        Me.ListBox1.Location = New System.Drawing.Point(67, 458)
        Me.ListBox1.Name = "ListBox1"
        Me.ListBox1.Size = New System.Drawing.Size(116, 52)
        Me.ListBox1.TabIndex = 15163
        Me.ListBox1.Visible = False
        '
        'Button9
        '
        Me.Button9.Location = New System.Drawing.Point(951, 495)
        Me.Button9.Name = "Button9"
        Me.Button9.Size = New System.Drawing.Size(93, 23)
        Me.Button9.TabIndex = 136
        Me.Button9.Text = "Next =>>"
        Me.Button9.UseVisualStyleBackColor = True
        '
        'TabSubTotal
        '
        Me.TabSubTotal.BackColor = System.Drawing.Color.LightSteelBlue
        Me.TabSubTotal.Controls.Add(Me.cmdBack4)
        Me.TabSubTotal.Controls.Add(Me.Button10)
        Me.TabSubTotal.Controls.Add(Me.txtSubTotal)
        Me.TabSubTotal.Controls.Add(Me.Label9)
        Me.TabSubTotal.Location = New System.Drawing.Point(4, 25)
        Me.TabSubTotal.Name = "TabSubTotal"
        Me.TabSubTotal.Size = New System.Drawing.Size(1057, 525)
        Me.TabSubTotal.TabIndex = 6
        Me.TabSubTotal.Text = "Sub Total-F7"
        '
        'Button10
        '
        Me.Button10.Location = New System.Drawing.Point(951, 495)
        Me.Button10.Name = "Button10"
        Me.Button10.Size = New System.Drawing.Size(93, 23)
        Me.Button10.TabIndex = 140
        Me.Button10.Text = "Next =>>"
        Me.Button10.UseVisualStyleBackColor = True
        '
        'Label9
        '
        Me.Label9.BackColor = System.Drawing.Color.LightSteelBlue
        Me.Label9.Font = New System.Drawing.Font("Tahoma", 9.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label9.Location = New System.Drawing.Point(100, 6)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(597, 25)
        Me.Label9.TabIndex = 15081
        Me.Label9.Text = "Configure Sub Total"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(320, 216)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(237, 16)
        Me.Label8.TabIndex = 15078
        Me.Label8.Text = "Reset Item SNo. with each Grp Header"
        Me.Label8.Visible = False
        '
        'Button20
        '
        Me.Button20.Location = New System.Drawing.Point(14, 498)
        Me.Button20.Name = "Button20"
        Me.Button20.Size = New System.Drawing.Size(93, 23)
        Me.Button20.TabIndex = 15086
        Me.Button20.Text = "<<= Back"
        Me.Button20.UseVisualStyleBackColor = True
        '
        'ListBox2
        '
        Me.ListBox2.FormattingEnabled = True
        Me.ListBox2.ItemHeight = 16
        Me.ListBox2.Location = New System.Drawing.Point(65, 429)
        Me.ListBox2.Name = "ListBox2"
        Me.ListBox2.Size = New System.Drawing.Size(112, 52)
        Me.ListBox2.TabIndex = 15184
        Me.ListBox2.Visible = False
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(951, 495)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(93, 23)
        Me.Button1.TabIndex = 127
        Me.Button1.Text = "Next =>>"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.LightSteelBlue
        Me.Label3.Font = New System.Drawing.Font("Tahoma", 9.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label3.Location = New System.Drawing.Point(100, 6)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(597, 25)
        Me.Label3.TabIndex = 15065
        Me.Label3.Text = "Configure Header"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cmdBack
        '
        Me.cmdBack.Location = New System.Drawing.Point(10, 495)
        Me.cmdBack.Name = "cmdBack"
        Me.cmdBack.Size = New System.Drawing.Size(93, 23)
        Me.cmdBack.TabIndex = 125
        Me.cmdBack.Text = "<<= Back"
        Me.cmdBack.UseVisualStyleBackColor = True
        '
        'TabBillSun
        '
        Me.TabBillSun.BackColor = System.Drawing.Color.LightSteelBlue
        Me.TabBillSun.Controls.Add(Me.Button20)
        Me.TabBillSun.Controls.Add(Me.Button12)
        Me.TabBillSun.Controls.Add(Me.txtBillSundry)
        Me.TabBillSun.Controls.Add(Me.Label21)
        Me.TabBillSun.Location = New System.Drawing.Point(4, 25)
        Me.TabBillSun.Name = "TabBillSun"
        Me.TabBillSun.Size = New System.Drawing.Size(1057, 525)
        Me.TabBillSun.TabIndex = 8
        Me.TabBillSun.Text = "Bill Sundries-F8"
        '
        'Button12
        '
        Me.Button12.Location = New System.Drawing.Point(951, 495)
        Me.Button12.Name = "Button12"
        Me.Button12.Size = New System.Drawing.Size(93, 23)
        Me.Button12.TabIndex = 146
        Me.Button12.Text = "Next =>>"
        Me.Button12.UseVisualStyleBackColor = True
        '
        'txtBillSundry
        '
        Me.txtBillSundry.Font = New System.Drawing.Font("Courier New", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtBillSundry.Location = New System.Drawing.Point(10, 34)
        Me.txtBillSundry.Multiline = True
        Me.txtBillSundry.Name = "txtBillSundry"
        Me.txtBillSundry.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txtBillSundry.Size = New System.Drawing.Size(865, 455)
        Me.txtBillSundry.TabIndex = 145
        Me.txtBillSundry.Text = "{HORIZ_LINE_FULL}" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "{TEXT,JOHN SAMPLE DOE,20,L}{VLINE}{AMOUNT,520,5,R}{VLINE}" & _
            Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "{TEXT,JANE SAMPLE DOE,20,R}{VLINE}{AMOUNT,200,5,L}{VLINE}" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "{HORIZ_LINE_FULL}"
        Me.txtBillSundry.WordWrap = False
        '
        'Label21
        '
        Me.Label21.BackColor = System.Drawing.Color.LightSteelBlue
        Me.Label21.Font = New System.Drawing.Font("Tahoma", 9.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label21.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label21.Location = New System.Drawing.Point(100, 6)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(597, 25)
        Me.Label21.TabIndex = 15083
        Me.Label21.Text = "Configure Bill Sundries Details"
        Me.Label21.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtNoLineSkip
        '
        Me.txtNoLineSkip.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtNoLineSkip.Location = New System.Drawing.Point(579, 187)
        Me.txtNoLineSkip.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.txtNoLineSkip.Name = "txtNoLineSkip"
        Me.txtNoLineSkip.Size = New System.Drawing.Size(30, 22)
        Me.txtNoLineSkip.TabIndex = 19
        Me.txtNoLineSkip.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtNoLineSkip.TextControl = "1"
        Me.txtNoLineSkip.TextDecimalLen = 2
        Me.txtNoLineSkip.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtNoLineSkip.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtNoLineSkip.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtNoLineSkip.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtNoLineSkip.TextLoadType = CybeVia.TextLoadType.NumbericOnly
        Me.txtNoLineSkip.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtNoLineSkip.TextMaxLength = 0
        Me.txtNoLineSkip.TextPasswordChar = Nothing
        Me.txtNoLineSkip.Visible = False
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(320, 190)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(229, 16)
        Me.Label10.TabIndex = 15076
        Me.Label10.Text = "No. of linews to Skip after each Group"
        Me.Label10.Visible = False
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(320, 162)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(147, 16)
        Me.Label11.TabIndex = 15075
        Me.Label11.Text = "Action after each Group"
        Me.Label11.Visible = False
        '
        'Button11
        '
        Me.Button11.Location = New System.Drawing.Point(951, 495)
        Me.Button11.Name = "Button11"
        Me.Button11.Size = New System.Drawing.Size(93, 23)
        Me.Button11.TabIndex = 143
        Me.Button11.Text = "Next =>>"
        Me.Button11.UseVisualStyleBackColor = True
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.Location = New System.Drawing.Point(320, 136)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(118, 16)
        Me.Label12.TabIndex = 15074
        Me.Label12.Text = "Basis for Grouping"
        Me.Label12.Visible = False
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.Location = New System.Drawing.Point(320, 111)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(235, 16)
        Me.Label13.TabIndex = 15073
        Me.Label13.Text = "Enable Item Grouping in  Body Printing"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.Location = New System.Drawing.Point(320, 85)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(182, 16)
        Me.Label14.TabIndex = 15072
        Me.Label14.Text = "Print Non Impact Bill Sundries"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.Location = New System.Drawing.Point(320, 35)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(148, 16)
        Me.Label15.TabIndex = 15071
        Me.Label15.Text = "Print Zero Amount Items"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.Location = New System.Drawing.Point(320, 60)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(189, 16)
        Me.Label16.TabIndex = 15070
        Me.Label16.Text = "Print Zero amount Bill Sundries"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label17.Location = New System.Drawing.Point(320, 8)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(160, 16)
        Me.Label17.TabIndex = 15069
        Me.Label17.Text = "Print Footer on  last Page "
        '
        'txtSetPrintConfig
        '
        Me.txtSetPrintConfig.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtSetPrintConfig.Location = New System.Drawing.Point(259, 213)
        Me.txtSetPrintConfig.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.txtSetPrintConfig.Name = "txtSetPrintConfig"
        Me.txtSetPrintConfig.Size = New System.Drawing.Size(30, 22)
        Me.txtSetPrintConfig.TabIndex = 8
        Me.txtSetPrintConfig.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtSetPrintConfig.TextControl = "N"
        Me.txtSetPrintConfig.TextDecimalLen = 2
        Me.txtSetPrintConfig.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtSetPrintConfig.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtSetPrintConfig.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtSetPrintConfig.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtSetPrintConfig.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtSetPrintConfig.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtSetPrintConfig.TextMaxLength = 0
        Me.txtSetPrintConfig.TextPasswordChar = Nothing
        '
        'txtNoOfDoc
        '
        Me.txtNoOfDoc.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtNoOfDoc.Location = New System.Drawing.Point(260, 133)
        Me.txtNoOfDoc.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.txtNoOfDoc.Name = "txtNoOfDoc"
        Me.txtNoOfDoc.Size = New System.Drawing.Size(30, 22)
        Me.txtNoOfDoc.TabIndex = 5
        Me.txtNoOfDoc.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtNoOfDoc.TextControl = "1"
        Me.txtNoOfDoc.TextDecimalLen = 2
        Me.txtNoOfDoc.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtNoOfDoc.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtNoOfDoc.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtNoOfDoc.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtNoOfDoc.TextLoadType = CybeVia.TextLoadType.NumbericOnly
        Me.txtNoOfDoc.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtNoOfDoc.TextMaxLength = 0
        Me.txtNoOfDoc.TextPasswordChar = Nothing
        '
        'txtEjectInvoice
        '
        Me.txtEjectInvoice.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtEjectInvoice.Location = New System.Drawing.Point(259, 108)
        Me.txtEjectInvoice.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.txtEjectInvoice.Name = "txtEjectInvoice"
        Me.txtEjectInvoice.Size = New System.Drawing.Size(30, 22)
        Me.txtEjectInvoice.TabIndex = 4
        Me.txtEjectInvoice.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtEjectInvoice.TextControl = "N"
        Me.txtEjectInvoice.TextDecimalLen = 2
        Me.txtEjectInvoice.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtEjectInvoice.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtEjectInvoice.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtEjectInvoice.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtEjectInvoice.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtEjectInvoice.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtEjectInvoice.TextMaxLength = 0
        Me.txtEjectInvoice.TextPasswordChar = Nothing
        '
        'Button19
        '
        Me.Button19.Location = New System.Drawing.Point(14, 498)
        Me.Button19.Name = "Button19"
        Me.Button19.Size = New System.Drawing.Size(93, 23)
        Me.Button19.TabIndex = 141
        Me.Button19.Text = "<<= Back"
        Me.Button19.UseVisualStyleBackColor = True
        '
        'txtFullBodySpc
        '
        Me.txtFullBodySpc.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtFullBodySpc.Location = New System.Drawing.Point(259, 82)
        Me.txtFullBodySpc.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.txtFullBodySpc.Name = "txtFullBodySpc"
        Me.txtFullBodySpc.Size = New System.Drawing.Size(30, 22)
        Me.txtFullBodySpc.TabIndex = 3
        Me.txtFullBodySpc.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtFullBodySpc.TextControl = "Y"
        Me.txtFullBodySpc.TextDecimalLen = 2
        Me.txtFullBodySpc.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtFullBodySpc.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtFullBodySpc.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtFullBodySpc.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtFullBodySpc.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtFullBodySpc.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtFullBodySpc.TextMaxLength = 0
        Me.txtFullBodySpc.TextPasswordChar = Nothing
        '
        'lblTotalLine
        '
        Me.lblTotalLine.BackColor = System.Drawing.Color.LightSteelBlue
        Me.lblTotalLine.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTotalLine.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblTotalLine.Location = New System.Drawing.Point(14, 608)
        Me.lblTotalLine.Name = "lblTotalLine"
        Me.lblTotalLine.Size = New System.Drawing.Size(124, 25)
        Me.lblTotalLine.TabIndex = 15218
        Me.lblTotalLine.Text = "Total Line : "
        Me.lblTotalLine.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblTotalLine.Visible = False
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
        'Label20
        '
        Me.Label20.BackColor = System.Drawing.Color.LightSteelBlue
        Me.Label20.Font = New System.Drawing.Font("Tahoma", 9.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label20.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label20.Location = New System.Drawing.Point(100, 6)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(597, 25)
        Me.Label20.TabIndex = 15083
        Me.Label20.Text = "Configure Total Carry Over"
        Me.Label20.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TabCarry
        '
        Me.TabCarry.BackColor = System.Drawing.Color.LightSteelBlue
        Me.TabCarry.Controls.Add(Me.Button19)
        Me.TabCarry.Controls.Add(Me.Button11)
        Me.TabCarry.Controls.Add(Me.txtCarryOver)
        Me.TabCarry.Controls.Add(Me.Label20)
        Me.TabCarry.Location = New System.Drawing.Point(4, 25)
        Me.TabCarry.Name = "TabCarry"
        Me.TabCarry.Size = New System.Drawing.Size(1057, 525)
        Me.TabCarry.TabIndex = 7
        Me.TabCarry.Text = "Total Carry Over-F10"
        '
        'txtHeaderSetting
        '
        Me.txtHeaderSetting.Font = New System.Drawing.Font("Courier New", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtHeaderSetting.Location = New System.Drawing.Point(10, 34)
        Me.txtHeaderSetting.Multiline = True
        Me.txtHeaderSetting.Name = "txtHeaderSetting"
        Me.txtHeaderSetting.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txtHeaderSetting.Size = New System.Drawing.Size(865, 455)
        Me.txtHeaderSetting.TabIndex = 126
        Me.txtHeaderSetting.Text = "{HORIZ_LINE_FULL}" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "{TEXT,S.N.,4,L}{VLINE}{TEXT,Description of Goods,24,L}{VLINE}{TEXT,HSN/SAC,10,L}{V" & _
            "LINE}{TEXT,Qty.,10,L}{VLINE}{TEXT,Unit,6,L}{VLINE}{TEXT,Amount,10,L}{VLINE}{HORIZ_LINE_FULL}"
        Me.txtHeaderSetting.WordWrap = False
        '
        'txtLineFooter
        '
        Me.txtLineFooter.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtLineFooter.Location = New System.Drawing.Point(259, 57)
        Me.txtLineFooter.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.txtLineFooter.Name = "txtLineFooter"
        Me.txtLineFooter.Size = New System.Drawing.Size(30, 22)
        Me.txtLineFooter.TabIndex = 2
        Me.txtLineFooter.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtLineFooter.TextControl = "8"
        Me.txtLineFooter.TextDecimalLen = 2
        Me.txtLineFooter.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtLineFooter.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtLineFooter.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtLineFooter.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtLineFooter.TextLoadType = CybeVia.TextLoadType.NumbericOnly
        Me.txtLineFooter.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtLineFooter.TextMaxLength = 2
        Me.txtLineFooter.TextPasswordChar = Nothing
        '
        'txtLineBody
        '
        Me.txtLineBody.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtLineBody.Location = New System.Drawing.Point(259, 32)
        Me.txtLineBody.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.txtLineBody.Name = "txtLineBody"
        Me.txtLineBody.Size = New System.Drawing.Size(30, 22)
        Me.txtLineBody.TabIndex = 1
        Me.txtLineBody.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtLineBody.TextControl = "29"
        Me.txtLineBody.TextDecimalLen = 2
        Me.txtLineBody.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtLineBody.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtLineBody.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtLineBody.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtLineBody.TextLoadType = CybeVia.TextLoadType.NumbericOnly
        Me.txtLineBody.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtLineBody.TextMaxLength = 3
        Me.txtLineBody.TextPasswordChar = Nothing
        '
        'txtLineHeader
        '
        Me.txtLineHeader.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtLineHeader.Location = New System.Drawing.Point(259, 6)
        Me.txtLineHeader.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.txtLineHeader.Name = "txtLineHeader"
        Me.txtLineHeader.Size = New System.Drawing.Size(30, 22)
        Me.txtLineHeader.TabIndex = 0
        Me.txtLineHeader.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtLineHeader.TextControl = "23"
        Me.txtLineHeader.TextDecimalLen = 2
        Me.txtLineHeader.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtLineHeader.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtLineHeader.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtLineHeader.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtLineHeader.TextLoadType = CybeVia.TextLoadType.NumbericOnly
        Me.txtLineHeader.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtLineHeader.TextMaxLength = 2
        Me.txtLineHeader.TextPasswordChar = Nothing
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(10, 162)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(107, 16)
        Me.Label4.TabIndex = 15055
        Me.Label4.Text = "Nature of Format"
        '
        'cmdNext
        '
        Me.cmdNext.Location = New System.Drawing.Point(951, 495)
        Me.cmdNext.Name = "cmdNext"
        Me.cmdNext.Size = New System.Drawing.Size(93, 23)
        Me.cmdNext.TabIndex = 27
        Me.cmdNext.Text = "Next =>>"
        Me.cmdNext.UseVisualStyleBackColor = True
        '
        'txtLandScape
        '
        Me.txtLandScape.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtLandScape.Location = New System.Drawing.Point(259, 265)
        Me.txtLandScape.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.txtLandScape.Name = "txtLandScape"
        Me.txtLandScape.Size = New System.Drawing.Size(30, 22)
        Me.txtLandScape.TabIndex = 10
        Me.txtLandScape.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtLandScape.TextControl = "N"
        Me.txtLandScape.TextDecimalLen = 2
        Me.txtLandScape.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtLandScape.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtLandScape.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtLandScape.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtLandScape.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtLandScape.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtLandScape.TextMaxLength = 1
        Me.txtLandScape.TextPasswordChar = Nothing
        '
        'lblTotLen
        '
        Me.lblTotLen.AutoSize = True
        Me.lblTotLen.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTotLen.Location = New System.Drawing.Point(10, 268)
        Me.lblTotLen.Name = "lblTotLen"
        Me.lblTotLen.Size = New System.Drawing.Size(156, 16)
        Me.lblTotLen.TabIndex = 15050
        Me.lblTotLen.Text = "Print in Landscape Mode"
        '
        'txtDoubleBody
        '
        Me.txtDoubleBody.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtDoubleBody.Location = New System.Drawing.Point(259, 239)
        Me.txtDoubleBody.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.txtDoubleBody.Name = "txtDoubleBody"
        Me.txtDoubleBody.Size = New System.Drawing.Size(30, 22)
        Me.txtDoubleBody.TabIndex = 9
        Me.txtDoubleBody.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtDoubleBody.TextControl = "N"
        Me.txtDoubleBody.TextDecimalLen = 2
        Me.txtDoubleBody.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtDoubleBody.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtDoubleBody.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtDoubleBody.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtDoubleBody.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtDoubleBody.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtDoubleBody.TextMaxLength = 0
        Me.txtDoubleBody.TextPasswordChar = Nothing
        '
        'lblMaintBook
        '
        Me.lblMaintBook.AutoSize = True
        Me.lblMaintBook.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMaintBook.Location = New System.Drawing.Point(10, 242)
        Me.lblMaintBook.Name = "lblMaintBook"
        Me.lblMaintBook.Size = New System.Drawing.Size(161, 16)
        Me.lblMaintBook.TabIndex = 15046
        Me.lblMaintBook.Text = "Enable Double Item Body"
        '
        'lblWarning
        '
        Me.lblWarning.AutoSize = True
        Me.lblWarning.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblWarning.Location = New System.Drawing.Point(10, 216)
        Me.lblWarning.Name = "lblWarning"
        Me.lblWarning.Size = New System.Drawing.Size(150, 16)
        Me.lblWarning.TabIndex = 15044
        Me.lblWarning.Text = "Set Printer Configuration"
        '
        'lblEndNo
        '
        Me.lblEndNo.AutoSize = True
        Me.lblEndNo.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEndNo.Location = New System.Drawing.Point(10, 190)
        Me.lblEndNo.Name = "lblEndNo"
        Me.lblEndNo.Size = New System.Drawing.Size(179, 16)
        Me.lblEndNo.TabIndex = 15040
        Me.lblEndNo.Text = "No. of Lines to Skip from Top"
        '
        'txtOuterBox
        '
        Me.txtOuterBox.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtOuterBox.Location = New System.Drawing.Point(259, 290)
        Me.txtOuterBox.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.txtOuterBox.Name = "txtOuterBox"
        Me.txtOuterBox.Size = New System.Drawing.Size(30, 22)
        Me.txtOuterBox.TabIndex = 11
        Me.txtOuterBox.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtOuterBox.TextControl = "N"
        Me.txtOuterBox.TextDecimalLen = 2
        Me.txtOuterBox.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtOuterBox.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtOuterBox.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtOuterBox.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtOuterBox.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtOuterBox.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtOuterBox.TextMaxLength = 0
        Me.txtOuterBox.TextPasswordChar = Nothing
        '
        'lblSpcEnd
        '
        Me.lblSpcEnd.AutoSize = True
        Me.lblSpcEnd.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSpcEnd.Location = New System.Drawing.Point(10, 294)
        Me.lblSpcEnd.Name = "lblSpcEnd"
        Me.lblSpcEnd.Size = New System.Drawing.Size(95, 16)
        Me.lblSpcEnd.TabIndex = 15038
        Me.lblSpcEnd.Text = "Print Outer Box"
        '
        'lblYrSep
        '
        Me.lblYrSep.AutoSize = True
        Me.lblYrSep.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblYrSep.Location = New System.Drawing.Point(10, 136)
        Me.lblYrSep.Name = "lblYrSep"
        Me.lblYrSep.Size = New System.Drawing.Size(167, 16)
        Me.lblYrSep.TabIndex = 15030
        Me.lblYrSep.Text = "No. of Douments Per Page"
        '
        'lblEmbYr
        '
        Me.lblEmbYr.AutoSize = True
        Me.lblEmbYr.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEmbYr.Location = New System.Drawing.Point(10, 111)
        Me.lblEmbYr.Name = "lblEmbYr"
        Me.lblEmbYr.Size = New System.Drawing.Size(196, 16)
        Me.lblEmbYr.TabIndex = 15028
        Me.lblEmbYr.Text = "Eject invoice after footer printing"
        '
        'lblFrequecy
        '
        Me.lblFrequecy.AutoSize = True
        Me.lblFrequecy.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFrequecy.Location = New System.Drawing.Point(10, 86)
        Me.lblFrequecy.Name = "lblFrequecy"
        Me.lblFrequecy.Size = New System.Drawing.Size(127, 16)
        Me.lblFrequecy.TabIndex = 15026
        Me.lblFrequecy.Text = "Use full body space"
        '
        'lblDupVch
        '
        Me.lblDupVch.AutoSize = True
        Me.lblDupVch.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDupVch.Location = New System.Drawing.Point(10, 35)
        Me.lblDupVch.Name = "lblDupVch"
        Me.lblDupVch.Size = New System.Drawing.Size(127, 16)
        Me.lblDupVch.TabIndex = 15024
        Me.lblDupVch.Text = "No. of lines for Body"
        '
        'TabGrandTotal
        '
        Me.TabGrandTotal.BackColor = System.Drawing.Color.LightSteelBlue
        Me.TabGrandTotal.Controls.Add(Me.cmdBack3)
        Me.TabGrandTotal.Controls.Add(Me.Button9)
        Me.TabGrandTotal.Controls.Add(Me.txtGrandTotal)
        Me.TabGrandTotal.Controls.Add(Me.Label5)
        Me.TabGrandTotal.Location = New System.Drawing.Point(4, 25)
        Me.TabGrandTotal.Name = "TabGrandTotal"
        Me.TabGrandTotal.Padding = New System.Windows.Forms.Padding(3)
        Me.TabGrandTotal.Size = New System.Drawing.Size(1057, 525)
        Me.TabGrandTotal.TabIndex = 5
        Me.TabGrandTotal.Text = "Grand Total-F9"
        '
        'lblBlankVch
        '
        Me.lblBlankVch.AutoSize = True
        Me.lblBlankVch.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBlankVch.Location = New System.Drawing.Point(10, 60)
        Me.lblBlankVch.Name = "lblBlankVch"
        Me.lblBlankVch.Size = New System.Drawing.Size(134, 16)
        Me.lblBlankVch.TabIndex = 15022
        Me.lblBlankVch.Text = "No. of lines for Footer"
        '
        'TabHeader
        '
        Me.TabHeader.BackColor = System.Drawing.Color.LightSteelBlue
        Me.TabHeader.Controls.Add(Me.Button1)
        Me.TabHeader.Controls.Add(Me.txtHeaderSetting)
        Me.TabHeader.Controls.Add(Me.Label3)
        Me.TabHeader.Controls.Add(Me.cmdBack)
        Me.TabHeader.Location = New System.Drawing.Point(4, 25)
        Me.TabHeader.Name = "TabHeader"
        Me.TabHeader.Padding = New System.Windows.Forms.Padding(3)
        Me.TabHeader.Size = New System.Drawing.Size(1057, 525)
        Me.TabHeader.TabIndex = 1
        Me.TabHeader.Text = "Header-F5"
        '
        'Button5
        '
        Me.Button5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button5.Location = New System.Drawing.Point(863, 615)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(90, 34)
        Me.Button5.TabIndex = 15205
        Me.Button5.Text = "Fields Available      (Alt + F4)"
        Me.Button5.UseVisualStyleBackColor = True
        Me.Button5.Visible = False
        '
        'Label19
        '
        Me.Label19.BackColor = System.Drawing.Color.LightSteelBlue
        Me.Label19.Font = New System.Drawing.Font("Tahoma", 9.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label19.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label19.Location = New System.Drawing.Point(100, 6)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(597, 25)
        Me.Label19.TabIndex = 15067
        Me.Label19.Text = "Configure Footer"
        Me.Label19.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TabBrought
        '
        Me.TabBrought.BackColor = System.Drawing.Color.LightSteelBlue
        Me.TabBrought.Controls.Add(Me.Button21)
        Me.TabBrought.Controls.Add(Me.Button13)
        Me.TabBrought.Controls.Add(Me.txtBroughtDown)
        Me.TabBrought.Controls.Add(Me.Label22)
        Me.TabBrought.Location = New System.Drawing.Point(4, 25)
        Me.TabBrought.Name = "TabBrought"
        Me.TabBrought.Size = New System.Drawing.Size(1057, 525)
        Me.TabBrought.TabIndex = 9
        Me.TabBrought.Text = "Total Brought Down-F11"
        '
        'Button21
        '
        Me.Button21.Location = New System.Drawing.Point(14, 498)
        Me.Button21.Name = "Button21"
        Me.Button21.Size = New System.Drawing.Size(93, 23)
        Me.Button21.TabIndex = 147
        Me.Button21.Text = "<<= Back"
        Me.Button21.UseVisualStyleBackColor = True
        '
        'Button13
        '
        Me.Button13.Location = New System.Drawing.Point(951, 495)
        Me.Button13.Name = "Button13"
        Me.Button13.Size = New System.Drawing.Size(93, 23)
        Me.Button13.TabIndex = 149
        Me.Button13.Text = "Next =>>"
        Me.Button13.UseVisualStyleBackColor = True
        '
        'txtBroughtDown
        '
        Me.txtBroughtDown.Font = New System.Drawing.Font("Courier New", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtBroughtDown.Location = New System.Drawing.Point(10, 34)
        Me.txtBroughtDown.Multiline = True
        Me.txtBroughtDown.Name = "txtBroughtDown"
        Me.txtBroughtDown.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txtBroughtDown.Size = New System.Drawing.Size(865, 455)
        Me.txtBroughtDown.TabIndex = 148
        Me.txtBroughtDown.Text = "{HORIZ_LINE_FULL}" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "{TEXT,JOHN SAMPLE DOE,20,L}{VLINE}{AMOUNT,520,5,R}{VLINE}" & _
            Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "{TEXT,JANE SAMPLE DOE,20,R}{VLINE}{AMOUNT,200,5,L}{VLINE}" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "{HORIZ_LINE_FULL}"
        Me.txtBroughtDown.WordWrap = False
        '
        'Label22
        '
        Me.Label22.BackColor = System.Drawing.Color.LightSteelBlue
        Me.Label22.Font = New System.Drawing.Font("Tahoma", 9.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label22.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label22.Location = New System.Drawing.Point(100, 6)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(597, 25)
        Me.Label22.TabIndex = 15083
        Me.Label22.Text = "Configure Total Brought Down"
        Me.Label22.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtFooterSetting
        '
        Me.txtFooterSetting.Font = New System.Drawing.Font("Courier New", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFooterSetting.Location = New System.Drawing.Point(10, 34)
        Me.txtFooterSetting.Multiline = True
        Me.txtFooterSetting.Name = "txtFooterSetting"
        Me.txtFooterSetting.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txtFooterSetting.Size = New System.Drawing.Size(865, 455)
        Me.txtFooterSetting.TabIndex = 151
        Me.txtFooterSetting.Text = "{TEXT,Terms & Conditions,18,L}{TEXT, ,42,L}{TEXT,Receivers Signature : ,20,L}"
        Me.txtFooterSetting.WordWrap = False
        '
        'Button4
        '
        Me.Button4.Location = New System.Drawing.Point(1051, 615)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(93, 23)
        Me.Button4.TabIndex = 15204
        Me.Button4.Text = "Print Styles (F4)"
        Me.Button4.UseVisualStyleBackColor = True
        Me.Button4.Visible = False
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(10, 9)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(141, 16)
        Me.Label2.TabIndex = 15020
        Me.Label2.Text = "No. of lines for Header"
        '
        'lblCol
        '
        Me.lblCol.BackColor = System.Drawing.Color.LightSteelBlue
        Me.lblCol.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCol.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblCol.Location = New System.Drawing.Point(153, 580)
        Me.lblCol.Name = "lblCol"
        Me.lblCol.Size = New System.Drawing.Size(124, 25)
        Me.lblCol.TabIndex = 15217
        Me.lblCol.Text = "Column : "
        Me.lblCol.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblCol.Visible = False
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPageSetting)
        Me.TabControl1.Controls.Add(Me.TabHeader)
        Me.TabControl1.Controls.Add(Me.TabSubHeader)
        Me.TabControl1.Controls.Add(Me.TabItemDetail)
        Me.TabControl1.Controls.Add(Me.TabSubTotal)
        Me.TabControl1.Controls.Add(Me.TabBillSun)
        Me.TabControl1.Controls.Add(Me.TabGrandTotal)
        Me.TabControl1.Controls.Add(Me.TabCarry)
        Me.TabControl1.Controls.Add(Me.TabBrought)
        Me.TabControl1.Controls.Add(Me.TabFooter)
        Me.TabControl1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TabControl1.Location = New System.Drawing.Point(3, 26)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(1065, 554)
        Me.TabControl1.TabIndex = 15201
        Me.TabControl1.TabStop = False
        '
        'TabPageSetting
        '
        Me.TabPageSetting.BackColor = System.Drawing.Color.LightSteelBlue
        Me.TabPageSetting.Controls.Add(Me.ListDefault)
        Me.TabPageSetting.Controls.Add(Me.ListPrintStyle)
        Me.TabPageSetting.Controls.Add(Me.TreeCategory)
        Me.TabPageSetting.Controls.Add(Me.txtAutoMatic)
        Me.TabPageSetting.Controls.Add(Me.txtEnableSubHeader)
        Me.TabPageSetting.Controls.Add(Me.Label26)
        Me.TabPageSetting.Controls.Add(Me.txtSubHMultiPage)
        Me.TabPageSetting.Controls.Add(Me.lblSkipHeader)
        Me.TabPageSetting.Controls.Add(Me.txtLineSubHeader)
        Me.TabPageSetting.Controls.Add(Me.lblLineSubHeader)
        Me.TabPageSetting.Controls.Add(Me.txtResetEachGrp)
        Me.TabPageSetting.Controls.Add(Me.Label23)
        Me.TabPageSetting.Controls.Add(Me.Label1)
        Me.TabPageSetting.Controls.Add(Me.txtResetItmGrpTotal)
        Me.TabPageSetting.Controls.Add(Me.txtResetItmGrpHead)
        Me.TabPageSetting.Controls.Add(Me.txtActionEachGrp)
        Me.TabPageSetting.Controls.Add(Me.txtPageCoding)
        Me.TabPageSetting.Controls.Add(Me.txtBasisGrp)
        Me.TabPageSetting.Controls.Add(Me.txtNatureFormat)
        Me.TabPageSetting.Controls.Add(Me.txtLineSkipTop)
        Me.TabPageSetting.Controls.Add(Me.txtItmGrpBody)
        Me.TabPageSetting.Controls.Add(Me.txtPrintNonBS)
        Me.TabPageSetting.Controls.Add(Me.txtZeroAmtBS)
        Me.TabPageSetting.Controls.Add(Me.txtZeroAmtLine)
        Me.TabPageSetting.Controls.Add(Me.txtFooterLastPage)
        Me.TabPageSetting.Controls.Add(Me.txtMaximumEntries)
        Me.TabPageSetting.Controls.Add(Me.Label7)
        Me.TabPageSetting.Controls.Add(Me.ListBox1)
        Me.TabPageSetting.Controls.Add(Me.Label8)
        Me.TabPageSetting.Controls.Add(Me.ListBox2)
        Me.TabPageSetting.Controls.Add(Me.txtNoLineSkip)
        Me.TabPageSetting.Controls.Add(Me.Label10)
        Me.TabPageSetting.Controls.Add(Me.Label11)
        Me.TabPageSetting.Controls.Add(Me.Label12)
        Me.TabPageSetting.Controls.Add(Me.Label13)
        Me.TabPageSetting.Controls.Add(Me.Label14)
        Me.TabPageSetting.Controls.Add(Me.Label15)
        Me.TabPageSetting.Controls.Add(Me.Label16)
        Me.TabPageSetting.Controls.Add(Me.Label17)
        Me.TabPageSetting.Controls.Add(Me.txtSetPrintConfig)
        Me.TabPageSetting.Controls.Add(Me.txtNoOfDoc)
        Me.TabPageSetting.Controls.Add(Me.txtEjectInvoice)
        Me.TabPageSetting.Controls.Add(Me.txtFullBodySpc)
        Me.TabPageSetting.Controls.Add(Me.txtLineFooter)
        Me.TabPageSetting.Controls.Add(Me.txtLineBody)
        Me.TabPageSetting.Controls.Add(Me.txtLineHeader)
        Me.TabPageSetting.Controls.Add(Me.Label4)
        Me.TabPageSetting.Controls.Add(Me.cmdNext)
        Me.TabPageSetting.Controls.Add(Me.txtLandScape)
        Me.TabPageSetting.Controls.Add(Me.lblTotLen)
        Me.TabPageSetting.Controls.Add(Me.txtDoubleBody)
        Me.TabPageSetting.Controls.Add(Me.lblMaintBook)
        Me.TabPageSetting.Controls.Add(Me.lblWarning)
        Me.TabPageSetting.Controls.Add(Me.lblEndNo)
        Me.TabPageSetting.Controls.Add(Me.txtOuterBox)
        Me.TabPageSetting.Controls.Add(Me.lblSpcEnd)
        Me.TabPageSetting.Controls.Add(Me.lblYrSep)
        Me.TabPageSetting.Controls.Add(Me.lblEmbYr)
        Me.TabPageSetting.Controls.Add(Me.lblFrequecy)
        Me.TabPageSetting.Controls.Add(Me.lblDupVch)
        Me.TabPageSetting.Controls.Add(Me.lblBlankVch)
        Me.TabPageSetting.Controls.Add(Me.Label2)
        Me.TabPageSetting.Controls.Add(Me.KpGroup1)
        Me.TabPageSetting.Location = New System.Drawing.Point(4, 25)
        Me.TabPageSetting.Name = "TabPageSetting"
        Me.TabPageSetting.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPageSetting.Size = New System.Drawing.Size(1057, 525)
        Me.TabPageSetting.TabIndex = 0
        Me.TabPageSetting.Text = "Page Setting-F3"
        '
        'KpGroup1
        '
        Me.KpGroup1.Location = New System.Drawing.Point(619, 7)
        Me.KpGroup1.Margin = New System.Windows.Forms.Padding(4)
        Me.KpGroup1.Name = "KpGroup1"
        Me.KpGroup1.Size = New System.Drawing.Size(365, 112)
        Me.KpGroup1.TabIndex = 15197
        Me.KpGroup1.TextControl = "Sub Header Setting"
        '
        'TabFooter
        '
        Me.TabFooter.BackColor = System.Drawing.Color.LightSteelBlue
        Me.TabFooter.Controls.Add(Me.Button22)
        Me.TabFooter.Controls.Add(Me.Button14)
        Me.TabFooter.Controls.Add(Me.txtFooterSetting)
        Me.TabFooter.Controls.Add(Me.Label19)
        Me.TabFooter.Location = New System.Drawing.Point(4, 25)
        Me.TabFooter.Name = "TabFooter"
        Me.TabFooter.Size = New System.Drawing.Size(1057, 525)
        Me.TabFooter.TabIndex = 4
        Me.TabFooter.Text = "Footer-F12"
        '
        'Button22
        '
        Me.Button22.Location = New System.Drawing.Point(8, 498)
        Me.Button22.Name = "Button22"
        Me.Button22.Size = New System.Drawing.Size(93, 23)
        Me.Button22.TabIndex = 150
        Me.Button22.Text = "<<= Back"
        Me.Button22.UseVisualStyleBackColor = True
        '
        'Button14
        '
        Me.Button14.Location = New System.Drawing.Point(951, 495)
        Me.Button14.Name = "Button14"
        Me.Button14.Size = New System.Drawing.Size(93, 23)
        Me.Button14.TabIndex = 152
        Me.Button14.Text = "Next =>>"
        Me.Button14.UseVisualStyleBackColor = True
        '
        'KpBackScreen1
        '
        Me.KpBackScreen1.BackColor = System.Drawing.Color.Silver
        Me.KpBackScreen1.Location = New System.Drawing.Point(0, 0)
        Me.KpBackScreen1.Name = "KpBackScreen1"
        Me.KpBackScreen1.Size = New System.Drawing.Size(1280, 658)
        Me.KpBackScreen1.TabIndex = 15207
        Me.KpBackScreen1.TabStop = False
        '
        'Button6
        '
        Me.Button6.Location = New System.Drawing.Point(956, 614)
        Me.Button6.Name = "Button6"
        Me.Button6.Size = New System.Drawing.Size(93, 23)
        Me.Button6.TabIndex = 15206
        Me.Button6.Text = "Load Default (Alt + D)"
        Me.Button6.UseVisualStyleBackColor = True
        Me.Button6.Visible = False
        '
        'lblLine
        '
        Me.lblLine.BackColor = System.Drawing.Color.LightSteelBlue
        Me.lblLine.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLine.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblLine.Location = New System.Drawing.Point(14, 580)
        Me.lblLine.Name = "lblLine"
        Me.lblLine.Size = New System.Drawing.Size(124, 25)
        Me.lblLine.TabIndex = 15216
        Me.lblLine.Text = "Line : "
        Me.lblLine.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblLine.Visible = False
        '
        'lblColor
        '
        Me.lblColor.BackColor = System.Drawing.Color.Black
        Me.lblColor.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblColor.Location = New System.Drawing.Point(611, 585)
        Me.lblColor.Name = "lblColor"
        Me.lblColor.Size = New System.Drawing.Size(25, 25)
        Me.lblColor.TabIndex = 15215
        '
        'txtColor
        '
        Me.txtColor.Location = New System.Drawing.Point(537, 615)
        Me.txtColor.Name = "txtColor"
        Me.txtColor.Size = New System.Drawing.Size(101, 20)
        Me.txtColor.TabIndex = 15214
        Me.txtColor.Visible = False
        '
        'cmdPickColor
        '
        Me.cmdPickColor.Location = New System.Drawing.Point(535, 585)
        Me.cmdPickColor.Name = "cmdPickColor"
        Me.cmdPickColor.Size = New System.Drawing.Size(70, 25)
        Me.cmdPickColor.TabIndex = 15213
        Me.cmdPickColor.Text = "Pick Color"
        Me.cmdPickColor.UseVisualStyleBackColor = True
        '
        'cmdCategorized
        '
        Me.cmdCategorized.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCategorized.Location = New System.Drawing.Point(883, 26)
        Me.cmdCategorized.Name = "cmdCategorized"
        Me.cmdCategorized.Size = New System.Drawing.Size(174, 31)
        Me.cmdCategorized.TabIndex = 15208
        Me.cmdCategorized.Text = "Categorized"
        Me.cmdCategorized.UseVisualStyleBackColor = True
        Me.cmdCategorized.Visible = False
        '
        'cmdSaveQuit
        '
        Me.cmdSaveQuit.Location = New System.Drawing.Point(903, 585)
        Me.cmdSaveQuit.Name = "cmdSaveQuit"
        Me.cmdSaveQuit.Size = New System.Drawing.Size(85, 25)
        Me.cmdSaveQuit.TabIndex = 15212
        Me.cmdSaveQuit.Text = "Save And Quit"
        Me.cmdSaveQuit.UseVisualStyleBackColor = True
        '
        'cmdSavePrev
        '
        Me.cmdSavePrev.Location = New System.Drawing.Point(792, 585)
        Me.cmdSavePrev.Name = "cmdSavePrev"
        Me.cmdSavePrev.Size = New System.Drawing.Size(105, 25)
        Me.cmdSavePrev.TabIndex = 15211
        Me.cmdSavePrev.Text = "Save And Preview"
        Me.cmdSavePrev.UseVisualStyleBackColor = True
        '
        'cmdAlphabetic
        '
        Me.cmdAlphabetic.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdAlphabetic.Location = New System.Drawing.Point(1058, 26)
        Me.cmdAlphabetic.Name = "cmdAlphabetic"
        Me.cmdAlphabetic.Size = New System.Drawing.Size(158, 31)
        Me.cmdAlphabetic.TabIndex = 15209
        Me.cmdAlphabetic.Text = "Alphabetic"
        Me.cmdAlphabetic.UseVisualStyleBackColor = True
        Me.cmdAlphabetic.Visible = False
        '
        'cmdQuit
        '
        Me.cmdQuit.Location = New System.Drawing.Point(994, 585)
        Me.cmdQuit.Name = "cmdQuit"
        Me.cmdQuit.Size = New System.Drawing.Size(70, 25)
        Me.cmdQuit.TabIndex = 15203
        Me.cmdQuit.Text = "Quit"
        Me.cmdQuit.UseVisualStyleBackColor = True
        '
        'cmdSave
        '
        Me.cmdSave.Location = New System.Drawing.Point(716, 585)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(70, 25)
        Me.cmdSave.TabIndex = 15202
        Me.cmdSave.Text = "Save"
        Me.cmdSave.UseVisualStyleBackColor = True
        '
        'cmdPrev
        '
        Me.cmdPrev.Location = New System.Drawing.Point(640, 585)
        Me.cmdPrev.Name = "cmdPrev"
        Me.cmdPrev.Size = New System.Drawing.Size(70, 25)
        Me.cmdPrev.TabIndex = 15210
        Me.cmdPrev.Text = "Preview"
        Me.cmdPrev.UseVisualStyleBackColor = True
        '
        'frmConfigInvRegFormat
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1280, 658)
        Me.Controls.Add(Me.lblTotalLine)
        Me.Controls.Add(Me.Button5)
        Me.Controls.Add(Me.Button4)
        Me.Controls.Add(Me.lblCol)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.KpBackScreen1)
        Me.Controls.Add(Me.Button6)
        Me.Controls.Add(Me.lblLine)
        Me.Controls.Add(Me.lblColor)
        Me.Controls.Add(Me.txtColor)
        Me.Controls.Add(Me.cmdPickColor)
        Me.Controls.Add(Me.cmdCategorized)
        Me.Controls.Add(Me.cmdSaveQuit)
        Me.Controls.Add(Me.cmdSavePrev)
        Me.Controls.Add(Me.cmdAlphabetic)
        Me.Controls.Add(Me.cmdQuit)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.cmdPrev)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.KeyPreview = True
        Me.Name = "frmConfigInvRegFormat"
        Me.Text = "frmConfigInvRegFormat"
        Me.TabSubHeader.ResumeLayout(False)
        Me.TabSubHeader.PerformLayout()
        Me.TabItemDetail.ResumeLayout(False)
        Me.TabItemDetail.PerformLayout()
        Me.TabSubTotal.ResumeLayout(False)
        Me.TabSubTotal.PerformLayout()
        Me.TabBillSun.ResumeLayout(False)
        Me.TabBillSun.PerformLayout()
        Me.TabCarry.ResumeLayout(False)
        Me.TabCarry.PerformLayout()
        Me.TabGrandTotal.ResumeLayout(False)
        Me.TabGrandTotal.PerformLayout()
        Me.TabHeader.ResumeLayout(False)
        Me.TabHeader.PerformLayout()
        Me.TabBrought.ResumeLayout(False)
        Me.TabBrought.PerformLayout()
        Me.TabControl1.ResumeLayout(False)
        Me.TabPageSetting.ResumeLayout(False)
        Me.TabPageSetting.PerformLayout()
        Me.TabFooter.ResumeLayout(False)
        Me.TabFooter.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
