' Stored values of the company's date, currency and time formats (Configuration2 V1, V3, V4): the position of
' each choice in the settings screens' lists (the date ones match KPDateFormat).
Public Module DefaultInfoFormats
    Public Const DateFormat_DDMMYYYY As Integer = 0, DateFormat_MMDDYYYY As Integer = 1
    Public Const CurrencyFormat_99_99 As Integer = 0, CurrencyFormat_999_999 As Integer = 1
    Public Const TimeFormat_12Hours As Integer = 0, TimeFormat_24Hours As Integer = 1
    ' How a work order's item tracking number is made (udtInvWorkOrderDet.BasedOn), in the order of the feature screen's list.
    Public Enum ENUM_TRACKINGNO_BASEDON
        SystemGeneratedPerForm = 0
        SystemGeneratedPerPurchase = 1
        SystemGeneratedParam1Based = 2
        SystemGeneratedParam2Based = 3
        SystemGeneratedParam3Based = 4
        SystemGeneratedParam4Based = 5
        SystemGeneratedParam5Based = 6
        SystemGeneratedParam1Param2Based = 7
        SystemGeneratedParam1Param3Based = 8
        SystemGeneratedParam1Param4Based = 9
        SystemGeneratedParam1Param5Based = 10
        LotNoBased = 11
        AutoNumber = 12
        FormWise = 13
    End Enum
    ' Tax type of a duties-and-taxes account (udtMasterAcc.TaxType): 0 to 13 as the master XML export labels them,
    ' the rest after them in the account screen's list order.
    Public Const TaxType_IGST As Integer = 0, TaxType_CGST As Integer = 1, TaxType_SGST As Integer = 2, TaxType_IGST_RCM As Integer = 3, TaxType_SGST_RCM As Integer = 4, TaxType_CGST_RCM As Integer = 5
    Public Const TaxType_Cess_on_GST As Integer = 6, TaxType_ACess_on_GST As Integer = 7, TaxType_Cess_on_GST_RCM As Integer = 8, TaxType_ACess_on_GST_RCM As Integer = 9, TaxType_Edu_Cess_on_TDS As Integer = 10, TaxType_SHE_Cess_on_TDS As Integer = 11
    Public Const TaxType_TDS As Integer = 12, TaxType_TCS As Integer = 13, TaxType_TDS_Non_Salary As Integer = 14, TaxType_VAT As Integer = 15, TaxType_Cess_on_VAT As Integer = 16, TaxType_ACess_on_VAT As Integer = 17
    Public Const TaxType_Surcharge_on_VAT As Integer = 18, TaxType_Service_Tax As Integer = 19, TaxType_Edu_Cess_on_Service_Tax As Integer = 20, TaxType_SHE_Cess_on_Service_Tax As Integer = 21, TaxType_Others As Integer = 22
    ' Stock valuation method of an item (V56) and of the company: the position in the item and feature screens' list;
    ' LIFO and the two average-price methods are not offered there and come after it.
    Public Const StkValuation_FIFO As Integer = 0, StkValuation_Last_Purchase As Integer = 1, StkValuation_Last_Sale As Integer = 2, StkValuation_Weighted_Average As Integer = 3, StkValuation_Last_Qty_In As Integer = 4
    Public Const StkValuation_Self_Evaluation As Integer = 5, StkValuation_LIFO As Integer = 6, StkValuation_Avg_PriceQty_In As Integer = 7, StkValuation_Avg_PriceInvoice As Integer = 8
    ' How FrmConfigLabourCharges' tabs are chosen (udtInvProcessManageDet.LabourChargesAppiedOn): the position in the
    ' process-management list; each value keeps the tab of that list entry.
    Public Enum EnumLabourChargesApplied
        NotApplied = 0
        Item = 1
        ItemProcess = 2
        ItemGroupProcess = 3
        Worker = 4
        WorkerWorkerGroupProcess = 5
        WorkerProcess = 6
    End Enum

    ' A date as the date boxes show it: the company's day/month order and separator; "" for no date.
    Public Function SetDate_2_TextBoxDDMM(ByVal D As Object) As String
        If IsDBNull(D) OrElse D Is Nothing OrElse Not IsDate(D) Then Return ""
        Dim Sep As String = "-"
        If GlobalConstant.ConfDefaultInfoVij.DateSeparator = GlobalConstant.DateSeparator_Slash Then Sep = "/"
        If GlobalConstant.ConfDefaultInfoVij.DateSeparator = GlobalConstant.DateSeparator_Point Then Sep = "."
        If GlobalConstant.ConfDefaultInfoVij.DateFormat = DateFormat_MMDDYYYY Then Return Format(CDate(D), "MM" & Sep & "dd" & Sep & "yyyy")
        Return Format(CDate(D), "dd" & Sep & "MM" & Sep & "yyyy")
    End Function
    ' Master1 types under the names some screens pass to MasterName2Code (the same numbers as GlobalConstant.MasterType).
    Public Enum NodeTypes
        Item = GlobalConstant.ConstMasterItem
        BOM = GlobalConstant.ConstMasterBOM
    End Enum
    Public Enum Master_Types
        ItemMaster = GlobalConstant.ConstMasterItem
    End Enum
    Public Enum E_MasterType
        Salesman = GlobalConstant.ConstMasterSaleMan
    End Enum
    Public Class Type_Enum
        Public Enum MasterType
            BSundry = GlobalConstant.ConstMasterBSundry
        End Enum
    End Class
    ' Order voucher types (Tran1.VchType) as the order screens query them; the answer codes of frmMsgYesNo.
    Public Enum VoucherCategory
        SalesOrder = 12
        PurchaseOrder = 13
    End Enum
    Public Enum List_TransactionTypes
        SalesOrder = VoucherCategory.SalesOrder
    End Enum
    Public Enum enumYesNo
        None = 0
        Yes = 1
    End Enum
    ' How UBC barcodes are made (udtInvParameterUBCDet.BarcodeMode): the GlobalConstant.ModeBarcode_ list positions.
    Public Enum BarcodeMode
        System = GlobalConstant.ModeBarcode_Automatic
        Manual = GlobalConstant.ModeBarcode_Manual
        Both = GlobalConstant.ModeBarcode_Semi_Automatic
    End Enum
    ' Barcode kind of the parameters (udtInvParameterUBCDet.ParaTypeBatch): 0 UBC, 1 parameter batch (2 is both).
    Public Enum ParaType
        UBC = 0
        BatchWise = 1
    End Enum
End Module
