' Names frmInventryVch_ReStr pieces compare InventryVchtype (and sale type tax kinds) against, valued by the
' numbers their twin pieces compare in the same places (document types of GlobalConstant where the twins differ).
Partial Module GlobalVariables
    ''' <summary>
    ''' Members that share a number are aliases of one value. Sales, SalseChallan and
    ''' Purchase_Challan are all 9, and GST_ChallanIN, Cash_Sales and OpeningStock are all 31. A
    ''' voucher type of 31 therefore matches any of the three, and the language does not fix which
    ''' name Enum.ToString gives back for it.
    ''' </summary>
    Public Enum Enum_Voucher
        Purchase = 2 : Purchase_Invoice = 2 : SaleReturn_Challan = 3 : SaleReturn_Invoice = 3 : JOB_RECEIPT_CHALLAN = 4
        Sales_Order = 5 : Stock_Transfer = 8 : StockTransfer_Challan = 8 : Sales = 9 : SalseChallan = 9 : Purchase_Challan = 9
        PurchaseReturn_Challan = 10 : Sales_Challan = 11 : Orderpunch = 12 : Sales_Quotation = 26 : GST_CHALLAN_OUT = 26
        PURCHASE_QUOTATION = 27 : SALE_ESTIMATE = 28 : Delivery_Challan = 29 : GST_ChallanIN = 31 : Cash_Sales = 31
        PURCHASE_ESTIMATE = 32 : JOB_SEND_CHALLAN = 39 : OpeningStock = 31 : DeliveryOrder = 40 : Purchase_Order = 41
    End Enum
    ''' <summary>
    ''' Each value is copied from GlobalConstant.VchType, so these numbers follow that enum. A
    ''' comparison tests the value on the right, whatever the member is called: MaterialProduction
    ''' is WASTAGE, and BOMProduction is JOB_WORK_RECEIPT.
    ''' </summary>
    Public Enum DsInventryVchType
        RegularPurc = GlobalConstant.VchType.PURCHESE_INVOICE : RegularSale = GlobalConstant.VchType.SALES_INVOICE
        PurcReturn = GlobalConstant.VchType.PURCHESE_RETURN : SaleReturn = GlobalConstant.VchType.SALES_RETURN
        SaleQuotation = GlobalConstant.VchType.SALES_QUOTATION : PurcQuotation = GlobalConstant.VchType.PURCHESE_QUOTATION
        SaleOrder = GlobalConstant.VchType.SALES_ORDER : PurcOrder = GlobalConstant.VchType.PURCHESE_ORDER
        StkTransfer = GlobalConstant.VchType.STOCK_TRANSFER_IN_SITE : MaterialProduction = GlobalConstant.VchType.WASTAGE
        MaterialConversion = GlobalConstant.VchType.STOCK_JOURNAL : BundleProduction = GlobalConstant.VchType.Production
        BOMProduction = GlobalConstant.VchType.JOB_WORK_RECEIPT : Multi_DC = GlobalConstant.VchType.STOCK_TRANSFER_OUT_SITE
        MaterialReq = GlobalConstant.VchType.MATERIAL_REQUISITION : DeliveryChallan1 = GlobalConstant.VchType.SALES_CHALLAN
        DeliveryChallan2 = GlobalConstant.VchType.PURCHESE_CHALLAN
    End Enum
    ''' <summary>
    ''' These are literal numbers, not tied to GlobalConstant, so they stay as written if
    ''' GlobalConstant.VchType changes.
    ''' </summary>
    Public Enum InventryVoucherEnum
        Purchase_Order = 2 : InvPurchase = 3 : Task_Completion_IOI = 4 : A_Inventry_Retail_Return = 5 : ChallanRetail_Sales = 6
        Sales_Order = 8 : A_Inventry_Purchase_Return = 9 : Fixed_Assets_Purchase_Order_Cancellation = 10 : Sales_Order_Cancellation = 11
        Challan_Reversal_PurchaseOrder = 12 : Assembly_Disassembly = 13 : Challan_Reversal_SalesOrder = 26 : Fixed_Assets_Purchase_Order = 27
        Purchase_Order_Cancellation = 31 : Challan_Inventory_Purchase = 32 : detrimental_exchange = 39
        Challan_Reversal_InventoryPurchase = 40 : Challan_Reversal_InventoryRetail = 41
    End Enum
    ' Line record types of a voucher made against a challan (GridInfo.RecType).
    Public Enum InvoiceType
        Against_Issue = 16 : Against_Receipt = 17
    End Enum
    ''' <summary>
    ''' The number at the end of a member name is not its value: Purchase_40 is 2, and Sale_48 is
    ''' 39. Purchase_DipliyCharge_31 and Debit_Note_31 are both 31, so either name matches a type of
    ''' 31.
    ''' </summary>
    Public Enum EntryVchType
        Purchase_40 = 2 : Sale_Rejection_Out_34 = 4 : Purchase_Voucher_5 = 5 : Purchase_38 = 8 : Credit_Note_10 = 10
        Sale_DipliyCharge_11 = 11 : Sale_Return_12 = 12 : Scrap_43 = 13 : PURCHASE_RETURN_26 = 26 : Wastage_28 = 27
        Purchase_DipliyCharge_31 = 31 : Debit_Note_31 = 31 : Purchase_Rejection_29 = 32 : Sale_48 = 39
        Purchase_Return_40 = 40 : Sale_Return_Rejection_41 = 41
    End Enum
    ' Sale/purchase type TaxType values.
    Public Enum STypeTaxType
        ''' <summary>
        ''' NILL is 0, which is the default of any field or variable of this enum, so an
        ''' STypeTaxType that was never assigned reads as NILL.
        ''' </summary>
        NILL = 0 : Exepmt = 1 : ZeroValue = 2 : Import = 3 : Export = 4 : Reverse = 5
    End Enum
    ''' <summary>
    ''' Once cast to Integer, these values match those of the other lists. Sale is 9, like
    ''' Enum_Voucher.Sales and InventrySale, and Damage is 31, like InventryProductionOUT and
    ''' InventryOpening.
    ''' </summary>
    Public Enum InventryVoucherType
        PerFrmCustomer = 3 : Consumption = 5 : Sale = 9 : CreditNote = 11 : DebitNote = 12 : OtherInwards = 26
        Damage = 31 : CashSale = 40 : PurchaseBill = 41
    End Enum
    ''' <summary>
    ''' These constants are Integer and widen to Long, so they compare directly with an
    ''' InventryVchtype held as Long. InventryDespatchToBranch and InventryDespatchFromBranch are
    ''' both 5, and InventryProductionOUT and InventryOpening are both 31. A test for one of a pair
    ''' also catches the other.
    ''' </summary>
    Public Const InventryPurchase As Integer = 2, InventrySaleReturn As Integer = 3, InventryJobworkIn As Integer = 4
    Public Const InventryDespatchToBranch As Integer = 5, InventryDespatchFromBranch As Integer = 5, InventryProductionIn As Integer = 6
    Public Const InventryStockJournal As Integer = 8, InventrySale As Integer = 9, InventryPurchaseReturn As Integer = 10
    Public Const InventryChallan As Integer = 11, InventryFranchiseSales As Integer = 12, InventryCreditNote As Integer = 13
    Public Const InventryScrapSale As Integer = 26, InventryDebitNote As Integer = 27, InventryProductionOUT As Integer = 31
    Public Const InventryScrapPurchase As Integer = 32, InventryServiceRecive As Integer = 39, InventryJobWorkIssue As Integer = 40
    Public Const InventryServiceIssue As Integer = 41, InventryOpening As Integer = 31
    ' Consumed-grid row sign types (frmInventryVch_ReStr UpdateRowSetting_Consumed), by the twin's lists.
    Public Enum ConsumedVchType
        ''' <summary>
        ''' SaleReturn and MaterialReceipt are both 10, so a row of either type takes the same sign.
        ''' </summary>
        PurchaseReturn = 2 : Sales = 5 : SaleOrderCancel = 9 : SaleReturn = 10 : MaterialReceipt = 10 : MaterialIssue = 11
        MaterialReceive = 12 : PurchaseChallan = 26 : Purchase = 31 : IssueNote = 40 : ReceiptNote = 41
    End Enum
    ''' <summary>
    ''' A Const built from other constants is fixed when compiled, so VchTypeSales and
    ''' VchTypePurchase carry GlobalConstant.SALE and PURCHASE as they were at build time. StkJrn,
    ''' MatrlRcptNote and STJINV are plain literals.
    ''' </summary>
    Public Const VchTypeSales As Integer = GlobalConstant.SALE, VchTypePurchase As Integer = GlobalConstant.PURCHASE
    Public Const StkJrn As Integer = 6, MatrlRcptNote As Integer = 8, STJINV As Integer = 11
    ' Tax category BasisCondition codes.
    Public Enum TaxCondition
        ApplicableBelowOn = 19 : ApplicableAboveOn = 20
    End Enum
    Public Enum TaxTypes
        NonTax = 0
    End Enum
    ' STypes.Region codes.
    Public Enum TaxRegionE
        LocalSales = 0 : BranchStSales = 1
    End Enum
    ''' <summary>
    ''' PartyLocation uses the same 0 and 1 as TaxRegionE, so IntraState equals LocalSales and
    ''' InterState equals BranchStSales once both are cast to Integer.
    ''' </summary>
    Public Enum PartyLocation
        IntraState = 0 : InterState = 1
    End Enum
    Public Enum VchPreTaxType
        BeforeTax = 1
    End Enum
    ' GridBSInfo.BS_NonAffectiveNature and TranType codes.
    Public Enum NewBSNatureOfSale
        NoAffect = 0 : Debit = 1
    End Enum
    Public Enum NewTranType
        Tran2 = 2
    End Enum
    ' Master1 MasterType codes.
    Public Class MasterConstants
        ''' <summary>
        ''' Because this enum is nested in a class, callers reach it as
        ''' MasterConstants.MasterType.BillSundry.
        ''' </summary>
        Public Enum MasterType
            BillSundry = ConstMasters.BillSundry
        End Enum
    End Class
    ''' <summary>
    ''' These enums take their values from ConstMasters. MatCent and MaterialCentre both equal
    ''' ConstMasters.Location, and ITEM_ALL and ItemCode both equal ConstMasters.Item, so they stay
    ''' in step with ConstMasters.
    ''' </summary>
    Public Enum MasterNameListEnum
        MatCent = ConstMasters.Location
    End Enum
    Public Enum MasterDataTypes
        MaterialCentre = ConstMasters.Location : ManufactureBOM = ConstMasters.BillOfMaterail
    End Enum
    Public Enum Master1Type
        ITEM_ALL = ConstMasters.Item
    End Enum
    Public Enum ParameterType
        ItemCode = ConstMasters.Item
    End Enum
    Public Enum ledger_Code
        State = ConstMasters.State
    End Enum
    ' Item group ParameterConfigType codes.
    Public Enum ConfigParType
        _Parent = 0
    End Enum
    Public Enum M_ParameterConfigType
        LoadGroupSetting = 0 : ParameterGrpWise = 1
    End Enum
    ' grdTypes (GridSetting FldType) codes.
    Public Enum KpControlType
        ''' <summary>
        ''' Additional_Ctrl and Calculation_Ctrl have the values of Grid_FieldType.Fixed (0) and
        ''' Grid_FieldType.Variable (2). A FldType of 1 matches neither member.
        ''' </summary>
        Additional_Ctrl = 0 : Calculation_Ctrl = 2
    End Enum
    Public Enum Enum_GridColumnType
        QtyField = 1 : FreeField = 2
    End Enum
    ' STypes.TaxType: tax included in the rate.
    Public Enum e_TaxType
        InCludeInRate = 2
    End Enum
    Public Enum FormsID
        ProductionTransfer = 5 : WorkOrder = 8
    End Enum
End Module
Partial Module NewGlobalConstant
    Public Class InvParamUDT
        ' Barcode formats of the item parameter setting (GlobalConstant.BarcodeFormat_AlphaNumeric / _Numeric).
        Public Enum BarcodeFormat_defaultOptions
            ''' <summary>
            ''' Custom_alphanumeric is 0, so a new value of this enum starts as Custom_alphanumeric
            ''' until it is set.
            ''' </summary>
            Custom_alphanumeric = 0 : System_Generated = 1
        End Enum
    End Class
End Module
