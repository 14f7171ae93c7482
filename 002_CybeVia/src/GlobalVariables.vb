''' <summary>
''' Holds program-wide state that the forms share through module fields: search filter parameters,
''' structures for report printing and account vouchers, voucher type and adjustment codes, and
''' voucher captions. loadData2 overwrites the default caption strings with names from the
''' VchMasterCaption table, so any caption read before it runs is still the built-in default. Small
''' helpers turn month numbers into English or Nepali names and back. Other helpers build SQL
''' fragments for null replacement and date literals, and their syntax depends on CompInfo.KP_Model.
''' The decimal-place properties read the inventory configuration again on every access.
''' </summary>
Module GlobalVariables

    ''' <summary>
    ''' Module fields exist for the whole run and are shared by every caller, so a value set by one
    ''' screen stays in place until some other code overwrites it.
    ''' </summary>
    Public ParamFilterAsOn As String
    Public ParamFilterAsOn1 As String
    Public ParamFilterAsOn2 As String
    Public ParamFilterValue As String
    Public ParamFilterValue1 As String
    Public ParamFilterValue2 As String
    Public ParamFilterAndOr As String
    Public ParamFilter1AndOr As String
    Public Const Acc_DB_Password As String = "YOUR_DB_PASSWORD"

    ''' <summary>
    ''' These hold references to ListView controls, not copies, so anything done through them
    ''' changes the control itself.
    ''' </summary>
    Public GlobalListview As ListView
    Public GlobalLstVewPrint As ListView
    Public OpenCompanyForm As Boolean = False
    ''' <summary>
    ''' Both totals are Doubles that start at 0, and nothing in this module resets them.
    ''' </summary>
    Public CrTotal As Double
    Public DrTotal As Double
    Public GlobalTmpNotionalCalOn As Integer


    ''' <summary>
    ''' UdtRepPrint and VchDataF6 are structure values, so assigning one to another variable copies
    ''' the string fields, but the array fields of both copies point to the same array.
    ''' </summary>
    Public UdtRepPrint As UDT_1212
    Public VchDataF6 As UDT_Act_Info

    ''' <summary>
    ''' P_Total is Nothing until it is ReDim'd, so it must be sized before any element is written.
    ''' </summary>
    Public Structure UDT_1212
        Public RepTitle As String
        Public P_TopLabel1 As String
        Public P_TopLabel2 As String
        Public P_TopLabel3 As String
        Public P_TopLabel4 As String
        Public P_FtrLabel1 As String
        Public P_FtrLabel2 As String
        Public P_FtrLabel3 As String
        Public P_FtrLabel4 As String
        Public P_Total() As String
    End Structure

    ''' <summary>
    ''' The six array fields start as Nothing and must each be ReDim'd before use. Dates are kept as
    ''' String here, so any parsing of them is left to the code that reads them.
    ''' </summary>
    Public Structure UDT_Act_Info
        Public VchDate As String
        Public VchNo As String
        Public AutoVchNo As Long
        Public PDCType As String
        Public PDCDate As String
        Public GSTNature As String
        Public Narration1 As String
        Public Narration2 As String
        Public ModVchCode As Long
        Public TotalActRows As Long
        Public CrDr() As String
        Public AccountName() As String
        Public TransactionAmt() As String
        Public InstType() As String
        Public InstNo() As String
        Public ShortNar() As String
    End Structure

    ''' <summary>
    ''' Integer codes compared against stored dealer values, numbered 0 to 3 with no gaps.
    ''' </summary>
    Public Const Dealer_UnRegistered As Integer = 0
    Public Const Dealer_Registered As Integer = 1
    Public Const Dealer_Composition As Integer = 2
    Public Const Dealer_UINHolder As Integer = 3

    ''' <summary>
    ''' These codes are not contiguous; 2, 8, 9 and 11 to 14 are absent. A new code that reused a
    ''' listed number could not be told apart from it.
    ''' </summary>
    Public Const VchRecTypeID_Returnable As Integer = 0
    Public Const VchRecTypeID_VchRef As Integer = 1


    Public Const VchRecTypeID_MatIssRec As Integer = 3
    Public Const VchRecTypeID_Order As Integer = 4

    Public Const VchRecTypeID_Quatation As Integer = 5
    Public Const VchRecTypeID_ReturnMRN As Integer = 6
    Public Const VchRecTypeID_ReturnDel As Integer = 7
    Public Const VchRecTypeID_Indent As Integer = 10
    Public Const VchRecTypeID_PurRequisition As Integer = 15
    Public Const VchRecTypeID_SaleChallan As Integer = 16
    Public Const VchRecTypeID_PurChallan As Integer = 17
    Public Const VchRecTypeID_JobworkOut As Integer = 18
    Public Const VchRecTypeID_JobworkIn As Integer = 19
    Public Const VchRecTypeID_JobworkMI As Integer = 20
    Public Const VchRecTypeID_JobworkMRN As Integer = 21
    Public Const VchRecTypeID_ProductionOrd As Integer = 22


    ''' <summary>
    ''' Each of the option groups below is numbered from 0 and compared by its integer value.
    ''' </summary>
    Public Const ItemSrNo_AutoGentrateFrequency_Daily As Integer = 0
    Public Const ItemSrNo_AutoGentrateFrequency_Monthly As Integer = 1
    Public Const ItemSrNo_AutoGentrateFrequency_Yearly As Integer = 2

    Public Const ItemSrNo_AdjWoStk_Allow As Integer = 0
    Public Const ItemSrNo_AdjWoStk_DontAllow As Integer = 1
    Public Const ItemSrNo_AdjWoStk_AllowWithWarning As Integer = 2

    Public Const ItemSrNo_AdjMode_Discreate As Integer = 0
    Public Const ItemSrNo_AdjMode_Continuous As Integer = 1

    Public Const Batch_Allow As Integer = 0
    Public Const Batch_DontAllow As Integer = 1
    Public Const Batch_AllowWithWarning As Integer = 2

    Public Const Batch_FullDateFormat As Integer = 0
    Public Const Batch_MonthYearFormat As Integer = 1
    Public Const Batch_NotRequired As Integer = 2

#Region "Paramatise Search Display Execution"

    'Code Reading Program Definitions
    ' 1. Search:-                    [Return Search String]
    ' 2. Code:                       [Reurn Search Code String]
    ' 3. Display:                    [Return Complete Line String in Display Manner]

    Public ParaTag_Search(10000) As String      'Store Tag Code
    ''' <summary>
    ''' Each ParaTag array is declared with upper bound 10000, so it has 10001 slots, 0 to 10000. An
    ''' index above 10000 throws IndexOutOfRangeException.
    ''' </summary>
    Public ParaTag_BCN(10000) As String         'Store Tag BCode/Search
    Public ParaTag_Par1(10000) As String        'Store Tag Parameter 1
    Public ParaTag_Par2(10000) As String        'Store Tag Parameter 2
    Public ParaTag_Par3(10000) As String        'Store Tag Parameter 3
    Public ParaTag_Par4(10000) As String        'Store Tag Parameter 4
    Public ParaTag_Par5(10000) As String        'Store Tag Parameter 5
    Public ParaTag_MRP(10000) As String         'Store MRP
    Public ParaTag_CurrentStk(10000) As String  'Store Current Stock Along With Tag
    Public DisableParameter As Boolean = False  'Enable / Disable Parameter in Form
#End Region

    ''' <summary>
    ''' Upper bound 999 gives 1000 slots, indexed 0 to 999.
    ''' </summary>
    Public Pick_Item_Array(999) As String
    Public CopiedUser As String = ""
    Public FormActiveControldrag As Boolean
    Public FormActiveControlmousex As Integer
    Public FormActiveControlmousey As Integer
    Public QCSeries As String = ""
    Public VchSerOptionalNo As Integer
    Public D_PrintID As Integer
    Public D_PrinterTitle As String
    Public D_PrinterName As String
    Public D_ExportPath As String

    Public A_CurrentVchType As Integer
    Public A_NextVchType As Integer


    Public MsgBoxString As String = ""
    Public Pick_Apply_Qty As Boolean

    Public Process_GetCurrentProcess_Id As Integer
    Public tmptestEnter As Integer
    Public tmptestEnter_End As Integer
    ' Values the item-line dialogs (frmVchItemAccPost, frmVchItemMrp, frmVchNotational) exchange with the voucher grid.
    Public tmpItemPostAccCode As Long, tmpItemMRP As Double, tmpItemNotationalPer As Double, tmpItemNotationalAmt As Double
    ' Copy/paste slot of the stock journal, transfer and production screens (other vouchers use CopiedVchCode).
    Public CopiedVchCode_1000 As Long, CopiedVchType_1000 As Long
    ' The Escape key code that the message boxes leave in YesNoClick (27), under its VB6 names.
    Public Const vbKeyEscape As Integer = 27, vbEscape As Integer = 27
    ''' <summary>
    ''' This starts True, while the Booleans declared without a value start False.
    ''' </summary>
    Public tmptestEnter_ProcessComplete As Boolean = True
    Public DateInValidate_Control As Boolean

    Public DateValidation_Date As Date
    Public MCValidation As Long
    Public MCValidation2 As Long


    ''' <summary>
    ''' These are Public fields rather than Const, so any code can reassign them, and every
    ''' comparison reads whatever value they hold at that moment (0 to 5 at start).
    ''' </summary>
    Public VchSeriesItemSorting_Alphabatically As Integer = 0
    Public VchSeriesItemSorting_ItemOptField1wise As Integer = 1
    Public VchSeriesItemSorting_ItemMCWise As Integer = 2
    Public VchSeriesItemSorting_ItemGroupWise As Integer = 3
    Public VchSeriesItemSorting_ItemHSNCODEWise As Integer = 4
    Public VchSeriesItemSorting_ItemAliasWise As Integer = 5

    ''' <summary>
    ''' Both start at -1 instead of the Long default of 0.
    ''' </summary>
    Public Temp_VchCode As Long = -1
    Public Temp_GridSrNo As Long = -1

    ''' <summary>
    ''' These built-in captions stay in use until loadData2 replaces them with names from the
    ''' database.
    ''' </summary>
    Public CaptionFullSaleQuotation As String = "Sale Quotation"
    Public CaptionFullOpenSalesOrder As String = "Open Sales Order"
    Public CaptionFullSaleOrder As String = "Sale Order"
    Public CaptionFullDeliveryNote As String = "Delivery Note"
    Public CaptionFullSales As String = "Sales"
    Public CaptionFullSaleReturn As String = "Sale Return"


    Public CaptionFullPurchaseQuotation As String = "Purchase Quotation"
    Public CaptionFullOpenPurchaseOrder As String = "Open Purchase Order"
    Public CaptionFullPurchaseOrder As String = "Purchase Order"
    Public CaptionFullMaterialReceiptNote As String = "Material Receipt Note"
    Public CaptionFullJobWorkTransfer As String = "Job Work Transfer"
    Public CaptionFullPurchase As String = "Purchase"
    Public CaptionFullPurchaseReturn As String = "Purchase Return"
    Public CaptionFullPurchaseRequisition As String = "Purchase Requisition"

    Public CaptionFullReceipt As String = "Receipt"
    Public CaptionFullPayment As String = "Payment"
    Public CaptionFullJournal As String = "Journal"
    Public CaptionFullContra As String = "Contra"
    Public CaptionFullDebitNote As String = "Debit Note"
    Public CaptionFullCreditNote As String = "Credit Note"

    Public CaptionFullStockTransfer As String = "Stock Transfer"
    Public CaptionFullStockJournal As String = "Stock Journal"
    Public CaptionFullProduction As String = "Production"
    Public CaptionFullUnassemble As String = "Unassemble"
    Public CaptionFullStockVerification As String = "Physical Stock Tracking"
    Public CaptionFullPackingList As String = "Packing List"

    Public CaptionFullGatePassIn As String = "Gate Pass In"
    Public CaptionFullGatePassOut As String = "Gate Pass Out"
    Public CaptionFullQCMaterialIn As String = "QC Material In"
    Public CaptionFullQCMaterialOut As String = "QC Material Out"

    Public CaptionFullIndent As String = "Indent"
    Public CaptionFullWorkOrder As String = "Work Order"
    Public CaptionFullJobCard As String = "Job Card"

    Public CaptionFullInterChallanIssue As String = "Internal Challan Issue"
    Public CaptionFullInterChallanReceipt As String = "Internal Challan Receipt"

    ''' <summary>
    ''' Loads the voucher captions from VchMasterCaption rows whose MasterType is 21. Each row's
    ''' Vchtype is matched against the Vch_ constants, and the row's FullName is copied into the
    ''' matching CaptionFull field. A field that no row matches keeps its default.
    ''' </summary>
    Public Sub loadData2()
        Dim RsTemp1 As ADODB.Recordset
        Dim SqlStr As String
        RsTemp1 = New ADODB.Recordset
        ' Ordering by SrNo fixes which row is applied last when several rows match the same field.
        SqlStr = "Select  Vchtype,MasterType,SrNo,DefaultName,B1,FullName,ShortName from VchMasterCaption where  MasterType=21 order by SrNo "

        ' The recordset created just above is replaced by the one this call returns, and it is the
        ' returned one that is read and closed.
        RsTemp1 = C_EQ.RunSqlQueryReturn(SqlStr, 1)
        ' Every test is a separate If rather than ElseIf, so a single row can set more than one
        ' caption.
        Do While Not RsTemp1.EOF

            If RsTemp1.Fields("Vchtype").Value = Vch_SaleQuotation Then CaptionFullSaleQuotation = RsTemp1.Fields("FullName").Value

            If RsTemp1.Fields("Vchtype").Value = Vch_Sales And RsTemp1.Fields("SrNo").Value = 2 Then CaptionFullOpenSalesOrder = RsTemp1.Fields("FullName").Value
            If RsTemp1.Fields("Vchtype").Value = Vch_Sales And RsTemp1.Fields("SrNo").Value = 3 Then CaptionFullSaleOrder = RsTemp1.Fields("FullName").Value

            If RsTemp1.Fields("Vchtype").Value = Vch_DeliveryNote Then CaptionFullDeliveryNote = RsTemp1.Fields("FullName").Value

            If RsTemp1.Fields("Vchtype").Value = Vch_Sales Then CaptionFullSales = RsTemp1.Fields("FullName").Value
            If RsTemp1.Fields("Vchtype").Value = Vch_Sales_Return Then CaptionFullSaleReturn = RsTemp1.Fields("FullName").Value


            If RsTemp1.Fields("Vchtype").Value = Vch_PurchaseQuotation Then CaptionFullPurchaseQuotation = RsTemp1.Fields("FullName").Value

            If RsTemp1.Fields("Vchtype").Value = Vch_Purchase And RsTemp1.Fields("SrNo").Value = 8 Then CaptionFullOpenPurchaseOrder = RsTemp1.Fields("FullName").Value
            If RsTemp1.Fields("Vchtype").Value = Vch_Purchase And RsTemp1.Fields("SrNo").Value = 9 Then CaptionFullPurchaseOrder = RsTemp1.Fields("FullName").Value

            If RsTemp1.Fields("Vchtype").Value = Vch_MaterialReceipt Then CaptionFullMaterialReceiptNote = RsTemp1.Fields("FullName").Value
            If RsTemp1.Fields("Vchtype").Value = Vch_JobWork_Transfer Then CaptionFullJobWorkTransfer = RsTemp1.Fields("FullName").Value

            If RsTemp1.Fields("Vchtype").Value = Vch_Purchase Then CaptionFullPurchase = RsTemp1.Fields("FullName").Value
            If RsTemp1.Fields("Vchtype").Value = Vch_PurchasesReturn Then CaptionFullPurchaseReturn = RsTemp1.Fields("FullName").Value
            If RsTemp1.Fields("Vchtype").Value = Vch_Requisition Then CaptionFullPurchaseRequisition = RsTemp1.Fields("FullName").Value

            If RsTemp1.Fields("Vchtype").Value = Vch_Receipt Then CaptionFullReceipt = RsTemp1.Fields("FullName").Value
            If RsTemp1.Fields("Vchtype").Value = Vch_Payment Then CaptionFullPayment = RsTemp1.Fields("FullName").Value
            If RsTemp1.Fields("Vchtype").Value = Vch_Journal Then CaptionFullJournal = RsTemp1.Fields("FullName").Value
            If RsTemp1.Fields("Vchtype").Value = Vch_Contra Then CaptionFullContra = RsTemp1.Fields("FullName").Value
            If RsTemp1.Fields("Vchtype").Value = Vch_DebitNote Then CaptionFullDebitNote = RsTemp1.Fields("FullName").Value
            If RsTemp1.Fields("Vchtype").Value = Vch_CreditNote Then CaptionFullCreditNote = RsTemp1.Fields("FullName").Value


            If RsTemp1.Fields("Vchtype").Value = Vch_Stock_Transfer Then CaptionFullStockTransfer = RsTemp1.Fields("FullName").Value
            If RsTemp1.Fields("Vchtype").Value = Vch_StockJournal Then CaptionFullStockJournal = RsTemp1.Fields("FullName").Value
            If RsTemp1.Fields("Vchtype").Value = Vch_Production Then CaptionFullProduction = RsTemp1.Fields("FullName").Value
            If RsTemp1.Fields("Vchtype").Value = Vch_Unassemble Then CaptionFullUnassemble = RsTemp1.Fields("FullName").Value
            If RsTemp1.Fields("Vchtype").Value = Vch_PhysicalStock Then CaptionFullStockVerification = RsTemp1.Fields("FullName").Value
            If RsTemp1.Fields("Vchtype").Value = Vch_PackingList Then CaptionFullPackingList = RsTemp1.Fields("FullName").Value


            If RsTemp1.Fields("Vchtype").Value = Vch_GatePassIn Then CaptionFullGatePassIn = RsTemp1.Fields("FullName").Value
            If RsTemp1.Fields("Vchtype").Value = Vch_GatePassOut Then CaptionFullGatePassOut = RsTemp1.Fields("FullName").Value
            If RsTemp1.Fields("Vchtype").Value = Vch_InstrumentMaterialIn Then CaptionFullQCMaterialIn = RsTemp1.Fields("FullName").Value
            If RsTemp1.Fields("Vchtype").Value = Vch_InstrumentMaterialOut Then CaptionFullQCMaterialOut = RsTemp1.Fields("FullName").Value

            If RsTemp1.Fields("Vchtype").Value = Vch_Indent Then CaptionFullIndent = RsTemp1.Fields("FullName").Value
            If RsTemp1.Fields("Vchtype").Value = Vch_WorkOrder Then CaptionFullWorkOrder = RsTemp1.Fields("FullName").Value
            If RsTemp1.Fields("Vchtype").Value = Vch_JobCard Then CaptionFullJobCard = RsTemp1.Fields("FullName").Value

            If RsTemp1.Fields("Vchtype").Value = Vch_JobWork_Verification Then CaptionFullInterChallanIssue = RsTemp1.Fields("FullName").Value
            If RsTemp1.Fields("Vchtype").Value = Vch_JobWork_Weaving Then CaptionFullInterChallanReceipt = RsTemp1.Fields("FullName").Value

            RsTemp1.MoveNext()
        Loop
        RsTemp1.Close()

    End Sub

    ''' <summary>
    ''' Maps 1 to Baishakh through 12 to Chaitra; for example, 4 gives "Shrawan". Any other number
    ''' leaves the initial Integer 0 in place, converted to the string "0".
    ''' </summary>
    Public Function GetNepaliMonthName(ByVal MonthNo As Integer) As String
        GetNepaliMonthName = 0
        If MonthNo = 4 Then
            GetNepaliMonthName = "Shrawan"
        ElseIf MonthNo = 5 Then
            GetNepaliMonthName = "Bhadra"
        ElseIf MonthNo = 6 Then
            GetNepaliMonthName = "Aswin"
        ElseIf MonthNo = 7 Then
            GetNepaliMonthName = "Kartik"
        ElseIf MonthNo = 8 Then
            GetNepaliMonthName = "Mansir"
        ElseIf MonthNo = 9 Then
            GetNepaliMonthName = "Paush"
        ElseIf MonthNo = 10 Then
            GetNepaliMonthName = "Magh"
        ElseIf MonthNo = 11 Then
            GetNepaliMonthName = "Falgun"
        ElseIf MonthNo = 12 Then
            GetNepaliMonthName = "Chaitra"
        ElseIf MonthNo = 1 Then
            GetNepaliMonthName = "Baishakh"
        ElseIf MonthNo = 2 Then
            GetNepaliMonthName = "Jestha"
        ElseIf MonthNo = 3 Then
            GetNepaliMonthName = "Asar"
        End If

    End Function

    ''' <summary>
    ''' The inverse of GetNepaliMonthName: a name it returns maps back to the same number. Any other
    ''' text gives 0.
    ''' </summary>
    Public Function GetNepaliMonthNo(ByVal MonthName As String) As Integer
        GetNepaliMonthNo = 0
        If MonthName = "Shrawan" Then
            GetNepaliMonthNo = 4
        ElseIf MonthName = "Bhadra" Then
            GetNepaliMonthNo = 5
        ElseIf MonthName = "Aswin" Then
            GetNepaliMonthNo = 6
        ElseIf MonthName = "Kartik" Then
            GetNepaliMonthNo = 7
        ElseIf MonthName = "Mansir" Then
            GetNepaliMonthNo = 8
        ElseIf MonthName = "Paush" Then
            GetNepaliMonthNo = 9
        ElseIf MonthName = "Magh" Then
            GetNepaliMonthNo = 10
        ElseIf MonthName = "Falgun" Then
            GetNepaliMonthNo = 11
        ElseIf MonthName = "Chaitra" Then
            GetNepaliMonthNo = 12
        ElseIf MonthName = "Baishakh" Then
            GetNepaliMonthNo = 1
        ElseIf MonthName = "Jestha" Then
            GetNepaliMonthNo = 2
        ElseIf MonthName = "Asar" Then
            GetNepaliMonthNo = 3
        End If

    End Function


    ''' <summary>
    ''' Matches a full English month name, so "April" gives 4. Abbreviations or anything else give
    ''' 0. The branches are listed from April, but each test excludes the others, so the order does
    ''' not change the result.
    ''' </summary>
    Public Function getMonthNo(ByVal tempmonthval As String) As Integer
        getMonthNo = 0
        If tempmonthval = "April" Then
            getMonthNo = 4
        ElseIf tempmonthval = "May" Then
            getMonthNo = 5
        ElseIf tempmonthval = "June" Then
            getMonthNo = 6
        ElseIf tempmonthval = "July" Then
            getMonthNo = 7
        ElseIf tempmonthval = "August" Then
            getMonthNo = 8
        ElseIf tempmonthval = "September" Then
            getMonthNo = 9
        ElseIf tempmonthval = "October" Then
            getMonthNo = 10
        ElseIf tempmonthval = "November" Then
            getMonthNo = 11
        ElseIf tempmonthval = "December" Then
            getMonthNo = 12
        ElseIf tempmonthval = "January" Then
            getMonthNo = 1
        ElseIf tempmonthval = "February" Then
            getMonthNo = 2
        ElseIf tempmonthval = "March" Then
            getMonthNo = 3
        End If

    End Function
    ''' <summary>
    ''' Maps 1 to 12 to English month names. Any other number returns a single space, unlike
    ''' GetNepaliMonthName, which returns "0".
    ''' </summary>
    Public Function getMonthName(ByVal tempmonthval As Integer) As String
        getMonthName = " "
        If tempmonthval = 4 Then
            getMonthName = "April"
        ElseIf tempmonthval = 5 Then
            getMonthName = "May"
        ElseIf tempmonthval = 6 Then
            getMonthName = "June"
        ElseIf tempmonthval = 7 Then
            getMonthName = "July"
        ElseIf tempmonthval = 8 Then
            getMonthName = "August"
        ElseIf tempmonthval = 9 Then
            getMonthName = "September"
        ElseIf tempmonthval = 10 Then
            getMonthName = "October"
        ElseIf tempmonthval = 11 Then
            getMonthName = "November"
        ElseIf tempmonthval = 12 Then
            getMonthName = "December"
        ElseIf tempmonthval = 1 Then
            getMonthName = "January"
        ElseIf tempmonthval = 2 Then
            getMonthName = "February"
        ElseIf tempmonthval = 3 Then
            getMonthName = "March"
        End If

    End Function

    Public Function KP_IIfCaseQry(ByRef ISNullString As String) As String

    End Function
    ''' <summary>
    ''' Wraps a column or expression so that a null becomes 0 in SQL. For example, given Amt, it
    ''' returns "IIf(ISNULL(Amt), 0, Amt)" for the Access model and "ISNULL(Amt,0)" otherwise.
    ''' </summary>
    Public Function KP_ISNullQry(ByRef ISNullString As String) As String

        KP_ISNullQry = ""
        ' Access's ISNULL takes only one argument and returns a Boolean, so the fallback has to
        ' come from IIf. Other back ends take the two-argument ISNULL form.
        If CompInfo.KP_Model = "Acc_Model" Then
            KP_ISNullQry = "IIf(ISNULL(" & ISNullString & "), 0, " & ISNullString & ")"
        Else
            KP_ISNullQry = "ISNULL(" & ISNullString & ",0)"
        End If

    End Function

    ''' <summary>
    ''' Formats a date as a SQL literal in day, three-letter month, four-digit year form. It is
    ''' wrapped in # marks for the Access model, or in single quotes otherwise, with a space on each
    ''' side so it can be concatenated straight into a query.
    ''' </summary>
    Public Function KP_DateQry(ByRef KPDate As Date, Optional ByVal TempModel As Integer = 0) As String
        KP_DateQry = ""
        ' An unset Date equals Nothing, meaning Date.MinValue. It is replaced by the fixed
        ' fallback date, and because KPDate is ByRef, the caller's variable is changed as well.
        If KPDate = Nothing Then
            KPDate = "01-Apr-1900"
        End If
        If CompInfo.KP_Model = "Acc_Model" Then
            KP_DateQry = " #" & Format(KPDate, "dd-MMM-yyyy") & "# "
        Else
            KP_DateQry = " '" & Format(KPDate, "dd-MMM-yyyy") & "' "
        End If
        ' TempModel 1 forces the # form even when the model is not Access, overriding the choice
        ' made above.
        If TempModel = 1 Then KP_DateQry = " #" & Format(KPDate, "dd-MMM-yyyy") & "# "
    End Function
    ' Item-row salesman details exchanged between the voucher grids and frmVchItemSalesMan.
    Public udtVchItemSalemanDetail As InventryVoucherUDT.udtVchSaleman
    ' Decimal places the voucher pieces read unqualified: the inventory configuration's values.
    Public ReadOnly Property QtyDecimal As Double
        Get
            ' Nothing is cached here; each read goes to GlobalConstant.ConfInventoryVij, so a
            ' change to that configuration shows up on the next access.
            Return GlobalConstant.ConfInventoryVij.QtyDecimal
        End Get
    End Property
    Public ReadOnly Property AltQtyDecimal As Double
        Get
            Return GlobalConstant.ConfInventoryVij.AltQtyDecimal
        End Get
    End Property
    Public ReadOnly Property SubUnitDecimal As Double
        Get
            Return GlobalConstant.ConfInventoryVij.SubUnitDecimal
        End Get
    End Property
    Public ReadOnly Property ItemPriceDecimal As Double
        Get
            Return GlobalConstant.ConfInventoryVij.ItemPriceDecimal
        End Get
    End Property
    Public ReadOnly Property ItemDiscountPriceDecimal As Double
        Get
            Return GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal
        End Get
    End Property
    ' Inventory voucher types, by the numbers the voucher forms compare InventryVchtype against.
    Public Enum InventryVchtype
        Sales = 2
        SaleReturn = 3
        MaterialReceipt = 4
        Production = 5
        Purchase = 6
        JobWorkReceipt = 8
        PurchaseChallan = 9
        Receipt = 10
        SaleChallan = 11
        JobReceived = 12
        PurchaseOrder = 13
        Order = 26
        CreditNote = 27
        JobIssue = 31
        PurchaseReturn = 32
        Receipt_Debit_Credit_Note = 39
        WorkOrder = 40
        MaterialConsumed = 41
    End Enum
    ' Reference (adjustment) types a voucher is made against: vchData.RectypeAdjustID and the pending loaders' AgainstRefType.
    Public Enum VoucherAdjustment
        AgainstChallan = 1
        AgainstReturn = 2
        Received_Voucher = 3
        Against_Order = 4
        Against_Quote = 5
        AgainstChallan_RGPout = 6
        Against_Challan = 8
        Agst_Jobwork_OutWardRM = 12
        Against_Indent = 15
        AgainstChallanCancel = 16
        AgainstChallanReverse = 17
        AgainstJobWork = 18
        Against_Job_Order = 20
        AgainstExchange = 21
        AgainstChallan_RGPIn = 23
        Against_Jwork_Return_Outward = 25
        Agst_Jobwrok_InwardFinishGoods = 29
        AgainstIndent = 37
        AgainstMaterialRequest = 38
        AgainstProductionOrder = 39
        Against_Workorder = 41
        Against_Jwork_Return_Inward = 45
        AgainstChallan_Workorder = 50
    End Enum
    ' Other names the voucher form pieces use for the InventryVchtype numbers (read off their twin pieces).
    Public Enum enuVchType
        ''' <summary>
        ''' Uses the same number set under different names, so after conversion to Integer,
        ''' enuVchType.Sales (9) equals InventryVchtype.PurchaseChallan, not InventryVchtype.Sales
        ''' (2).
        ''' </summary>
        PurchaseGst_InterState = 2
        STMSales = 3
        Transfer_Din_Inward = 4
        Sales_Manufucturing = 5
        Debit_Note_SaleRate = 6
        Debit_Note_PurRate = 8
        Sales = 9
        AvergaPriceJournal = 10
        Job_Work_Receipt = 11
        Sale_Gst_InterState = 12
        BomProduction = 13
        SaleReturns = 26
        STMPurchase = 27
        ConsumptionVoucher = 31
        PurchaseGst_WithInState = 32
        Job_New = 39
        DeliveryChallanCash = 40
        DeliveryChallanCredit = 41
    End Enum
    ''' <summary>
    ''' Again uses values drawn from the same number set, so two enums compare equal only through
    ''' their numbers, never by name.
    ''' </summary>
    Public Enum InvVchType
        Purchase_Bill = 2
        Purchase_Challan = 4
        Issue_Slip = 5
        Expenses = 8
        Sales_Challan = 11
        Production = 12
        Material_Center_Issue = 13
        Stock_Transfer = 31
        Purchase_Return = 39
        Jobwork_In = 40
        Process_Out = 41
    End Enum
    Public Enum VoucherType
        GoodsSaleInvoice = 2
        SaleOrder = 3
        ChallanSale = 4
        PurchaseScrap = 5
        RetailSale = 6
        CashMemo = 8
        InteriorCuttingJournal = 9
        PurchaseOrder = 10
        Assemble = 11
        Disassemble = 12
        PurchaseConsigmentQuery = 13
        ProductionOrder = 26
        Taxinvoice = 27
        PurchaseReturn = 31
        SaleConsigmentOut = 32
        GoodsPurchaseInvoice = 39
        PackingJournal = 40
        UnPackingJournal = 41
    End Enum
    Public Enum EntryType
        Receipt_of_Goods = 2
        Delivery_Note = 3
        Material_Receipt = 4
        Material_Issue = 5
        Production_Entry_Against_Order = 6
        Production_Entry = 8
        DeliveryChallan = 9
        Purchase_Invoice = 10
        Purchase_Return = 11
        Sales_Return = 12
        Return_From_Customer = 13
        Sales_Invoice = 26
        Material_Receipt_Against_MI = 27
        Issues_of_Goods = 31
        Inward_Gate = 32
        Learning_DailyActivity = 40
        Learning_Performance = 41
    End Enum
    Public Enum VchTypeCode
        Purchase = 2
        InvPurchaseVch = 3
        Repacking = 4
        Expiry = 5
        ''' <summary>
        ''' BookingOrder and Adjustment are both 8, so either name matches a stored 8. Turning 8
        ''' back into text can give only one of the two names.
        ''' </summary>
        BookingOrder = 8
        Adjustment = 8
        Sale = 9
        DeliveryChallan = 10
        POS = 11
        PurchaseOrder = 12
        OrderProcess = 13
        StockJournal = 26
        ProductionOrderWOBOM = 27
        Deterioration = 31
        Quotation = 32
        PickList = 39
        ChallanOut = 40
        ChallanIn = 41
    End Enum
    Public Enum InventryVchtypes
        Purchase_Invoice = 2
        Material_Receipt = 3
        Credit_Note = 4
        JobWork_Receive_Invoice = 5
        Purchase_Order = 6
        Purchase_Challan = 8
        Sales_Invoice = 9
        Purchase_Return_GST = 10
        Purchase_Return = 11
        Sales_Jobwork_Order = 12
        Purchase_Request = 13
        Sales_Work_Order = 26
        Purchase_Jobwork_Order = 27
        Sales_Invoice_GST = 31
        Purchase_Invoice_GST = 32
        Sales_Return = 39
        ''' <summary>
        ''' PurchaseOrder and Sales_Estimate are both 40, so they cannot be told apart once stored.
        ''' </summary>
        PurchaseOrder = 40
        Sales_Estimate = 40
        Sales_Packing_List = 41
        ''' <summary>
        ''' The colon separates members, so each name is its own member. Every value on this line
        ''' and the next reuses a number already in this enum, which makes these names aliases.
        ''' </summary>
        HandlingChargeNote = 4 : GoodsReceiptNote = 6 : JobIssue = 8 : GoodsCancelationNote = 8 : ProformaInvoice = 8 : OpenBatchesOrder = 3 : FinishedGoodsReceive = 11
        QuotationOrder = 12 : SampleIssueOrder = 13 : JobOrder = 31 : LooseRGRN = 31 : StockAdjustment = 32 : LooseSGRN = 39
    End Enum
    Public Enum Voucher_Type
        Sales = 2
        Sales_Order = 3
        Stock_Transfer = 4
        Branch_Sales = 5
        Job_Receipt = 6
        Purc = 8
        Sales_Return = 9
        Barcode = 10
        Purc_Return = 11
        DeliveryChallan = 13
        Opening = 26
        Purchase_Order = 27
        Branch_Sales_Return = 31
        GRN = 39
        Stock_Reversal = 40
        Job_Reversal = 41
        ''' <summary>
        ''' Two members are declared on one line; 12 and 32 appear nowhere else in this enum, so
        ''' these names are not aliases.
        ''' </summary>
        Debit_Note = 12 : Credit_Note = 32
    End Enum
    Public Enum VchTypCode
        ProductionVoucher = 3
        PurchaseExecutiveVoucher = 4
        Purchase = 5
        DebitNote = 8
        CreditNote = 10
        MaterialReceive = 11
        ConsumptionVoucher = 13
        VoucherRejected = 26
        PhysicalStock = 27
        OpeningStock = 31
        ''' <summary>
        ''' OpeningStock and StockTransfer are both 31, so a stored 31 matches either one.
        ''' </summary>
        StockTransfer = 31
        ByPass = 32
        PurchaseExecutiveReturn = 39
        SaleExecutiveReturn = 40
        SalesOrder = 41
        ''' <summary>
        ''' Every member has an explicit value, so declaring these last does not change any number.
        ''' </summary>
        Sales = 9
        SaleExecutiveVoucher = 12
    End Enum
End Module
