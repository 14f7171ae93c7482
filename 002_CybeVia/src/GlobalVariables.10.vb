' Names the configuration, master and reference forms (frmA.. to frmI..) share.
Partial Module GlobalVariables
    ' Voucher types (Tran1.VchType) the feature options test for existing vouchers, by the document type constants;
    ' a material issue with RecType 8 or 11 is the "other inflow/outflow" kind (as the sale parameter forms test it).
    Public Enum VoucherEntryType
        Quotation = GlobalConstant.SALE_QUOTATION
        PurchaseOrder = GlobalConstant.PURCHASE_ORDER
        SaleOrderProcess = GlobalConstant.SALE_ORDER
        PurchaseOrderProcess = GlobalConstant.PURCHASE_ORDER
        IndentNote = GlobalConstant.INDENT
        WorkOrder = GlobalConstant.WORK_ORDER
        JobAllocation = GlobalConstant.Job_Card_No
        GatePass = GlobalConstant.GATE_PASS_OUT
        GatePassIn = GlobalConstant.GATE_PASS_IN
        DeliveryNote = GlobalConstant.MATERIAL_ISSUE
        ReceiptNote = GlobalConstant.MATERIAL_RECEIPT
        OtherInflowOutFlow = GlobalConstant.MATERIAL_ISSUE
        PurchaseInvoice = GlobalConstant.PURCHASE
    End Enum
    ' Master1 types that only manufacturing (bills of material) and process management (process BOMs) create.
    Public Enum MasterPrimarygroup
        Rawmaterial = GlobalConstant.ConstMasterBOM
        Semiprocess = GlobalConstant.ConstMasterProcessBOM
    End Enum

    ' The POS data-entry settings of a series as its advanced POS screen last saved them.
    Public udtConfigPOSDataEntry As ConfigurationInfo.udtPOSSettingInfo

    ' The highest running number given so far to an auto barcode / batch (the AutoBCN of the parameter rows): the
    ' saved rows and, for a voucher being entered (Mode 1), its working rows of FormID; the next number is one more.
    Public Function GetBCNAutoNo(ByVal Mode As Integer, ByVal FormID As String) As Long
        Dim Rs As ADODB.Recordset = GlobalConstant.KP_Query("select AutoBCN from ItemParameterDetails", 1)
        Do While Not Rs.EOF
            GetBCNAutoNo = Math.Max(GetBCNAutoNo, CLng(Val(Rs.Fields("AutoBCN").Value & "")))
            Rs.MoveNext()
        Loop
        If Mode <> 1 Then Exit Function
        Rs = GlobalConstant.KP_Query("select AutoBCN from VchItemParameterDetails where FormID = ?", 2, FormID)
        Do While Not Rs.EOF
            GetBCNAutoNo = Math.Max(GetBCNAutoNo, CLng(Val(Rs.Fields("AutoBCN").Value & "")))
            Rs.MoveNext()
        Loop
    End Function

    ' A value the program keeps under HKEY_CURRENT_USER\CybeVia (the SQL server settings), Nothing when unset.
    Public Function RegistryKeyOpen(ByVal KeyName As String) As String
        Return My.Computer.Registry.GetValue("HKEY_CURRENT_USER\CybeVia\", KeyName, Nothing)
    End Function
End Module

Partial Module NewGlobalConstant
    Partial Public Structure udtCompanyInfo
        ' True when today lies outside the open financial year (before its books-from date or after its last day): the
        ' entry screens then date new entries from the books-from date instead of today.
        Public ReadOnly Property LoadBooksFromFY As Boolean
            Get
                Return Today < BooksFrom Or Today > FYBegin.AddYears(1).AddDays(-1)
            End Get
        End Property
    End Structure
End Module
