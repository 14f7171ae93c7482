' Names the frmInventryVch pieces compare voucher types, line record types and settings against. Values are the
' document type constants of GlobalConstant, the InventryVchtype numbers of the same name, or the number the twin
' piece compares in the same place; names that none of these gives are numbered in order from 101.
Partial Module GlobalVariables
    Public Enum VchTypeE
        Purchase = GlobalConstant.PURCHASE : Sales = GlobalConstant.SALE : SalesReturn = GlobalConstant.SALE_RETURN
        PurchaseReturn = GlobalConstant.PURCHASE_RETURN : DeliveryChallan = GlobalConstant.MATERIAL_ISSUE : SalesChallan = GlobalConstant.MATERIAL_ISSUE
        SalesChallanReturn = 12 : JobWorkOutward = 5 : IOP = 31 : JobReceiveVch = 31 : POP = 13 : ProvisionalBillInward = 26
        JournalChallan = 101 : JournalChallanReturn = 102 : JournalChallanReturnInward = 103 : JobWorkInward = 104
        JobIssueVch = 105 : ProvisionalBillOutward = 106
    End Enum
    Public Enum enmVoucherType
        Sale = GlobalConstant.SALE : InventorySale = GlobalConstant.SALE : SalesReeturn = GlobalConstant.SALE_RETURN
        Purchase = GlobalConstant.PURCHASE : PurchaseReeturn = GlobalConstant.PURCHASE_RETURN
        DeliveryChallan = GlobalConstant.MATERIAL_ISSUE : InventoryIssue = GlobalConstant.MATERIAL_ISSUE
        InventoryReceive = GlobalConstant.MATERIAL_RECEIPT : SalesOrder = GlobalConstant.SALE_ORDER
        Quotation = GlobalConstant.SALE_QUOTATION : RequestQuotation = GlobalConstant.PURCHASE_QUOTATION
        ProductTranform = GlobalConstant.STOCK_JOURNAL : WOrdDeliver = GlobalConstant.WORK_ORDER
        OpeningStock = GlobalConstant.VchType.OpeningStock : SalesOrderCancel = GlobalConstant.VchType.OrderCancellationOut
        IncomeCalculation = 101 : InventoryScheme = 102 : InventorySchemeWC = 103
    End Enum
    ' Line record types (GridInfo.RecType): 16 = against an issue challan, 17 = against a receipt challan; the
    ' c.. reference kinds as FrmWorkOrder numbers them; the rest are voucher types compared with InventryVchtype.
    Public Enum RecType
        RCType = 16 : PRType = 17 : cSaleQuotation = 1 : cSaleOrder = 3 : cSaleChallanOrderRequestSlip = 8
        cPurchaseQuotation = 16 : cPurchaseOrder = 18 : cPurchaseChallanOrderRequestSlip = 21 : cTrackFinishGoods = 29
        cSaleReplacement = 101 : SaleChallan = InventryVchtype.SaleChallan : SaleReturn = InventryVchtype.SaleReturn
        PurchaseChallan = InventryVchtype.PurchaseChallan : PurchaseReturn = InventryVchtype.PurchaseReturn
        StockIn = InventryVchtype.MaterialReceipt : JW_ChallanInward = InventryVchtype.JobReceived
        JW_ChallanIssue = InventryVchtype.JobIssue : DeliveryNote = GlobalConstant.MATERIAL_ISSUE : DispatchNote = 102
        RepairInward = 103 : RepairOutward = 104 : JW_ChallanGreyInward = 105 : IGI = 106 : IGN = 107
    End Enum
    Public Enum RecTypeX : InvAgnChln = 16 : PurInvAgnChlnReceive = 17 : End Enum
    Public Enum RecordType : Bill = 16 : GR = 17 : End Enum
    ' Sale type region: 0 within the state (CGST+SGST), 1 outside it (IGST).
    Public Enum stcStates : SGST = 0 : SIGST = 1 : End Enum
    ' ConfWarningVij settings: 1 asks before going on, 2 refuses.
    Public Enum enmYesNoAsk : YNA_Ask = 1 : YNA_Yes = 2 : End Enum
    ' Tax category BasisCondition, by the numbers the twin compares.
    Public Enum BasisTax : TaxOn_Rupee_CheckPercentLimit = 19 : TaxOn_Percent_CheckAmtLimit = 20 : End Enum
    Public Enum RateCondition : Max = 19 : Min = 20 : End Enum
    ' Sale/purchase type TaxType values the GST tax pass checks after 0..7.
    Public Const Tax_GST As Integer = 8, Tax_IGST As Integer = 9
    ' Voucher types the consumed-grid parameter pass groups into outward and inward kinds.
    Public Const _Sales As Integer = GlobalConstant.SALE, _SaleRet As Integer = GlobalConstant.SALE_RETURN, _DeliveryNote As Integer = GlobalConstant.MATERIAL_ISSUE
    Public Const _Purchase As Integer = GlobalConstant.PURCHASE, _PurchaseRet As Integer = GlobalConstant.PURCHASE_RETURN, _PurchaseChallan As Integer = GlobalConstant.MATERIAL_RECEIPT
    Public Const _SaleOrder As Integer = GlobalConstant.SALE_ORDER, _POrder As Integer = GlobalConstant.PURCHASE_ORDER, _SaleQuote As Integer = GlobalConstant.SALE_QUOTATION
    Public Const _PurchaseQuote As Integer = GlobalConstant.PURCHASE_QUOTATION, _PurchaseRequest As Integer = GlobalConstant.PURCHASE_REQUISITION, _Order As Integer = GlobalConstant.INDENT
    Public Const _ProFormaSales As Integer = 101, _EcommerceSales As Integer = 102, _RejectionIn As Integer = 103, _MSale As Integer = 104
    Public Const _ProFormaPurchase As Integer = 105, _PSaleOrder As Integer = 106, _SaleRequest As Integer = 107
    ' Grid column kinds (grdTypes): 0 takes no typing, 1 numeric (the Enter key moves to it), 2 stays editable when item quantity is skipped.
    Public Enum GridTypes : Ignore = 0 : DiscountSlab = 2 : End Enum
    Public Enum GrdTags : GrdTagInteger = 1 : End Enum
    ' Item group ParameterConfigType: 0 parameters set per item (no group setting), 1 per group/unit.
    Public Enum ParamGrpType : ItemWise = 0 : UnitWise = 1 : End Enum
    Public Const FreeParaConfig As Integer = 0
    ' Parameter number (P_ParaSrNo) of the five item parameters.
    Public Const Parameter1 As Integer = 1, Parameter2 As Integer = 2, Parameter3 As Integer = 3, Parameter4 As Integer = 4, Parameter5 As Integer = 5
    Public Enum EBarcodeFormat
        Standard = NewGlobalConstant.InvParamUDT.BarcodeFormat_defaultOptions.Custom_alphanumeric
        Compact = NewGlobalConstant.InvParamUDT.BarcodeFormat_defaultOptions.System_Generated
    End Enum
    ' Voucher kinds the material-centre check and the pending pickers of frmInventryVch test, by the numbers the twin
    ' handler (frmInventryVch_ReStr) compares and hands to frmPendingVch in the same places.
    Public Class VchSearchSetting
        Public Enum Inventory
            Purchase_Order = GlobalConstant.PURCHASE_ORDER : Purchase_Requisition = GlobalConstant.PURCHASE_REQUISITION : Material_Indent = 3 : GoodsRcpt_Purchase = GlobalConstant.MATERIAL_RECEIPT : DeliveryNote_Sales = GlobalConstant.MATERIAL_ISSUE
            Sales_Order = 39 : GoodsRcpt_Challan = 6 : Sales_Return = GlobalConstant.SALE_RETURN : Stock_Journal = GlobalConstant.STOCK_JOURNAL
            Production_Order = 8 : GatePass_Inwards = 31 : Material_Issue = 8
        End Enum
        Public Enum OrderQuotChallan : DeliveryChallanOrder = 4 : End Enum
        Public Enum ProductionDepartment : GatePass = 12 : End Enum
    End Class
    ' Pending-reference loaders of the voucher forms' fetch variants. Each is the general pending loader
    ' (MasterStuctures.LoadPendingSaleInvVch_ref_Others: the open quantities of the PenRefCode references as item
    ' lines); the _Consumd / _Consume ones hand the lines back as the consumed grid's rows, and the four-argument
    ' ones read the references for a new voucher (no current voucher code, no voucher/line filter).
    Public Function LoadPendingSaleInvVch_ref_12Jan_DLL(ByVal PencingVchCode As String, ByVal Vchtype As Long, ByVal CurrentVchcode As Long, ByVal AgainstRefType As Long, ByVal PenSrno As String, ByVal PenRefCode As String, ByVal ParaSrno As String, ByVal FormID As String) As InventryVoucherUDT.TranSaleVchHeaderDetails
        Return MasterStuctures.LoadPendingSaleInvVch_ref_Others(PencingVchCode, Vchtype, CurrentVchcode, AgainstRefType, PenSrno, PenRefCode, ParaSrno, FormID)
    End Function
    Public Function LoadPendingSaleInvVch_ref_3Jan_Consolidate_DLL(ByVal PencingVchCode As String, ByVal Vchtype As Long, ByVal CurrentVchcode As Long, ByVal AgainstRefType As Long, ByVal PenSrno As String, ByVal PenRefCode As String, ByVal ParaSrno As String, ByVal FormID As String) As InventryVoucherUDT.TranSaleVchHeaderDetails
        Return MasterStuctures.LoadPendingSaleInvVch_ref_Others(PencingVchCode, Vchtype, CurrentVchcode, AgainstRefType, PenSrno, PenRefCode, ParaSrno, FormID)
    End Function
    Public Function LoadPendingSaleInvVch_ref_OpenJobOrder2_DLL(ByVal PencingVchCode As String, ByVal Vchtype As Long, ByVal CurrentVchcode As Long, ByVal AgainstRefType As Long, ByVal PenSrno As String, ByVal PenRefCode As String, ByVal ParaSrno As String, ByVal FormID As String) As InventryVoucherUDT.TranSaleVchHeaderDetails
        Return MasterStuctures.LoadPendingSaleInvVch_ref_Others(PencingVchCode, Vchtype, CurrentVchcode, AgainstRefType, PenSrno, PenRefCode, ParaSrno, FormID)
    End Function
    Public Function LoadPendingSaleInvVch_ref_Workorder_DLL(ByVal PencingVchCode As String, ByVal Vchtype As Long, ByVal CurrentVchcode As Long, ByVal AgainstRefType As Long, ByVal PenSrno As String, ByVal PenRefCode As String, ByVal ParaSrno As String, ByVal FormID As String) As InventryVoucherUDT.TranSaleVchHeaderDetails
        Return MasterStuctures.LoadPendingSaleInvVch_ref_Others(PencingVchCode, Vchtype, CurrentVchcode, AgainstRefType, PenSrno, PenRefCode, ParaSrno, FormID)
    End Function
    Public Function LoadPendingSaleInvVch_ref_Workorder_2jan_DLL(ByVal PencingVchCode As String, ByVal Vchtype As Long, ByVal CurrentVchcode As Long, ByVal AgainstRefType As Long, ByVal PenSrno As String, ByVal PenRefCode As String, ByVal ParaSrno As String, ByVal FormID As String) As InventryVoucherUDT.TranSaleVchHeaderDetails
        Return MasterStuctures.LoadPendingSaleInvVch_ref_Others(PencingVchCode, Vchtype, CurrentVchcode, AgainstRefType, PenSrno, PenRefCode, ParaSrno, FormID)
    End Function
    Public Function LoadPendingSaleInvVch_ref_JobWorkSales_DLL(ByVal PencingVchCode As String, ByVal Vchtype As Long, ByVal CurrentVchcode As Long, ByVal AgainstRefType As Long, ByVal PenSrno As String, ByVal PenRefCode As String, ByVal ParaSrno As String, ByVal FormID As String) As InventryVoucherUDT.TranSaleVchHeaderDetails
        Return MasterStuctures.LoadPendingSaleInvVch_ref_Others(PencingVchCode, Vchtype, CurrentVchcode, AgainstRefType, PenSrno, PenRefCode, ParaSrno, FormID)
    End Function
    Public Function LoadPendingSaleInvVch_ref_Consumd_DLL(ByVal PencingVchCode As String, ByVal Vchtype As Long, ByVal CurrentVchcode As Long, ByVal AgainstRefType As Long, ByVal PenSrno As String, ByVal PenRefCode As String, ByVal ParaSrno As String, ByVal FormID As String) As InventryVoucherUDT.TranSaleVchHeaderDetails
        Return PendingAsConsumed(MasterStuctures.LoadPendingSaleInvVch_ref_Others(PencingVchCode, Vchtype, CurrentVchcode, AgainstRefType, PenSrno, PenRefCode, ParaSrno, FormID))
    End Function
    Public Function LoadPendingSaleInvVch_ref_Consumd_Workorder_DLL(ByVal PencingVchCode As String, ByVal Vchtype As Long, ByVal CurrentVchcode As Long, ByVal AgainstRefType As Long, ByVal PenSrno As String, ByVal PenRefCode As String, ByVal ParaSrno As String, ByVal FormID As String) As InventryVoucherUDT.TranSaleVchHeaderDetails
        Return PendingAsConsumed(MasterStuctures.LoadPendingSaleInvVch_ref_Others(PencingVchCode, Vchtype, CurrentVchcode, AgainstRefType, PenSrno, PenRefCode, ParaSrno, FormID))
    End Function
    Public Function LoadPendingSaleInvVch_ref_Consumd_Workorder_2jan_DLL(ByVal PencingVchCode As String, ByVal Vchtype As Long, ByVal CurrentVchcode As Long, ByVal AgainstRefType As Long, ByVal PenSrno As String, ByVal PenRefCode As String, ByVal ParaSrno As String, ByVal FormID As String) As InventryVoucherUDT.TranSaleVchHeaderDetails
        Return PendingAsConsumed(MasterStuctures.LoadPendingSaleInvVch_ref_Others(PencingVchCode, Vchtype, CurrentVchcode, AgainstRefType, PenSrno, PenRefCode, ParaSrno, FormID))
    End Function
    Public Function LoadPendingSaleInvVch_ref_2feb_DLL(ByVal Vchtype As Long, ByVal AgainstRefType As Long, ByVal PenRefCode As String, ByVal FormID As String) As InventryVoucherUDT.TranSaleVchHeaderDetails
        Return MasterStuctures.LoadPendingSaleInvVch_ref_Others("", Vchtype, 0, AgainstRefType, "", PenRefCode, "", FormID)
    End Function
    Public Function LoadPendingSaleInvVch_ref_2febItemwise_DLL(ByVal Vchtype As Long, ByVal AgainstRefType As Long, ByVal PenRefCode As String, ByVal FormID As String) As InventryVoucherUDT.TranSaleVchHeaderDetails
        Return MasterStuctures.LoadPendingSaleInvVch_ref_Others("", Vchtype, 0, AgainstRefType, "", PenRefCode, "", FormID)
    End Function
    Public Function LoadPendingPackingVch_ref_Itemwise_DLL(ByVal Vchtype As Long, ByVal AgainstRefType As Long, ByVal PenRefCode As String, ByVal FormID As String) As InventryVoucherUDT.TranSaleVchHeaderDetails
        Return MasterStuctures.LoadPendingSaleInvVch_ref_Others("", Vchtype, 0, AgainstRefType, "", PenRefCode, "", FormID)
    End Function
    Public Function LoadPendingSaleInvVch_ref_2feb_Consolidate_Workorder_DLL(ByVal Vchtype As Long, ByVal AgainstRefType As Long, ByVal PenRefCode As String, ByVal FormID As String) As InventryVoucherUDT.TranSaleVchHeaderDetails
        Return MasterStuctures.LoadPendingSaleInvVch_ref_Others("", Vchtype, 0, AgainstRefType, "", PenRefCode, "", FormID)
    End Function
    Public Function LoadPendingSaleInvVch_ref_2feb_Conso_WO_Consume_DLL(ByVal Vchtype As Long, ByVal AgainstRefType As Long, ByVal PenRefCode As String, ByVal FormID As String) As InventryVoucherUDT.TranSaleVchHeaderDetails
        Return PendingAsConsumed(MasterStuctures.LoadPendingSaleInvVch_ref_Others("", Vchtype, 0, AgainstRefType, "", PenRefCode, "", FormID))
    End Function
    Private Function PendingAsConsumed(ByVal Pending As InventryVoucherUDT.TranSaleVchHeaderDetails) As InventryVoucherUDT.TranSaleVchHeaderDetails
        Pending.GridInfoConsumed = Pending.GridInfo
        Pending.GridInfo = New InventryVoucherUDT.TranInvBodyDetails() {}
        Return Pending
    End Function
    ' A new recordset with a client-side cursor, for the GST tax passes' working recordsets.
    Public Function RecordSetOpen() As ADODB.Recordset
        Dim Rs As New ADODB.Recordset
        Rs.CursorLocation = ADODB.CursorLocationEnum.adUseClient
        Return Rs
    End Function
End Module
